''' <summary>
''' Message pour les affichages TV (barre d'outils du chronométrage) : le texte est saisi, ou
''' repris d'un modèle de message (ModeleMessage, fichier FICHER_TEMPLATE_MESSAGE_TV). Le texte
''' tapé s'enregistre comme modèle sous le nom donné dans la liste des modèles.
''' </summary>
Public Class FormMessageTv
    Inherits Form

    Friend WithEvents cbModeles As New ComboBox
    Friend ReadOnly txtMessage As New TextBox
    Friend WithEvents btEnregistrerModele As New Button
    Private WithEvents btSupprimerModele As New Button
    Private ReadOnly btOK As New Button
    Private ReadOnly btAnnuler As New Button
    Private ReadOnly MesModeles As New List(Of ModeleMessage)

    Public Sub New()
        Dim lblModeles As New Label
        Dim lblMessage As New Label

        Me.Text = My.Resources.lang.AffichageTV
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(460, 130)

        lblModeles.SetBounds(12, 15, 100, 18)
        lblModeles.Text = My.Resources.lang.Modeles & " :"
        cbModeles.SetBounds(118, 12, 170, 21)
        cbModeles.DropDownStyle = ComboBoxStyle.DropDown
        btEnregistrerModele.SetBounds(294, 11, 75, 23)
        btEnregistrerModele.Text = My.Resources.lang.Enregistrer
        btSupprimerModele.SetBounds(375, 11, 75, 23)
        btSupprimerModele.Text = My.Resources.lang.Supprimer

        lblMessage.SetBounds(12, 48, 100, 18)
        lblMessage.Text = My.Resources.lang.TexteLibre & " :"
        txtMessage.SetBounds(118, 45, 332, 20)

        btOK.Text = My.Resources.lang.OK
        btOK.SetBounds(ClientSize.Width - 170, ClientSize.Height - 34, 75, 23)
        btOK.DialogResult = DialogResult.OK
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.SetBounds(ClientSize.Width - 85, ClientSize.Height - 34, 75, 23)
        btAnnuler.DialogResult = DialogResult.Cancel

        Me.Controls.AddRange(New Control() {lblModeles, cbModeles, btEnregistrerModele, btSupprimerModele, lblMessage, txtMessage, btOK, btAnnuler})
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler

        Dim MesModelesLus() As ModeleMessage = ModeleMessage.LireModelesMessages()
        If MesModelesLus IsNot Nothing Then MesModeles.AddRange(MesModelesLus)
        AfficherModeles()
    End Sub

    Private Sub AfficherModeles()
        cbModeles.Items.Clear()
        cbModeles.Items.AddRange(MesModeles.ToArray)
    End Sub

    ' Un modèle choisi donne son texte
    Private Sub cbModeles_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbModeles.SelectedIndexChanged
        Dim MonModele As ModeleMessage = TryCast(cbModeles.SelectedItem, ModeleMessage)
        If MonModele IsNot Nothing Then txtMessage.Text = MonModele.Message
    End Sub

    ' Le texte devient le modèle du nom tapé (ou remplace le texte du modèle de ce nom)
    Private Sub btEnregistrerModele_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btEnregistrerModele.Click
        Dim Nom As String = cbModeles.Text.Trim
        If Nom = "" OrElse txtMessage.Text.Trim = "" Then Exit Sub
        Dim MonModele As ModeleMessage = MesModeles.Find(Function(m) String.Compare(m.Nom, Nom, True) = 0)
        If MonModele Is Nothing Then
            MonModele = New ModeleMessage With {.Nom = Nom}
            MesModeles.Add(MonModele)
        End If
        MonModele.Message = txtMessage.Text.Trim
        ModeleMessage.EcrireModelesMessages(MesModeles.ToArray)
        AfficherModeles()
        cbModeles.SelectedItem = MonModele
    End Sub

    Private Sub btSupprimerModele_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btSupprimerModele.Click
        Dim MonModele As ModeleMessage = TryCast(cbModeles.SelectedItem, ModeleMessage)
        If MonModele Is Nothing Then Exit Sub
        MesModeles.Remove(MonModele)
        ModeleMessage.EcrireModelesMessages(MesModeles.ToArray)
        AfficherModeles()
        cbModeles.Text = ""
    End Sub

    ''' <summary>
    ''' Le bouton message de la barre d'outils : le message saisi part vers les affichages par le
    ''' serveur TV du chronométrage (ParametresTvServeur.AjouterMessage), qui le garde aussi dans
    ''' l'historique. Rien ne part sans texte, ni avant que le chronométrage ait ouvert le serveur.
    ''' </summary>
    Friend Shared Sub AfficherMessage(ByVal Proprietaire As IWin32Window)
        Dim Texte As String
        Using frm As New FormMessageTv
            If frm.ShowDialog(Proprietaire) <> DialogResult.OK Then Exit Sub
            Texte = frm.txtMessage.Text.Trim
        End Using
        If Texte = "" OrElse FormChronometrage.MesParametresTvServeur Is Nothing Then Exit Sub
        FormChronometrage.MesParametresTvServeur.AjouterMessage(Texte, "NORMAL")
    End Sub

End Class
