' A Windows Forms control for drawing a race circuit with a main track and a pit lane, and for
' showing live vehicle positions and sector flags on it. In edit mode, mouse clicks add, insert,
' drag and delete the points of a Circuit, and CreerVoiesCircuit turns them into GraphicsPath
' objects drawn under a zoom and scroll matrix. Leaving edit mode runs CalculerPointsCircuit,
' which samples each path into per-unit point arrays, locates the timing points on them and sizes
' the sector flag arrays. AjouterVehicule and DrapeauSecteur rely on those arrays, and a 50 ms
' timer repaints so DessinerVehicules can place each vehicle by elapsed clock time.
#Region "Imports"

Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Drawing.Text
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Xml.Serialization

#End Region

Namespace MyControls

    ''' <summary>
    ''' Derives from ScrollableControl so edit mode can use AutoScrollMinSize and AutoScrollPosition
    ''' for a track larger than the visible area.
    ''' </summary>
    Public Class CircuitControl
        Inherits ScrollableControl

#Region "Types"

        ''' <summary>
        ''' Serializable description of a circuit: the ordered edit points of the main track and of
        ''' the pit lane, whether the main track is closed into a loop, the wanted running direction
        ''' and an optional background image. The control reads and edits these lists in place, so
        ''' changes made through PointSelectionne or the Modifier methods land directly in this
        ''' object.
        ''' </summary>
        <Serializable()> _
        Public Class Circuit

#Region "Constructeurs"

            ''' <summary>
            ''' Starts with empty lanes, an open main track, clockwise running and no image;
            ''' Initialisation and AfficherCircuit rely on this as the blank circuit.
            ''' </summary>
            Public Sub New()

                PointsVoiePrincipale = New List(Of CircuitPoint)
                PointsVoieStands = New List(Of CircuitPoint)
                VoiePrincipaleFermer = False
                SensHoraire = True
                _Image = Nothing

            End Sub

#End Region

#Region "Propriétés"

            ''' <summary>
            ''' These are public fields rather than properties, and XmlSerializer writes public
            ''' fields as elements. The list order is the drawing order of each lane.
            ''' </summary>
            Public PointsVoiePrincipale As List(Of CircuitPoint)
            Public PointsVoieStands As List(Of CircuitPoint)
            Public VoiePrincipaleFermer As Boolean
            ''' <summary>
            ''' Wanted running direction; CalculerPointsCircuit compares it with the orientation
            ''' computed from the points and reverses the sampled arrays when they differ.
            ''' </summary>
            Public SensHoraire As Boolean
            Private _Image As Bitmap

            ''' <summary>
            ''' Kept out of XML because a Bitmap cannot be written directly; ImageByte carries the
            ''' same picture as bytes under the element name Image.
            ''' </summary>
            <XmlIgnore()> _
            Public Property Image() As Bitmap
                Get
                    Return _Image
                End Get
                Set(ByVal value As Bitmap)
                    _Image = value
                End Set
            End Property

            ''' <summary>
            ''' The getter encodes the image in its own raw format, and only JPEG, PNG, BMP and GIF
            ''' are handled; any other raw format, such as a bitmap built in memory, returns
            ''' Nothing, so the saved circuit then has no image. The setter decodes bytes back into
            ''' a Bitmap, and Nothing clears the image.
            ''' </summary>
            <XmlElement("Image")> _
            Public Property ImageByte() As Byte()
                Get
                    If _Image IsNot Nothing Then
                        Dim Stream As New MemoryStream()
                        If _Image.RawFormat.Equals(Drawing.Imaging.ImageFormat.Jpeg) Then
                            _Image.Save(Stream, Drawing.Imaging.ImageFormat.Jpeg)
                        ElseIf _Image.RawFormat.Equals(Drawing.Imaging.ImageFormat.Png) Then
                            _Image.Save(Stream, Drawing.Imaging.ImageFormat.Png)
                        ElseIf _Image.RawFormat.Equals(Drawing.Imaging.ImageFormat.Bmp) Then
                            _Image.Save(Stream, Drawing.Imaging.ImageFormat.Bmp)
                        ElseIf _Image.RawFormat.Equals(Drawing.Imaging.ImageFormat.Gif) Then
                            _Image.Save(Stream, Drawing.Imaging.ImageFormat.Gif)
                        Else
                            Return Nothing
                        End If
                        Return Stream.ToArray()
                    Else
                        Return Nothing
                    End If
                End Get
                Set(ByVal value As Byte())
                    If value IsNot Nothing Then
                        ' The MemoryStream is left open because a Bitmap built from a stream needs
                        ' that stream for as long as the bitmap lives.
                        Dim stream As New System.IO.MemoryStream(value)
                        _Image = New System.Drawing.Bitmap(stream)
                    Else
                        _Image = Nothing
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Orientation flags computed by CreerVoiesCircuit from the point coordinates each time
            ''' the paths are rebuilt, so they are not saved.
            ''' </summary>
            <XmlIgnore()> _
            Public VoiePrincipaleSensHoraire As Boolean

            <XmlIgnore()> _
            Public VoieStandsSensHoraire As Boolean

#End Region

            ''' <summary>
            ''' Field-by-field comparison used by AfficherCircuit to skip reloading an identical
            ''' circuit. It checks the lane sizes and both flags first, then each point in order
            ''' through CircuitPoint.Equals. The image and the computed orientation flags take no
            ''' part, so two circuits that differ only by their image compare equal. The caller
            ''' passes a Circuit; obj is cast without a type check.
            ''' </summary>
            Public Overrides Function Equals(ByVal obj As Object) As Boolean

                Dim MonCircuit As Circuit = CType(obj, Circuit)

                If PointsVoiePrincipale.Count <> MonCircuit.PointsVoiePrincipale.Count Then
                    Equals = False
                    Return False
                End If

                If PointsVoieStands.Count <> MonCircuit.PointsVoieStands.Count Then
                    Equals = False
                    Return False
                End If

                If SensHoraire <> MonCircuit.SensHoraire Then
                    Equals = False
                    Return False
                End If

                If VoiePrincipaleFermer <> MonCircuit.VoiePrincipaleFermer Then
                    Equals = False
                    Return False
                End If

                ' Points are compared pairwise by index, so the same points in a different order
                ' make the circuits unequal.
                For Compteur = 0 To PointsVoiePrincipale.Count - 1
                    If PointsVoiePrincipale(Compteur).Equals(MonCircuit.PointsVoiePrincipale(Compteur)) = False Then
                        Equals = False
                        Return False
                    End If
                Next

                For Compteur = 0 To PointsVoieStands.Count - 1
                    If PointsVoieStands(Compteur).Equals(MonCircuit.PointsVoieStands(Compteur)) = False Then
                        Equals = False
                        Return False
                    End If
                Next

                Equals = True

            End Function

        End Class

        ''' <summary>
        ''' One edit point of a lane. PointDroite chooses straight or curved drawing for the segment
        ''' that ends at this point. A non-zero Chronometre together with a non-zero Canal makes it
        ''' a timing point, and an Intitule on a point with both at zero makes it a free-text label.
        ''' </summary>
        <Serializable()> _
        Public Class CircuitPoint

#Region "Constructeurs"

            ''' <summary>
            ''' Parameterless constructor needed by XmlSerializer. Fields keep their type defaults,
            ''' so Intitule stays Nothing until it is filled; VB string comparison with "" treats
            ''' Nothing as empty.
            ''' </summary>
            Public Sub New()

            End Sub

            ''' <summary>
            ''' New points start as plain points: no timing channel (0 / 0), an empty label, and the
            ''' label placed above the point.
            ''' </summary>
            Public Sub New(ByVal Coordonnee As PointF, ByVal PointDroite As Boolean, ByVal PointBoucleChronometrage As Boolean)

                Me.Coordonnee = Coordonnee
                Me.PointDroite = PointDroite
                Me.Chronometre = 0
                Me.Canal = 0
                Me.Intitule = ""
                Me.Disposition = EnumDispostion.Haut

            End Sub

#End Region

#Region "Propriétés"

            Public Coordonnee As PointF
            Public PointDroite As Boolean
            ''' <summary>
            ''' Chronometre and Canal together identify a timing loop. The pair 1 / 1 is the start
            ''' point from which sectors are numbered. In edit mode, Canal 1 is labelled STA, Canal
            ''' 2 is labelled BOX, and higher channels are labelled B01, B02 and so on.
            ''' </summary>
            Public Chronometre As Integer
            Public Canal As Integer
            Public Intitule As String
            ''' <summary>
            ''' Side of the point where its label is drawn, turned into coordinates by
            ''' ObtenirCoordonneeIntitule.
            ''' </summary>
            Public Disposition As EnumDispostion

#End Region

            ''' <summary>
            ''' Compares every stored field of the point; obj must be a CircuitPoint. Coordinates
            ''' use exact PointF equality, so a point moved by a fraction of a unit makes two
            ''' circuits differ.
            ''' </summary>
            Public Overrides Function Equals(ByVal obj As Object) As Boolean

                Dim MonCircuitPoint As CircuitPoint = CType(obj, CircuitPoint)

                If Coordonnee.Equals(MonCircuitPoint.Coordonnee) = False Then
                    Equals = False
                    Return False
                End If

                If PointDroite <> MonCircuitPoint.PointDroite Then
                    Equals = False
                    Return False
                End If

                If Me.Chronometre <> MonCircuitPoint.Chronometre Then
                    Equals = False
                    Return False
                End If

                If Canal <> MonCircuitPoint.Canal Then
                    Equals = False
                    Return False
                End If

                If Intitule <> MonCircuitPoint.Intitule Then
                    Equals = False
                    Return False
                End If

                If Disposition <> MonCircuitPoint.Disposition Then
                    Equals = False
                    Return False
                End If

                Equals = True

            End Function

        End Class

        ''' <summary>
        ''' Timing point as placed on the sampled lane: a copy of the edit point's channel, label
        ''' and placement, plus Index, the position in the sampled point array nearest to the edit
        ''' point.
        ''' </summary>
        Public Class CircuitPointChronometrage

#Region "Constructeurs"

            Public Sub New()

            End Sub

            Public Sub New(ByVal Chronometre As Integer, ByVal Canal As Integer, ByVal Coordonnee As PointF, ByVal Index As Integer, ByVal Intitule As String, ByVal Disposition As EnumDispostion)

                Me.Chronometre = Chronometre
                Me.Canal = Canal
                Me.Coordonnee = Coordonnee
                Me.Index = Index
                Me.Intitule = Intitule
                Me.Disposition = Disposition

            End Sub

#End Region

#Region "Propriétés"

            Public Chronometre As Integer
            Public Canal As Integer
            Public Coordonnee As PointF
            ''' <summary>
            ''' Index into _MesPointsCalculesVoiePrincipale or _MesPointsCalculesVoieStands, taken
            ''' after any direction reversal; vehicle movement and sector paths are expressed in
            ''' these indices.
            ''' </summary>
            Public Index As Integer
            Public Intitule As String
            Public Disposition As EnumDispostion

#End Region

        End Class

        ''' <summary>
        ''' Live state of one displayed vehicle. A movement leg goes from sample
        ''' IndexCoordonneeDebut to sample IndexCoordonneeFin over TempsSimuler, starting at
        ''' DateHeurePassage. Fin can exceed the lane length, which means the leg wraps past the end
        ''' of the loop.
        ''' </summary>
        Public Class CircuitVehicule

#Region "Constructeurs"

            Public Sub New()

                ' Passage time tables are indexed (Chronometre - 1, Canal - 1). The bounds 8 and
                ' 17 give 9 by 18 entries, so timing numbers 1 to 9 and channels 1 to 18 fit. A
                ' zero TimeSpan means no passage has been recorded yet.
                Me.TempsPassage = New TimeSpan(8, 17) {}
                Me.TempsPassagePrecedent = New TimeSpan(8, 17) {}
                ' A new vehicle stands still at its first timing point until a later passage gives
                ' a duration to simulate. The value -1 means there is no pending post-stand point.
                Me.Arreter = True
                Me.IndexPointChronometrageApresStand = -1

            End Sub

#End Region

#Region "Propriétés"

            ''' <summary>
            ''' Race position as given to AjouterVehicule; it is read only to order moving vehicles
            ''' in CircuitVehiculeComparer.
            ''' </summary>
            Public Position As Integer
            Public Numero As String
            Public CouleurTexte As Color
            Public CouleurFond As Color
            Public VoiePrincipale As Boolean
            ''' <summary>
            ''' Timing point the vehicle is heading to or stopped at; DessinerVehicules queues
            ''' stopped vehicles per value of this index.
            ''' </summary>
            Public IndexPointChronometrage As Integer
            Public IndexCoordonneeDebut As Integer
            Public IndexCoordonneeFin As Integer
            ''' <summary>
            ''' Set when a stand leg starts. The next main-track passage copies that point into
            ''' IndexPointChronometrageApresStand and clears this flag.
            ''' </summary>
            Public PassageStand As Boolean
            Public IndexPointChronometrageApresStand As Integer
            Public DateHeurePassage As Date
            Public TempsSimuler As TimeSpan
            ''' <summary>
            ''' False hides the vehicle without removing it from the list; SupprimerVehicules relies
            ''' on this.
            ''' </summary>
            Public Afficher As Boolean
            ''' <summary>
            ''' True when the vehicle stands still, either at a timing point with no usable time or
            ''' at the end of its simulated leg.
            ''' </summary>
            Public Arreter As Boolean
            ''' <summary>
            ''' TempsPassage holds the latest passage time at each timing point and
            ''' TempsPassagePrecedent holds the one before it; AjouterVehicule shifts both tables on
            ''' every passage.
            ''' </summary>
            Public TempsPassage As TimeSpan(,)
            Public TempsPassagePrecedent As TimeSpan(,)

#End Region

        End Class

        ''' <summary>
        ''' Orders vehicles for drawing: moving vehicles come first, by ascending Position, then
        ''' stopped vehicles, with the latest DateHeurePassage first.
        ''' </summary>
        Public Class CircuitVehiculeComparer
            Implements IComparer(Of CircuitVehicule)

#Region "Constructeurs"

            Public Sub New()

            End Sub

#End Region

            ''' <summary>
            ''' Example: moving A at position 2, moving B at position 1, stopped C passed at
            ''' 10:00:05 and stopped D passed at 10:00:01 sort as B, A, C, D. DessinerVehicules
            ''' walks the list backwards, so if C and D wait at the same timing point, D, the
            ''' earlier arrival, takes the front place of the queue.
            ''' </summary>
            Public Function Compare(ByVal x As CircuitVehicule, ByVal y As CircuitVehicule) As Integer Implements IComparer(Of CircuitVehicule).Compare

                If x.Arreter = False Then
                    If y.Arreter = False Then
                        If x.Position < y.Position Then
                            Return -1
                        Else
                            If x.Position > y.Position Then
                                Return 1
                            Else
                                Return 0
                            End If
                        End If
                    Else
                        Return -1
                    End If
                Else
                    If y.Arreter = False Then
                        Return 1
                    Else
                        If x.DateHeurePassage < y.DateHeurePassage Then
                            Return 1
                        Else
                            If x.DateHeurePassage > y.DateHeurePassage Then
                                Return -1
                            Else
                                Return 0
                            End If
                        End If
                    End If
                End If

            End Function

        End Class

        ''' <summary>
        ''' Eight label placements around a point, going clockwise from the left;
        ''' ObtenirCoordonneeIntitule gives the offsets.
        ''' </summary>
        Public Enum EnumDispostion

            Gauche
            HautGauche
            Haut
            HautDroite
            Droite
            BasDroite
            Bas
            BasGauche

        End Enum

        ''' <summary>
        ''' Sector flag colours. DrapeauVert has the value 0, which DrapeauSecteur tests to start
        ''' the green display countdown.
        ''' </summary>
        Public Enum EnumDrapeaux

            DrapeauVert 'eSectorGreen
            DrapeauJaune 'eSectorYellow
            DrapeauRouge 'eSectorRed

        End Enum

#End Region

#Region "Constantes"

        ''' <summary>
        ''' Timer intervals and display durations in this region are in milliseconds.
        ''' </summary>
        Private Const TIMER_VEHICULE As Integer = 50 'Timer de déplacement des véhicules sur le circuit
        Private Const TIMER_SECTEUR_DRAPEAU As Integer = 1000 'Timer des drapeaux des secteurs
        Private Const TEMPS_DRAPEAU_VERT As Integer = 5 * 1000 'Temps affichage Drapeau Vert
        Private Const TEMPS_ARRET_MAX As Integer = 3 * 60 * 1000 'Temps d'arrêt maximal d'un véhicule entre 2 points de chronométrage
        Private Const TEMPS_ARRET_MAX_STAND As Integer = 6 * 60 * 1000 'Temps d'arrêt maximal d'un véhicule entre le point de chronométrage du départ des stands et le point de chronométrage 'boxes'

#End Region

#Region "Evènements"

        ''' <summary>
        ''' Raised by the IndexPointSelection setter only when the selected index actually changes,
        ''' including a change back to -1.
        ''' </summary>
        Public Event SelectionChange(ByVal Sender As Object, ByVal e As EventArgs) 'Survient suite à la modification du point sélectionné

#End Region

#Region "Variables privées"

        ''' <summary>
        ''' _MonCircuit is the only source of edit points. Every array and path below is derived
        ''' from it and rebuilt by CreerVoiesCircuit or CalculerPointsCircuit.
        ''' </summary>
        Private _MonCircuit As Circuit
        Private _GraphicsPathVoiePrincipale As GraphicsPath 'Chemin représentant la voie principale (sans les points de chronométrage)
        Private _GraphicsPathVoieStands As GraphicsPath 'Chemin représentant la voie des stands (sans les points de chronométrage) 
        Private _GraphicsPathSecteursVert As GraphicsPath  'Chemin représentant les secteurs avec drapeau vert
        Private _GraphicsPathSecteursJaune As GraphicsPath  'Chemin représentant les secteurs avec drapeau jaune
        Private _GraphicsPathSecteursRouge As GraphicsPath  'Chemin représentant les secteurs avec drapeau rouge
        ''' <summary>
        ''' Both timers have AutoReset off and are restarted by hand. Their SynchronizingObject is
        ''' the control, so Elapsed runs on the UI thread.
        ''' </summary>
        Private WithEvents _MonTimerVehicule As System.Timers.Timer 'Timer permettant de déplacer et dessiner les véhicules à leur nouvelle postion
        ''' <summary>
        ''' True when the vehicle timer must not restart itself; AjouterVehicule clears it and
        ''' starts the timer when a passage arrives while idle.
        ''' </summary>
        Private _TimerVehiculeStop As Boolean
        Private WithEvents _MonTimerSecteur As System.Timers.Timer 'Timer permettant de masquer les drapeaux des secteurs
        ''' <summary>
        ''' Lane samples at one-unit spacing along the dominant axis of each flattened segment,
        ''' ordered in the running direction; Nothing until view mode has been computed.
        ''' </summary>
        Private _MesPointsCalculesVoiePrincipale As PointF()
        Private _MesPointsCalculesVoieStands As PointF()
        Private _MesPointsChronometrageVoiePrincipale As CircuitPointChronometrage()
        Private _MesPointsChronometrageVoieStands As CircuitPointChronometrage()
        Private _MesPointsTexteLibre As CircuitPoint()
        ''' <summary>
        ''' One entry per main-track timing point, that is, per sector: an EnumDrapeaux value, or -1
        ''' for no flag. Sector i runs from timing point i to timing point i + 1, and the last
        ''' sector runs back to timing point 0.
        ''' </summary>
        Private _MesSecteursDrapeaux As Integer()
        ''' <summary>
        ''' Remaining green-flag display time per sector, in milliseconds; 0 means no countdown is
        ''' running.
        ''' </summary>
        Private _MesSecteursDrapeauxTimer As Integer()
        ''' <summary>
        ''' For each sector, the labels of the free-text points lying between its two timing points,
        ''' served by the default property.
        ''' </summary>
        Private _MesSecteursDrapeauxTexteLibre As String()()
        Private _MesVehicules As List(Of CircuitVehicule)
        ''' <summary>
        ''' Scratch counters rebuilt on every paint. Each counts how many stopped vehicles have
        ''' already been placed at a main timing point, which gives the next vehicle its place in
        ''' the queue.
        ''' </summary>
        Private _MesVehiculesArreterVoiePrincipale As Integer() 'Stocke le nombre de véhicules arrêter entre chaque point de chronométrage voie principale
        Private _MesVehiculesArreterVoieStands As Integer 'Stocke le nombre de véhicules arrêter dans la voie des stands
        ''' <summary>
        ''' Main-lane sample nearest to the end of the pit lane, where vehicles rejoin; -1 when
        ''' either lane has no samples.
        ''' </summary>
        Private _IndexPointIntersection As Integer 'Index du point d'intersection entre la voie principale et la voie des stands
        ''' <summary>
        ''' _IndexPointSubrillance and _IndexPointSelection are indices into the lane chosen by
        ''' _VoiePrincipale; -1 means none.
        ''' </summary>
        Private _IndexPointSubrillance As Integer 'Index du point de surbrillance
        Private _IndexPointSelection As Integer 'Index du point sélectionnée
        ''' <summary>
        ''' Mouse position already converted to circuit coordinates by
        ''' TransformerCoordonneesDansMatrice.
        ''' </summary>
        Private _CoordonneeSouris As PointF 'Coordonnées de la souris
        Private _DessinerLigneProchainPoint As Boolean 'Dessiner la ligne du prochain point 
        Private _DeplacementPointEnCours As Boolean 'Indique si on est dans le cadre d'un déplacement de point
        Private _PointDeplace As Boolean 'Indique si ya eu un déplacement de point
        Private _DessinerDroite As Boolean 'Dessiner point courbe ou droite
        ''' <summary>
        ''' Edit zoom factor, where 1 means 100 percent, kept between 0.25 and 3 by the Zoom setter.
        ''' </summary>
        Private _Zoom As Single
        Private _ModeEdition As Boolean
        Private _VoiePrincipale As Boolean
        ''' <summary>
        ''' _PremierPointStandFermer and _DernierPointStandFermer tell whether the first or last
        ''' pit-lane point lies on the main track outline; both are set by VerifierVoieStandFermer.
        ''' </summary>
        Private _PremierPointStandFermer As Boolean 'Indique si la voie stands est fermer avec le premier point
        Private _DernierPointStandFermer As Boolean 'Indique si la voie stands est fermer avec le dernier point

#End Region

#Region "Propriétés design"

        Private _BorderStyle As BorderStyle
        Private _CouleurFondEdition As Color
        Private _CouleurVoiePrincipaleEdition As Color
        Private _CouleurVoieStandsEdition As Color
        Private _CouleurPointDroite As Color
        Private _CouleurPointCourbe As Color
        Private _CouleurPointChronometrageEdition As Color
        Private _CouleurPointSelection As Color
        Private _CouleurPointSurbrillance As Color
        Private _CouleurPremierDernierPoint As Color
        Private _CouleurPointTexteLibreEdition As Color
        Private _CouleurFond As Color
        Private _CouleurVoiePrincipale As Color
        Private _CouleurVoieStands As Color
        Private _CouleurPointChronometrage As Color
        Private _CouleurPointTexteLibre As Color
        Private _TailleVoie As Integer
        Private _TaillePointEdition As Integer
        Private _TaillePointVehicule As Integer
        Private _TaillePointChronometrage As Integer
        Private _PoliceCarcatereVehicule As Font
        Private _FormatTexteVehicule As StringFormat
        ''' <summary>
        ''' While True, OnPaint draws nothing. AfficherCircuit sets it around the reset so no frame
        ''' shows a half-loaded circuit.
        ''' </summary>
        Private _SuspendreAffichage As Boolean

#End Region

#Region "Propriétés"

        ''' <summary>
        ''' Returns the live object, not a copy, so a caller that saves it gets the current edits.
        ''' </summary>
        <Browsable(False), _
           DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property MonCircuit() As Circuit
            Get
                Return _MonCircuit
            End Get
        End Property

        <Browsable(False)> _
        Public ReadOnly Property PointEstSelectionne() As Boolean
            Get
                If _IndexPointSelection <> -1 Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>
        ''' Returns the edit point itself from the active lane, so changes the caller makes to it
        ''' affect the circuit without any recomputation.
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property PointSelectionne() As CircuitPoint
            Get
                If _IndexPointSelection <> -1 Then
                    If _VoiePrincipale = True Then
                        Return _MonCircuit.PointsVoiePrincipale(_IndexPointSelection)
                    Else
                        Return _MonCircuit.PointsVoieStands(_IndexPointSelection)
                    End If
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Straight-or-curve choice for points added by clicking; it is ignored outside edit mode.
        ''' </summary>
        Public Property DessinerDroite() As Boolean
            Get
                Return _DessinerDroite
            End Get
            Set(ByVal value As Boolean)

                If _ModeEdition = True Then
                    _DessinerDroite = value
                End If

            End Set
        End Property

        ''' <summary>
        ''' Exposed as a percentage and stored as a factor. Example: setting 350 gives 3.5, clamped
        ''' to 3, so the getter returns 300; setting 10 gives 0.1, raised to 0.25. The setter is
        ''' ignored outside edit mode, and each change resizes the scroll area.
        ''' </summary>
        Public Property Zoom() As Integer
            Get
                Return _Zoom * 100
            End Get
            Set(ByVal value As Integer)

                If _ModeEdition = True Then

                    _Zoom = value / 100

                    If _Zoom > 3 Then
                        _Zoom = 3
                    Else
                        If _Zoom < 0.25 Then
                            _Zoom = 0.25
                        End If
                    End If

                    ModifierTailleDefilement()
                    Invalidate()

                End If

            End Set
        End Property

        ''' <summary>
        ''' Background image drawn under the edit view. It can only be set in edit mode, and it
        ''' widens the scroll area when it is larger than the track.
        ''' </summary>
        Public Property Image() As Bitmap
            Get
                Return _MonCircuit.Image
            End Get
            Set(ByVal value As Bitmap)

                If _ModeEdition = True Then

                    _MonCircuit.Image = value

                    ModifierTailleDefilement()
                    Invalidate()

                End If

            End Set
        End Property

        ''' <summary>
        ''' The paths are rebuilt first because CalculerPointsCircuit reads them. Leaving edit mode
        ''' also samples the lanes and places timing points and sectors, which the vehicle and flag
        ''' methods need.
        ''' </summary>
        Public Property ModeEdition() As Boolean
            Get
                Return _ModeEdition
            End Get
            Set(ByVal value As Boolean)

                _ModeEdition = value

                CreerVoiesCircuit()

                If _ModeEdition = False Then
                    CalculerPointsCircuit()
                End If

                Invalidate()

            End Set
        End Property

        ''' <summary>
        ''' Chooses which lane mouse editing acts on. The selection is cleared because point indices
        ''' refer to one lane only.
        ''' </summary>
        Public Property VoiePrincipale() As Boolean
            Get
                Return _VoiePrincipale
            End Get
            Set(ByVal value As Boolean)

                _VoiePrincipale = value
                IndexPointSelection = -1

                Invalidate()

            End Set
        End Property

        ''' <summary>
        ''' Only stores the direction. The sampled arrays follow it the next time
        ''' CalculerPointsCircuit runs, on leaving edit mode or on layout in view mode.
        ''' </summary>
        Public Property SensHoraire() As Boolean
            Get
                Return _MonCircuit.SensHoraire
            End Get
            Set(ByVal value As Boolean)
                _MonCircuit.SensHoraire = value
            End Set
        End Property

        ''' <summary>
        ''' Number of sectors, equal to the number of main-track timing points; 0 before view mode
        ''' has been computed.
        ''' </summary>
        Public ReadOnly Property NombreSecteurs() As Integer
            Get
                If _MesSecteursDrapeaux IsNot Nothing Then
                    Return _MesSecteursDrapeaux.Length
                Else
                    Return 0
                End If
            End Get
        End Property

        ''' <summary>
        ''' NumeroSecteur is 1-based. Returns Nothing for 0, for a number past the last sector, or
        ''' when no labels were computed. An entry can also be Nothing when its sector never
        ''' received a label group.
        ''' </summary>
        Default Public ReadOnly Property SecteursDrapeauxTexteLibre(ByVal NumeroSecteur As Integer) As String()
            Get
                If _MesSecteursDrapeauxTexteLibre IsNot Nothing AndAlso NumeroSecteur > 0 AndAlso NumeroSecteur <= _MesSecteursDrapeauxTexteLibre.Length Then
                    Return _MesSecteursDrapeauxTexteLibre(NumeroSecteur - 1)
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Going through this setter rather than the field is what raises SelectionChange.
        ''' </summary>
        Private Property IndexPointSelection() As Integer
            Get
                Return _IndexPointSelection
            End Get
            Set(ByVal value As Integer)

                If _IndexPointSelection <> value Then
                    _IndexPointSelection = value

                    RaiseEvent SelectionChange(Me, New EventArgs())
                End If

            End Set
        End Property

#Region "Propriétés design"

        ''' <summary>
        ''' These colour and size setters only store the value and repaint; nothing derived has to
        ''' be recomputed.
        ''' </summary>
        Public Property CouleurFondEdition() As Color
            Get
                Return _CouleurFondEdition
            End Get
            Set(ByVal value As Color)
                _CouleurFondEdition = value
                Invalidate()
            End Set
        End Property

        Public Property CouleurFond() As Color
            Get
                Return _CouleurFond
            End Get
            Set(ByVal value As Color)
                _CouleurFond = value
                Invalidate()
            End Set
        End Property

        Public Property CouleurVoiePrincipaleEdition() As Color
            Get
                Return _CouleurVoiePrincipaleEdition
            End Get
            Set(ByVal value As Color)
                _CouleurVoiePrincipaleEdition = value
                Invalidate()
            End Set
        End Property

        Public Property CouleurVoieStandsEdition() As Color
            Get
                Return _CouleurVoieStandsEdition
            End Get
            Set(ByVal value As Color)
                _CouleurVoieStandsEdition = value
                Invalidate()
            End Set
        End Property

        Public Property CouleurVoiePrincipale() As Color
            Get
                Return _CouleurVoiePrincipale
            End Get
            Set(ByVal value As Color)
                _CouleurVoiePrincipale = value
                Invalidate()
            End Set
        End Property

        Public Property CouleurVoieStands() As Color
            Get
                Return _CouleurVoieStands
            End Get
            Set(ByVal value As Color)
                _CouleurVoieStands = value
                Invalidate()
            End Set
        End Property

        Public Property CouleurPointDroite() As Color
            Get
                Return _CouleurPointDroite
            End Get
            Set(ByVal value As Color)
                _CouleurPointDroite = value
                Invalidate()
            End Set
        End Property

        Public Property CouleurPointCourbe() As Color
            Get
                Return _CouleurPointCourbe
            End Get
            Set(ByVal value As Color)
                _CouleurPointCourbe = value
                Invalidate()
            End Set
        End Property

        Public Property CouleurPointChronometrageEdition() As Color
            Get
                Return _CouleurPointChronometrageEdition
            End Get
            Set(ByVal value As Color)
                _CouleurPointChronometrageEdition = value
                Invalidate()
            End Set
        End Property

        Public Property CouleurPointSelection() As Color
            Get
                Return _CouleurPointSelection
            End Get
            Set(ByVal value As Color)
                _CouleurPointSelection = value
                Invalidate()
            End Set
        End Property

        Public Property CouleurPointSurbrillance() As Color
            Get
                Return _CouleurPointSurbrillance
            End Get
            Set(ByVal value As Color)
                _CouleurPointSurbrillance = value
                Invalidate()
            End Set
        End Property

        Public Property CouleurPremierDernierPoint() As Color
            Get
                Return _CouleurPremierDernierPoint
            End Get
            Set(ByVal value As Color)
                _CouleurPremierDernierPoint = value
                Invalidate()
            End Set
        End Property

        Public Property CouleurPointTexteLibreEdition() As Color
            Get
                Return _CouleurPointTexteLibreEdition
            End Get
            Set(ByVal value As Color)
                _CouleurPointTexteLibreEdition = value
                Invalidate()
            End Set
        End Property

        Public Property CouleurPointChronometrage() As Color
            Get
                Return _CouleurPointChronometrage
            End Get
            Set(ByVal value As Color)
                _CouleurPointChronometrage = value
                Invalidate()
            End Set
        End Property

        Public Property CouleurPointTexteLibre() As Color
            Get
                Return _CouleurPointTexteLibre
            End Get
            Set(ByVal value As Color)
                _CouleurPointTexteLibre = value
                Invalidate()
            End Set
        End Property

        Public Property TailleVoie() As Integer
            Get
                Return _TailleVoie
            End Get
            Set(ByVal value As Integer)
                _TailleVoie = value
                Invalidate()
            End Set
        End Property

        Public Property TaillePointEdition() As Integer
            Get
                Return _TaillePointEdition
            End Get
            Set(ByVal value As Integer)
                _TaillePointEdition = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Besides the disk size, this rebuilds the vehicle number font. It starts one point below
        ''' the disk size and shrinks by one point until "00" measures no wider than the disk.
        ''' Example: with a 24-pixel disk it tries 23, then 22, and so on until the text width is 24
        ''' or less. The previous font is disposed on each try.
        ''' </summary>
        Public Property TaillePointVehicule() As Integer
            Get
                Return _TaillePointVehicule
            End Get
            Set(ByVal value As Integer)
                _TaillePointVehicule = value

                Dim MaTaille As Size
                Dim TailleMaxVehicule As Integer = _TaillePointVehicule

                Do
                    TailleMaxVehicule -= 1
                    If _PoliceCarcatereVehicule IsNot Nothing Then _PoliceCarcatereVehicule.Dispose()
                    _PoliceCarcatereVehicule = New Font("Microsoft Sans Serif", TailleMaxVehicule, FontStyle.Bold)
                    MaTaille = TextRenderer.MeasureText("00", _PoliceCarcatereVehicule)

                Loop Until MaTaille.Width <= _TaillePointVehicule

                Invalidate()
            End Set
        End Property

        Public Property TaillePointChronometrage() As Integer
            Get
                Return _TaillePointChronometrage
            End Get
            Set(ByVal value As Integer)
                _TaillePointChronometrage = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The border style bits are read only when the window handle is created, hence
        ''' RecreateHandle after each change.
        ''' </summary>
        Public Property BorderStyle() As BorderStyle
            Get
                Return _BorderStyle
            End Get
            Set(ByVal value As BorderStyle)
                _BorderStyle = value
                RecreateHandle()
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Adds a window border style bit for FixedSingle and an extended edge style bit for
        ''' Fixed3D; None adds nothing.
        ''' </summary>
        Protected Overrides ReadOnly Property CreateParams() As CreateParams
            Get
                Dim cp As CreateParams = MyBase.CreateParams
                Select Case _BorderStyle
                    Case Windows.Forms.BorderStyle.FixedSingle
                        cp.Style = cp.Style Or &H800000
                    Case Windows.Forms.BorderStyle.Fixed3D
                        cp.ExStyle = cp.ExStyle Or &H20000
                End Select
                Return cp
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Counts hidden vehicles too, since SupprimerVehicules only hides them.
        ''' </summary>
        Public ReadOnly Property NombreVehicules() As Integer
            Get
                Return _MesVehicules.Count
            End Get
        End Property

#End Region

#Region "Constructeurs"

        ''' <summary>
        ''' Order matters here. Initialisation needs the paths, vehicle list and timers created
        ''' above, and the TaillePointVehicule setter below builds the font that DessinerPoints,
        ''' DessinerVoies and DessinerVehicules read.
        ''' </summary>
        Public Sub New()
            DoubleBuffered = True
            AutoScroll = True
            BorderStyle = Windows.Forms.BorderStyle.FixedSingle

            _GraphicsPathVoiePrincipale = New GraphicsPath()
            _GraphicsPathVoieStands = New GraphicsPath()
            _GraphicsPathSecteursVert = New GraphicsPath()
            _GraphicsPathSecteursJaune = New GraphicsPath()
            _GraphicsPathSecteursRouge = New GraphicsPath()
            _MesVehicules = New List(Of CircuitVehicule)
            _MonTimerVehicule = New Timers.Timer
            ' With AutoReset off, each Elapsed handler decides whether to start its timer again.
            With _MonTimerVehicule
                .AutoReset = False
                .Interval = TIMER_VEHICULE
                .SynchronizingObject = Me
            End With
            _MonTimerSecteur = New Timers.Timer
            With _MonTimerSecteur
                .AutoReset = False
                .Interval = TIMER_SECTEUR_DRAPEAU
                .SynchronizingObject = Me
            End With

            Initialisation()

            _DessinerLigneProchainPoint = False
            _DessinerDroite = True

            'Couleur
            CouleurFondEdition = Color.White
            CouleurVoiePrincipaleEdition = Color.Orange
            CouleurVoieStandsEdition = Color.Orange
            CouleurPointDroite = Color.Lime
            CouleurPointCourbe = Color.Blue
            CouleurPointChronometrageEdition = Color.Red
            CouleurPointSelection = Color.Gold
            CouleurPointSurbrillance = Color.Gold
            CouleurPremierDernierPoint = Color.Aqua
            CouleurPointTexteLibreEdition = Color.Fuchsia

            CouleurFond = Color.White
            CouleurVoiePrincipale = Color.Black
            CouleurVoieStands = Color.DimGray
            CouleurPointChronometrage = Color.White
            CouleurPointTexteLibre = Color.Fuchsia

            'Taille
            TailleVoie = 5
            TaillePointEdition = 8
            TaillePointVehicule = 24
            TaillePointChronometrage = 10

            _FormatTexteVehicule = New StringFormat
            _FormatTexteVehicule.Alignment = StringAlignment.Center
            _FormatTexteVehicule.LineAlignment = StringAlignment.Center
            _FormatTexteVehicule.FormatFlags = StringFormatFlags.NoWrap
            _FormatTexteVehicule.Trimming = StringTrimming.None

        End Sub

#End Region

#Region "Méthodes public"

        ''' <summary>
        ''' Resets the control to an empty circuit in edit mode on the main lane: a new Circuit,
        ''' empty paths, no selection, zoom 1, no vehicles, stopped timers and cleared derived
        ''' arrays. Setting the selection through IndexPointSelection raises SelectionChange if a
        ''' point was selected.
        ''' </summary>
        Public Sub Initialisation()

            'Circuit et chemins GraphicsPath
            _MonCircuit = New Circuit
            _GraphicsPathVoiePrincipale.Reset()
            _GraphicsPathVoieStands.Reset()
            _GraphicsPathSecteursVert.Reset()
            _GraphicsPathSecteursJaune.Reset()
            _GraphicsPathSecteursRouge.Reset()

            'Points
            _IndexPointSubrillance = -1
            IndexPointSelection = -1
            _DeplacementPointEnCours = False
            _PointDeplace = False
            _PremierPointStandFermer = False
            _DernierPointStandFermer = False

            'Zoom
            _Zoom = 1

            _ModeEdition = True
            _VoiePrincipale = True

            'Véhicules
            _MesVehicules.Clear()
            _MonTimerVehicule.Stop()
            _TimerVehiculeStop = True

            'Secteurs
            _MonTimerSecteur.Stop()

            'Calcule des points
            _MesPointsCalculesVoiePrincipale = Nothing
            _MesPointsCalculesVoieStands = Nothing
            _MesPointsChronometrageVoiePrincipale = Nothing
            _MesPointsChronometrageVoieStands = Nothing
            _MesSecteursDrapeaux = Nothing
            _MesSecteursDrapeauxTimer = Nothing
            _IndexPointIntersection = -1

            'Modifier la taille de défilement du contrôle
            ModifierTailleDefilement()

        End Sub

        ''' <summary>
        ''' Loads a circuit unless it equals the one already shown; in that case nothing happens and
        ''' ModeEdition keeps its current value. Passing Nothing loads a blank circuit.
        ''' </summary>
        Public Sub AfficherCircuit(ByVal MonCircuit As Circuit, ByVal ModeEdition As Boolean)

            If MonCircuit Is Nothing OrElse _MonCircuit.Equals(MonCircuit) = False Then

                ' Painting is suspended while Initialisation resets everything. The ModeEdition
                ' setter afterwards rebuilds the paths and, for view mode, the sampled arrays,
                ' then repaints.
                _SuspendreAffichage = True
                Initialisation()

                If MonCircuit IsNot Nothing Then
                    _MonCircuit = MonCircuit
                Else
                    _MonCircuit = New Circuit
                End If

                _SuspendreAffichage = False
                Me.ModeEdition = ModeEdition

            End If

        End Sub

#End Region

#Region "Méthodes privées"

#Region "Méthodes des points du circuit"

        ''' <summary>
        ''' Rebuilds both GraphicsPath objects from the edit points, recomputes the main lane
        ''' orientation and the pit lane joins, then repaints; every edit ends here. A lane with
        ''' fewer than two points gets an empty path.
        ''' </summary>
        Private Sub CreerVoiesCircuit()

            'Voie principale
            _GraphicsPathVoiePrincipale.Reset()
            If _MonCircuit.PointsVoiePrincipale.Count > 1 Then
                CreerGraphicsPath(_GraphicsPathVoiePrincipale, _MonCircuit.PointsVoiePrincipale)
            End If

            ' CloseFigure adds a straight segment from the last point back to the first.
            If _MonCircuit.VoiePrincipaleFermer Then
                _GraphicsPathVoiePrincipale.CloseFigure()
            End If
            _MonCircuit.VoiePrincipaleSensHoraire = VoieSensHoraire(_MonCircuit.PointsVoiePrincipale)

            'Voies stands
            _GraphicsPathVoieStands.Reset()
            If _MonCircuit.PointsVoieStands.Count > 1 Then
                CreerGraphicsPath(_GraphicsPathVoieStands, _MonCircuit.PointsVoieStands)
            End If
            ' The pit lane takes the main track's orientation instead of its own, so both lanes
            ' are reversed together when the running direction differs.
            _MonCircuit.VoieStandsSensHoraire = _MonCircuit.VoiePrincipaleSensHoraire

            'Vérification de fermeture de la voie stands avec la voie principale
            VerifierVoieStandFermer()

            ' The scroll area is not recomputed while a point is being dragged.
            If _DeplacementPointEnCours = False Then
                'Modifier la taille de défilement du contrôle
                ModifierTailleDefilement()

            End If

            Invalidate()

        End Sub

        ''' <summary>
        ''' Splits the points into runs of equal PointDroite and appends each run as straight lines
        ''' or as a cardinal curve. Consecutive runs share their boundary point, so the path stays
        ''' continuous. The flag of point i governs the segment from point i - 1 to point i.
        ''' Example: flags (any, T, T, F, F) give lines P0-P1-P2, then a curve P2-P3-P4. Needs at
        ''' least two points.
        ''' </summary>
        Private Sub CreerGraphicsPath(ByVal MonGraphicsPath As GraphicsPath, ByVal MesPointsCircuit As List(Of CircuitPoint))

            Dim IndexPoint As Integer
            Dim LesPoints As New List(Of PointF)
            Dim DrapeauLignePrecedent As Boolean

            LesPoints.Add(MesPointsCircuit(0).Coordonnee)
            ' Point 0 has no incoming segment, so the first run takes its flag from point 1.
            DrapeauLignePrecedent = MesPointsCircuit(1).PointDroite

            For IndexPoint = 1 To MesPointsCircuit.Count - 1

                If DrapeauLignePrecedent <> MesPointsCircuit(IndexPoint).PointDroite Then

                    If DrapeauLignePrecedent = True Then
                        MonGraphicsPath.AddLines(LesPoints.ToArray)

                    Else
                        MonGraphicsPath.AddCurve(LesPoints.ToArray)

                    End If

                    DrapeauLignePrecedent = MesPointsCircuit(IndexPoint).PointDroite

                    LesPoints.Clear()
                    ' The new run restarts at the previous point so it joins the run just added.
                    LesPoints.Add(MesPointsCircuit(IndexPoint - 1).Coordonnee)
                End If

                LesPoints.Add(MesPointsCircuit(IndexPoint).Coordonnee)

            Next

            If LesPoints.Count > 0 Then
                If DrapeauLignePrecedent = True Then
                    MonGraphicsPath.AddLines(LesPoints.ToArray)
                Else
                    MonGraphicsPath.AddCurve(LesPoints.ToArray)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Turns the edit paths into the sampled arrays used by view mode. It flattens and samples
        ''' each lane, orients the samples in the running direction, maps timing points to sample
        ''' indices, and resizes the sector flag arrays. It then rebuilds sector paths and labels,
        ''' finds where the pit lane rejoins, and gathers free-text points. A lane whose path has
        ''' fewer than two points has its arrays cleared.
        ''' </summary>
        Private Sub CalculerPointsCircuit()

            'Traitement voie principale
            If _GraphicsPathVoiePrincipale IsNot Nothing AndAlso _GraphicsPathVoiePrincipale.PointCount > 1 Then

                ' Works on a clone because Flatten replaces curves with line segments in place,
                ' and the edit path must keep its curves.
                Dim MonGraphicsPath As GraphicsPath = _GraphicsPathVoiePrincipale.Clone
                MonGraphicsPath.Flatten()

                'Créer un tableau de points tangents (courbe -> droite)
                Dim LesPoints As PointF()

                If _MonCircuit.VoiePrincipaleFermer = True Then

                    ' For a closed track the array gets one extra slot holding the first point
                    ' again, so the closing segment is sampled too.
                    ReDim LesPoints(MonGraphicsPath.PathPoints.Length)
                    Array.Copy(MonGraphicsPath.PathPoints, LesPoints, MonGraphicsPath.PathPoints.Length)

                    LesPoints(LesPoints.Length - 1) = MonGraphicsPath.PathPoints(0)

                Else
                    ReDim LesPoints(MonGraphicsPath.PathPoints.Length - 1)
                    Array.Copy(MonGraphicsPath.PathPoints, LesPoints, MonGraphicsPath.PathPoints.Length)

                End If

                'Calculer tous les points de chaque segment 
                _MesPointsCalculesVoiePrincipale = CalculerPointsVoie(LesPoints)

                'Calculer les points de chronométrage voie principale
                If _MonCircuit.VoiePrincipaleSensHoraire <> _MonCircuit.SensHoraire Then
                    ' The reversal happens before timing points are located, so their Index values
                    ' are positions in running order.
                    Array.Reverse(_MesPointsCalculesVoiePrincipale)
                End If

                _MesPointsChronometrageVoiePrincipale = CalculerPointsChronometrageVoiePrincipale()

                ' Timing point 1 / 1 stays at position 0 and the rest are reversed, so the list
                ' still starts at the start line and follows the running direction.
                If _MonCircuit.VoiePrincipaleSensHoraire <> _MonCircuit.SensHoraire Then
                    If _MesPointsChronometrageVoiePrincipale.Length > 1 Then
                        Array.Reverse(_MesPointsChronometrageVoiePrincipale, 1, _MesPointsChronometrageVoiePrincipale.Length - 1)
                    End If
                End If

                'Redimensionner et initialiser le tableau des secteurs drapeaux
                Dim LongeurTableauDrapeaux As Integer

                If _MesSecteursDrapeaux Is Nothing Then
                    LongeurTableauDrapeaux = 0
                Else
                    LongeurTableauDrapeaux = _MesSecteursDrapeaux.Length
                End If

                ' ReDim Preserve keeps the flags of existing sector positions; only new entries
                ' are set to -1 below, while new timer entries start at 0.
                ReDim Preserve _MesSecteursDrapeaux(_MesPointsChronometrageVoiePrincipale.Length - 1)
                ReDim Preserve _MesSecteursDrapeauxTimer(_MesPointsChronometrageVoiePrincipale.Length - 1)

                For Compteur As Integer = LongeurTableauDrapeaux To _MesSecteursDrapeaux.Length - 1
                    _MesSecteursDrapeaux(Compteur) = -1
                Next

                'Calculer les points des secteurs
                CalculerPointsDrapeauSecteur()

                ' The labels are rebuilt from scratch because their grouping depends on the
                ' current points; with no timing points there are no labels.
                If _MesPointsChronometrageVoiePrincipale.Length <> 0 Then
                    ReDim _MesSecteursDrapeauxTexteLibre(_MesPointsChronometrageVoiePrincipale.Length - 1)
                    CalculerSecteursDrapeauxTexteLibre()
                Else
                    _MesSecteursDrapeauxTexteLibre = Nothing
                End If

                ' Restarting the sector timer lets any green countdowns continue on the rebuilt
                ' arrays.
                _MonTimerSecteur.Stop()
                _MonTimerSecteur.Start()

            Else
                _MesPointsCalculesVoiePrincipale = Nothing
                _MesPointsChronometrageVoiePrincipale = Nothing
                _MesSecteursDrapeaux = Nothing
                _MesSecteursDrapeauxTimer = Nothing

            End If

            'Traitement voie stands
            If _GraphicsPathVoieStands IsNot Nothing AndAlso _GraphicsPathVoieStands.PointCount > 1 Then

                ' Same sampling as the main track, but never closed, because the pit lane is an
                ' open path.
                Dim MonGraphicsPath As GraphicsPath = _GraphicsPathVoieStands.Clone
                MonGraphicsPath.Flatten()

                'Créer un tableau de points tangents (courbe -> droite)
                Dim LesPoints As PointF()

                ReDim LesPoints(MonGraphicsPath.PathPoints.Length - 1)
                Array.Copy(MonGraphicsPath.PathPoints, LesPoints, MonGraphicsPath.PathPoints.Length)

                'Calculer tous les points de chaque segment 
                _MesPointsCalculesVoieStands = CalculerPointsVoie(LesPoints.ToArray)

                'Calculer les points de chronométrage voie stand
                If _MonCircuit.VoieStandsSensHoraire <> _MonCircuit.SensHoraire Then
                    Array.Reverse(_MesPointsCalculesVoieStands)
                End If

                _MesPointsChronometrageVoieStands = CalculerPointsChronometrageVoieStand()

                ' Unlike the main track, the whole pit-lane timing list is reversed, because it
                ' has no fixed start entry.
                If _MonCircuit.VoieStandsSensHoraire <> _MonCircuit.SensHoraire Then
                    Array.Reverse(_MesPointsChronometrageVoieStands)
                End If

            Else
                _MesPointsCalculesVoieStands = Nothing
                _MesPointsChronometrageVoieStands = Nothing
            End If

            'Calculer les points d'intersection entre la voie principale et stands
            If _MesPointsCalculesVoiePrincipale Is Nothing = False AndAlso _MesPointsCalculesVoieStands Is Nothing = False Then

                ' The rejoin point is the main-track sample nearest to the last pit sample when
                ' both lanes share an orientation, and nearest to the first pit sample otherwise.
                If _MonCircuit.VoiePrincipaleSensHoraire = _MonCircuit.VoieStandsSensHoraire Then
                    _IndexPointIntersection = CalculerPlusPetiteDistance(_MesPointsCalculesVoiePrincipale, _MesPointsCalculesVoieStands.Last())
                Else
                    _IndexPointIntersection = CalculerPlusPetiteDistance(_MesPointsCalculesVoiePrincipale, _MesPointsCalculesVoieStands(0))
                End If
            Else
                _IndexPointIntersection = -1
            End If

            'Calculer les points des textes libres
            If _MonCircuit Is Nothing = False Then
                ' Free-text points are read from the edit points of both lanes rather than from
                ' the samples, so they keep their exact coordinates.
                _MesPointsTexteLibre = ObtenirPointsTexteLibre()
            Else
                _MesPointsTexteLibre = Nothing
            End If

        End Sub

        ''' <summary>
        ''' Resamples a polyline with one point per unit along the dominant axis of each segment,
        ''' computing the other coordinate from y = Pente * x + Constante. Example: segment (0,0) to
        ''' (4,2) is X-dominant with slope 0.5 and yields (0,0), (1,0.5), (2,1), (3,1.5), (4,2). A
        ''' joint between segments is sampled as the end of one and the start of the next. Vehicle
        ''' speed and queue spacing are counted in these samples.
        ''' </summary>
        Private Function CalculerPointsVoie(ByVal Points As PointF()) As PointF()

            'Créer un tableau de points tangents (courbe -> droite)
            Dim LesPoints As New List(Of PointF)
            Dim Pente As Single, Constante As Single
            Dim DrapeauAxeX As Boolean

            For IndexPoint = 1 To Points.Length - 1
                ' A vertical segment has no slope. Pente 0 is caught below, and X is then taken
                ' from the segment end.
                If Points(IndexPoint).X <> Points(IndexPoint - 1).X Then
                    Pente = (Points(IndexPoint).Y - Points(IndexPoint - 1).Y) / (Points(IndexPoint).X - Points(IndexPoint - 1).X)
                    Constante = Points(IndexPoint).Y - Pente * Points(IndexPoint).X
                Else
                    Pente = 0
                    Constante = 0
                End If

                Dim PositionDepart As Single, PositionFin As Single, StepPosition As Single

                If Math.Abs(Points(IndexPoint).X - Points(IndexPoint - 1).X) > Math.Abs(Points(IndexPoint).Y - Points(IndexPoint - 1).Y) Then
                    DrapeauAxeX = True
                    PositionDepart = Points(IndexPoint - 1).X
                    PositionFin = Points(IndexPoint).X
                Else
                    DrapeauAxeX = False
                    PositionDepart = Points(IndexPoint - 1).Y
                    PositionFin = Points(IndexPoint).Y
                End If

                If PositionDepart < PositionFin Then
                    StepPosition = 1
                Else
                    StepPosition = -1
                End If

                Dim ValeurX As Single
                Dim ValeurY As Single

                ' Loop on a Single stepping one unit from the segment start. When the length is
                ' not a whole number, the last sample falls short of the end, and the next
                ' segment's first sample covers it.
                For PositionCourante = PositionDepart To PositionFin Step StepPosition

                    If DrapeauAxeX = True Then
                        ValeurX = PositionCourante
                        ValeurY = Pente * ValeurX + Constante
                    Else
                        ValeurY = PositionCourante
                        If Pente <> 0 Then
                            ValeurX = (ValeurY - Constante) / Pente
                        Else
                            ValeurX = Points(IndexPoint).X
                        End If
                    End If

                    LesPoints.Add(New PointF(ValeurX, ValeurY))
                Next 'PositionCourante

            Next 'IndexPoint

            ' On a closed track the last sample repeats the first. Dropping it keeps every index
            ' distinct, so wrapping with Mod lands on real points.
            If LesPoints(0).Equals(LesPoints.Last()) Then
                LesPoints.RemoveAt(LesPoints.Count - 1)
            End If

            Return LesPoints.ToArray

        End Function

        ''' <summary>
        ''' Maps each main-track timing point to its nearest sample index. They are listed in edit
        ''' order starting from timing point 1 / 1, then wrapping to those before it. Without a 1 /
        ''' 1 point the result is empty, so the track then has no sectors.
        ''' </summary>
        Private Function CalculerPointsChronometrageVoiePrincipale() As CircuitPointChronometrage()

            Dim LesPointsChronometrage As New List(Of CircuitPointChronometrage)
            Dim IndexPointsDepartChronometrage As Integer
            Dim IndexPoint As Integer
            Dim IndexDistance As Integer

            'Trouver l'index du point chrono1 / canal1
            IndexPointsDepartChronometrage = -1

            For IndexPoint = 0 To _MonCircuit.PointsVoiePrincipale.Count - 1
                If _MonCircuit.PointsVoiePrincipale(IndexPoint).Chronometre = 1 AndAlso _MonCircuit.PointsVoiePrincipale(IndexPoint).Canal = 1 Then
                    IndexPointsDepartChronometrage = IndexPoint
                    Exit For
                End If
            Next

            If IndexPointsDepartChronometrage <> -1 Then

                'Rechercher l'index du point de la voie principale (sans fermeture de circuit) le plus proche du point de chronométrage
                'On commence par le point de chronométrage 1 / canal 1
                For IndexPoint = IndexPointsDepartChronometrage To _MonCircuit.PointsVoiePrincipale.Count - 1
                    ' A point counts as a timing point only when both Chronometre and Canal are
                    ' non-zero.
                    If _MonCircuit.PointsVoiePrincipale(IndexPoint).Chronometre <> 0 AndAlso _MonCircuit.PointsVoiePrincipale(IndexPoint).Canal <> 0 Then
                        IndexDistance = CalculerPlusPetiteDistance(_MesPointsCalculesVoiePrincipale, _MonCircuit.PointsVoiePrincipale(IndexPoint).Coordonnee)
                        If IndexDistance <> -1 Then
                            LesPointsChronometrage.Add(New CircuitPointChronometrage(_MonCircuit.PointsVoiePrincipale(IndexPoint).Chronometre, _MonCircuit.PointsVoiePrincipale(IndexPoint).Canal, _MonCircuit.PointsVoiePrincipale(IndexPoint).Coordonnee, IndexDistance, _MonCircuit.PointsVoiePrincipale(IndexPoint).Intitule, _MonCircuit.PointsVoiePrincipale(IndexPoint).Disposition))
                        End If
                    End If
                Next

                'Compléter avec les points situés avant le point de chronométrage 1 / canal 1
                If IndexPointsDepartChronometrage <> 0 Then
                    For IndexPoint = 0 To IndexPointsDepartChronometrage - 1
                        If _MonCircuit.PointsVoiePrincipale(IndexPoint).Chronometre <> 0 AndAlso _MonCircuit.PointsVoiePrincipale(IndexPoint).Canal <> 0 Then
                            IndexDistance = CalculerPlusPetiteDistance(_MesPointsCalculesVoiePrincipale, _MonCircuit.PointsVoiePrincipale(IndexPoint).Coordonnee)
                            If IndexDistance <> -1 Then
                                LesPointsChronometrage.Add(New CircuitPointChronometrage(_MonCircuit.PointsVoiePrincipale(IndexPoint).Chronometre, _MonCircuit.PointsVoiePrincipale(IndexPoint).Canal, _MonCircuit.PointsVoiePrincipale(IndexPoint).Coordonnee, IndexDistance, _MonCircuit.PointsVoiePrincipale(IndexPoint).Intitule, _MonCircuit.PointsVoiePrincipale(IndexPoint).Disposition))
                            End If

                        End If
                    Next
                End If

            End If

            Return LesPointsChronometrage.ToArray

        End Function

        ''' <summary>
        ''' Maps each pit-lane timing point to its nearest sample index in edit order; no start
        ''' point is required here.
        ''' </summary>
        Private Function CalculerPointsChronometrageVoieStand() As CircuitPointChronometrage()

            Dim LesPointsChronometrage As New List(Of CircuitPointChronometrage)
            Dim IndexPoint As Integer
            Dim IndexDistance As Integer

            'Rechercher l'index du point de la voie stands (sans la fermeture du circuit) le plus proche du point de chronométrage
            For IndexPoint = 0 To _MonCircuit.PointsVoieStands.Count - 1
                If _MonCircuit.PointsVoieStands(IndexPoint).Chronometre <> 0 AndAlso _MonCircuit.PointsVoieStands(IndexPoint).Canal <> 0 Then
                    IndexDistance = CalculerPlusPetiteDistance(_MesPointsCalculesVoieStands, _MonCircuit.PointsVoieStands(IndexPoint).Coordonnee)
                    If IndexDistance <> -1 Then
                        LesPointsChronometrage.Add(New CircuitPointChronometrage(_MonCircuit.PointsVoieStands(IndexPoint).Chronometre, _MonCircuit.PointsVoieStands(IndexPoint).Canal, _MonCircuit.PointsVoieStands(IndexPoint).Coordonnee, IndexDistance, _MonCircuit.PointsVoieStands(IndexPoint).Intitule, _MonCircuit.PointsVoieStands(IndexPoint).Disposition))
                    End If
                End If
            Next

            Return LesPointsChronometrage.ToArray

        End Function

        ''' <summary>
        ''' Collects the labelled points that are not timing points, from both lanes, for
        ''' DessinerVoies to write in view mode.
        ''' </summary>
        Private Function ObtenirPointsTexteLibre() As CircuitPoint()

            Dim LesPoints As New List(Of CircuitPoint)
            Dim IndexPoint As Integer

            'Traitement voie principale
            For IndexPoint = 0 To _MonCircuit.PointsVoiePrincipale.Count - 1
                If _MonCircuit.PointsVoiePrincipale(IndexPoint).Chronometre = 0 AndAlso _MonCircuit.PointsVoiePrincipale(IndexPoint).Canal = 0 AndAlso _MonCircuit.PointsVoiePrincipale(IndexPoint).Intitule <> "" Then
                    LesPoints.Add(_MonCircuit.PointsVoiePrincipale(IndexPoint))
                End If
            Next

            'Traitement voies stands
            For IndexPoint = 0 To _MonCircuit.PointsVoieStands.Count - 1
                If _MonCircuit.PointsVoieStands(IndexPoint).Chronometre = 0 AndAlso _MonCircuit.PointsVoieStands(IndexPoint).Canal = 0 AndAlso _MonCircuit.PointsVoieStands(IndexPoint).Intitule <> "" Then
                    LesPoints.Add(_MonCircuit.PointsVoieStands(IndexPoint))
                End If
            Next

            Return LesPoints.ToArray

        End Function

        ''' <summary>
        ''' Groups free-text labels by sector. Walking the main track from timing point 1 / 1,
        ''' labels are collected until the next timing point closes the group for the current
        ''' sector. Example: points 1/1, A, B, 2/1, C give sector 1 the labels A and B and sector 2
        ''' the label C. The groups are reversed, inside and in order, when the track runs against
        ''' its drawing direction.
        ''' </summary>
        Private Sub CalculerSecteursDrapeauxTexteLibre()

            Dim LesSecteurs As New List(Of String)
            Dim IndexPoint As Integer
            Dim IndexCanal As Integer
            Dim IndexPointsDepartChronometrage As Integer

            'Trouver l'index du point chrono1 / canal1
            IndexPointsDepartChronometrage = -1
            IndexCanal = 0

            For IndexPoint = 0 To _MonCircuit.PointsVoiePrincipale.Count - 1
                If _MonCircuit.PointsVoiePrincipale(IndexPoint).Chronometre = 1 AndAlso _MonCircuit.PointsVoiePrincipale(IndexPoint).Canal = 1 Then
                    IndexPointsDepartChronometrage = IndexPoint
                    Exit For
                End If
            Next

            If IndexPointsDepartChronometrage <> -1 Then

                For IndexPoint = IndexPointsDepartChronometrage + 1 To _MonCircuit.PointsVoiePrincipale.Count - 1

                    ' Reaching the next timing point stores the labels gathered since the previous
                    ' one; groups follow the same edit order as
                    ' CalculerPointsChronometrageVoiePrincipale.
                    If _MonCircuit.PointsVoiePrincipale(IndexPoint).Chronometre <> 0 AndAlso _MonCircuit.PointsVoiePrincipale(IndexPoint).Canal <> 0 Then
                        _MesSecteursDrapeauxTexteLibre(IndexCanal) = LesSecteurs.ToArray
                        IndexCanal += 1
                        LesSecteurs.Clear()
                    Else
                        If _MonCircuit.PointsVoiePrincipale(IndexPoint).Intitule <> "" Then
                            LesSecteurs.Add(_MonCircuit.PointsVoiePrincipale(IndexPoint).Intitule)
                        End If
                    End If
                Next

                If IndexPointsDepartChronometrage <> 0 Then
                    For IndexPoint = 0 To IndexPointsDepartChronometrage - 1
                        If _MonCircuit.PointsVoiePrincipale(IndexPoint).Chronometre <> 0 AndAlso _MonCircuit.PointsVoiePrincipale(IndexPoint).Canal <> 0 Then
                            _MesSecteursDrapeauxTexteLibre(IndexCanal) = LesSecteurs.ToArray
                            IndexCanal += 1
                            LesSecteurs.Clear()
                        Else
                            If _MonCircuit.PointsVoiePrincipale(IndexPoint).Intitule <> "" Then
                                LesSecteurs.Add(_MonCircuit.PointsVoiePrincipale(IndexPoint).Intitule)
                            End If
                        End If
                    Next
                End If

                ' Labels after the last timing point belong to the last sector, which wraps back
                ' to 1 / 1.
                If LesSecteurs.Count <> 0 Then
                    _MesSecteursDrapeauxTexteLibre(IndexCanal) = LesSecteurs.ToArray
                End If

            End If

            'Inverser l'ordre du tableau si le sens du circuit est inverse par rapport à la voie
            If _MonCircuit.VoiePrincipaleSensHoraire <> _MonCircuit.SensHoraire Then
                For IndexPoint = 0 To _MesSecteursDrapeauxTexteLibre.Length - 1
                    If _MesSecteursDrapeauxTexteLibre(IndexPoint) IsNot Nothing Then
                        Array.Reverse(_MesSecteursDrapeauxTexteLibre(IndexPoint), 0, _MesSecteursDrapeauxTexteLibre(IndexPoint).Length)
                    End If
                Next
                ' The whole array of groups is reversed after each group has been reversed in
                ' place.
                Array.Reverse(_MesSecteursDrapeauxTexteLibre, 0, _MesSecteursDrapeauxTexteLibre.Length)
            End If

        End Sub

        ''' <summary>
        ''' Linear search for the sample nearest to a point. Returns -1 for an empty array and stops
        ''' early on an exact hit.
        ''' </summary>
        Private Function CalculerPlusPetiteDistance(ByVal PointsVoieCalcules As PointF(), ByVal PointsVoie As PointF) As Integer

            Dim IndexPlusPetiteDistance As Integer = -1
            Dim Distance As Double
            Dim PlusPetiteDistance As Double = Double.MaxValue

            For IndexPointCalcule = 0 To PointsVoieCalcules.Length - 1

                Distance = CalculerDistancePoints(PointsVoieCalcules(IndexPointCalcule), PointsVoie)

                If Distance < PlusPetiteDistance Then

                    ' Once index 0 is the best match, the last sample cannot replace it. On a
                    ' closed track these two samples are neighbours across the seam, so a point
                    ' near the start line keeps index 0.
                    If IndexPlusPetiteDistance <> 0 OrElse IndexPointCalcule <> PointsVoieCalcules.Length - 1 Then

                        IndexPlusPetiteDistance = IndexPointCalcule
                        PlusPetiteDistance = Distance

                        'Sortir de la boucle si la plus petite distance est trouver
                        If PlusPetiteDistance = 0 Then
                            Exit For
                        End If

                    End If
                End If

            Next

            Return IndexPlusPetiteDistance

        End Function

#End Region

#Region "Méthodes utilitaires"

        ''' <summary>
        ''' Bounding box of both lanes, each grown by a 40-unit margin, and their union when both
        ''' exist. It is used for the scroll size in edit mode and for the fit-to-window zoom in
        ''' view mode.
        ''' </summary>
        Private Function ObtenirRectangleGraphicsPath() As RectangleF

            'Récupèrer le rectangle VP
            Dim MonRectangleVoiePrincipale As RectangleF
            Dim MonRectangleVoieStand As RectangleF
            Dim MargeRectangle As Single

            'Marge
            MargeRectangle = 40

            'Récupèrer le rectangle VP
            MonRectangleVoiePrincipale = _GraphicsPathVoiePrincipale.GetBounds

            'Récupèrer le rectangle VS
            MonRectangleVoieStand = _GraphicsPathVoieStands.GetBounds

            'Unifier en rectangle VP et VS
            If MonRectangleVoiePrincipale.IsEmpty = False Then
                MonRectangleVoiePrincipale.Inflate(MargeRectangle, MargeRectangle)
            End If

            If MonRectangleVoieStand.IsEmpty = False Then
                MonRectangleVoieStand.Inflate(MargeRectangle, MargeRectangle)
            End If

            ' An empty rectangle is left out of the union so a lane without points does not pull
            ' the box toward the origin.
            If MonRectangleVoiePrincipale.IsEmpty = False AndAlso MonRectangleVoieStand.IsEmpty = False Then
                Return RectangleF.Union(MonRectangleVoiePrincipale, MonRectangleVoieStand)
            Else
                If MonRectangleVoieStand.IsEmpty = True Then
                    Return MonRectangleVoiePrincipale
                Else
                    Return MonRectangleVoieStand
                End If
            End If

        End Function

        ''' <summary>
        ''' In edit mode, sets the scrollable size to cover the zoomed image and the zoomed
        ''' bottom-right corner of the track box, plus half the control size as slack. Example: an
        ''' 800 x 600 image at zoom 1.5 gives 1200 x 900, and with a 400 x 300 control the result is
        ''' 1400 x 1050. Outside edit mode, or with no points, the size is empty and no scrollbars
        ''' appear.
        ''' </summary>
        Private Sub ModifierTailleDefilement()

            Dim MaTailleDescente As Size
            Dim Largeur As Integer

            MaTailleDescente = Size.Empty

            If _ModeEdition = True AndAlso _MonCircuit IsNot Nothing Then

                'Trouver la taille maximal des points des 2 voies
                If _MonCircuit.PointsVoiePrincipale.Count > 0 OrElse _MonCircuit.PointsVoieStands.Count > 0 Then

                    'Description de l'image
                    If _MonCircuit.Image IsNot Nothing Then
                        MaTailleDescente.Width = _MonCircuit.Image.Width * Me._Zoom
                        MaTailleDescente.Height = _MonCircuit.Image.Height * Me._Zoom
                    End If

                    Dim RectangleVPVS As RectangleF = ObtenirRectangleGraphicsPath()

                    If RectangleVPVS.IsEmpty = False Then

                        'Stocker la largeur des voies
                        Largeur = Math.Ceiling(RectangleVPVS.Right * Me._Zoom)

                        If Largeur > MaTailleDescente.Width Then
                            MaTailleDescente.Width = Largeur
                        End If

                        If Math.Ceiling(RectangleVPVS.Bottom * Me._Zoom) > MaTailleDescente.Height Then
                            MaTailleDescente.Height = Math.Ceiling(RectangleVPVS.Bottom * Me._Zoom)
                        End If

                    End If

                    If MaTailleDescente <> Size.Empty Then
                        MaTailleDescente.Width += Size.Width \ 2
                        MaTailleDescente.Height += Size.Height \ 2
                    End If
                End If

            End If

            AutoScrollMinSize = MaTailleDescente

        End Sub

        ''' <summary>
        ''' Signed area test over the closed polygon of edit points, closing edge included. A sum at
        ''' or below zero means clockwise on screen, where Y grows downwards. Example: (0,0), (1,0),
        ''' (1,1), (0,1) give 0 + 0 - 1 + 0 = -1, so clockwise. Fewer than two points yields True.
        ''' </summary>
        Private Function VoieSensHoraire(ByVal PointsVoie As List(Of CircuitPoint)) As Boolean

            Dim Somme As Single
            Dim Index As Integer

            Somme = 0

            If PointsVoie.Count >= 2 Then
                For Index = 0 To PointsVoie.Count - 2
                    Somme += (PointsVoie(Index + 1).Coordonnee.X - PointsVoie(Index).Coordonnee.X) * (PointsVoie(Index + 1).Coordonnee.Y + PointsVoie(Index).Coordonnee.Y) / 2
                Next

                ' After the loop, Index equals Count - 1, so this term is the edge from the last
                ' point back to the first.
                Somme += (PointsVoie(0).Coordonnee.X - PointsVoie(Index).Coordonnee.X) * (PointsVoie(0).Coordonnee.Y + PointsVoie(Index).Coordonnee.Y) / 2
            End If

            If Somme <= 0 Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Vérifier si la voie stands à les extrémite relié ou non avec la voie principale
        ''' </summary>
        Private Sub VerifierVoieStandFermer()

            'Vérifier si le premier et le dernier point sont raccords avec la voie.
            _PremierPointStandFermer = False
            _DernierPointStandFermer = False

            ' Needs at least three pit points and two main points. An endpoint counts as joined
            ' when it lies on the main path outline drawn with a one-unit pen.
            If _MonCircuit.PointsVoieStands.Count > 2 AndAlso _MonCircuit.PointsVoiePrincipale.Count > 1 Then
                Dim MonCrayon As New Pen(Color.Lime, 1)

                'Vérifier les points
                If _GraphicsPathVoiePrincipale.IsOutlineVisible(_MonCircuit.PointsVoieStands(0).Coordonnee, MonCrayon) = True Then
                    _PremierPointStandFermer = True
                End If

                If _GraphicsPathVoiePrincipale.IsOutlineVisible(_MonCircuit.PointsVoieStands.Last.Coordonnee, MonCrayon) = True Then
                    _DernierPointStandFermer = True
                End If

                MonCrayon.Dispose()

            End If

        End Sub

#End Region

#Region "Méthodes du point sélectionnée ou sous surbrillance"

        ''' <summary>
        ''' Ajouter un nouveau point au circuit (voie principale ou stands)
        ''' </summary>
        Private Sub AjouterPoint(ByVal Coordonnee As PointF)

            ' The new point becomes the highlighted point, since it sits under the cursor, and it
            ' takes the current straight-or-curve choice.
            If VoiePrincipale = True Then
                _MonCircuit.PointsVoiePrincipale.Add(New CircuitPoint(Coordonnee, Me._DessinerDroite, False))
                _IndexPointSubrillance = _MonCircuit.PointsVoiePrincipale.Count - 1
            Else
                _MonCircuit.PointsVoieStands.Add(New CircuitPoint(Coordonnee, Me._DessinerDroite, False))
                _IndexPointSubrillance = _MonCircuit.PointsVoieStands.Count - 1
            End If

            IndexPointSelection = -1
            CreerVoiesCircuit()

        End Sub

        ''' <summary>
        ''' Insérer un nouveau point dans le circuit (voie principale ou stands)
        ''' </summary>
        Private Sub InsererPoint(ByVal Coordonnee As PointF)

            Dim IndexPointPlusProcheVoie As Integer

            'Rechercher le point dont la direction est tangentielle avec la position de la souris
            IndexPointPlusProcheVoie = RechercherIndexPointPlusProcheVoie(Coordonnee)

            ' Nothing is inserted when the lane has fewer than two points.
            If IndexPointPlusProcheVoie <> -1 Then

                'Insérer le point dans le circuit
                If VoiePrincipale = True Then
                    ' On the main track, index 0 can only come from a closed loop and means the
                    ' gap between the last and first points. The point is therefore appended at
                    ' the end with the last point's style, rather than placed before the first
                    ' point.
                    If IndexPointPlusProcheVoie <> 0 Then
                        _MonCircuit.PointsVoiePrincipale.Insert(IndexPointPlusProcheVoie, New CircuitPoint(Coordonnee, _MonCircuit.PointsVoiePrincipale(IndexPointPlusProcheVoie).PointDroite, False))
                    Else
                        _MonCircuit.PointsVoiePrincipale.Add(New CircuitPoint(Coordonnee, _MonCircuit.PointsVoiePrincipale.Last.PointDroite, False))
                        IndexPointPlusProcheVoie = _MonCircuit.PointsVoiePrincipale.Count - 1
                    End If
                Else
                    ' The inserted point takes the PointDroite of the point it is placed before,
                    ' so the split segment keeps its drawing style.
                    _MonCircuit.PointsVoieStands.Insert(IndexPointPlusProcheVoie, New CircuitPoint(Coordonnee, _MonCircuit.PointsVoieStands(IndexPointPlusProcheVoie).PointDroite, False))
                End If

                _IndexPointSubrillance = IndexPointPlusProcheVoie

                CreerVoiesCircuit()

            End If

        End Sub

        ''' <summary>
        ''' Returns the index at which a new point should be inserted. It finds the nearest edit
        ''' point, then decides whether the cursor lies before or after it by comparing the cursor's
        ''' distance from the previous point with that point's own distance. Example: points (0,0),
        ''' (10,0), (20,0) and cursor (12,1): the nearest is index 1, the cursor is about 12.04 from
        ''' (0,0) against 10, so the result is 2. Returns -1 for fewer than two points.
        ''' </summary>
        Private Function RechercherIndexPointPlusProcheVoie(ByVal MonPoint As PointF) As Integer

            Dim IndexPoint As Integer
            Dim Distance As Double
            Dim PlusPetiteDistance As Double = Double.MaxValue
            Dim IndexPointPlusProcheVoie As Integer
            Dim MePointsVoie As List(Of CircuitPoint)

            IndexPointPlusProcheVoie = -1

            If Me._VoiePrincipale = True Then
                MePointsVoie = _MonCircuit.PointsVoiePrincipale
            Else
                MePointsVoie = _MonCircuit.PointsVoieStands
            End If

            If MePointsVoie.Count > 1 Then

                'Recherche du point le plus proche de la voie
                For IndexPoint = 0 To MePointsVoie.Count - 1
                    Distance = CalculerDistancePoints(MePointsVoie(IndexPoint).Coordonnee, MonPoint)
                    If Distance < PlusPetiteDistance Then
                        PlusPetiteDistance = Distance
                        IndexPointPlusProcheVoie = IndexPoint
                    End If

                Next IndexPoint

                'Affecter le point dont la direction est tangentielle avec la position de la souris
                If _MonCircuit.VoiePrincipaleFermer = False OrElse Me._VoiePrincipale = False Then
                    ' On an open lane the first point has no predecessor, so insertion goes right
                    ' after it. When the last point is nearest, the result stays at its index and
                    ' the new point goes before it.
                    If IndexPointPlusProcheVoie = 0 Then
                        IndexPointPlusProcheVoie = IndexPointPlusProcheVoie + 1
                    Else
                        If IndexPointPlusProcheVoie <> MePointsVoie.Count - 1 Then
                            If CalculerDistancePoints(MePointsVoie(IndexPointPlusProcheVoie - 1).Coordonnee, MonPoint) > CalculerDistancePoints(MePointsVoie(IndexPointPlusProcheVoie - 1).Coordonnee, MePointsVoie(IndexPointPlusProcheVoie).Coordonnee) Then
                                IndexPointPlusProcheVoie = IndexPointPlusProcheVoie + 1
                            End If
                        End If
                    End If
                Else
                    ' On a closed main track the last point acts as the predecessor of point 0,
                    ' and going past the last point wraps to 0, which InsererPoint treats as an
                    ' append.
                    If IndexPointPlusProcheVoie = 0 Then
                        If CalculerDistancePoints(MePointsVoie.Last.Coordonnee, MonPoint) > CalculerDistancePoints(MePointsVoie.Last.Coordonnee, MePointsVoie(IndexPointPlusProcheVoie).Coordonnee) Then
                            IndexPointPlusProcheVoie = IndexPointPlusProcheVoie + 1
                        End If
                    Else
                        If CalculerDistancePoints(MePointsVoie(IndexPointPlusProcheVoie - 1).Coordonnee, MonPoint) > CalculerDistancePoints(MePointsVoie(IndexPointPlusProcheVoie - 1).Coordonnee, MePointsVoie(IndexPointPlusProcheVoie).Coordonnee) Then
                            If IndexPointPlusProcheVoie <> MePointsVoie.Count - 1 Then
                                IndexPointPlusProcheVoie = IndexPointPlusProcheVoie + 1
                            Else
                                IndexPointPlusProcheVoie = 0
                            End If
                        End If
                    End If
                End If

            End If

            Return IndexPointPlusProcheVoie

        End Function

        Private Function CalculerDistancePoints(ByVal Point1 As PointF, ByVal Point2 As PointF) As Double
            Return Math.Sqrt((Point1.X - Point2.X) ^ 2 + (Point1.Y - Point2.Y) ^ 2)
        End Function

        Private Sub DeplacerPoint()

            ' The point moves only while the cursor, in circuit coordinates, is beyond half the
            ' edit point size times the zoom on both axes. This keeps dragged points off the top
            ' and left edges.
            If _IndexPointSelection <> -1 AndAlso _CoordonneeSouris.X > _TaillePointEdition / 2 * _Zoom AndAlso _CoordonneeSouris.Y > _TaillePointEdition / 2 * _Zoom Then

                If _VoiePrincipale = True Then
                    _MonCircuit.PointsVoiePrincipale(_IndexPointSelection).Coordonnee = _CoordonneeSouris
                Else
                    _MonCircuit.PointsVoieStands(_IndexPointSelection).Coordonnee = _CoordonneeSouris
                End If

                CreerVoiesCircuit()

            End If

        End Sub

        ''' <summary>
        ''' Changes the drawing style of the segment ending at the selected point, rebuilds the
        ''' paths, then clears the selection.
        ''' </summary>
        Public Sub ModifierPointDroite(ByVal PointDroite As Boolean)

            If _ModeEdition = True AndAlso _IndexPointSelection <> -1 Then

                If _VoiePrincipale = True Then
                    _MonCircuit.PointsVoiePrincipale(_IndexPointSelection).PointDroite = PointDroite
                Else
                    _MonCircuit.PointsVoieStands(_IndexPointSelection).PointDroite = PointDroite
                End If

                CreerVoiesCircuit()

                IndexPointSelection = -1

            End If

        End Sub

        ''' <summary>
        ''' Assigns a timing number and channel to the selected point and clears the same pair from
        ''' every other point of both lanes, so each pair exists only once in the circuit. Example:
        ''' giving 2 / 3 to a main-track point resets a pit-lane point that had 2 / 3 to 0 / 0. The
        ''' selected index is skipped only in its own lane, because the same index can belong to a
        ''' point of the other lane.
        ''' </summary>
        Public Sub ModifierPointBoucleChronometrage(ByVal Chronometre As Integer, ByVal Canal As Integer)

            If _ModeEdition = True AndAlso _IndexPointSelection <> -1 Then

                'Modifier le chronomètre et le canal du point sélectionnée
                If _VoiePrincipale = True Then
                    _MonCircuit.PointsVoiePrincipale(_IndexPointSelection).Chronometre = Chronometre
                    _MonCircuit.PointsVoiePrincipale(_IndexPointSelection).Canal = Canal
                Else
                    _MonCircuit.PointsVoieStands(_IndexPointSelection).Chronometre = Chronometre
                    _MonCircuit.PointsVoieStands(_IndexPointSelection).Canal = Canal
                End If

                'Vérifier si le chronomètre et le canal n'est pas déjà utilisé sur une autre voie, sans le point sélectionnée
                Dim IndexPoint As Integer

                For IndexPoint = 0 To _MonCircuit.PointsVoiePrincipale.Count - 1
                    If IndexPoint <> _IndexPointSelection OrElse _VoiePrincipale = False Then
                        If _MonCircuit.PointsVoiePrincipale(IndexPoint).Chronometre = Chronometre AndAlso _MonCircuit.PointsVoiePrincipale(IndexPoint).Canal = Canal Then
                            _MonCircuit.PointsVoiePrincipale(IndexPoint).Chronometre = 0
                            _MonCircuit.PointsVoiePrincipale(IndexPoint).Canal = 0
                        End If
                    End If
                Next

                For IndexPoint = 0 To _MonCircuit.PointsVoieStands.Count - 1
                    If IndexPoint <> _IndexPointSelection OrElse _VoiePrincipale = True Then
                        If _MonCircuit.PointsVoieStands(IndexPoint).Chronometre = Chronometre AndAlso _MonCircuit.PointsVoieStands(IndexPoint).Canal = Canal Then
                            _MonCircuit.PointsVoieStands(IndexPoint).Chronometre = 0
                            _MonCircuit.PointsVoieStands(IndexPoint).Canal = 0
                        End If
                    End If
                Next

                CreerVoiesCircuit()

            End If

        End Sub

        ''' <summary>
        ''' A label change can turn a plain point into a free-text point, so the paths are rebuilt
        ''' and the view repainted.
        ''' </summary>
        Public Sub ModifierIntitulePointBoucleChronometrage(ByVal Intitule As String)

            If _ModeEdition = True AndAlso _IndexPointSelection <> -1 Then

                If _VoiePrincipale = True Then
                    _MonCircuit.PointsVoiePrincipale(_IndexPointSelection).Intitule = Intitule
                Else
                    _MonCircuit.PointsVoieStands(_IndexPointSelection).Intitule = Intitule
                End If

                CreerVoiesCircuit()

            End If

        End Sub

        Public Sub ModifierDispositonIntitulePointBoucleChronometrage(ByVal Disposition As EnumDispostion)

            If _ModeEdition = True AndAlso _IndexPointSelection <> -1 Then

                If _VoiePrincipale = True Then
                    _MonCircuit.PointsVoiePrincipale(_IndexPointSelection).Disposition = Disposition
                Else
                    _MonCircuit.PointsVoieStands(_IndexPointSelection).Disposition = Disposition
                End If

                CreerVoiesCircuit()

            End If

        End Sub

        ''' <summary>
        ''' Public entry that deletes the selected point; the private overload also serves a
        ''' right-click on a highlighted point.
        ''' </summary>
        Public Sub SupprimerPoint()

            If _ModeEdition = True AndAlso _IndexPointSelection <> -1 Then
                SupprimerPoint(_IndexPointSelection)
            End If

        End Sub

        Private Sub SupprimerPoint(ByVal IndexPoint As Integer)

            If _ModeEdition = True Then
                If _VoiePrincipale = True Then
                    ' On a closed main track, deleting point 0 opens the loop instead of removing
                    ' the point. A loop left with fewer than three points is opened as well.
                    If _MonCircuit.VoiePrincipaleFermer = True AndAlso IndexPoint = 0 Then
                        _MonCircuit.VoiePrincipaleFermer = False
                    Else
                        _MonCircuit.PointsVoiePrincipale.RemoveAt(IndexPoint)

                        If _MonCircuit.PointsVoiePrincipale.Count < 3 Then
                            _MonCircuit.VoiePrincipaleFermer = False
                        End If
                    End If
                Else
                    _MonCircuit.PointsVoieStands.RemoveAt(IndexPoint)
                End If

                IndexPointSelection = -1
                _IndexPointSubrillance = -1

                CreerVoiesCircuit()
            End If

        End Sub

        ''' <summary>
        ''' Hit test against a square of the edit point size centred on each point of the active
        ''' lane. The first hit wins, and a repaint happens only when the highlight changes.
        ''' </summary>
        Private Sub TrouverPointSurbrillance()

            Dim IndexPoint As Integer
            Dim IndexPointSurbrillance As Integer
            Dim MonRectangle As New RectangleF(0, 0, _TaillePointEdition, _TaillePointEdition)
            Dim OffSet As New SizeF(MonRectangle.Width / 2, MonRectangle.Height / 2)
            Dim MesPoints As List(Of CircuitPoint)

            IndexPointSurbrillance = -1

            If _VoiePrincipale = True Then
                MesPoints = _MonCircuit.PointsVoiePrincipale
            Else
                MesPoints = _MonCircuit.PointsVoieStands
            End If

            'Trouver le point situer sous la souris
            For IndexPoint = 0 To MesPoints.Count - 1

                MonRectangle.Location = PointF.Subtract(MesPoints(IndexPoint).Coordonnee, OffSet)
                If MonRectangle.Contains(Me._CoordonneeSouris) Then
                    IndexPointSurbrillance = IndexPoint
                    Exit For
                End If
            Next

            If IndexPointSurbrillance <> _IndexPointSubrillance Then
                _IndexPointSubrillance = IndexPointSurbrillance
                Invalidate()
            End If

        End Sub

#End Region

        ''' <summary>
        ''' Inverts the paint transform to turn a mouse position into circuit coordinates. The paint
        ''' matrix translates first and then scales, so the inverse gives point / Zoom - Offset.
        ''' Example: zoom 2 and an AutoScrollPosition X of -100 give an offset of -50, so mouse X 60
        ''' maps to 30 + 50 = 80, and painting 80 gives (80 - 50) * 2 = 60.
        ''' </summary>
        Private Function TransformerCoordonneesDansMatrice(ByVal Coordonnee As PointF, ByVal Zoom As Single, ByVal OffsetX As Single, ByVal OffsetY As Single) As PointF

            'Transformer les coordonnées réel en rapport à la matrice du circuit
            Dim LesPoints() As PointF = {Coordonnee}
            Dim MaMatrice As New Matrix
            MaMatrice.Scale(Zoom, Zoom)
            MaMatrice.Translate(OffsetX, OffsetY)
            MaMatrice.Invert()
            MaMatrice.TransformPoints(LesPoints)

            Return LesPoints(0)

        End Function

#End Region

#Region "Gestionnaire d'évènements Control"

        ''' <summary>
        ''' In view mode the samples are recomputed on every layout pass, such as a resize; in edit
        ''' mode only the scroll size is updated.
        ''' </summary>
        Protected Overrides Sub OnLayout(levent As System.Windows.Forms.LayoutEventArgs)

            ModifierTailleDefilement()

            If _ModeEdition = False Then
                CalculerPointsCircuit()
            End If

            Invalidate()
            MyBase.OnLayout(levent)
        End Sub

        ''' <summary>
        ''' Ctrl with the wheel changes the edit zoom by 25 percent per notch direction; the Zoom
        ''' setter clamps the value and ignores it outside edit mode.
        ''' </summary>
        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)

            If Control.ModifierKeys = Keys.Control Then
                If e.Delta > 0 Then
                    Zoom += 25
                Else
                    Zoom -= 25
                End If
            End If

            MyBase.OnMouseWheel(e)

        End Sub

        ''' <summary>
        ''' A left press on the highlighted point selects it and starts a possible drag; the drag
        ''' only counts once OnMouseMove actually moves the point.
        ''' </summary>
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)

            If Me.Focused = False Then
                Me.Focus()
            End If

            If _ModeEdition = True Then
                If e.Button = MouseButtons.Left AndAlso _IndexPointSubrillance <> -1 Then
                    _DeplacementPointEnCours = True
                    IndexPointSelection = _IndexPointSubrillance
                End If
            End If

            MyBase.OnMouseDown(e)

        End Sub

        ''' <summary>
        ''' Left release without a drag: a click on empty space appends a point unless the lane is
        ''' already closed or joined, and a click on point 0 of an open main track with at least
        ''' three points closes the loop. Left release after a drag rebuilds the paths. Right
        ''' release inserts a point on empty space or deletes the highlighted point.
        ''' </summary>
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)

            If _ModeEdition = True Then

                Dim MonPoint As PointF
                MonPoint = TransformerCoordonneesDansMatrice(e.Location, _Zoom, AutoScrollPosition.X / _Zoom, AutoScrollPosition.Y / _Zoom)

                If e.Button = MouseButtons.Left Then
                    If _PointDeplace = False Then
                        'Créer un nouveau point
                        If _IndexPointSubrillance = -1 Then
                            If (_VoiePrincipale = True AndAlso _MonCircuit.VoiePrincipaleFermer = False) OrElse (_VoiePrincipale = False AndAlso _DernierPointStandFermer = False) Then
                                AjouterPoint(MonPoint)
                            End If

                            'Fermer le circuit s'il y'a au moins 3 points.
                        Else
                            If _IndexPointSubrillance = 0 AndAlso _VoiePrincipale = True AndAlso _MonCircuit.VoiePrincipaleFermer = False AndAlso _MonCircuit.PointsVoiePrincipale.Count >= 3 Then
                                _MonCircuit.VoiePrincipaleFermer = True
                                CreerVoiesCircuit()
                            End If
                        End If

                        'Terminer le déplacement du point s'il y'a déplacement de point
                    Else
                        ' This rebuild runs before _DeplacementPointEnCours is cleared below, so
                        ' it also skips the scroll size update.
                        CreerVoiesCircuit()
                        Invalidate()
                    End If

                    _PointDeplace = False
                    _DeplacementPointEnCours = False

                ElseIf e.Button = MouseButtons.Right Then 'Insérer ou supprimer un point

                    If _IndexPointSubrillance = -1 Then
                        InsererPoint(MonPoint)
                    Else
                        SupprimerPoint(_IndexPointSubrillance)
                    End If

                End If

            End If

            MyBase.OnMouseUp(e)

        End Sub

        ''' <summary>
        ''' Without a drag, tracks the highlight and repaints for the preview line. During a drag,
        ''' each move repositions the selected point and marks the drag as real.
        ''' </summary>
        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)

            If _ModeEdition = True Then
                'Mettre à jour les coordonnées de la souris
                _CoordonneeSouris = TransformerCoordonneesDansMatrice(e.Location, _Zoom, AutoScrollPosition.X / _Zoom, AutoScrollPosition.Y / _Zoom)

                If _DeplacementPointEnCours = False Then 'Trouver le prochain point de la voie
                    TrouverPointSurbrillance()

                    If _DessinerLigneProchainPoint = True Then
                        Invalidate()
                    End If
                Else
                    'Déplacement d'un point
                    DeplacerPoint()
                    _PointDeplace = True
                End If

            End If

            MyBase.OnMouseMove(e)

        End Sub

        ''' <summary>
        ''' The preview line to the cursor is shown only while the mouse is inside the control, set
        ''' here and cleared in OnMouseLeave.
        ''' </summary>
        Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)

            If _ModeEdition = True Then
                _DessinerLigneProchainPoint = True
                Invalidate()
            End If

            MyBase.OnMouseEnter(e)

        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)

            If _ModeEdition = True Then
                _DessinerLigneProchainPoint = False

                Invalidate()
            End If

            MyBase.OnMouseLeave(e)

        End Sub

        ''' <summary>
        ''' Edit mode draws the image, paths and edit points under a zoom and scroll matrix. View
        ''' mode fits the track box into the control and draws lanes, timing points, flags and
        ''' vehicles. Suspended painting draws nothing at all, and any exception raised while
        ''' painting is caught and ignored.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

            Try

                If _SuspendreAffichage = True Then
                    Return
                End If

                e.Graphics.SmoothingMode = SmoothingMode.HighQuality

                Dim MaMatrice As New Matrix

                If Me._ModeEdition = True Then
                    e.Graphics.Clear(_CouleurFondEdition)

                    'Définir la matrice de zoom et de translation du défilement
                    MaMatrice.Scale(_Zoom, _Zoom)
                    ' The offsets are divided by the zoom because the translation is applied
                    ' before the scaling.
                    MaMatrice.Translate(AutoScrollPosition.X / _Zoom, AutoScrollPosition.Y / _Zoom)

                    e.Graphics.Transform = MaMatrice

                    'Dessiner l'image de fond
                    If _MonCircuit.Image IsNot Nothing Then
                        ' The image is drawn at its own size under the world transform, offset to
                        ' (1,1), so it follows the zoom together with the track.
                        e.Graphics.DrawImageUnscaled(_MonCircuit.Image, 1, 1)
                    End If

                    'Dessiner les traces
                    DessinerTraces(e.Graphics)

                    'Dessiner les points
                    DessinerPoints(e.Graphics)

                Else
                    e.Graphics.Clear(_CouleurFond)

                    Dim MonRectangle As RectangleF = ObtenirRectangleGraphicsPath()

                    'Dessiner le circuit
                    If MonRectangle.IsEmpty = False Then
                        'Calculer le zoom et la matrice
                        Dim ZoomXY As Single = Math.Floor(Math.Min(Me.Width * 0.95 / MonRectangle.Width * 100, Me.Height * 0.95 / MonRectangle.Height * 100)) / 100

                        ' ZoomXY fills 95 percent of the control, rounded down to hundredths.
                        ' Example: an 800 x 600 control and a 400 x 200 box give min(190, 285) /
                        ' 100 = 1.9. The translation then centres the box: the X shift is -Box.X +
                        ' (800 - 760) / 2 / 1.9, about 10.5 units, and the Y shift is -Box.Y +
                        ' (600 - 380) / 2 / 1.9, about 57.9 units.
                        MaMatrice.Scale(ZoomXY, ZoomXY)
                        MaMatrice.Translate(-MonRectangle.X + (Me.Width - MonRectangle.Width * ZoomXY) / 2 / ZoomXY, -MonRectangle.Y + (Me.Height - MonRectangle.Height * ZoomXY) / 2 / ZoomXY)

                        'Appliquer le zoom à l'ensemble du circuit
                        e.Graphics.Transform = MaMatrice

                        DessinerVoies(e.Graphics, ZoomXY)

                        'Dessiner les véhicules
                        DessinerVehicules(e.Graphics, ZoomXY)

                    End If

                End If

                MaMatrice.Dispose()

                MyBase.OnPaint(e)

            Catch
            End Try

        End Sub

#Region "Méthodes privées OnpaintEvent"

#Region "Dessiner voies edtion"

        ''' <summary>
        ''' Draws both edit paths with a one-unit pen and, while the mouse is inside, a preview
        ''' segment from the last point of the active lane to the cursor.
        ''' </summary>
        Private Sub DessinerTraces(ByVal g As Graphics)

            'Voie stands
            Dim MonCrayon As New Pen(_CouleurVoieStandsEdition)
            g.DrawPath(MonCrayon, _GraphicsPathVoieStands)

            'Voie principale
            MonCrayon.Color = _CouleurVoiePrincipaleEdition
            g.DrawPath(MonCrayon, _GraphicsPathVoiePrincipale)

            'Vérifier que le circuit n'est pas fermer
            If _VoiePrincipale = True Then
                'Dessinner le prochain segment de la voie principal
                If _MonCircuit.VoiePrincipaleFermer = False AndAlso _DessinerLigneProchainPoint = True AndAlso _MonCircuit.PointsVoiePrincipale.Count > 0 Then
                    'Si la souris est proche du premier point la ligne est dessiné relier à ce point
                    If _IndexPointSubrillance <= 0 Then
                        ' The preview is drawn when nothing is highlighted or when point 0 is, so
                        ' hovering the first point shows the segment that would close the loop.
                        g.DrawLine(MonCrayon, _MonCircuit.PointsVoiePrincipale.Last.Coordonnee, _CoordonneeSouris)
                    End If
                End If
            Else
                'Dessiner le prochain segment de la voie stands
                If _DernierPointStandFermer = False AndAlso _DessinerLigneProchainPoint = True AndAlso _MonCircuit.PointsVoieStands.Count > 0 AndAlso _IndexPointSubrillance = -1 Then
                    ' The pit-lane preview is drawn only while no point is highlighted and the
                    ' last pit point is not joined to the main track.
                    g.DrawLine(MonCrayon, _MonCircuit.PointsVoieStands.Last.Coordonnee, _CoordonneeSouris)
                End If
            End If

            MonCrayon.Dispose()

        End Sub

        ''' <summary>
        ''' Draws the edit points of the active lane: a double-size halo for the selected or
        ''' highlighted point, the label with its timing suffix, then the point disk coloured by its
        ''' role.
        ''' </summary>
        Private Sub DessinerPoints(ByVal g As Graphics)

            Dim IndexPoint As Integer
            Dim MonRectangle As New RectangleF(0, 0, _TaillePointEdition, _TaillePointEdition)
            Dim OffSet As New SizeF(MonRectangle.Width / 2, MonRectangle.Height / 2)
            Dim MonPinceau As New SolidBrush(Color.Black)
            Dim MesPoints As List(Of CircuitPoint)
            ' The edit label font uses the vehicle font's family at the edit point size, so
            ' TaillePointVehicule must already have built that font.
            Dim MaPolice As New Font(_PoliceCarcatereVehicule.FontFamily, _TaillePointEdition, FontStyle.Regular)

            'Définir les points 
            If _VoiePrincipale = True Then
                MesPoints = _MonCircuit.PointsVoiePrincipale
            Else
                MesPoints = _MonCircuit.PointsVoieStands
            End If

            For IndexPoint = 0 To MesPoints.Count - 1

                MonRectangle.Location = PointF.Subtract(MesPoints(IndexPoint).Coordonnee, OffSet)

                'Point sélectionner
                If IndexPoint = _IndexPointSelection Then
                    MonPinceau.Color = _CouleurPointSelection
                    g.FillEllipse(MonPinceau, RectangleF.Inflate(MonRectangle, OffSet.Width, OffSet.Height))
                Else
                    If IndexPoint = _IndexPointSubrillance Then
                        MonPinceau.Color = _CouleurPointSurbrillance
                        g.FillEllipse(MonPinceau, RectangleF.Inflate(MonRectangle, OffSet.Width, OffSet.Height))
                    End If
                End If

                Dim MonIntitule As String

                If MesPoints(IndexPoint).Intitule <> "" Then
                    MonIntitule = MesPoints(IndexPoint).Intitule
                Else
                    MonIntitule = ""
                End If

                'Point de chronométrage
                If MesPoints(IndexPoint).Chronometre <> 0 AndAlso MesPoints(IndexPoint).Canal <> 0 Then
                    MonPinceau.Color = _CouleurPointChronometrageEdition

                    ' Timing suffix: STA for channel 1, BOX for channel 2, otherwise B followed by
                    ' the channel minus 2 on two digits; for example, 1 / 5 shows " (1 / B03)".
                    MonIntitule &= " (" & MesPoints(IndexPoint).Chronometre.ToString() & " / "
                    If MesPoints(IndexPoint).Canal = 1 Then
                        MonIntitule &= "STA)"
                    Else
                        If MesPoints(IndexPoint).Canal = 2 Then
                            MonIntitule &= "BOX)"
                        Else
                            MonIntitule &= "B" & (MesPoints(IndexPoint).Canal - 2).ToString("D2") & ")"
                        End If
                    End If

                Else
                    MonPinceau.Color = _CouleurPointTexteLibreEdition
                End If

                'Afficher le libelle des points de chronométrage et des points texte libre
                If MonIntitule <> "" Then
                    Dim MaTailleTexte As SizeF = g.MeasureString(MonIntitule, MaPolice)
                    Dim PositionTexte As PointF = ObtenirCoordonneeIntitule(MesPoints(IndexPoint).Coordonnee, MaTailleTexte, MesPoints(IndexPoint).Disposition, _TaillePointChronometrage)

                    g.DrawString(MonIntitule, MaPolice, MonPinceau, PositionTexte)
                End If

                'Point normal
                If MesPoints(IndexPoint).Chronometre <> 0 AndAlso MesPoints(IndexPoint).Canal <> 0 Then
                    ' Colour priority for the disk: timing point first, then labelled free-text
                    ' point, then straight or curved style.
                    MonPinceau.Color = _CouleurPointChronometrageEdition
                ElseIf MonIntitule <> "" Then
                    MonPinceau.Color = _CouleurPointTexteLibreEdition
                ElseIf MesPoints(IndexPoint).PointDroite Then
                    MonPinceau.Color = _CouleurPointDroite
                Else
                    MonPinceau.Color = _CouleurPointCourbe
                End If

                'Colorer le premier ou le dernier point
                If _VoiePrincipale = True AndAlso _MonCircuit.VoiePrincipaleFermer = True AndAlso IndexPoint = 0 OrElse (_VoiePrincipale = False AndAlso ((IndexPoint = 0 AndAlso _PremierPointStandFermer = True) OrElse (IndexPoint = MesPoints.Count - 1 AndAlso _DernierPointStandFermer = True))) Then
                    ' AndAlso binds tighter than OrElse, so the condition reads: point 0 of a
                    ' closed main track, or a pit endpoint joined to the main track.
                    MonPinceau.Color = _CouleurPremierDernierPoint
                End If

                g.FillEllipse(MonPinceau, MonRectangle)
            Next

            MonPinceau.Dispose()
            MaPolice.Dispose()

        End Sub

#End Region

#Region "Dessiner voies view"

        ''' <summary>
        ''' Draws the view-mode lanes. Pen widths are divided by the view zoom so lines keep the
        ''' same screen width. Flagged sectors are drawn one unit wider over the lanes, followed by
        ''' the timing point disks and all labels.
        ''' </summary>
        Private Sub DessinerVoies(ByVal g As Graphics, ByVal Zoom As Single)

            'Dessiner voie stands
            Dim MonCrayon As New Pen(_CouleurVoieStands, _TailleVoie / Zoom)
            g.DrawPath(MonCrayon, _GraphicsPathVoieStands)

            'Dessiner voie principale
            MonCrayon.Color = _CouleurVoiePrincipale
            g.DrawPath(MonCrayon, _GraphicsPathVoiePrincipale)

            'Dessiner les différents secteurs vert
            If _GraphicsPathSecteursVert.PointCount <> 0 Then
                MonCrayon.Dispose()
                MonCrayon = New Pen(Color.Lime, _TailleVoie / Zoom + 1)
                g.DrawPath(MonCrayon, _GraphicsPathSecteursVert)
            End If

            'Dessiner les différents secteurs jaune
            If _GraphicsPathSecteursJaune.PointCount <> 0 Then
                MonCrayon.Dispose()
                MonCrayon = New Pen(Color.Yellow, _TailleVoie / Zoom + 1)
                g.DrawPath(MonCrayon, _GraphicsPathSecteursJaune)
            End If

            'Dessiner les différents secteurs rouge
            If _GraphicsPathSecteursRouge.PointCount <> 0 Then
                MonCrayon.Dispose()
                MonCrayon = New Pen(Color.Red, _TailleVoie / Zoom + 1)
                g.DrawPath(MonCrayon, _GraphicsPathSecteursRouge)
            End If

            Dim IndexPoint As Integer
            ' Sizes divided by Zoom keep the timing disks and label fonts at a constant screen
            ' size.
            Dim MonRectangle As New RectangleF(0, 0, _TaillePointChronometrage / Zoom, _TaillePointChronometrage / Zoom)
            Dim OffSet As New SizeF(MonRectangle.Width / 2, MonRectangle.Height / 2)
            Dim MonPinceau As New SolidBrush(_CouleurPointChronometrage)

            'Dessiner les points de chronométrage et texte libre
            MonCrayon.Dispose()
            MonCrayon = New Pen(_CouleurVoiePrincipale, 3 / Zoom)
            Dim MaPolice As New Font(_PoliceCarcatereVehicule.FontFamily, _TaillePointChronometrage / Zoom, FontStyle.Regular)

            'Voie principal
            If _MesPointsChronometrageVoiePrincipale IsNot Nothing Then

                For IndexPoint = 0 To _MesPointsChronometrageVoiePrincipale.Length - 1

                    MonRectangle.Location = PointF.Subtract(_MesPointsChronometrageVoiePrincipale(IndexPoint).Coordonnee, OffSet)

                    g.DrawEllipse(MonCrayon, MonRectangle)
                    MonPinceau.Color = _CouleurPointChronometrage
                    g.FillEllipse(MonPinceau, MonRectangle)

                    'Dessiner les intitulés
                    If _MesPointsChronometrageVoiePrincipale(IndexPoint).Intitule <> "" Then
                        MonPinceau.Color = _CouleurVoiePrincipale
                        Dim MaTaille As SizeF = g.MeasureString(_MesPointsChronometrageVoiePrincipale(IndexPoint).Intitule, MaPolice)
                        Dim Position As PointF = ObtenirCoordonneeIntitule(_MesPointsChronometrageVoiePrincipale(IndexPoint).Coordonnee, MaTaille, _MesPointsChronometrageVoiePrincipale(IndexPoint).Disposition, _TaillePointChronometrage / Zoom)
                        g.DrawString(_MesPointsChronometrageVoiePrincipale(IndexPoint).Intitule, MaPolice, MonPinceau, Position)
                    End If
                Next
            End If

            'Voie stands

            MonCrayon.Color = _CouleurVoieStands

            If _MesPointsChronometrageVoieStands IsNot Nothing Then

                For IndexPoint = 0 To _MesPointsChronometrageVoieStands.Length - 1

                    MonRectangle.Location = PointF.Subtract(_MesPointsChronometrageVoieStands(IndexPoint).Coordonnee, OffSet)

                    g.DrawEllipse(MonCrayon, MonRectangle)
                    MonPinceau.Color = _CouleurPointChronometrage
                    g.FillEllipse(MonPinceau, MonRectangle)

                    'Dessiner les intitulés
                    If _MesPointsChronometrageVoieStands(IndexPoint).Intitule <> "" Then
                        MonPinceau.Color = _CouleurVoieStands
                        Dim MaTaille As SizeF = g.MeasureString(_MesPointsChronometrageVoieStands(IndexPoint).Intitule, MaPolice)
                        Dim Position As PointF = ObtenirCoordonneeIntitule(_MesPointsChronometrageVoieStands(IndexPoint).Coordonnee, MaTaille, _MesPointsChronometrageVoieStands(IndexPoint).Disposition, _TaillePointChronometrage / Zoom)
                        g.DrawString(_MesPointsChronometrageVoieStands(IndexPoint).Intitule, MaPolice, MonPinceau, Position)
                    End If
                Next
            End If

            ' Free-text labels are written without any disk, in their own colour.
            If _MesPointsTexteLibre IsNot Nothing = True Then

                For IndexPoint = 0 To _MesPointsTexteLibre.Length - 1

                    MonPinceau.Color = _CouleurPointTexteLibre
                    Dim MaTaille As SizeF = g.MeasureString(_MesPointsTexteLibre(IndexPoint).Intitule, MaPolice)
                    Dim Position As PointF = ObtenirCoordonneeIntitule(_MesPointsTexteLibre(IndexPoint).Coordonnee, MaTaille, _MesPointsTexteLibre(IndexPoint).Disposition, _TaillePointChronometrage / Zoom)
                    g.DrawString(_MesPointsTexteLibre(IndexPoint).Intitule, MaPolice, MonPinceau, Position)

                Next
            End If

            MonPinceau.Dispose()
            MonCrayon.Dispose()
            MaPolice.Dispose()

        End Sub

        ''' <summary>
        ''' Places each visible vehicle by clock time. A moving vehicle sits at a sample
        ''' interpolated linearly between its start and end indices, according to the time elapsed
        ''' since DateHeurePassage. Stopped vehicles queue behind their timing point, each
        ''' TailleStand samples behind the previous one. The stopped-vehicle counters are reset
        ''' first, so queues are rebuilt on every frame.
        ''' </summary>
        Private Sub DessinerVehicules(ByVal g As Graphics, ByVal Zoom As Single)

            Dim IndexVehicule As Integer
            Dim IndexPoint As Integer
            Dim IndexPointChronometrage As Integer
            Dim MonRectangle As New RectangleF(0, 0, _TaillePointVehicule / Zoom, _TaillePointVehicule / Zoom)
            Dim OffSet As New SizeF(MonRectangle.Width / 2, MonRectangle.Height / 2)
            Dim MonPinceau As New SolidBrush(Color.Black)
            Dim MaPosition As PointF
            Dim MaPolice As New Font(_PoliceCarcatereVehicule.FontFamily, _PoliceCarcatereVehicule.Size / Zoom, _PoliceCarcatereVehicule.Style)
            Dim TailleStand As Integer

            InitialiserNombreVehiculesArreter()

            ' The sorted list is walked backwards, so among vehicles stopped at the same point the
            ' earliest arrival is placed first, nearest the point.
            For IndexVehicule = _MesVehicules.Count - 1 To 0 Step -1

                Dim MonTempsEcouler As TimeSpan
                Dim DrapeauSupprimer As Boolean = False

                'Traitement du véhicule voie principale
                If _MesVehicules(IndexVehicule).VoiePrincipale = True Then

                    'Vérifier la durée de la voie principale déroulé (il n'est utile que dans dans le cas de déplacement suite à un point de chronométrage)
                    'Dans le cas d'un passage au stand ou d'un arrêt sur le point chronométrage le véhicule reste immobile
                    If _MesVehicules(IndexVehicule).TempsSimuler <> Nothing Then

                        ' Comparing TempsSimuler with Nothing tests for a zero duration, which
                        ' marks a vehicle with no leg to play.
                        MonTempsEcouler = DateTime.Now.Subtract(_MesVehicules(IndexVehicule).DateHeurePassage)

                        If MonTempsEcouler < _MesVehicules(IndexVehicule).TempsSimuler Then

                            ' Example: start index 100, end index 600, a 10 s leg and 4 s elapsed
                            ' give 100 + 4000 * 500 / 10000 = 300. The end can exceed the sample
                            ' count on a leg past the start line; the Mod below wraps it.
                            IndexPoint = _MesVehicules(IndexVehicule).IndexCoordonneeDebut + CInt(MonTempsEcouler.TotalMilliseconds * (_MesVehicules(IndexVehicule).IndexCoordonneeFin - _MesVehicules(IndexVehicule).IndexCoordonneeDebut) / _MesVehicules(IndexVehicule).TempsSimuler.TotalMilliseconds)
                        Else
                            ' Once the leg time is used up, the vehicle counts as stopped and
                            ' joins the queue at its target point.
                            _MesVehicules(IndexVehicule).Arreter = True
                        End If
                    Else
                        IndexPoint = _MesVehicules(IndexVehicule).IndexCoordonneeDebut
                    End If

                    'Arreter le véhicule voie principale (dépassement du temps maximal)
                    If _MesVehicules(IndexVehicule).Arreter = True AndAlso _MesVehicules(IndexVehicule).Afficher = True Then

                        If _MesVehiculesArreterVoiePrincipale IsNot Nothing AndAlso _MesVehicules(IndexVehicule).IndexPointChronometrage < _MesVehiculesArreterVoiePrincipale.Length Then

                            ' The vehicle's rank is the number of vehicles already placed at this
                            ' point; the count then grows for the next one.
                            IndexPointChronometrage = _MesVehiculesArreterVoiePrincipale(_MesVehicules(IndexVehicule).IndexPointChronometrage)
                            _MesVehiculesArreterVoiePrincipale(_MesVehicules(IndexVehicule).IndexPointChronometrage) += 1

                        End If

                        'Vérifier si la longeur d'un stand est défini
                        If TailleStand = Nothing Then
                            ' Queue spacing in samples, about two thirds of the disk diameter in
                            ' world units. Example: a 24-pixel disk at view zoom 2 gives
                            ' Ceiling(8) = 8 samples.
                            TailleStand = Math.Ceiling(_TaillePointVehicule / Zoom / 1.5)
                        End If

                        'Calculer la nouvelle position des véhicules arrêter 
                        IndexPoint = _MesVehicules(IndexVehicule).IndexCoordonneeFin - IndexPointChronometrage * TailleStand

                        ' Ranks that reach back past sample 0 wrap to the end of the loop.
                        If IndexPoint < 0 Then
                            IndexPoint += _MesPointsCalculesVoiePrincipale.Length
                        End If

                        ' When the leg has a length, a queued vehicle is not drawn behind the
                        ' sample where its leg began.
                        If IndexPoint < _MesVehicules(IndexVehicule).IndexCoordonneeDebut AndAlso _MesVehicules(IndexVehicule).IndexCoordonneeDebut <> _MesVehicules(IndexVehicule).IndexCoordonneeFin Then
                            IndexPoint = _MesVehicules(IndexVehicule).IndexCoordonneeDebut
                        End If

                    End If

                    MaPosition = _MesPointsCalculesVoiePrincipale(IndexPoint Mod _MesPointsCalculesVoiePrincipale.Length)

                Else
                    'Changement de voie du véhicule (déplacement dans la voie stand)
                    MonTempsEcouler = DateTime.Now.Subtract(_MesVehicules(IndexVehicule).DateHeurePassage)

                    ' Pit-lane vehicles always interpolate; once the fixed stand leg time is over,
                    ' they stop.
                    If MonTempsEcouler < _MesVehicules(IndexVehicule).TempsSimuler Then

                        IndexPoint = _MesVehicules(IndexVehicule).IndexCoordonneeDebut + CInt(MonTempsEcouler.TotalMilliseconds * (_MesVehicules(IndexVehicule).IndexCoordonneeFin - _MesVehicules(IndexVehicule).IndexCoordonneeDebut) / _MesVehicules(IndexVehicule).TempsSimuler.TotalMilliseconds)
                    Else
                        _MesVehicules(IndexVehicule).Arreter = True

                    End If

                    'Arreter le véhicule voie stands (dépassement du temps maximal)
                    If _MesVehicules(IndexVehicule).Arreter = True AndAlso _MesVehicules(IndexVehicule).Afficher = True Then

                        IndexPointChronometrage = _MesVehiculesArreterVoieStands
                        _MesVehiculesArreterVoieStands += 1

                        If TailleStand = Nothing Then
                            TailleStand = Math.Ceiling(_TaillePointVehicule / Zoom / 1.5)
                        End If

                        'Vérifier si le véhicule retourne dans la voie principale via un seul point de chronométrage boxes
                        If _MesPointsChronometrageVoieStands.Length = 1 Then
                            ' With a single pit timing point the queue forms back from the lane
                            ' end; otherwise it forms back from the last pit timing point, and it
                            ' is clamped at sample 0.
                            IndexPoint = _MesPointsCalculesVoieStands.Length - 1 - IndexPointChronometrage * TailleStand
                        Else
                            IndexPoint = _MesPointsChronometrageVoieStands(_MesPointsChronometrageVoieStands.Length - 1).Index - IndexPointChronometrage * TailleStand
                        End If
                        If IndexPoint < 0 Then
                            IndexPoint = 0
                        End If
                    End If

                    MaPosition = _MesPointsCalculesVoieStands(IndexPoint Mod _MesPointsCalculesVoieStands.Length)

                End If

                ' Hidden vehicles are skipped and stay in the list.
                If _MesVehicules(IndexVehicule).Afficher = True Then
                    MonRectangle.Location = PointF.Subtract(MaPosition, OffSet)

                    MonPinceau.Color = _MesVehicules(IndexVehicule).CouleurFond

                    g.FillEllipse(MonPinceau, MonRectangle)

                    MonPinceau.Color = _MesVehicules(IndexVehicule).CouleurTexte

                    g.DrawString(_MesVehicules(IndexVehicule).Numero, MaPolice, MonPinceau, MonRectangle, _FormatTexteVehicule)
                Else
                    If DrapeauSupprimer = True Then
                        _MesVehicules.RemoveAt(IndexVehicule)
                    End If

                End If

            Next

            MonPinceau.Dispose()
            MaPolice.Dispose()

        End Sub

#End Region

#Region "Méthodes utilitaires"

        ''' <summary>
        ''' Top-left corner for a label of the given size placed on the chosen side of a point; the
        ''' horizontal offsets grow with the point size. Example for Droite: X + 2 * size and Y -
        ''' height / 2, so the text is vertically centred to the right of the point.
        ''' </summary>
        Private Function ObtenirCoordonneeIntitule(ByVal CoordonneePoint As PointF, ByVal TailleIntitule As SizeF, ByVal Disposition As EnumDispostion, ByVal TaillePointChronometrage As Single) As PointF
            'Ajustement de la position du texte
            Select Case Disposition
                Case EnumDispostion.Gauche
                    Return New PointF(CoordonneePoint.X - TaillePointChronometrage * 2 - TailleIntitule.Width, CoordonneePoint.Y - TailleIntitule.Height / 2)
                Case EnumDispostion.HautGauche
                    Return New PointF(CoordonneePoint.X - TaillePointChronometrage / 2 - TailleIntitule.Width, CoordonneePoint.Y - TailleIntitule.Height * 2)
                Case EnumDispostion.Haut
                    Return New PointF(CoordonneePoint.X - TailleIntitule.Width / 2, CoordonneePoint.Y - TailleIntitule.Height * 2)
                Case EnumDispostion.HautDroite
                    Return New PointF(CoordonneePoint.X + TaillePointChronometrage, CoordonneePoint.Y - TailleIntitule.Height * 2)
                Case EnumDispostion.Droite
                    Return New PointF(CoordonneePoint.X + TaillePointChronometrage * 2, CoordonneePoint.Y - TailleIntitule.Height / 2)
                Case EnumDispostion.BasDroite
                    Return New PointF(CoordonneePoint.X + TaillePointChronometrage, CoordonneePoint.Y + TailleIntitule.Height)
                Case EnumDispostion.Bas
                    Return New PointF(CoordonneePoint.X - TailleIntitule.Width / 2, CoordonneePoint.Y + TailleIntitule.Height)
                Case EnumDispostion.BasGauche
                    Return New PointF(CoordonneePoint.X - TaillePointChronometrage / 2 - TailleIntitule.Width, CoordonneePoint.Y + TailleIntitule.Height)
            End Select

        End Function

#End Region

#End Region

#End Region

#Region "Méthodes public affichage location"

        ''' <summary>
        ''' Finds a timing pair in the computed arrays, searching the main track first.
        ''' VoiePrincipale returns True for a main-track hit, and False for a pit hit or no hit. The
        ''' result indexes the array of that lane, or is -1 when the pair is absent.
        ''' </summary>
        Public Function RechercherPointChronometrage(ByVal Chronometre As Integer, ByVal Canal As Integer, ByRef VoiePrincipale As Boolean) As Integer

            'Voie principale
            VoiePrincipale = True

            If _MesPointsChronometrageVoiePrincipale IsNot Nothing = True Then
                For IndexPoint = 0 To _MesPointsChronometrageVoiePrincipale.Length - 1
                    If _MesPointsChronometrageVoiePrincipale(IndexPoint).Chronometre = Chronometre AndAlso _MesPointsChronometrageVoiePrincipale(IndexPoint).Canal = Canal Then
                        Return IndexPoint
                    End If
                Next
            End If

            'Voie stands
            VoiePrincipale = False

            If _MesPointsChronometrageVoieStands IsNot Nothing Then
                For IndexPoint = 0 To _MesPointsChronometrageVoieStands.Length - 1
                    If _MesPointsChronometrageVoieStands(IndexPoint).Chronometre = Chronometre AndAlso _MesPointsChronometrageVoieStands(IndexPoint).Canal = Canal Then
                        Return IndexPoint
                    End If
                Next
            End If

            Return -1

        End Function

        ''' <summary>
        ''' Returns the main timing point that precedes the pit rejoin sample: the entry just before
        ''' the first one, from position 1 on, whose Index exceeds _IndexPointIntersection, or 0
        ''' when none does. Example: indices 0, 300, 700 with rejoin 450 give 1. Returns -1 before
        ''' view mode has been computed.
        ''' </summary>
        Public Function RechercherPointChronometrageIntersection() As Integer

            'Voie principale
            If _MesPointsChronometrageVoiePrincipale IsNot Nothing Then
                For IndexPoint = 1 To _MesPointsChronometrageVoiePrincipale.Length - 1
                    If _IndexPointIntersection < _MesPointsChronometrageVoiePrincipale(IndexPoint).Index Then
                        Return IndexPoint - 1
                    End If
                Next
                Return 0

            End If

            Return -1

        End Function

        ''' <summary>
        ''' The ordinal comparison matches vehicle numbers exactly, case-sensitive and independent
        ''' of culture.
        ''' </summary>
        Public Function RechercherVehicule(ByVal Numero As String) As Integer

            For IndexVehicule = 0 To _MesVehicules.Count - 1
                If String.CompareOrdinal(_MesVehicules(IndexVehicule).Numero, Numero) = 0 Then
                    Return IndexVehicule
                End If
            Next

            Return -1

        End Function

        ''' <summary>
        ''' Resets the per-paint queue counters, reallocating the main-track array only when the
        ''' number of timing points has changed.
        ''' </summary>
        Private Sub InitialiserNombreVehiculesArreter()

            If _MesPointsChronometrageVoiePrincipale IsNot Nothing Then
                If _MesVehiculesArreterVoiePrincipale IsNot Nothing AndAlso _MesPointsChronometrageVoiePrincipale.Length = _MesVehiculesArreterVoiePrincipale.Length Then
                    Array.Clear(_MesVehiculesArreterVoiePrincipale, 0, _MesVehiculesArreterVoiePrincipale.Length)
                Else
                    ReDim _MesVehiculesArreterVoiePrincipale(_MesPointsChronometrageVoiePrincipale.Length - 1)
                End If
            Else
                _MesVehiculesArreterVoiePrincipale = Nothing
            End If

            _MesVehiculesArreterVoieStands = 0

        End Sub

        ''' <summary>
        ''' Records a vehicle passing a timing point and plans its next movement; unknown timing
        ''' pairs are ignored. On the main track, the next leg runs to the next timing point whose
        ''' last time is later than this point's, lasting the sector's last duration. On the pit
        ''' lane the vehicle starts a fixed 10 s stand leg, and the last pit point sends it back to
        ''' the main track at the rejoin sample. The list is then re-sorted, the timer started if
        ''' idle, and the control repainted.
        ''' </summary>
        Public Sub AjouterVehicule(ByVal Chronometre As Integer, ByVal Canal As Integer, ByVal Position As Integer, ByVal Numero As String, ByVal TempsPassage As TimeSpan, ByVal CouleurTexte As Color, ByVal CouleurFond As Color)

            Dim IndexPoint As Integer
            Dim IndexVehicule As Integer
            Dim IndexPointChronometrage As Integer
            Dim MonTempsPassage As TimeSpan
            Dim MonTempsPassageSuivant As TimeSpan
            Dim DeuxiemeVoie As Boolean

            'Traiter si le point chronomètrage existe
            IndexPointChronometrage = RechercherPointChronometrage(Chronometre, Canal, DeuxiemeVoie)

            ' A passage at a pair that has no computed timing point changes nothing.
            If IndexPointChronometrage <> -1 Then

                'Créer un nouveau véhicule ou retourner un véhicule
                IndexVehicule = RechercherVehicule(Numero)

                If IndexVehicule = -1 Then
                    _MesVehicules.Add(New CircuitVehicule)
                    IndexVehicule = _MesVehicules.Count - 1
                End If

                'Définir les paramètres du véhicule
                _MesVehicules(IndexVehicule).Afficher = True
                _MesVehicules(IndexVehicule).Position = Position
                _MesVehicules(IndexVehicule).Numero = Numero
                _MesVehicules(IndexVehicule).CouleurTexte = CouleurTexte
                _MesVehicules(IndexVehicule).CouleurFond = CouleurFond
                ' DeuxiemeVoie holds the flag from RechercherPointChronometrage, True for a
                ' main-track point, so this stores the lane of the passage.
                _MesVehicules(IndexVehicule).VoiePrincipale = DeuxiemeVoie

                'Modifer les temps de passage
                MonTempsPassage = _MesVehicules(IndexVehicule).TempsPassagePrecedent(Chronometre - 1, Canal - 1)
                ' Before the shift, MonTempsPassageSuivant is this point's previous passage time
                ' and MonTempsPassage is the one before it; both serve as reference times for the
                ' leg planned below. Chronometre and Canal must be 1 or more and fit the 9 by 18
                ' tables.
                MonTempsPassageSuivant = _MesVehicules(IndexVehicule).TempsPassage(Chronometre - 1, Canal - 1)

                _MesVehicules(IndexVehicule).TempsPassagePrecedent(Chronometre - 1, Canal - 1) = _MesVehicules(IndexVehicule).TempsPassage(Chronometre - 1, Canal - 1)
                _MesVehicules(IndexVehicule).TempsPassage(Chronometre - 1, Canal - 1) = TempsPassage


                'Définir le point de chronométrage et le temps simulé de déplacement
                If DeuxiemeVoie = True Then

                    ' Writes the vehicle's state before this passage at Verbose level, with the
                    ' end index shown modulo the sample count.
                    TraceApp.Ecrire(TraceLevel.Verbose, "-------------------------------------------")
                    TraceApp.Ecrire(TraceLevel.Verbose, "Arreter=" & _MesVehicules(IndexVehicule).Arreter & _
                                                        ", IndexCoordonneeDebut=" & _MesVehicules(IndexVehicule).IndexCoordonneeDebut & _
                                                        ", IndexCoordonneeFin=" & _MesVehicules(IndexVehicule).IndexCoordonneeFin Mod _MesPointsCalculesVoiePrincipale.Length)

                    'Vérifier si le véhicule passe par le point chronométrage après être arrêter au stand
                    If _MesVehicules(IndexVehicule).PassageStand = True Then
                        ' The first main-track point after a stand passage is remembered, so the
                        ' next search can use the older times for it.
                        _MesVehicules(IndexVehicule).IndexPointChronometrageApresStand = IndexPointChronometrage
                        _MesVehicules(IndexVehicule).PassageStand = False
                    End If


                    ' A new leg is planned when the vehicle is stopped or when this passage is at
                    ' the point its leg was heading to; a passage at any other point only adjusts
                    ' the running leg.
                    If _MesVehicules(IndexVehicule).Arreter = True OrElse _MesPointsChronometrageVoiePrincipale(IndexPointChronometrage).Index = _MesVehicules(IndexVehicule).IndexCoordonneeFin Mod _MesPointsCalculesVoiePrincipale.Length Then

                        _MesVehicules(IndexVehicule).IndexCoordonneeDebut = _MesPointsChronometrageVoiePrincipale(IndexPointChronometrage).Index
                        _MesVehicules(IndexVehicule).DateHeurePassage = DateTime.Now

                        Dim IndexPointSuivant As Integer
                        Dim DrapeauPointTrouver As Boolean = False
                        Dim DrapeauIndexPointChronometrageApresStand As Boolean = False

                        'Rechercher la prochaine position dans le circuit
                        If _MesPointsChronometrageVoiePrincipale.Length > 1 Then

                            'Index du point suivant
                            If IndexPointChronometrage < _MesPointsChronometrageVoiePrincipale.Count - 1 Then
                                IndexPointSuivant = IndexPointChronometrage + 1
                            Else
                                IndexPointSuivant = 0
                            End If

                            ' Tries each following timing point in turn, wrapping past the end,
                            ' until one has a recorded time later than this point's reference
                            ' time, or until the search is back at this point. Example: a
                            ' reference of 60 s here and a last time of 75 s at the next point
                            ' give a 15 s leg to the next point.
                            Do

                                ' For the remembered post-stand point, the older pair of times is
                                ' used: this point's time from two passages ago and that point's
                                ' previous time. The marker is cleared so this happens only once.
                                If _MesVehicules(IndexVehicule).IndexPointChronometrageApresStand = IndexPointSuivant Then
                                    MonTempsPassageSuivant = MonTempsPassage
                                    _MesVehicules(IndexVehicule).IndexPointChronometrageApresStand = -1
                                    DrapeauIndexPointChronometrageApresStand = True
                                End If

                                If DrapeauIndexPointChronometrageApresStand = False Then
                                    MonTempsPassage = _MesVehicules(IndexVehicule).TempsPassage(_MesPointsChronometrageVoiePrincipale(IndexPointSuivant).Chronometre - 1, _MesPointsChronometrageVoiePrincipale(IndexPointSuivant).Canal - 1)

                                Else
                                    MonTempsPassage = _MesVehicules(IndexVehicule).TempsPassagePrecedent(_MesPointsChronometrageVoiePrincipale(IndexPointSuivant).Chronometre - 1, _MesPointsChronometrageVoiePrincipale(IndexPointSuivant).Canal - 1)

                                End If

                                If MonTempsPassage <> Nothing AndAlso MonTempsPassage > MonTempsPassageSuivant Then

                                    ' If the target sample lies behind the start in the array, the
                                    ' end index gets one full sample count added, so the leg
                                    ' crosses the start of the loop.
                                    If _MesVehicules(IndexVehicule).IndexCoordonneeDebut < _MesPointsChronometrageVoiePrincipale(IndexPointSuivant).Index Then
                                        _MesVehicules(IndexVehicule).IndexCoordonneeFin = _MesPointsChronometrageVoiePrincipale(IndexPointSuivant).Index
                                    Else
                                        _MesVehicules(IndexVehicule).IndexCoordonneeFin = _MesPointsCalculesVoiePrincipale.Length + _MesPointsChronometrageVoiePrincipale(IndexPointSuivant).Index
                                    End If

                                    'Vérifier si coordonnée arriver à la position finale
                                    _MesVehicules(IndexVehicule).IndexPointChronometrage = IndexPointSuivant
                                    DrapeauPointTrouver = True

                                End If

                                'Index du point suivant
                                If IndexPointSuivant < _MesPointsChronometrageVoiePrincipale.Count - 1 Then
                                    IndexPointSuivant = IndexPointSuivant + 1
                                Else
                                    IndexPointSuivant = 0
                                End If

                            Loop Until IndexPointSuivant = IndexPointChronometrage OrElse DrapeauPointTrouver = True

                        End If

                        'Cas ou le véhicule se trouve sur la première voie
                        If DrapeauPointTrouver = False Then
                            ' No later point was found, for example with a single timing point, so
                            ' the leg is a full lap back to this point. It is timed as the new
                            ' passage time minus this point's previous time: 150 s now and 60 s
                            ' before give 90 s.
                            MonTempsPassage = TempsPassage
                            _MesVehicules(IndexVehicule).IndexCoordonneeFin = _MesPointsCalculesVoiePrincipale.Length + _MesVehicules(IndexVehicule).IndexCoordonneeDebut
                        End If

                        ' Without a previous time, as on a vehicle's first passage, or without a
                        ' positive difference, the vehicle waits at this point with no leg.
                        If MonTempsPassageSuivant <> Nothing AndAlso MonTempsPassage > MonTempsPassageSuivant Then
                            _MesVehicules(IndexVehicule).TempsSimuler = MonTempsPassage.Subtract(MonTempsPassageSuivant)
                            _MesVehicules(IndexVehicule).Arreter = False

                        Else
                            _MesVehicules(IndexVehicule).IndexPointChronometrage = IndexPointChronometrage
                            _MesVehicules(IndexVehicule).IndexCoordonneeFin = _MesVehicules(IndexVehicule).IndexCoordonneeDebut
                            _MesVehicules(IndexVehicule).TempsSimuler = Nothing
                            _MesVehicules(IndexVehicule).Arreter = True

                        End If

                        TraceApp.Ecrire(TraceLevel.Verbose, "IndexCoordonneeDebut=" & _MesVehicules(IndexVehicule).IndexCoordonneeDebut & _
                                                            ", IndexCoordonneeFin=" & _MesVehicules(IndexVehicule).IndexCoordonneeFin)
                        TraceApp.Ecrire(TraceLevel.Verbose, "TempsPassage=" & TempsPassage.ToString() & ", TempsSimuler=" & _MesVehicules(IndexVehicule).TempsSimuler.ToString())

                        'Définir le point de chronométrage si le véhicule se trouve entre deux points (véhicule ralentit)
                    Else

                        ' A passage at a timing point lying strictly inside the running leg
                        ' restarts the leg from that point with the time that is left; if that
                        ' time is already used up, the vehicle stops.
                        If _MesVehicules(IndexVehicule).IndexCoordonneeDebut < _MesPointsChronometrageVoiePrincipale(IndexPointChronometrage).Index AndAlso _MesPointsChronometrageVoiePrincipale(IndexPointChronometrage).Index < _MesVehicules(IndexVehicule).IndexCoordonneeFin Then

                            ' MonTempsPassage is reused here for the time elapsed in the current
                            ' leg.
                            MonTempsPassage = DateTime.Now.Subtract(_MesVehicules(IndexVehicule).DateHeurePassage)

                            If _MesVehicules(IndexVehicule).TempsSimuler > MonTempsPassage Then
                                _MesVehicules(IndexVehicule).IndexCoordonneeDebut = _MesPointsChronometrageVoiePrincipale(IndexPointChronometrage).Index
                                _MesVehicules(IndexVehicule).DateHeurePassage = DateTime.Now
                                _MesVehicules(IndexVehicule).TempsSimuler = _MesVehicules(IndexVehicule).TempsSimuler.Subtract(MonTempsPassage)
                                _MesVehicules(IndexVehicule).Arreter = False

                            Else
                                _MesVehicules(IndexVehicule).TempsSimuler = Nothing
                                _MesVehicules(IndexVehicule).Arreter = True

                            End If

                            TraceApp.Ecrire(TraceLevel.Verbose, "NouveauTempsPassage=" & MonTempsPassage.ToString() & ", NouveauTempsSimuler=" & _MesVehicules(IndexVehicule).TempsSimuler.ToString())

                        End If
                    End If

                    'Dans la 2ème voie, vérifier si le véhicule est arriver au point boxes
                Else

                    ' Any pit timing point other than the last one, or a single pit point, starts
                    ' the stand leg once; the last of several pit points sends the vehicle back to
                    ' the main track.
                    If _MesPointsChronometrageVoieStands.Length = 1 OrElse IndexPointChronometrage < _MesPointsChronometrageVoieStands.Length - 1 Then

                        'Passage au stand 
                        If _MesVehicules(IndexVehicule).PassageStand = False Then

                            _MesVehicules(IndexVehicule).DateHeurePassage = DateTime.Now

                            ' On  prend le point d'intérsection comme premier point de la voie stand
                            _MesVehicules(IndexVehicule).IndexCoordonneeDebut = _MesPointsChronometrageVoieStands(0).Index

                            If _MesPointsChronometrageVoieStands.Length = 1 Then
                                _MesVehicules(IndexVehicule).IndexCoordonneeFin = _MesPointsCalculesVoieStands.Length - 1
                            Else
                                _MesVehicules(IndexVehicule).IndexCoordonneeFin = _MesPointsChronometrageVoieStands(_MesPointsChronometrageVoieStands.Length - 1).Index
                            End If

                            ' The stand leg runs from the first to the last pit timing point, or
                            ' to the lane end with a single point, always over 10 s.
                            _MesVehicules(IndexVehicule).TempsSimuler = TimeSpan.FromSeconds(10)
                            _MesVehicules(IndexVehicule).Arreter = False
                            _MesVehicules(IndexVehicule).PassageStand = True
                        End If

                        'Sauter vers la voie principal au point de chronométrage intersection et le dernier point de chrono boxes
                    Else

                        'Trouver le chronoCanal suivant
                        _MesVehicules(IndexVehicule).VoiePrincipale = True
                        ' Picks the main timing point before the rejoin sample. The new leg starts
                        ' at the rejoin sample and ends at the following timing point.
                        IndexPointChronometrage = RechercherPointChronometrageIntersection()

                        If IndexPointChronometrage <> -1 AndAlso _MesPointsChronometrageVoiePrincipale.Length > 0 Then

                            'Temps passage intersection
                            MonTempsPassage = _MesVehicules(IndexVehicule).TempsPassage(_MesPointsChronometrageVoiePrincipale(IndexPointChronometrage).Chronometre - 1, _MesPointsChronometrageVoiePrincipale(IndexPointChronometrage).Canal - 1)

                            'Temps passage canal suivant
                            _MesVehicules(IndexVehicule).IndexCoordonneeDebut = _IndexPointIntersection
                            _MesVehicules(IndexVehicule).DateHeurePassage = DateTime.Now

                            'Stocker l'index du point chrono suivant
                            If IndexPointChronometrage < _MesPointsChronometrageVoiePrincipale.Count - 1 Then
                                IndexPoint = IndexPointChronometrage + 1
                            Else
                                IndexPoint = 0
                            End If

                            MonTempsPassageSuivant = _MesVehicules(IndexVehicule).TempsPassage(_MesPointsChronometrageVoiePrincipale(IndexPoint).Chronometre - 1, _MesPointsChronometrageVoiePrincipale(IndexPoint).Canal - 1)

                            'Calculer l'index de la coordonnée de fin
                            If _MesVehicules(IndexVehicule).IndexCoordonneeDebut < _MesPointsChronometrageVoiePrincipale(IndexPoint).Index Then
                                _MesVehicules(IndexVehicule).IndexCoordonneeFin = _MesPointsChronometrageVoiePrincipale(IndexPoint).Index
                            Else
                                _MesVehicules(IndexVehicule).IndexCoordonneeFin = _MesPointsCalculesVoiePrincipale.Length + _MesPointsChronometrageVoiePrincipale(IndexPoint).Index
                            End If

                            _MesVehicules(IndexVehicule).IndexPointChronometrage = IndexPoint

                            ' The leg time is the sector's last recorded duration, scaled by the
                            ' share of the sector left after the rejoin. Example: sector times of
                            ' 40 s and 60 s give 20 s; with sector start 300, rejoin 450 and end
                            ' 700, the share is 250 / 400, so the leg lasts 12.5 s.
                            If MonTempsPassage <> Nothing AndAlso MonTempsPassageSuivant > MonTempsPassage Then

                                MonTempsPassage = MonTempsPassageSuivant.Subtract(MonTempsPassage)

                                Dim Indexdistance As Integer
                                Dim IndexDistanceSuivant As Integer

                                'Calculer l'index de la première distance
                                If _MesVehicules(IndexVehicule).IndexCoordonneeFin > _IndexPointIntersection Then
                                    Indexdistance = _MesVehicules(IndexVehicule).IndexCoordonneeFin - _IndexPointIntersection
                                Else
                                    Indexdistance = _MesVehicules(IndexVehicule).IndexCoordonneeFin - _IndexPointIntersection + _MesPointsCalculesVoiePrincipale.Length
                                End If

                                'Calculer l'index de la deuxieme distance
                                If _MesVehicules(IndexVehicule).IndexCoordonneeFin > _MesPointsChronometrageVoiePrincipale(IndexPointChronometrage).Index Then
                                    IndexDistanceSuivant = _MesVehicules(IndexVehicule).IndexCoordonneeFin - _MesPointsChronometrageVoiePrincipale(IndexPointChronometrage).Index
                                Else
                                    IndexDistanceSuivant = _MesVehicules(IndexVehicule).IndexCoordonneeFin - _MesPointsChronometrageVoiePrincipale(IndexPointChronometrage).Index + _MesPointsCalculesVoiePrincipale.Length
                                End If

                                _MesVehicules(IndexVehicule).TempsSimuler = TimeSpan.FromMilliseconds(MonTempsPassage.TotalMilliseconds * Indexdistance / IndexDistanceSuivant)
                                _MesVehicules(IndexVehicule).Arreter = False
                            Else
                                ' Without usable sector times, the vehicle stays stopped on the
                                ' pit lane at the last pit timing point.
                                _MesVehicules(IndexVehicule).TempsSimuler = Nothing
                                _MesVehicules(IndexVehicule).Arreter = True
                                _MesVehicules(IndexVehicule).VoiePrincipale = False
                                _MesVehicules(IndexVehicule).IndexCoordonneeDebut = _MesPointsChronometrageVoieStands.Last.Index
                            End If

                            TraceApp.Ecrire(TraceLevel.Verbose, "-------------------------------------------")
                            TraceApp.Ecrire(TraceLevel.Verbose, "TempsPassageCanalSuivant-TempsPassageCanal=" & MonTempsPassage.ToString() & ", NouveauTempsSimuler=" & _MesVehicules(IndexVehicule).TempsSimuler.ToString())

                        End If
                    End If

                End If

                ' Re-sorting keeps the drawing and queue order defined by CircuitVehiculeComparer.
                _MesVehicules.Sort(New CircuitVehiculeComparer)

                ' The first passage after an idle period starts the repaint loop.
                If _TimerVehiculeStop = True Then
                    _TimerVehiculeStop = False
                    _MonTimerVehicule.Start()
                End If

                Invalidate()

            End If

        End Sub

        ''' <summary>
        ''' Hides the vehicles with the given numbers. They stay in the list, so a later passage for
        ''' the same number shows them again; unknown numbers are ignored.
        ''' </summary>
        Public Sub SupprimerVehicules(ByVal Numeros As String())

            Dim IndexNumero As Integer
            Dim IndexVehicule As Integer

            For IndexNumero = 0 To Numeros.Length - 1
                IndexVehicule = RechercherVehicule(Numeros(IndexNumero))

                If IndexVehicule <> -1 Then
                    _MesVehicules(IndexVehicule).Afficher = False
                End If
            Next

            ' The repaint loop is stopped only when the list is empty.
            If _MesVehicules.Count = 0 Then
                _TimerVehiculeStop = True
                _MonTimerVehicule.Stop()
            End If

            InitialiserNombreVehiculesArreter()

            Invalidate()

        End Sub

        ''' <summary>
        ''' Removes every vehicle, stops the repaint loop, and clears all sector flags, green
        ''' countdowns and flag paths.
        ''' </summary>
        Public Sub SupprimerLesVehicules()

            _MesVehicules.Clear()

            _MonTimerVehicule.Stop()
            _TimerVehiculeStop = True

            'Supprimer les secteurs drapeaux les véhicules arrêtés
            _GraphicsPathSecteursVert.Reset()
            _GraphicsPathSecteursJaune.Reset()
            _GraphicsPathSecteursRouge.Reset()

            If _MesSecteursDrapeaux IsNot Nothing AndAlso _MesSecteursDrapeaux.Length > 0 Then
                For Index As Integer = 0 To _MesSecteursDrapeaux.Length - 1
                    _MesSecteursDrapeaux(Index) = -1
                    _MesSecteursDrapeauxTimer(Index) = 0
                Next
            End If

            InitialiserNombreVehiculesArreter()

            'Dessiner
            Invalidate()

        End Sub

        ''' <summary>
        ''' With AutoReset off, the handler restarts the timer itself every 50 ms until the stop
        ''' flag is set. Each repaint computes positions from the clock, so a late tick does not
        ''' slow the vehicles.
        ''' </summary>
        Private Sub _MonTimerVehicule_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _MonTimerVehicule.Elapsed

            If _TimerVehiculeStop = False Then
                _MonTimerVehicule.Start()
            End If

            Invalidate()

        End Sub

        ''' <summary>
        ''' Counts down green flags by one tick each second. Example: a green flag set to 5000 ms
        ''' lasts five ticks; its sector then returns to -1 and the flag paths are rebuilt. The
        ''' timer restarts only while some green countdown remains.
        ''' </summary>
        Private Sub _MonTimerSecteur_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _MonTimerSecteur.Elapsed

            Dim IndexSecteur As Integer
            Dim DrapeauVert As Boolean = False
            Dim DrapeauMAJSecteurs As Boolean = False

            For IndexSecteur = 0 To _MesSecteursDrapeauxTimer.Length - 1
                If _MesSecteursDrapeauxTimer(IndexSecteur) > 0 Then

                    _MesSecteursDrapeauxTimer(IndexSecteur) -= TIMER_SECTEUR_DRAPEAU
                    ' TEMPS_DRAPEAU_VERT is a multiple of TIMER_SECTEUR_DRAPEAU, so a countdown
                    ' reaches exactly zero.
                    If _MesSecteursDrapeauxTimer(IndexSecteur) <> 0 Then
                        DrapeauVert = True
                    Else
                        DrapeauMAJSecteurs = True
                        _MesSecteursDrapeaux(IndexSecteur) = -1
                    End If

                End If
            Next

            If DrapeauMAJSecteurs = True Then
                CalculerPointsDrapeauSecteur()
            End If

            If DrapeauVert = True Then
                _MonTimerSecteur.Start()
            End If

            Invalidate()

        End Sub

        ''' <summary>
        ''' Sets the flag of one sector, numbered from 1, or of every sector when the number is 0 or
        ''' 254. Green starts a 5-second countdown; yellow and red have no countdown and stay until
        ''' changed. Calls made before view mode has been computed do nothing.
        ''' </summary>
        Public Sub DrapeauSecteur(ByVal Drapeau As EnumDrapeaux, Optional ByVal NumeroSecteur As Integer = 0)

            Dim DrapeauVert As Boolean = False

            If _MesSecteursDrapeaux IsNot Nothing AndAlso _MesSecteursDrapeaux.Length > 0 Then

                If NumeroSecteur = 0 OrElse NumeroSecteur = 254 Then
                    For Index As Integer = 0 To _MesSecteursDrapeaux.Length - 1
                        _MesSecteursDrapeaux(Index) = Drapeau
                        ' Drapeau = 0 is DrapeauVert.
                        If Drapeau = 0 Then
                            _MesSecteursDrapeauxTimer(Index) = TEMPS_DRAPEAU_VERT '5000
                            DrapeauVert = True
                        Else
                            _MesSecteursDrapeauxTimer(Index) = 0
                        End If
                    Next
                Else
                    _MesSecteursDrapeaux(NumeroSecteur - 1) = Drapeau
                    If Drapeau = 0 Then
                        _MesSecteursDrapeauxTimer(NumeroSecteur - 1) = TEMPS_DRAPEAU_VERT  '5000
                        DrapeauVert = True
                    Else
                        _MesSecteursDrapeauxTimer(NumeroSecteur - 1) = 0
                    End If
                End If

                CalculerPointsDrapeauSecteur()

                If DrapeauVert = True Then
                    _MonTimerSecteur.Stop()
                    _MonTimerSecteur.Start()
                End If

                Invalidate()

            End If

        End Sub

        ''' <summary>
        ''' Rebuilds the three flag paths. For each sector it copies the samples from its timing
        ''' point to the next, wrapping past the end of the array, and adds them as a separate
        ''' figure to the path of its flag colour; sectors at -1 get no figure. Example: with 1000
        ''' samples, a sector from 100 to 300 copies samples 100 to 300, and a sector from 900 to
        ''' 100 copies 900 to 999, then 0 to 99.
        ''' </summary>
        Private Sub CalculerPointsDrapeauSecteur()

            Dim MesPointsVoie As PointF()
            Dim IndexSecteur As Integer

            _GraphicsPathSecteursVert.Reset()
            _GraphicsPathSecteursJaune.Reset()
            _GraphicsPathSecteursRouge.Reset()

            For IndexSecteur = 0 To _MesSecteursDrapeaux.Length - 1

                If IndexSecteur <> _MesSecteursDrapeaux.Length - 1 Then
                    ' The straight copy includes both end samples, because ReDim to the difference
                    ' gives difference + 1 entries.
                    If _MesPointsChronometrageVoiePrincipale(IndexSecteur + 1).Index > _MesPointsChronometrageVoiePrincipale(IndexSecteur).Index Then
                        ReDim MesPointsVoie(_MesPointsChronometrageVoiePrincipale(IndexSecteur + 1).Index - _MesPointsChronometrageVoiePrincipale(IndexSecteur).Index)
                        Array.Copy(_MesPointsCalculesVoiePrincipale, _MesPointsChronometrageVoiePrincipale(IndexSecteur).Index, MesPointsVoie, 0, MesPointsVoie.Length)
                    Else
                        ReDim MesPointsVoie(_MesPointsCalculesVoiePrincipale.Length - 1 - _MesPointsChronometrageVoiePrincipale(IndexSecteur).Index + _MesPointsChronometrageVoiePrincipale(IndexSecteur + 1).Index)

                        Array.Copy(_MesPointsCalculesVoiePrincipale, _MesPointsChronometrageVoiePrincipale(IndexSecteur).Index, MesPointsVoie, 0, _MesPointsCalculesVoiePrincipale.Length - _MesPointsChronometrageVoiePrincipale(IndexSecteur).Index)
                        Array.Copy(_MesPointsCalculesVoiePrincipale, 0, MesPointsVoie, _MesPointsCalculesVoiePrincipale.Length - _MesPointsChronometrageVoiePrincipale(IndexSecteur).Index, _MesPointsChronometrageVoiePrincipale(IndexSecteur + 1).Index)

                    End If
                Else
                    ' The last sector closes the lap from the last timing point to timing point 0;
                    ' with a single timing point it covers the whole loop.
                    If _MesPointsChronometrageVoiePrincipale(IndexSecteur).Index < _MesPointsChronometrageVoiePrincipale(0).Index Then
                        ReDim MesPointsVoie(_MesPointsChronometrageVoiePrincipale(0).Index - _MesPointsChronometrageVoiePrincipale(IndexSecteur).Index)
                        Array.Copy(_MesPointsCalculesVoiePrincipale, _MesPointsChronometrageVoiePrincipale(IndexSecteur).Index, MesPointsVoie, 0, MesPointsVoie.Length)
                    Else
                        ReDim MesPointsVoie(_MesPointsCalculesVoiePrincipale.Length - 1 - _MesPointsChronometrageVoiePrincipale(IndexSecteur).Index + _MesPointsChronometrageVoiePrincipale(0).Index)
                        Array.Copy(_MesPointsCalculesVoiePrincipale, _MesPointsChronometrageVoiePrincipale(IndexSecteur).Index, MesPointsVoie, 0, _MesPointsCalculesVoiePrincipale.Length - _MesPointsChronometrageVoiePrincipale(IndexSecteur).Index)
                        Array.Copy(_MesPointsCalculesVoiePrincipale, 0, MesPointsVoie, _MesPointsCalculesVoiePrincipale.Length - _MesPointsChronometrageVoiePrincipale(IndexSecteur).Index, _MesPointsChronometrageVoiePrincipale(0).Index)
                    End If
                End If

                If _MesSecteursDrapeaux(IndexSecteur) = EnumDrapeaux.DrapeauVert Then 'eSectorGreen
                    ' StartFigure keeps sectors of the same colour from being joined by a line
                    ' across the track.
                    _GraphicsPathSecteursVert.StartFigure()
                    _GraphicsPathSecteursVert.AddLines(MesPointsVoie)
                ElseIf _MesSecteursDrapeaux(IndexSecteur) = EnumDrapeaux.DrapeauJaune Then ' eSectorYellow
                    _GraphicsPathSecteursJaune.StartFigure()
                    _GraphicsPathSecteursJaune.AddLines(MesPointsVoie)
                ElseIf _MesSecteursDrapeaux(IndexSecteur) = EnumDrapeaux.DrapeauRouge Then 'eSectorRed
                    _GraphicsPathSecteursRouge.StartFigure()
                    _GraphicsPathSecteursRouge.AddLines(MesPointsVoie)
                End If
            Next

        End Sub

#End Region

    End Class

End Namespace
