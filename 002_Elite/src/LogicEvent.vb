Imports System.IO
''' <summary>
''' Orders races chronologically by DateHeure, earliest first; races at the same instant fall back
''' to a case-insensitive comparison of NomCourse, so the order is stable regardless of letter case.
''' </summary>
Public Class CourseComparer
    Implements IComparer(Of Course)
    'Liste ascendante
    Public Function Compare(ByVal x As Course, ByVal y As Course) As Integer Implements System.Collections.Generic.IComparer(Of Course).Compare
        If x.DateHeure < y.DateHeure Then Return -1
        If x.DateHeure > y.DateHeure Then Return 1

        Return String.Compare(x.NomCourse, y.NomCourse, True)
    End Function
End Class
''' <summary>
''' Holds the file paths of the folder and race currently in use, persisted as RaceTiming.xml under
''' the data directory so they survive between runs.
''' </summary>
Public Class CourseEnCours
    Public FichierDossier As String = ""
    Public FichierCourse As String = ""
    ''' <summary>
    ''' Overwrites RaceTiming.xml with the current two paths; Lire reads the same file back.
    ''' </summary>
    Public Sub Ecrire()
        XmlSerialiser.Ecrire(Constantes.REPERTOIRE_DATA & "\RaceTiming.xml", Me)
    End Sub
    ''' <summary>
    ''' Never returns Nothing: when XmlSerialiser.Lire yields Nothing, a new instance with both
    ''' paths set to empty strings is returned instead.
    ''' </summary>
    Public Shared Function Lire() As CourseEnCours
        Dim ObjCour As CourseEnCours = XmlSerialiser.Lire(Constantes.REPERTOIRE_DATA & "\RaceTiming.xml", GetType(CourseEnCours))
        If ObjCour Is Nothing Then ObjCour = New CourseEnCours
        Return ObjCour
    End Function
End Class
''' <summary>
''' Supplies the colours a ProfessionalColorTable-based renderer uses for tool strip buttons: orange
''' when checked, red when pressed or for the selected border, orange-red when selected. Each
''' gradient begins and ends on the same colour, so the buttons show flat fills.
''' </summary>
Public Class CustomColorTable
    Inherits ProfessionalColorTable

    Public Overrides ReadOnly Property ButtonCheckedGradientBegin() As System.Drawing.Color
        Get
            Return Color.Orange
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCheckedGradientEnd() As System.Drawing.Color
        Get
            Return Color.Orange
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientBegin() As System.Drawing.Color
        Get
            Return Color.Red
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientEnd() As System.Drawing.Color
        Get
            Return Color.Red
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonSelectedGradientBegin() As System.Drawing.Color
        Get
            Return Color.OrangeRed
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientEnd() As System.Drawing.Color
        Get
            Return Color.OrangeRed
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedBorder() As System.Drawing.Color
        Get
            Return Color.Red
        End Get
    End Property

End Class
''' <summary>
''' Sorts folders by name, case-insensitively; folders with the same name are then ordered by the
''' number following "Folder" in their file name.
''' </summary>
Public Class DossierComparer
    Implements IComparer(Of Dossier)
    Public Function Compare(ByVal x As Dossier, ByVal y As Dossier) As Integer Implements System.Collections.Generic.IComparer(Of Dossier).Compare
        Dim NumDossier1, NumDossier2 As Integer
        ' The function name doubles as the result variable, so when the names differ this value is
        ' returned as is; when the numeric tie-break also finds equal numbers, the 0 set here is
        ' returned.
        Compare = String.Compare(x.NomDossier, y.NomDossier, True)
        If Compare = 0 Then
            ' The numeric part is parsed rather than compared as text, so Folder2 sorts before
            ' Folder10 (2 < 10), whereas a string comparison would put Folder10 first. If parsing
            ' fails, TryParse leaves the number at 0.
            Integer.TryParse(Path.GetFileNameWithoutExtension(x.PathFichier).Substring("Folder".Length), NumDossier1)
            Integer.TryParse(Path.GetFileNameWithoutExtension(y.PathFichier).Substring("Folder".Length), NumDossier2)
            If NumDossier1 < NumDossier2 Then Return -1
            If NumDossier1 > NumDossier2 Then Return 1
        End If
    End Function
End Class
''' <summary>
''' Snapshot of one folder together with its races, merges and competitor copies, saved as a named
''' XML template in the template directory and later replayed into an event.
''' </summary>
<Serializable()> Public Class DossierModele
    Public MonDossier As Dossier = Nothing
    Public MesCourses() As Course = Nothing
    Public MesFusions() As Fusion = Nothing
    Public MesCopies() As CopieConcurrent = Nothing

    ''' <summary>
    ''' Returns whatever XmlSerialiser.Lire yields for the template file; no fallback instance is
    ''' created here.
    ''' </summary>
    Public Shared Function LireDossierModele(ByVal NomModele As String) As DossierModele
        Return XmlSerialiser.Lire(Constantes.REPERTOIRE_MODELE_DOSSIER & "\" & NomModele & ".xml", GetType(DossierModele))
    End Function

    Public Sub EcrireDossierModele(ByVal NomModele As String)
        ' Cross-references must be rewritten to template-relative names such as Race1.xml before
        ' saving, otherwise the template would keep paths into the current event.
        UpdateFichierCourseDansFusionEtCopies()
        XmlSerialiser.Ecrire(Constantes.REPERTOIRE_MODELE_DOSSIER & "\" & NomModele & ".xml", Me)
    End Sub

    ''' <summary>
    ''' Recreates the template inside MonEvenement: a new folder, then its races, merges and copies,
    ''' each with a fresh file. Two parallel lists map template names (Race1.xml, Merge1.xml…) to
    ''' the newly created paths, by index, so references stored in merges and copies can be
    ''' redirected.
    ''' </summary>
    Public Sub AjouterModeleDossier(ByVal MonEvenement As Evenement)
        Dim i, j As Integer
        Dim NumeroDossier As Integer
        Dim decalageNbJours As Integer
        Dim FichiersSystemeBase As New List(Of String)
        Dim FichiersSystemeNouveau As New List(Of String)


        ' A new Guid keeps the copy distinct from the folder the template came from, so the same
        ' template can be applied several times.
        MonDossier.Id = Guid.NewGuid
        MonDossier.PathFichier = Dossier.CreerDossier(MonEvenement.Path, MonDossier)
        ' The folder number is read back from the created path and stamped on every race, merge
        ' and copy so they attach to this folder.
        NumeroDossier = Fichiers.ObtenirNumeroDossier(MonDossier.PathFichier)
        ' Shifts every race by the whole-day gap between the event start and the template's first
        ' race, which requires MesCourses to hold at least one race. Example: a gap of 10.25 days
        ' floors to 10, so each race moves 10 days later and keeps its time of day. A gap of -0.5
        ' floors to -1, moving races one day earlier.
        decalageNbJours = Math.Floor(MonEvenement.DateDebutEvenement.Subtract(MesCourses(0).DateHeure).TotalDays) 'Différence en jours entre la Date du 1er course du dossier inscrite dans le modèle et celle de la courses
        For i = 0 To MesCourses.Length - 1
            MesCourses(i).NumeroDossier = NumeroDossier
            MesCourses(i).DateHeure = MesCourses(i).DateHeure.AddDays(decalageNbJours)
            MesCourses(i).DateHeureGrille = MesCourses(i).DateHeureGrille.AddDays(decalageNbJours)
            MesCourses(i).Id = Guid.NewGuid
            MesCourses(i).PathFichier = Course.CreerCourse(MonEvenement.Path, MesCourses(i))
            ' The name is built from the position i + 1, matching the names written by
            ' UpdateFichierCourseDansFusionEtCopies, so the order of MesCourses must be the same
            ' as when the template was saved.
            FichiersSystemeBase.Add("Race" & (i + 1).ToString & ".xml")
            FichiersSystemeNouveau.Add(MesCourses(i).PathFichier)
        Next
        ' All merges are created before any reference is remapped, so a merge pointing to another
        ' merge (for example Merge2.xml) can be resolved even when the target comes later in the
        ' array.
        For i = 0 To MesFusions.Length - 1
            MesFusions(i).Id = Guid.Empty
            MesFusions(i).NumeroDossier = NumeroDossier
            MesFusions(i).PathFichier = Fusion.CreerFusion(MonEvenement.Path, MesFusions(i))
            FichiersSystemeBase.Add("Merge" & (i + 1).ToString & ".xml")
            FichiersSystemeNouveau.Add(MesFusions(i).PathFichier)
        Next
        ' References not found among the template names are left unchanged.
        For i = 0 To MesFusions.Length - 1
            For j = 0 To MesFusions(i).FichiersCourses.Length - 1
                Dim k As Integer
                k = FichiersSystemeBase.IndexOf(MesFusions(i).FichiersCourses(j))
                If k <> -1 Then
                    'Trouvé
                    MesFusions(i).FichiersCourses(j) = Fichiers.ObtenirRepertoireSousChaine(FichiersSystemeNouveau(CInt(k)), "Data")
                End If
            Next
            ' The merge is written a second time because its file already existed, created before
            ' its references were remapped.
            Fusion.EcrireParamFusion(MesFusions(i).PathFichier, MesFusions(i))
        Next
        ' Copies are remapped before their file is created, so a single write holds the final
        ' source and destination references.
        For i = 0 To MesCopies.Length - 1
            MesCopies(i).NumeroDossier = NumeroDossier
            For j = 0 To MesCopies(i).CoursesSource.Length - 1
                Dim k As Integer
                k = FichiersSystemeBase.IndexOf(MesCopies(i).CoursesSource(j))
                If k <> -1 Then
                    'Trouvé
                    MesCopies(i).CoursesSource(j) = Fichiers.ObtenirRepertoireSousChaine(FichiersSystemeNouveau(CInt(k)), "Data")
                End If
            Next
            For j = 0 To MesCopies(i).CoursesDestination.Length - 1
                Dim k As Integer
                k = FichiersSystemeBase.IndexOf(MesCopies(i).CoursesDestination(j))
                If k <> -1 Then
                    'Trouvé, on remplace la course par la nouvelle 
                    MesCopies(i).CoursesDestination(j) = Fichiers.ObtenirRepertoireSousChaine(FichiersSystemeNouveau(CInt(k)), "Data")
                End If
            Next
            MesCopies(i).PathFichier = CopieConcurrent.CreerCopieConcurrent(MonEvenement.Path, MesCopies(i))
        Next
    End Sub


    ''' <summary>
    ''' Si un modèle de dossier est sauvegardé, on met à jour l'emplacement des fichiers des courses susceptibles d'avoir bougées par rapport au dossier actuel
    ''' Sans cette mise à jour, une fusion associée à une course qui change de dossier dans le fichier de modèle pointe dans le vide
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateFichierCourseDansFusionEtCopies()
        Dim i As Integer
        Dim Index As Integer
        ' Builds two index-aligned lists: the current relative path of each race and merge, and
        ' the template name it will take (Race1.xml… then Merge1.xml…). Any reference in a merge
        ' or copy is replaced by the name at the same index.
        Dim FichiersSystemeActuel As New List(Of String)
        Dim FichiersSystemeNouveau As New List(Of String)
        Dim FichiersCourses As New List(Of String)
        Dim NomsCourses As New List(Of String)

        For i = 0 To MesCourses.Length - 1
            MesCourses(i).ResetParamCourse() 'Reset pour éviter que MesCourses(i).PathFichier ne soit détenu en mémoire, sinon ObtenirRepertoireSousChaine est faussé
            FichiersSystemeActuel.Add(Fichiers.ObtenirRepertoireSousChaine(MesCourses(i).PathFichier, "Data"))
            FichiersSystemeNouveau.Add("Race" & (i + 1).ToString & ".xml")
        Next
        For i = 0 To MesFusions.Length - 1
            FichiersSystemeActuel.Add(Fichiers.ObtenirRepertoireSousChaine(MesFusions(i).PathFichier, "Data"))
            FichiersSystemeNouveau.Add("Merge" & (i + 1).ToString & ".xml")
        Next
        For i = 0 To MesFusions.Length - 1
            FichiersCourses.Clear()
            FichiersCourses.AddRange(MesFusions(i).FichiersCourses)
            NomsCourses.Clear()
            NomsCourses.AddRange(MesFusions(i).NomsCourses)
            ' Walking backwards lets RemoveAt drop an entry without shifting the entries still to
            ' be visited.
            For Index = FichiersCourses.Count - 1 To 0 Step -1
                Dim k As Integer
                k = FichiersSystemeActuel.IndexOf(FichiersCourses(Index))
                If k <> -1 Then
                    'Trouvé, on remplace la course par la nouvelle 
                    FichiersCourses(Index) = FichiersSystemeNouveau(CInt(k))
                Else
                    ' A reference to a file outside this folder's races and merges has no template
                    ' name, so it is dropped. Example: a merge referring to the second race and to
                    ' a race of another folder keeps only Race2.xml.
                    FichiersCourses.RemoveAt(Index)
                    ' NomsCourses is trimmed at the same index so that names stay paired with
                    ' their files.
                    NomsCourses.RemoveAt(Index)
                End If
            Next
            MesFusions(i).FichiersCourses = FichiersCourses.ToArray
            MesFusions(i).NomsCourses = NomsCourses.ToArray
        Next
        ' Copies get the same remapping separately for their sources and destinations; only the
        ' file lists are pruned, since copies keep no parallel name list.
        For i = 0 To MesCopies.Length - 1
            FichiersCourses.Clear()
            FichiersCourses.AddRange(MesCopies(i).CoursesSource)
            For Index = FichiersCourses.Count - 1 To 0 Step -1
                Dim k As Integer
                k = FichiersSystemeActuel.IndexOf(FichiersCourses(Index))
                If k <> -1 Then
                    'Trouvé, on remplace la course par la nouvelle 
                    FichiersCourses(Index) = FichiersSystemeNouveau(CInt(k))
                Else
                    FichiersCourses.RemoveAt(Index)
                End If
            Next
            MesCopies(i).CoursesSource = FichiersCourses.ToArray

            FichiersCourses.Clear()
            FichiersCourses.AddRange(MesCopies(i).CoursesDestination)
            For Index = FichiersCourses.Count - 1 To 0 Step -1
                Dim k As Integer
                k = FichiersSystemeActuel.IndexOf(FichiersCourses(Index))
                If k <> -1 Then
                    'Trouvé, on remplace la course par la nouvelle 
                    FichiersCourses(Index) = FichiersSystemeNouveau(CInt(k))
                Else
                    FichiersCourses.RemoveAt(Index)
                End If
            Next
            MesCopies(i).CoursesDestination = FichiersCourses.ToArray
        Next
    End Sub

    ''' <summary>
    ''' Returns template names without extension, or Nothing (not an empty array) when the directory
    ''' is missing or holds no XML file, so callers must test for Nothing.
    ''' </summary>
    Public Shared Function GetListeModele() As String()
        Dim FilesName() As String
        If Directory.Exists(Constantes.REPERTOIRE_MODELE_DOSSIER) = True Then
            Dim i As Integer
            Dim Files() As String

            Files = Directory.GetFiles(Constantes.REPERTOIRE_MODELE_DOSSIER, "*.xml")
            If Files.Length = 0 Then Return Nothing
            ReDim FilesName(Files.Length - 1)
            For i = 0 To UBound(Files)
                FilesName(i) = Path.GetFileNameWithoutExtension(Files(i))
            Next
            Return FilesName
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Deleting a name with no matching file does nothing.
    ''' </summary>
    Public Shared Sub SupprimerModele(ByVal nomModele As String)
        Dim FullPath As String = Constantes.REPERTOIRE_MODELE_DOSSIER & "\" & nomModele & ".xml"
        If File.Exists(FullPath) = True Then
            File.Delete(FullPath)
        End If
    End Sub
End Class
''' <summary>
''' Countdown settings for a race. The public fields without XmlIgnore are persisted;
''' DemarrerDecompte and ProchainIdConcurrent are runtime-only.
''' </summary>
Public Class DecompteCourse
    Public ActiverDecomptePerso As Boolean
    Public DecomptePassageSortieStand As Integer
    Public DecompteSiPasPassageSortieStand As Integer
    Public DecomptePassagePiste As Integer
    <System.Xml.Serialization.XmlIgnore()> Public DemarrerDecompte As Integer
    <System.Xml.Serialization.XmlIgnore()> Public ProchainIdConcurrent As Guid
    Public DecomptePiste As Boolean
    Public PassageSortieStand As Boolean
    Public IndexConcurrent As Integer
    Public PasPassageSortieStand As Boolean

    ''' <summary>
    ''' XmlSerializer runs this parameterless constructor, so the ignored fields come back as 0 and
    ''' Guid.Empty after every load.
    ''' </summary>
    Public Sub New()
        ActiverDecomptePerso = False
        DecomptePassageSortieStand = 0
        DecompteSiPasPassageSortieStand = 0
        DecomptePassagePiste = 0
        DemarrerDecompte = 0
        ProchainIdConcurrent = Guid.Empty
        InitDecompteProgramme()
    End Sub
    ''' <summary>
    ''' Resets only the countdown progress flags and the competitor index, leaving the configured
    ''' countdown values untouched.
    ''' </summary>
    Public Sub InitDecompteProgramme()
        DecomptePiste = False
        PassageSortieStand = False
        PasPassageSortieStand = False
        IndexConcurrent = 0
    End Sub
    ''' <summary>
    ''' MemberwiseClone copies the fields; all of them are Boolean, Integer or Guid, so the clone
    ''' and the original can be changed independently.
    ''' </summary>
    Public Function Clone() As DecompteCourse
        Return MemberwiseClone()
    End Function
End Class
''' <summary>
''' Describes one event, stored as Event.xml inside its own directory under the data folder.
''' </summary>
<Serializable()> Public Class Evenement
    Public NomEvenement As String
    Public DateDebutEvenement As Date
    Public DateFinEvenement As Date
    Public ModeleDiscipline As Integer
    ''' <summary>
    ''' Not serialized: the directory is the identity of the event and is restored from wherever
    ''' Event.xml was read.
    ''' </summary>
    <Xml.Serialization.XmlIgnore> Public Path As String
    Public NumeroEpreuve As String

    ''' <summary>
    ''' The result variable is set directly from the read; Path is only filled when the read
    ''' returned an object.
    ''' </summary>
    Public Shared Function LireParamEvenement(ByVal RepertoireEvt As String) As Evenement
        LireParamEvenement = XmlSerialiser.Lire(RepertoireEvt & "\Event.xml", GetType(Evenement))
        If LireParamEvenement IsNot Nothing Then
            LireParamEvenement.Path = RepertoireEvt
        End If
    End Function

    Public Shared Sub EcrireParamEvenement(ByVal RepertoireEvt As String, ByVal MonEvt As Evenement)
        XmlSerialiser.Ecrire(RepertoireEvt & "\Event.xml", MonEvt)
    End Sub

    ''' <summary>
    ''' Scans the data directory for subfolders whose names start with Event, skipping any whose
    ''' Event.xml cannot be read, and returns them sorted with the most recent start date first.
    ''' </summary>
    Public Shared Function ObtenirTousEvenements(ByVal RepertoireData As String) As Evenement()
        Dim Rep() As String = Directory.GetDirectories(RepertoireData, "Event*")
        ' With no Event folders at all the result is Nothing; when folders exist but none can be
        ' read, an empty array is returned instead.
        If Rep.Length = 0 Then Return Nothing
        Dim i As Integer
        Dim Evt As Evenement
        Dim ListeEvt As New List(Of Evenement)
        For i = 0 To Rep.Length - 1
            Evt = LireParamEvenement(Rep(i))
            If Evt IsNot Nothing Then ListeEvt.Add(Evt)
        Next
        ListeEvt.Sort(New EvenementComparer)
        Return ListeEvt.ToArray()
    End Function
    ''' <summary>
    ''' Builds one top-level tree node per event, in the order given by ObtenirTousEvenements, with
    ''' the event directory in Tag so a selection leads back to its files.
    ''' </summary>
    Public Shared Function AfficherEvenements(ByVal RepertoireData As String) As TreeNode()
        Dim Liste() As Evenement = ObtenirTousEvenements(RepertoireData)
        If Liste Is Nothing Then Return Nothing
        Dim TreeLaunch(Liste.Length - 1) As TreeNode
        Dim i As Integer = 0
        Dim RepertoireEvt As Evenement
        For i = 0 To TreeLaunch.Length - 1
            RepertoireEvt = Liste(i)
            TreeLaunch(i) = New TreeNode(Liste(i).ToString)
            TreeLaunch(i).Tag = RepertoireEvt.Path
            TreeLaunch(i).ImageIndex = 1
            TreeLaunch(i).SelectedImageIndex = 1
            RepertoireEvt = Nothing
        Next
        Return TreeLaunch
    End Function
    Public Sub CreerEvenement()
        ' The Event prefix followed by a new Guid gives a unique directory that
        ' ObtenirTousEvenements will find with its Event* filter.
        Path = Constantes.REPERTOIRE_DATA & "\Event" & Guid.NewGuid.ToString
        Directory.CreateDirectory(Path)
    End Sub


    Public Overrides Function ToString() As String
        Return "[" & DateDebutEvenement.ToShortDateString & "] " & NomEvenement
    End Function
    ''' <summary>
    ''' Builds the tree for one event. TreeValue holds the top-level nodes, and NumDossier stores
    ''' the folder number of each at the same index, so Array.IndexOf on NumDossier gives the
    ''' TreeValue index where a race, merge or copy of that folder is attached. Items whose folder
    ''' number matches no entry are not shown.
    ''' </summary>
    Public Shared Function AfficherNoeudDossiers(ByVal pathEvt As String, ByVal AfficherBaseDonnees As Boolean, ByVal AfficherDossier As Boolean, ByVal AfficherCourse As Boolean, ByVal AfficherFusion As Boolean, ByVal AfficherCopieConcurrent As Boolean) As TreeNode()
        Dim i As Integer
        Dim j As Integer
        Dim NumDossier() As Integer = Nothing
        Dim TreeValue() As TreeNode = Nothing
        Dim Courses() As Course
        Dim DossiersTrouves() As Dossier = Nothing
        Dim Fusions() As Fusion
        Dim MonTreeNode As TreeNode
        Dim ValTree As TreeNode
        Dim ObjCopies() As CopieConcurrent
        Dim DossierTrouve As Dossier
        Dim NumeroDossier As Integer
        'Gestion du noeud base de données
        If AfficherBaseDonnees = True Then
            ' The database node, if requested, always occupies index 0.
            ReDim TreeValue(0)
            TreeValue(0) = New TreeNode(My.Resources.lang.BaseDonneesEpreuve)
            TreeValue(0).Tag = pathEvt & "\Event.xml"
            TreeValue(0).ImageIndex = 11
            TreeValue(0).SelectedImageIndex = 11
        End If
        DossiersTrouves = Dossier.ObtenirTousDossier(pathEvt)
        'Gestion du noeud dossier
        If AfficherDossier = True AndAlso DossiersTrouves IsNot Nothing Then
            If TreeValue Is Nothing Then
                ReDim TreeValue(DossiersTrouves.Length - 1)
                ReDim NumDossier(DossiersTrouves.Length - 1)
                i = 0
            Else
                ' One slot is added for the database node ahead of the folders; NumDossier is
                ' sized to match, and its first entry is given -1 so the indexes of the two arrays
                ' stay aligned.
                ReDim Preserve TreeValue(DossiersTrouves.Length)
                ReDim NumDossier(DossiersTrouves.Length)
                NumDossier(0) = -1
                i = 1
            End If

            For Each DossierTrouve In DossiersTrouves
                TreeValue(i) = New TreeNode(DossierTrouve.ToString)
                TreeValue(i).Tag = DossierTrouve.PathFichier
                TreeValue(i).ImageIndex = 0
                TreeValue(i).SelectedImageIndex = 0
                NumeroDossier = Fichiers.ObtenirNumeroDossier(DossierTrouve.PathFichier)
                NumDossier(i) = NumeroDossier
                i += 1
            Next
        End If
        'Gestion du noeud Course
        If AfficherCourse = True Then
            Courses = Course.ObtenirToutesCourses(pathEvt, -1)
            If Not Courses Is Nothing Then
                ' Without folder nodes, races become the top-level nodes themselves; this ReDim
                ' replaces TreeValue, so the database node is not kept in this mode.
                If AfficherDossier = False Then
                    ReDim TreeValue(Courses.Length - 1)
                End If
                For j = 0 To Courses.Length - 1
                    ' Finds the folder whose number matches the race so the flat label can read
                    ' "folder > race".
                    If AfficherDossier = False Then
                        DossierTrouve = Nothing
                        For Each DossierCourant As Dossier In DossiersTrouves
                            DossierTrouve = DossierCourant
                            If Fichiers.ObtenirNumeroDossier(DossierTrouve.PathFichier) = Courses(j).NumeroDossier Then
                                Exit For
                            End If
                        Next
                        MonTreeNode = New TreeNode(DossierTrouve.ToString & " > " & Courses(j).ToString)
                    Else
                        MonTreeNode = New TreeNode(Courses(j).ToString)
                    End If
                    MonTreeNode.Tag = Courses(j).PathFichier
                    ' The icon reflects the race status: 2 for upcoming, 3 for active, 4 for any
                    ' other status.
                    If Courses(j).StatutCourse = EStatutCourse.AVenir Then
                        MonTreeNode.ImageIndex = 2
                        MonTreeNode.SelectedImageIndex = 2
                    ElseIf Courses(j).StatutCourse = EStatutCourse.Active Then
                        MonTreeNode.ImageIndex = 3
                        MonTreeNode.SelectedImageIndex = 3
                    Else
                        MonTreeNode.ImageIndex = 4
                        MonTreeNode.SelectedImageIndex = 4
                    End If

                    If AfficherDossier = True Then
                        ' Array.IndexOf returns the position in NumDossier, which is also the
                        ' index of that folder's node in TreeValue.
                        NumeroDossier = Array.IndexOf(NumDossier, Courses(j).NumeroDossier)
                        If NumeroDossier <> -1 Then TreeValue(NumeroDossier).Nodes.Add(MonTreeNode)
                    Else
                        TreeValue(j) = MonTreeNode
                    End If
                Next
            End If
        End If

        If AfficherFusion = True Then
            'Gestion du noeud Fusion
            Fusions = Fusion.ObtenirToutesFusions(pathEvt, -1)
            If Not Fusions Is Nothing Then
                For j = 0 To Fusions.Length - 1
                    ValTree = New TreeNode(Fusions(j).ToString)
                    ValTree.Tag = Fusions(j).PathFichier
                    ValTree.ImageIndex = 5
                    ValTree.SelectedImageIndex = 5
                    ' Merges and copies are only nested under folder nodes; they never appear at
                    ' the top level.
                    NumeroDossier = Array.IndexOf(NumDossier, Fusions(j).NumeroDossier)
                    If NumeroDossier <> -1 Then TreeValue(NumeroDossier).Nodes.Add(ValTree)
                Next
            End If
        End If

        If AfficherCopieConcurrent = True Then
            'Gestion du noeud Copie Concurrent
            ObjCopies = CopieConcurrent.ObtenirToutesCopieConcurrents(pathEvt, -1)
            If Not ObjCopies Is Nothing Then
                For j = 0 To ObjCopies.Length - 1
                    ValTree = New TreeNode(ObjCopies(j).ToString)
                    ValTree.Tag = ObjCopies(j).PathFichier
                    ValTree.ImageIndex = 6
                    ValTree.SelectedImageIndex = 6
                    NumeroDossier = Array.IndexOf(NumDossier, ObjCopies(j).NumeroDossier)
                    If NumeroDossier <> -1 Then TreeValue(NumeroDossier).Nodes.Add(ValTree)
                Next
            End If
        End If
        ' May be Nothing when no node of any requested kind was produced.
        Return TreeValue
    End Function
End Class
''' <summary>
''' Orders events newest first, by start date; events starting at the same time are ordered by name,
''' case-insensitively.
''' </summary>
Public Class EvenementComparer
    Implements IComparer(Of Evenement)
    'Liste descendante par date
    Public Function Compare(ByVal x As Evenement, ByVal y As Evenement) As Integer Implements System.Collections.Generic.IComparer(Of Evenement).Compare
        ' The signs are inverted compared with CourseComparer, which is what produces the
        ' descending order.
        If x.DateDebutEvenement < y.DateDebutEvenement Then Return 1
        If x.DateDebutEvenement > y.DateDebutEvenement Then Return -1
        Return String.Compare(x.NomEvenement, y.NomEvenement, True)
    End Function
End Class
