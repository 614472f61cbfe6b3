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
        MaCourse.AutoriserMT1erTour = True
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
        ' Derrière un concurrent qui a moins de tours, l'écart n'est pas un nombre de tours négatif
        Assert.Equal(Constantes.VALEUR_NULL, MesConcurrents.dtConcurrents.FindById(MesConcurrents.RechercheIdConcurrentParTR(1)).Ecart1er)
    End Sub

    <Fact>
    Public Sub EcartsALaDistancePuisAuTemps()
        Dim MesConcurrents As Concurrents = Nothing
        Dim MaCourse As Course = CourseAvecTours(Constantes.TypeClassement.Distance, New Dictionary(Of String, Integer()) From {
            {"42", {70000, 70000}}, {"43", {60000, 60000, 60000}}, {"44", {55000, 55000, 55000}}, {"46", {60000, 60000, 60000}}}, MesConcurrents)
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Rows
            MonConcurrent.DistanceTour = If(MonConcurrent.Numero = "42", 1500, If(MonConcurrent.Numero = "43", 1000, 900))
            MonConcurrent.DistanceDepart = If(MonConcurrent.Numero = "43", 500, 0)
        Next

        Assert.Equal({"43", "42", "44", "46"}, ContexteElite.Classer(MaCourse, MesConcurrents))
        Dim Ecarts = MesConcurrents.dtConcurrents.Select("", "Position").Select(Function(r) CStr(r("Ecart1er")) & " " & CStr(r("EcartPrec"))).ToArray
        Assert.Equal({"- -", "+500 +500", "+800 +300", "+800 +15.000"}, Ecarts)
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
        ' Recalculé en gardant ses lignes : deux résultats chacun, pas quatre
        MonChampionnat.CalculClassement(False)

        Dim Resultat As New Concurrents(Fichiers.ObtenirFichierConcurrent(MonChampionnat.PathFichier))
        Dim Classement() As DataRow = Resultat.dtConcurrents.Select("", "Position")
        Assert.Equal({"1", "2"}, Classement.Select(Function(r) CStr(r("Numero"))).ToArray)
        Assert.Equal(45.0F, CSng(Classement(0)("TotalPoints")))
        Assert.Equal({2, 2}, Classement.Select(Function(r) CInt(r("NbStand"))))
    End Sub

    <Fact>
    Public Sub FusionAuMeilleurResultatPrendUneCourseEntiere()
        Dim Course1 As Concurrents = Nothing, Course2 As Concurrents = Nothing
        Dim Manche1 As Course = CourseAvecTours(Constantes.TypeClassement.NT, New Dictionary(Of String, Integer()) From {
            {"1", {121000}}, {"2", {89000, 89000}}, {"3", {90000, 90000}}}, Course1)
        ContexteElite.Classer(Manche1, Course1)
        ' Le 1 de la deuxième course est celui de la première (même Id)
        Dim Manche2 As Course = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.NT, {"1"}, Course2)
        Course2.dtConcurrents(0).Id = Course1.RechercheIdConcurrentParTR(1)
        Manche2.Compter1erTourComplet = True
        ContexteElite.AjouterPassage(Manche2, Course2, "1", 88000)
        ContexteElite.AjouterPassage(Manche2, Course2, "1", 176000)
        ContexteElite.Classer(Manche2, Course2)

        Dim MaFusion As New Fusion With {.NomFusion = "Meilleur", .TypeFusion = Fusion.TypeFusions.NT, .MethodeCalcul = Constantes.TypeCalcul.MeilleurResultat, .NumeroDossier = Fichiers.ObtenirNumeroDossier(MonDossier.PathFichier),
            .FichiersCourses = {Fichiers.ObtenirRepertoireSousChaine(Manche1.PathFichier, "Data"), Fichiers.ObtenirRepertoireSousChaine(Manche2.PathFichier, "Data")}, .NomsCourses = {"M1", "M2"}}
        Fusion.CreerFusion(MonEvenement.Path, MaFusion)
        MaFusion.CalculClassement()

        ' 2 tours en 2:56.000 (deuxième course), pas 2 tours en 2:01.000
        Dim Classement() As DataRow = New Concurrents(Fichiers.ObtenirFichierConcurrent(MaFusion.PathFichier)).dtConcurrents.Select("", "Position")
        Assert.Equal({"1", "2", "3"}, Classement.Select(Function(r) CStr(r("Numero"))).ToArray)
        Assert.Equal(176000, CInt(Classement(0)("TpsCumule")))
        Assert.Equal("+2.000", Classement(1)("Ecart1er"))
    End Sub

    <Fact>
    Public Sub NouvelleTableDePointsDonneLaPlaceAuStatut()
        Dim MesConcurrents As Concurrents = Nothing
        Dim MaCourse As Course = CourseAvecTours(Constantes.TypeClassement.NT, New Dictionary(Of String, Integer()) From {
            {"1", {50000}}, {"2", {55000}}, {"3", {60000}}, {"4", {65000}}}, MesConcurrents)
        ' Le 4e a le statut 1, que la table créée laisse vide
        MesConcurrents.dtConcurrents.FindById(MesConcurrents.RechercheIdConcurrentParTR(4)).Statut = 1
        MesConcurrents.Ecrire()
        ' La table 25/20/15/10/5 créée depuis le dialogue de la course devient celle de la course
        GestionTests.RepondreAuDialogue(Of FormTablePoints)(Sub(f)
                                                                Dim Nombres() As NumericUpDown = f.Controls.OfType(Of NumericUpDown).ToArray
                                                                Nombres(0).Value = 5
                                                                Nombres(2).Value = 5
                                                                f.Controls.OfType(Of TextBox).Single.Text = "Table"
                                                                f.Controls.OfType(Of Button).Single(Function(b) b.Text = Global.Elite.My.Resources.lang.Generer).PerformClick()
                                                            End Sub)
        Dim Resultat As Concurrents = ReglerEtRecalculer(MaCourse, Sub(f)
                                                                       f.TabCourse.SelectedTab = f.pagePoints
                                                                       f.btModifierPoints.PerformClick()
                                                                   End Sub)
        Assert.Equal("Table", Course.LireParamCourse(MaCourse.PathFichier).NomTablePoints)
        ' Il a les points de sa place
        Assert.Equal(10.0F, CSng(Resultat.dtConcurrents.Select("Numero='4'")(0)("Points")))
    End Sub

    <Fact>
    Public Sub EnduroClasseSurLeTotalDesSpeciales()
        ' Les spéciales 1 et 2 sont les tours 1 et 2 d'une course exportée par son poste
        Dim Speciales As Concurrents = Nothing, Inscrits As Concurrents = Nothing
        Dim CourseSpeciales As Course = CourseAvecTours(Constantes.TypeClassement.NT, New Dictionary(Of String, Integer()) From {
            {"11", {30000, 27000}}, {"33", {25000, 30000}}}, Speciales)
        ContexteElite.Classer(CourseSpeciales, Speciales)
        Dim RepertoireEnduro As String = Path.Combine(Path.GetDirectoryName(GetType(FormMain).Assembly.Location), "LiveEnduro")
        Directory.CreateDirectory(RepertoireEnduro)
        Assert.True(TransfertsFTP.ExporterCourseFichier(CourseSpeciales, Path.Combine(RepertoireEnduro, "ES.gz.tmp")))
        ' Les inscrits du live (catégorie A) sont ces concurrents, sans résultat
        Dim CourseInscrits As Course = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.NT, {"11", "33"}, Inscrits)
        For Each Inscrit As DataSetElite.ConcurentsRow In Inscrits.dtConcurrents.Rows
            Inscrit.Id = Speciales.RechercheIdConcurrentParTR(Inscrit.TR1)
        Next
        Inscrits.Ecrire()

        Dim MonLive As New LiveInternet With {.FichierConcurrent = CourseInscrits.PathFichier, .ListeImportCourseFTP = {
            New LiveInternet.ParamImportCourseFTP With {.FichierFTP = "ES.gz", .NumeroTour = 1, .NomManche = "ES1"},
            New LiveInternet.ParamImportCourseFTP With {.FichierFTP = "ES.gz", .NumeroTour = 2, .NomManche = "ES2"}}}
        Dim Classement() As DataSetElite.ConcurentsRow = MonLive.CalculerClassementEnduro()
        Directory.Delete(RepertoireEnduro, True)
        ' 33 en 55.000, 11 en 57.000
        Assert.Equal({"33", "11"}, Classement.Select(Function(c) c.Numero).ToArray)
        Assert.Equal("2.000", Classement(1).Ecart1er)
    End Sub

    ' Le 1 entre aux stands (chronomètre 0, canal 2) pendant son deuxième tour, son plus rapide
    Private Function CourseAvecStand(ByVal TypeClassement As Integer, ByRef MesConcurrents As Concurrents) As Course
        Dim MaCourse As Course = CourseAvecTours(TypeClassement, New Dictionary(Of String, Integer()) From {
            {"1", {60000, 50000, 58000}}, {"2", {57000, 57000, 57000}}}, MesConcurrents)
        MaCourse.UtiliserCanauxChronometrageDossier = False
        MaCourse.MesCanauxChronometrage.MonCanalChronometrage(2) = New CanalChronometrage(0, 2, False)
        ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "1", 100000, 2)
        Return MaCourse
    End Function

    <Fact>
    Public Sub TourPasseParLesStandsMeilleurTourSeulementSiAutorise()
        Dim MesConcurrents As Concurrents = Nothing
        Dim MaCourse As Course = CourseAvecStand(Constantes.TypeClassement.MT, MesConcurrents)
        Assert.Equal({"2", "1"}, ContexteElite.Classer(MaCourse, MesConcurrents))
        Assert.Equal(58000, MesConcurrents.dtConcurrents.FindById(MesConcurrents.RechercheIdConcurrentParTR(1)).MeilleurTour)

        Assert.Equal({"1", "2"}, Ordre(ReglerEtRecalculer(MaCourse, Sub(f) f.chkAutoriserMTboucleBox.Checked = True)))
    End Sub

    <Fact>
    Public Sub TourPasseParLesStandsNonCompteSiDemande()
        Dim MesConcurrents As Concurrents = Nothing
        Dim MaCourse As Course = CourseAvecStand(Constantes.TypeClassement.NT, MesConcurrents)
        Assert.Equal({"1", "2"}, ContexteElite.Classer(MaCourse, MesConcurrents))

        Dim Resultat As Concurrents = ReglerEtRecalculer(MaCourse, Sub(f) f.chkNePasComptabiliserTourPassageStand.Checked = True)
        Assert.Equal({"2", "1"}, Ordre(Resultat))
        Assert.Equal(2.0F, CSng(Resultat.dtConcurrents.Select("Numero='1'")(0)("NbTour")))
    End Sub

    <Fact>
    Public Sub EntreeAuxStandsApresLeDamierTermineLaCourseSiAutorise()
        Dim MesConcurrents As Concurrents = Nothing
        Dim MaCourse As Course = CourseAvecStand(Constantes.TypeClassement.NT, MesConcurrents)
        ' Damier à 150 s : le 1 (dernier passage sur la ligne à 168 s) entre aux stands à 160 s
        Dim Damier As New Passage With {.IdConcurrent = Guid.Empty, .Drapeau = Constantes.Drapeaux.Damier, .TR = -1, .TpsCumule = 150000, .Statut = Passages.Statut.Normal, .HeurePassage = Date.Now}
        Passages.EcrirePassageAjouter(Fichiers.ObtenirFichierPassage(MaCourse.PathFichier), Damier, False, MaCourse, MaCourse.MesCanauxChronometrage)
        ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "1", 160000, 2)
        ContexteElite.Classer(MaCourse, MesConcurrents)
        Assert.Equal(3.0F, MesConcurrents.dtConcurrents.FindById(MesConcurrents.RechercheIdConcurrentParTR(1)).NbTour)

        Dim Resultat As Concurrents = ReglerEtRecalculer(MaCourse, Sub(f) f.chkAutoriserDamierboucleBox.Checked = True)
        Assert.Equal(2.0F, CSng(Resultat.dtConcurrents.Select("Numero='1'")(0)("NbTour")))
    End Sub

    <Fact>
    Public Sub HoraireDeDepartIdentifieALaMinutePleine()
        Dim MesConcurrents As Concurrents = Nothing
        Dim MaCourse As Course = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.NT, {"1"}, MesConcurrents)
        ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "1", 36123456)
        ReglerEtRecalculer(MaCourse, Sub(f) f.chkDepartMinutePleine.Checked = True)
        Dim MaFenetre As FormMain = Global.Elite.My.MyProject.Forms.FormMain
        MaFenetre.tsmiChronoIdentificationDepart.PerformClick()
        Assert.Equal(New TimeSpan(10, 2, 0), CType(MaFenetre.ConcurrentsAfficher.dtConcurrents.Rows(0), DataSetElite.ConcurentsRow).HoraireDepart.TimeOfDay)
    End Sub

    ' La course enregistrée est réglée dans son dialogue (Course > Modifier de la vue chronométrage),
    ' puis Course > Recalculer ; rend les concurrents affichés.
    Private Function ReglerEtRecalculer(ByVal MaCourse As Course, ByVal Regler As Action(Of FormCourse)) As Concurrents
        Course.EcrireParamCourse(MaCourse.PathFichier, MaCourse)
        Dim MaFenetre As FormMain = Contexte.Demarrer(MonEvenement)
        MaFenetre.MenuGauche_BoutonClick(Constantes.FormActive.Chronometrage)
        MaFenetre.MenuGauche.tvCourse.SelectedNode = ContexteElite.TrouverNoeud(MaFenetre.MenuGauche.tvCourse.Nodes, MaCourse.PathFichier)
        Application.DoEvents()
        GestionTests.RepondreAuDialogue(Of FormCourse)(Regler)
        MaFenetre.tsmiChronoCourseModifier.PerformClick()
        MaFenetre.tsmiChronoCourseRecalculerClassement.PerformClick()
        Return MaFenetre.ConcurrentsAfficher
    End Function

    Private Shared Function Ordre(ByVal MesConcurrents As Concurrents) As String()
        Return MesConcurrents.dtConcurrents.Select("", "Position").Select(Function(r) CStr(r("Numero"))).ToArray
    End Function

    <Fact>
    Public Sub PremierTourPartielSansMeilleurTourSaufAutorise()
        Dim MesConcurrents As Concurrents = Nothing
        Dim MaCourse As Course = CourseAvecTours(Constantes.TypeClassement.MT, New Dictionary(Of String, Integer()) From {
            {"1", {10000, 62000}}, {"2", {12000, 61000}}, {"3", {15000, 60000}}}, MesConcurrents)
        Assert.Equal({"1", "2", "3"}, ContexteElite.Classer(MaCourse, MesConcurrents))

        Dim Resultat As Concurrents = ReglerEtRecalculer(MaCourse, Sub(f) f.chkAutoriserMT1erTour.Checked = False)
        Assert.Equal({"3", "2", "1"}, Ordre(Resultat))
        Assert.Equal(62000, Resultat.dtConcurrents.Select("Numero='1'")(0)("MeilleurTour"))
    End Sub

    <Fact>
    Public Sub TableDePointsSelonLaCategorie()
        TablePoints.EcrireTablePoints(Constantes.REPERTOIRE_POINTS & "\Course.xml", New TablePoints With {.Points = {25, 20, 15, 10}})
        TablePoints.EcrireTablePoints(Constantes.REPERTOIRE_POINTS & "\TableB.xml", New TablePoints With {.Points = {12, 9, 7, 5}})
        Dim MesConcurrents As Concurrents = Nothing
        Dim MaCourse As Course = CourseAvecTours(Constantes.TypeClassement.NT, New Dictionary(Of String, Integer()) From {
            {"1", {50000}}, {"2", {51000}}, {"3", {52000}}, {"4", {53000}}}, MesConcurrents)
        MaCourse.NomTablePoints = "Course"

        ' Les pairs sont de la catégorie B
        Dim Resultat As Concurrents = ReglerEtRecalculer(MaCourse, Sub(f) f.dgvTablePointsChamps.Rows.Add("Categorie", "B", "TableB"))
        Assert.Equal({25.0F, 9.0F, 15.0F, 5.0F}, Resultat.dtConcurrents.Select("", "Position").Select(Function(r) CSng(r("Points"))).ToArray)
    End Sub

    <Fact>
    Public Sub PassageSousLeTempsMinimumDUnTourIgnore()
        Dim MesConcurrents As Concurrents = Nothing
        Dim MaCourse As Course = CourseAvecTours(Constantes.TypeClassement.NT, New Dictionary(Of String, Integer()) From {
            {"1", {60000, 2000, 58000}}, {"2", {59000, 59000}}}, MesConcurrents)
        Assert.Equal({"1", "2"}, ContexteElite.Classer(MaCourse, MesConcurrents))

        Dim Resultat As Concurrents = ReglerEtRecalculer(MaCourse, Sub(f) f.mhTempsMin.Valeur = 30000)
        Assert.Equal({"2", "1"}, Ordre(Resultat))
        Assert.Equal(2.0F, CSng(Resultat.dtConcurrents.Select("Numero='1'")(0)("NbTour")))
    End Sub

    <Fact>
    Public Sub PelotonAuTempsDuPrecedentSousLEcartMax()
        Dim MesConcurrents As Concurrents = Nothing
        Dim MaCourse As Course = CourseAvecTours(Constantes.TypeClassement.NT, New Dictionary(Of String, Integer()) From {
            {"1", {100000}}, {"2", {100500}}, {"3", {101200}}, {"4", {105000}}}, MesConcurrents)

        Dim Resultat As Concurrents = ReglerEtRecalculer(MaCourse, Sub(f) f.numEcartMaxPeloton.Value = 1)
        Assert.Equal({100000, 100000, 100000, 105000}, Resultat.dtConcurrents.Select("", "Position").Select(Function(r) CInt(r("TotalTpsCumule"))).ToArray)
        Assert.Equal("+0", Resultat.dtConcurrents.Select("Numero='3'")(0)("Ecart1er"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Contexte.Dispose()
    End Sub
End Class
