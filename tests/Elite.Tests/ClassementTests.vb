Imports Elite

''' <summary>
''' Classements : des passages aux positions pour chaque type de classement, pénalités,
''' exigences, départage ; fusions et championnats.
''' </summary>
Public Class ClassementTests
    Implements IDisposable

    Private ReadOnly Contexte As New ContexteElite
    Private MonDossier As Dossier
    Private ReadOnly MonEvenement As Evenement

    Public Sub New()
        MonEvenement = Contexte.CreerEpreuve(MonDossier)
    End Sub

    ' Une course dont les tours des concurrents sont donnés (le premier passage compte un tour)
    Private Function CourseAvecTours(ByVal TypeClassement As Integer, ByVal Tours As Dictionary(Of String, Integer()), ByRef MesConcurrents As Concurrents) As Course
        Dim MaCourse As Course = Contexte.CreerCourse(MonEvenement, MonDossier, TypeClassement, Tours.Keys.ToArray, MesConcurrents)
        MaCourse.Compter1erTourComplet = True
        For Each Pilote As KeyValuePair(Of String, Integer()) In Tours
            Dim Temps As Integer = 0
            For Each TpsTour As Integer In Pilote.Value
                Temps += TpsTour
                ContexteElite.AjouterPassage(MaCourse, MesConcurrents, Pilote.Key, Temps)
            Next
        Next
        Return MaCourse
    End Function

    <Fact>
    Public Sub MeilleurTourAvecDepartageParLeDeuxiemeMeilleurTour()
        Dim MesConcurrents As Concurrents = Nothing
        Dim MaCourse As Course = CourseAvecTours(Constantes.TypeClassement.MT, New Dictionary(Of String, Integer()) From {
            {"1", {60000, 55000}}, {"2", {58000, 55000}}, {"3", {57000}}, {"4", {}}}, MesConcurrents)

        Assert.Equal({"2", "1", "3", "4"}, ContexteElite.Classer(MaCourse, MesConcurrents))
        Dim Premier As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.FindById(MesConcurrents.RechercheIdConcurrentParTR(2))
        Assert.Equal(55000, Premier.MeilleurTour)
        Assert.Equal(2, Premier.AuTour)
        Assert.Equal(58000, Premier.MeilleurTour2e)
        Assert.Equal(55000, MaCourse.MeilleurTour)
        Assert.Equal("+0", MesConcurrents.dtConcurrents.FindById(MesConcurrents.RechercheIdConcurrentParTR(1)).Ecart1er)
    End Sub

    <Fact>
    Public Sub ToursPuisTempsAvecPenalites()
        Dim MesConcurrents As Concurrents = Nothing
        Dim MaCourse As Course = CourseAvecTours(Constantes.TypeClassement.NT, New Dictionary(Of String, Integer()) From {
            {"1", {60000, 60000, 50000}}, {"2", {55000, 55000, 55000}}, {"3", {50000, 50000}}}, MesConcurrents)

        Assert.Equal({"2", "1", "3"}, ContexteElite.Classer(MaCourse, MesConcurrents))
        Assert.Equal(3.0F, MesConcurrents.dtConcurrents.FindById(MesConcurrents.RechercheIdConcurrentParTR(2)).NbTour)

        ' Une pénalité en temps fait passer le 2 derrière le 1
        MesConcurrents.dtConcurrents.FindById(MesConcurrents.RechercheIdConcurrentParTR(2)).PenaliteTpsCumule = 10000
        Assert.Equal({"1", "2", "3"}, ContexteElite.Classer(MaCourse, MesConcurrents))
        ' Une pénalité de position place le concurrent à cette position
        MesConcurrents.dtConcurrents.FindById(MesConcurrents.RechercheIdConcurrentParTR(3)).PenalitePosition = 1
        Assert.Equal({"3", "1", "2"}, ContexteElite.Classer(MaCourse, MesConcurrents))
    End Sub

    <Fact>
    Public Sub MoyenneDesMeilleursToursEtDistance()
        Dim MesConcurrents As Concurrents = Nothing
        Dim MaCourse As Course = CourseAvecTours(Constantes.TypeClassement.Moyenne3MT, New Dictionary(Of String, Integer()) From {
            {"1", {60000, 50000, 70000, 90000}}, {"2", {55000, 56000, 57000}}}, MesConcurrents)
        Assert.Equal({"2", "1"}, ContexteElite.Classer(MaCourse, MesConcurrents))
        Assert.Equal(60000, MesConcurrents.dtConcurrents.FindById(MesConcurrents.RechercheIdConcurrentParTR(1)).MoyenneMeilleurTour)

        Dim Distances As Concurrents = Nothing
        Dim CourseDistance As Course = CourseAvecTours(Constantes.TypeClassement.Distance, New Dictionary(Of String, Integer()) From {
            {"1", {50000, 50000, 50000}}, {"2", {60000, 60000, 60000, 60000}}}, Distances)
        For Each MonConcurrent As DataSetElite.ConcurentsRow In Distances.dtConcurrents.Rows
            MonConcurrent.DistanceTour = 1000
        Next
        Assert.Equal({"2", "1"}, ContexteElite.Classer(CourseDistance, Distances))
        Assert.Equal(4000.0F, Distances.dtConcurrents.FindById(Distances.RechercheIdConcurrentParTR(2)).DistanceParcourue)
    End Sub

    <Fact>
    Public Sub ExigencesDonnentLeurStatutALaCourseTermineeEtSAnnulent()
        Dim MesConcurrents As Concurrents = Nothing
        Dim MaCourse As Course = CourseAvecTours(Constantes.TypeClassement.NT, New Dictionary(Of String, Integer()) From {
            {"1", {50000, 50000, 50000, 50000}}, {"2", {60000, 60000, 60000}}, {"3", {50000}}}, MesConcurrents)
        MaCourse.StatutCourse = Constantes.StatutCourse.Terminee
        MaCourse.Exigence2 = 1
        MaCourse.Param1 = 50
        MaCourse.Statut2 = 3

        Assert.Equal({"1", "2", "3"}, ContexteElite.Classer(MaCourse, MesConcurrents))
        Dim Trois As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.FindById(MesConcurrents.RechercheIdConcurrentParTR(3))
        Assert.Equal(CShort(3), Trois.Statut)
        Assert.Equal(CShort(0), MesConcurrents.dtConcurrents.FindById(MesConcurrents.RechercheIdConcurrentParTR(2)).Statut)

        MaCourse.AnnulerExigences(MesConcurrents)
        Assert.Equal(CShort(0), Trois.Statut)
    End Sub

    <Fact>
    Public Sub FusionDePointsDeDeuxCourses()
        Dim Course1 As Concurrents = Nothing, Course2 As Concurrents = Nothing
        Dim Fichier1 As String = Contexte.CreerCourse(MonEvenement, MonDossier, 0, {"1", "2"}, Course1).PathFichier
        Dim Fichier2 As String = Contexte.CreerCourse(MonEvenement, MonDossier, 0, {"1", "2"}, Course2).PathFichier
        ' Les deux courses ont les mêmes concurrents (même Id)
        Course2.dtConcurrents.Clear()
        For Each MonConcurrent As DataSetElite.ConcurentsRow In Course1.dtConcurrents.Rows
            Course2.dtConcurrents.ImportRow(MonConcurrent)
        Next
        Course1.dtConcurrents.FindById(Course1.RechercheIdConcurrentParTR(1)).TotalPoints = 25
        Course1.dtConcurrents.FindById(Course1.RechercheIdConcurrentParTR(2)).TotalPoints = 20
        Course2.dtConcurrents.FindById(Course1.RechercheIdConcurrentParTR(1)).TotalPoints = 10
        Course2.dtConcurrents.FindById(Course1.RechercheIdConcurrentParTR(2)).TotalPoints = 25
        Course1.Ecrire()
        Course2.Ecrire()

        Dim MaFusion As New Fusion With {.NomFusion = "Points", .TypeFusion = Fusion.TypeFusions.Points, .NumeroDossier = Fichiers.ObtenirNumeroDossier(MonDossier.PathFichier),
            .FichiersCourses = {Fichiers.ObtenirRepertoireSousChaine(Fichier1, "Data"), Fichiers.ObtenirRepertoireSousChaine(Fichier2, "Data")}, .NomsCourses = {"M1", "M2"}}
        Fusion.CreerFusion(MonEvenement.Path, MaFusion)
        MaFusion.CalculClassement()

        Dim Resultat As New Concurrents(Fichiers.ObtenirFichierConcurrent(MaFusion.PathFichier))
        Dim Classement() As DataRow = Resultat.dtConcurrents.Select("", "Position")
        Assert.Equal({"2", "1"}, Classement.Select(Function(r) CStr(r("Numero"))).ToArray)
        Assert.Equal(45.0F, CSng(Classement(0)("Points")))
        Assert.Equal("10", Classement(1)("Info2"))
    End Sub

    <Fact>
    Public Sub ChampionnatDeDeuxManches()
        Global.Elite.My.MyProject.Forms.FormMain.MesIntitulesChamps = New IntituleChamps("en")
        Dim Course1 As Concurrents = Nothing, Course2 As Concurrents = Nothing
        Dim Fichier1 As String = Contexte.CreerCourse(MonEvenement, MonDossier, 0, {"1", "2"}, Course1).PathFichier
        Dim Fichier2 As String = Contexte.CreerCourse(MonEvenement, MonDossier, 0, {"1", "2"}, Course2).PathFichier
        Course2.dtConcurrents.Clear()
        For Each MonConcurrent As DataSetElite.ConcurentsRow In Course1.dtConcurrents.Rows
            Course2.dtConcurrents.ImportRow(MonConcurrent)
        Next
        For Each Manche As Concurrents In {Course1, Course2}
            For Each MonConcurrent As DataSetElite.ConcurentsRow In Manche.dtConcurrents.Rows
                MonConcurrent.Points = If(MonConcurrent.Numero = "1", If(Manche Is Course1, 25, 20), If(Manche Is Course1, 20, 16))
                MonConcurrent.TotalPoints = MonConcurrent.Points
                MonConcurrent.Position = If(MonConcurrent.Numero = "1", 1, 2)
            Next
            Manche.Ecrire()
        Next

        Dim MonChampionnat As New FusionChampionnat With {.NomChampionnat = "Championnat",
            .FichiersCourses = {Fichiers.ObtenirRepertoireSousChaine(Fichier1, "Data"), Fichiers.ObtenirRepertoireSousChaine(Fichier2, "Data")}, .NomsCourses = {"M1", "M2"}, .TitreCourses = {"M1", "M2"}}
        MonChampionnat.PathFichier = FusionChampionnat.CreerChampionnat(MonChampionnat)
        MonChampionnat.CollecterManches()
        MonChampionnat.CalculClassement(True)

        Dim Resultat As New Concurrents(Fichiers.ObtenirFichierConcurrent(MonChampionnat.PathFichier))
        Dim Classement() As DataRow = Resultat.dtConcurrents.Select("", "Position")
        Assert.Equal({"1", "2"}, Classement.Select(Function(r) CStr(r("Numero"))).ToArray)
        Assert.Equal(45.0F, CSng(Classement(0)("TotalPoints")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Contexte.Dispose()
    End Sub
End Class
