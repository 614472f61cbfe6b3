''' <summary>
''' Table de correspondance des transpondeurs (TableTR, SettingTR.xml) : à chaque transpondeur
''' lu répond le transpondeur à utiliser. La validation enregistre la table.
''' </summary>
Public Class FormTableTR
    Inherits Form

    Private lblInfo As New Label
    Friend WithEvents dgvTR As New DataGridView
    Private WithEvents btOK As New Button
    Private btAnnuler As New Button

    Public Sub New()
        Me.Text = My.Resources.lang.TableCorrespondanceTR
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(360, 400)

        lblInfo.SetBounds(12, 9, 336, 30)
        lblInfo.Text = My.Resources.lang.InfoTableTR

        dgvTR.SetBounds(12, 42, 336, 316)
        dgvTR.AllowUserToResizeRows = False
        dgvTR.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgvTR.Columns.Add("ColTRLu", My.Resources.lang.TranspondeurLu)
        dgvTR.Columns.Add("ColTR", My.Resources.lang.TranspondeurUtiliser)

        btOK.SetBounds(192, 368, 75, 23)
        btOK.Text = My.Resources.lang.OK
        btAnnuler.SetBounds(273, 368, 75, 23)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.DialogResult = DialogResult.Cancel
        btAnnuler.CausesValidation = False
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler
        Me.Controls.AddRange(New Control() {lblInfo, dgvTR, btOK, btAnnuler})

        For Each Paire As KeyValuePair(Of Integer, Integer) In TableTR.Lire().TR.OrderBy(Function(p) p.Key)
            dgvTR.Rows.Add(Paire.Key.ToString, Paire.Value.ToString)
        Next
    End Sub

    ' Un transpondeur est un nombre entier positif ou nul
    Private Shared Function LireTR(ByVal Valeur As Object, ByRef TR As Integer) As Boolean
        Return Integer.TryParse(CStr(Valeur), TR) AndAlso TR >= 0
    End Function

    Private Sub dgvTR_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles dgvTR.CellValidating
        Dim TR As Integer
        If (CStr(e.FormattedValue).Trim = "" AndAlso dgvTR.Rows(e.RowIndex).IsNewRow) OrElse LireTR(e.FormattedValue, TR) Then
            dgvTR.Rows(e.RowIndex).ErrorText = ""
        Else
            dgvTR.Rows(e.RowIndex).ErrorText = My.Resources.lang.MsgNombreInvalide
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' La table des lignes complètes ; un transpondeur lu deux fois garde la dernière ligne.
    ''' </summary>
    Private Function ObtenirTable() As TableTR
        Dim MaTable As New TableTR
        Dim TRLu, TR As Integer
        For Each Ligne As DataGridViewRow In dgvTR.Rows
            If Not Ligne.IsNewRow AndAlso LireTR(Ligne.Cells(0).Value, TRLu) AndAlso LireTR(Ligne.Cells(1).Value, TR) Then MaTable.TR(TRLu) = TR
        Next
        Return MaTable
    End Function

    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        dgvTR.EndEdit()
        ObtenirTable().Ecrire()
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
