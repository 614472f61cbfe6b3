Imports Elite

''' <summary>
''' Le démarrage : la licence refusée ici, puis ce qui suit une licence valide (FormDemarrage.Demarrer).
''' </summary>
Public Class DemarrageTests
    Implements IDisposable

    Private ReadOnly Contexte As New ContexteElite

    <Fact>
    Public Sub LicenceRefuseeSansDongle()
        Assert.NotEqual(0, FormDemarrage.VerificationLicence())
        Assert.False(FormDemarrage.FonctionsCompletes)
    End Sub

    <Fact>
    Public Sub DemarrerOuvreLEpreuveEtLaCourseChoisieMontreSesConcurrents()
        Dim MonDossier As Dossier = Nothing
        Dim MonEvenement As Evenement = Contexte.CreerEpreuve(MonDossier)
        Dim MesConcurrents As Concurrents = Nothing
        Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.NT, {"1", "2", "3"}, MesConcurrents)

        Dim MaFenetre As FormMain = Contexte.Demarrer(MonEvenement)
        Assert.True(MaFenetre.Visible)
        Dim NoeudDossier As TreeNode = MaFenetre.MenuGauche.tvCourse.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Dossier")
        Assert.Equal("Course 1", NoeudDossier.Nodes(0).Text)

        MaFenetre.MenuGauche.tvCourse.SelectedNode = NoeudDossier.Nodes(0)
        Application.DoEvents()
        Assert.Equal({"1", "2", "3"}, Global.Elite.My.MyProject.Forms.FormGestion.dgvGestion.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Numero").Value)).ToArray)

        ' Les vues chronométrage, championnat et base de données s'ouvrent tour à tour
        Dim Vues() As Form = {Global.Elite.My.MyProject.Forms.FormChronometrage, Global.Elite.My.MyProject.Forms.FormChampionnat, Global.Elite.My.MyProject.Forms.FormDatabase}
        For i As Integer = 0 To Vues.Length - 1
            MaFenetre.MenuGauche_BoutonClick(Constantes.FormActive.Chronometrage + i)
            Application.DoEvents()
            Assert.True(Vues(i).Visible)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Contexte.Dispose()
    End Sub
End Class
