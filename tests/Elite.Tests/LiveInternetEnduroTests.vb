Imports Elite

''' <summary>
''' Le live internet enduro réglé depuis la course (bouton de FormCourse) : serveur FTP enduro,
''' spéciales et concurrents de la course, enregistrés dans la configuration.
''' </summary>
Public Class LiveInternetEnduroTests
    Implements IDisposable

    Private ReadOnly Contexte As New ContexteElite
    Private MonDossier As Dossier
    Private MesConcurrents As Concurrents
    Private ReadOnly MonEvenement As Evenement
    Private ReadOnly MaCourse As Course
    Private ReadOnly FichierSettings As String = Path.Combine(Path.GetDirectoryName(GetType(FormMain).Assembly.Location), "Setting.xml")
    Private ReadOnly SauvegardeSettings As Byte()

    Public Sub New()
        ' La validation écrit la configuration : elle est rendue telle quelle à la fin.
        SauvegardeSettings = If(File.Exists(FichierSettings), File.ReadAllBytes(FichierSettings), Nothing)
        MonEvenement = Contexte.CreerEpreuve(MonDossier)
        MaCourse = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.NT, {"1", "2"}, MesConcurrents)
    End Sub

    <Fact>
    Public Sub ServeurEtSpecialeEnregistresDepuisLaCourse()
        ' La course choisie dans l'arbre est modifiée par le menu ; son dialogue ouvre l'éditeur
        Dim MaFenetre As FormMain = Contexte.Demarrer(MonEvenement)
        MaFenetre.MenuGauche.tvCourse.SelectedNode = MaFenetre.MenuGauche.tvCourse.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Dossier").Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = MaCourse.NomCourse)
        Application.DoEvents()
        GestionTests.RepondreAuDialogue(Of FormCourse)(Sub(f)
                                                           f.TabCourse.SelectedTab = f.pageAutres
                                                           f.btModifierLiveInternetEnduro.PerformClick()
                                                       End Sub)
        GestionTests.RepondreAuDialogue(Of FormLiveInternetParametres)(Sub(f)
                                                                        f.txtHote.Text = "127.0.0.1"
                                                                        f.dgvManches.Rows.Clear()
                                                                        f.dgvManches.Rows.Add("ES1.gz", "2", "Spéciale 1")
                                                                    End Sub)
        MaFenetre.tsmiGestionCourseModifier.PerformClick()

        Dim Relus As Settings = CType(XmlSerialiser.Lire(FichierSettings, GetType(Settings)), Settings)
        Assert.Equal("127.0.0.1", Relus.ServeurEnduroFTP.Hote)
        Dim MaSpeciale As LiveInternet.ParamImportCourseFTP = Relus.ModeleLiveInternetEnduro.ListeImportCourseFTP.Single
        Assert.Equal("ES1.gz", MaSpeciale.FichierFTP)
        Assert.Equal(2, MaSpeciale.NumeroTour)
        Assert.Equal("Spéciale 1", MaSpeciale.NomManche)
        Assert.Equal(MaCourse.PathFichier, Relus.ModeleLiveInternetEnduro.FichierConcurrent)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Contexte.Dispose()
        If SauvegardeSettings IsNot Nothing Then File.WriteAllBytes(FichierSettings, SauvegardeSettings) Else File.Delete(FichierSettings)
    End Sub
End Class
