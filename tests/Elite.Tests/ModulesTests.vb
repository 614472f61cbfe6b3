Imports Elite
Imports System.Globalization

''' <summary>
''' Les commandes de FormMain sur le programme et les modules de résultats : langue de
''' l'interface, information, réparation de l'épreuve, écarts et pourcentages.
''' </summary>
Public Class ModulesTests
    Implements IDisposable

    Private ReadOnly Contexte As New ContexteElite
    Private MonDossier As Dossier
    Private ReadOnly MonEvenement As Evenement
    Private MesConcurrents As Concurrents
    Private ReadOnly MaCourse As Course
    Private ReadOnly FichierSettings As String = Path.Combine(Path.GetDirectoryName(GetType(FormMain).Assembly.Location), "Setting.xml")
    Private ReadOnly SauvegardeSettings As Byte()

    Public Sub New()
        SauvegardeSettings = If(File.Exists(FichierSettings), File.ReadAllBytes(FichierSettings), Nothing)
        MonEvenement = Contexte.CreerEpreuve(MonDossier)
        ' 1 et 2 font deux tours, 3 un seul
        MaCourse = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.NT, {"1", "2", "3"}, MesConcurrents)
        For Each Passage As Tuple(Of String, Integer) In {Tuple.Create("1", 60000), Tuple.Create("3", 61000), Tuple.Create("2", 62000), Tuple.Create("1", 120000), Tuple.Create("2", 125000)}
            ContexteElite.AjouterPassage(MaCourse, MesConcurrents, Passage.Item1, Passage.Item2)
        Next
        ContexteElite.Classer(MaCourse, MesConcurrents)
    End Sub

    <Fact>
    Public Sub LangueChangeLesTextesDuChronometrage()
        Dim MaFenetre As FormMain = Contexte.Demarrer(MonEvenement)
        Dim Chrono As FormChronometrage = Global.Elite.My.MyProject.Forms.FormChronometrage
        MaFenetre.MenuGauche_BoutonClick(Constantes.FormActive.Chronometrage)
        MaFenetre.MenuGauche.tvCourse.SelectedNode = ContexteElite.TrouverNoeud(MaFenetre.MenuGauche.tvCourse.Nodes, MaCourse.PathFichier)
        Application.DoEvents()
        MaFenetre.ChangerLangue("fr")
        Assert.Equal(Global.Elite.My.Resources.lang.ResourceManager.GetString("ModifierConcurrent", New CultureInfo("fr")), Chrono.tsmiConcurrentModifier.Text)
        Assert.Equal(Texte("HistoriqueActions", "fr"), MaFenetre.tsmiHistoriqueActions.Text)
        Assert.Equal(Texte("Chronometrage", "fr"), MaFenetre.MenuGauche.TitreMenuGauche.LabelTitre.Text)
        Assert.Contains("<Langue>fr</Langue>", File.ReadAllText(FichierSettings))

        MaFenetre.ChangerLangue("en")
        Assert.Equal(Global.Elite.My.Resources.lang.ResourceManager.GetString("ModifierConcurrent", CultureInfo.InvariantCulture), Chrono.tsmiConcurrentModifier.Text)
        Assert.NotEqual(Global.Elite.My.Resources.lang.ResourceManager.GetString("ModifierConcurrent", New CultureInfo("fr")), Chrono.tsmiConcurrentModifier.Text)
        Assert.Equal(Texte("Gestion", ""), MaFenetre.MenuGauche.tsbGestion.Text)
        ' Aucun article montré dans les menus, la barre d'outils et la barre d'état ne porte le nom d'un contrôle
        For Each Article As ToolStripItem In Articles(MaFenetre.MenuStrip1.Items).Concat(Articles(MaFenetre.tsMenuIcone.Items)).Concat(Articles(MaFenetre.StatusStrip1.Items))
            Assert.False(Article.Available AndAlso Article.Text <> "" AndAlso (Article.Text = Article.Name OrElse Article.Text.StartsWith("ToolStrip")), Article.Name)
        Next
        MaFenetre.tsmiHistoriqueActions.PerformClick()
        Dim Historique As FormHistorique = Application.OpenForms.OfType(Of FormHistorique).Single
        Assert.Equal(Texte("HistoriqueActions", "") & " - " & MaCourse.NomCourse, Historique.Text)
        Historique.Close()
        Assert.Contains(GetType(FormMain).Assembly.GetName().Version.ToString, MaFenetre.TexteInformation())
    End Sub

    <Fact>
    Public Sub EcartsEtPourcentagesDuClassement()
        Contexte.Demarrer(MonEvenement)
        Dim Ecarts As List(Of String) = FormMain.CalculerResultatsModule(MaCourse, MesConcurrents, False)
        Dim Pourcentages As List(Of String) = FormMain.CalculerResultatsModule(MaCourse, MesConcurrents, True)

        Assert.Equal({"1", "2", "3"}, Ecarts.Select(Function(l) l.Split(CChar(vbTab))(1)))
        Assert.Equal("-", Ecarts(0).Split(CChar(vbTab))(4))
        Assert.Equal("+" & ConversionHeure.FromMillseconde(5000, ConversionHeure.AfficherFormat.SansLesZeros, CType(MaCourse.PrecisionTemps, ConversionHeure.PrecisionTemps)), Ecarts(1).Split(CChar(vbTab))(4))
        Assert.Equal((125000 * 100 / 120000).ToString("0.00") & " %", Pourcentages(1).Split(CChar(vbTab))(4))
        Assert.StartsWith("-1 ", Ecarts(2).Split(CChar(vbTab))(4))
    End Sub

    <Fact>
    Public Sub EpreuveRepareeRefaitLesResultatsDesPassages()
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Rows
            MonConcurrent.TpsCumule = Constantes.TEMPS_MAX
            MonConcurrent.NbTour = 0
        Next
        MesConcurrents.Ecrire()

        Dim MaFenetre As FormMain = Contexte.Demarrer(MonEvenement)
        Assert.Equal(1, MaFenetre.ReparerEvenement())
        Dim Repares As New Concurrents(Fichiers.ObtenirFichierConcurrent(MaCourse.PathFichier))
        Assert.Equal({"1", "2", "3"}, Repares.dtConcurrents.Select("", "Position").Select(Function(r) CStr(r("Numero"))))
        Assert.Equal(120000, CType(Repares.dtConcurrents.Select("Numero='1'")(0), DataSetElite.ConcurentsRow).TpsCumule)
    End Sub

    ' Un texte des ressources dans une langue ("" : l'anglais, par défaut)
    Private Shared Function Texte(ByVal Cle As String, ByVal Langue As String) As String
        Return Global.Elite.My.Resources.lang.ResourceManager.GetString(Cle, New CultureInfo(Langue))
    End Function

    ' Les articles d'une barre, avec ceux de leurs menus déroulants
    Private Shared Function Articles(ByVal MesArticles As ToolStripItemCollection) As List(Of ToolStripItem)
        Dim Liste As New List(Of ToolStripItem)
        For Each Article As ToolStripItem In MesArticles
            Liste.Add(Article)
            If TypeOf Article Is ToolStripDropDownItem Then Liste.AddRange(Articles(CType(Article, ToolStripDropDownItem).DropDownItems))
        Next
        Return Liste
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Contexte.Dispose()
        FormDemarrage.MySettings.Langue = "en"
        FormDemarrage.AppliquerLangue()
        If SauvegardeSettings IsNot Nothing Then File.WriteAllBytes(FichierSettings, SauvegardeSettings)
    End Sub
End Class
