''' <summary>
''' Paramètres des panneaux d'affichage (FormMain, Paramètres › Panneau) : pour chacun des trois
''' panneaux, sa liaison (port COM), son protocole, sa luminosité et ses caractères par ligne, puis,
''' pour chaque modèle (type de classement de la course, ou hors chronométrage), les pages et les
''' lignes affichées. La case Test passe les panneaux en mode test (PanneauxConnexions) avec les
''' réglages en cours, jusqu'à ce qu'elle soit décochée ou la fenêtre fermée. Les réglages donnés
''' (une copie) ne sont repris qu'à la validation (OK).
''' </summary>
Public Class FormPanneaux
    Inherits Form

    Friend WithEvents cbPanneau As New ComboBox
    Friend ReadOnly chkActiverPanneau As New CheckBox
    Friend ReadOnly chkUtiliserPortCom As New CheckBox
    Friend ReadOnly cbPortCom As New ComboBox
    Friend ReadOnly cbProtocole As New ComboBox
    Friend ReadOnly cbLuminosite As New ComboBox
    Friend ReadOnly numCaracteresLigne As New NumericUpDown
    Friend WithEvents cbModele As New ComboBox
    Friend ReadOnly numPageDebut As New NumericUpDown
    Friend ReadOnly numPageFin As New NumericUpDown
    Friend ReadOnly numTempoPage1 As New NumericUpDown
    Friend ReadOnly numTempoPageAutre As New NumericUpDown
    Friend ReadOnly chkMasquerConcurrentSansPassage As New CheckBox
    Friend ReadOnly chkAfficherPassageTour As New CheckBox
    Friend ReadOnly numPassageTour As New NumericUpDown
    Friend WithEvents dgvLignes As New DataGridView
    Friend WithEvents chkModeTest As New CheckBox
    Private ReadOnly btOK As New Button
    Private ReadOnly btAnnuler As New Button

    ''' <summary>
    ''' Les panneaux modifiés (la copie donnée à la fenêtre).
    ''' </summary>
    Friend ReadOnly MesPanneaux As Panneaux
    Private IndexPanneau As Integer = -1
    Private IndexModele As Integer = -1
    ' Connexion des panneaux en mode test : celle du chronométrage, ou une connexion de la fenêtre
    Private _ConnexionTest As PanneauxConnexions
    Private _ConnexionTestTemporaire As Boolean

    Public Sub New(ByVal MesPanneaux As Panneaux)
        Me.MesPanneaux = MesPanneaux
        Me.Text = My.Resources.lang.Panneau
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(720, 520)

        ' Panneau
        AjouterLigne(My.Resources.lang.Panneau, cbPanneau, 12, 12)
        cbPanneau.DropDownStyle = ComboBoxStyle.DropDownList
        For i As Integer = 1 To MesPanneaux.MonPanneau.Length
            cbPanneau.Items.Add(My.Resources.lang.Panneau & " " & i.ToString)
        Next
        chkActiverPanneau.SetBounds(360, 12, 300, 20)
        chkActiverPanneau.Text = My.Resources.lang.Panneau
        chkUtiliserPortCom.SetBounds(12, 40, 130, 20)
        chkUtiliserPortCom.Text = My.Resources.lang.PortCom
        cbPortCom.SetBounds(148, 39, 150, 21)
        cbPortCom.DropDownStyle = ComboBoxStyle.DropDown
        cbPortCom.Items.AddRange(IO.Ports.SerialPort.GetPortNames())
        AjouterLigne(My.Resources.lang.Protocole, cbProtocole, 360, 40)
        cbProtocole.DropDownStyle = ComboBoxStyle.DropDownList
        cbProtocole.Items.AddRange(Panneau.ListeProtocole)
        AjouterLigne(My.Resources.lang.Luminosite, cbLuminosite, 12, 68)
        cbLuminosite.DropDownStyle = ComboBoxStyle.DropDownList
        cbLuminosite.Items.AddRange([Enum].GetNames(GetType(Panneau.EnumLuminositePanneau)))
        AjouterLigne(My.Resources.lang.Largeur, numCaracteresLigne, 360, 68)
        numCaracteresLigne.Minimum = 1
        numCaracteresLigne.Maximum = 255

        ' Modèle : pages et lignes
        AjouterLigne(My.Resources.lang.TypeClassement, cbModele, 12, 108)
        cbModele.DropDownStyle = ComboBoxStyle.DropDownList
        cbModele.Items.AddRange(New String() {My.Resources.lang.TypeClassementMT, My.Resources.lang.TypeClassementMT3, My.Resources.lang.TypeClassementNT,
                                              My.Resources.lang.TypeClassementDistance, My.Resources.lang.Aucun})
        AjouterLigne(My.Resources.lang.PageDebut, numPageDebut, 12, 136)
        AjouterLigne(My.Resources.lang.PageFin, numPageFin, 360, 136)
        AjouterLigne(My.Resources.lang.TempoPage1, numTempoPage1, 12, 164)
        AjouterLigne(My.Resources.lang.TempoPageAutre, numTempoPageAutre, 360, 164)
        For Each Nombre As NumericUpDown In New NumericUpDown() {numPageDebut, numPageFin, numTempoPage1, numTempoPageAutre, numPassageTour}
            Nombre.Minimum = 0
            Nombre.Maximum = 9999
        Next
        chkMasquerConcurrentSansPassage.SetBounds(12, 192, 340, 20)
        chkMasquerConcurrentSansPassage.Text = My.Resources.lang.MasquerConcurrentSansPassage
        chkAfficherPassageTour.SetBounds(360, 192, 200, 20)
        chkAfficherPassageTour.Text = My.Resources.lang.AfficherPassagesTour
        numPassageTour.SetBounds(566, 191, 70, 20)

        With dgvLignes
            .SetBounds(12, 222, 696, 250)
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            .AllowUserToResizeRows = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .Columns.Add(New DataGridViewTextBoxColumn With {.Name = "NumeroLigne", .HeaderText = My.Resources.lang.Ligne})
            .Columns.Add(New DataGridViewTextBoxColumn With {.Name = "CaractereDebut", .HeaderText = My.Resources.lang.PremierCaractere})
            .Columns.Add(New DataGridViewTextBoxColumn With {.Name = "CaractereFin", .HeaderText = My.Resources.lang.DernierCaractere})
            .Columns.Add(ColonneListe("Champs", My.Resources.lang.Champ, GetType(PanneauConfigurationLigne.TypeChampsPanneau)))
            .Columns.Add(ColonneListe("Alignement", My.Resources.lang.Alignement, GetType(PanneauConfigurationLigne.AlignementLigne)))
            .Columns.Add(ColonneListe("Couleur", My.Resources.lang.Couleurs, GetType(PanneauConfigurationLigne.CouleurLigne)))
            .Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Valeur", .HeaderText = My.Resources.lang.Valeur})
            .Columns.Add(New DataGridViewTextBoxColumn With {.Name = "CaractereDebutTexte", .HeaderText = My.Resources.lang.PremierCaractereTexte})
            .Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Index", .HeaderText = FormMain.MesIntitulesChamps("Position")})
        End With

        chkModeTest.SetBounds(12, ClientSize.Height - 32, 200, 20)
        chkModeTest.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        chkModeTest.Text = My.Resources.lang.Tester
        btOK.Text = My.Resources.lang.OK
        btOK.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btOK.SetBounds(ClientSize.Width - 170, ClientSize.Height - 34, 75, 23)
        btOK.DialogResult = DialogResult.OK
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btAnnuler.SetBounds(ClientSize.Width - 85, ClientSize.Height - 34, 75, 23)
        btAnnuler.DialogResult = DialogResult.Cancel

        Me.Controls.AddRange(New Control() {chkActiverPanneau, chkUtiliserPortCom, cbPortCom, chkMasquerConcurrentSansPassage, chkAfficherPassageTour, numPassageTour, dgvLignes, chkModeTest, btOK, btAnnuler})
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler

        cbModele.SelectedIndex = 0
        cbPanneau.SelectedIndex = 0
    End Sub

    ' Une ligne "libellé : contrôle" à la place donnée
    Private Sub AjouterLigne(ByVal Libelle As String, ByVal Controle As Control, ByVal Gauche As Integer, ByVal Haut As Integer)
        Dim lblLibelle As New Label
        lblLibelle.SetBounds(Gauche, Haut + 3, 150, 18)
        lblLibelle.Text = Libelle & " :"
        Controle.SetBounds(Gauche + 156, Haut, 180, 20)
        Me.Controls.Add(lblLibelle)
        Me.Controls.Add(Controle)
    End Sub

    ' Colonne de choix des valeurs d'une énumération (la valeur de la cellule est l'entier)
    Private Shared Function ColonneListe(ByVal Nom As String, ByVal Titre As String, ByVal TypeEnum As Type) As DataGridViewComboBoxColumn
        Dim MesItems As New List(Of ComboItemIntString)
        For Each Valeur As Object In [Enum].GetValues(TypeEnum)
            MesItems.Add(New ComboItemIntString(CInt(Valeur), [Enum].GetName(TypeEnum, Valeur)))
        Next
        Return New DataGridViewComboBoxColumn With {.Name = Nom, .HeaderText = Titre, .ValueMember = "Id", .DisplayMember = "Valeur", .DataSource = MesItems.ToArray}
    End Function

#Region "Lecture et écriture"

    Private Sub cbPanneau_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbPanneau.SelectedIndexChanged
        If IndexPanneau <> -1 Then EcrireDonnees()
        IndexPanneau = cbPanneau.SelectedIndex
        LireDonnees()
    End Sub

    Private Sub cbModele_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbModele.SelectedIndexChanged
        If IndexPanneau = -1 Then
            IndexModele = cbModele.SelectedIndex
            Exit Sub
        End If
        EcrireModele()
        IndexModele = cbModele.SelectedIndex
        LireModele()
    End Sub

    Private Sub LireDonnees()
        With MesPanneaux.MonPanneau(IndexPanneau)
            chkActiverPanneau.Checked = .ActiverPanneau
            chkUtiliserPortCom.Checked = .UtiliserPortCom
            cbPortCom.Text = .PortCom
            cbProtocole.SelectedIndex = Math.Min(CInt(.Protocole), cbProtocole.Items.Count - 1)
            cbLuminosite.SelectedIndex = Math.Min(CInt(.Luminosite), cbLuminosite.Items.Count - 1)
            numCaracteresLigne.Value = Math.Max(numCaracteresLigne.Minimum, Math.Min(numCaracteresLigne.Maximum, .CaracteresLigne))
        End With
        LireModele()
    End Sub

    ''' <summary>
    ''' Le panneau affiché et son modèle affiché sont écrits dans MesPanneaux.
    ''' </summary>
    Friend Sub EcrireDonnees()
        With MesPanneaux.MonPanneau(IndexPanneau)
            .ActiverPanneau = chkActiverPanneau.Checked
            .UtiliserPortCom = chkUtiliserPortCom.Checked
            .PortCom = cbPortCom.Text.Trim
            .Protocole = CType(cbProtocole.SelectedIndex, Panneau.EnumProtocolePanneau)
            .Luminosite = CType(cbLuminosite.SelectedIndex, Panneau.EnumLuminositePanneau)
            .CaracteresLigne = CInt(numCaracteresLigne.Value)
        End With
        EcrireModele()
    End Sub

    Private Sub LireModele()
        With MesPanneaux.MonPanneau(IndexPanneau).Configuration.ModelePanneau(IndexModele)
            numPageDebut.Value = Math.Max(0, Math.Min(9999, .PageDebut))
            numPageFin.Value = Math.Max(0, Math.Min(9999, .PageFin))
            numTempoPage1.Value = Math.Max(0, Math.Min(9999, .TempoPage1))
            numTempoPageAutre.Value = Math.Max(0, Math.Min(9999, .TempoPageAutre))
            chkMasquerConcurrentSansPassage.Checked = .MasquerConcurrentSansPassage
            chkAfficherPassageTour.Checked = .AfficherPassageTour
            numPassageTour.Value = Math.Max(0, Math.Min(9999, .PassageTour))
            dgvLignes.Rows.Clear()
            For Each MaLigne As PanneauConfigurationLigne In .Lignes
                dgvLignes.Rows.Add(MaLigne.NumeroLigne.ToString, MaLigne.CaractereDebut.ToString, MaLigne.CaractereFin.ToString, CInt(MaLigne.Champs), CInt(MaLigne.Alignement),
                                   CInt(MaLigne.Couleur), MaLigne.Valeur, MaLigne.CaractereDebutTexte.ToString, MaLigne.Index.ToString)
            Next
        End With
    End Sub

    ' Une ligne de la grille sans numéro de ligne lisible (de 1 à 16) est laissée de côté
    Private Sub EcrireModele()
        With MesPanneaux.MonPanneau(IndexPanneau).Configuration.ModelePanneau(IndexModele)
            .PageDebut = CInt(numPageDebut.Value)
            .PageFin = CInt(numPageFin.Value)
            .TempoPage1 = CInt(numTempoPage1.Value)
            .TempoPageAutre = CInt(numTempoPageAutre.Value)
            .MasquerConcurrentSansPassage = chkMasquerConcurrentSansPassage.Checked
            .AfficherPassageTour = chkAfficherPassageTour.Checked
            .PassageTour = CInt(numPassageTour.Value)
            dgvLignes.EndEdit()
            .Lignes.Clear()
            For Each Ligne As DataGridViewRow In dgvLignes.Rows
                Dim MaLigne As New PanneauConfigurationLigne
                If Ligne.IsNewRow OrElse Not Integer.TryParse(Convert.ToString(Ligne.Cells("NumeroLigne").Value), MaLigne.NumeroLigne) OrElse MaLigne.NumeroLigne < 1 OrElse MaLigne.NumeroLigne > 16 Then Continue For
                Integer.TryParse(Convert.ToString(Ligne.Cells("CaractereDebut").Value), MaLigne.CaractereDebut)
                Integer.TryParse(Convert.ToString(Ligne.Cells("CaractereFin").Value), MaLigne.CaractereFin)
                If Ligne.Cells("Champs").Value IsNot Nothing Then MaLigne.Champs = CType(CInt(Ligne.Cells("Champs").Value), PanneauConfigurationLigne.TypeChampsPanneau)
                If Ligne.Cells("Alignement").Value IsNot Nothing Then MaLigne.Alignement = CType(CInt(Ligne.Cells("Alignement").Value), PanneauConfigurationLigne.AlignementLigne)
                If Ligne.Cells("Couleur").Value IsNot Nothing Then MaLigne.Couleur = CType(CInt(Ligne.Cells("Couleur").Value), PanneauConfigurationLigne.CouleurLigne)
                MaLigne.Valeur = Convert.ToString(Ligne.Cells("Valeur").Value)
                If Not Integer.TryParse(Convert.ToString(Ligne.Cells("CaractereDebutTexte").Value), MaLigne.CaractereDebutTexte) OrElse MaLigne.CaractereDebutTexte < 1 Then MaLigne.CaractereDebutTexte = 1
                Integer.TryParse(Convert.ToString(Ligne.Cells("Index").Value), MaLigne.Index)
                .Lignes.Add(MaLigne)
            Next
        End With
    End Sub

    ' Une valeur hors des listes n'ouvre pas de message d'erreur
    Private Sub dgvLignes_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgvLignes.DataError
        e.ThrowException = False
    End Sub

#End Region

#Region "Mode test"

    Private Sub chkModeTest_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkModeTest.CheckedChanged
        ModeTest(chkModeTest.Checked)
    End Sub

    ''' <summary>
    ''' Mode test des panneaux avec les réglages en cours : la connexion du chronométrage est
    ''' rouverte sur eux (ou, sans chronométrage, une connexion de la fenêtre est ouverte) et
    ''' affiche les numéros de ligne puis chaque chiffre. Arrêté, la connexion du chronométrage
    ''' reprend les réglages enregistrés.
    ''' </summary>
    Private Sub ModeTest(ByVal Activer As Boolean)
        If Activer Then
            EcrireDonnees()
            If _ConnexionTest Is Nothing Then
                _ConnexionTest = FormChronometrage.MesPanneauxConnexion
                _ConnexionTestTemporaire = (_ConnexionTest Is Nothing)
                If _ConnexionTestTemporaire Then _ConnexionTest = New PanneauxConnexions
            End If
            _ConnexionTest.FermerConnexion()
            _ConnexionTest.MesPanneaux = MesPanneaux
            _ConnexionTest.OuvrirConnexions()
            _ConnexionTest.DemarrerModeTest()
        ElseIf _ConnexionTest IsNot Nothing Then
            _ConnexionTest.ArreterModeTest()
            _ConnexionTest.FermerConnexion()
            If Not _ConnexionTestTemporaire Then
                _ConnexionTest.MesPanneaux = FormDemarrage.MySettings.MesPanneaux
                _ConnexionTest.OuvrirConnexions()
            End If
            _ConnexionTest = Nothing
        End If
    End Sub

    Private Sub FormPanneaux_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = DialogResult.OK Then EcrireDonnees()
        ModeTest(False)
    End Sub

#End Region

    ''' <summary>
    ''' Paramètres › Panneau : les panneaux sont modifiés puis enregistrés ; la connexion des
    ''' panneaux du chronométrage, s'il l'a ouverte, repart avec eux.
    ''' </summary>
    Friend Shared Sub Modifier(ByVal Proprietaire As IWin32Window)
        Dim MesPanneaux As Panneaux
        If FormDemarrage.MySettings.MesPanneaux Is Nothing Then FormDemarrage.MySettings.MesPanneaux = New Panneaux
        Using frm As New FormPanneaux(FormDemarrage.MySettings.MesPanneaux.Clone)
            If frm.ShowDialog(Proprietaire) <> DialogResult.OK Then Exit Sub
            MesPanneaux = frm.MesPanneaux
        End Using
        FormDemarrage.MySettings.MesPanneaux = MesPanneaux
        FormDemarrage.MySettings.EcrireConfig()

        With FormChronometrage
            If .MesPanneauxConnexion Is Nothing Then Exit Sub
            .MesPanneauxConnexion.FermerConnexion()
            .MesPanneauxConnexion.MesPanneaux = MesPanneaux
            .MesPanneauxConnexion.OuvrirConnexions()
            If .ChronoParamCourse IsNot Nothing Then .MesPanneauxConnexion.InitialiserConcurrentsCourse(.ChronoConcurrents, .ChronoParamCourse, .ChronoParamDossier)
        End With
    End Sub

End Class
