Imports System.IO
Imports System.Xml.Serialization
''' <summary>
''' Course d'un dossier (Race&lt;N&gt;.xml dans le répertoire de l'événement) : ses paramètres de
''' classement, d'arrivée et d'exigences, et son état de chronométrage (statut, drapeaux, temps,
''' meilleurs temps), enregistré avec elle pour que les postes en réseau le voient.
''' </summary>
<Serializable()> Public Class Course
    ' Statut d'une course : mêmes valeurs que Constantes.StatutCourse
    Public Enum EnumStatutCourse
        Attente = Constantes.StatutCourse.Pret
        EnCours = Constantes.StatutCourse.EnCours
        [Stop] = Constantes.StatutCourse.Terminee
    End Enum
    ' Types de classement (champ TypeClassement) sous d'autres noms
    Public Enum EnumTypeClassement
        MeilleurTour = Constantes.TypeClassement.MT
        Temps = Constantes.TypeClassement.NT
        ScratchSansDepart = Constantes.TypeClassement.Moyenne3MT
    End Enum
    ' Types de course (champ TypeCourse)
    Public Enum EnumTypeCourse
        EnduranceReelle = Constantes.TypeCourse.ModuleEnduro
    End Enum
    ''' <summary>
    ''' Parcours et Manche sont des valeurs de TypeCourse ; les quatre autres sont les types de
    ''' classement des courses (TypeClassement) qui ont leur modèle de panneau.
    ''' </summary>
    Public Enum ModeCourse
        GrilleDepart = Constantes.TypeClassement.MT
        IndexSlalom = Constantes.TypeClassement.NT
        StartList = Constantes.TypeClassement.Moyenne3MT
        Distance = Constantes.TypeClassement.Distance
        Parcours = 1
        Manche = 2
    End Enum

    ' Résultat affiché par la grille de départ : mêmes valeurs que les types de classement
    Public Const ClassementParMeilleurTour As Integer = 0
    Public Const ClassementParTempsCumule As Integer = 1
    Public Const ClassementParPoint As Integer = 2
    Public Const ClassementCTLR As Integer = 3
    Public Const ClassementParMoyenneMeilleurTout As Integer = 4
    Public Const ClassementParDistanceParcourue As Integer = 5

    'Identification
    Public Id As Guid = Guid.Empty
    Public NomCourse As String = ""
    Public NomsCourses() As String = Nothing
    Public NumeroDossier As Integer = -1
    Public DateHeure As Date = Date.Now
    Public DateHeureGrille As Date = Date.Now
    Public Meteo As Integer = 0
    <XmlIgnore()> Public PathFichier As String

    'Classement
    Public TypeClassement As Integer = Constantes.TypeClassement.MT
    Public TypeCourse As Integer = Constantes.TypeCourse.Normal
    Public PrecisionTemps As ConversionHeure.PrecisionTemps = ConversionHeure.PrecisionTemps.Millieme
    Public MAC3 As Boolean = False
    Public UnSeulTourChronometre As Boolean = False
    Public BoucleJokerAnnuleTour As Boolean = False
    Public Compter1erTourComplet As Boolean = False
    Public CompterInterCommeTour As Boolean = False
    Public MultiPiloteSyvivex As Boolean = False
    Public AutoriserDamierSiBOX As Boolean = False
    Public BoucleDepart As Integer = 1
    Public UtiliserCanauxChronometrageDossier As Boolean = True
    Public MesCanauxChronometrage As New CanauxChronometrage

    'Arrivée et départ
    Public ArriveeAuto As Integer = Constantes.ArriveeAuto.Manuel
    Public ArriveeTours As Integer = 0
    ''' <summary>
    ''' En millisecondes.
    ''' </summary>
    Public ArriveeTemps As Integer = 0
    Public DepartDecale As Boolean = False
    Public ResetTempsCourseStop As Boolean = False
    Public EnvoiHeurePC As Boolean = False
    Public DecompteCourse As New DecompteCourse

    'Exigences, appliquées au classement de la course terminée
    Public Exigence1 As Boolean = False
    Public Statut1 As Short = Constantes.StatutConcurrent.Normal
    ''' <summary>
    ''' 0 aucune, 1 un nombre de tours d'au moins Param1 % de celui du premier, 2 un meilleur tour
    ''' d'au plus Param1 % de plus que celui du premier, 3 un meilleur tour d'au plus
    ''' MeilleurTourExigence.
    ''' </summary>
    Public Exigence2 As Integer = 0
    Public Statut2 As Short = Constantes.StatutConcurrent.Normal
    Public Exigence1erCategorie As Boolean = False
    Public Param1 As Integer = 0
    Public MeilleurTourExigence As Integer = Constantes.TEMPS_MAX

    'Etat du chronométrage
    Public StatutCourse As Integer = Constantes.StatutCourse.Pret
    Public DrapeauCourse As Byte = Constantes.Drapeaux.Vert
    Public DrapeauSecteur(Constantes.NB_CHAMPS_INTER - 1) As Byte
    Public DateHeureDrapeauVert As Date = Nothing
    Public DateHeureDepartPC As Date = Nothing
    ''' <summary>
    ''' Temps de course, temps passé sous drapeau rouge et décompte en cours, en millisecondes.
    ''' </summary>
    Public TempsCourse As Integer = 0
    Public TempsDrapeauRouge As Integer = 0
    Public TempsDecomptePerso As Integer = 0
    Public ToursCourse As Integer = 0
    Public ToursCourseDepuisFinTemps As Integer = 0
    Public MeilleurTour As Integer = Constantes.TEMPS_MAX
    Public MeilleurInter(Constantes.NB_CHAMPS_INTER - 1) As Integer

    Public Sub New()
        ResetMeilleurTour()
    End Sub

    ''' <summary>
    ''' Returns Nothing when the file is missing or unreadable; PathFichier is set from the file.
    ''' </summary>
    Public Shared Function LireParamCourse(ByVal fichier As String) As Course
        Dim MaCourse As Course = XmlSerialiser.Lire(fichier, GetType(Course))
        If Not MaCourse Is Nothing Then MaCourse.PathFichier = fichier
        Return MaCourse
    End Function

    Public Shared Sub EcrireParamCourse(ByVal fichier As String, ByVal MaCourse As Course)
        XmlSerialiser.Ecrire(fichier, MaCourse)
    End Sub

    ''' <summary>
    ''' Writes the race under the next free Race number of the event and returns its file.
    ''' </summary>
    Public Shared Function CreerCourse(ByVal RepertoireEvenement As String, ByVal MaCourse As Course) As String
        If MaCourse.Id = Guid.Empty Then MaCourse.Id = Guid.NewGuid
        Dim fichier As String = Fichiers.ObtenirFichierSuivant(RepertoireEvenement, Constantes.NOM_FICHIER_COURSE)
        EcrireParamCourse(fichier, MaCourse)
        MaCourse.PathFichier = fichier
        Return fichier
    End Function

    ''' <summary>
    ''' Races of one folder (NumeroDossier -1 for all), sorted by CourseComparer; Nothing when
    ''' there is none.
    ''' </summary>
    Public Shared Function ObtenirToutesCourses(ByVal RepertoireEvenement As String, ByVal NumeroDossier As Integer) As Course()
        Dim MesCourses As New List(Of Course)
        Dim MaCourse As Course
        For Each fichier As String In Directory.GetFiles(RepertoireEvenement, Constantes.NOM_FICHIER_COURSE & "*.xml")
            MaCourse = LireParamCourse(fichier)
            If Not MaCourse Is Nothing AndAlso (NumeroDossier = -1 OrElse MaCourse.NumeroDossier = NumeroDossier) Then MesCourses.Add(MaCourse)
        Next
        If MesCourses.Count = 0 Then Return Nothing
        MesCourses.Sort(New CourseComparer)
        Return MesCourses.ToArray
    End Function

    ''' <summary>
    ''' Remet la course dans l'état d'une course pas encore chronométrée ; ses paramètres restent.
    ''' </summary>
    Public Sub ResetParamCourse()
        StatutCourse = Constantes.StatutCourse.Pret
        DrapeauCourse = Constantes.Drapeaux.Vert
        Array.Clear(DrapeauSecteur, 0, DrapeauSecteur.Length)
        DateHeureDrapeauVert = Nothing
        DateHeureDepartPC = Nothing
        TempsCourse = 0
        TempsDrapeauRouge = 0
        TempsDecomptePerso = 0
        ToursCourse = 0
        ToursCourseDepuisFinTemps = 0
        DecompteCourse.InitDecompteProgramme()
        ResetMeilleurTour()
    End Sub

    Public Sub ResetMeilleurTour()
        MeilleurTour = Constantes.TEMPS_MAX
        For i As Integer = 0 To MeilleurInter.Length - 1
            MeilleurInter(i) = Constantes.TEMPS_MAX
        Next
    End Sub

    ''' <summary>
    ''' Retire les statuts que les exigences ont donnés : un statut mis à la main reste.
    ''' </summary>
    Public Sub AnnulerExigences(ByVal MesConcurrents As Concurrents)
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Rows
            If Not MonConcurrent.StatutManuel AndAlso MonConcurrent.Statut <> Constantes.StatutConcurrent.Normal AndAlso
               ((Exigence1 AndAlso MonConcurrent.Statut = Statut1) OrElse (Exigence2 <> 0 AndAlso MonConcurrent.Statut = Statut2)) Then
                MonConcurrent.Statut = Constantes.StatutConcurrent.Normal
            End If
        Next
    End Sub

    ''' <summary>
    ''' Temps de course sans le temps passé sous drapeau rouge, en millisecondes.
    ''' </summary>
    Public Function ObtenirTempsCourseDrapeauRouge() As Integer
        Return TempsCourse - TempsDrapeauRouge
    End Function

    ''' <summary>
    ''' Temps de course dans l'échelle des chronomètres : le temps depuis le départ, ou l'heure du
    ''' jour quand les chronomètres donnent l'heure (ResetTempsCourseStop).
    ''' </summary>
    Public ReadOnly Property ObtenirTempsCourseFormatDecodeur As Integer
        Get
            If ResetTempsCourseStop Then
                Return CInt(Math.Floor(DateHeureDrapeauVert.TimeOfDay.TotalMilliseconds)) + TempsCourse
            End If
            Return TempsCourse
        End Get
    End Property

    ''' <summary>
    ''' Texte de l'exigence de course (Exigence2), comparée au premier de la catégorie donnée
    ''' quand Exigence1erCategorie est coché.
    ''' </summary>
    Public Function ObtenirExigenceTexte(ByVal Categorie As String) As String
        Dim Premier As String = "1"
        If Exigence1erCategorie AndAlso Categorie <> "" Then Premier &= " " & Categorie
        Select Case Exigence2
            Case 1
                Return FormMain.MesIntitulesChamps("NbTour") & " >= " & Param1 & " % (" & Premier & ")"
            Case 2
                Return FormMain.MesIntitulesChamps("MeilleurTour") & " <= " & (100 + Param1) & " % (" & Premier & ")"
            Case 3
                Return FormMain.MesIntitulesChamps("MeilleurTour") & " <= " & ConversionHeure.FromMillseconde(MeilleurTourExigence, ConversionHeure.AfficherFormat.SansLesZeros, PrecisionTemps)
            Case Else
                Return ""
        End Select
    End Function

    Public Overrides Function ToString() As String
        Return NomCourse
    End Function
End Class
