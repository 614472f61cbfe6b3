Partial Class FormParametreTvDossier
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pCanal = New System.Windows.Forms.Panel()
        Me.btCollerCanal = New System.Windows.Forms.Button()
        Me.btCopierCanal = New System.Windows.Forms.Button()
        Me.chkActiverCanal = New System.Windows.Forms.CheckBox()
        Me.tcCanal = New System.Windows.Forms.TabControl()
        Me.tpColonnes = New System.Windows.Forms.TabPage()
        Me.flpAfficherPassages = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkNom = New System.Windows.Forms.CheckBox()
        Me.chkTpsTour = New System.Windows.Forms.CheckBox()
        Me.chkNbTour = New System.Windows.Forms.CheckBox()
        Me.chkAfficherResultatCalcule = New System.Windows.Forms.CheckBox()
        Me.chkAfficherPassagesDroite = New System.Windows.Forms.CheckBox()
        Me.chkAfficherClassementDeuxColonnes = New System.Windows.Forms.CheckBox()
        Me.chkAfficherMeilleursSecteurs = New System.Windows.Forms.CheckBox()
        Me.lblAjouterSupprimerColonnes = New System.Windows.Forms.Label()
        Me.btDescendreLigne = New System.Windows.Forms.Button()
        Me.btMonterLigne = New System.Windows.Forms.Button()
        Me.btSupprimerLigne = New System.Windows.Forms.Button()
        Me.tpOptions = New System.Windows.Forms.TabPage()
        Me.lblTailleMessagesPagePourcentage = New System.Windows.Forms.Label()
        Me.numTailleMessagesPage = New System.Windows.Forms.NumericUpDown()
        Me.chkActiverMessagesPage = New System.Windows.Forms.CheckBox()
        Me.lblTailleMessagesPage = New System.Windows.Forms.Label()
        Me.numTour = New System.Windows.Forms.NumericUpDown()
        Me.lblCategorie = New System.Windows.Forms.Label()
        Me.cbFiltreCategorie = New System.Windows.Forms.ComboBox()
        Me.chkAfficherPassageTour = New System.Windows.Forms.CheckBox()
        Me.chkAfficherTempsSeconde = New System.Windows.Forms.CheckBox()
        Me.lblFacteurZoomPourcentage = New System.Windows.Forms.Label()
        Me.lblTailleCircuitPourcentage = New System.Windows.Forms.Label()
        Me.lblTempoPageAutreS = New System.Windows.Forms.Label()
        Me.numFacteurZoom = New System.Windows.Forms.NumericUpDown()
        Me.numTailleCircuit = New System.Windows.Forms.NumericUpDown()
        Me.lblTempoPage1S = New System.Windows.Forms.Label()
        Me.chkActiverTracking = New System.Windows.Forms.CheckBox()
        Me.numPageFin = New System.Windows.Forms.NumericUpDown()
        Me.numPageDebut = New System.Windows.Forms.NumericUpDown()
        Me.lblTempoPageAutre = New System.Windows.Forms.Label()
        Me.numTempoPageAutre = New System.Windows.Forms.NumericUpDown()
        Me.lblFacteurZoom = New System.Windows.Forms.Label()
        Me.lblTailleCircuit = New System.Windows.Forms.Label()
        Me.numTempoPage1 = New System.Windows.Forms.NumericUpDown()
        Me.numNbLignes = New System.Windows.Forms.NumericUpDown()
        Me.lblNbLignes = New System.Windows.Forms.Label()
        Me.lblPageFin = New System.Windows.Forms.Label()
        Me.lblPageDebut = New System.Windows.Forms.Label()
        Me.lblTempoPage1 = New System.Windows.Forms.Label()
        Me.chkFiltreConcurrent = New System.Windows.Forms.CheckBox()
        Me.flpResultat = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbFusion = New System.Windows.Forms.RadioButton()
        Me.rbChampionnat = New System.Windows.Forms.RadioButton()
        Me.lblAfficherResultatCalcule = New System.Windows.Forms.Label()
        Me.cbAfficherResultatsCalcules = New Syvivex.MyControls.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.numDureeMessage = New System.Windows.Forms.NumericUpDown()
        Me.numNombreMessages = New System.Windows.Forms.NumericUpDown()
        Me.lblDureeMessage = New System.Windows.Forms.Label()
        Me.lblNombreMessages = New System.Windows.Forms.Label()
        Me.chkActiverMessages = New System.Windows.Forms.CheckBox()
        Me.chkMasquerConcurrentSansPassage = New System.Windows.Forms.CheckBox()
        Me.numTypeClassementElementGrilleTaille = New System.Windows.Forms.NumericUpDown()
        Me.lblTypeClassementElementGrilleStyle = New System.Windows.Forms.Label()
        Me.lblTypeClassementElementGrillePolice = New System.Windows.Forms.Label()
        Me.lblTypeClassementElementGrilleArrierePlan = New System.Windows.Forms.Label()
        Me.lblTypeClassementElementGrillePremierPlan = New System.Windows.Forms.Label()
        Me.lblTypeClassementSelectionnerElement = New System.Windows.Forms.Label()
        Me.lblTypeClassementElementGrilleTaille = New System.Windows.Forms.Label()
        Me.chkRemplacerTextePanneauBas = New System.Windows.Forms.CheckBox()
        Me.chkRemplacerTextePanneauHaut = New System.Windows.Forms.CheckBox()
        Me.lblLangue = New System.Windows.Forms.Label()
        Me.txtTextePanneauBas = New System.Windows.Forms.TextBox()
        Me.txtTextePanneauHaut = New System.Windows.Forms.TextBox()
        Me.btAppliquer = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.btAnnuler = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.pPolicesCouleurs = New System.Windows.Forms.Panel()
        Me.cbTypeClassementElementGrilleArrierePlan = New Syvivex.MyControls.ColorComboBox()
        Me.cbTypeClassementElementGrillePremierPlan = New Syvivex.MyControls.ColorComboBox()
        Me.cbTypeClassementElementGrilleStyle = New Syvivex.MyControls.ComboBox()
        Me.lbTypeClassementElementGrille = New Syvivex.MyControls.ListBox()
        Me.cbTypeClassementElementGrillePolice = New Syvivex.MyControls.ComboBox()
        Me.pOptions = New System.Windows.Forms.Panel()
        Me.chkAfficherCouleursCategories = New System.Windows.Forms.CheckBox()
        Me.cbAlignementMessages = New Syvivex.MyControls.ComboBox()
        Me.lblAlignementMessages = New System.Windows.Forms.Label()
        Me.cbLangue = New Syvivex.MyControls.ComboBox()
        Me.gbImagesPerso = New System.Windows.Forms.GroupBox()
        Me.lblImagePersoLargeurMax = New System.Windows.Forms.Label()
        Me.lblSelectionnerImage = New System.Windows.Forms.Label()
        Me.lblImagePersoLargeurMaxUnite = New System.Windows.Forms.Label()
        Me.numImagePersoLargeurMax = New System.Windows.Forms.NumericUpDown()
        Me.lblDureeAffichageUnite = New System.Windows.Forms.Label()
        Me.cbSelectionnerImage = New System.Windows.Forms.ComboBox()
        Me.btSelectionImage = New System.Windows.Forms.Button()
        Me.lblCheminImage = New System.Windows.Forms.Label()
        Me.lblDureeAffichage = New System.Windows.Forms.Label()
        Me.btSupprimerImage = New System.Windows.Forms.Button()
        Me.numDureeAffichage = New System.Windows.Forms.NumericUpDown()
        Me.txtSelectionnerImage = New System.Windows.Forms.TextBox()
        Me.tvMenu = New Syvivex.MyControls.TreeView()
        Me.btTemplate = New Elite.ButtonTemplate()
        Me.dgvColonnes = New Elite.DataGridViewSaisie()
        Me.colChamp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSelectionChamp = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colLargeur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAlignement = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colModeImage = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.pCanal.SuspendLayout()
        Me.tcCanal.SuspendLayout()
        Me.tpColonnes.SuspendLayout()
        Me.flpAfficherPassages.SuspendLayout()
        Me.tpOptions.SuspendLayout()
        CType(Me.numTailleMessagesPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numFacteurZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTailleCircuit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPageFin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPageDebut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTempoPageAutre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTempoPage1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNbLignes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpResultat.SuspendLayout()
        CType(Me.numDureeMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNombreMessages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTypeClassementElementGrilleTaille, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pPolicesCouleurs.SuspendLayout()
        Me.pOptions.SuspendLayout()
        Me.gbImagesPerso.SuspendLayout()
        CType(Me.numImagePersoLargeurMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDureeAffichage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvColonnes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pCanal
        '
        Me.pCanal.Controls.Add(Me.btCollerCanal)
        Me.pCanal.Controls.Add(Me.btCopierCanal)
        Me.pCanal.Controls.Add(Me.chkActiverCanal)
        Me.pCanal.Controls.Add(Me.tcCanal)
        Me.pCanal.Location = New System.Drawing.Point(282, 12)
        Me.pCanal.Name = "pCanal"
        Me.pCanal.Size = New System.Drawing.Size(700, 607)
        Me.pCanal.TabIndex = 1
        Me.pCanal.Visible = False
        '
        'btCollerCanal
        '
        Me.btCollerCanal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCollerCanal.Enabled = False
        Me.btCollerCanal.Image = My.Resources.Resources.Coller16x16
        Me.btCollerCanal.Location = New System.Drawing.Point(653, 3)
        Me.btCollerCanal.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btCollerCanal.Name = "btCollerCanal"
        Me.btCollerCanal.Size = New System.Drawing.Size(32, 24)
        Me.btCollerCanal.TabIndex = 3
        Me.btCollerCanal.UseVisualStyleBackColor = True
        '
        'btCopierCanal
        '
        Me.btCopierCanal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCopierCanal.Image = My.Resources.Resources.Copier16x16
        Me.btCopierCanal.Location = New System.Drawing.Point(617, 3)
        Me.btCopierCanal.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btCopierCanal.Name = "btCopierCanal"
        Me.btCopierCanal.Size = New System.Drawing.Size(32, 24)
        Me.btCopierCanal.TabIndex = 2
        Me.btCopierCanal.UseVisualStyleBackColor = True
        '
        'chkActiverCanal
        '
        Me.chkActiverCanal.AutoSize = True
        Me.chkActiverCanal.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkActiverCanal.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkActiverCanal.Location = New System.Drawing.Point(3, 3)
        Me.chkActiverCanal.Name = "chkActiverCanal"
        Me.chkActiverCanal.Size = New System.Drawing.Size(104, 17)
        Me.chkActiverCanal.TabIndex = 0
        Me.chkActiverCanal.Text = "chkActiverCanal"
        Me.chkActiverCanal.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkActiverCanal.UseVisualStyleBackColor = True
        '
        'tcCanal
        '
        Me.tcCanal.Controls.Add(Me.tpColonnes)
        Me.tcCanal.Controls.Add(Me.tpOptions)
        Me.tcCanal.Location = New System.Drawing.Point(0, 25)
        Me.tcCanal.Name = "tcCanal"
        Me.tcCanal.SelectedIndex = 0
        Me.tcCanal.Size = New System.Drawing.Size(700, 579)
        Me.tcCanal.TabIndex = 1
        '
        'tpColonnes
        '
        Me.tpColonnes.Controls.Add(Me.flpAfficherPassages)
        Me.tpColonnes.Controls.Add(Me.chkAfficherResultatCalcule)
        Me.tpColonnes.Controls.Add(Me.chkAfficherPassagesDroite)
        Me.tpColonnes.Controls.Add(Me.chkAfficherClassementDeuxColonnes)
        Me.tpColonnes.Controls.Add(Me.chkAfficherMeilleursSecteurs)
        Me.tpColonnes.Controls.Add(Me.lblAjouterSupprimerColonnes)
        Me.tpColonnes.Controls.Add(Me.btDescendreLigne)
        Me.tpColonnes.Controls.Add(Me.btMonterLigne)
        Me.tpColonnes.Controls.Add(Me.dgvColonnes)
        Me.tpColonnes.Controls.Add(Me.btSupprimerLigne)
        Me.tpColonnes.Location = New System.Drawing.Point(4, 22)
        Me.tpColonnes.Name = "tpColonnes"
        Me.tpColonnes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpColonnes.Size = New System.Drawing.Size(692, 553)
        Me.tpColonnes.TabIndex = 5
        Me.tpColonnes.Text = "tpColonnes"
        Me.tpColonnes.UseVisualStyleBackColor = True
        '
        'flpAfficherPassages
        '
        Me.flpAfficherPassages.Controls.Add(Me.chkNom)
        Me.flpAfficherPassages.Controls.Add(Me.chkTpsTour)
        Me.flpAfficherPassages.Controls.Add(Me.chkNbTour)
        Me.flpAfficherPassages.Location = New System.Drawing.Point(30, 457)
        Me.flpAfficherPassages.Name = "flpAfficherPassages"
        Me.flpAfficherPassages.Size = New System.Drawing.Size(504, 21)
        Me.flpAfficherPassages.TabIndex = 189
        '
        'chkNom
        '
        Me.chkNom.AutoSize = True
        Me.chkNom.Location = New System.Drawing.Point(3, 3)
        Me.chkNom.Name = "chkNom"
        Me.chkNom.Size = New System.Drawing.Size(66, 17)
        Me.chkNom.TabIndex = 0
        Me.chkNom.Text = "chkNom"
        Me.chkNom.UseVisualStyleBackColor = True
        '
        'chkTpsTour
        '
        Me.chkTpsTour.AutoSize = True
        Me.chkTpsTour.Location = New System.Drawing.Point(75, 3)
        Me.chkTpsTour.Name = "chkTpsTour"
        Me.chkTpsTour.Size = New System.Drawing.Size(84, 17)
        Me.chkTpsTour.TabIndex = 1
        Me.chkTpsTour.Text = "chkTpsTour"
        Me.chkTpsTour.UseVisualStyleBackColor = True
        '
        'chkNbTour
        '
        Me.chkNbTour.AutoSize = True
        Me.chkNbTour.Location = New System.Drawing.Point(165, 3)
        Me.chkNbTour.Name = "chkNbTour"
        Me.chkNbTour.Size = New System.Drawing.Size(80, 17)
        Me.chkNbTour.TabIndex = 2
        Me.chkNbTour.Text = "chkNbTour"
        Me.chkNbTour.UseVisualStyleBackColor = True
        '
        'chkAfficherResultatCalcule
        '
        Me.chkAfficherResultatCalcule.AutoSize = True
        Me.chkAfficherResultatCalcule.Location = New System.Drawing.Point(9, 507)
        Me.chkAfficherResultatCalcule.Name = "chkAfficherResultatCalcule"
        Me.chkAfficherResultatCalcule.Size = New System.Drawing.Size(154, 17)
        Me.chkAfficherResultatCalcule.TabIndex = 188
        Me.chkAfficherResultatCalcule.Text = "chkAfficherResultatCalcule"
        Me.chkAfficherResultatCalcule.UseVisualStyleBackColor = True
        '
        'chkAfficherPassagesDroite
        '
        Me.chkAfficherPassagesDroite.AutoSize = True
        Me.chkAfficherPassagesDroite.Location = New System.Drawing.Point(9, 439)
        Me.chkAfficherPassagesDroite.Name = "chkAfficherPassagesDroite"
        Me.chkAfficherPassagesDroite.Size = New System.Drawing.Size(154, 17)
        Me.chkAfficherPassagesDroite.TabIndex = 5
        Me.chkAfficherPassagesDroite.Text = "chkAfficherPassagesDroite"
        Me.chkAfficherPassagesDroite.UseVisualStyleBackColor = True
        '
        'chkAfficherClassementDeuxColonnes
        '
        Me.chkAfficherClassementDeuxColonnes.AutoSize = True
        Me.chkAfficherClassementDeuxColonnes.Location = New System.Drawing.Point(9, 484)
        Me.chkAfficherClassementDeuxColonnes.Name = "chkAfficherClassementDeuxColonnes"
        Me.chkAfficherClassementDeuxColonnes.Size = New System.Drawing.Size(203, 17)
        Me.chkAfficherClassementDeuxColonnes.TabIndex = 187
        Me.chkAfficherClassementDeuxColonnes.Text = "chkAfficherClassementDeuxColonnes"
        Me.chkAfficherClassementDeuxColonnes.UseVisualStyleBackColor = True
        '
        'chkAfficherMeilleursSecteurs
        '
        Me.chkAfficherMeilleursSecteurs.AutoSize = True
        Me.chkAfficherMeilleursSecteurs.Location = New System.Drawing.Point(9, 416)
        Me.chkAfficherMeilleursSecteurs.Name = "chkAfficherMeilleursSecteurs"
        Me.chkAfficherMeilleursSecteurs.Size = New System.Drawing.Size(163, 17)
        Me.chkAfficherMeilleursSecteurs.TabIndex = 4
        Me.chkAfficherMeilleursSecteurs.Text = "chkAfficherMeilleursSecteurs"
        Me.chkAfficherMeilleursSecteurs.UseVisualStyleBackColor = True
        '
        'lblAjouterSupprimerColonnes
        '
        Me.lblAjouterSupprimerColonnes.AutoSize = True
        Me.lblAjouterSupprimerColonnes.Location = New System.Drawing.Point(6, 12)
        Me.lblAjouterSupprimerColonnes.Margin = New System.Windows.Forms.Padding(3)
        Me.lblAjouterSupprimerColonnes.Name = "lblAjouterSupprimerColonnes"
        Me.lblAjouterSupprimerColonnes.Size = New System.Drawing.Size(141, 13)
        Me.lblAjouterSupprimerColonnes.TabIndex = 186
        Me.lblAjouterSupprimerColonnes.Text = "lblAjouterSupprimerColonnes"
        '
        'btDescendreLigne
        '
        Me.btDescendreLigne.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btDescendreLigne.Enabled = False
        Me.btDescendreLigne.Image = My.Resources.Resources.FlecheBas16x16
        Me.btDescendreLigne.Location = New System.Drawing.Point(613, 6)
        Me.btDescendreLigne.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btDescendreLigne.Name = "btDescendreLigne"
        Me.btDescendreLigne.Size = New System.Drawing.Size(32, 24)
        Me.btDescendreLigne.TabIndex = 1
        Me.btDescendreLigne.UseVisualStyleBackColor = True
        '
        'btMonterLigne
        '
        Me.btMonterLigne.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btMonterLigne.Enabled = False
        Me.btMonterLigne.Image = My.Resources.Resources.FlecheHaut16x16
        Me.btMonterLigne.Location = New System.Drawing.Point(577, 6)
        Me.btMonterLigne.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btMonterLigne.Name = "btMonterLigne"
        Me.btMonterLigne.Size = New System.Drawing.Size(32, 24)
        Me.btMonterLigne.TabIndex = 0
        Me.btMonterLigne.UseVisualStyleBackColor = True
        '
        'btSupprimerLigne
        '
        Me.btSupprimerLigne.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSupprimerLigne.Image = My.Resources.Resources.Supprimer16x16
        Me.btSupprimerLigne.Location = New System.Drawing.Point(649, 6)
        Me.btSupprimerLigne.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btSupprimerLigne.Name = "btSupprimerLigne"
        Me.btSupprimerLigne.Size = New System.Drawing.Size(32, 24)
        Me.btSupprimerLigne.TabIndex = 2
        Me.btSupprimerLigne.UseVisualStyleBackColor = True
        '
        'tpOptions
        '
        Me.tpOptions.Controls.Add(Me.lblTailleMessagesPagePourcentage)
        Me.tpOptions.Controls.Add(Me.numTailleMessagesPage)
        Me.tpOptions.Controls.Add(Me.chkActiverMessagesPage)
        Me.tpOptions.Controls.Add(Me.lblTailleMessagesPage)
        Me.tpOptions.Controls.Add(Me.numTour)
        Me.tpOptions.Controls.Add(Me.lblCategorie)
        Me.tpOptions.Controls.Add(Me.cbFiltreCategorie)
        Me.tpOptions.Controls.Add(Me.chkAfficherPassageTour)
        Me.tpOptions.Controls.Add(Me.chkAfficherTempsSeconde)
        Me.tpOptions.Controls.Add(Me.lblFacteurZoomPourcentage)
        Me.tpOptions.Controls.Add(Me.lblTailleCircuitPourcentage)
        Me.tpOptions.Controls.Add(Me.lblTempoPageAutreS)
        Me.tpOptions.Controls.Add(Me.numFacteurZoom)
        Me.tpOptions.Controls.Add(Me.numTailleCircuit)
        Me.tpOptions.Controls.Add(Me.lblTempoPage1S)
        Me.tpOptions.Controls.Add(Me.chkActiverTracking)
        Me.tpOptions.Controls.Add(Me.numPageFin)
        Me.tpOptions.Controls.Add(Me.numPageDebut)
        Me.tpOptions.Controls.Add(Me.lblTempoPageAutre)
        Me.tpOptions.Controls.Add(Me.numTempoPageAutre)
        Me.tpOptions.Controls.Add(Me.lblFacteurZoom)
        Me.tpOptions.Controls.Add(Me.lblTailleCircuit)
        Me.tpOptions.Controls.Add(Me.numTempoPage1)
        Me.tpOptions.Controls.Add(Me.numNbLignes)
        Me.tpOptions.Controls.Add(Me.lblNbLignes)
        Me.tpOptions.Controls.Add(Me.lblPageFin)
        Me.tpOptions.Controls.Add(Me.lblPageDebut)
        Me.tpOptions.Controls.Add(Me.lblTempoPage1)
        Me.tpOptions.Controls.Add(Me.chkFiltreConcurrent)
        Me.tpOptions.Location = New System.Drawing.Point(4, 22)
        Me.tpOptions.Name = "tpOptions"
        Me.tpOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOptions.Size = New System.Drawing.Size(692, 553)
        Me.tpOptions.TabIndex = 3
        Me.tpOptions.Text = "tpOptions"
        Me.tpOptions.UseVisualStyleBackColor = True
        '
        'lblTailleMessagesPagePourcentage
        '
        Me.lblTailleMessagesPagePourcentage.AutoSize = True
        Me.lblTailleMessagesPagePourcentage.Location = New System.Drawing.Point(245, 403)
        Me.lblTailleMessagesPagePourcentage.Name = "lblTailleMessagesPagePourcentage"
        Me.lblTailleMessagesPagePourcentage.Size = New System.Drawing.Size(15, 13)
        Me.lblTailleMessagesPagePourcentage.TabIndex = 212
        Me.lblTailleMessagesPagePourcentage.Text = "%"
        '
        'numTailleMessagesPage
        '
        Me.numTailleMessagesPage.Location = New System.Drawing.Point(185, 401)
        Me.numTailleMessagesPage.Name = "numTailleMessagesPage"
        Me.numTailleMessagesPage.Size = New System.Drawing.Size(54, 20)
        Me.numTailleMessagesPage.TabIndex = 210
        Me.numTailleMessagesPage.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'chkActiverMessagesPage
        '
        Me.chkActiverMessagesPage.AutoSize = True
        Me.chkActiverMessagesPage.Checked = True
        Me.chkActiverMessagesPage.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActiverMessagesPage.Location = New System.Drawing.Point(9, 380)
        Me.chkActiverMessagesPage.Name = "chkActiverMessagesPage"
        Me.chkActiverMessagesPage.Size = New System.Drawing.Size(150, 17)
        Me.chkActiverMessagesPage.TabIndex = 209
        Me.chkActiverMessagesPage.Text = "chkActiverMessagesPage"
        Me.chkActiverMessagesPage.UseVisualStyleBackColor = True
        '
        'lblTailleMessagesPage
        '
        Me.lblTailleMessagesPage.Location = New System.Drawing.Point(26, 403)
        Me.lblTailleMessagesPage.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTailleMessagesPage.Name = "lblTailleMessagesPage"
        Me.lblTailleMessagesPage.Size = New System.Drawing.Size(153, 26)
        Me.lblTailleMessagesPage.TabIndex = 211
        Me.lblTailleMessagesPage.Text = "lblTailleMessagesPage"
        '
        'numTour
        '
        Me.numTour.Location = New System.Drawing.Point(185, 293)
        Me.numTour.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numTour.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numTour.Name = "numTour"
        Me.numTour.Size = New System.Drawing.Size(61, 20)
        Me.numTour.TabIndex = 191
        Me.numTour.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblCategorie
        '
        Me.lblCategorie.Location = New System.Drawing.Point(26, 348)
        Me.lblCategorie.Margin = New System.Windows.Forms.Padding(3)
        Me.lblCategorie.Name = "lblCategorie"
        Me.lblCategorie.Size = New System.Drawing.Size(153, 26)
        Me.lblCategorie.TabIndex = 208
        Me.lblCategorie.Text = "lblCategorie"
        '
        'cbFiltreCategorie
        '
        Me.cbFiltreCategorie.FormattingEnabled = True
        Me.cbFiltreCategorie.Location = New System.Drawing.Point(185, 345)
        Me.cbFiltreCategorie.Name = "cbFiltreCategorie"
        Me.cbFiltreCategorie.Size = New System.Drawing.Size(150, 21)
        Me.cbFiltreCategorie.TabIndex = 206
        '
        'chkAfficherPassageTour
        '
        Me.chkAfficherPassageTour.AutoSize = True
        Me.chkAfficherPassageTour.Checked = True
        Me.chkAfficherPassageTour.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAfficherPassageTour.Location = New System.Drawing.Point(9, 294)
        Me.chkAfficherPassageTour.Name = "chkAfficherPassageTour"
        Me.chkAfficherPassageTour.Size = New System.Drawing.Size(143, 17)
        Me.chkAfficherPassageTour.TabIndex = 190
        Me.chkAfficherPassageTour.Text = "chkAfficherPassageTour"
        Me.chkAfficherPassageTour.UseVisualStyleBackColor = True
        '
        'chkAfficherTempsSeconde
        '
        Me.chkAfficherTempsSeconde.AutoSize = True
        Me.chkAfficherTempsSeconde.Location = New System.Drawing.Point(9, 266)
        Me.chkAfficherTempsSeconde.Name = "chkAfficherTempsSeconde"
        Me.chkAfficherTempsSeconde.Size = New System.Drawing.Size(155, 17)
        Me.chkAfficherTempsSeconde.TabIndex = 203
        Me.chkAfficherTempsSeconde.Text = "chkAfficherTempsSeconde"
        Me.chkAfficherTempsSeconde.UseVisualStyleBackColor = True
        '
        'lblFacteurZoomPourcentage
        '
        Me.lblFacteurZoomPourcentage.AutoSize = True
        Me.lblFacteurZoomPourcentage.Location = New System.Drawing.Point(245, 233)
        Me.lblFacteurZoomPourcentage.Name = "lblFacteurZoomPourcentage"
        Me.lblFacteurZoomPourcentage.Size = New System.Drawing.Size(15, 13)
        Me.lblFacteurZoomPourcentage.TabIndex = 202
        Me.lblFacteurZoomPourcentage.Text = "%"
        '
        'lblTailleCircuitPourcentage
        '
        Me.lblTailleCircuitPourcentage.AutoSize = True
        Me.lblTailleCircuitPourcentage.Location = New System.Drawing.Point(245, 202)
        Me.lblTailleCircuitPourcentage.Name = "lblTailleCircuitPourcentage"
        Me.lblTailleCircuitPourcentage.Size = New System.Drawing.Size(15, 13)
        Me.lblTailleCircuitPourcentage.TabIndex = 202
        Me.lblTailleCircuitPourcentage.Text = "%"
        '
        'lblTempoPageAutreS
        '
        Me.lblTempoPageAutreS.AutoSize = True
        Me.lblTempoPageAutreS.Location = New System.Drawing.Point(245, 146)
        Me.lblTempoPageAutreS.Name = "lblTempoPageAutreS"
        Me.lblTempoPageAutreS.Size = New System.Drawing.Size(12, 13)
        Me.lblTempoPageAutreS.TabIndex = 37
        Me.lblTempoPageAutreS.Text = "s"
        '
        'numFacteurZoom
        '
        Me.numFacteurZoom.Increment = New Decimal(New Integer() {25, 0, 0, 0})
        Me.numFacteurZoom.Location = New System.Drawing.Point(185, 232)
        Me.numFacteurZoom.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.numFacteurZoom.Minimum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.numFacteurZoom.Name = "numFacteurZoom"
        Me.numFacteurZoom.Size = New System.Drawing.Size(54, 20)
        Me.numFacteurZoom.TabIndex = 7
        Me.numFacteurZoom.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'numTailleCircuit
        '
        Me.numTailleCircuit.Location = New System.Drawing.Point(185, 200)
        Me.numTailleCircuit.Name = "numTailleCircuit"
        Me.numTailleCircuit.Size = New System.Drawing.Size(54, 20)
        Me.numTailleCircuit.TabIndex = 6
        Me.numTailleCircuit.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lblTempoPage1S
        '
        Me.lblTempoPage1S.AutoSize = True
        Me.lblTempoPage1S.Location = New System.Drawing.Point(245, 114)
        Me.lblTempoPage1S.Name = "lblTempoPage1S"
        Me.lblTempoPage1S.Size = New System.Drawing.Size(12, 13)
        Me.lblTempoPage1S.TabIndex = 38
        Me.lblTempoPage1S.Text = "s"
        '
        'chkActiverTracking
        '
        Me.chkActiverTracking.AutoSize = True
        Me.chkActiverTracking.Checked = True
        Me.chkActiverTracking.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActiverTracking.Location = New System.Drawing.Point(9, 179)
        Me.chkActiverTracking.Name = "chkActiverTracking"
        Me.chkActiverTracking.Size = New System.Drawing.Size(119, 17)
        Me.chkActiverTracking.TabIndex = 5
        Me.chkActiverTracking.Text = "chkActiverTracking"
        Me.chkActiverTracking.UseVisualStyleBackColor = True
        '
        'numPageFin
        '
        Me.numPageFin.Location = New System.Drawing.Point(185, 80)
        Me.numPageFin.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numPageFin.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPageFin.Name = "numPageFin"
        Me.numPageFin.Size = New System.Drawing.Size(54, 20)
        Me.numPageFin.TabIndex = 2
        Me.numPageFin.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'numPageDebut
        '
        Me.numPageDebut.Location = New System.Drawing.Point(185, 48)
        Me.numPageDebut.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numPageDebut.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPageDebut.Name = "numPageDebut"
        Me.numPageDebut.Size = New System.Drawing.Size(54, 20)
        Me.numPageDebut.TabIndex = 1
        Me.numPageDebut.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'lblTempoPageAutre
        '
        Me.lblTempoPageAutre.Location = New System.Drawing.Point(6, 146)
        Me.lblTempoPageAutre.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTempoPageAutre.Name = "lblTempoPageAutre"
        Me.lblTempoPageAutre.Size = New System.Drawing.Size(156, 26)
        Me.lblTempoPageAutre.TabIndex = 28
        Me.lblTempoPageAutre.Text = "lblTempoPageAutre"
        '
        'numTempoPageAutre
        '
        Me.numTempoPageAutre.Location = New System.Drawing.Point(185, 144)
        Me.numTempoPageAutre.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numTempoPageAutre.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numTempoPageAutre.Name = "numTempoPageAutre"
        Me.numTempoPageAutre.Size = New System.Drawing.Size(54, 20)
        Me.numTempoPageAutre.TabIndex = 4
        Me.numTempoPageAutre.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'lblFacteurZoom
        '
        Me.lblFacteurZoom.Location = New System.Drawing.Point(26, 234)
        Me.lblFacteurZoom.Margin = New System.Windows.Forms.Padding(3)
        Me.lblFacteurZoom.Name = "lblFacteurZoom"
        Me.lblFacteurZoom.Size = New System.Drawing.Size(153, 26)
        Me.lblFacteurZoom.TabIndex = 200
        Me.lblFacteurZoom.Text = "lblFacteurZoom"
        '
        'lblTailleCircuit
        '
        Me.lblTailleCircuit.Location = New System.Drawing.Point(26, 202)
        Me.lblTailleCircuit.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTailleCircuit.Name = "lblTailleCircuit"
        Me.lblTailleCircuit.Size = New System.Drawing.Size(153, 26)
        Me.lblTailleCircuit.TabIndex = 200
        Me.lblTailleCircuit.Text = "lblTailleCircuit"
        '
        'numTempoPage1
        '
        Me.numTempoPage1.Location = New System.Drawing.Point(185, 112)
        Me.numTempoPage1.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numTempoPage1.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numTempoPage1.Name = "numTempoPage1"
        Me.numTempoPage1.Size = New System.Drawing.Size(54, 20)
        Me.numTempoPage1.TabIndex = 3
        Me.numTempoPage1.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'numNbLignes
        '
        Me.numNbLignes.Location = New System.Drawing.Point(185, 16)
        Me.numNbLignes.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.numNbLignes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numNbLignes.Name = "numNbLignes"
        Me.numNbLignes.Size = New System.Drawing.Size(54, 20)
        Me.numNbLignes.TabIndex = 0
        Me.numNbLignes.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblNbLignes
        '
        Me.lblNbLignes.Location = New System.Drawing.Point(6, 18)
        Me.lblNbLignes.Margin = New System.Windows.Forms.Padding(3)
        Me.lblNbLignes.Name = "lblNbLignes"
        Me.lblNbLignes.Size = New System.Drawing.Size(156, 26)
        Me.lblNbLignes.TabIndex = 29
        Me.lblNbLignes.Text = "lblNbLignes"
        '
        'lblPageFin
        '
        Me.lblPageFin.Location = New System.Drawing.Point(6, 82)
        Me.lblPageFin.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPageFin.Name = "lblPageFin"
        Me.lblPageFin.Size = New System.Drawing.Size(156, 26)
        Me.lblPageFin.TabIndex = 31
        Me.lblPageFin.Text = "lblPageFin"
        '
        'lblPageDebut
        '
        Me.lblPageDebut.Location = New System.Drawing.Point(6, 50)
        Me.lblPageDebut.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPageDebut.Name = "lblPageDebut"
        Me.lblPageDebut.Size = New System.Drawing.Size(156, 26)
        Me.lblPageDebut.TabIndex = 33
        Me.lblPageDebut.Text = "lblPageDebut"
        '
        'lblTempoPage1
        '
        Me.lblTempoPage1.Location = New System.Drawing.Point(6, 114)
        Me.lblTempoPage1.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTempoPage1.Name = "lblTempoPage1"
        Me.lblTempoPage1.Size = New System.Drawing.Size(156, 26)
        Me.lblTempoPage1.TabIndex = 30
        Me.lblTempoPage1.Text = "lblTempoPage1"
        '
        'chkFiltreConcurrent
        '
        Me.chkFiltreConcurrent.AutoSize = True
        Me.chkFiltreConcurrent.Checked = True
        Me.chkFiltreConcurrent.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFiltreConcurrent.Location = New System.Drawing.Point(9, 325)
        Me.chkFiltreConcurrent.Name = "chkFiltreConcurrent"
        Me.chkFiltreConcurrent.Size = New System.Drawing.Size(118, 17)
        Me.chkFiltreConcurrent.TabIndex = 207
        Me.chkFiltreConcurrent.Text = "chkFiltreConcurrent"
        Me.chkFiltreConcurrent.UseVisualStyleBackColor = True
        '
        'flpResultat
        '
        Me.flpResultat.Controls.Add(Me.rbFusion)
        Me.flpResultat.Controls.Add(Me.rbChampionnat)
        Me.flpResultat.Location = New System.Drawing.Point(179, 355)
        Me.flpResultat.Name = "flpResultat"
        Me.flpResultat.Size = New System.Drawing.Size(315, 22)
        Me.flpResultat.TabIndex = 192
        '
        'rbFusion
        '
        Me.rbFusion.AutoSize = True
        Me.rbFusion.Location = New System.Drawing.Point(3, 3)
        Me.rbFusion.Name = "rbFusion"
        Me.rbFusion.Size = New System.Drawing.Size(65, 17)
        Me.rbFusion.TabIndex = 190
        Me.rbFusion.TabStop = True
        Me.rbFusion.Text = "rbFusion"
        Me.rbFusion.UseVisualStyleBackColor = True
        '
        'rbChampionnat
        '
        Me.rbChampionnat.AutoSize = True
        Me.rbChampionnat.Location = New System.Drawing.Point(74, 3)
        Me.rbChampionnat.Name = "rbChampionnat"
        Me.rbChampionnat.Size = New System.Drawing.Size(96, 17)
        Me.rbChampionnat.TabIndex = 190
        Me.rbChampionnat.TabStop = True
        Me.rbChampionnat.Text = "rbChampionnat"
        Me.rbChampionnat.UseVisualStyleBackColor = True
        '
        'lblAfficherResultatCalcule
        '
        Me.lblAfficherResultatCalcule.Location = New System.Drawing.Point(3, 330)
        Me.lblAfficherResultatCalcule.Margin = New System.Windows.Forms.Padding(3)
        Me.lblAfficherResultatCalcule.Name = "lblAfficherResultatCalcule"
        Me.lblAfficherResultatCalcule.Size = New System.Drawing.Size(170, 26)
        Me.lblAfficherResultatCalcule.TabIndex = 191
        Me.lblAfficherResultatCalcule.Text = "lblAfficherResultatCalcule"
        '
        'cbAfficherResultatsCalcules
        '
        Me.cbAfficherResultatsCalcules.ActiverTexteInformation = False
        Me.cbAfficherResultatsCalcules.CouleurTexte = System.Drawing.SystemColors.WindowText
        Me.cbAfficherResultatsCalcules.CouleurTexteInformation = System.Drawing.Color.Gray
        Me.cbAfficherResultatsCalcules.DoubleBuffered = False
        Me.cbAfficherResultatsCalcules.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbAfficherResultatsCalcules.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAfficherResultatsCalcules.FormattingEnabled = True
        Me.cbAfficherResultatsCalcules.ImageList = Nothing
        Me.cbAfficherResultatsCalcules.ItemHeight = 16
        Me.cbAfficherResultatsCalcules.Location = New System.Drawing.Point(179, 327)
        Me.cbAfficherResultatsCalcules.Name = "cbAfficherResultatsCalcules"
        Me.cbAfficherResultatsCalcules.Size = New System.Drawing.Size(316, 22)
        Me.cbAfficherResultatsCalcules.TabIndex = 189
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(239, 118)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(12, 13)
        Me.Label1.TabIndex = 205
        Me.Label1.Text = "s"
        '
        'numDureeMessage
        '
        Me.numDureeMessage.Location = New System.Drawing.Point(179, 116)
        Me.numDureeMessage.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.numDureeMessage.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numDureeMessage.Name = "numDureeMessage"
        Me.numDureeMessage.Size = New System.Drawing.Size(54, 20)
        Me.numDureeMessage.TabIndex = 1
        Me.numDureeMessage.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'numNombreMessages
        '
        Me.numNombreMessages.Location = New System.Drawing.Point(179, 84)
        Me.numNombreMessages.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numNombreMessages.Name = "numNombreMessages"
        Me.numNombreMessages.Size = New System.Drawing.Size(54, 20)
        Me.numNombreMessages.TabIndex = 0
        Me.numNombreMessages.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lblDureeMessage
        '
        Me.lblDureeMessage.Location = New System.Drawing.Point(20, 118)
        Me.lblDureeMessage.Margin = New System.Windows.Forms.Padding(3)
        Me.lblDureeMessage.Name = "lblDureeMessage"
        Me.lblDureeMessage.Size = New System.Drawing.Size(153, 26)
        Me.lblDureeMessage.TabIndex = 203
        Me.lblDureeMessage.Text = "lblDureeMessage"
        '
        'lblNombreMessages
        '
        Me.lblNombreMessages.Location = New System.Drawing.Point(20, 86)
        Me.lblNombreMessages.Margin = New System.Windows.Forms.Padding(3)
        Me.lblNombreMessages.Name = "lblNombreMessages"
        Me.lblNombreMessages.Size = New System.Drawing.Size(153, 26)
        Me.lblNombreMessages.TabIndex = 203
        Me.lblNombreMessages.Text = "lblNombreMessages"
        '
        'chkActiverMessages
        '
        Me.chkActiverMessages.AutoSize = True
        Me.chkActiverMessages.Location = New System.Drawing.Point(3, 63)
        Me.chkActiverMessages.Name = "chkActiverMessages"
        Me.chkActiverMessages.Size = New System.Drawing.Size(125, 17)
        Me.chkActiverMessages.TabIndex = 36
        Me.chkActiverMessages.Text = "chkActiverMessages"
        Me.chkActiverMessages.UseVisualStyleBackColor = True
        '
        'chkMasquerConcurrentSansPassage
        '
        Me.chkMasquerConcurrentSansPassage.AutoSize = True
        Me.chkMasquerConcurrentSansPassage.Location = New System.Drawing.Point(3, 36)
        Me.chkMasquerConcurrentSansPassage.Name = "chkMasquerConcurrentSansPassage"
        Me.chkMasquerConcurrentSansPassage.Size = New System.Drawing.Size(202, 17)
        Me.chkMasquerConcurrentSansPassage.TabIndex = 36
        Me.chkMasquerConcurrentSansPassage.Text = "chkMasquerConcurrentSansPassage"
        Me.chkMasquerConcurrentSansPassage.UseVisualStyleBackColor = True
        '
        'numTypeClassementElementGrilleTaille
        '
        Me.numTypeClassementElementGrilleTaille.Location = New System.Drawing.Point(288, 97)
        Me.numTypeClassementElementGrilleTaille.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numTypeClassementElementGrilleTaille.Name = "numTypeClassementElementGrilleTaille"
        Me.numTypeClassementElementGrilleTaille.Size = New System.Drawing.Size(62, 20)
        Me.numTypeClassementElementGrilleTaille.TabIndex = 3
        Me.numTypeClassementElementGrilleTaille.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblTypeClassementElementGrilleStyle
        '
        Me.lblTypeClassementElementGrilleStyle.AutoSize = True
        Me.lblTypeClassementElementGrilleStyle.Location = New System.Drawing.Point(397, 77)
        Me.lblTypeClassementElementGrilleStyle.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTypeClassementElementGrilleStyle.Name = "lblTypeClassementElementGrilleStyle"
        Me.lblTypeClassementElementGrilleStyle.Size = New System.Drawing.Size(179, 13)
        Me.lblTypeClassementElementGrilleStyle.TabIndex = 180
        Me.lblTypeClassementElementGrilleStyle.Text = "lblTypeClassementElementGrilleStyle"
        '
        'lblTypeClassementElementGrillePolice
        '
        Me.lblTypeClassementElementGrillePolice.AutoSize = True
        Me.lblTypeClassementElementGrillePolice.Location = New System.Drawing.Point(285, 22)
        Me.lblTypeClassementElementGrillePolice.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTypeClassementElementGrillePolice.Name = "lblTypeClassementElementGrillePolice"
        Me.lblTypeClassementElementGrillePolice.Size = New System.Drawing.Size(185, 13)
        Me.lblTypeClassementElementGrillePolice.TabIndex = 176
        Me.lblTypeClassementElementGrillePolice.Text = "lblTypeClassementElementGrillePolice"
        '
        'lblTypeClassementElementGrilleArrierePlan
        '
        Me.lblTypeClassementElementGrilleArrierePlan.AutoSize = True
        Me.lblTypeClassementElementGrilleArrierePlan.Location = New System.Drawing.Point(285, 180)
        Me.lblTypeClassementElementGrilleArrierePlan.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTypeClassementElementGrilleArrierePlan.Name = "lblTypeClassementElementGrilleArrierePlan"
        Me.lblTypeClassementElementGrilleArrierePlan.Size = New System.Drawing.Size(207, 13)
        Me.lblTypeClassementElementGrilleArrierePlan.TabIndex = 172
        Me.lblTypeClassementElementGrilleArrierePlan.Text = "lblTypeClassementElementGrilleArrierePlan"
        '
        'lblTypeClassementElementGrillePremierPlan
        '
        Me.lblTypeClassementElementGrillePremierPlan.AutoSize = True
        Me.lblTypeClassementElementGrillePremierPlan.Location = New System.Drawing.Point(285, 133)
        Me.lblTypeClassementElementGrillePremierPlan.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTypeClassementElementGrillePremierPlan.Name = "lblTypeClassementElementGrillePremierPlan"
        Me.lblTypeClassementElementGrillePremierPlan.Size = New System.Drawing.Size(212, 13)
        Me.lblTypeClassementElementGrillePremierPlan.TabIndex = 170
        Me.lblTypeClassementElementGrillePremierPlan.Text = "lblTypeClassementElementGrillePremierPlan"
        '
        'lblTypeClassementSelectionnerElement
        '
        Me.lblTypeClassementSelectionnerElement.AutoSize = True
        Me.lblTypeClassementSelectionnerElement.Location = New System.Drawing.Point(3, 3)
        Me.lblTypeClassementSelectionnerElement.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTypeClassementSelectionnerElement.Name = "lblTypeClassementSelectionnerElement"
        Me.lblTypeClassementSelectionnerElement.Size = New System.Drawing.Size(192, 13)
        Me.lblTypeClassementSelectionnerElement.TabIndex = 165
        Me.lblTypeClassementSelectionnerElement.Text = "lblTypeClassementSelectionnerElement"
        '
        'lblTypeClassementElementGrilleTaille
        '
        Me.lblTypeClassementElementGrilleTaille.AutoSize = True
        Me.lblTypeClassementElementGrilleTaille.Location = New System.Drawing.Point(285, 77)
        Me.lblTypeClassementElementGrilleTaille.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTypeClassementElementGrilleTaille.Name = "lblTypeClassementElementGrilleTaille"
        Me.lblTypeClassementElementGrilleTaille.Size = New System.Drawing.Size(181, 13)
        Me.lblTypeClassementElementGrilleTaille.TabIndex = 178
        Me.lblTypeClassementElementGrilleTaille.Text = "lblTypeClassementElementGrilleTaille"
        '
        'chkRemplacerTextePanneauBas
        '
        Me.chkRemplacerTextePanneauBas.AutoSize = True
        Me.chkRemplacerTextePanneauBas.Checked = True
        Me.chkRemplacerTextePanneauBas.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRemplacerTextePanneauBas.Location = New System.Drawing.Point(3, 257)
        Me.chkRemplacerTextePanneauBas.Name = "chkRemplacerTextePanneauBas"
        Me.chkRemplacerTextePanneauBas.Size = New System.Drawing.Size(183, 17)
        Me.chkRemplacerTextePanneauBas.TabIndex = 196
        Me.chkRemplacerTextePanneauBas.Text = "chkRemplacerTextePanneauBas"
        Me.chkRemplacerTextePanneauBas.UseVisualStyleBackColor = True
        '
        'chkRemplacerTextePanneauHaut
        '
        Me.chkRemplacerTextePanneauHaut.AutoSize = True
        Me.chkRemplacerTextePanneauHaut.Checked = True
        Me.chkRemplacerTextePanneauHaut.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRemplacerTextePanneauHaut.Location = New System.Drawing.Point(3, 199)
        Me.chkRemplacerTextePanneauHaut.Name = "chkRemplacerTextePanneauHaut"
        Me.chkRemplacerTextePanneauHaut.Size = New System.Drawing.Size(188, 17)
        Me.chkRemplacerTextePanneauHaut.TabIndex = 195
        Me.chkRemplacerTextePanneauHaut.Text = "chkRemplacerTextePanneauHaut"
        Me.chkRemplacerTextePanneauHaut.UseVisualStyleBackColor = True
        '
        'lblLangue
        '
        Me.lblLangue.Location = New System.Drawing.Point(176, 50)
        Me.lblLangue.Margin = New System.Windows.Forms.Padding(3)
        Me.lblLangue.Name = "lblLangue"
        Me.lblLangue.Size = New System.Drawing.Size(156, 26)
        Me.lblLangue.TabIndex = 193
        Me.lblLangue.Text = "lblLangue"
        Me.lblLangue.Visible = False
        '
        'txtTextePanneauBas
        '
        Me.txtTextePanneauBas.Location = New System.Drawing.Point(20, 280)
        Me.txtTextePanneauBas.Name = "txtTextePanneauBas"
        Me.txtTextePanneauBas.Size = New System.Drawing.Size(284, 20)
        Me.txtTextePanneauBas.TabIndex = 192
        '
        'txtTextePanneauHaut
        '
        Me.txtTextePanneauHaut.Location = New System.Drawing.Point(20, 222)
        Me.txtTextePanneauHaut.Name = "txtTextePanneauHaut"
        Me.txtTextePanneauHaut.Size = New System.Drawing.Size(284, 20)
        Me.txtTextePanneauHaut.TabIndex = 191
        '
        'btAppliquer
        '
        Me.btAppliquer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAppliquer.Location = New System.Drawing.Point(907, 636)
        Me.btAppliquer.Name = "btAppliquer"
        Me.btAppliquer.Size = New System.Drawing.Size(75, 23)
        Me.btAppliquer.TabIndex = 199
        Me.btAppliquer.Text = "btAppliquer"
        Me.btAppliquer.UseVisualStyleBackColor = True
        '
        'btOK
        '
        Me.btOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btOK.Location = New System.Drawing.Point(745, 636)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 195
        Me.btOK.Text = "btOK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'btAnnuler
        '
        Me.btAnnuler.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAnnuler.Location = New System.Drawing.Point(826, 636)
        Me.btAnnuler.Name = "btAnnuler"
        Me.btAnnuler.Size = New System.Drawing.Size(75, 23)
        Me.btAnnuler.TabIndex = 194
        Me.btAnnuler.Text = "btAnnuler"
        Me.btAnnuler.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.RestoreDirectory = True
        '
        'pPolicesCouleurs
        '
        Me.pPolicesCouleurs.Controls.Add(Me.cbTypeClassementElementGrilleArrierePlan)
        Me.pPolicesCouleurs.Controls.Add(Me.cbTypeClassementElementGrillePremierPlan)
        Me.pPolicesCouleurs.Controls.Add(Me.numTypeClassementElementGrilleTaille)
        Me.pPolicesCouleurs.Controls.Add(Me.lblTypeClassementSelectionnerElement)
        Me.pPolicesCouleurs.Controls.Add(Me.lblTypeClassementElementGrilleStyle)
        Me.pPolicesCouleurs.Controls.Add(Me.lblTypeClassementElementGrilleTaille)
        Me.pPolicesCouleurs.Controls.Add(Me.cbTypeClassementElementGrilleStyle)
        Me.pPolicesCouleurs.Controls.Add(Me.lbTypeClassementElementGrille)
        Me.pPolicesCouleurs.Controls.Add(Me.cbTypeClassementElementGrillePolice)
        Me.pPolicesCouleurs.Controls.Add(Me.lblTypeClassementElementGrillePremierPlan)
        Me.pPolicesCouleurs.Controls.Add(Me.lblTypeClassementElementGrillePolice)
        Me.pPolicesCouleurs.Controls.Add(Me.lblTypeClassementElementGrilleArrierePlan)
        Me.pPolicesCouleurs.Location = New System.Drawing.Point(282, 12)
        Me.pPolicesCouleurs.Name = "pPolicesCouleurs"
        Me.pPolicesCouleurs.Size = New System.Drawing.Size(700, 607)
        Me.pPolicesCouleurs.TabIndex = 203
        Me.pPolicesCouleurs.Visible = False
        '
        'cbTypeClassementElementGrilleArrierePlan
        '
        Me.cbTypeClassementElementGrilleArrierePlan.Couleur = System.Drawing.Color.Black
        Me.cbTypeClassementElementGrilleArrierePlan.CouleursAfficher = Syvivex.MyControls.ColorComboBox.EnumCouleursCharger.CouleursHtml
        Me.cbTypeClassementElementGrilleArrierePlan.DisplayMember = "Valeur"
        Me.cbTypeClassementElementGrilleArrierePlan.DoubleBuffered = False
        Me.cbTypeClassementElementGrilleArrierePlan.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbTypeClassementElementGrilleArrierePlan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTypeClassementElementGrilleArrierePlan.FormattingEnabled = True
        Me.cbTypeClassementElementGrilleArrierePlan.ItemHeight = 16
        Me.cbTypeClassementElementGrilleArrierePlan.Location = New System.Drawing.Point(288, 199)
        Me.cbTypeClassementElementGrilleArrierePlan.Name = "cbTypeClassementElementGrilleArrierePlan"
        Me.cbTypeClassementElementGrilleArrierePlan.Size = New System.Drawing.Size(160, 22)
        Me.cbTypeClassementElementGrilleArrierePlan.TabIndex = 6
        Me.cbTypeClassementElementGrilleArrierePlan.ValueMember = "Id"
        '
        'cbTypeClassementElementGrillePremierPlan
        '
        Me.cbTypeClassementElementGrillePremierPlan.Couleur = System.Drawing.Color.Black
        Me.cbTypeClassementElementGrillePremierPlan.CouleursAfficher = Syvivex.MyControls.ColorComboBox.EnumCouleursCharger.CouleursHtml
        Me.cbTypeClassementElementGrillePremierPlan.DisplayMember = "Valeur"
        Me.cbTypeClassementElementGrillePremierPlan.DoubleBuffered = True
        Me.cbTypeClassementElementGrillePremierPlan.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbTypeClassementElementGrillePremierPlan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTypeClassementElementGrillePremierPlan.FormattingEnabled = True
        Me.cbTypeClassementElementGrillePremierPlan.ItemHeight = 16
        Me.cbTypeClassementElementGrillePremierPlan.Location = New System.Drawing.Point(288, 152)
        Me.cbTypeClassementElementGrillePremierPlan.Name = "cbTypeClassementElementGrillePremierPlan"
        Me.cbTypeClassementElementGrillePremierPlan.Size = New System.Drawing.Size(160, 22)
        Me.cbTypeClassementElementGrillePremierPlan.TabIndex = 5
        Me.cbTypeClassementElementGrillePremierPlan.ValueMember = "Id"
        '
        'cbTypeClassementElementGrilleStyle
        '
        Me.cbTypeClassementElementGrilleStyle.ActiverTexteInformation = False
        Me.cbTypeClassementElementGrilleStyle.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbTypeClassementElementGrilleStyle.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbTypeClassementElementGrilleStyle.CouleurTexte = System.Drawing.SystemColors.WindowText
        Me.cbTypeClassementElementGrilleStyle.CouleurTexteInformation = System.Drawing.Color.Gray
        Me.cbTypeClassementElementGrilleStyle.DoubleBuffered = False
        Me.cbTypeClassementElementGrilleStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTypeClassementElementGrilleStyle.FormattingEnabled = True
        Me.cbTypeClassementElementGrilleStyle.ImageList = Nothing
        Me.cbTypeClassementElementGrilleStyle.ItemHeight = 13
        Me.cbTypeClassementElementGrilleStyle.Location = New System.Drawing.Point(400, 96)
        Me.cbTypeClassementElementGrilleStyle.Name = "cbTypeClassementElementGrilleStyle"
        Me.cbTypeClassementElementGrilleStyle.Size = New System.Drawing.Size(85, 21)
        Me.cbTypeClassementElementGrilleStyle.TabIndex = 4
        '
        'lbTypeClassementElementGrille
        '
        Me.lbTypeClassementElementGrille.DoubleBuffered = True
        Me.lbTypeClassementElementGrille.FormattingEnabled = True
        Me.lbTypeClassementElementGrille.ImageList = Nothing
        Me.lbTypeClassementElementGrille.Location = New System.Drawing.Point(6, 22)
        Me.lbTypeClassementElementGrille.Name = "lbTypeClassementElementGrille"
        Me.lbTypeClassementElementGrille.Size = New System.Drawing.Size(259, 576)
        Me.lbTypeClassementElementGrille.TabIndex = 1
        '
        'cbTypeClassementElementGrillePolice
        '
        Me.cbTypeClassementElementGrillePolice.ActiverTexteInformation = False
        Me.cbTypeClassementElementGrillePolice.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbTypeClassementElementGrillePolice.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbTypeClassementElementGrillePolice.CouleurTexte = System.Drawing.SystemColors.WindowText
        Me.cbTypeClassementElementGrillePolice.CouleurTexteInformation = System.Drawing.Color.Gray
        Me.cbTypeClassementElementGrillePolice.DoubleBuffered = False
        Me.cbTypeClassementElementGrillePolice.FormattingEnabled = True
        Me.cbTypeClassementElementGrillePolice.ImageList = Nothing
        Me.cbTypeClassementElementGrillePolice.ItemHeight = 13
        Me.cbTypeClassementElementGrillePolice.Location = New System.Drawing.Point(288, 41)
        Me.cbTypeClassementElementGrillePolice.Name = "cbTypeClassementElementGrillePolice"
        Me.cbTypeClassementElementGrillePolice.Size = New System.Drawing.Size(197, 21)
        Me.cbTypeClassementElementGrillePolice.TabIndex = 2
        '
        'pOptions
        '
        Me.pOptions.Controls.Add(Me.chkAfficherCouleursCategories)
        Me.pOptions.Controls.Add(Me.cbAlignementMessages)
        Me.pOptions.Controls.Add(Me.lblAlignementMessages)
        Me.pOptions.Controls.Add(Me.flpResultat)
        Me.pOptions.Controls.Add(Me.Label1)
        Me.pOptions.Controls.Add(Me.lblAfficherResultatCalcule)
        Me.pOptions.Controls.Add(Me.cbAfficherResultatsCalcules)
        Me.pOptions.Controls.Add(Me.chkRemplacerTextePanneauBas)
        Me.pOptions.Controls.Add(Me.numDureeMessage)
        Me.pOptions.Controls.Add(Me.chkRemplacerTextePanneauHaut)
        Me.pOptions.Controls.Add(Me.numNombreMessages)
        Me.pOptions.Controls.Add(Me.lblLangue)
        Me.pOptions.Controls.Add(Me.cbLangue)
        Me.pOptions.Controls.Add(Me.lblDureeMessage)
        Me.pOptions.Controls.Add(Me.txtTextePanneauHaut)
        Me.pOptions.Controls.Add(Me.txtTextePanneauBas)
        Me.pOptions.Controls.Add(Me.lblNombreMessages)
        Me.pOptions.Controls.Add(Me.chkMasquerConcurrentSansPassage)
        Me.pOptions.Controls.Add(Me.chkActiverMessages)
        Me.pOptions.Controls.Add(Me.gbImagesPerso)
        Me.pOptions.Location = New System.Drawing.Point(282, 12)
        Me.pOptions.Name = "pOptions"
        Me.pOptions.Size = New System.Drawing.Size(700, 607)
        Me.pOptions.TabIndex = 204
        Me.pOptions.Visible = False
        '
        'chkAfficherCouleursCategories
        '
        Me.chkAfficherCouleursCategories.AutoSize = True
        Me.chkAfficherCouleursCategories.Location = New System.Drawing.Point(3, 10)
        Me.chkAfficherCouleursCategories.Name = "chkAfficherCouleursCategories"
        Me.chkAfficherCouleursCategories.Size = New System.Drawing.Size(171, 17)
        Me.chkAfficherCouleursCategories.TabIndex = 208
        Me.chkAfficherCouleursCategories.Text = "chkAfficherCouleursCategories"
        Me.chkAfficherCouleursCategories.UseVisualStyleBackColor = True
        '
        'cbAlignementMessages
        '
        Me.cbAlignementMessages.ActiverTexteInformation = False
        Me.cbAlignementMessages.CouleurTexte = System.Drawing.SystemColors.WindowText
        Me.cbAlignementMessages.CouleurTexteInformation = System.Drawing.Color.Gray
        Me.cbAlignementMessages.DoubleBuffered = False
        Me.cbAlignementMessages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAlignementMessages.FormattingEnabled = True
        Me.cbAlignementMessages.ImageList = Nothing
        Me.cbAlignementMessages.ItemHeight = 13
        Me.cbAlignementMessages.Location = New System.Drawing.Point(179, 147)
        Me.cbAlignementMessages.Name = "cbAlignementMessages"
        Me.cbAlignementMessages.Size = New System.Drawing.Size(225, 21)
        Me.cbAlignementMessages.TabIndex = 207
        '
        'lblAlignementMessages
        '
        Me.lblAlignementMessages.Location = New System.Drawing.Point(20, 150)
        Me.lblAlignementMessages.Margin = New System.Windows.Forms.Padding(3)
        Me.lblAlignementMessages.Name = "lblAlignementMessages"
        Me.lblAlignementMessages.Size = New System.Drawing.Size(153, 26)
        Me.lblAlignementMessages.TabIndex = 206
        Me.lblAlignementMessages.Text = "lblAlignementMessages"
        '
        'cbLangue
        '
        Me.cbLangue.ActiverTexteInformation = False
        Me.cbLangue.CouleurTexte = System.Drawing.SystemColors.WindowText
        Me.cbLangue.CouleurTexteInformation = System.Drawing.Color.Gray
        Me.cbLangue.DoubleBuffered = False
        Me.cbLangue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLangue.FormattingEnabled = True
        Me.cbLangue.ImageList = Nothing
        Me.cbLangue.ItemHeight = 13
        Me.cbLangue.Location = New System.Drawing.Point(338, 47)
        Me.cbLangue.Name = "cbLangue"
        Me.cbLangue.Size = New System.Drawing.Size(145, 21)
        Me.cbLangue.TabIndex = 194
        Me.cbLangue.Visible = False
        '
        'gbImagesPerso
        '
        Me.gbImagesPerso.Controls.Add(Me.lblImagePersoLargeurMax)
        Me.gbImagesPerso.Controls.Add(Me.lblSelectionnerImage)
        Me.gbImagesPerso.Controls.Add(Me.lblImagePersoLargeurMaxUnite)
        Me.gbImagesPerso.Controls.Add(Me.numImagePersoLargeurMax)
        Me.gbImagesPerso.Controls.Add(Me.lblDureeAffichageUnite)
        Me.gbImagesPerso.Controls.Add(Me.cbSelectionnerImage)
        Me.gbImagesPerso.Controls.Add(Me.btSelectionImage)
        Me.gbImagesPerso.Controls.Add(Me.lblCheminImage)
        Me.gbImagesPerso.Controls.Add(Me.lblDureeAffichage)
        Me.gbImagesPerso.Controls.Add(Me.btSupprimerImage)
        Me.gbImagesPerso.Controls.Add(Me.numDureeAffichage)
        Me.gbImagesPerso.Controls.Add(Me.txtSelectionnerImage)
        Me.gbImagesPerso.Location = New System.Drawing.Point(3, 398)
        Me.gbImagesPerso.Name = "gbImagesPerso"
        Me.gbImagesPerso.Size = New System.Drawing.Size(573, 163)
        Me.gbImagesPerso.TabIndex = 209
        Me.gbImagesPerso.TabStop = False
        Me.gbImagesPerso.Text = "gbImagesPerso"
        '
        'lblImagePersoLargeurMax
        '
        Me.lblImagePersoLargeurMax.Location = New System.Drawing.Point(7, 132)
        Me.lblImagePersoLargeurMax.Margin = New System.Windows.Forms.Padding(3)
        Me.lblImagePersoLargeurMax.Name = "lblImagePersoLargeurMax"
        Me.lblImagePersoLargeurMax.Size = New System.Drawing.Size(163, 26)
        Me.lblImagePersoLargeurMax.TabIndex = 190
        Me.lblImagePersoLargeurMax.Text = "lblImagePersoLargeurMax"
        '
        'lblSelectionnerImage
        '
        Me.lblSelectionnerImage.Location = New System.Drawing.Point(7, 33)
        Me.lblSelectionnerImage.Margin = New System.Windows.Forms.Padding(3)
        Me.lblSelectionnerImage.Name = "lblSelectionnerImage"
        Me.lblSelectionnerImage.Size = New System.Drawing.Size(163, 26)
        Me.lblSelectionnerImage.TabIndex = 166
        Me.lblSelectionnerImage.Text = "lblSelectionnerImage"
        '
        'lblImagePersoLargeurMaxUnite
        '
        Me.lblImagePersoLargeurMaxUnite.AutoSize = True
        Me.lblImagePersoLargeurMaxUnite.Location = New System.Drawing.Point(257, 132)
        Me.lblImagePersoLargeurMaxUnite.Name = "lblImagePersoLargeurMaxUnite"
        Me.lblImagePersoLargeurMaxUnite.Size = New System.Drawing.Size(18, 13)
        Me.lblImagePersoLargeurMaxUnite.TabIndex = 175
        Me.lblImagePersoLargeurMaxUnite.Text = "px"
        '
        'numImagePersoLargeurMax
        '
        Me.numImagePersoLargeurMax.Location = New System.Drawing.Point(176, 130)
        Me.numImagePersoLargeurMax.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numImagePersoLargeurMax.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numImagePersoLargeurMax.Name = "numImagePersoLargeurMax"
        Me.numImagePersoLargeurMax.Size = New System.Drawing.Size(75, 20)
        Me.numImagePersoLargeurMax.TabIndex = 191
        Me.numImagePersoLargeurMax.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblDureeAffichageUnite
        '
        Me.lblDureeAffichageUnite.AutoSize = True
        Me.lblDureeAffichageUnite.Location = New System.Drawing.Point(257, 100)
        Me.lblDureeAffichageUnite.Name = "lblDureeAffichageUnite"
        Me.lblDureeAffichageUnite.Size = New System.Drawing.Size(12, 13)
        Me.lblDureeAffichageUnite.TabIndex = 175
        Me.lblDureeAffichageUnite.Text = "s"
        '
        'cbSelectionnerImage
        '
        Me.cbSelectionnerImage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSelectionnerImage.FormattingEnabled = True
        Me.cbSelectionnerImage.Location = New System.Drawing.Point(176, 30)
        Me.cbSelectionnerImage.Name = "cbSelectionnerImage"
        Me.cbSelectionnerImage.Size = New System.Drawing.Size(267, 21)
        Me.cbSelectionnerImage.TabIndex = 173
        '
        'btSelectionImage
        '
        Me.btSelectionImage.Image = My.Resources.Resources.Dossier16x16
        Me.btSelectionImage.Location = New System.Drawing.Point(457, 63)
        Me.btSelectionImage.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btSelectionImage.Name = "btSelectionImage"
        Me.btSelectionImage.Size = New System.Drawing.Size(32, 24)
        Me.btSelectionImage.TabIndex = 168
        Me.btSelectionImage.UseVisualStyleBackColor = True
        '
        'lblCheminImage
        '
        Me.lblCheminImage.Location = New System.Drawing.Point(7, 68)
        Me.lblCheminImage.Margin = New System.Windows.Forms.Padding(3)
        Me.lblCheminImage.Name = "lblCheminImage"
        Me.lblCheminImage.Size = New System.Drawing.Size(163, 26)
        Me.lblCheminImage.TabIndex = 184
        Me.lblCheminImage.Text = "lblCheminImage"
        '
        'lblDureeAffichage
        '
        Me.lblDureeAffichage.Location = New System.Drawing.Point(7, 100)
        Me.lblDureeAffichage.Margin = New System.Windows.Forms.Padding(3)
        Me.lblDureeAffichage.Name = "lblDureeAffichage"
        Me.lblDureeAffichage.Size = New System.Drawing.Size(163, 26)
        Me.lblDureeAffichage.TabIndex = 169
        Me.lblDureeAffichage.Text = "lblDureeAffichage"
        '
        'btSupprimerImage
        '
        Me.btSupprimerImage.Image = My.Resources.Resources.Supprimer16x16
        Me.btSupprimerImage.Location = New System.Drawing.Point(493, 63)
        Me.btSupprimerImage.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btSupprimerImage.Name = "btSupprimerImage"
        Me.btSupprimerImage.Size = New System.Drawing.Size(32, 24)
        Me.btSupprimerImage.TabIndex = 171
        Me.btSupprimerImage.UseVisualStyleBackColor = True
        '
        'numDureeAffichage
        '
        Me.numDureeAffichage.Location = New System.Drawing.Point(176, 98)
        Me.numDureeAffichage.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numDureeAffichage.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numDureeAffichage.Name = "numDureeAffichage"
        Me.numDureeAffichage.Size = New System.Drawing.Size(75, 20)
        Me.numDureeAffichage.TabIndex = 170
        Me.numDureeAffichage.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtSelectionnerImage
        '
        Me.txtSelectionnerImage.Location = New System.Drawing.Point(176, 65)
        Me.txtSelectionnerImage.Name = "txtSelectionnerImage"
        Me.txtSelectionnerImage.Size = New System.Drawing.Size(267, 20)
        Me.txtSelectionnerImage.TabIndex = 167
        '
        'tvMenu
        '
        Me.tvMenu.DevelopperNoeudReduireAutresNoeuds = True
        Me.tvMenu.DoubleBuffered = False
        Me.tvMenu.EmpecherDevelopperReduireDoubleClic = True
        Me.tvMenu.EmpecherSelectionNoeudParent = True
        Me.tvMenu.Location = New System.Drawing.Point(12, 12)
        Me.tvMenu.Name = "tvMenu"
        Me.tvMenu.ShowPlusMinus = False
        Me.tvMenu.ShowRootLines = False
        Me.tvMenu.Size = New System.Drawing.Size(256, 604)
        Me.tvMenu.TabIndex = 0
        '
        'btTemplate
        '
        Me.btTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btTemplate.ImageBouton = My.Resources.Resources.NavigationAfficherPlus16x16
        Me.btTemplate.Location = New System.Drawing.Point(12, 636)
        Me.btTemplate.Name = "btTemplate"
        Me.btTemplate.RepertoireModele = Nothing
        Me.btTemplate.Size = New System.Drawing.Size(100, 23)
        Me.btTemplate.TabIndex = 182
        Me.btTemplate.TexteBouton = "btTemplate"
        Me.btTemplate.TexteEcraserModele = Nothing
        Me.btTemplate.TexteMenuCharger = "tsmiCharger"
        Me.btTemplate.TexteMenuSauvegarder = "tsmiSauvegarder"
        Me.btTemplate.TexteMenuSupprimer = "tsmiSupprimer"
        Me.btTemplate.TexteMessageEcraserModele = Nothing
        Me.btTemplate.TexteMessageNouveauModele = Nothing
        Me.btTemplate.TexteMessageSupprimerModele = Nothing
        Me.btTemplate.TexteNouveauModele = Nothing
        Me.btTemplate.TexteSupprimerModele = Nothing
        '
        'dgvColonnes
        '
        Me.dgvColonnes.AllowUserToResizeColumns = False
        Me.dgvColonnes.AllowUserToResizeRows = False
        Me.dgvColonnes.AutoriserCopierColler = False
        Me.dgvColonnes.AutoriserDescendre = True
        Me.dgvColonnes.AutoriserMonter = True
        Me.dgvColonnes.AutoriserSupprimer = True
        Me.dgvColonnes.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvColonnes.ColorierLignes = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvColonnes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvColonnes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvColonnes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colChamp, Me.colSelectionChamp, Me.colLargeur, Me.colAlignement, Me.colModeImage})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvColonnes.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvColonnes.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvColonnes.ForcerRafraichissementComboBox = False
        Me.dgvColonnes.Location = New System.Drawing.Point(6, 36)
        Me.dgvColonnes.Name = "dgvColonnes"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvColonnes.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvColonnes.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvColonnes.ShowCellToolTips = False
        Me.dgvColonnes.Size = New System.Drawing.Size(675, 374)
        Me.dgvColonnes.TabIndex = 3
        '
        'colChamp
        '
        Me.colChamp.HeaderText = "colChamp"
        Me.colChamp.Name = "colChamp"
        Me.colChamp.ReadOnly = True
        Me.colChamp.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colSelectionChamp
        '
        Me.colSelectionChamp.FillWeight = 25.0!
        Me.colSelectionChamp.HeaderText = "colSelectionChamp"
        Me.colSelectionChamp.Name = "colSelectionChamp"
        '
        'colLargeur
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colLargeur.DefaultCellStyle = DataGridViewCellStyle7
        Me.colLargeur.FillWeight = 45.0!
        Me.colLargeur.HeaderText = "colLargeur"
        Me.colLargeur.Name = "colLargeur"
        Me.colLargeur.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colAlignement
        '
        Me.colAlignement.FillWeight = 70.0!
        Me.colAlignement.HeaderText = "colAlignement"
        Me.colAlignement.Name = "colAlignement"
        '
        'colModeImage
        '
        Me.colModeImage.FillWeight = 50.0!
        Me.colModeImage.HeaderText = "colModeImage"
        Me.colModeImage.Name = "colModeImage"
        '
        'FormParametreTvDossier
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btAnnuler
        Me.ClientSize = New System.Drawing.Size(994, 671)
        Me.Controls.Add(Me.btTemplate)
        Me.Controls.Add(Me.btAppliquer)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btAnnuler)
        Me.Controls.Add(Me.tvMenu)
        Me.Controls.Add(Me.pOptions)
        Me.Controls.Add(Me.pPolicesCouleurs)
        Me.Controls.Add(Me.pCanal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormParametreTvDossier"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FormParametreTvDossier"
        Me.pCanal.ResumeLayout(False)
        Me.pCanal.PerformLayout()
        Me.tcCanal.ResumeLayout(False)
        Me.tpColonnes.ResumeLayout(False)
        Me.tpColonnes.PerformLayout()
        Me.flpAfficherPassages.ResumeLayout(False)
        Me.flpAfficherPassages.PerformLayout()
        Me.tpOptions.ResumeLayout(False)
        Me.tpOptions.PerformLayout()
        CType(Me.numTailleMessagesPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numFacteurZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTailleCircuit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPageFin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPageDebut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTempoPageAutre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTempoPage1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNbLignes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpResultat.ResumeLayout(False)
        Me.flpResultat.PerformLayout()
        CType(Me.numDureeMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNombreMessages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTypeClassementElementGrilleTaille, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pPolicesCouleurs.ResumeLayout(False)
        Me.pPolicesCouleurs.PerformLayout()
        Me.pOptions.ResumeLayout(False)
        Me.pOptions.PerformLayout()
        Me.gbImagesPerso.ResumeLayout(False)
        Me.gbImagesPerso.PerformLayout()
        CType(Me.numImagePersoLargeurMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDureeAffichage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvColonnes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
