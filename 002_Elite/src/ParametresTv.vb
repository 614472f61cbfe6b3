' Holds the settings of the tracking display: a small per-instance record (local port, language,
' circuit folder and file) and a tree of ranking display settings. ParametresTvDossier keeps one
' TvTypeClassement per ranking kind, indexed by the EnumTypeClassement value that ObtenirIndexType
' derives from a race. Each type holds ten CanalClassement channels and four column lists for
' computed results, and each channel holds its own list of ColonnesClassement. The Clone methods
' copy this tree level by level, so a copy can be edited without touching the source. After
' construction or XML reading, Initialisation or InitialisationTvTypeClassement must run to size
' the arrays, drop columns named in FormMain.ColonnesSupprimer and fill empty column lists from
' the built-in templates.
Imports MyConnections

#Region "Classes des parametres"
''' <summary>
''' afin de pouvoir lancer plusieurs applis tracking avec differents parametres
''' </summary>
Public Class ParametresTv

    ''' <summary>
    ''' Starting values for one running instance; every field here is an Integer or a String, which
    ''' is why the plain memberwise copy in Clone already gives an independent copy.
    ''' </summary>
    Public PortLocal As Integer = 14000
    Public Langue As String = "en"
    ''' <summary>
    ''' The default folder sits under the machine-wide application data folder
    ''' (CommonApplicationData), with fixed subfolders joined by backslashes.
    ''' </summary>
    Public RepertoireCircuit As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Syvivex\Tracking\Data"
    Public FichierCircuit As String = ""

    Function Clone() As ParametresTv
        Dim Retour As ParametresTv = DirectCast(Me.MemberwiseClone, ParametresTv)
        Return Retour
    End Function

End Class

''' <summary>
''' ensemble des parametres de chaque alias de tracking
''' </summary>
<Serializable()> _
Public Class ParametresTvDossier
    ''' <summary>
    ''' Declared with upper bound NB_TYPE_CLASSEMENT, so the array has five slots (0 to 4) while
    ''' there are four ranking types; the constructor fills slots 0 to 3, leaves slot 4 Nothing, and
    ''' Initialisation trims the array back to four slots.
    ''' </summary>
    Public MesTypesClassement(NB_TYPE_CLASSEMENT) As TvTypeClassement
    Public Const NB_TYPE_CLASSEMENT As Integer = 4

    Public Sub New()
        ' One TvTypeClassement per ranking type, indexed by its EnumTypeClassement value; the
        ' types are only built here, and their column lists stay empty until Initialisation fills
        ' them from the templates.
        For TypeClassement = 0 To NB_TYPE_CLASSEMENT - 1
            MesTypesClassement(TypeClassement) = New TvTypeClassement
        Next
    End Sub

    ''' <summary>
    ''' Deep copy: the copy gets its own array of ranking types, each one cloned, so editing the
    ''' copy leaves the original unchanged (and the other way round).
    ''' </summary>
    Function Clone() As ParametresTvDossier
        Dim Retour As ParametresTvDossier = DirectCast(Me.MemberwiseClone, ParametresTvDossier)
        ' MemberwiseClone shares the array itself: the copy needs a new one, or writing the clones
        ' into it would also replace the original's types.
        Retour.MesTypesClassement = New TvTypeClassement(MesTypesClassement.Length - 1) {}
        ' Loops over the real length rather than the constant, so a five-slot array straight from
        ' the constructor is copied whole and its empty slot 4 stays Nothing in the copy instead
        ' of failing on Clone.
        For TypeClassement As Integer = 0 To MesTypesClassement.Length - 1
            If MesTypesClassement(TypeClassement) IsNot Nothing Then
                Retour.MesTypesClassement(TypeClassement) = MesTypesClassement(TypeClassement).Clone
            End If
        Next
        Return Retour
    End Function
    ''' <summary>
    ''' These values double as indexes into MesTypesClassement and as the TypeClassement argument
    ''' passed down to CanalClassement.CreerModeleParDefaut, so their order (MT 0, MT3 1, NT 2,
    ''' Distance 3) must stay in step with both uses.
    ''' </summary>
    Enum EnumTypeClassement
        MT
        MT3
        NT
        Distance
    End Enum

    ''' <summary>
    ''' Brings the set to its expected shape: exactly four ranking types, none Nothing, each with
    ''' checked column lists and initialised grid elements; it has to run after New or after loading
    ''' saved settings, since only then are the column lists filled.
    ''' </summary>
    Public Sub Initialisation()
        ' Example: right after New the array has 5 slots, so it shrinks to 4 and the empty slot is
        ' dropped; a saved set holding 3 types would grow to 4, and the new slot is created in the
        ' loop below. ReDim Preserve keeps the entries of the slots that remain.
        If MesTypesClassement.Length <> NB_TYPE_CLASSEMENT Then
            ReDim Preserve MesTypesClassement(NB_TYPE_CLASSEMENT - 1)
        End If
        For TypeClassement As Integer = 0 To NB_TYPE_CLASSEMENT - 1
            If MesTypesClassement(TypeClassement) Is Nothing Then
                MesTypesClassement(TypeClassement) = New TvTypeClassement()
            End If
            ' The loop index is passed as the ranking type, so slot 0 (MT) gets best-lap channel
            ' templates and slot 2 (NT) gets lap-count templates; the column checks run before the
            ' grid elements are initialised.
            MesTypesClassement(TypeClassement).InitialisationTvTypeClassement(TypeClassement)
            MesTypesClassement(TypeClassement).MesElementsGrille.InitialisationElementGrille()
        Next
    End Sub

    ''' <summary>
    ''' selon un type de course retourner le type de tableau a utiliser
    ''' </summary>
    Public Shared Function ObtenirIndexType(MaCourse As Course) As Integer
        Dim Index As Integer
        ' Translates the race's CourseManche ranking kind into the slot index used for
        ' MesTypesClassement.
        Select Case MaCourse.TypeClassement
            Case CourseManche.EnumTypeClassement.Classement_MT
                Return ParametresTvDossier.EnumTypeClassement.MT
            Case CourseManche.EnumTypeClassement.Classement_MT3
                Return ParametresTvDossier.EnumTypeClassement.MT3
            Case CourseManche.EnumTypeClassement.Classement_NT
                Return ParametresTvDossier.EnumTypeClassement.NT
            Case CourseManche.EnumTypeClassement.Classement_Distance
                Return ParametresTvDossier.EnumTypeClassement.Distance
        End Select
        ' Index is never assigned, so a race whose TypeClassement matches none of the four cases
        ' gets 0, the MT slot.
        Return Index
    End Function

    ''' <summary>
    ''' remettre a vide la reference au resultat de calcul
    ''' </summary>
    Public Sub MasquerResultatCalcule()
        ' Walks the four ranking types and expects each slot to hold an object, which New and
        ' Initialisation provide for slots 0 to 3; an empty ResultatCalcule makes
        ' ObtenirInformationsResultatCalcule leave its outputs untouched.
        For Index As Integer = 0 To NB_TYPE_CLASSEMENT - 1
            MesTypesClassement(Index).ResultatCalcule = ""
        Next
    End Sub
End Class


''' <summary>
''' tout ce qui concerne un type de classement
''' </summary>
<Serializable()> _
Public Class TvTypeClassement
    ''' <summary>
    ''' Channels per ranking type; InitialisationTvTypeClassement resizes MesCanauxClassement to
    ''' this count when a loaded file holds another number.
    ''' </summary>
    Public Const NOMBRE_CANAUX_CLASSEMENT As Integer = 10
    Public MesCanauxClassement(NOMBRE_CANAUX_CLASSEMENT - 1) As CanalClassement

    ''' <summary>
    ''' Created in the constructor; ParametresTvDossier.Initialisation and LireFichier call its
    ''' InitialisationElementGrille after the column checks.
    ''' </summary>
    Public MesElementsGrille As ElementsGrille
    Public Langue As String = ""
    Public ActiverTextePanneauHaut As Boolean = False
    Public TextePanneauHaut As String = ""
    Public ActiverTextePanneauBas As Boolean = False
    Public TextePanneauBas As String = ""
    Public MasquerConcurrentSansPassage As Boolean = True
    Public AfficherCouleursCategorie As Boolean = False

    Public ActiverMessages As Boolean = False
    Public NombreMessages As Integer = 3
    Public DureeMessage As Integer = 10
    ''' <summary>
    ''' Stored as an Integer holding an EnumAlignementMessage value; the default CentreEcran is 0.
    ''' </summary>
    Public AlignementMessage As Integer = EnumAlignementMessage.CentreEcran

    Enum EnumAlignementMessage
        CentreEcran
        PanneauHaut
        HautClassement
        CentreClassement
        BasClassement
        PanneauBas
    End Enum

    ''' <summary>
    ''' File name of a computed result, looked up under Constantes.REPERTOIRE_DATA when
    ''' ResultatCalculeFusion is True and under Constantes.REPERTOIRE_CHAMPIONNAT otherwise; an
    ''' empty string means no result is attached. ResultatCalculeFusion also decides between the
    ''' points and championship layouts for result types outside the best-lap and lap-count codes.
    ''' </summary>
    Public ResultatCalcule As String = ""
    Public ResultatCalculeFusion As Boolean = True

    ''' <summary>
    ''' Four column layouts for computed results; LireColonnesResultatCalcule picks one from the
    ''' result type code, and InitialisationTvTypeClassement refills any that is empty with its
    ''' template.
    ''' </summary>
    Public ColonnesFusionMT As New List(Of ColonnesClassement)
    Public ColonnesFusionNT As New List(Of ColonnesClassement)
    Public ColonnesFusionPts As New List(Of ColonnesClassement)
    Public ColonnesChampionnat As New List(Of ColonnesClassement)

    Public Const NOMBRE_IMAGE_PERSO As Integer = 3
    ''' <summary>
    ''' Upper bound 2 gives three slots, matching NOMBRE_IMAGE_PERSO; InitialisationTvTypeClassement
    ''' restores that size if a loaded file differs.
    ''' </summary>
    Public ImagesPerso(2) As ImagePerso

    ''' <summary>
    ''' Fills every channel and picture slot and creates the grid elements, but leaves all column
    ''' lists empty; templates are added only by InitialisationTvTypeClassement.
    ''' </summary>
    Public Sub New()
        For Index As Integer = 0 To NOMBRE_CANAUX_CLASSEMENT - 1
            MesCanauxClassement(Index) = New CanalClassement()
        Next
        MesElementsGrille = New ElementsGrille()
        For Index As Integer = 0 To NOMBRE_IMAGE_PERSO - 1
            ImagesPerso(Index) = New ImagePerso()
        Next
    End Sub

    ''' <summary>
    ''' pour avoir l'image de tout
    ''' </summary>
    Public Function Clone() As TvTypeClassement
        Dim MonTvTypeClassement As TvTypeClassement = DirectCast(Me.MemberwiseClone(), TvTypeClassement)

        ' MemberwiseClone shares the arrays and lists with this object: the copy gets its own
        ' ones, filled with copies, so that editing the copy leaves this type unchanged.
        MonTvTypeClassement.MesCanauxClassement = New CanalClassement(Me.MesCanauxClassement.Length - 1) {}
        ' A Nothing channel stays Nothing in the copy instead of failing on Clone.
        For Canal As Integer = 0 To Me.MesCanauxClassement.Length - 1
            If Me.MesCanauxClassement(Canal) IsNot Nothing Then
                MonTvTypeClassement.MesCanauxClassement(Canal) = Me.MesCanauxClassement(Canal).Clone
            End If
        Next
        If Me.MesElementsGrille IsNot Nothing Then
            MonTvTypeClassement.MesElementsGrille = Me.MesElementsGrille.Clone
        End If

        MonTvTypeClassement.ColonnesFusionMT = ClonerColonnes(Me.ColonnesFusionMT)
        MonTvTypeClassement.ColonnesFusionNT = ClonerColonnes(Me.ColonnesFusionNT)
        MonTvTypeClassement.ColonnesFusionPts = ClonerColonnes(Me.ColonnesFusionPts)
        MonTvTypeClassement.ColonnesChampionnat = ClonerColonnes(Me.ColonnesChampionnat)

        ' Pictures are rebuilt as new ImagePerso objects carrying Fichier, DureeAffichage and
        ' LargeurMax; a Nothing slot stays Nothing.
        MonTvTypeClassement.ImagesPerso = New ImagePerso(Me.ImagesPerso.Length - 1) {}
        For Index As Integer = 0 To Me.ImagesPerso.Length - 1
            If Me.ImagesPerso(Index) IsNot Nothing Then
                MonTvTypeClassement.ImagesPerso(Index) = New ImagePerso With {
                    .Fichier = Me.ImagesPerso(Index).Fichier,
                    .DureeAffichage = Me.ImagesPerso(Index).DureeAffichage,
                    .LargeurMax = Me.ImagesPerso(Index).LargeurMax}
            End If
        Next

        Return MonTvTypeClassement
    End Function

    ''' <summary>
    ''' New list holding a copy of each column (Nothing stays Nothing).
    ''' </summary>
    Private Shared Function ClonerColonnes(ByVal Colonnes As List(Of ColonnesClassement)) As List(Of ColonnesClassement)
        If Colonnes Is Nothing Then Return Nothing
        Dim MesColonnes As New List(Of ColonnesClassement)
        ' Each column is cloned, so the copy's columns can be renamed or resized without changing
        ' the source list.
        For Each MaColonne As ColonnesClassement In Colonnes
            MesColonnes.Add(MaColonne.Clone)
        Next
        Return MesColonnes
    End Function

    ''' <summary>
    ''' Repairs a type that was just built or read from file; TypeClassement is an
    ''' EnumTypeClassement value and only chooses the template for channels whose column list ends
    ''' up empty.
    ''' </summary>
    Public Sub InitialisationTvTypeClassement(ByVal TypeClassement As Integer)

        ' Example: a file saved with 6 channels grows to 10 and slots 6 to 9 get new channels; one
        ' with 12 is cut to 10. Missing channels are only created inside this resize.
        If Me.MesCanauxClassement.Length <> NOMBRE_CANAUX_CLASSEMENT Then
            ReDim Preserve Me.MesCanauxClassement(NOMBRE_CANAUX_CLASSEMENT - 1)
            For Index As Integer = 0 To NOMBRE_CANAUX_CLASSEMENT - 1
                If Me.MesCanauxClassement(Index) Is Nothing Then
                    Me.MesCanauxClassement(Index) = New CanalClassement()
                End If
            Next
        End If

        ' Removal runs before the emptiness tests below, so a list whose columns were all removed
        ' is refilled from its template instead of staying empty.
        VerifierColonnesSupprimer(ColonnesFusionMT)
        VerifierColonnesSupprimer(ColonnesFusionNT)
        VerifierColonnesSupprimer(ColonnesFusionPts)
        VerifierColonnesSupprimer(ColonnesChampionnat)

        If ColonnesFusionMT.Count = 0 Then
            CreerModeleFusionMeilleurTour()
        End If
        If ColonnesFusionNT.Count = 0 Then
            CreerModeleFusionNombreTour()
        End If
        If ColonnesFusionPts.Count = 0 Then
            CreerModeleFusionPoint()
        End If
        If ColonnesChampionnat.Count = 0 Then
            CreerModeleChampionnat()
        End If


        ' Same removal-then-template order for each channel; a channel that keeps at least one
        ' column is left as it is, even when it lacks some template columns.
        For Index As Integer = 0 To NOMBRE_CANAUX_CLASSEMENT - 1
            VerifierColonnesSupprimer(MesCanauxClassement(Index).Colonnes)
            If Me.MesCanauxClassement(Index).Colonnes.Count = 0 Then
                Me.MesCanauxClassement(Index).CreerModeleParDefaut(TypeClassement)
            End If
        Next


        ' Same resizing as for channels: a loaded file with another number of pictures is brought
        ' back to three slots, new slots getting a fresh ImagePerso.
        If Me.ImagesPerso.Length <> NOMBRE_IMAGE_PERSO Then
            ReDim Preserve Me.ImagesPerso(NOMBRE_IMAGE_PERSO - 1)
            For Index As Integer = 0 To NOMBRE_IMAGE_PERSO - 1
                If Me.ImagesPerso(Index) Is Nothing Then
                    Me.ImagesPerso(Index) = New ImagePerso
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Walks backwards so RemoveAt only shifts entries already checked: with [Image, X, Nom] and X
    ''' listed, removing index 1 moves Nom down to index 1, which the loop has already passed.
    ''' Array.IndexOf uses default string equality, so a name must match exactly, case included.
    ''' </summary>
    Private Sub VerifierColonnesSupprimer(ByVal ColonnesClassement As List(Of ColonnesClassement))
        For Index As Integer = ColonnesClassement.Count - 1 To 0 Step -1
            If Array.IndexOf(FormMain.ColonnesSupprimer, ColonnesClassement(Index).Nom) <> -1 Then
                ColonnesClassement.RemoveAt(Index)
            End If
        Next
    End Sub

#Region "Serialisation XML"

    Public Shared Sub EcrireFichier(ByVal Fichier As String, ByVal MonTypeClassement As TvTypeClassement)
        ' Written through XmlSerialiser.Ecrire; LireFichier reads the same format back.
        XmlSerialiser.Ecrire(Fichier, MonTypeClassement)
    End Sub
    Public Shared Function LireFichier(ByVal Fichier As String, TypeClassement As Integer) As TvTypeClassement
        ' When Lire returns Nothing, the cast also yields Nothing and the function returns it
        ' without any initialisation.
        Dim MonTypeClassement As TvTypeClassement = DirectCast(XmlSerialiser.Lire(Fichier, GetType(TvTypeClassement)), TvTypeClassement)

        If MonTypeClassement IsNot Nothing Then
            ' Brings files saved with another channel or picture count, or with removed columns,
            ' to the current shape, then initialises the grid elements; the TypeClassement
            ' argument chooses the template for empty channels.
            Call MonTypeClassement.InitialisationTvTypeClassement(TypeClassement)
            MonTypeClassement.MesElementsGrille.InitialisationElementGrille()
        End If
        Return MonTypeClassement
    End Function
#End Region

    ''' <summary>
    ''' Nom and TypeResultat are ByRef outputs that stay untouched when ResultatCalcule is empty or
    ''' the settings file yields Nothing, so callers need to preset them; TypeResultat is the stored
    ''' TypeFusion, which is what LireColonnesResultatCalcule and EcrireColonnesResultatCalcule
    ''' expect.
    ''' </summary>
    Public Sub ObtenirInformationsResultatCalcule(ByRef Nom As String, ByRef TypeResultat As Integer)
        If ResultatCalcule <> "" Then
            If ResultatCalculeFusion Then
                Dim MaFusion As Fusion = Fusion.LireParamFusion(Constantes.REPERTOIRE_DATA & "\" & ResultatCalcule)
                If MaFusion IsNot Nothing Then
                    Nom = MaFusion.NomFusion
                    TypeResultat = MaFusion.TypeFusion
                End If
            Else
                Dim MonChampionnat As FusionChampionnat = FusionChampionnat.LireParamFusionChampionnat(Constantes.REPERTOIRE_CHAMPIONNAT & "\" & ResultatCalcule)
                If MonChampionnat IsNot Nothing Then
                    Nom = MonChampionnat.NomChampionnat
                    TypeResultat = MonChampionnat.TypeFusion
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Returns the stored list itself, not a copy, so edits change this type's layout directly.
    ''' Example: type 5 gives ColonnesFusionNT; type 2 gives ColonnesFusionPts when
    ''' ResultatCalculeFusion is True and ColonnesChampionnat when it is False.
    ''' </summary>
    Public Function LireColonnesResultatCalcule(ByVal TypeResultat As Integer) As List(Of ColonnesClassement)
        Select Case TypeResultat
            Case 0, 4, 6, 7 'masse,meilleur tour dans l'eau,meilleur tour %decoupe % a sec
                Return ColonnesFusionMT
            Case 1, 5 'nb tours 
                Return ColonnesFusionNT
            Case Else
                If ResultatCalculeFusion Then
                    Return ColonnesFusionPts
                Else
                    Return ColonnesChampionnat
                End If
        End Select
    End Function

    ''' <summary>
    ''' Uses the same type mapping as LireColonnesResultatCalcule and stores the passed list by
    ''' reference, so later edits by the caller show up here; InitialisationTvTypeClassement reads
    ''' Count on these lists, so it expects a list rather than Nothing.
    ''' </summary>
    Public Sub EcrireColonnesResultatCalcule(ByVal TypeResultat As Integer, ByVal Colonnes As List(Of ColonnesClassement))
        Select Case TypeResultat
            Case 0, 4, 6, 7 'masse,meilleur tour dans l'eau,meilleur tour %decoupe % a sec
                ColonnesFusionMT = Colonnes
            Case 1, 5 'nb tours 
                ColonnesFusionNT = Colonnes
            Case Else
                If ResultatCalculeFusion Then
                    ColonnesFusionPts = Colonnes
                Else
                    ColonnesChampionnat = Colonnes
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Appends to ColonnesFusionMT without clearing it; InitialisationTvTypeClassement calls it
    ''' only when the list is empty, and any other call adds a second set. Eight columns: picture,
    ''' position, number, name, two info fields, best lap and gap to first.
    ''' </summary>
    Public Sub CreerModeleFusionMeilleurTour()
        Dim MaColonne As ColonnesClassement

        MaColonne = New ColonnesClassement()
        ' Column names are what VerifierColonnesSupprimer compares with
        ' FormMain.ColonnesSupprimer; only this first column is in image mode.
        MaColonne.Nom = "Image"
        MaColonne.Largeur = 10
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = True
        ColonnesFusionMT.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Position"
        MaColonne.Largeur = 5
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        ColonnesFusionMT.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Numero"
        MaColonne.Largeur = 5
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        ColonnesFusionMT.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Nom"
        MaColonne.Largeur = 30
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        ColonnesFusionMT.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Info1"
        MaColonne.Largeur = 30
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        ColonnesFusionMT.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Info2"
        MaColonne.Largeur = 30
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        ColonnesFusionMT.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "MeilleurTour"
        MaColonne.Largeur = 20
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        ColonnesFusionMT.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Ecart1er"
        MaColonne.Largeur = 10
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        ColonnesFusionMT.Add(MaColonne)
    End Sub

    ''' <summary>
    ''' Same layout as the best-lap template except that MeilleurTour is replaced by NbTour and
    ''' TpsCumule, giving nine columns; it also appends without clearing.
    ''' </summary>
    Public Sub CreerModeleFusionNombreTour()
        Dim MaColonne As ColonnesClassement

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Image"
        MaColonne.Largeur = 10
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = True
        ColonnesFusionNT.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Position"
        MaColonne.Largeur = 5
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        ColonnesFusionNT.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Numero"
        MaColonne.Largeur = 5
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        ColonnesFusionNT.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Nom"
        MaColonne.Largeur = 30
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        ColonnesFusionNT.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Info1"
        MaColonne.Largeur = 30
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        ColonnesFusionNT.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Info2"
        MaColonne.Largeur = 30
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        ColonnesFusionNT.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "NbTour"
        MaColonne.Largeur = 5
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        ColonnesFusionNT.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "TpsCumule"
        MaColonne.Largeur = 20
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        ColonnesFusionNT.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Ecart1er"
        MaColonne.Largeur = 10
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        ColonnesFusionNT.Add(MaColonne)
    End Sub

    ''' <summary>
    ''' Eight columns, with Points taking the place of the best-lap column; appends to
    ''' ColonnesFusionPts only.
    ''' </summary>
    Public Sub CreerModeleFusionPoint()
        Dim MaColonne As ColonnesClassement

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Image"
        MaColonne.Largeur = 10
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = True
        ColonnesFusionPts.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Position"
        MaColonne.Largeur = 5
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        ColonnesFusionPts.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Numero"
        MaColonne.Largeur = 5
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        ColonnesFusionPts.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Nom"
        MaColonne.Largeur = 30
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        ColonnesFusionPts.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Info1"
        MaColonne.Largeur = 30
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        ColonnesFusionPts.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Info2"
        MaColonne.Largeur = 30
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        ColonnesFusionPts.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Points"
        MaColonne.Largeur = 5
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        ColonnesFusionPts.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Ecart1er"
        MaColonne.Largeur = 10
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        ColonnesFusionPts.Add(MaColonne)
    End Sub
    ''' <summary>
    ''' Same columns, widths and alignments as the points template, built as separate objects in
    ''' ColonnesChampionnat so the two layouts can be edited independently.
    ''' </summary>
    Public Sub CreerModeleChampionnat()
        Dim MaColonne As ColonnesClassement

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Image"
        MaColonne.Largeur = 10
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = True
        ColonnesChampionnat.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Position"
        MaColonne.Largeur = 5
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        ColonnesChampionnat.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Numero"
        MaColonne.Largeur = 5
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        ColonnesChampionnat.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Nom"
        MaColonne.Largeur = 30
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        ColonnesChampionnat.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Info1"
        MaColonne.Largeur = 30
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        ColonnesChampionnat.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Info2"
        MaColonne.Largeur = 30
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        ColonnesChampionnat.Add(MaColonne)


        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Points"
        MaColonne.Largeur = 5
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        ColonnesChampionnat.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Ecart1er"
        MaColonne.Largeur = 10
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        ColonnesChampionnat.Add(MaColonne)
    End Sub
End Class

''' <summary>
''' structure specifique pour un canal d'affichage
''' </summary>
<Serializable()> _
Public Class CanalClassement
    ''' <summary>
    ''' One display channel; its Colonnes start empty and are filled by CreerModeleParDefaut when
    ''' InitialisationTvTypeClassement finds the list empty.
    ''' </summary>
    Public Activer As Boolean = True
    Public Colonnes As New List(Of ColonnesClassement)
    Public AfficherClassementDeuxColonnes As Boolean = False
    Public AfficherPassages As Boolean = False

    Public AfficherMeilleursSecteurs As Boolean = False
    Public NombreLignes As Integer = 20
    Public PageDebut As Integer = 1
    Public PageFin As Integer = 1
    Public TempoPage1 As Integer = 20
    Public TempoPageAutre As Integer = 15

    Public AfficherResultatCalcule As Boolean = False

    Public AfficherPassageTour As Boolean = False
    Public PassageTour As Integer = 1

    Public ActiverTracking As Boolean = False
    Public LargeurCircuit As Integer = 80
    Public Zoom As Integer = 100

    'pour l'affichage des temps en seconde pour un classement au tour
    Public AfficherTempsSeconde As Boolean = False

    Public ActiverFiltreCategorie As Boolean = False
    Public FiltreCategorie As String = ""

    Public ActiverMessagesPage As Boolean = False
    Public LargeurMessagesPage As Integer = 80

    ''' <summary>
    ''' pour avoir l'image de tout
    ''' </summary>
    Public Function Clone() As CanalClassement
        ' Every other field is a Boolean, Integer or String, so the memberwise copy covers them;
        ' only Colonnes needs a new list of cloned columns.
        Dim MonCanalClassement As CanalClassement = DirectCast(Me.MemberwiseClone(), CanalClassement)

        MonCanalClassement.Colonnes = New List(Of ColonnesClassement)
        For Colonne As Integer = 0 To Me.Colonnes.Count - 1
            MonCanalClassement.Colonnes.Add(Me.Colonnes(Colonne).Clone)
        Next

        Return MonCanalClassement
    End Function

    Public Sub CreerModeleParDefaut(ByVal TypeClassement As Integer)
        ' MT and MT3 share the best-lap template, NT and Distance share the lap-count template;
        ' any other value adds no columns, leaving the channel empty.
        Select Case TypeClassement
            Case ParametresTvDossier.EnumTypeClassement.MT, ParametresTvDossier.EnumTypeClassement.MT3
                CreerModeleMeilleurTour()
            Case ParametresTvDossier.EnumTypeClassement.NT, ParametresTvDossier.EnumTypeClassement.Distance
                CreerModeleNombreTour()
        End Select

    End Sub

    ''' <summary>
    ''' Seven columns, without the Info1 and Info2 of the computed-result templates and ending with
    ''' TpsTour; appends without clearing.
    ''' </summary>
    Public Sub CreerModeleMeilleurTour()
        Dim MaColonne As ColonnesClassement

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Image"
        MaColonne.Largeur = 10
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = True
        Colonnes.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Position"
        MaColonne.Largeur = 5
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        Colonnes.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Numero"
        MaColonne.Largeur = 5
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        Colonnes.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Nom"
        MaColonne.Largeur = 30
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        Colonnes.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "MeilleurTour"
        MaColonne.Largeur = 20
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        Colonnes.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Ecart1er"
        MaColonne.Largeur = 10
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        Colonnes.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "TpsTour"
        MaColonne.Largeur = 20
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        Colonnes.Add(MaColonne)

    End Sub

    ''' <summary>
    ''' Eight columns: NbTour and TpsCumule take the place of MeilleurTour, and TpsTour still comes
    ''' last.
    ''' </summary>
    Public Sub CreerModeleNombreTour()
        Dim MaColonne As ColonnesClassement

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Image"
        MaColonne.Largeur = 10
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = True
        Colonnes.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Position"
        MaColonne.Largeur = 5
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        Colonnes.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Numero"
        MaColonne.Largeur = 5
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        Colonnes.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Nom"
        MaColonne.Largeur = 30
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        Colonnes.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "NbTour"
        MaColonne.Largeur = 5
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        Colonnes.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "TpsCumule"
        MaColonne.Largeur = 20
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        Colonnes.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "Ecart1er"
        MaColonne.Largeur = 10
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Gauche
        MaColonne.ModeImage = False
        Colonnes.Add(MaColonne)

        MaColonne = New ColonnesClassement()
        MaColonne.Nom = "TpsTour"
        MaColonne.Largeur = 20
        MaColonne.Alignement = ColonnesClassement.EnumAlignement.Droite
        MaColonne.ModeImage = False
        Colonnes.Add(MaColonne)
    End Sub

End Class

''' <summary>
''' Information par colonne utilise pour l'affichage de la grille de classement
''' </summary>
<Serializable()> _
Public Class ColonnesClassement
    'nom de la colonne a afficher
    Public Nom As String = ""
    'marge en caractere
    Public Largeur As Integer = 10
    'Alignment du texte gauche centre droite
    Public Alignement As EnumAlignement = EnumAlignement.Gauche
    'si ce n'est pas du texte mais une image
    Public ModeImage As Boolean = False

    ''' <summary>
    ''' Gauche has value 0 and is the field's default.
    ''' </summary>
    Enum EnumAlignement
        Gauche
        Centre
        Droite
    End Enum

    ''' <summary>
    ''' pour avoir l'image de tout
    ''' </summary>
    Public Function Clone() As ColonnesClassement
        ' All fields are a String, an Integer, an enum or a Boolean, so the memberwise copy is
        ' already independent of the source.
        Dim MonColonnesClassement As ColonnesClassement = DirectCast(Me.MemberwiseClone(), ColonnesClassement)

        Return MonColonnesClassement
    End Function
End Class

#End Region
