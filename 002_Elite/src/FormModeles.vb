''' <summary>
''' Choix du nom d'un modèle : un modèle existant de la liste, ou un nom saisi (le texte par
''' défaut est proposé).
''' </summary>
Public Class FormModeles
    Inherits Form

    Friend WithEvents cbListeModele As New ComboBox
    Private WithEvents btOK As New Button
    Private WithEvents btAnnuler As New Button

    Public Sub New(ByVal ListeModeles() As String, ByVal TexteDefaut As String)
        Me.Text = My.Resources.lang.MonNouveauModele
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(320, 80)
        cbListeModele.SetBounds(12, 12, 296, 21)
        cbListeModele.DropDownStyle = ComboBoxStyle.DropDown
        If ListeModeles IsNot Nothing Then cbListeModele.Items.AddRange(ListeModeles)
        cbListeModele.Text = TexteDefaut
        btOK.SetBounds(152, 45, 75, 23)
        btOK.Text = My.Resources.lang.OK
        btOK.DialogResult = DialogResult.OK
        btAnnuler.SetBounds(233, 45, 75, 23)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.DialogResult = DialogResult.Cancel
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler
        Me.Controls.AddRange(New Control() {cbListeModele, btOK, btAnnuler})
    End Sub

    ' Un nom vide n'est pas accepté
    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        If cbListeModele.Text.Trim = "" Then Me.DialogResult = DialogResult.None
    End Sub
End Class
