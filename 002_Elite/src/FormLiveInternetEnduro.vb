Imports System.IO

''' <summary>
''' Réglages du live internet enduro : le serveur FTP des spéciales et des pages
''' (Settings.ServeurEnduroFTP) et la page enduro (Settings.ModeleLiveInternetEnduro) : les
''' fichiers des spéciales (FichierFTP, NumeroTour, NomManche) et les concurrents de la course
''' donnée (FichierConcurrent). La validation les met dans les réglages et les enregistre.
''' </summary>
Public Class FormLiveInternetEnduro
    Inherits Form

    Private MesSettings As Settings
    Private MaCourse As Course
    Private tcPages As New TabControl
    Private tpServeur As New TabPage
    Private tpPage As New TabPage
    Private tpManches As New TabPage
    Private tpExpert As New TabPage

    'Serveur FTP
    Friend txtHote As New TextBox
    Private numPort As New NumericUpDown
    Private txtUtilisateur As New TextBox
    Private txtMotDePasse As New TextBox
    Private txtRepertoireDestination As New TextBox
    Private numTimeOut As New NumericUpDown
    Private chkModePassif As New CheckBox

    'Page
    Private txtFichierDestination As New TextBox
    Private txtTitrePage As New TextBox
    Private txtTitreClassement As New TextBox
    Private cbLangue As New ComboBox
    Private numFrequenceActualisation As New NumericUpDown
    Private numNombreMessages As New NumericUpDown
    Private cbModeleMT As New ComboBox
    Private txtImageEntete As New TextBox
    Private txtLienImageEntete As New TextBox
    Private txtImagePiedPage As New TextBox
    Private txtLienImagePiedPage As New TextBox

    'Spéciales : un fichier de course exportée et le tour lu dans ce fichier, par colonne de la page
    Friend dgvManches As New DataGridView

    'Expert
    Private WithEvents chkModeExpert As New CheckBox
    Private txtCodeAvant As New TextBox
    Private txtCodeApres As New TextBox

    Private WithEvents btOK As New Button
    Private btAnnuler As New Button

    Public Sub New(ByVal MesSettings As Settings, ByVal MaCourse As Course)
        Me.MesSettings = MesSettings
        Me.MaCourse = MaCourse
        If MesSettings.ModeleLiveInternetEnduro Is Nothing Then MesSettings.ModeleLiveInternetEnduro = New LiveInternet
        Me.Text = "Live internet enduro"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(480, 420)

        tcPages.SetBounds(12, 12, 456, 366)
        tpServeur.Text = "Serveur FTP"
        tpPage.Text = My.Resources.lang.Page
        tpManches.Text = My.Resources.lang.Manche
        tpExpert.Text = "Expert"
        tcPages.TabPages.AddRange(New TabPage() {tpServeur, tpPage, tpManches, tpExpert})

        Ligne(tpServeur, "Hôte :", txtHote, 0)
        Ligne(tpServeur, "Port :", numPort, 1)
        numPort.Minimum = 1
        numPort.Maximum = 65535
        Ligne(tpServeur, "Utilisateur :", txtUtilisateur, 2)
        Ligne(tpServeur, "Mot de passe :", txtMotDePasse, 3)
        txtMotDePasse.UseSystemPasswordChar = True
        Ligne(tpServeur, "Répertoire destination :", txtRepertoireDestination, 4)
        Ligne(tpServeur, "Temps d'attente max. (s) :", numTimeOut, 5)
        numTimeOut.Minimum = 1
        numTimeOut.Maximum = 65536
        Ligne(tpServeur, "", chkModePassif, 6)
        chkModePassif.Text = "Utiliser le mode passif"

        Ligne(tpPage, "Fichier de la page :", txtFichierDestination, 0)
        Ligne(tpPage, "Titre de la page :", txtTitrePage, 1)
        Ligne(tpPage, "Titre du classement :", txtTitreClassement, 2)
        Ligne(tpPage, My.Resources.lang.Langue & " :", cbLangue, 3)
        cbLangue.DropDownStyle = ComboBoxStyle.DropDownList
        Dim Langues() As String = Settings.ObtenirLangues()
        Dim NomsLangues() As String = Settings.ObtenirNomLangues()
        For i As Integer = 0 To Langues.Length - 1
            cbLangue.Items.Add(New ComboItemStringString(Langues(i), NomsLangues(i)))
        Next
        Ligne(tpPage, "Actualisation toutes les (s) :", numFrequenceActualisation, 4)
        numFrequenceActualisation.Minimum = 1
        numFrequenceActualisation.Maximum = 3600
        Ligne(tpPage, My.Resources.lang.NombreMessages & " :", numNombreMessages, 5)
        numNombreMessages.Maximum = 99
        ' Les pages enduro prennent le modèle de colonnes du Moto Trial (nom du fichier sans .xml)
        Ligne(tpPage, My.Resources.lang.Modeles & " :", cbModeleMT, 6)
        If Directory.Exists(Constantes.REPERTOIRE_MODELE_INTERNET_MT) Then
            For Each Fichier As String In Directory.GetFiles(Constantes.REPERTOIRE_MODELE_INTERNET_MT, "*.xml")
                cbModeleMT.Items.Add(Path.GetFileNameWithoutExtension(Fichier))
            Next
        End If
        Ligne(tpPage, "Image d'entête (adresse) :", txtImageEntete, 7)
        Ligne(tpPage, "Lien de l'image d'entête :", txtLienImageEntete, 8)
        Ligne(tpPage, "Image de pied de page :", txtImagePiedPage, 9)
        Ligne(tpPage, "Lien de l'image de pied :", txtLienImagePiedPage, 10)

        ' Les concurrents classés sont ceux de la course modifiée
        Dim lblConcurrents As New Label With {.Text = "Concurrents de la course : " & MaCourse.NomCourse}
        lblConcurrents.SetBounds(8, 8, 430, 18)
        dgvManches.SetBounds(8, 30, 430, 300)
        dgvManches.RowHeadersVisible = False
        dgvManches.AllowUserToAddRows = True
        dgvManches.AllowUserToDeleteRows = True
        dgvManches.Columns.Add("FichierFTP", "Fichier FTP")
        dgvManches.Columns.Add("NumeroTour", "Tour")
        dgvManches.Columns.Add("NomManche", My.Resources.lang.Manche)
        dgvManches.Columns("FichierFTP").Width = 190
        dgvManches.Columns("NumeroTour").Width = 60
        dgvManches.Columns("NomManche").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        tpManches.Controls.AddRange(New Control() {lblConcurrents, dgvManches})

        chkModeExpert.SetBounds(8, 8, 430, 20)
        chkModeExpert.Text = "Mode expert : le code donné remplace l'entête de la page"
        Dim lblCodeAvant As New Label With {.Text = "Code avant le classement :"}
        lblCodeAvant.SetBounds(8, 34, 430, 18)
        txtCodeAvant.SetBounds(8, 54, 430, 124)
        Dim lblCodeApres As New Label With {.Text = "Code après le classement :"}
        lblCodeApres.SetBounds(8, 184, 430, 18)
        txtCodeApres.SetBounds(8, 204, 430, 124)
        For Each MonTexte As TextBox In New TextBox() {txtCodeAvant, txtCodeApres}
            MonTexte.Multiline = True
            MonTexte.ScrollBars = ScrollBars.Both
            MonTexte.WordWrap = False
            MonTexte.AcceptsReturn = True
        Next
        tpExpert.Controls.AddRange(New Control() {chkModeExpert, lblCodeAvant, txtCodeAvant, lblCodeApres, txtCodeApres})

        btOK.SetBounds(312, 388, 75, 23)
        btOK.Text = My.Resources.lang.OK
        btAnnuler.SetBounds(393, 388, 75, 23)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.DialogResult = DialogResult.Cancel
        btAnnuler.CausesValidation = False
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler
        Me.Controls.AddRange(New Control() {tcPages, btOK, btAnnuler})

        ReglagesVersControles()
    End Sub

    ' Un libellé et son contrôle sur la ligne donnée d'une page
    Private Shared Sub Ligne(ByVal Page As TabPage, ByVal Texte As String, ByVal MonControle As Control, ByVal Rang As Integer)
        Dim Y As Integer = 8 + Rang * 25
        If Texte <> "" Then
            Dim MonLabel As New Label With {.Text = Texte}
            MonLabel.SetBounds(8, Y + 3, 200, 18)
            Page.Controls.Add(MonLabel)
        End If
        MonControle.SetBounds(212, Y, 226, 21)
        Page.Controls.Add(MonControle)
    End Sub

    Private Shared Function Borner(ByVal Valeur As Decimal, ByVal MonNumeric As NumericUpDown) As Decimal
        Return Math.Max(MonNumeric.Minimum, Math.Min(MonNumeric.Maximum, Valeur))
    End Function

    Private Sub ReglagesVersControles()
        With MesSettings.ServeurEnduroFTP
            txtHote.Text = .Hote
            numPort.Value = Borner(.Port, numPort)
            txtUtilisateur.Text = .Utilisateur
            txtMotDePasse.Text = .MotDePasse
            txtRepertoireDestination.Text = .RepertoireDestination
            numTimeOut.Value = Borner(.TimeOut, numTimeOut)
            chkModePassif.Checked = .UtiliserModePassif
        End With
        With MesSettings.ModeleLiveInternetEnduro
            txtFichierDestination.Text = .FichierDestination
            txtTitrePage.Text = .TitrePage
            txtTitreClassement.Text = .TitreClassement
            ' Sans langue propre, la page prend celle du programme
            Dim Langue As String = If(String.IsNullOrEmpty(.Langue), MesSettings.Langue, .Langue)
            For i As Integer = 0 To cbLangue.Items.Count - 1
                If CType(cbLangue.Items(i), ComboItemStringString).Id = Langue Then cbLangue.SelectedIndex = i
            Next
            If cbLangue.SelectedIndex = -1 AndAlso cbLangue.Items.Count > 0 Then cbLangue.SelectedIndex = 0
            ' La fréquence est en millisecondes
            numFrequenceActualisation.Value = Borner(.FrequenceActualisation \ 1000, numFrequenceActualisation)
            numNombreMessages.Value = Borner(.NombreMessages, numNombreMessages)
            cbModeleMT.Text = .ModelesMTParDefaut
            txtImageEntete.Text = .ImageEntete
            txtLienImageEntete.Text = .LienImageEntete
            txtImagePiedPage.Text = .ImagePiedPage
            txtLienImagePiedPage.Text = .LienImagePiedPage
            If .ListeImportCourseFTP IsNot Nothing Then
                For Each MaManche As LiveInternet.ParamImportCourseFTP In .ListeImportCourseFTP
                    dgvManches.Rows.Add(MaManche.FichierFTP, MaManche.NumeroTour.ToString, MaManche.NomManche)
                Next
            End If
            chkModeExpert.Checked = .ActiverModeExpert
            txtCodeAvant.Text = .CodeAvantClassement
            txtCodeApres.Text = .CodeApresClassement
        End With
        chkModeExpert_CheckedChanged(chkModeExpert, EventArgs.Empty)
    End Sub

    Private Sub chkModeExpert_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkModeExpert.CheckedChanged
        txtCodeAvant.Enabled = chkModeExpert.Checked
        txtCodeApres.Enabled = chkModeExpert.Checked
    End Sub

    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        ' Une spéciale veut un fichier et un numéro de tour ; une ligne vide est ignorée
        Dim MesManches As New List(Of LiveInternet.ParamImportCourseFTP)
        dgvManches.EndEdit()
        For Each MaLigne As DataGridViewRow In dgvManches.Rows
            If MaLigne.IsNewRow Then Continue For
            Dim Fichier As String = CStr(If(MaLigne.Cells("FichierFTP").Value, "")).Trim
            Dim Tour As String = CStr(If(MaLigne.Cells("NumeroTour").Value, "")).Trim
            Dim Nom As String = CStr(If(MaLigne.Cells("NomManche").Value, "")).Trim
            If Fichier = "" AndAlso Tour = "" AndAlso Nom = "" Then Continue For
            Dim MaManche As LiveInternet.ParamImportCourseFTP
            If Fichier = "" OrElse Not Integer.TryParse(Tour, MaManche.NumeroTour) OrElse MaManche.NumeroTour < 0 Then
                MaLigne.ErrorText = "Donner le fichier FTP et le numéro du tour"
                tcPages.SelectedTab = tpManches
                Exit Sub
            End If
            MaLigne.ErrorText = ""
            MaManche.FichierFTP = Fichier
            MaManche.NomManche = Nom
            MesManches.Add(MaManche)
        Next

        Dim MonServeur As FTP.ConnexionFTP
        MonServeur.Hote = txtHote.Text.Trim
        MonServeur.Port = CInt(numPort.Value)
        MonServeur.Utilisateur = txtUtilisateur.Text
        MonServeur.MotDePasse = txtMotDePasse.Text
        MonServeur.RepertoireDestination = txtRepertoireDestination.Text
        MonServeur.TimeOut = CInt(numTimeOut.Value)
        MonServeur.UtiliserModePassif = chkModePassif.Checked
        MesSettings.ServeurEnduroFTP = MonServeur

        With MesSettings.ModeleLiveInternetEnduro
            .FichierDestination = If(txtFichierDestination.Text.Trim = "", "live.html", txtFichierDestination.Text.Trim)
            .TitrePage = txtTitrePage.Text
            .TitreClassement = txtTitreClassement.Text
            Dim Langue As ComboItemStringString = TryCast(cbLangue.SelectedItem, ComboItemStringString)
            .Langue = If(Langue Is Nothing, "", Langue.Id)
            .FrequenceActualisation = CInt(numFrequenceActualisation.Value) * 1000
            .NombreMessages = CInt(numNombreMessages.Value)
            .ModelesMTParDefaut = cbModeleMT.Text.Trim
            .ImageEntete = txtImageEntete.Text.Trim
            .LienImageEntete = txtLienImageEntete.Text.Trim
            .ImagePiedPage = txtImagePiedPage.Text.Trim
            .LienImagePiedPage = txtLienImagePiedPage.Text.Trim
            ' Toujours un tableau : le code enduro lit sa longueur sans le tester
            .ListeImportCourseFTP = MesManches.ToArray
            .FichierConcurrent = MaCourse.PathFichier
            .ActiverModeExpert = chkModeExpert.Checked
            .CodeAvantClassement = txtCodeAvant.Text
            .CodeApresClassement = txtCodeApres.Text
        End With
        MesSettings.EcrireConfig()
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
