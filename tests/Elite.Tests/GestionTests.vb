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

        ' Une archive coupée juste après son premier fichier : l'import le signale
        Dim Tronquee As String = Path.Combine(Contexte.Racine, "Tronquee.arc")
        Using Lecteur As New BinaryReader(File.OpenRead(FichierArchive), System.Text.Encoding.Default)
            Lecteur.ReadString()
            Lecteur.BaseStream.Seek(Lecteur.ReadInt64() + 1, SeekOrigin.Current)
            File.WriteAllBytes(Tronquee, File.ReadAllBytes(FichierArchive).Take(CInt(Lecteur.BaseStream.Position)).ToArray)
        End Using
        Assert.Throws(Of EndOfStreamException)(Sub() MaFenetre.ImporterEvenement(Tronquee))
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

    ' Répond au prochain dialogue modal T qui s'ouvre : Remplir y saisit, puis Entrée (son AcceptButton).
    Friend Shared Sub RepondreAuDialogue(Of T As Form)(Optional ByVal Remplir As Action(Of T) = Nothing)
        Dim Minuterie As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler Minuterie.Tick, Sub()
                                       Dim Dialogue As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible AndAlso f.Modal)
                                       If Dialogue Is Nothing Then Exit Sub
                                       Minuterie.Stop()
                                       If Remplir IsNot Nothing Then Remplir(Dialogue)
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
        Dim MaFenetre As FormMain = Ouvrir("Dossier")
        Dim Refusee As Boolean
        RepondreAuDialogue(Of FormCourse)(Sub(f)
                                              f.txtNomCourse.Text = " "
                                              f.btOK.PerformClick()
                                              Refusee = f.Visible AndAlso f.DialogResult <> DialogResult.OK
                                              f.txtNomCourse.Text = "Finale"
                                          End Sub)
        MaFenetre.tsmiGestionCourseCreer.PerformClick()
        Assert.True(Refusee)
        Assert.Contains("Finale", Course.ObtenirToutesCourses(MonEvenement.Path, NumeroDossier).Select(Function(c) c.NomCourse))
    End Sub

    ' Le bouton de ce texte, dans le dialogue ou ses panneaux
    Private Shared Function Bouton(ByVal Parent As Control, ByVal Texte As String) As Button
        For Each Controle As Control In Parent.Controls
            Dim Trouve As Button = If(TypeOf Controle Is Button AndAlso Controle.Text = Texte, CType(Controle, Button), Bouton(Controle, Texte))
            If Trouve IsNot Nothing Then Return Trouve
        Next
        Return Nothing
    End Function

    Private Function ConcurrentsCourse() As DataSetElite.ConcurentsRow()
        Return CType(New Concurrents(Fichiers.ObtenirFichierConcurrent(MaCourse.PathFichier)).dtConcurrents.Select("", "Numero"), DataSetElite.ConcurentsRow())
    End Function

    <Fact>
    Public Sub ConcurrentsImportesDUnFichierTexteSansLaLigneInvalidePuisExportes()
        Dim Texte As String = Path.Combine(Contexte.Racine, "Engages.txt")
        File.WriteAllLines(Texte, {"Numero;Nom;TR1", "10;Alpha;1001", "11;Beta;x", "12;Gamma;1003"})
        Dim MaFenetre As FormMain = Ouvrir("Dossier")
        RepondreAuDialogue(Of FormImportConcurrent)(Sub(f)
                                                         f.cbSeparateur.SelectedIndex = 1
                                                         f.chkTitre.Checked = True
                                                         For i As Integer = 0 To 2
                                                             f.dgvColonnes.Rows(i).Cells(1).Value = {"Numero", "Nom", "TR1"}(i)
                                                         Next
                                                     End Sub)
        Assert.Equal(1, MaFenetre.ImporterConcurrentsFichier(Texte))
        Dim MonDossierConcurrents As New Concurrents(Fichiers.ObtenirFichierConcurrent(MonDossier.PathFichier))
        Assert.Equal({"Alpha", "Gamma"}, MonDossierConcurrents.dtConcurrents.Select("", "Numero").Select(Function(r) CStr(r("Nom"))))
        Assert.Equal(1003, MonDossierConcurrents.dtConcurrents.Select("Numero='12'").Cast(Of DataSetElite.ConcurentsRow).Single.TR1)

        Dim Export As String = Path.Combine(Contexte.Racine, "Export.txt")
        MaFenetre.ExporterConcurrentsFichier(Export)
        Dim Lignes() As String = File.ReadAllLines(Export, System.Text.Encoding.Default)
        Assert.Contains(MaFenetre.MesIntitulesChamps("Nom"), Lignes(0).Split(CChar(vbTab)))
        Assert.Equal(3, Lignes.Length)
        Assert.Contains("Gamma", Lignes(2).Split(CChar(vbTab)))
    End Sub

    <Fact>
    Public Sub ConcurrentModifieParSaFicheDansLaCourse()
        Dim MaFenetre As FormMain = Ouvrir(MaCourse.NomCourse)
        Dim Gestion As FormGestion = Global.Elite.My.MyProject.Forms.FormGestion
        Dim Ligne As Integer = Gestion.dgvGestion.Rows.Cast(Of DataGridViewRow).Single(Function(r) CType(r.Tag, Guid) = ConcurrentsCourse()(0).Id).Index
        RepondreAuDialogue(Of FormFicheConcurrent)(Sub(f)
                                                       Dim Champs As DataGridView = f.Controls.OfType(Of DataGridView).Single
                                                       Champs.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Tag) = "Nom").Cells(1).Value = "Nouveau nom"
                                                       f.AcceptButton = Bouton(f, Global.Elite.My.Resources.lang.OK)
                                                   End Sub)
        Gestion.dgvGestion_CellDoubleClick(Nothing, New DataGridViewCellEventArgs(0, Ligne))
        Assert.Equal("Nouveau nom", ConcurrentsCourse()(0).Nom)
    End Sub

    <Fact>
    Public Sub OrdreDeDepartChangeParLaGrille()
        Dim MaFenetre As FormMain = Ouvrir(MaCourse.NomCourse)
        RepondreAuDialogue(Of FormConcurrentsGrille)(Sub(f)
                                                         f.dgvConcurrents.CurrentCell = f.dgvConcurrents.Rows(1).Cells(1)
                                                         Bouton(f, Global.Elite.My.Resources.lang.Monter).PerformClick()
                                                     End Sub)
        Dim Premier As String = CStr(MaFenetre.ConcurrentsAfficher.dtConcurrents.Select("", "PositionDepart, Numero")(1)("Numero"))
        MaFenetre.tsmiPositionDepartConcurrent.PerformClick()
        Assert.Equal(Premier, ConcurrentsCourse().Single(Function(c) c.PositionDepart = 1).Numero)
        Assert.Equal(2, ConcurrentsCourse().Single(Function(c) c.Numero <> Premier).PositionDepart)
    End Sub

    <Fact>
    Public Sub HorairesEtDistancesSaisisDansLaGrilleDUneCourseDistance()
        Dim Distance As Concurrents = Nothing
        Dim CourseDistance As Course = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.Distance, {"7"}, Distance)
        Dim MaFenetre As FormMain = Ouvrir(CourseDistance.NomCourse)
        Assert.True(MaFenetre.tsmiDistanceConcurrents.Available)

        RepondreAuDialogue(Of FormConcurrentsGrille)(Sub(f) f.dgvConcurrents.Rows(0).Cells("HoraireDepart").Value = "10:30:00")
        MaFenetre.tsmiHoraireDepartConcurrent.PerformClick()
        RepondreAuDialogue(Of FormConcurrentsGrille)(Sub(f) f.dgvConcurrents.Rows(0).Cells("DistanceTour").Value = "2")
        MaFenetre.tsmiDistanceConcurrents.PerformClick()

        Dim MonConcurrent As DataSetElite.ConcurentsRow = New Concurrents(Fichiers.ObtenirFichierConcurrent(CourseDistance.PathFichier)).dtConcurrents(0)
        Assert.Equal(New TimeSpan(10, 30, 0), MonConcurrent.HoraireDepart.TimeOfDay)
        Assert.Equal(2.0F, CSng(MonConcurrent.DistanceTour))
    End Sub

    <Fact>
    Public Sub ConcurrentsCollesDansLaBaseFiltresEtTranspondeurAttribue()
        Directory.CreateDirectory(Constantes.REPERTOIRE_MODELE_IMPRESSION_FILTRE)
        ModeleFiltre.EcrireModeleFiltre(Path.Combine(Constantes.REPERTOIRE_MODELE_IMPRESSION_FILTRE, "Categorie A.xml"), New ModeleFiltre With {.Filtre = {"Categorie='A'"}})
        Dim MaFenetre As FormMain = Ouvrir(MaCourse.NomCourse)
        MaFenetre.tsmiSelectAll.PerformClick()
        MaFenetre.tsmiCopier.PerformClick()
        MaFenetre.MenuGauche_BoutonClick(Constantes.FormActive.BaseDonnee)
        MaFenetre.tsmiColler.PerformClick()
        Dim Base As DataGridViewConcurrent = Global.Elite.My.MyProject.Forms.FormDatabase.dgvDatabase
        Assert.Equal(2, Base.Rows.Count)

        RepondreAuDialogue(Of FormFiltreConcurrent)(Sub(f) f.Controls.OfType(Of ListBox).Single.SelectedItem = "Categorie A")
        MaFenetre.tsbDatabaseFiltre.PerformClick()
        Assert.Equal("Pilote 1", Base.Rows.Cast(Of DataGridViewRow).Single.Cells("Nom").Value)

        ' Un double-clic sur un dossier de la liste y met les concurrents choisis
        Base.SelectAll()
        Dim ListeDossiers As ListBox = Global.Elite.My.MyProject.Forms.FormDatabase.lbDossiers
        ListeDossiers.SelectedIndex = 0
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ListeDossiers, {EventArgs.Empty})
        Assert.Equal("1", New Concurrents(Fichiers.ObtenirFichierConcurrent(MonDossier.PathFichier)).dtConcurrents.Cast(Of DataSetElite.ConcurentsRow).Single.Numero)

        RepondreAuDialogue(Of FormConcurrentsGrille)(Sub(f) f.dgvConcurrents.Rows(0).Cells("TR1").Value = "555")
        MaFenetre.tsmiAttributionTRConcurrent.PerformClick()
        Assert.Equal(555, New Concurrents(Constantes.FICHIER_DATABASE).dtConcurrents.Select("Numero='1'").Cast(Of DataSetElite.ConcurentsRow).Single.TR1)
    End Sub

    <Fact>
    Public Sub CollageRefuseDansUneCourseReseauEnCours()
        MaCourse.StatutCourse = 1
        Course.EcrireParamCourse(MaCourse.PathFichier, MaCourse)
        Dim MaFenetre As FormMain = Ouvrir(MaCourse.NomCourse)
        MaFenetre.tsmiSelectAll.PerformClick()
        MaFenetre.tsmiCopier.PerformClick()
        MaFenetre.ConcurrentsAfficher.dtConcurrents(0).Delete()
        MaFenetre.ConcurrentsAfficher.Ecrire()
        FormMain.EpreuveRepertoireReseau = True
        Try
            MaFenetre.MenuGauche.tvCourse.SelectedNode = MaFenetre.MenuGauche.tvCourse.SelectedNode.Parent
            MaFenetre.MenuGauche.tvCourse.SelectedNode = MaFenetre.MenuGauche.tvCourse.SelectedNode.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = MaCourse.NomCourse)
            Application.DoEvents()
            MaFenetre.tsmiColler.PerformClick()
        Finally
            FormMain.EpreuveRepertoireReseau = False
        End Try
        Assert.Single(ConcurrentsCourse())
    End Sub

    <Fact>
    Public Sub ConcurrentCherchePuisConcurrentsMasquesCachesEtRemontres()
        MesConcurrents.dtConcurrents.Select("Numero='2'").Cast(Of DataSetElite.ConcurentsRow).Single.StatutMasquer = True
        MesConcurrents.Ecrire()
        Dim MaFenetre As FormMain = Ouvrir(MaCourse.NomCourse)
        Dim Grille As DataGridViewConcurrent = Global.Elite.My.MyProject.Forms.FormGestion.dgvGestion

        RepondreAuDialogue(Of FormModeles)(Sub(f) f.cbListeModele.Text = "pilote 2")
        MaFenetre.tsmiRechercherConcurrent.PerformClick()
        Assert.Equal("Pilote 2", Grille.CurrentRow.Cells("Nom").Value)

        Assert.True(MaFenetre.tsbConcurrentMasquer.Visible)
        MaFenetre.tsbConcurrentMasquer.PerformClick()
        Assert.Equal("Pilote 1", Grille.Rows.Cast(Of DataGridViewRow).Single.Cells("Nom").Value)
        MaFenetre.tsbConcurrentMasquer.PerformClick()
        Assert.Equal(2, Grille.Rows.Count)
    End Sub

    <Fact>
    Public Sub ChampionnatDeDeuxCoursesCreeParSonDialogue()
        ' La seconde course a les mêmes concurrents (mêmes Id) que la première
        Dim Autres As Concurrents = Nothing
        Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.MT, {}, Autres)
        Dim MesCopies As New ConcurrentsCopies
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Rows
            MesCopies.CopierConcurrent(MonConcurrent)
        Next
        MesCopies.CollerConcurrent(Autres, False, True, False, False, False, True, ConcurrentsCopies.TypeDestination.Course)
        Dim MaFenetre As FormMain = Contexte.Demarrer(MonEvenement)
        MaFenetre.MenuGauche_BoutonClick(Constantes.FormActive.Championnat)

        RepondreAuDialogue(Of FormChampionnatParametres)(Sub(f)
                                                             PremierTexte(f).Text = "Championnat"
                                                             For Each Noeud As TreeNode In f.tvCourses.Nodes(0).Nodes
                                                                 f.tvCourses.SelectedNode = Noeud
                                                                 Bouton(f, "+").PerformClick()
                                                             Next
                                                             f.AcceptButton = Bouton(f, Global.Elite.My.Resources.lang.OK)
                                                         End Sub)
        MaFenetre.tsmiChampionnatCreer.PerformClick()
        Dim MonChampionnat As FusionChampionnat = FusionChampionnat.LireParamFusionChampionnat(MaFenetre.ChampionnatDernierNoeud)
        Assert.Equal("Championnat", MonChampionnat.NomChampionnat)
        Assert.Equal(2, MonChampionnat.FichiersCourses.Length)
        Assert.Equal({"1", "2"}, MaFenetre.ConcurrentsAfficher.dtConcurrents.Select("", "Numero").Select(Function(r) CStr(r("Numero"))))
    End Sub

    <Fact>
    Public Sub MancheDuChampionnatModifieePuisReclassee()
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Rows
            MonConcurrent.Points = If(MonConcurrent.Numero = "1", 20, 25)
            MonConcurrent.TotalPoints = MonConcurrent.Points
        Next
        MesConcurrents.Ecrire()
        Dim MonChampionnat As New FusionChampionnat With {.NomChampionnat = "Championnat", .FichiersCourses = {Fichiers.ObtenirRepertoireSousChaine(MaCourse.PathFichier, "Data")}, .NomsCourses = {"M1"}, .TitreCourses = {"M1"}}
        MonChampionnat.PathFichier = FusionChampionnat.CreerChampionnat(MonChampionnat)

        Dim MaFenetre As FormMain = Contexte.Demarrer(MonEvenement)
        MaFenetre.MenuGauche_BoutonClick(Constantes.FormActive.Championnat)
        MaFenetre.tsmiChampionnatRecalculer.PerformClick()
        RepondreAuDialogue(Of FormModeles)(Sub(f) f.cbListeModele.Text = "M1")
        RepondreAuDialogue(Of FormConcurrentsGrille)(Sub(f)
                                                         Dim Ligne As DataGridViewRow = f.dgvConcurrents.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("Numero").Value) = "1")
                                                         Ligne.Cells("PenalitePoints").Value = "10"
                                                     End Sub)
        MaFenetre.tsmiChampionnatModifierManche.PerformClick()
        Assert.Equal({"1", "2"}, MaFenetre.ConcurrentsAfficher.dtConcurrents.Select("", "Position").Select(Function(r) CStr(r("Numero"))))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Contexte.Dispose()
    End Sub
End Class
