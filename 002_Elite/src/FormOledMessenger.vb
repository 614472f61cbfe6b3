''' <summary>
''' Paramètres de l'OLED Messenger (FormMain, Paramètres › OLED Messenger) : envoi actif, adresse
''' et port UDP du récepteur, et réglages des afficheurs embarqués (FormAfficheurEmbarque :
''' position générale ou par catégorie, couleurs, luminosité). Rien ne change avant OK.
''' </summary>
Public Class FormOledMessenger
    Inherits Form

    Friend ReadOnly chkActiverOledMessenger As New CheckBox
    Friend ReadOnly mipAdresseIp As New MasqueIP
    Friend ReadOnly numPort As New NumericUpDown
    Friend WithEvents btAfficheursEmbarques As New Button
    Private WithEvents btOK As New Button
    Private ReadOnly btAnnuler As New Button
    ''' <summary>
    ''' Réglages des afficheurs embarqués modifiés par FormAfficheurEmbarque (enregistrés à OK).
    ''' </summary>
    Friend ReadOnly MonAfficheurEmbarque As AfficheurEmbarque

    Public Sub New(ByVal MonAfficheurEmbarque As AfficheurEmbarque)
        Dim lblAdresseIp As New Label
        Dim lblPort As New Label

        Me.MonAfficheurEmbarque = MonAfficheurEmbarque
        Me.Text = "OLED Messenger"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(360, 170)

        With FormDemarrage.MySettings
            chkActiverOledMessenger.SetBounds(12, 12, 330, 20)
            chkActiverOledMessenger.Text = "OLED Messenger"
            chkActiverOledMessenger.Checked = .ActiverOledMessenger
            lblAdresseIp.SetBounds(12, 43, 130, 18)
            lblAdresseIp.Text = My.Resources.lang.AdresseIP & " :"
            mipAdresseIp.SetBounds(148, 40, 150, 20)
            mipAdresseIp.Valeur = .AdresseIpOledMessenger
            lblPort.SetBounds(12, 71, 130, 18)
            lblPort.Text = My.Resources.lang.PortDistant & " :"
            numPort.SetBounds(148, 68, 90, 20)
            numPort.Minimum = 1
            numPort.Maximum = 65535
            numPort.Value = Math.Max(1, Math.Min(65535, .PortOledMessenger))
        End With
        btAfficheursEmbarques.SetBounds(12, 98, 200, 23)
        btAfficheursEmbarques.Text = My.Resources.lang.AfficheursEmbarques & "..."

        btOK.Text = My.Resources.lang.OK
        btOK.SetBounds(ClientSize.Width - 170, ClientSize.Height - 34, 75, 23)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.SetBounds(ClientSize.Width - 85, ClientSize.Height - 34, 75, 23)
        btAnnuler.DialogResult = DialogResult.Cancel

        Me.Controls.AddRange(New Control() {chkActiverOledMessenger, lblAdresseIp, mipAdresseIp, lblPort, numPort, btAfficheursEmbarques, btOK, btAnnuler})
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler
    End Sub

    Private Sub btAfficheursEmbarques_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btAfficheursEmbarques.Click
        Using frm As New FormAfficheurEmbarque(MonAfficheurEmbarque)
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        With FormDemarrage.MySettings
            .ActiverOledMessenger = chkActiverOledMessenger.Checked
            .AdresseIpOledMessenger = mipAdresseIp.Valeur
            .PortOledMessenger = CInt(numPort.Value)
        End With
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Paramètres › OLED Messenger : les réglages sont modifiés puis enregistrés (configuration et
    ''' afficheurs embarqués). Le chronométrage ouvert envoie dès lors vers le nouveau récepteur, et
    ''' la course chronométrée (sinon celle qu'il affiche) y part aussitôt.
    ''' </summary>
    Friend Shared Sub Modifier(ByVal Proprietaire As IWin32Window)
        Dim MonAfficheurEmbarque As AfficheurEmbarque = AfficheurEmbarque.LireFichier()
        Using frm As New FormOledMessenger(MonAfficheurEmbarque)
            If frm.ShowDialog(Proprietaire) <> DialogResult.OK Then Exit Sub
        End Using
        FormDemarrage.MySettings.EcrireConfig()
        MonAfficheurEmbarque.EcrireFichier()

        ' Le chronométrage a ouvert ses connexions (son serveur TV existe) : l'envoi est refait
        With FormChronometrage
            If .MesParametresTvServeur Is Nothing Then Exit Sub
            If .ClassementUdpOled IsNot Nothing Then .ClassementUdpOled.FermerConnexion()
            .ClassementUdpOled = Nothing
            If Not FormDemarrage.MySettings.ActiverOledMessenger Then Exit Sub
            .ClassementUdpOled = New ClassementOledMessenger(FormDemarrage.MySettings.AdresseIpOledMessenger, FormDemarrage.MySettings.PortOledMessenger, MonAfficheurEmbarque)
            If .ChronoParamCourse IsNot Nothing Then
                .ClassementUdpOled.EnvoiClassement(.ChronoConcurrents, .ChronoParamCourse, .ChronoParamDossier, True)
            ElseIf .AfficherParamCourse IsNot Nothing Then
                .ClassementUdpOled.EnvoiClassement(FormMain.ConcurrentsAfficher, .AfficherParamCourse, .AfficherParamDossier, True)
            End If
        End With
    End Sub

End Class
