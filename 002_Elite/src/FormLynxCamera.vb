''' <summary>
''' Paramètres de la caméra de photo-finish (FormMain, Paramètres › Lynx Camera) : le module image
''' (actif, adresse, port, répertoire et largeur des images) et le module tableau (actif, adresse,
''' port). Rien ne change avant OK.
''' </summary>
Public Class FormLynxCamera
    Inherits Form

    Friend ReadOnly chkActiverModuleImage As New CheckBox
    Friend ReadOnly mipAdresseModuleImage As New MasqueIP
    Friend ReadOnly numPortModuleImage As New NumericUpDown
    Friend ReadOnly txtRepertoireImage As New TextBox
    Private WithEvents btRepertoireImage As New Button
    Friend ReadOnly numLargeurImage As New NumericUpDown
    Friend ReadOnly chkActiverModuleTableau As New CheckBox
    Friend ReadOnly mipAdresseModuleTableau As New MasqueIP
    Friend ReadOnly numPortModuleTableau As New NumericUpDown
    Private WithEvents btOK As New Button
    Private ReadOnly btAnnuler As New Button

    Public Sub New()
        Me.Text = "Lynx Camera"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(430, 290)

        With FormDemarrage.MySettings
            ' Module image
            chkActiverModuleImage.SetBounds(12, 12, 400, 20)
            chkActiverModuleImage.Text = My.Resources.lang.Image
            chkActiverModuleImage.Checked = .ActiverLynxModuleImage
            AjouterLigne(My.Resources.lang.AdresseIP, mipAdresseModuleImage, 40)
            mipAdresseModuleImage.Valeur = .LynxAdresseModuleImage
            AjouterLigne(My.Resources.lang.PortDistant, numPortModuleImage, 68)
            numPortModuleImage.Maximum = 65535
            numPortModuleImage.Value = Math.Max(0, Math.Min(65535, .LynxPortModuleImage))
            AjouterLigne(My.Resources.lang.CheminImage, txtRepertoireImage, 96)
            txtRepertoireImage.Width = 210
            txtRepertoireImage.Text = .LynxRepertoireImage
            btRepertoireImage.SetBounds(382, 95, 28, 22)
            btRepertoireImage.Text = "..."
            AjouterLigne(My.Resources.lang.LargeurMaximum, numLargeurImage, 124)
            numLargeurImage.Maximum = 10000
            numLargeurImage.Value = Math.Max(0, Math.Min(10000, .LynxLargeurImage))

            ' Module tableau
            chkActiverModuleTableau.SetBounds(12, 160, 400, 20)
            chkActiverModuleTableau.Text = My.Resources.lang.Classement
            chkActiverModuleTableau.Checked = .ActiverLynxModuleTableau
            AjouterLigne(My.Resources.lang.AdresseIP, mipAdresseModuleTableau, 188)
            mipAdresseModuleTableau.Valeur = .LynxAdresseModuleTableau
            AjouterLigne(My.Resources.lang.PortDistant, numPortModuleTableau, 216)
            numPortModuleTableau.Maximum = 65535
            numPortModuleTableau.Value = Math.Max(0, Math.Min(65535, .LynxPortModuleTableau))
        End With

        btOK.Text = My.Resources.lang.OK
        btOK.SetBounds(ClientSize.Width - 170, ClientSize.Height - 34, 75, 23)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.SetBounds(ClientSize.Width - 85, ClientSize.Height - 34, 75, 23)
        btAnnuler.DialogResult = DialogResult.Cancel

        Me.Controls.AddRange(New Control() {chkActiverModuleImage, btRepertoireImage, chkActiverModuleTableau, btOK, btAnnuler})
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler
    End Sub

    ' Une ligne "libellé : contrôle", décalée sous la case de son module
    Private Sub AjouterLigne(ByVal Libelle As String, ByVal Controle As Control, ByVal Haut As Integer)
        Dim lblLibelle As New Label
        lblLibelle.SetBounds(32, Haut + 3, 130, 18)
        lblLibelle.Text = Libelle & " :"
        Controle.SetBounds(168, Haut, 150, 20)
        Me.Controls.Add(lblLibelle)
        Me.Controls.Add(Controle)
    End Sub

    Private Sub btRepertoireImage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btRepertoireImage.Click
        Using MonDialogue As New FolderBrowserDialog
            If IO.Directory.Exists(txtRepertoireImage.Text) Then MonDialogue.SelectedPath = txtRepertoireImage.Text
            If MonDialogue.ShowDialog(Me) = DialogResult.OK Then txtRepertoireImage.Text = MonDialogue.SelectedPath
        End Using
    End Sub

    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        With FormDemarrage.MySettings
            .ActiverLynxModuleImage = chkActiverModuleImage.Checked
            .LynxAdresseModuleImage = mipAdresseModuleImage.Valeur
            .LynxPortModuleImage = CInt(numPortModuleImage.Value)
            .LynxRepertoireImage = txtRepertoireImage.Text.Trim
            .LynxLargeurImage = CInt(numLargeurImage.Value)
            .ActiverLynxModuleTableau = chkActiverModuleTableau.Checked
            .LynxAdresseModuleTableau = mipAdresseModuleTableau.Valeur
            .LynxPortModuleTableau = CInt(numPortModuleTableau.Value)
        End With
        Me.DialogResult = DialogResult.OK
    End Sub

#Region "Commandes de FormMain"

    ''' <summary>
    ''' Paramètres › Lynx Camera : les réglages sont modifiés et enregistrés ; une liaison ouverte est
    ''' refaite avec eux.
    ''' </summary>
    Friend Shared Sub Modifier(ByVal Proprietaire As IWin32Window)
        Using frm As New FormLynxCamera
            If frm.ShowDialog(Proprietaire) <> DialogResult.OK Then Exit Sub
        End Using
        FormDemarrage.MySettings.EcrireConfig()
        If FormChronometrage.LynxCamera IsNot Nothing Then
            FermerLiaison()
            OuvrirLiaison()
        End If
    End Sub

    ''' <summary>
    ''' Bouton caméra de la barre d'outils : la liaison avec la caméra s'ouvre (modules activés dans
    ''' les réglages) ou se ferme. Rend True quand elle est ouverte.
    ''' </summary>
    Friend Shared Function BasculerLiaison() As Boolean
        If FormChronometrage.LynxCamera IsNot Nothing Then
            FermerLiaison()
        Else
            OuvrirLiaison()
        End If
        Return FormChronometrage.LynxCamera IsNot Nothing
    End Function

    ' Comme à l'ouverture du chronométrage : seuls les modules activés sont utilisés
    Private Shared Sub OuvrirLiaison()
        With FormDemarrage.MySettings
            If Not .ActiverLynxModuleImage AndAlso Not .ActiverLynxModuleTableau Then Exit Sub
            FormChronometrage.LynxCamera = New LynxCamera(If(.ActiverLynxModuleImage, .LynxAdresseModuleImage, ""), .LynxPortModuleImage, .LynxRepertoireImage, .LynxLargeurImage,
                                                          If(.ActiverLynxModuleTableau, .LynxAdresseModuleTableau, ""), .LynxPortModuleTableau)
        End With
        FormMain.tsslLynxCamera.Visible = True
        FormMain.tsslLynxCamera.ForeColor = Color.Red
        FormChronometrage.LynxCamera.OuvrirConnexion()
    End Sub

    Private Shared Sub FermerLiaison()
        FormChronometrage.LynxCamera.FermerConnexion()
        FormChronometrage.LynxCamera = Nothing
        FormMain.tsslLynxCamera.Visible = False
    End Sub

#End Region

End Class
