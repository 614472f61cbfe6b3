''' <summary>
''' Grille de saisie des concurrents d'une liste dans un modèle de colonnes de
''' DataGridViewConcurrent (ordre de départ, horaires, distances, transpondeurs, résultats d'une
''' manche). Seules les colonnes données se modifient, sur une copie de la liste ; à la validation
''' (OK) les valeurs sont reportées dans la liste, que l'appelant enregistre. Avec PositionDepart,
''' les boutons monter et descendre changent l'ordre de départ.
''' </summary>
Public Class FormConcurrentsGrille
    Inherits Form

    Friend WithEvents dgvConcurrents As New DataGridViewConcurrent
    Private WithEvents btMonter As New Button
    Private WithEvents btDescendre As New Button
    Private WithEvents btOK As New Button
    Private ReadOnly btAnnuler As New Button
    Private ReadOnly MesConcurrents As Concurrents
    Private ReadOnly MaCopie As DataSetElite.ConcurentsDataTable
    Private ReadOnly ColonnesModifiables() As String
    Private ReadOnly MonParametre As Object
    Private MesRows As List(Of DataSetElite.ConcurentsRow)
    Private EnAffichage As Boolean

    Public Sub New(ByVal Titre As String, ByVal MesConcurrents As Concurrents, ByVal TypeModele As DataGridViewConcurrent.TypeModeleColonnes, ByVal FichierModele As String, ByVal Tri As String, ByVal ColonnesModifiables() As String, Optional ByVal MonParametre As Object = Nothing)
        Dim PanelBas As New Panel

        Me.MesConcurrents = MesConcurrents
        Me.ColonnesModifiables = ColonnesModifiables
        Me.MonParametre = MonParametre
        MaCopie = CType(MesConcurrents.dtConcurrents.Copy, DataSetElite.ConcurentsDataTable)
        MesRows = CType(MaCopie.Select("", Tri), DataSetElite.ConcurentsRow()).ToList

        Me.Text = Titre
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.Size = New Size(700, 500)

        dgvConcurrents.Dock = DockStyle.Fill
        dgvConcurrents.AllowUserToAddRows = False
        dgvConcurrents.AllowUserToDeleteRows = False
        dgvConcurrents.RowHeadersVisible = False
        dgvConcurrents.AfficherColonnes(TypeModele, FichierModele, False, MonParametre)
        For Each NomColonne As String In ColonnesModifiables
            If Not dgvConcurrents.Columns.Contains(NomColonne) Then dgvConcurrents.AjouterColonne(NomColonne)
        Next
        For Each MaColonne As DataGridViewColumn In dgvConcurrents.Columns
            MaColonne.ReadOnly = Array.IndexOf(ColonnesModifiables, MaColonne.Name) = -1
        Next

        PanelBas.Dock = DockStyle.Bottom
        PanelBas.Height = 40
        btMonter.Text = My.Resources.lang.Monter
        btMonter.Location = New Point(8, 8)
        btDescendre.Text = My.Resources.lang.Descendre
        btDescendre.Location = New Point(90, 8)
        btMonter.Visible = Array.IndexOf(ColonnesModifiables, "PositionDepart") <> -1
        btDescendre.Visible = btMonter.Visible
        btOK.Text = My.Resources.lang.OK
        btOK.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btOK.Location = New Point(PanelBas.Width - 170, 8)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btAnnuler.Location = New Point(PanelBas.Width - 85, 8)
        btAnnuler.DialogResult = DialogResult.Cancel
        PanelBas.Controls.AddRange(New Control() {btMonter, btDescendre, btOK, btAnnuler})

        Me.Controls.Add(dgvConcurrents)
        Me.Controls.Add(PanelBas)
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler
        Afficher()
    End Sub

    Private Sub Afficher()
        EnAffichage = True
        dgvConcurrents.AfficherConcurrents(MesRows.ToArray, MonParametre)
        EnAffichage = False
    End Sub

    ''' <summary>
    ''' Une valeur saisie est donnée à la copie du concurrent ; une valeur qui ne convient pas au
    ''' champ est refusée et la cellule remontre la valeur du concurrent.
    ''' </summary>
    Private Sub dgvConcurrents_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvConcurrents.CellValueChanged
        If EnAffichage OrElse e.RowIndex < 0 Then Exit Sub
        Dim MonConcurrent As DataSetElite.ConcurentsRow = MaCopie.FindById(CType(dgvConcurrents.Rows(e.RowIndex).Tag, Guid))
        Dim NomColonne As String = dgvConcurrents.Columns(e.ColumnIndex).Name
        Dim MaCellule As DataGridViewCell = dgvConcurrents.Rows(e.RowIndex).Cells(e.ColumnIndex)
        Dim Valeur As Object = Nothing

        If FormFicheConcurrent.Convertir(MaCopie.Columns(NomColonne), If(MaCellule.Value Is Nothing, "", MaCellule.Value.ToString.Trim), Valeur) Then
            MonConcurrent(NomColonne) = Valeur
        Else
            MessageBox.Show(My.Resources.lang.MsgNombreInvalide, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        EnAffichage = True
        MaCellule.Value = Concurrents.GetChampsConcurrents(FormMain.MesIntitulesChamps, MonConcurrent, NomColonne, 0, True, True, True)
        EnAffichage = False
    End Sub

    ''' <summary>
    ''' Le concurrent choisi change de place avec son voisin ; les positions de départ suivent
    ''' l'ordre de la liste.
    ''' </summary>
    Private Sub btMonter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btMonter.Click, btDescendre.Click
        If dgvConcurrents.CurrentRow Is Nothing Then Exit Sub
        Dim Index As Integer = MesRows.IndexOf(MaCopie.FindById(CType(dgvConcurrents.CurrentRow.Tag, Guid)))
        Dim Cible As Integer = Index + If(sender Is btMonter, -1, 1)
        If Cible < 0 OrElse Cible >= MesRows.Count Then Exit Sub

        Dim MonConcurrent As DataSetElite.ConcurentsRow = MesRows(Index)
        MesRows(Index) = MesRows(Cible)
        MesRows(Cible) = MonConcurrent
        For i As Integer = 0 To MesRows.Count - 1
            MesRows(i).PositionDepart = i + 1
        Next
        Afficher()
        dgvConcurrents.CurrentCell = dgvConcurrents.Rows(Cible).Cells(dgvConcurrents.CurrentCell.ColumnIndex)
    End Sub

    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        dgvConcurrents.EndEdit()
        For Each MaCopieConcurrent As DataSetElite.ConcurentsRow In MesRows
            Dim MonConcurrent As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.FindById(MaCopieConcurrent.Id)
            If MonConcurrent Is Nothing Then Continue For
            For Each NomColonne As String In ColonnesModifiables
                If Not MonConcurrent(NomColonne).Equals(MaCopieConcurrent(NomColonne)) Then MonConcurrent(NomColonne) = MaCopieConcurrent(NomColonne)
            Next
        Next
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
