Imports System.Drawing.Printing
Imports Elite

''' <summary>
''' Impressions de la fenêtre principale sur une petite course classée : aperçus de chaque type,
''' export texte, impression rapide en PDF, modèle d'impression d'un championnat.
''' </summary>
Public Class ImpressionTests
    Implements IDisposable

    Private ReadOnly Contexte As New ContexteElite
    Private MonDossier As Dossier
    Private ReadOnly MonEvenement As Evenement
    Private MesConcurrents As Concurrents
    Private ReadOnly MaCourse As Course

    Public Sub New()
        MonEvenement = Contexte.CreerEpreuve(MonDossier)
        MaCourse = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.NT, {"1", "2", "3"}, MesConcurrents)
        MaCourse.Compter1erTourComplet = True
        Course.EcrireParamCourse(MaCourse.PathFichier, MaCourse)
        For Tour As Integer = 1 To 3
            ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "2", Tour * 60000)
            ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "3", Tour * 61000)
            If Tour < 3 Then ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "1", Tour * 62000)
        Next
        ContexteElite.Classer(MaCourse, MesConcurrents)
        MesConcurrents.Ecrire()
    End Sub

    ' La fenêtre principale sur la course, dans la vue gestion. Sans imprimante l'aperçu se ferme
    ' sur un message : une file PDF de CUPS est nécessaire (.ci/run l'installe).
    Private Function Ouvrir() As FormMain
        Assert.True(PrinterSettings.InstalledPrinters.Count > 0, "No printer: CUPS and its PDF queue are needed")
        Dim MaFenetre As FormMain = Contexte.Demarrer(MonEvenement)
        Dim NoeudDossier As TreeNode = MaFenetre.MenuGauche.tvCourse.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Dossier")
        MaFenetre.MenuGauche.tvCourse.SelectedNode = NoeudDossier.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = MaCourse.NomCourse)
        Application.DoEvents()
        Return MaFenetre
    End Function

    ' Ouvre l'aperçu, dessine ses pages hors écran et rend leur nombre
    Private Shared Function Rendre(ByVal frmApercu As FormApercuImpression) As Integer
        Dim Controleur As New PreviewPrintController
        frmApercu.Show()
        Application.DoEvents()
        frmApercu.PrintDocument.PrintController = Controleur
        frmApercu.PrintDocument.Print()
        Return Controleur.GetPreviewPageInfo().Length
    End Function

    ' Les lignes de l'export qui nomment un pilote, dans leur ordre
    Private Shared Function Pilotes(ByVal Texte As String) As String()
        Return Texte.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.Contains("Pilote ")).Select(Function(l) l.Substring(l.IndexOf("Pilote "), 8)).ToArray
    End Function

    <Fact>
    Public Sub ChaqueImpressionDeLaCourseRendSesPages()
        Ouvrir()
        ' Chaque travail de FormMain et un morceau de ce que son export doit tenir
        For Each Travail As KeyValuePair(Of Func(Of FormApercuImpression), String) In New Dictionary(Of Func(Of FormApercuImpression), String) From {
            {AddressOf ImpressionsFormMain.ApercuGrilleDepart, "(1) Pilote 1"},
            {Function() ImpressionsFormMain.ApercuCourse(Constantes.TypeModeleImpression.PASSAGE), "Pilote 1"},
            {Function() ImpressionsFormMain.ApercuCourse(Constantes.TypeModeleImpression.LAPCHART), vbTab & "2" & vbTab & "3" & vbTab & "1"},
            {Function() ImpressionsFormMain.ApercuCourse(Constantes.TypeModeleImpression.HISTORIQUE), "Pilote 3"}}
            Using frmApercu As FormApercuImpression = Travail.Key.Invoke()
                Assert.Equal(1, Rendre(frmApercu))
                Assert.Contains(Travail.Value, frmApercu.ObtenirTexteExport())
                frmApercu.Close()
            End Using
        Next
        ' La tête de course ne tient que le premier à chaque tour
        Using frmApercu As FormApercuImpression = ImpressionsFormMain.ApercuCourse(Constantes.TypeModeleImpression.TETE_COURSE)
            Assert.Equal(1, Rendre(frmApercu))
            Assert.Equal({"Pilote 2", "Pilote 2", "Pilote 2"}, Pilotes(frmApercu.ObtenirTexteExport()))
        End Using
    End Sub

    <Fact>
    Public Sub PassagesEnTableauPlusLongsQuUnePageCoupesSurLaPage()
        ' 150 tours du 2 : gardé sur sa page, son bloc plus haut qu'une page y est coupé
        For Tour As Integer = 4 To 150
            ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "2", Tour * 60000)
        Next
        ContexteElite.Classer(MaCourse, MesConcurrents)
        MesConcurrents.Ecrire()
        Ouvrir()
        FormDemarrage.MySettings.ModeTableau = True
        FormDemarrage.MySettings.ImprimerPassagesConcurrentMemePage = True
        Using frmApercu As FormApercuImpression = ImpressionsFormMain.ApercuCourse(Constantes.TypeModeleImpression.PASSAGE)
            Assert.Equal(3, Rendre(frmApercu))
            frmApercu.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ClassementExporteEnTexteDansSonOrdre()
        Ouvrir()
        Using frmApercu As FormApercuImpression = ImpressionsFormMain.ApercuClassement()
            Assert.Equal(1, Rendre(frmApercu))
            ' Les lignes du classement, puis celle du meilleur tour
            Assert.Equal({"Pilote 2", "Pilote 3", "Pilote 1", "Pilote 2"}, Pilotes(frmApercu.ObtenirTexteExport()))
        End Using
    End Sub

    <Fact>
    Public Sub ModeleDeColonnesEnregistrePuisRecharge()
        Ouvrir()
        Dim NbColonnes As Integer
        Using frmApercu As FormApercuImpression = ImpressionsFormMain.ApercuClassement()
            Rendre(frmApercu)
            NbColonnes = frmApercu.dgvApercu.ColumnCount
            frmApercu.dgvApercu.SupprimerColonne(frmApercu.dgvApercu.Columns(NbColonnes - 1).Name)
            GestionTests.RepondreAuDialogue(Of FormModeles)(Sub(f) f.cbListeModele.Text = "Court")
            frmApercu.tsbEnregistrerModeleColonnes.PerformClick()
        End Using

        ' Un nouvel aperçu garde les colonnes par défaut, jusqu'au choix du modèle enregistré
        Using frmApercu As FormApercuImpression = ImpressionsFormMain.ApercuClassement()
            Rendre(frmApercu)
            Assert.Equal(NbColonnes, frmApercu.dgvApercu.ColumnCount)
            frmApercu.tscbModeleColonnes.SelectedItem = "Court"
            Assert.Equal(NbColonnes - 1, frmApercu.dgvApercu.ColumnCount)
        End Using
    End Sub

    <Fact>
    Public Sub ModeleImpressionDuChampionnatModifie()
        Dim MaFenetre As FormMain = Ouvrir()
        MaFenetre.ChampionnatDernierNoeud = FusionChampionnat.CreerChampionnat(New FusionChampionnat With {.NomChampionnat = "Championnat"})
        GestionTests.RepondreAuDialogue(Of FormApercuImpressionModele)(Sub(f)
                                                                          f.chkTexteLibre1Afficher.Checked = True
                                                                          f.txtTexteLibre1.Text = "Pied du championnat"
                                                                      End Sub)
        Assert.True(ImpressionsFormMain.ModifierModeleImpressionChampionnat())
        Dim MonModele As ModeleImpression = FusionChampionnat.LireParamFusionChampionnat(MaFenetre.ChampionnatDernierNoeud).MonModeleImpression
        Assert.True(MonModele.TexteLibre1Afficher)
        Assert.Equal("Pied du championnat", MonModele.TexteLibre1)
    End Sub

    ' Le texte du PDF écrit depuis Debut par l'imprimante PDF par défaut (cups-pdf, dans ~/PDF)
    Private Shared Function TextePdf(ByVal Debut As Date) As String
        Dim Repertoire As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim Fichier As String = Nothing
        For Attente As Integer = 1 To 60
            If Directory.Exists(Repertoire) Then Fichier = Directory.GetFiles(Repertoire, "*.pdf").FirstOrDefault(Function(f) File.GetLastWriteTime(f) >= Debut)
            If Fichier IsNot Nothing Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.NotNull(Fichier)
        Threading.Thread.Sleep(500)
        Dim Texte As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & Fichier & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        TextePdf = Texte.StandardOutput.ReadToEnd
        File.Delete(Fichier)
    End Function

    <Fact>
    Public Sub ClassementRapideImprimeEnPdf()
        Dim Debut As Date = Date.Now.AddSeconds(-1)
        Ouvrir()
        ImpressionsFormMain.AfficherApercu(ImpressionsFormMain.ApercuClassement(True))
        Assert.Equal({"Pilote 2", "Pilote 3", "Pilote 1", "Pilote 2"}, Pilotes(TextePdf(Debut)))
    End Sub

    ' L'aperçu affiché (son contrôle a dessiné les pages), puis son bouton imprimer et OK dans la fenêtre d'impression
    <Fact>
    Public Sub ClassementImprimeDepuisLApercuEnPdf()
        Dim Debut As Date = Date.Now.AddSeconds(-1)
        Ouvrir()
        Using frmApercu As FormApercuImpression = ImpressionsFormMain.ApercuClassement()
            frmApercu.Show()
            Application.DoEvents()
            frmApercu.Refresh()
            ' La fenêtre d'impression de Mono (type interne) : OK
            GestionTests.RepondreAuDialogue(Of Form)()
            frmApercu.tsbImprimer.PerformClick()
        End Using
        Assert.Equal({"Pilote 2", "Pilote 3", "Pilote 1", "Pilote 2"}, Pilotes(TextePdf(Debut)))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Contexte.Dispose()
    End Sub
End Class
