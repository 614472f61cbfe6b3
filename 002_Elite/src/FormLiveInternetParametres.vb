Imports System.IO

''' <summary>
''' Réglages du live internet : le serveur FTP où les pages sont envoyées (Settings.ServeurFTP)
''' et la page elle-même (Settings.ModeleLiveInternet) ; pour une course d'enduro, ceux des pages
''' enduro (Settings.ServeurEnduroFTP, ModeleLiveInternetEnduro) avec les fichiers des spéciales
''' (FichierFTP, NumeroTour, NomManche) et les concurrents de la course (FichierConcurrent). La
''' validation les met dans les réglages et les enregistre.
''' </summary>
Public Class FormLiveInternetParametres
    Inherits Form

    Private MesSettings As Settings
    Private ReadOnly MaCourseEnduro As Course
    Private tcPages As New TabControl
    Private tpServeur As New TabPage
    Private tpPage As New TabPage
    Private tpModeles As New TabPage
    Private tpExpert As New TabPage
    Private tpManches As New TabPage
    Friend dgvManches As New DataGridView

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
    Private numFrequenceEnvoi As New NumericUpDown
    Private WithEvents chkFrequenceActualisation As New CheckBox
    Private numFrequenceActualisation As New NumericUpDown
    Private numNombreMessages As New NumericUpDown
    Private chkCouleursCategorie As New CheckBox
    Private txtImageEntete As New TextBox
    Private txtLienImageEntete As New TextBox
    Private txtImagePiedPage As New TextBox
    Private txtLienImagePiedPage As New TextBox

    'Modèles de colonnes
    Private cbModeleMT As New ComboBox
    Private cbModeleMT3 As New ComboBox
    Private cbModeleNT As New ComboBox
    Private cbModeleDistance As New ComboBox

    'Expert
    Private WithEvents chkModeExpert As New CheckBox
    Private txtCodeAvant As New TextBox
    Private txtCodeApres As New TextBox

    Private WithEvents btOK As New Button
    Private btAnnuler As New Button

    Public Sub New(ByVal MesSettings As Settings, Optional ByVal MaCourseEnduro As Course = Nothing)
        Me.MesSettings = MesSettings
        Me.MaCourseEnduro = MaCourseEnduro
        If MesSettings.ModeleLiveInternet Is Nothing Then MesSettings.ModeleLiveInternet = New LiveInternet
        If MesSettings.ModeleLiveInternetEnduro Is Nothing Then MesSettings.ModeleLiveInternetEnduro = New LiveInternet
        Me.Text = If(MaCourseEnduro Is Nothing, "Live internet", "Live internet enduro")
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(480, 420)

        tcPages.SetBounds(12, 12, 456, 366)
        tpServeur.Text = My.Resources.lang.ServeurFTP
        tpPage.Text = My.Resources.lang.Page
        tpModeles.Text = My.Resources.lang.Modeles
        tpExpert.Text = "Expert"
        tcPages.TabPages.AddRange(New TabPage() {tpServeur, tpPage, tpModeles, tpExpert})
        If MaCourseEnduro IsNot Nothing Then
            ' Les concurrents classés sont ceux de la course modifiée
            tpManches.Text = My.Resources.lang.Manche
            tcPages.TabPages.Insert(3, tpManches)
            Dim lblConcurrents As New Label With {.Text = My.Resources.lang.ConcurrentsCourse & " : " & MaCourseEnduro.NomCourse}
            lblConcurrents.SetBounds(8, 8, 430, 18)
            dgvManches.SetBounds(8, 30, 430, 300)
            dgvManches.RowHeadersVisible = False
            dgvManches.Columns.Add("FichierFTP", My.Resources.lang.FichierFTP)
            dgvManches.Columns.Add("NumeroTour", My.Resources.lang.Tour)
            dgvManches.Columns.Add("NomManche", My.Resources.lang.Manche)
            dgvManches.Columns("NomManche").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            tpManches.Controls.AddRange(New Control() {lblConcurrents, dgvManches})
        End If

        Ligne(tpServeur, My.Resources.lang.Hote & " :", txtHote, 0)
        Ligne(tpServeur, "Port :", numPort, 1)
        numPort.Minimum = 1
        numPort.Maximum = 65535
        Ligne(tpServeur, My.Resources.lang.Utilisateur & " :", txtUtilisateur, 2)
        Ligne(tpServeur, My.Resources.lang.MotDePasse & " :", txtMotDePasse, 3)
        txtMotDePasse.UseSystemPasswordChar = True
        Ligne(tpServeur, My.Resources.lang.RepertoireDistant & " :", txtRepertoireDestination, 4)
        Ligne(tpServeur, My.Resources.lang.TempsAttenteMax & " :", numTimeOut, 5)
        numTimeOut.Minimum = 1
        numTimeOut.Maximum = 65536
        Ligne(tpServeur, "", chkModePassif, 6)
        chkModePassif.Text = My.Resources.lang.ModePassif

        Ligne(tpPage, My.Resources.lang.FichierPage & " :", txtFichierDestination, 0)
        Ligne(tpPage, My.Resources.lang.TitrePage & " :", txtTitrePage, 1)
        Ligne(tpPage, My.Resources.lang.TitreClassement & " :", txtTitreClassement, 2)
        Ligne(tpPage, My.Resources.lang.Langue & " :", cbLangue, 3)
        cbLangue.DropDownStyle = ComboBoxStyle.DropDownList
        Dim Langues() As String = Settings.ObtenirLangues()
        Dim NomsLangues() As String = Settings.ObtenirNomLangues()
        For i As Integer = 0 To Langues.Length - 1
            cbLangue.Items.Add(New ComboItemStringString(Langues(i), NomsLangues(i)))
        Next
        Ligne(tpPage, My.Resources.lang.FrequenceEnvoi & " :", numFrequenceEnvoi, 4)
        numFrequenceEnvoi.Minimum = 1
        numFrequenceEnvoi.Maximum = 3600
        Ligne(tpPage, "", chkFrequenceActualisation, 5)
        chkFrequenceActualisation.Text = My.Resources.lang.ActualiserPage
        Ligne(tpPage, My.Resources.lang.FrequenceActualisation & " :", numFrequenceActualisation, 6)
        numFrequenceActualisation.Minimum = 1
        numFrequenceActualisation.Maximum = 3600
        Ligne(tpPage, My.Resources.lang.NombreMessages & " :", numNombreMessages, 7)
        numNombreMessages.Maximum = 99
        Ligne(tpPage, "", chkCouleursCategorie, 8)
        chkCouleursCategorie.Text = My.Resources.lang.AfficherCouleursCategorie
        Ligne(tpPage, My.Resources.lang.ImageEntete & " :", txtImageEntete, 9)
        Ligne(tpPage, My.Resources.lang.LienImageEntete & " :", txtLienImageEntete, 10)
        Ligne(tpPage, My.Resources.lang.ImagePiedPage & " :", txtImagePiedPage, 11)
        Ligne(tpPage, My.Resources.lang.LienImagePiedPage & " :", txtLienImagePiedPage, 12)

        ' Modèles de colonnes des répertoires du live internet (nom du fichier sans .xml)
        Ligne(tpModeles, My.Resources.lang.TypeClassementMT & " :", cbModeleMT, 0)
        Ligne(tpModeles, My.Resources.lang.TypeClassementMT3 & " :", cbModeleMT3, 1)
        Ligne(tpModeles, My.Resources.lang.TypeClassementNT & " :", cbModeleNT, 2)
        Ligne(tpModeles, My.Resources.lang.TypeClassementDistance & " :", cbModeleDistance, 3)
        RemplirModeles(cbModeleMT, Constantes.REPERTOIRE_MODELE_INTERNET_MT)
        RemplirModeles(cbModeleMT3, Constantes.REPERTOIRE_MODELE_INTERNET_MT3)
        RemplirModeles(cbModeleNT, Constantes.REPERTOIRE_MODELE_INTERNET_NT)
        RemplirModeles(cbModeleDistance, Constantes.REPERTOIRE_MODELE_INTERNET_DISTANCE)

        chkModeExpert.SetBounds(8, 8, 430, 20)
        chkModeExpert.Text = My.Resources.lang.ModeExpert
        Dim lblCodeAvant As New Label With {.Text = My.Resources.lang.CodeAvant & " :"}
        lblCodeAvant.SetBounds(8, 34, 430, 18)
        txtCodeAvant.SetBounds(8, 54, 430, 124)
        Dim lblCodeApres As New Label With {.Text = My.Resources.lang.CodeApres & " :"}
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

    Private Shared Sub RemplirModeles(ByVal MonCombo As ComboBox, ByVal Repertoire As String)
        MonCombo.Items.Clear()
        If Repertoire Is Nothing OrElse Not Directory.Exists(Repertoire) Then Exit Sub
        For Each Fichier As String In Directory.GetFiles(Repertoire, "*.xml")
            MonCombo.Items.Add(Path.GetFileNameWithoutExtension(Fichier))
        Next
    End Sub

    Private Shared Function Borner(ByVal Valeur As Decimal, ByVal MonNumeric As NumericUpDown) As Decimal
        Return Math.Max(MonNumeric.Minimum, Math.Min(MonNumeric.Maximum, Valeur))
    End Function

    ' Le serveur et le modèle de page édités : ceux des pages enduro pour une course d'enduro
    Private ReadOnly Property MonModele As LiveInternet
        Get
            Return If(MaCourseEnduro Is Nothing, MesSettings.ModeleLiveInternet, MesSettings.ModeleLiveInternetEnduro)
        End Get
    End Property

    Private Sub ReglagesVersControles()
        With If(MaCourseEnduro Is Nothing, MesSettings.ServeurFTP, MesSettings.ServeurEnduroFTP)
            txtHote.Text = .Hote
            numPort.Value = Borner(.Port, numPort)
            txtUtilisateur.Text = .Utilisateur
            txtMotDePasse.Text = .MotDePasse
            txtRepertoireDestination.Text = .RepertoireDestination
            numTimeOut.Value = Borner(.TimeOut, numTimeOut)
            chkModePassif.Checked = .UtiliserModePassif
        End With
        With MonModele
            If MaCourseEnduro IsNot Nothing AndAlso .ListeImportCourseFTP IsNot Nothing Then
                For Each MaManche As LiveInternet.ParamImportCourseFTP In .ListeImportCourseFTP
                    dgvManches.Rows.Add(MaManche.FichierFTP, MaManche.NumeroTour.ToString, MaManche.NomManche)
                Next
            End If
            txtFichierDestination.Text = .FichierDestination
            txtTitrePage.Text = .TitrePage
            txtTitreClassement.Text = .TitreClassement
            ' Sans langue propre, la page prend celle du programme
            Dim Langue As String = If(String.IsNullOrEmpty(.Langue), MesSettings.Langue, .Langue)
            For i As Integer = 0 To cbLangue.Items.Count - 1
                If CType(cbLangue.Items(i), ComboItemStringString).Id = Langue Then cbLangue.SelectedIndex = i
            Next
            If cbLangue.SelectedIndex = -1 AndAlso cbLangue.Items.Count > 0 Then cbLangue.SelectedIndex = 0
            ' Les fréquences sont en millisecondes
            numFrequenceEnvoi.Value = Borner(.FrequenceEnvoi \ 1000, numFrequenceEnvoi)
            chkFrequenceActualisation.Checked = .ActiverFrequenceActualisation
            numFrequenceActualisation.Value = Borner(.FrequenceActualisation \ 1000, numFrequenceActualisation)
            numNombreMessages.Value = Borner(.NombreMessages, numNombreMessages)
            chkCouleursCategorie.Checked = .AfficherCouleursCategorie
            txtImageEntete.Text = .ImageEntete
            txtLienImageEntete.Text = .LienImageEntete
            txtImagePiedPage.Text = .ImagePiedPage
            txtLienImagePiedPage.Text = .LienImagePiedPage
            cbModeleMT.Text = .ModelesMTParDefaut
            cbModeleMT3.Text = .ModelesMT3ParDefaut
            cbModeleNT.Text = .ModelesNTParDefaut
            cbModeleDistance.Text = .ModelesDistanceParDefaut
            chkModeExpert.Checked = .ActiverModeExpert
            txtCodeAvant.Text = .CodeAvantClassement
            txtCodeApres.Text = .CodeApresClassement
        End With
        chkFrequenceActualisation_CheckedChanged(chkFrequenceActualisation, EventArgs.Empty)
        chkModeExpert_CheckedChanged(chkModeExpert, EventArgs.Empty)
    End Sub

    Private Sub chkFrequenceActualisation_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFrequenceActualisation.CheckedChanged
        numFrequenceActualisation.Enabled = chkFrequenceActualisation.Checked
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
            Dim MaManche As LiveInternet.ParamImportCourseFTP
            MaManche.NomManche = CStr(If(MaLigne.Cells("NomManche").Value, "")).Trim
            If Fichier = "" AndAlso Tour = "" AndAlso MaManche.NomManche = "" Then Continue For
            If Fichier = "" OrElse Not Integer.TryParse(Tour, MaManche.NumeroTour) OrElse MaManche.NumeroTour < 0 Then
                MaLigne.ErrorText = My.Resources.lang.MsgFichierFTPTour
                tcPages.SelectedTab = tpManches
                Exit Sub
            End If
            MaLigne.ErrorText = ""
            MaManche.FichierFTP = Fichier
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
        If MaCourseEnduro Is Nothing Then MesSettings.ServeurFTP = MonServeur Else MesSettings.ServeurEnduroFTP = MonServeur

        With MonModele
            If MaCourseEnduro IsNot Nothing Then
                ' Toujours un tableau : le code enduro lit sa longueur sans le tester
                .ListeImportCourseFTP = MesManches.ToArray
                .FichierConcurrent = MaCourseEnduro.PathFichier
            End If
            .FichierDestination = If(txtFichierDestination.Text.Trim = "", "live.html", txtFichierDestination.Text.Trim)
            .TitrePage = txtTitrePage.Text
            .TitreClassement = txtTitreClassement.Text
            Dim Langue As ComboItemStringString = TryCast(cbLangue.SelectedItem, ComboItemStringString)
            .Langue = If(Langue Is Nothing, "", Langue.Id)
            .FrequenceEnvoi = CInt(numFrequenceEnvoi.Value) * 1000
            .ActiverFrequenceActualisation = chkFrequenceActualisation.Checked
            .FrequenceActualisation = CInt(numFrequenceActualisation.Value) * 1000
            .NombreMessages = CInt(numNombreMessages.Value)
            .AfficherCouleursCategorie = chkCouleursCategorie.Checked
            .ImageEntete = txtImageEntete.Text.Trim
            .LienImageEntete = txtLienImageEntete.Text.Trim
            .ImagePiedPage = txtImagePiedPage.Text.Trim
            .LienImagePiedPage = txtLienImagePiedPage.Text.Trim
            .ModelesMTParDefaut = cbModeleMT.Text.Trim
            .ModelesMT3ParDefaut = cbModeleMT3.Text.Trim
            .ModelesNTParDefaut = cbModeleNT.Text.Trim
            .ModelesDistanceParDefaut = cbModeleDistance.Text.Trim
            .ActiverModeExpert = chkModeExpert.Checked
            .CodeAvantClassement = txtCodeAvant.Text
            .CodeApresClassement = txtCodeApres.Text
        End With
        MesSettings.EcrireConfig()
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
