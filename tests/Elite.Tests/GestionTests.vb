Imports Elite

''' <summary>
''' Les travaux de la vue gestion, par les menus de FormMain sur le noeud choisi.
''' </summary>
Public Class GestionTests
    Implements IDisposable

    Private ReadOnly Contexte As New ContexteElite
    Private MonDossier As Dossier
    Private ReadOnly MonEvenement As Evenement
    Private MesConcurrents As Concurrents
    Private ReadOnly MaCourse As Course

    Public Sub New()
        MonEvenement = Contexte.CreerEpreuve(MonDossier)
        MaCourse = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.NT, {"1", "2"}, MesConcurrents)
        ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "1", 60000)
        ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "2", 65000)
        ContexteElite.Classer(MaCourse, MesConcurrents)
    End Sub

    Private Function Ouvrir(ByVal TexteNoeud As String) As FormMain
        Dim MaFenetre As FormMain = Contexte.Demarrer(MonEvenement)
        Dim NoeudDossier As TreeNode = MaFenetre.MenuGauche.tvCourse.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Dossier")
        MaFenetre.MenuGauche.tvCourse.SelectedNode = If(TexteNoeud = "Dossier", NoeudDossier, NoeudDossier.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = TexteNoeud))
        Application.DoEvents()
        Return MaFenetre
    End Function

    Private ReadOnly Property NumeroDossier As Integer
        Get
            Return Fichiers.ObtenirNumeroDossier(MonDossier.PathFichier)
        End Get
    End Property

    <Fact>
    Public Sub CourseCopieeAvecSesPassagesPuisSupprimee()
        Dim MaFenetre As FormMain = Ouvrir(MaCourse.NomCourse)
        MaFenetre.tsmiGestionCoursePassageCopier.PerformClick()

        Dim Copie As String = MaFenetre.GestionDernierNoeud
        Assert.Equal(2, Course.ObtenirToutesCourses(MonEvenement.Path, NumeroDossier).Length)
        Assert.Equal(File.ReadAllBytes(Fichiers.ObtenirFichierPassage(MaCourse.PathFichier)), File.ReadAllBytes(Fichiers.ObtenirFichierPassage(Copie)))
        Assert.Equal(MesConcurrents.dtConcurrents.Select("", "Numero").Select(Function(r) r("Id")), New Concurrents(Fichiers.ObtenirFichierConcurrent(Copie)).dtConcurrents.Select("", "Numero").Select(Function(r) r("Id")))

        MaFenetre.SupprimerNoeudGestion(False)
        Assert.False(File.Exists(Copie))
        Assert.False(File.Exists(Fichiers.ObtenirFichierPassage(Copie)))
        Assert.Equal(MaCourse.NomCourse, Course.ObtenirToutesCourses(MonEvenement.Path, NumeroDossier).Single.NomCourse)
    End Sub

    <Fact>
    Public Sub DossierSupprimeAvecSesCourses()
        Dim MaFenetre As FormMain = Ouvrir("Dossier")
        MaFenetre.SupprimerNoeudGestion(True)
        Assert.Null(Dossier.ObtenirTousDossier(MonEvenement.Path))
        Assert.Null(Course.ObtenirToutesCourses(MonEvenement.Path, -1))
        Assert.False(File.Exists(Fichiers.ObtenirFichierConcurrent(MaCourse.PathFichier)))
    End Sub

    <Fact>
    Public Sub FusionRecalculeeEtCopieExecuteeDepuisLeMenu()
        Dim Destination As Concurrents = Nothing
        Dim CourseDestination As Course = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.NT, {}, Destination)
        Fusion.CreerFusion(MonEvenement.Path, New Fusion With {.NomFusion = "Cumul", .TypeFusion = Fusion.TypeFusions.NT, .NumeroDossier = NumeroDossier,
            .FichiersCourses = {Fichiers.ObtenirRepertoireSousChaine(MaCourse.PathFichier, "Data")}, .NomsCourses = {"M1"}})
        CopieConcurrent.CreerCopieConcurrent(MonEvenement.Path, New CopieConcurrent With {.NomCopie = "Finale", .NumeroDossier = NumeroDossier, .TypeClassement = WsElite.TypeCopie.Tour,
            .CoursesSource = {Fichiers.ObtenirRepertoireSousChaine(MaCourse.PathFichier, "Data")}, .CoursesDestination = {Fichiers.ObtenirRepertoireSousChaine(CourseDestination.PathFichier, "Data")}})

        Dim MaFenetre As FormMain = Ouvrir("Cumul")
        MaFenetre.tsmiGestionFusionRecalculer.PerformClick()
        Assert.Equal({"1", "2"}, MaFenetre.ConcurrentsAfficher.dtConcurrents.Select("", "Position").Select(Function(r) CStr(r("Numero"))))

        MaFenetre.MenuGauche.tvCourse.SelectedNode = MaFenetre.MenuGauche.tvCourse.SelectedNode.Parent.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Finale")
        Application.DoEvents()
        MaFenetre.tsmiGestionCopieConcurrentExecuter.PerformClick()
        Assert.Equal(2, New Concurrents(Fichiers.ObtenirFichierConcurrent(CourseDestination.PathFichier)).dtConcurrents.Count)
    End Sub

    <Fact>
    Public Sub EpreuveExporteePuisImportee()
        Dim MaFenetre As FormMain = Ouvrir("Dossier")
        Dim FichierArchive As String = Path.Combine(Contexte.Racine, "Epreuve.arc")
        MaFenetre.ExporterEvenement(FichierArchive)
        Directory.Delete(MonEvenement.Path, True)

        MaFenetre.ImporterEvenement(FichierArchive)
        Assert.Equal("Epreuve", MaFenetre.MonEvenementOuvert.NomEvenement)
        Assert.Equal(MaCourse.NomCourse, Course.ObtenirToutesCourses(MonEvenement.Path, NumeroDossier).Single.NomCourse)
        Assert.Equal(2, New Concurrents(Fichiers.ObtenirFichierConcurrent(MaCourse.PathFichier)).dtConcurrents.Count)
    End Sub

    <Fact>
    Public Sub EpreuveCreeeParametreeEtOuverte()
        Assert.Null(FormEvenement.CreerNouvelEvenement(" ", Date.Today, Date.Today, -1))
        Dim Nouvelle As Evenement = FormEvenement.CreerNouvelEvenement("Nouvelle", Date.Today, Date.Today.AddDays(1), -1)
        Assert.False(FormEvenement.EnregistrerParametres(Nouvelle, "Renommée", Date.Today, Date.Today.AddDays(-1), 0))
        Assert.True(FormEvenement.EnregistrerParametres(Nouvelle, "Renommée", Date.Today, Date.Today, 0))

        Dim MaFenetre As FormMain = Contexte.Demarrer(Nouvelle)
        Assert.Equal("Renommée", MaFenetre.MonEvenementOuvert.NomEvenement)
        Assert.Equal(0, MaFenetre.MonEvenementOuvert.ModeleDiscipline)
    End Sub

    ' Répond au prochain dialogue T qui s'ouvre : Remplir y saisit, puis Entrée (son AcceptButton).
    Private Shared Sub RepondreAuDialogue(Of T As Form)(ByVal Remplir As Action(Of T))
        Dim Minuterie As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler Minuterie.Tick, Sub()
                                       Dim Dialogue As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                                       If Dialogue Is Nothing Then Exit Sub
                                       Minuterie.Stop()
                                       Remplir(Dialogue)
                                       CType(Dialogue.AcceptButton, Button).PerformClick()
                                   End Sub
        Minuterie.Start()
    End Sub

    Private Shared Function PremierTexte(ByVal Parent As Control) As TextBox
        For Each Controle As Control In Parent.Controls
            Dim Trouve As TextBox = If(TypeOf Controle Is TextBox, CType(Controle, TextBox), PremierTexte(Controle))
            If Trouve IsNot Nothing Then Return Trouve
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub DossierPuisCourseCreesParLeursDialogues()
        Dim MaFenetre As FormMain = Ouvrir("Dossier")
        RepondreAuDialogue(Of FormDossier)(Sub(f) PremierTexte(f).Text = "Dossier 2")
        MaFenetre.tsmiGestionDossierCreer.PerformClick()
        Dim NouveauDossier As Dossier = Dossier.ObtenirTousDossier(MonEvenement.Path).Single(Function(d) d.NomDossier = "Dossier 2")

        ' Le nouveau dossier est choisi dans l'arbre : la course y est créée
        RepondreAuDialogue(Of FormCourse)(Sub(f) f.txtNomCourse.Text = "Course 2")
        MaFenetre.tsmiGestionCourseCreer.PerformClick()
        Assert.Equal("Course 2", Course.ObtenirToutesCourses(MonEvenement.Path, Fichiers.ObtenirNumeroDossier(NouveauDossier.PathFichier)).Single.NomCourse)
        Assert.Equal("Course 2", MaFenetre.MenuGauche.tvCourse.SelectedNode.Text)
    End Sub

    <Fact>
    Public Sub FusionRecoitLesPointsDUneTable()
        Fusion.CreerFusion(MonEvenement.Path, New Fusion With {.NomFusion = "Cumul", .TypeFusion = Fusion.TypeFusions.NT, .NumeroDossier = NumeroDossier,
            .FichiersCourses = {Fichiers.ObtenirRepertoireSousChaine(MaCourse.PathFichier, "Data")}, .NomsCourses = {"M1"}})
        Dim MaFenetre As FormMain = Ouvrir("Cumul")
        MaFenetre.tsmiGestionFusionRecalculer.PerformClick()

        ' Une table nommée, ses points générés (25 au premier), puis validée
        RepondreAuDialogue(Of FormTablePoints)(Sub(f)
                                                   PremierTexte(f).Text = "Table"
                                                   f.Controls.OfType(Of Button).Single(Function(b) b.Text = Global.Elite.My.Resources.lang.Generer).PerformClick()
                                               End Sub)
        MaFenetre.tsmiGestionFusionAttribuerPoints.PerformClick()
        Dim Classement() As DataRow = New Concurrents(Fichiers.ObtenirFichierConcurrent(Global.Elite.My.MyProject.Forms.FormGestion.MaFusion.PathFichier)).dtConcurrents.Select("", "Position")
        Assert.Equal(25.0F, CSng(Classement(0)("Points")))
        Assert.Equal(25.0F, CSng(Classement(0)("TotalPoints")))
        Assert.NotEqual(25.0F, CSng(Classement(1)("Points")))
    End Sub

    <Fact>
    Public Sub FusionEtCopieCreeesPuisModifieesParLeursDialogues()
        Dim Autre As Concurrents = Nothing
        Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.MT, {}, Autre)
        Dim MaFenetre As FormMain = Ouvrir("Dossier")
        RepondreAuDialogue(Of FormFusion)(Sub(f)
                                              PremierTexte(f).Text = "Cumul"
                                              f.dgvCourses.Rows(0).Cells(0).Value = True
                                          End Sub)
        MaFenetre.tsmiGestionFusionCreer.PerformClick()
        Assert.Equal(1, Fusion.ObtenirToutesFusions(MonEvenement.Path, NumeroDossier).Single(Function(m) m.NomFusion = "Cumul").FichiersCourses.Length)

        RepondreAuDialogue(Of FormCopieConcurrent)(Sub(f)
                                                       PremierTexte(f).Text = "Finale"
                                                       f.clbSources.SetItemChecked(0, True)
                                                       f.clbDestinations.SetItemChecked(1, True)
                                                   End Sub)
        MaFenetre.tsmiGestionCopieConcurrentCreer.PerformClick()
        Assert.Equal("Finale", MaFenetre.MenuGauche.tvCourse.SelectedNode.Text)

        RepondreAuDialogue(Of FormCopieConcurrent)(Sub(f) PremierTexte(f).Text = "Finale A")
        MaFenetre.tsmiGestionCopieConcurrentModifier.PerformClick()
        Dim MaCopie As CopieConcurrent = CopieConcurrent.ObtenirToutesCopieConcurrents(MonEvenement.Path, NumeroDossier).Single
        Assert.Equal("Finale A", MaCopie.NomCopie)
        Assert.Equal(1, MaCopie.CoursesDestination.Length)
    End Sub

    <Fact>
    Public Sub ChampionnatRecalculePuisSupprimeDepuisLeMenu()
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Rows
            MonConcurrent.TotalPoints = If(MonConcurrent.Numero = "1", 20, 25)
        Next
        MesConcurrents.Ecrire()
        Dim MonChampionnat As New FusionChampionnat With {.NomChampionnat = "Championnat", .FichiersCourses = {Fichiers.ObtenirRepertoireSousChaine(MaCourse.PathFichier, "Data")}, .NomsCourses = {"M1"}, .TitreCourses = {"M1"}}
        MonChampionnat.PathFichier = FusionChampionnat.CreerChampionnat(MonChampionnat)

        Dim MaFenetre As FormMain = Contexte.Demarrer(MonEvenement)
        MaFenetre.MenuGauche_BoutonClick(Constantes.FormActive.Championnat)
        MaFenetre.tsmiChampionnatRecalculer.PerformClick()
        Assert.Equal({"2", "1"}, MaFenetre.ConcurrentsAfficher.dtConcurrents.Select("", "Position").Select(Function(r) CStr(r("Numero"))))

        MaFenetre.SupprimerChampionnat()
        Assert.False(File.Exists(MonChampionnat.PathFichier))
        Assert.Null(FusionChampionnat.AfficherFusionChampionnat(Constantes.REPERTOIRE_CHAMPIONNAT))
    End Sub

    <Fact>
    Public Sub ConcurrentsDeLaCourseCopiesEtCollesDansLeDossier()
        Dim MaFenetre As FormMain = Ouvrir(MaCourse.NomCourse)
        MaFenetre.tsmiSelectAll.PerformClick()
        MaFenetre.tsmiCopier.PerformClick()
        MaFenetre.MenuGauche.tvCourse.SelectedNode = MaFenetre.MenuGauche.tvCourse.SelectedNode.Parent
        Application.DoEvents()
        MaFenetre.tsmiColler.PerformClick()
        Assert.Equal(MesConcurrents.dtConcurrents.Select("", "Numero").Select(Function(r) r("Id")), New Concurrents(Fichiers.ObtenirFichierConcurrent(MonDossier.PathFichier)).dtConcurrents.Select("", "Numero").Select(Function(r) r("Id")))
    End Sub

    <Fact>
    Public Sub CourseSansNomRefusee()
        Dim MaCourseEditee As New Course
        Using frm As New FormCourse(MaCourseEditee)
            frm.Show()
            frm.txtNomCourse.Text = " "
            frm.btOK.PerformClick()
            Assert.NotEqual(DialogResult.OK, frm.DialogResult)

            frm.txtNomCourse.Text = "Finale"
            frm.btOK.PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Assert.Equal("Finale", MaCourseEditee.NomCourse)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Contexte.Dispose()
    End Sub
End Class
