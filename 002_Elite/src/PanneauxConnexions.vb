' Drives up to three scoreboard panels over serial ports from the race standings. Ports are opened
' per panel with a protocol-specific speed and brightness table. A one-second timer then does the
' display work on each tick: it refreshes the competitor row arrays, advances paging, rebuilds a
' 16-line text buffer per panel from its display model, and sends only the changed lines in the
' panel's protocol. InitialiserConcurrentsCourse and MajClassement fill the row arrays,
' DemarrerModeTest replaces the model rendering with a line-number and digit test pattern, and
' FermerConnexion blanks the panels and closes the ports. The tick handler and the methods that
' change the race, rows or test-mode state all take the same lock object.
Imports System.Threading
Imports Syvivex.MyControl
Imports Syvivex.MyConnections
Imports System.Text
Imports Syvivex.MyTrace
Imports System.Timers
Imports System.Globalization

Public Class PanneauxConnexions
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '   B E G I N    M O D U L E    V A R I A B L E S
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' <summary>
    ''' L'objet PanneauxConnexions permet d'effectuer  les connexions aux diverses panneaux pointés par la propriété MesPanneaux.
    ''' La métode OuvrirConnexions permet alors d'initier les connexions en fonction du type de protocole utilisé pour chaque panneau
    ''' Lorsque les connexions sont établis, il est possible de faire défiler automatiquement les concurrents grâce à la méthode InitialiserConcurrentsCourse
    ''' Lorsque cette méthode a été affecté, un Timer cadencé à la seconde permet de gérer la machine d'état pour l'afichage sur les panneaux
    ''' </summary>
    Private WithEvents _MonTimer As System.Timers.Timer
    ''' <summary>
    ''' Set by FermerConnexion and cleared by OuvrirConnexions; the tick handler re-arms the timer
    ''' only while it is False, so a tick already queued when the connections close does nothing.
    ''' </summary>
    Private _TimerStop As Boolean
    ''' <summary>
    ''' Port objects keyed by panel index 0 to 2; a panel without a connected entry of its own can
    ''' still send through another panel's entry via ObtenirIndexPortSeriePartage.
    ''' </summary>
    Private _MesPortsSeries As Dictionary(Of Integer, MyConnections.PortSerie)
    Private _MesPanneaux As Panneaux
    ''' <summary>
    ''' Port name recorded for each panel index that created a port object, or an empty string;
    ''' ObtenirIndexPortSeriePartage searches it to find a panel configured with the same port name.
    ''' </summary>
    Private _PortComPartage(2) As String
    ''' <summary>
    ''' True for panels whose lines are two characters wider than CaracteresLigne, leaving room for
    ''' '.' and ':' characters that stay in the text until the line is encoded.
    ''' </summary>
    Private _PanneauNumerique(2) As Boolean
    ''' <summary>
    ''' Three brightness command strings per panel, picked during encoding by the panel's Luminosite
    ''' value, so Luminosite must stay within 0 to 2; protocols that take no brightness command keep
    ''' empty strings.
    ''' </summary>
    Private _CommandeLuminosite(2, 2) As String
    ''' <summary>
    ''' Index of the display model used on every panel; 4 is the default when no race is set, and
    ''' for that model the tick handler skips page rotation.
    ''' </summary>
    Private _IndexModele As Integer
    ''' <summary>
    ''' Text of the 16 lines of each of the three panels as built on the current tick;
    ''' EnvoyerDonneesPanneaux compares it with _LignePanneauOld, the text last sent, and copies
    ''' each sent line across.
    ''' </summary>
    Private _LignePanneauNew(2, 15) As String
    Private _LignePanneauOld(2, 15) As String
    ''' <summary>
    ''' Current page per panel, starting at the model's PageDebut; _CompteurPage counts the ticks
    ''' spent on it and _NbConcurrentPage is how many ranking rows one page shows.
    ''' </summary>
    Private _Page(2) As Integer
    Private _CompteurPage(2) As Integer
    Private _NbConcurrentPage(2) As Integer
    ''' <summary>
    ''' Test-mode state: while _ModeTest is True the tick draws the test pattern; _SelectionModeTest
    ''' is -1 for the line-number screen or the digit 0 to 9 being shown, and _CompteurModeTest
    ''' counts ticks since the pattern last changed.
    ''' </summary>
    Private _ModeTest As Boolean
    Private _SelectionModeTest As Integer
    Private _CompteurModeTest As Integer
    ''' <summary>
    ''' Race, competitor table and file set by InitialiserConcurrentsCourse; MajClassement and the
    ''' line rendering read them, and a race of Nothing switches the model to index 4.
    ''' </summary>
    Private _MaCourse As Course
    Private _MesConcurrents As Concurrents
    Private _MonDossier As Dossier
    Private _TempoTempsTournant As Integer = 10000
    ''' <summary>
    ''' Visible competitors in Position order feed the ranking pages; the list of all competitors,
    ''' hidden ones included, feeds the category lookup. MajClassement refreshes both.
    ''' </summary>
    Private _RowConcurrentsClassement() As DataSetElite.ConcurentsRow
    Private _RowConcurrentsClassementTous() As DataSetElite.ConcurentsRow
    ''' <summary>
    ''' Per-panel rows for the arrival and departure passage lines, sorted by TpsCumulePassage
    ''' descending; when the channel type is not 1 both entries hold the same array.
    ''' </summary>
    Private _RowConcurrentsPassageArrivee(2)() As DataSetElite.ConcurentsRow
    Private _RowConcurrentsPassageDepart(2)() As DataSetElite.ConcurentsRow
    ''' <summary>
    ''' Competitors with at least one passage, used instead of the row count when a model hides
    ''' competitors without a passage.
    ''' </summary>
    Private _NbConcurrentsAvecPassage As Integer
    ' One count per panel, as each panel keeps its own departure rows.
    Private _NbConcurrentsArriveeTempsTournant(2) As Integer
    ''' <summary>
    ''' Serializes the timer tick with the public methods that replace the row arrays, the model
    ''' index or the test-mode state.
    ''' </summary>
    Private _MonObjetLock As Object = New Object()
    Private Const TEMPS_AFFICHAGE_ADRESSE = 3
    Private Const TEMPS_AFFICHAGE_CHIFFRE = 1
    ''' <summary>
    ''' Upper bound on model line numbers, matching the 16 rows of the line buffers; model lines
    ''' numbered beyond it are skipped when rendering.
    ''' </summary>
    Private Const NOMBRE_LIGNE_MAX = 16
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '   E N D    M O D U L E    V A R I A B L E S
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' <summary>
    ''' L'objet PanneauxConnexion qui contient la liste des différents panneaux 
    ''' </summary>
    Public Property MesPanneaux As Panneaux
        Get
            Return _MesPanneaux
        End Get
        Set(ByVal value As Panneaux)
            _MesPanneaux = value
        End Set
    End Property
    ''' <summary>
    ''' Threshold compared with each competitor's TempsTournant column, both in the row selections
    ''' of CalculerNbConcurrentsArriveTempsTournant and when a line chooses between its field and
    ''' TpsTour; defaults to 10000.
    ''' </summary>
    Public Property TempoTempsTournant As Integer
        Get
            Return _TempoTempsTournant
        End Get
        Set
            _TempoTempsTournant = Value
        End Set
    End Property

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '   B E G I N    M O D U L E    C O N S T R U C T E U R
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub New()
        _MesPortsSeries = New Dictionary(Of Integer, MyConnections.PortSerie)
        _ModeTest = False
        _SelectionModeTest = -1
        _CompteurModeTest = 0
        _MaCourse = Nothing
        _MesConcurrents = Nothing
        ' Model 4 stays in use until a race supplies its own classification type.
        _IndexModele = 4
        ' Each one-second tick is one unit for the page delays and the test-mode steps.
        _MonTimer = New System.Timers.Timer(1000)
        ' Elapsed is raised through this form's ISynchronizeInvoke, so the tick runs on the form's
        ' thread rather than on a pool thread.
        _MonTimer.SynchronizingObject = FormChronometrage
        ' No auto-reset: the handler restarts the timer itself at its end, so ticks never overlap
        ' even when one takes longer than a second.
        _MonTimer.AutoReset = False
        ' The display stays stopped until OuvrirConnexions clears this flag and starts the timer.
        _TimerStop = True
    End Sub
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '   E N D    M O D U L E    C O N S T R U C T E U R
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' <summary>
    ''' Effectue les différentes connexions au différents panneaux pointés par la propriété MesPanneaux
    ''' </summary>
    Public Sub OuvrirConnexions(Optional IndexPanneau As Integer = -1)
        Dim i, PremierPanneau, DernierPanneau As Integer
        ' -1 opens all three panels; any other value opens only that panel index, which must be 0
        ' to 2.
        If IndexPanneau = -1 Then
            PremierPanneau = 0
            DernierPanneau = 2
        Else
            PremierPanneau = IndexPanneau
            DernierPanneau = IndexPanneau
        End If
        ' With no panel list nothing is opened, but the timer is still started below.
        If Not MesPanneaux Is Nothing Then
            For i = PremierPanneau To DernierPanneau
                With MesPanneaux.MonPanneau(i)
                    If .ActiverPanneau = True Then
                        If .UtiliserPortCom Then
                            ' Only one port object per panel index: calling again for the same
                            ' index does not reopen it.
                            If Not _MesPortsSeries.ContainsKey(i) Then
                                ' The name is recorded before opening, so another panel configured
                                ' with the same port name can fall back to this index when its own
                                ' port object is not connected.
                                _PortComPartage(i) = .PortCom
                                _MesPortsSeries.Add(i, New MyConnections.PortSerie())
                                ' Subscribed before opening; FermerConnexion removes this same
                                ' handler.
                                AddHandler _MesPortsSeries(i).DonneesRecues, AddressOf Me.DonneesRecuesSerie
                                ' Every protocol opens at 9600 baud, 8 data bits, no parity, one
                                ' stop bit and no handshake, except one at 1200 baud; each case
                                ' also sets the brightness commands and whether the panel uses the
                                ' wider numeric line.
                                Select Case .Protocole
                                    Case Panneau.EnumProtocolePanneau.SyvivexN
                                        _MesPortsSeries(i).OuvrirConnexion(.PortCom, 9600, Ports.Parity.None, 8, Ports.StopBits.One, Ports.Handshake.None)
                                        _CommandeLuminosite(i, 0) = ""
                                        _CommandeLuminosite(i, 1) = ""
                                        _CommandeLuminosite(i, 2) = ""
                                        _PanneauNumerique(i) = True
                                    Case Panneau.EnumProtocolePanneau.SyvivexAN
                                        _MesPortsSeries(i).OuvrirConnexion(.PortCom, 9600, Ports.Parity.None, 8, Ports.StopBits.One, Ports.Handshake.None)
                                        _CommandeLuminosite(i, 0) = ""
                                        _CommandeLuminosite(i, 1) = ""
                                        _CommandeLuminosite(i, 2) = ""
                                        _PanneauNumerique(i) = False
                                    Case Panneau.EnumProtocolePanneau.SyvivexGraphic
                                        _MesPortsSeries(i).OuvrirConnexion(.PortCom, 9600, Ports.Parity.None, 8, Ports.StopBits.One, Ports.Handshake.None)
                                        _CommandeLuminosite(i, 0) = Chr(&H2)
                                        _CommandeLuminosite(i, 1) = Chr(&H1)
                                        _CommandeLuminosite(i, 2) = Chr(&H0)
                                        _PanneauNumerique(i) = False
                                    Case Panneau.EnumProtocolePanneau.TagHeuerHL960, Panneau.EnumProtocolePanneau.TagHeuerHL990
                                        _MesPortsSeries(i).OuvrirConnexion(.PortCom, 9600, Ports.Parity.None, 8, Ports.StopBits.One, Ports.Handshake.None)
                                        _CommandeLuminosite(i, 0) = ""
                                        _CommandeLuminosite(i, 1) = ""
                                        _CommandeLuminosite(i, 2) = ""
                                        _PanneauNumerique(i) = True
                                    Case Panneau.EnumProtocolePanneau.TagHeuerHL970_HL975, Panneau.EnumProtocolePanneau.TagHeuerHL980_HL985
                                        _MesPortsSeries(i).OuvrirConnexion(.PortCom, 9600, Ports.Parity.None, 8, Ports.StopBits.One, Ports.Handshake.None)
                                        _CommandeLuminosite(i, 0) = "1"
                                        _CommandeLuminosite(i, 1) = "2"
                                        _CommandeLuminosite(i, 2) = "3"
                                        _PanneauNumerique(i) = False
                                    Case Panneau.EnumProtocolePanneau.EridanDumbMode
                                        _MesPortsSeries(i).OuvrirConnexion(.PortCom, 9600, Ports.Parity.None, 8, Ports.StopBits.One, Ports.Handshake.None)
                                        _CommandeLuminosite(i, 0) = ""
                                        _CommandeLuminosite(i, 1) = ""
                                        _CommandeLuminosite(i, 2) = ""
                                        _PanneauNumerique(i) = False
                                    Case Panneau.EnumProtocolePanneau.SreiN
                                        _MesPortsSeries(i).OuvrirConnexion(.PortCom, 1200, Ports.Parity.None, 8, Ports.StopBits.One, Ports.Handshake.None)
                                        _CommandeLuminosite(i, 0) = ""
                                        _CommandeLuminosite(i, 1) = ""
                                        _CommandeLuminosite(i, 2) = ""
                                        _PanneauNumerique(i) = True
                                    ' An unlisted protocol gets a port object without any
                                    ' OuvrirConnexion call, and its brightness commands and
                                    ' numeric flag keep their previous values.
                                    Case Else
                                End Select
                            Else
                                ' This index already owns a port object, so its recorded name is
                                ' cleared and ObtenirIndexPortSeriePartage no longer matches other
                                ' panels to it.
                                _PortComPartage(i) = ""
                            End If
                        Else
                            ' Panels not using a serial port record no name, so no other panel
                            ' resolves to them.
                            _PortComPartage(i) = ""
                        End If
                    End If
                End With
            Next
        End If
        ' Cleared before starting so the tick handler re-arms the timer after each tick.
        _TimerStop = False
        _MonTimer.Start()
    End Sub

    ''' <summary>
    ''' test si le panneau est connecté
    ''' </summary>
    Public Function Connecte(IndexPanneau As Integer) As Boolean
        ' Goes through the shared lookup, so a panel counts as connected when it sends through
        ' another panel's open port.
        Dim IndexPort As Integer = ObtenirIndexPortSeriePartage(IndexPanneau)
        If IndexPort <> -1 AndAlso _MesPortsSeries.ContainsKey(IndexPort) AndAlso _MesPortsSeries(IndexPort).Connecte Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Retourne l'index du port série utilisé par le panneau (éventuellement partagé avec un autre panneau)
    ''' </summary>
    Private Function ObtenirIndexPortSeriePartage(IndexPanneau As Integer) As Integer
        ' Prefers the panel's own port object when it is connected; otherwise returns the first
        ' index in _PortComPartage whose recorded name equals this panel's PortCom, or -1.
        ' Example: panels 0 and 2 on the same port name, panel 2's own object not connected, so
        ' panel 2 resolves to 0.
        If _MesPortsSeries.ContainsKey(IndexPanneau) AndAlso _MesPortsSeries(IndexPanneau).Connecte Then
            Return IndexPanneau
        Else
            Return Array.IndexOf(_PortComPartage, _MesPanneaux.MonPanneau(IndexPanneau).PortCom)
        End If
    End Function
    ''' <summary>
    ''' Initialise les concurrents pour le défilement sur les panneaux
    ''' </summary>
    Public Sub InitialiserConcurrentsCourse(MesConcurrents As Concurrents, MaCourse As Course, MonDossier As Dossier)
        ' Held for the whole reset so a tick cannot render with a half-replaced race, model or row
        ' arrays.
        SyncLock _MonObjetLock
            ' Any running test pattern ends; the next tick renders the race model.
            _ModeTest = False
            _SelectionModeTest = -1
            _CompteurModeTest = 0
            _MaCourse = MaCourse
            _MesConcurrents = MesConcurrents
            _MonDossier = MonDossier
            If Not _MaCourse Is Nothing Then
                ' The model index follows the race's classification type; with no race, model 4 is
                ' used and paging is skipped.
                _IndexModele = ModelesPanneau.ObtenirIndexModele(_MaCourse.TypeClassement)
            Else
                _IndexModele = 4
            End If
            For i As Integer = 0 To 2
                If MesPanneaux.MonPanneau(i).ActiverPanneau Then
                    ' Paging restarts at PageDebut with a zero tick count, and every line's scroll
                    ' position and maximum go back to 0.
                    With MesPanneaux.MonPanneau(i).Configuration.ModelePanneau(_IndexModele)
                        _Page(i) = .PageDebut
                        _CompteurPage(i) = 0
                        _NbConcurrentPage(i) = 0
                        For j As Integer = 0 To .Lignes.Count - 1
                            .Lignes(j).Defilement = 0
                            .Lignes(j).DefilementMax = 0
                            ' The number of ranking rows per page is the highest Index among the
                            ' model's Classement lines. Example: Classement lines with Index 1, 2
                            ' and 3 give three competitors per page, so page 2 starts at the
                            ' fourth competitor.
                            If .Lignes(j).Champs = PanneauConfigurationLigne.TypeChampsPanneau.Classement Then
                                If .Lignes(j).Index > _NbConcurrentPage(i) Then
                                    _NbConcurrentPage(i) = .Lignes(j).Index
                                End If
                            End If
                        Next
                    End With
                    ' Graphic panels receive their colour matrix and brightness for the new model;
                    ' for other protocols this call sends nothing.
                    EnvoyerConfigurationPanneau(i)
                End If
            Next
            ' Blanking the line buffers and clearing the sent copies forces every line to be sent
            ' again on the next tick.
            EffacerPanneaux()
            ' Loads the row arrays for the new race at once instead of waiting for a later update.
            MajClassement()
        End SyncLock
    End Sub

    Public Sub ActiverFeu(Activer As Boolean)
       
    End Sub

    ''' <summary>
    ''' Rebuilds every row array from the competitor table while holding the lock, so a tick never
    ''' sees a mix of old and new arrays. With no competitor table all arrays become Nothing and the
    ''' ranking and passage lines render empty.
    ''' </summary>
    Public Sub MajClassement()
        Dim TempsCourse As Integer
        SyncLock _MonObjetLock
            If Not _MesConcurrents Is Nothing Then
                _RowConcurrentsClassement = _MesConcurrents.dtConcurrents.Select("StatutMasquer=False", "Position")
                _RowConcurrentsClassementTous = _MesConcurrents.dtConcurrents.Select("", "Position")
                _NbConcurrentsAvecPassage = _MesConcurrents.ObtenirNombreConcurrentAvecAuMoinsUnPassage()
                ' Setting every count to -1 makes the next
                ' CalculerNbConcurrentsArriveTempsTournant call differ from any real count and
                ' rebuild the departure rows, and keeps the tick handler recomputing them.
                _NbConcurrentsArriveeTempsTournant = New Integer() {-1, -1, -1}
                For i As Integer = 0 To 2
                    If MesPanneaux.MonPanneau(i).ActiverPanneau Then
                        ' With ResetTempsCourseStop False, rows go into one list in descending
                        ' TpsCumulePassage order; otherwise they are split into two groups around
                        ' the green-flag time.
                        If _MaCourse.ResetTempsCourseStop = False Then
                            ' Channel type 1 keeps only arrival rows with NbStand 0 and a best lap
                            ' other than TEMPS_MAX, and builds departures separately; other types
                            ' select on a cumulative time other than TEMPS_MAX and reuse the
                            ' arrival array for departures.
                            If _MonDossier.MesCanauxChronometrage.Type = 1 Then
                                With MesPanneaux.MonPanneau(i).Configuration.ModelePanneau(_IndexModele)
                                    If .AfficherPassageTour = False Then
                                        ' When the model shows one given lap, only competitors
                                        ' whose TotalNbTour equals its PassageTour are kept.
                                        _RowConcurrentsPassageArrivee(i) = _MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NbStand = 0 AND TotalMeilleurTour<>" & Constantes.TEMPS_MAX, "TpsCumulePassage DESC")
                                    Else
                                        _RowConcurrentsPassageArrivee(i) = _MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NbStand = 0 AND TotalMeilleurTour<>" & Constantes.TEMPS_MAX & " AND TotalNbTour=" & .PassageTour, "TpsCumulePassage DESC")
                                    End If
                                End With
                                ' The departure rows come from the separate calculation, which
                                ' sees the -1 count set above and so always rebuilds here.
                                CalculerNbConcurrentsArriveTempsTournant(i)
                            Else
                                With MesPanneaux.MonPanneau(i).Configuration.ModelePanneau(_IndexModele)
                                    If .AfficherPassageTour = False Then
                                        _RowConcurrentsPassageArrivee(i) = _MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND TotalTpsCumule<>" & Constantes.TEMPS_MAX, "TpsCumulePassage DESC")
                                    Else
                                        _RowConcurrentsPassageArrivee(i) = _MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND TotalTpsCumule<>" & Constantes.TEMPS_MAX & " AND TotalNbTour=" & .PassageTour, "TpsCumulePassage DESC")
                                    End If
                                End With
                                _RowConcurrentsPassageDepart(i) = _RowConcurrentsPassageArrivee(i)
                            End If
                        Else
                            ' Green-flag time of day in milliseconds. Example: a green flag at
                            ' 14:00:00.250 gives 50400250. Rows whose TotalTpsCumule is below it
                            ' come first, then those at or above it, each group in descending
                            ' TpsCumulePassage order.
                            TempsCourse = Math.Floor(_MaCourse.DateHeureDrapeauVert.TimeOfDay.TotalMilliseconds)
                            If _MonDossier.MesCanauxChronometrage.Type = 1 Then
                                With MesPanneaux.MonPanneau(i).Configuration.ModelePanneau(_IndexModele)
                                    Dim RowConcurrents As List(Of DataSetElite.ConcurentsRow) = New List(Of DataSetElite.ConcurentsRow)()
                                    If .AfficherPassageTour = False Then
                                        RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NbStand = 0 AND TotalMeilleurTour<>" & Constantes.TEMPS_MAX & " AND TotalTpsCumule<" & TempsCourse, "TpsCumulePassage DESC"))
                                        RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NbStand = 0 AND TotalMeilleurTour<>" & Constantes.TEMPS_MAX & " AND TotalTpsCumule>=" & TempsCourse, "TpsCumulePassage DESC"))
                                    Else
                                        RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NbStand = 0 AND TotalMeilleurTour<>" & Constantes.TEMPS_MAX & " AND TotalTpsCumule<" & TempsCourse & " AND TotalNbTour=" & .PassageTour, "TpsCumulePassage DESC"))
                                        RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NbStand = 0 AND TotalMeilleurTour<>" & Constantes.TEMPS_MAX & " AND TotalTpsCumule>=" & TempsCourse & " AND TotalNbTour=" & .PassageTour, "TpsCumulePassage DESC"))
                                    End If
                                    _RowConcurrentsPassageArrivee(i) = RowConcurrents.ToArray()
                                End With
                                CalculerNbConcurrentsArriveTempsTournant(i)
                            Else
                                With MesPanneaux.MonPanneau(i).Configuration.ModelePanneau(_IndexModele)
                                    Dim RowConcurrents As List(Of DataSetElite.ConcurentsRow) = New List(Of DataSetElite.ConcurentsRow)()
                                    If .AfficherPassageTour = False Then
                                        RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND TotalTpsCumule<>" & Constantes.TEMPS_MAX & " AND TotalTpsCumule<" & TempsCourse, "TpsCumulePassage DESC"))
                                        RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND TotalTpsCumule<>" & Constantes.TEMPS_MAX & " AND TotalTpsCumule>=" & TempsCourse, "TpsCumulePassage DESC"))
                                    Else
                                        RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND TotalTpsCumule<>" & Constantes.TEMPS_MAX & " AND TotalTpsCumule<" & TempsCourse & " AND TotalNbTour=" & .PassageTour, "TpsCumulePassage DESC"))
                                        RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND TotalTpsCumule<>" & Constantes.TEMPS_MAX & " AND TotalTpsCumule>=" & TempsCourse & " AND TotalNbTour=" & .PassageTour, "TpsCumulePassage DESC"))
                                    End If
                                    _RowConcurrentsPassageArrivee(i) = RowConcurrents.ToArray()
                                    ' Outside channel type 1 the departure lines read the same
                                    ' rows as the arrival lines, counted from the other end.
                                    _RowConcurrentsPassageDepart(i) = _RowConcurrentsPassageArrivee(i)
                                End With
                            End If
                        End If
                    End If
                Next
            Else
                _RowConcurrentsClassement = Nothing
                _RowConcurrentsClassementTous = Nothing
                For i As Integer = 0 To 2
                    _RowConcurrentsPassageArrivee(i) = Nothing
                    _RowConcurrentsPassageDepart(i) = Nothing
                Next
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Acts only on channel type 1. It counts competitors with NbStand 0, a best lap and
    ''' TempsTournant under TempoTempsTournant, and rebuilds the panel's departure rows only when
    ''' that count differs from the stored one. The rebuilt list puts NbStand 1 rows first, then the
    ''' counted rows, each in descending TpsCumulePassage order.
    ''' </summary>
    Private Sub CalculerNbConcurrentsArriveTempsTournant(Index As Integer)
        If _MaCourse IsNot Nothing AndAlso _MonDossier.MesCanauxChronometrage.Type = 1 Then
            With MesPanneaux.MonPanneau(Index).Configuration.ModelePanneau(_IndexModele)
                Dim NbConcurrents As Object
                Dim NbConcurrentsArriveeTempsTournant As Integer
                If .AfficherPassageTour = False Then
                    NbConcurrents = _MesConcurrents.dtConcurrents.Compute("Count(Position)", "StatutMasquer=False AND NbStand = 0 AND TotalMeilleurTour<>" & Constantes.TEMPS_MAX & " AND TempsTournant<" & _TempoTempsTournant)
                Else
                    NbConcurrents = _MesConcurrents.dtConcurrents.Compute("Count(Position)", "StatutMasquer=False AND NbStand = 0 AND TotalMeilleurTour<>" & Constantes.TEMPS_MAX & " AND TempsTournant<" & _TempoTempsTournant & " AND TotalNbTour=" & .PassageTour)
                End If
                ' A DBNull result is taken as zero so the comparison below always works on a
                ' number.
                If NbConcurrents Is DBNull.Value Then
                    NbConcurrentsArriveeTempsTournant = 0
                Else
                    NbConcurrentsArriveeTempsTournant = NbConcurrents
                End If
                ' An unchanged count skips the rebuild, leaving one Compute per panel per tick.
                ' Example: stored 2, now 3, so the list is rebuilt and 3 is stored.
                If NbConcurrentsArriveeTempsTournant <> _NbConcurrentsArriveeTempsTournant(Index) Then
                    _NbConcurrentsArriveeTempsTournant(Index) = NbConcurrentsArriveeTempsTournant
                    Dim RowConcurrents As List(Of DataSetElite.ConcurentsRow) = New List(Of DataSetElite.ConcurentsRow)()
                    If _MaCourse.ResetTempsCourseStop = False Then
                        If .AfficherPassageTour = False Then
                            RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NbStand = 1", "TpsCumulePassage DESC"))
                            RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NbStand = 0 AND TotalMeilleurTour<>" & Constantes.TEMPS_MAX & " AND TempsTournant<" & _TempoTempsTournant, "TpsCumulePassage DESC"))
                        Else
                            RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NbStand = 1 AND TotalNbTour=" & .PassageTour, "TpsCumulePassage DESC"))
                            RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NbStand = 0 AND TotalMeilleurTour<>" & Constantes.TEMPS_MAX & " AND TempsTournant<" & _TempoTempsTournant & " AND TotalNbTour=" & .PassageTour, "TpsCumulePassage DESC"))
                        End If
                        _RowConcurrentsPassageDepart(Index) = RowConcurrents.ToArray()
                    Else
                        Dim TempsCourse As Integer
                        ' Split around the green-flag time of day into four groups: NbStand 1 then
                        ' NbStand 0 below it, then NbStand 1 then NbStand 0 at or above it.
                        TempsCourse = Math.Floor(_MaCourse.DateHeureDrapeauVert.TimeOfDay.TotalMilliseconds)
                        If .AfficherPassageTour = False Then
                            RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NbStand = 1 AND TotalTpsCumule<" & TempsCourse, "TpsCumulePassage DESC"))
                            RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NbStand = 0 AND TotalMeilleurTour<>" & Constantes.TEMPS_MAX & " AND TotalTpsCumule<" & TempsCourse & " AND TempsTournant<" & _TempoTempsTournant, "TpsCumulePassage DESC"))
                            RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NbStand = 1 AND TotalTpsCumule>=" & TempsCourse, "TpsCumulePassage DESC"))
                            RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NbStand = 0 AND TotalMeilleurTour<>" & Constantes.TEMPS_MAX & " AND TotalTpsCumule>=" & TempsCourse & " AND TempsTournant<" & _TempoTempsTournant, "TpsCumulePassage DESC"))
                        Else
                            RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NbStand = 1 AND TotalTpsCumule<" & TempsCourse & " AND TotalNbTour=" & .PassageTour, "TpsCumulePassage DESC"))
                            RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NbStand = 0 AND TotalMeilleurTour<>" & Constantes.TEMPS_MAX & " AND TotalTpsCumule<" & TempsCourse & " AND TempsTournant<" & _TempoTempsTournant & " AND TotalNbTour=" & .PassageTour, "TpsCumulePassage DESC"))
                            RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NbStand = 1 AND TotalTpsCumule>=" & TempsCourse & " AND TotalNbTour=" & .PassageTour, "TpsCumulePassage DESC"))
                            RowConcurrents.AddRange(_MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NbStand = 0 AND TotalMeilleurTour<>" & Constantes.TEMPS_MAX & " AND TotalTpsCumule>=" & TempsCourse & " AND TempsTournant<" & _TempoTempsTournant & " AND TotalNbTour=" & .PassageTour, "TpsCumulePassage DESC"))
                        End If
                        _RowConcurrentsPassageDepart(Index) = RowConcurrents.ToArray()
                    End If
                End If
            End With
        End If
    End Sub

    Private Sub DonneesRecuesSerie(ByVal sender As Object)
    End Sub

    Public Sub DemarrerModeTest()
        SyncLock _MonObjetLock
            ' A nonzero start makes the first tick draw the line-number screen at once.
            _CompteurModeTest = 3
            _ModeTest = True
            _SelectionModeTest = -1
        End SyncLock
    End Sub

    Public Sub ArreterModeTest()
        SyncLock _MonObjetLock
            ' Only clears the flag; the next tick renders the race model again, and
            ' DemarrerModeTest restarts the pattern from the line-number screen.
            _ModeTest = False
        End SyncLock
    End Sub

    ''' <summary>
    ''' Advances the test pattern by one tick. Trace: at -1 a counter of 1 draws line numbers,
    ''' resets to 0 and selects 0; counters 1 and 2 draw nothing; 3 draws zeros and selects 1. So
    ''' line numbers stay three ticks and digits 1 to 9 change every tick; after 9 the pattern
    ''' returns to -1.
    ''' </summary>
    Private Sub AfficherModeTest()
        _CompteurModeTest += 1
        If _SelectionModeTest = 0 Then
            If _CompteurModeTest >= 3 Then
                MemoriserAffichagePanneauTest()
            End If
        Else
            If _CompteurModeTest >= 1 Then
                MemoriserAffichagePanneauTest()
            End If
        End If
        ' A counter back at zero means a screen was just drawn, so the next call moves on to the
        ' following pattern.
        If _CompteurModeTest = 0 Then
            _SelectionModeTest += 1
            If _SelectionModeTest > 9 Then
                _SelectionModeTest = -1
            End If
        End If
    End Sub

    Private Sub MemoriserAffichagePanneauTest()
        If _SelectionModeTest = -1 Then
            For i As Integer = 0 To 2
                For j As Integer = 0 To 15
                    _LignePanneauNew(i, j) = (j + 1).ToString("00").PadRight(MesPanneaux.MonPanneau(i).CaracteresLigne, " ")
                Next
            Next
        Else
            For i As Integer = 0 To 2
                For j As Integer = 0 To 15
                    _LignePanneauNew(i, j) = _SelectionModeTest.ToString().PadRight(MesPanneaux.MonPanneau(i).CaracteresLigne, Chr(48 + _SelectionModeTest))
                Next
            Next
        End If
        _CompteurModeTest = 0
    End Sub

    ''' <summary>
    ''' Per tick: refresh departure rows while any count is nonzero, rotate pages, rebuild the line
    ''' buffers from the race model or the test pattern, then send the changed lines. An exception
    ''' is traced and the timer is still restarted, so one failed tick does not stop the display.
    ''' </summary>
    Private Sub _MonTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _MonTimer.Elapsed
        SyncLock _MonObjetLock
            If _TimerStop = False Then
                Try
                    ' Counts start at zero in a new instance and become -1 after MajClassement, so
                    ' this runs once a ranking is loaded and stops when every panel's count is
                    ' zero, until the next MajClassement.
                    If _NbConcurrentsArriveeTempsTournant.Any(Function(Nb) Nb <> 0) Then
                        For i As Integer = 0 To 2
                            CalculerNbConcurrentsArriveTempsTournant(i)
                        Next
                    End If
                    If _ModeTest = False Then
                        If _IndexModele <> 4 Then
                            VerifierTempoPage(_IndexModele)
                        End If
                        MemoriserAffichagePanneau()
                    Else
                        AfficherModeTest()
                    End If
                    EnvoyerDonneesPanneaux()
                Catch ex As Exception
                    TraceApp.Ecrire(ex)
                End Try
                ' Re-armed only inside the flag check, so after FermerConnexion the chain of ticks
                ' ends.
                _MonTimer.Start()
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Moves each active panel to the next page after TempoPage1 ticks on the first page or
    ''' TempoPageAutre on the others, wrapping to PageDebut. Example: pages 1 to 3, 4 competitors
    ''' per page, 6 competitors: ceiling(6/4) is 2, so leaving page 2 returns to page 1. Models with
    ''' a single page or no ranking lines never page.
    ''' </summary>
    Private Sub VerifierTempoPage(IndexModele As Integer)
        For i As Integer = 0 To 2
            If MesPanneaux.MonPanneau(i).ActiverPanneau Then
                Dim NbConcurrents As Integer
                With MesPanneaux.MonPanneau(i).Configuration.ModelePanneau(IndexModele)
                    If (.PageDebut <> .PageFin) AndAlso _NbConcurrentPage(i) <> 0 Then
                        _CompteurPage(i) += 1
                        If _Page(i) = .PageDebut Then
                            If _CompteurPage(i) >= .TempoPage1 Then
                                _Page(i) += 1
                                _CompteurPage(i) = 0
                            End If
                        Else
                            If _CompteurPage(i) >= .TempoPageAutre Then
                                _Page(i) += 1
                                _CompteurPage(i) = 0
                            End If
                        End If
                        ' With MasquerConcurrentSansPassage the page count uses only competitors
                        ' with a passage, matching the rows the ranking lines will show.
                        If .MasquerConcurrentSansPassage = False Then
                            NbConcurrents = _RowConcurrentsClassement.Length
                        Else
                            NbConcurrents = _NbConcurrentsAvecPassage
                        End If
                        ' OrElse binds looser than AndAlso: the page resets past PageFin, or, when
                        ' there are competitors, past the number of pages they fill; with zero
                        ' competitors only PageFin limits it.
                        If _Page(i) > .PageFin OrElse NbConcurrents <> 0 AndAlso (_Page(i) > (Math.Ceiling(NbConcurrents / _NbConcurrentPage(i)))) Then
                            _Page(i) = .PageDebut
                            _CompteurPage(i) = 0
                        End If
                    End If
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Numeric panels get lines two characters wider than CaracteresLigne. Setting the sent copies
    ''' to Nothing makes every line compare as changed, so the next send transmits all of them.
    ''' </summary>
    Private Sub EffacerPanneaux()
        Dim Ligne As String
        If Not MesPanneaux Is Nothing Then
            For i As Integer = 0 To 2
                If _PanneauNumerique(i) = False Then
                    Ligne = " ".PadRight(MesPanneaux.MonPanneau(i).CaracteresLigne)
                Else
                    Ligne = " ".PadRight(MesPanneaux.MonPanneau(i).CaracteresLigne + 2)
                End If
                For j As Integer = 0 To 15
                    _LignePanneauNew(i, j) = Ligne
                    _LignePanneauOld(i, j) = Nothing
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' For each active panel, encodes every line that differs from the one last sent and marks it
    ''' sent. The frames are joined and go out in one write on the panel's own or shared port, and
    ''' the changed lines are written to the trace and the console.
    ''' </summary>
    Private Sub EnvoyerDonneesPanneaux()
        Dim Envoi As Boolean
        Dim Comparaison As Integer
        Dim Ligne As New StringBuilder()
        Dim IndexPort As Integer
        Dim LogLigne As New StringBuilder()
        If Not MesPanneaux Is Nothing Then
            For i As Integer = 0 To 2
                With MesPanneaux.MonPanneau(i)
                    ' The builders are reused and emptied per panel so one panel's frames never
                    ' reach another panel's port.
                    Ligne.Remove(0, Ligne.Length)
                    LogLigne.Remove(0, LogLigne.Length)
                    Envoi = False
                    If .ActiverPanneau Then
                        LogLigne.Append("Panneau " & (i + 1).ToString & " :")
                        For j As Integer = 0 To 15
                            Comparaison = String.CompareOrdinal(_LignePanneauNew(i, j), _LignePanneauOld(i, j))
                            ' For the protocol tested here every line is encoded each time, so a
                            ' write carries all 16 lines, but the write happens only when at least
                            ' one line actually changed.
                            If Comparaison <> 0 OrElse .Protocole = Panneau.EnumProtocolePanneau.SyvivexN Then
                                Ligne.Append(ObternirCodageLigne(i, j))
                                LogLigne.Append(vbCrLf & "Ligne " & (j + 1).ToString & "=" & _LignePanneauNew(i, j))
                                _LignePanneauOld(i, j) = _LignePanneauNew(i, j)
                                If Comparaison <> 0 Then
                                    Envoi = True
                                End If
                            End If
                        Next
                        ' Lines are marked sent even when no port is connected, so they are not
                        ' sent again until their text changes or EffacerPanneaux clears the sent
                        ' copies.
                        If Envoi = True AndAlso Ligne.Length <> 0 Then
                            If .UtiliserPortCom Then
                                IndexPort = ObtenirIndexPortSeriePartage(i)
                                If IndexPort <> -1 AndAlso _MesPortsSeries.ContainsKey(IndexPort) AndAlso _MesPortsSeries(IndexPort).Connecte Then
                                    _MesPortsSeries(IndexPort).EnvoyerDonnees(Ligne.ToString())
                                End If
                            End If
                            TraceApp.Ecrire(TraceLevel.Verbose, LogLigne.ToString())
                            Console.WriteLine(LogLigne.ToString())
                        End If
                    End If
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Wraps the current text of one line in its protocol's frame; an unlisted protocol returns an
    ''' empty string, which adds nothing to the write.
    ''' </summary>
    Private Function ObternirCodageLigne(IndexPanneau As Integer, IndexLigne As Integer) As String
        Dim CodageLigne As String = ""
        Dim CheckSum As Integer
        With MesPanneaux.MonPanneau(IndexPanneau)
            Select Case .Protocole
                Case Panneau.EnumProtocolePanneau.SyvivexN
                    ' Digits become the panel's code characters first, then the result is cut to
                    ' CaracteresLigne and framed with Chr(1), the line character ('0' plus the
                    ' line index) and Chr(3).
                    CodageLigne = ConvertirChaineSyvivexNumerique(_LignePanneauNew(IndexPanneau, IndexLigne)) 'Conservation des 2 caractbres de points et 2 points
                    If CodageLigne.Length > .CaracteresLigne Then
                        CodageLigne = CodageLigne.Substring(0, .CaracteresLigne)
                    End If
                    CodageLigne = Chr(1) & Chr(48 + IndexLigne) & CodageLigne & Chr(3)
                Case Panneau.EnumProtocolePanneau.SyvivexAN
                    CodageLigne = Chr(1) & Chr(48 + IndexLigne) & Chr(14) & _LignePanneauNew(IndexPanneau, IndexLigne) & Chr(3)
                Case Panneau.EnumProtocolePanneau.SyvivexGraphic
                    ' Frame: fixed header, line character, Chr(14) and the text, then a checksum
                    ' over everything from the line character on, sent as high then low byte, and
                    ' Chr(3). Example: line index 0 with text 'AB' sums 48 + 14 + 65 + 66 = 193,
                    ' appended as Chr(0) and Chr(193).
                    CodageLigne = Chr(&HAA) & "-" & Chr(&HD4) & Chr(48 + IndexLigne) & Chr(14) & _LignePanneauNew(IndexPanneau, IndexLigne)
                    CheckSum = CalculerChecksumSyvivexGraphic(CodageLigne, 3, CodageLigne.Length - 1)
                    CodageLigne &= Chr((CheckSum \ 256)) & Chr((CheckSum Mod 256)) & Chr(3)
                Case Panneau.EnumProtocolePanneau.TagHeuerHL970_HL975, Panneau.EnumProtocolePanneau.TagHeuerHL980_HL985
                    'Codage Ligne étendue pas tester
                    If IndexLigne < 9 Then
                        CodageLigne = Chr(2) & Chr(49 + IndexLigne) & _CommandeLuminosite(IndexPanneau, .Luminosite) & _LignePanneauNew(IndexPanneau, IndexLigne) & vbLf
                    Else
                        CodageLigne = Chr(2) & Chr(56 + IndexLigne) & _CommandeLuminosite(IndexPanneau, .Luminosite) & _LignePanneauNew(IndexPanneau, IndexLigne) & vbLf
                    End If
                Case Panneau.EnumProtocolePanneau.EridanDumbMode
                    ' The leading character carries the line's starting offset, 32 plus the line
                    ' index times the line width. Example: line index 1 on a 20-character panel
                    ' gives Chr(52).
                    CodageLigne = "" & Chr(32 + IndexLigne * .CaracteresLigne) & _LignePanneauNew(IndexPanneau, IndexLigne) & Chr(3) & vbTab
                Case Panneau.EnumProtocolePanneau.TagHeuerHL960, Panneau.EnumProtocolePanneau.TagHeuerHL990
                    ' This protocol takes digits only, so ':' and '.' are removed before the text
                    ' is cut to the line width.
                    CodageLigne = _LignePanneauNew(IndexPanneau, IndexLigne).Replace(":", "").Replace(".", "")
                    If CodageLigne.Length > .CaracteresLigne Then
                        CodageLigne = CodageLigne.Substring(0, .CaracteresLigne)
                    End If
                    If .CaracteresLigne = 6 Then
                        'Pour avoir des caractères blancs discret
                        CodageLigne = Chr(2) & "L" & Chr(49 + IndexLigne) & vbTab & "A   " & CodageLigne & vbTab & vbCr & vbLf
                    Else
                        CodageLigne = Chr(2) & "L" & Chr(49 + IndexLigne) & vbTab & "A" & CodageLigne & vbTab & vbCr & vbLf
                    End If
                Case Panneau.EnumProtocolePanneau.SreiN
                    ' Same digit-only cleanup, ended with CR LF and carrying no line address.
                    CodageLigne = _LignePanneauNew(IndexPanneau, IndexLigne).Replace(":", "").Replace(".", "")
                    If CodageLigne.Length > .CaracteresLigne Then
                        CodageLigne = CodageLigne.Substring(0, .CaracteresLigne)
                    End If
                    CodageLigne &= vbCr & vbLf
                Case Else
            End Select
        End With
        Return CodageLigne
    End Function

    ''' <summary>
    ''' Maps each digit, space and 'T' to a fixed code character and drops any other character. A
    ''' '.' or ':' adds nothing itself but adds &amp;H80 to each of the two previous codes that are
    ''' not the space code. Example: '1:23' maps '1', the ':' raises the code of '1' (the only
    ''' previous one), then '2' and '3' follow, giving three characters.
    ''' </summary>
    Private Function ConvertirChaineSyvivexNumerique(ByVal Chaine As String) As String
        Dim sb As New StringBuilder()
        For i As Integer = 0 To Chaine.Length - 1
            Select Case Chaine(i)
                Case "0"
                    sb = sb.Append("?"c)
                Case "1"
                    sb = sb.Append(Chr(6))
                Case "2"
                    sb = sb.Append("["c)
                Case "3"
                    sb = sb.Append("O"c)
                Case "4"
                    sb = sb.Append("f"c)
                Case "5"
                    sb = sb.Append("m"c)
                Case "6"
                    sb = sb.Append("}"c)
                Case "7"
                    sb = sb.Append(Chr(7))
                Case "8"
                    sb = sb.Append(Chr(127))
                Case "9"
                    sb = sb.Append("o"c)
                Case " "
                    sb = sb.Append(Chr(0))
                Case "T"
                    sb = sb.Append("p"c)
                Case "."
                    If sb.Length >= 1 AndAlso sb(sb.Length - 1) <> Chr(0) Then
                        sb(sb.Length - 1) = Chr(Asc(sb(sb.Length - 1)) + &H80)
                    End If
                    If sb.Length >= 2 AndAlso sb(sb.Length - 2) <> Chr(0) Then
                        sb(sb.Length - 2) = Chr(Asc(sb(sb.Length - 2)) + &H80)
                    End If
                Case ":"
                    If sb.Length >= 1 AndAlso sb(sb.Length - 1) <> Chr(0) Then
                        sb(sb.Length - 1) = Chr(Asc(sb(sb.Length - 1)) + &H80)
                    End If
                    If sb.Length >= 2 AndAlso sb(sb.Length - 2) <> Chr(0) Then
                        sb(sb.Length - 2) = Chr(Asc(sb(sb.Length - 2)) + &H80)
                    End If
            End Select
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Rebuilds the text of every active panel from its model each tick: all 16 lines are blanked,
    ''' then each model line computes its field text, strips accents, fits it to its columns and
    ''' writes it into its panel line. Lines no model line covers stay blank, and several model
    ''' lines can share one panel line at different columns.
    ''' </summary>
    Private Sub MemoriserAffichagePanneau()
        Dim Ligne As String
        Dim AvecPoint As Boolean
        Dim LigneNew As New StringBuilder()
        For IndexPanneau As Integer = 0 To 2
            With MesPanneaux.MonPanneau(IndexPanneau)
                If .ActiverPanneau Then
                    ' Same blank width as EffacerPanneaux, so an unchanged line compares equal to
                    ' what was last sent.
                    If _PanneauNumerique(IndexPanneau) = False Then
                        Ligne = " ".PadRight(.CaracteresLigne)
                    Else
                        Ligne = " ".PadRight(.CaracteresLigne + 2)
                    End If
                    For j As Integer = 0 To 15
                        _LignePanneauNew(IndexPanneau, j) = Ligne
                    Next
                    With .Configuration.ModelePanneau(_IndexModele)
                        For k As Integer = 0 To .Lignes.Count - 1
                            Select Case .Lignes(k).Champs
                                Case PanneauConfigurationLigne.TypeChampsPanneau.TempsCourse
                                    ' The race time in milliseconds is turned into DateTime ticks
                                    ' so the line's Valeur serves as a format string. Example:
                                    ' 754000 ms with 'mm:ss' shows '12:34'.
                                    Dim TempsCourse As Integer = _MaCourse.ObtenirTempsCourseDrapeauRouge()
                                    Dim Tps As New DateTime(TempsCourse * TimeSpan.TicksPerMillisecond)
                                    Ligne = Tps.ToString(.Lignes(k).Valeur)
                                Case PanneauConfigurationLigne.TypeChampsPanneau.TourCourse
                                    ' With a staggered start no lap count is shown.
                                    If _MaCourse.DepartDecale = False Then
                                        Ligne = _MaCourse.ToursCourse.ToString()
                                    Else
                                        Ligne = ""
                                    End If
                                ' ArriveeAuto picks the finish rule: 1 shows laps left, 2 time
                                ' left, 3 time left and then laps left once the time is over; any
                                ' other value leaves Ligne unchanged.
                                Case PanneauConfigurationLigne.TypeChampsPanneau.TempsOuToursRestant
                                    If _MaCourse.ArriveeAuto = 1 Then
                                        If _MaCourse.DepartDecale = False Then
                                            If _MaCourse.ToursCourse < _MaCourse.ArriveeTours Then
                                                Ligne = (_MaCourse.ArriveeTours - _MaCourse.ToursCourse).ToString()
                                            Else
                                                Ligne = "0"
                                            End If
                                        Else
                                            Ligne = ""
                                        End If
                                    ElseIf _MaCourse.ArriveeAuto = 2 Then
                                        Dim TempsCourse As Integer = _MaCourse.ObtenirTempsCourseDrapeauRouge()
                                        If _MaCourse.DepartDecale = False Then
                                            If TempsCourse < _MaCourse.ArriveeTemps Then
                                                ' Time left is rounded to whole seconds before
                                                ' formatting. Example: 600000 ms minus 45600 elapsed
                                                ' is 554.4 s, rounded to 554, shown as '09:14' with
                                                ' 'mm:ss'.
                                                Dim Tps As New DateTime(Math.Round((_MaCourse.ArriveeTemps - TempsCourse) / 1000) * 1000 * TimeSpan.TicksPerMillisecond)
                                                Ligne = Tps.ToString(.Lignes(k).Valeur)
                                            Else
                                                Dim Tps As New DateTime(0)
                                                Ligne = Tps.ToString(.Lignes(k).Valeur)
                                            End If
                                        Else
                                            Ligne = ""
                                        End If
                                    ElseIf _MaCourse.ArriveeAuto = 3 Then
                                        Dim TempsCourse As Integer = _MaCourse.ObtenirTempsCourseDrapeauRouge()
                                        If _MaCourse.DepartDecale = False Then
                                            If TempsCourse < _MaCourse.ArriveeTemps Then
                                                Dim Tps As New DateTime(Math.Round((_MaCourse.ArriveeTemps - TempsCourse) / 1000) * 1000 * TimeSpan.TicksPerMillisecond)
                                                Ligne = Tps.ToString(.Lignes(k).Valeur)
                                            Else
                                                ' Laps left are ArriveeTours minus (ToursCourse
                                                ' minus ToursCourseDepuisFinTemps): with 2, 15 and
                                                ' 14 this shows '1', and '0' once the difference
                                                ' reaches ArriveeTours; while
                                                ' ToursCourseDepuisFinTemps is 0 the full
                                                ' ArriveeTours is shown.
                                                If _MaCourse.ToursCourseDepuisFinTemps = 0 Then
                                                    Ligne = _MaCourse.ArriveeTours.ToString()
                                                ElseIf _MaCourse.ToursCourse - _MaCourse.ToursCourseDepuisFinTemps < _MaCourse.ArriveeTours Then
                                                    Ligne = (_MaCourse.ArriveeTours - _MaCourse.ToursCourse + _MaCourse.ToursCourseDepuisFinTemps).ToString()
                                                Else
                                                    Ligne = "0"
                                                End If
                                            End If
                                        Else
                                            Ligne = ""
                                        End If
                                    End If
                                Case PanneauConfigurationLigne.TypeChampsPanneau.Classement
                                    ' Row index from the page and the line's 1-based Index.
                                    ' Example: page 2, 3 competitors per page, Index 1 gives (2 -
                                    ' 1) * 3 + 1 - 1 = 3, the fourth visible competitor.
                                    Dim Concurrent As Integer = ((_Page(IndexPanneau) - 1) * _NbConcurrentPage(IndexPanneau)) + .Lignes(k).Index - 1
                                    If _RowConcurrentsClassement IsNot Nothing AndAlso Concurrent < _RowConcurrentsClassement.Length Then
                                        ' With MasquerConcurrentSansPassage, rows beyond the
                                        ' number of competitors with a passage are left blank.
                                        If Not .MasquerConcurrentSansPassage OrElse Concurrent < _NbConcurrentsAvecPassage Then
                                            ' A 'TempsTournant' field shows the lap time (TpsTour)
                                            ' instead while the competitor's TempsTournant is at
                                            ' or under the threshold, except on channel type 1 for
                                            ' rows with NbStand 1.
                                            If .Lignes(k).Valeur <> "TempsTournant" OrElse _
                                                _RowConcurrentsClassement(Concurrent).TempsTournant > _TempoTempsTournant OrElse _
                                                (_MonDossier.MesCanauxChronometrage.Type = 1 AndAlso _RowConcurrentsClassement(Concurrent).NbStand = 1) Then
                                                Ligne = Concurrents.GetChampsConcurrents(FormMain.MesIntitulesChamps, _RowConcurrentsClassement(Concurrent), .Lignes(k).Valeur, 0, False, True, True).ToString()
                                            Else
                                                Ligne = Concurrents.GetChampsConcurrents(FormMain.MesIntitulesChamps, _RowConcurrentsClassement(Concurrent), "TpsTour", 0, False, True, True).ToString()
                                            End If
                                        Else
                                            Ligne = ""
                                        End If
                                    Else
                                        Ligne = ""
                                    End If

                                Case PanneauConfigurationLigne.TypeChampsPanneau.PassageArrivee, PanneauConfigurationLigne.TypeChampsPanneau.PassageDepart
                                    If _RowConcurrentsPassageArrivee(IndexPanneau) IsNot Nothing AndAlso _RowConcurrentsPassageDepart(IndexPanneau) IsNot Nothing Then
                                        Dim Row As DataSetElite.ConcurentsRow()
                                        Dim Concurrent As Integer
                                        If .Lignes(k).Champs = PanneauConfigurationLigne.TypeChampsPanneau.PassageArrivee Then
                                            Row = _RowConcurrentsPassageArrivee(IndexPanneau)
                                            Concurrent = .Lignes(k).Index - 1
                                        Else
                                            Row = _RowConcurrentsPassageDepart(IndexPanneau)
                                            ' Arrival lines count from the start of the descending
                                            ' list, departure lines from its end: on 5 rows,
                                            ' departure Index 1 reads row 4 and Index 5 reads row
                                            ' 0; indexes past either end give a blank.
                                            Concurrent = Row.Length - .Lignes(k).Index
                                        End If
                                        If Concurrent >= 0 AndAlso Concurrent < Row.Length Then
                                            If .Lignes(k).Valeur <> "TempsTournant" OrElse _
                                                Row(Concurrent).TempsTournant > _TempoTempsTournant OrElse _
                                                (_MonDossier.MesCanauxChronometrage.Type = 1 AndAlso Row(Concurrent).NbStand = 1) Then
                                                Ligne = Concurrents.GetChampsConcurrents(FormMain.MesIntitulesChamps, Row(Concurrent), .Lignes(k).Valeur, 0, False, True, True).ToString()
                                            Else
                                                Ligne = Concurrents.GetChampsConcurrents(FormMain.MesIntitulesChamps, Row(Concurrent), "TpsTour", 0, False, True, True).ToString()
                                            End If
                                        Else
                                            Ligne = ""
                                        End If
                                    Else
                                        Ligne = ""
                                    End If
                                ' Finds the first competitor in Position order, hidden ones
                                ' included, whose Categorie matches the first arrival row's; as
                                ' the first of that category it shows '1' for a Position field.
                                Case PanneauConfigurationLigne.TypeChampsPanneau.Classement1erCategorie
                                    Ligne = ""
                                    If _RowConcurrentsPassageArrivee(IndexPanneau) IsNot Nothing Then
                                        If _RowConcurrentsPassageArrivee(IndexPanneau).Length > 0 Then
                                            For i As Integer = 0 To _RowConcurrentsClassementTous.Length - 1
                                                If _RowConcurrentsClassementTous(i).Categorie = _RowConcurrentsPassageArrivee(IndexPanneau)(0).Categorie Then
                                                    If .Lignes(k).Valeur = "Position" Then
                                                        Ligne = "1"
                                                    Else
                                                        Ligne = Concurrents.GetChampsConcurrents(FormMain.MesIntitulesChamps, _RowConcurrentsClassementTous(i), .Lignes(k).Valeur, 0, False, True, True).ToString()
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End If
                                Case PanneauConfigurationLigne.TypeChampsPanneau.HeureJour
                                    Dim HeureJour As DateTime = DateTime.Now()
                                    Ligne = HeureJour.ToString(.Lignes(k).Valeur)
                                Case PanneauConfigurationLigne.TypeChampsPanneau.DateJour
                                    Dim HeureJour As DateTime = DateTime.Now()
                                    Ligne = HeureJour.ToString(.Lignes(k).Valeur)
                                ' Fixed text and the flag lines print the line's Valeur as it is.
                                Case PanneauConfigurationLigne.TypeChampsPanneau.TexteFixe, PanneauConfigurationLigne.TypeChampsPanneau.DrapeauJaune, _
                                     PanneauConfigurationLigne.TypeChampsPanneau.DrapeauRouge, PanneauConfigurationLigne.TypeChampsPanneau.DrapeauDamier
                                    Ligne = .Lignes(k).Valeur
                                ' Advertising lines become a '§PRG' command with a two-digit
                                ' number and replace the whole panel line without column fitting.
                                Case PanneauConfigurationLigne.TypeChampsPanneau.Publicite
                                    Ligne = "§PRG" & .Lignes(k).Valeur.PadLeft(2, "0")
                            End Select
                            ' Accents are stripped from every field before fitting, the
                            ' advertising command included.
                            Ligne = SupprimerAccents(Ligne)
                            ' NumeroLigne is 1-based; the field width is the inclusive column
                            ' span, e.g. characters 3 to 8 give 6.
                            Dim IndexLigne = .Lignes(k).NumeroLigne - 1
                            Dim LigneLongueur = .Lignes(k).CaractereFin - .Lignes(k).CaractereDebut + 1
                            If IndexLigne < NOMBRE_LIGNE_MAX Then
                                If .Lignes(k).Champs <> PanneauConfigurationLigne.TypeChampsPanneau.Publicite Then
                                    Dim ChampsIndexPoint As Integer = Ligne.IndexOf("."c)
                                    Dim ChampsIndexTwoPoint As Integer = Ligne.IndexOf(":"c)

                                    If ChampsIndexPoint <> -1 OrElse ChampsIndexTwoPoint <> -1 Then
                                        AvecPoint = True
                                    Else
                                        AvecPoint = False
                                    End If
                                    ' Numeric panels get two extra columns when the text has '.'
                                    ' or ':', since those characters are later folded into the
                                    ' digits or removed. Text whose third or second character is
                                    ' '.' gets ' :' or ' : ' in front, e.g. '12.5' becomes '
                                    ' :12.5'.
                                    If _PanneauNumerique(IndexPanneau) Then
                                        If AvecPoint Then
                                            LigneLongueur += 2
                                        End If
                                        If ChampsIndexPoint <> -1 Then
                                            If Ligne(2) = "." Then
                                                Ligne = " :" & Ligne
                                            ElseIf Ligne(1) = "." Then
                                                Ligne = " : " & Ligne
                                            End If
                                        End If
                                    End If
                                    ' Too-long text with a separator loses a leading part made
                                    ' only of zeros, together with its separator. Example:
                                    ' '00:45.3' in a 5-column field becomes '45.3'; '01:45.3' is
                                    ' left for the cut below.
                                    If AvecPoint AndAlso Ligne.Length > LigneLongueur Then
                                        Dim IndexPoints As Integer = Ligne.IndexOfAny(New Char() {":"c, "."c})
                                        Dim Minute As String = Ligne.Substring(0, IndexPoints)
                                        If Minute.TrimStart("0"c) = "" Then
                                            Ligne = Ligne.Substring(IndexPoints + 1)
                                        End If
                                    End If

                                    ' Left and scrolling lines skip the text before
                                    ' CaractereDebutTexte, then pad on the right or cut to the
                                    ' field width; right-aligned lines pad on the left. Example:
                                    ' CaractereDebutTexte 3 on 'ABCDE' leaves 'CDE'. Other
                                    ' alignments keep the text as it is.
                                    Select Case .Lignes(k).Alignement
                                        Case PanneauConfigurationLigne.AlignementLigne.Gauche, PanneauConfigurationLigne.AlignementLigne.Defilement
                                            If .Lignes(k).CaractereDebutTexte <> 1 Then
                                                If .Lignes(k).CaractereDebutTexte <= Ligne.Length Then
                                                    Ligne = Ligne.Substring(.Lignes(k).CaractereDebutTexte - 1)
                                                Else
                                                    Ligne = ""
                                                End If
                                            End If
                                            If Ligne.Length < LigneLongueur Then
                                                Ligne = Ligne.PadRight(LigneLongueur)
                                            ElseIf Ligne.Length > LigneLongueur Then
                                                Ligne = Ligne.Substring(0, LigneLongueur)
                                            End If
                                        Case PanneauConfigurationLigne.AlignementLigne.Droite
                                            If .Lignes(k).CaractereDebutTexte <> 1 Then
                                                If .Lignes(k).CaractereDebutTexte <= Ligne.Length Then
                                                    Ligne = Ligne.Substring(.Lignes(k).CaractereDebutTexte - 1)
                                                Else
                                                    Ligne = ""
                                                End If
                                            End If
                                            If Ligne.Length < LigneLongueur Then
                                                Ligne = Ligne.PadLeft(LigneLongueur)
                                            ElseIf Ligne.Length > LigneLongueur Then
                                                Ligne = Ligne.Substring(0, LigneLongueur)
                                            End If
                                    End Select

                                    ' The field overwrites a copy of the panel line from
                                    ' CaractereDebut on and stops at the line's end. Example: a
                                    ' 16-column line, CaractereDebut 14 and a 5-character field
                                    ' keep only its first 3 characters.
                                    LigneNew.Append(_LignePanneauNew(IndexPanneau, IndexLigne))
                                    Dim Index As Integer = .Lignes(k).CaractereDebut - 1
                                    For i As Integer = 0 To Ligne.Length - 1
                                        If Index > LigneNew.Length - 1 Then
                                            Exit For
                                        End If
                                        LigneNew(Index) = Ligne(i)
                                        Index += 1
                                    Next
                                    _LignePanneauNew(IndexPanneau, IndexLigne) = LigneNew.ToString()
                                    LigneNew.Remove(0, LigneNew.Length)
                                Else
                                    _LignePanneauNew(IndexPanneau, IndexLigne) = Ligne
                                End If
                            End If
                        Next
                    End With
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Decomposes to FormD and drops the combining marks, so 'é' becomes 'e'.
    ''' </summary>
    Private Function SupprimerAccents(ByVal Chaine As String) As String
        Dim normalizedString As String = Chaine.Normalize(NormalizationForm.FormD)
        Dim stringBuilder As New StringBuilder()

        For i As Integer = 0 To normalizedString.Length - 1
            Dim c As Char = normalizedString(i)
            If CharUnicodeInfo.GetUnicodeCategory(c) <> UnicodeCategory.NonSpacingMark Then
                stringBuilder.Append(c)
            End If
        Next

        Return stringBuilder.ToString()

    End Function

    ''' <summary>
    ''' Plain sum of character codes from IndexDebut to IndexFin inclusive; callers split it into a
    ''' high and a low byte.
    ''' </summary>
    Private Function CalculerChecksumSyvivexGraphic(Chaine As String, IndexDebut As Integer, IndexFin As Integer) As Integer
        Dim Checksum As Integer = 0
        For i As Integer = IndexDebut To IndexFin
            Checksum += Asc(Chaine(i))
        Next
        Return Checksum
    End Function

    ''' <summary>
    ''' Acts only on the graphic protocol with a connected port. It builds an 8-row colour matrix
    ''' holding two panel lines per row, then sends a draw command and afterwards a brightness
    ''' command for each row from the first to the last row the model uses.
    ''' </summary>
    Private Sub EnvoyerConfigurationPanneau(IndexPanneau As Integer)
        Dim IndexPort As Integer = ObtenirIndexPortSeriePartage(IndexPanneau)
        If IndexPort <> -1 AndAlso _MesPortsSeries.ContainsKey(IndexPort) AndAlso _MesPortsSeries(IndexPort).Connecte Then
            With MesPanneaux.MonPanneau(IndexPanneau)
                If .Protocole = Panneau.EnumProtocolePanneau.SyvivexGraphic Then
                    Dim Debut, Fin As Integer
                    Dim Ligne, CheckSum As Integer
                    ' Columns 0 to CaracteresLigne-1 hold an odd-numbered panel line and the next
                    ' CaracteresLigne columns the even line after it; every cell starts at colour
                    ' 1.
                    Dim Matrice(7, .CaracteresLigne * 2 - 1) As Byte
                    ' Construction de la matrice de couleur par défaut
                    For i As Integer = 0 To Matrice.GetUpperBound(0)
                        For j As Integer = 0 To Matrice.GetUpperBound(1)
                            Matrice(i, j) = 1
                        Next
                    Next
                    Dim LigneDebut, LigneFin As Integer
                    LigneDebut = -1
                    LigneFin = -1

                    With .Configuration.ModelePanneau(_IndexModele)
                        For i As Integer = 0 To .Lignes.Count - 1
                            Ligne = CInt(Math.Ceiling(.Lignes(i).NumeroLigne / 2)) - 1
                            If Ligne <= Matrice.GetUpperBound(0) Then
                                If LigneDebut = -1 OrElse Ligne < LigneDebut Then
                                    LigneDebut = Ligne
                                End If
                                If LigneFin = -1 OrElse Ligne > LigneFin Then
                                    LigneFin = Ligne
                                End If
                                Debut = .Lignes(i).CaractereDebut - 1
                                Fin = .Lignes(i).CaractereFin - 1
                                If .Lignes(i).NumeroLigne Mod 2 = 0 Then
                                    Debut += MesPanneaux.MonPanneau(IndexPanneau).CaracteresLigne
                                    Fin += MesPanneaux.MonPanneau(IndexPanneau).CaracteresLigne
                                End If
                                For j As Integer = Debut To Fin
                                    Matrice(Ligne, j) = CInt(.Lignes(i).Couleur)
                                Next
                            End If
                        Next
                    End With
                    Dim Ligne1 As New StringBuilder(64)
                    ' On envoi l'ordre du dessin. With no line of the model on the panel, LigneDebut
                    ' and LigneFin stay -1 and nothing is sent.
                    For i As Integer = Math.Max(LigneDebut, 0) To LigneFin
                        Ligne1.Remove(0, Ligne1.Length)
                        ' The row's command character is '0' plus twice the row, the 0-based index
                        ' of its odd panel line; the checksum covers this character through the
                        ' last colour byte.
                        Ligne1.Append(Chr(&HAA) & "-" & Chr(&HD4) & Chr(48 + (i * 2)) & Chr(&HF) & Chr(&H10))
                        For j As Integer = 0 To Matrice.GetUpperBound(1)
                            Ligne1.Append(Chr((Matrice(i, j))))
                        Next
                        CheckSum = CalculerChecksumSyvivexGraphic(Ligne1.ToString(), 3, Ligne1.Length - 1)
                        Ligne1.Append(Chr((CheckSum \ 256)) & Chr((CheckSum Mod 256)) & Chr(3))
                        _MesPortsSeries(IndexPort).EnvoyerDonnees(Ligne1.ToString)
                    Next
                    ' On envoi les ordres de luminosité
                    For i As Integer = Math.Max(LigneDebut, 0) To LigneFin
                        Ligne1.Remove(0, Ligne1.Length)
                        Ligne1.Append(Chr(&HAA) & "-" & Chr(&HD4) & Chr(48 + (i * 2)) & Chr(&HC) & _CommandeLuminosite(IndexPanneau, MesPanneaux.MonPanneau(IndexPanneau).Luminosite))
                        CheckSum = CalculerChecksumSyvivexGraphic(Ligne1.ToString(), 3, Ligne1.Length - 1)
                        Ligne1.Append(Chr((CheckSum \ 256)) & Chr((CheckSum Mod 256)) & Chr(3))
                        _MesPortsSeries(IndexPort).EnvoyerDonnees(Ligne1.ToString)
                    Next
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Ferme les diverses connexions
    ''' </summary>
    Public Sub FermerConnexion()
        ' Blanks and sends first, so the panels are cleared while the ports are still open; then
        ' each port is unsubscribed and closed, the map emptied and the timer stopped. Errors are
        ' traced rather than thrown.
        Try
            SyncLock _MonObjetLock
                EffacerPanneaux()
                EnvoyerDonneesPanneaux()
                For Each MyPortSerie As KeyValuePair(Of Integer, MyConnections.PortSerie) In _MesPortsSeries
                    RemoveHandler MyPortSerie.Value.DonneesRecues, AddressOf Me.DonneesRecuesSerie
                    MyPortSerie.Value.FermerConnexion()
                Next
                _MesPortsSeries.Clear()
                ' Setting the flag inside the lock stops a tick that is already queued from
                ' re-arming the timer.
                _TimerStop = True
                _MonTimer.Stop()
            End SyncLock
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '   E N D    M O D U L E    M E T H O D
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
End Class
