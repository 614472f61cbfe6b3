''' <summary>
''' Vue Base de données de FormMain : les concurrents de la base (FICHIER_DATABASE), filtrés par
''' le noeud choisi, et la liste des dossiers de l'épreuve ouverte où les coller.
''' </summary>
Public Class FormDatabase
    Inherits Form

    ''' <summary>
    ''' Filtre du noeud choisi (un filtre de DataTable.Select), Nothing pour toute la base.
    ''' </summary>
    Public FiltreAppliquer As String
    Friend WithEvents dgvDatabase As New DataGridViewConcurrent
    Friend WithEvents lbDossiers As New ListBox
    Private MaBase As Concurrents

    Public Sub New()
        Me.TopLevel = False
        Me.FormBorderStyle = FormBorderStyle.None
        Me.Dock = DockStyle.Fill
        dgvDatabase.Dock = DockStyle.Fill
        dgvDatabase.AllowUserToAddRows = False
        dgvDatabase.ReadOnly = True
        dgvDatabase.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        lbDossiers.Dock = DockStyle.Right
        lbDossiers.Width = 200
        Me.Controls.Add(dgvDatabase)
        Me.Controls.Add(lbDossiers)
    End Sub

    Public Sub AfficherConcurrentsDatabase()
        MaBase = New Concurrents(Constantes.FICHIER_DATABASE)
        FormMain.ConcurrentsAfficher = MaBase
        dgvDatabase.AfficherColonnes(DataGridViewConcurrent.TypeModeleColonnes.BaseDonnee, Constantes.FICHIER_TEMPLATE_DATABASE, False, Nothing)
        dgvDatabase.AfficherConcurrents(CType(MaBase.dtConcurrents.Select(If(FiltreAppliquer, ""), FormDemarrage.MySettings.TriDatabaseClick), DataSetElite.ConcurentsRow()))
    End Sub

    ''' <summary>
    ''' Dossiers de l'épreuve ouverte, où coller des concurrents de la base.
    ''' </summary>
    Public Sub AfficherDossierDisponible()
        lbDossiers.Items.Clear()
        If FormMain.MonEvenementOuvert Is Nothing Then Exit Sub
        Dim MesDossiers() As Dossier = Dossier.ObtenirTousDossier(FormMain.MonEvenementOuvert.Path)
        If MesDossiers IsNot Nothing Then lbDossiers.Items.AddRange(MesDossiers)
    End Sub

    Public Sub SupprimerConcurrents(ByVal IdsConcurrents() As Guid)
        If IdsConcurrents.Length = 0 OrElse MaBase Is Nothing Then Exit Sub
        If MessageBox.Show(My.Resources.lang.Supprimer & " (" & IdsConcurrents.Length & ") ?", My.Resources.lang.MsgQuestion, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MaBase.ObtenirConcurrentParId(IdsConcurrents)
            If MonConcurrent IsNot Nothing Then MonConcurrent.Delete()
        Next
        MaBase.Ecrire()
        AfficherConcurrentsDatabase()
    End Sub

    ''' <summary>
    ''' Un double-clic sur un dossier y colle les concurrents de la base choisis dans la grille,
    ''' comme copier puis coller.
    ''' </summary>
    Private Sub lbDossiers_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lbDossiers.DoubleClick
        Dim MonDossier As Dossier = TryCast(lbDossiers.SelectedItem, Dossier)
        If MonDossier Is Nothing OrElse MaBase Is Nothing OrElse FormMain.EpreuveLectureSeule Then Exit Sub
        Dim MesCopies As New ConcurrentsCopies
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MaBase.ObtenirConcurrentParId(dgvDatabase.GetIdConcurrentsSelected)
            If MonConcurrent IsNot Nothing Then MesCopies.CopierConcurrent(MonConcurrent)
        Next
        MesCopies.CollerConcurrent(New Concurrents(Fichiers.ObtenirFichierConcurrent(MonDossier.PathFichier)), False, True, False, False, False, True, ConcurrentsCopies.TypeDestination.Dossier)
    End Sub
End Class
