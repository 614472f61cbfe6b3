Partial Class FormOptions
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.flpBtEnregistrer = New System.Windows.Forms.FlowLayoutPanel()
        Me.btAnnuler = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblTitre = New System.Windows.Forms.Label()
        Me.tvOptions = New System.Windows.Forms.TreeView()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.TabControl = New Elite.TabControlOnglet()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.gbRepertoireConfig = New System.Windows.Forms.GroupBox()
        Me.chkMessagesModeEsclave = New System.Windows.Forms.CheckBox()
        Me.btRepertoireMessages = New System.Windows.Forms.Button()
        Me.txtRepertoireMessages = New System.Windows.Forms.TextBox()
        Me.btParcouriConfig = New System.Windows.Forms.Button()
        Me.lblRepertoireMessages = New System.Windows.Forms.Label()
        Me.txtRepertoireConfig = New System.Windows.Forms.TextBox()
        Me.lblRepertoireConfig = New System.Windows.Forms.Label()
        Me.gbIntituleChamps = New System.Windows.Forms.GroupBox()
        Me.cbLangue = New System.Windows.Forms.ComboBox()
        Me.lblModifierIntituleChamps = New System.Windows.Forms.Label()
        Me.lblLangue = New System.Windows.Forms.Label()
        Me.btModifierChamps = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.gbModifierConcurrent = New System.Windows.Forms.GroupBox()
        Me.chkEnregistrerChangementDossier = New System.Windows.Forms.CheckBox()
        Me.chkEnregistrerChangementDatabase = New System.Windows.Forms.CheckBox()
        Me.gbImpressionAffichageTV = New System.Windows.Forms.GroupBox()
        Me.chkAfficherPointsPenaliteDansManche = New System.Windows.Forms.CheckBox()
        Me.chkAfficherPenalitePenaliteMeilleurTourSeconde = New System.Windows.Forms.CheckBox()
        Me.chkAfficherPenaliteTpsCumuleSeconde = New System.Windows.Forms.CheckBox()
        Me.chkNePasAfficherTranspondeur0 = New System.Windows.Forms.CheckBox()
        Me.chkAfficherPenaliteBonus = New System.Windows.Forms.CheckBox()
        Me.gbTempoTempsTournant = New System.Windows.Forms.GroupBox()
        Me.lblTempoTempsTournantUnite = New System.Windows.Forms.Label()
        Me.lblTempoTempsTournant = New System.Windows.Forms.Label()
        Me.numTempoTempsTournant = New System.Windows.Forms.NumericUpDown()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.gbTableCorrespondanceTR = New System.Windows.Forms.GroupBox()
        Me.lblTableCorrespondanceTR = New System.Windows.Forms.Label()
        Me.btTableCorrespondanceTR = New System.Windows.Forms.Button()
        Me.gbTablePoints = New System.Windows.Forms.GroupBox()
        Me.lblModifierTablesPoints = New System.Windows.Forms.Label()
        Me.btModifierPoints = New System.Windows.Forms.Button()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.cbDemarrerCourseReceptionCanal = New System.Windows.Forms.ComboBox()
        Me.chkMasquerTempsConcurrentStatut = New System.Windows.Forms.CheckBox()
        Me.gbCellule = New System.Windows.Forms.GroupBox()
        Me.chkUtiliserTempsCelluleCanauxVitesse = New System.Windows.Forms.CheckBox()
        Me.chkUtiliserTempsCelluleTousLesCanaux = New System.Windows.Forms.CheckBox()
        Me.chkAfficherFenetrePassageManuel = New System.Windows.Forms.CheckBox()
        Me.chkDeltaPassageCellule = New System.Windows.Forms.CheckBox()
        Me.numDeltaPassageCellule = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkAutoriserArriveeAutomatiqueTranspondeurInconnu = New System.Windows.Forms.CheckBox()
        Me.chkMasquerConcurrentNonIdentifie = New System.Windows.Forms.CheckBox()
        Me.chkActiverSaisieSemiAutomatique = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.numPourcentageMeilleurTempsDrapeauJaune = New System.Windows.Forms.NumericUpDown()
        Me.chkPourcentageMeilleurTempsDrapeauJaune = New System.Windows.Forms.CheckBox()
        Me.chkDemarrerCourseReceptionCanal = New System.Windows.Forms.CheckBox()
        Me.chkAutoriserTrackingDrapeauVert = New System.Windows.Forms.CheckBox()
        Me.chkAfficherFenetrePassageNonIdentifier = New System.Windows.Forms.CheckBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.gbSignatures = New System.Windows.Forms.GroupBox()
        Me.lbSignatures = New System.Windows.Forms.ListBox()
        Me.btSupprimerSignature = New System.Windows.Forms.Button()
        Me.btAjouterSignature = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.gbLiveInternet = New System.Windows.Forms.GroupBox()
        Me.lblLiveInternet = New System.Windows.Forms.Label()
        Me.btModifierLiveInternet = New System.Windows.Forms.Button()
        Me.gbParametreImpression = New System.Windows.Forms.GroupBox()
        Me.lblParametreImpression = New System.Windows.Forms.Label()
        Me.btModifierParametreImpression = New System.Windows.Forms.Button()
        Me.gbGrilleDepart = New System.Windows.Forms.GroupBox()
        Me.lblGrilleDepart = New System.Windows.Forms.Label()
        Me.btModifierGrilleDepart = New System.Windows.Forms.Button()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.gbConfigurationFFM = New System.Windows.Forms.GroupBox()
        Me.cbChoixFtpFFM = New System.Windows.Forms.ComboBox()
        Me.chkUtiliserModePassifFFM = New System.Windows.Forms.CheckBox()
        Me.btTesterFtpFFM = New System.Windows.Forms.Button()
        Me.numTimeOutFFM = New System.Windows.Forms.NumericUpDown()
        Me.numPortFFM = New System.Windows.Forms.NumericUpDown()
        Me.lblRepertoireDestinationFFM = New System.Windows.Forms.Label()
        Me.txtRepertoireDestinationFFM = New System.Windows.Forms.TextBox()
        Me.lblMotDePasseFFM = New System.Windows.Forms.Label()
        Me.txtMotDePasseFFM = New System.Windows.Forms.TextBox()
        Me.lblUtilisateurFFM = New System.Windows.Forms.Label()
        Me.txtUtilisateurFFM = New System.Windows.Forms.TextBox()
        Me.lblTimeOutFFM = New System.Windows.Forms.Label()
        Me.lblPortFFM = New System.Windows.Forms.Label()
        Me.lblHoteFFM = New System.Windows.Forms.Label()
        Me.txtHoteFFM = New System.Windows.Forms.TextBox()
        Me.gbBaseFFM = New System.Windows.Forms.GroupBox()
        Me.btBaseFFMSupp = New System.Windows.Forms.Button()
        Me.txtBaseFFM = New System.Windows.Forms.TextBox()
        Me.btBaseFFMSelect = New System.Windows.Forms.Button()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.gbCheminExportXML = New System.Windows.Forms.GroupBox()
        Me.txtCheminExportXML = New System.Windows.Forms.TextBox()
        Me.lblCheminExportXML = New System.Windows.Forms.Label()
        Me.btCheminExportXML = New System.Windows.Forms.Button()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.gbBruit = New System.Windows.Forms.GroupBox()
        Me.numReceptionBas = New System.Windows.Forms.NumericUpDown()
        Me.numBruitTresHaut = New System.Windows.Forms.NumericUpDown()
        Me.lblReceptionBas = New System.Windows.Forms.Label()
        Me.numBruitHaut = New System.Windows.Forms.NumericUpDown()
        Me.numAccusBas = New System.Windows.Forms.NumericUpDown()
        Me.lblBruitTresHaut = New System.Windows.Forms.Label()
        Me.numNiveauBas = New System.Windows.Forms.NumericUpDown()
        Me.lblBruitHaut = New System.Windows.Forms.Label()
        Me.lblAccusBas = New System.Windows.Forms.Label()
        Me.lblNiveauBas = New System.Windows.Forms.Label()
        Me.gbFichiersTexte = New System.Windows.Forms.GroupBox()
        Me.txtFichierTexte = New System.Windows.Forms.TextBox()
        Me.btParcourir = New System.Windows.Forms.Button()
        Me.chkActiverFichierTexte = New System.Windows.Forms.CheckBox()
        Me.flpBtEnregistrer.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.gbRepertoireConfig.SuspendLayout()
        Me.gbIntituleChamps.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.gbModifierConcurrent.SuspendLayout()
        Me.gbImpressionAffichageTV.SuspendLayout()
        Me.gbTempoTempsTournant.SuspendLayout()
        CType(Me.numTempoTempsTournant, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.gbTableCorrespondanceTR.SuspendLayout()
        Me.gbTablePoints.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.gbCellule.SuspendLayout()
        CType(Me.numDeltaPassageCellule, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPourcentageMeilleurTempsDrapeauJaune, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.gbSignatures.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.gbLiveInternet.SuspendLayout()
        Me.gbParametreImpression.SuspendLayout()
        Me.gbGrilleDepart.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.gbConfigurationFFM.SuspendLayout()
        CType(Me.numTimeOutFFM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPortFFM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbBaseFFM.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.gbCheminExportXML.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.gbBruit.SuspendLayout()
        CType(Me.numReceptionBas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numBruitTresHaut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numBruitHaut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAccusBas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNiveauBas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbFichiersTexte.SuspendLayout()
        Me.SuspendLayout()
        '
        'flpBtEnregistrer
        '
        Me.flpBtEnregistrer.AutoSize = True
        Me.flpBtEnregistrer.Controls.Add(Me.btAnnuler)
        Me.flpBtEnregistrer.Controls.Add(Me.btOK)
        Me.flpBtEnregistrer.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flpBtEnregistrer.Location = New System.Drawing.Point(12, 597)
        Me.flpBtEnregistrer.Name = "flpBtEnregistrer"
        Me.flpBtEnregistrer.Size = New System.Drawing.Size(762, 29)
        Me.flpBtEnregistrer.TabIndex = 2
        '
        'btAnnuler
        '
        Me.btAnnuler.AutoSize = True
        Me.btAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAnnuler.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAnnuler.Location = New System.Drawing.Point(669, 3)
        Me.btAnnuler.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btAnnuler.Name = "btAnnuler"
        Me.btAnnuler.Size = New System.Drawing.Size(93, 23)
        Me.btAnnuler.TabIndex = 1
        Me.btAnnuler.Text = "Nouveau"
        Me.btAnnuler.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btAnnuler.UseVisualStyleBackColor = True
        '
        'btOK
        '
        Me.btOK.AutoSize = True
        Me.btOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.Location = New System.Drawing.Point(570, 3)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(93, 23)
        Me.btOK.TabIndex = 0
        Me.btOK.Text = "Nouveau"
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btOK.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.lblTitre)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(788, 60)
        Me.Panel1.TabIndex = 34
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Options48x48
        Me.PictureBox1.Location = New System.Drawing.Point(12, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'lblTitre
        '
        Me.lblTitre.AutoSize = True
        Me.lblTitre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitre.Location = New System.Drawing.Point(91, 24)
        Me.lblTitre.Name = "lblTitre"
        Me.lblTitre.Size = New System.Drawing.Size(113, 16)
        Me.lblTitre.TabIndex = 0
        Me.lblTitre.Text = "Titre de la form"
        '
        'tvOptions
        '
        Me.tvOptions.HideSelection = False
        Me.tvOptions.Location = New System.Drawing.Point(12, 78)
        Me.tvOptions.Name = "tvOptions"
        Me.tvOptions.Size = New System.Drawing.Size(207, 509)
        Me.tvOptions.TabIndex = 0
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Controls.Add(Me.TabPage2)
        Me.TabControl.Controls.Add(Me.TabPage3)
        Me.TabControl.Controls.Add(Me.TabPage5)
        Me.TabControl.Controls.Add(Me.TabPage6)
        Me.TabControl.Controls.Add(Me.TabPage4)
        Me.TabControl.Controls.Add(Me.TabPage7)
        Me.TabControl.Controls.Add(Me.TabPage8)
        Me.TabControl.Controls.Add(Me.TabPage9)
        Me.TabControl.Location = New System.Drawing.Point(231, 79)
        Me.TabControl.ModeSansOnglet = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(543, 512)
        Me.TabControl.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.gbRepertoireConfig)
        Me.TabPage1.Controls.Add(Me.gbIntituleChamps)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(535, 486)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'gbRepertoireConfig
        '
        Me.gbRepertoireConfig.Controls.Add(Me.chkMessagesModeEsclave)
        Me.gbRepertoireConfig.Controls.Add(Me.btRepertoireMessages)
        Me.gbRepertoireConfig.Controls.Add(Me.txtRepertoireMessages)
        Me.gbRepertoireConfig.Controls.Add(Me.btParcouriConfig)
        Me.gbRepertoireConfig.Controls.Add(Me.lblRepertoireMessages)
        Me.gbRepertoireConfig.Controls.Add(Me.txtRepertoireConfig)
        Me.gbRepertoireConfig.Controls.Add(Me.lblRepertoireConfig)
        Me.gbRepertoireConfig.Location = New System.Drawing.Point(10, 107)
        Me.gbRepertoireConfig.Name = "gbRepertoireConfig"
        Me.gbRepertoireConfig.Size = New System.Drawing.Size(519, 159)
        Me.gbRepertoireConfig.TabIndex = 1
        Me.gbRepertoireConfig.TabStop = False
        Me.gbRepertoireConfig.Text = "GroupBox1"
        '
        'chkMessagesModeEsclave
        '
        Me.chkMessagesModeEsclave.AutoSize = True
        Me.chkMessagesModeEsclave.Location = New System.Drawing.Point(283, 121)
        Me.chkMessagesModeEsclave.Name = "chkMessagesModeEsclave"
        Me.chkMessagesModeEsclave.Size = New System.Drawing.Size(157, 17)
        Me.chkMessagesModeEsclave.TabIndex = 40
        Me.chkMessagesModeEsclave.Text = "chkMessagesModeEsclave"
        Me.chkMessagesModeEsclave.UseVisualStyleBackColor = True
        '
        'btRepertoireMessages
        '
        Me.btRepertoireMessages.AutoSize = True
        Me.btRepertoireMessages.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btRepertoireMessages.Location = New System.Drawing.Point(174, 117)
        Me.btRepertoireMessages.Name = "btRepertoireMessages"
        Me.btRepertoireMessages.Size = New System.Drawing.Size(93, 23)
        Me.btRepertoireMessages.TabIndex = 39
        Me.btRepertoireMessages.Text = "Button1"
        Me.btRepertoireMessages.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btRepertoireMessages.UseVisualStyleBackColor = True
        '
        'txtRepertoireMessages
        '
        Me.txtRepertoireMessages.Location = New System.Drawing.Point(174, 91)
        Me.txtRepertoireMessages.Name = "txtRepertoireMessages"
        Me.txtRepertoireMessages.ReadOnly = True
        Me.txtRepertoireMessages.Size = New System.Drawing.Size(256, 20)
        Me.txtRepertoireMessages.TabIndex = 38
        '
        'btParcouriConfig
        '
        Me.btParcouriConfig.AutoSize = True
        Me.btParcouriConfig.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btParcouriConfig.Location = New System.Drawing.Point(174, 51)
        Me.btParcouriConfig.Name = "btParcouriConfig"
        Me.btParcouriConfig.Size = New System.Drawing.Size(93, 23)
        Me.btParcouriConfig.TabIndex = 39
        Me.btParcouriConfig.Text = "Button1"
        Me.btParcouriConfig.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btParcouriConfig.UseVisualStyleBackColor = True
        '
        'lblRepertoireMessages
        '
        Me.lblRepertoireMessages.Location = New System.Drawing.Point(9, 94)
        Me.lblRepertoireMessages.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRepertoireMessages.Name = "lblRepertoireMessages"
        Me.lblRepertoireMessages.Size = New System.Drawing.Size(156, 26)
        Me.lblRepertoireMessages.TabIndex = 37
        Me.lblRepertoireMessages.Text = "lblRepertoireMessages"
        '
        'txtRepertoireConfig
        '
        Me.txtRepertoireConfig.Location = New System.Drawing.Point(174, 25)
        Me.txtRepertoireConfig.Name = "txtRepertoireConfig"
        Me.txtRepertoireConfig.ReadOnly = True
        Me.txtRepertoireConfig.Size = New System.Drawing.Size(256, 20)
        Me.txtRepertoireConfig.TabIndex = 38
        '
        'lblRepertoireConfig
        '
        Me.lblRepertoireConfig.Location = New System.Drawing.Point(9, 28)
        Me.lblRepertoireConfig.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRepertoireConfig.Name = "lblRepertoireConfig"
        Me.lblRepertoireConfig.Size = New System.Drawing.Size(156, 26)
        Me.lblRepertoireConfig.TabIndex = 37
        Me.lblRepertoireConfig.Text = "lblRepertoireConfig"
        '
        'gbIntituleChamps
        '
        Me.gbIntituleChamps.Controls.Add(Me.cbLangue)
        Me.gbIntituleChamps.Controls.Add(Me.lblModifierIntituleChamps)
        Me.gbIntituleChamps.Controls.Add(Me.lblLangue)
        Me.gbIntituleChamps.Controls.Add(Me.btModifierChamps)
        Me.gbIntituleChamps.Location = New System.Drawing.Point(10, 15)
        Me.gbIntituleChamps.Name = "gbIntituleChamps"
        Me.gbIntituleChamps.Size = New System.Drawing.Size(519, 86)
        Me.gbIntituleChamps.TabIndex = 0
        Me.gbIntituleChamps.TabStop = False
        Me.gbIntituleChamps.Text = "GroupBox1"
        '
        'cbLangue
        '
        Me.cbLangue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLangue.FormattingEnabled = True
        Me.cbLangue.Location = New System.Drawing.Point(177, 18)
        Me.cbLangue.Name = "cbLangue"
        Me.cbLangue.Size = New System.Drawing.Size(253, 21)
        Me.cbLangue.TabIndex = 0
        '
        'lblModifierIntituleChamps
        '
        Me.lblModifierIntituleChamps.Location = New System.Drawing.Point(9, 53)
        Me.lblModifierIntituleChamps.Margin = New System.Windows.Forms.Padding(3)
        Me.lblModifierIntituleChamps.Name = "lblModifierIntituleChamps"
        Me.lblModifierIntituleChamps.Size = New System.Drawing.Size(156, 26)
        Me.lblModifierIntituleChamps.TabIndex = 4
        Me.lblModifierIntituleChamps.Text = "modifier intitule"
        '
        'lblLangue
        '
        Me.lblLangue.Location = New System.Drawing.Point(9, 21)
        Me.lblLangue.Margin = New System.Windows.Forms.Padding(3)
        Me.lblLangue.Name = "lblLangue"
        Me.lblLangue.Size = New System.Drawing.Size(156, 26)
        Me.lblLangue.TabIndex = 4
        Me.lblLangue.Text = "Langue"
        '
        'btModifierChamps
        '
        Me.btModifierChamps.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btModifierChamps.Location = New System.Drawing.Point(177, 48)
        Me.btModifierChamps.Name = "btModifierChamps"
        Me.btModifierChamps.Size = New System.Drawing.Size(93, 23)
        Me.btModifierChamps.TabIndex = 1
        Me.btModifierChamps.Text = "Nouveau"
        Me.btModifierChamps.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btModifierChamps.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.gbModifierConcurrent)
        Me.TabPage2.Controls.Add(Me.gbImpressionAffichageTV)
        Me.TabPage2.Controls.Add(Me.gbTempoTempsTournant)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(535, 486)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'gbModifierConcurrent
        '
        Me.gbModifierConcurrent.Controls.Add(Me.chkEnregistrerChangementDossier)
        Me.gbModifierConcurrent.Controls.Add(Me.chkEnregistrerChangementDatabase)
        Me.gbModifierConcurrent.Location = New System.Drawing.Point(10, 247)
        Me.gbModifierConcurrent.Name = "gbModifierConcurrent"
        Me.gbModifierConcurrent.Size = New System.Drawing.Size(519, 75)
        Me.gbModifierConcurrent.TabIndex = 1
        Me.gbModifierConcurrent.TabStop = False
        Me.gbModifierConcurrent.Text = "GroupBox2"
        '
        'chkEnregistrerChangementDossier
        '
        Me.chkEnregistrerChangementDossier.AutoSize = True
        Me.chkEnregistrerChangementDossier.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkEnregistrerChangementDossier.Location = New System.Drawing.Point(9, 21)
        Me.chkEnregistrerChangementDossier.Name = "chkEnregistrerChangementDossier"
        Me.chkEnregistrerChangementDossier.Size = New System.Drawing.Size(131, 17)
        Me.chkEnregistrerChangementDossier.TabIndex = 0
        Me.chkEnregistrerChangementDossier.Text = "Cocher course dossier"
        Me.chkEnregistrerChangementDossier.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkEnregistrerChangementDossier.UseVisualStyleBackColor = True
        '
        'chkEnregistrerChangementDatabase
        '
        Me.chkEnregistrerChangementDatabase.AutoSize = True
        Me.chkEnregistrerChangementDatabase.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkEnregistrerChangementDatabase.Location = New System.Drawing.Point(9, 44)
        Me.chkEnregistrerChangementDatabase.Name = "chkEnregistrerChangementDatabase"
        Me.chkEnregistrerChangementDatabase.Size = New System.Drawing.Size(106, 17)
        Me.chkEnregistrerChangementDatabase.TabIndex = 1
        Me.chkEnregistrerChangementDatabase.Text = "cocher database"
        Me.chkEnregistrerChangementDatabase.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkEnregistrerChangementDatabase.UseVisualStyleBackColor = True
        '
        'gbImpressionAffichageTV
        '
        Me.gbImpressionAffichageTV.Controls.Add(Me.chkAfficherPointsPenaliteDansManche)
        Me.gbImpressionAffichageTV.Controls.Add(Me.chkAfficherPenalitePenaliteMeilleurTourSeconde)
        Me.gbImpressionAffichageTV.Controls.Add(Me.chkAfficherPenaliteTpsCumuleSeconde)
        Me.gbImpressionAffichageTV.Controls.Add(Me.chkNePasAfficherTranspondeur0)
        Me.gbImpressionAffichageTV.Controls.Add(Me.chkAfficherPenaliteBonus)
        Me.gbImpressionAffichageTV.Location = New System.Drawing.Point(10, 15)
        Me.gbImpressionAffichageTV.Name = "gbImpressionAffichageTV"
        Me.gbImpressionAffichageTV.Size = New System.Drawing.Size(519, 226)
        Me.gbImpressionAffichageTV.TabIndex = 0
        Me.gbImpressionAffichageTV.TabStop = False
        Me.gbImpressionAffichageTV.Text = "GroupBox1"
        '
        'chkAfficherPointsPenaliteDansManche
        '
        Me.chkAfficherPointsPenaliteDansManche.AutoSize = True
        Me.chkAfficherPointsPenaliteDansManche.Location = New System.Drawing.Point(9, 192)
        Me.chkAfficherPointsPenaliteDansManche.Name = "chkAfficherPointsPenaliteDansManche"
        Me.chkAfficherPointsPenaliteDansManche.Size = New System.Drawing.Size(211, 17)
        Me.chkAfficherPointsPenaliteDansManche.TabIndex = 28
        Me.chkAfficherPointsPenaliteDansManche.Text = "chkAfficherPointsPenaliteDansManche"
        Me.chkAfficherPointsPenaliteDansManche.UseVisualStyleBackColor = True
        '
        'chkAfficherPenalitePenaliteMeilleurTourSeconde
        '
        Me.chkAfficherPenalitePenaliteMeilleurTourSeconde.AutoSize = True
        Me.chkAfficherPenalitePenaliteMeilleurTourSeconde.Location = New System.Drawing.Point(9, 94)
        Me.chkAfficherPenalitePenaliteMeilleurTourSeconde.Name = "chkAfficherPenalitePenaliteMeilleurTourSeconde"
        Me.chkAfficherPenalitePenaliteMeilleurTourSeconde.Size = New System.Drawing.Size(81, 17)
        Me.chkAfficherPenalitePenaliteMeilleurTourSeconde.TabIndex = 25
        Me.chkAfficherPenalitePenaliteMeilleurTourSeconde.Text = "CheckBox1"
        Me.chkAfficherPenalitePenaliteMeilleurTourSeconde.UseVisualStyleBackColor = True
        '
        'chkAfficherPenaliteTpsCumuleSeconde
        '
        Me.chkAfficherPenaliteTpsCumuleSeconde.AutoSize = True
        Me.chkAfficherPenaliteTpsCumuleSeconde.Location = New System.Drawing.Point(9, 71)
        Me.chkAfficherPenaliteTpsCumuleSeconde.Name = "chkAfficherPenaliteTpsCumuleSeconde"
        Me.chkAfficherPenaliteTpsCumuleSeconde.Size = New System.Drawing.Size(81, 17)
        Me.chkAfficherPenaliteTpsCumuleSeconde.TabIndex = 24
        Me.chkAfficherPenaliteTpsCumuleSeconde.Text = "CheckBox1"
        Me.chkAfficherPenaliteTpsCumuleSeconde.UseVisualStyleBackColor = True
        '
        'chkNePasAfficherTranspondeur0
        '
        Me.chkNePasAfficherTranspondeur0.AutoSize = True
        Me.chkNePasAfficherTranspondeur0.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkNePasAfficherTranspondeur0.Location = New System.Drawing.Point(9, 44)
        Me.chkNePasAfficherTranspondeur0.Name = "chkNePasAfficherTranspondeur0"
        Me.chkNePasAfficherTranspondeur0.Size = New System.Drawing.Size(102, 17)
        Me.chkNePasAfficherTranspondeur0.TabIndex = 1
        Me.chkNePasAfficherTranspondeur0.Text = "Afficher pénalité"
        Me.chkNePasAfficherTranspondeur0.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkNePasAfficherTranspondeur0.UseVisualStyleBackColor = True
        '
        'chkAfficherPenaliteBonus
        '
        Me.chkAfficherPenaliteBonus.AutoSize = True
        Me.chkAfficherPenaliteBonus.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAfficherPenaliteBonus.Location = New System.Drawing.Point(9, 21)
        Me.chkAfficherPenaliteBonus.Name = "chkAfficherPenaliteBonus"
        Me.chkAfficherPenaliteBonus.Size = New System.Drawing.Size(102, 17)
        Me.chkAfficherPenaliteBonus.TabIndex = 0
        Me.chkAfficherPenaliteBonus.Text = "Afficher pénalité"
        Me.chkAfficherPenaliteBonus.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAfficherPenaliteBonus.UseVisualStyleBackColor = True
        '
        'gbTempoTempsTournant
        '
        Me.gbTempoTempsTournant.Controls.Add(Me.lblTempoTempsTournantUnite)
        Me.gbTempoTempsTournant.Controls.Add(Me.lblTempoTempsTournant)
        Me.gbTempoTempsTournant.Controls.Add(Me.numTempoTempsTournant)
        Me.gbTempoTempsTournant.Location = New System.Drawing.Point(10, 338)
        Me.gbTempoTempsTournant.Name = "gbTempoTempsTournant"
        Me.gbTempoTempsTournant.Size = New System.Drawing.Size(517, 52)
        Me.gbTempoTempsTournant.TabIndex = 6
        Me.gbTempoTempsTournant.TabStop = False
        Me.gbTempoTempsTournant.Text = "gbTempoTempsTournant"
        '
        'lblTempoTempsTournantUnite
        '
        Me.lblTempoTempsTournantUnite.AutoSize = True
        Me.lblTempoTempsTournantUnite.Location = New System.Drawing.Point(244, 19)
        Me.lblTempoTempsTournantUnite.Name = "lblTempoTempsTournantUnite"
        Me.lblTempoTempsTournantUnite.Size = New System.Drawing.Size(12, 13)
        Me.lblTempoTempsTournantUnite.TabIndex = 5
        Me.lblTempoTempsTournantUnite.Text = "s"
        '
        'lblTempoTempsTournant
        '
        Me.lblTempoTempsTournant.Location = New System.Drawing.Point(6, 19)
        Me.lblTempoTempsTournant.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTempoTempsTournant.Name = "lblTempoTempsTournant"
        Me.lblTempoTempsTournant.Size = New System.Drawing.Size(156, 26)
        Me.lblTempoTempsTournant.TabIndex = 4
        Me.lblTempoTempsTournant.Text = "lblTempoTempsTournant"
        '
        'numTempoTempsTournant
        '
        Me.numTempoTempsTournant.Location = New System.Drawing.Point(168, 17)
        Me.numTempoTempsTournant.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numTempoTempsTournant.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numTempoTempsTournant.Name = "numTempoTempsTournant"
        Me.numTempoTempsTournant.Size = New System.Drawing.Size(70, 20)
        Me.numTempoTempsTournant.TabIndex = 3
        Me.numTempoTempsTournant.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.gbTableCorrespondanceTR)
        Me.TabPage3.Controls.Add(Me.gbTablePoints)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(535, 486)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'gbTableCorrespondanceTR
        '
        Me.gbTableCorrespondanceTR.Controls.Add(Me.lblTableCorrespondanceTR)
        Me.gbTableCorrespondanceTR.Controls.Add(Me.btTableCorrespondanceTR)
        Me.gbTableCorrespondanceTR.Location = New System.Drawing.Point(10, 86)
        Me.gbTableCorrespondanceTR.Name = "gbTableCorrespondanceTR"
        Me.gbTableCorrespondanceTR.Size = New System.Drawing.Size(519, 56)
        Me.gbTableCorrespondanceTR.TabIndex = 1
        Me.gbTableCorrespondanceTR.TabStop = False
        Me.gbTableCorrespondanceTR.Text = "GroupBox1"
        '
        'lblTableCorrespondanceTR
        '
        Me.lblTableCorrespondanceTR.Location = New System.Drawing.Point(9, 21)
        Me.lblTableCorrespondanceTR.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTableCorrespondanceTR.Name = "lblTableCorrespondanceTR"
        Me.lblTableCorrespondanceTR.Size = New System.Drawing.Size(306, 26)
        Me.lblTableCorrespondanceTR.TabIndex = 28
        Me.lblTableCorrespondanceTR.Text = "Nom évt :"
        '
        'btTableCorrespondanceTR
        '
        Me.btTableCorrespondanceTR.Location = New System.Drawing.Point(414, 21)
        Me.btTableCorrespondanceTR.Name = "btTableCorrespondanceTR"
        Me.btTableCorrespondanceTR.Size = New System.Drawing.Size(93, 23)
        Me.btTableCorrespondanceTR.TabIndex = 0
        Me.btTableCorrespondanceTR.Text = "parametre imp"
        Me.btTableCorrespondanceTR.UseVisualStyleBackColor = True
        '
        'gbTablePoints
        '
        Me.gbTablePoints.Controls.Add(Me.lblModifierTablesPoints)
        Me.gbTablePoints.Controls.Add(Me.btModifierPoints)
        Me.gbTablePoints.Location = New System.Drawing.Point(10, 15)
        Me.gbTablePoints.Name = "gbTablePoints"
        Me.gbTablePoints.Size = New System.Drawing.Size(519, 56)
        Me.gbTablePoints.TabIndex = 0
        Me.gbTablePoints.TabStop = False
        Me.gbTablePoints.Text = "GroupBox1"
        '
        'lblModifierTablesPoints
        '
        Me.lblModifierTablesPoints.Location = New System.Drawing.Point(9, 21)
        Me.lblModifierTablesPoints.Margin = New System.Windows.Forms.Padding(3)
        Me.lblModifierTablesPoints.Name = "lblModifierTablesPoints"
        Me.lblModifierTablesPoints.Size = New System.Drawing.Size(306, 26)
        Me.lblModifierTablesPoints.TabIndex = 4
        Me.lblModifierTablesPoints.Text = "bruit haut"
        '
        'btModifierPoints
        '
        Me.btModifierPoints.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btModifierPoints.AutoSize = True
        Me.btModifierPoints.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btModifierPoints.Location = New System.Drawing.Point(414, 16)
        Me.btModifierPoints.Name = "btModifierPoints"
        Me.btModifierPoints.Size = New System.Drawing.Size(93, 23)
        Me.btModifierPoints.TabIndex = 0
        Me.btModifierPoints.Text = "Nouveau"
        Me.btModifierPoints.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btModifierPoints.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.cbDemarrerCourseReceptionCanal)
        Me.TabPage5.Controls.Add(Me.chkMasquerTempsConcurrentStatut)
        Me.TabPage5.Controls.Add(Me.gbCellule)
        Me.TabPage5.Controls.Add(Me.chkAutoriserArriveeAutomatiqueTranspondeurInconnu)
        Me.TabPage5.Controls.Add(Me.chkMasquerConcurrentNonIdentifie)
        Me.TabPage5.Controls.Add(Me.chkActiverSaisieSemiAutomatique)
        Me.TabPage5.Controls.Add(Me.Label2)
        Me.TabPage5.Controls.Add(Me.numPourcentageMeilleurTempsDrapeauJaune)
        Me.TabPage5.Controls.Add(Me.chkPourcentageMeilleurTempsDrapeauJaune)
        Me.TabPage5.Controls.Add(Me.chkDemarrerCourseReceptionCanal)
        Me.TabPage5.Controls.Add(Me.chkAutoriserTrackingDrapeauVert)
        Me.TabPage5.Controls.Add(Me.chkAfficherFenetrePassageNonIdentifier)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(535, 486)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'cbDemarrerCourseReceptionCanal
        '
        Me.cbDemarrerCourseReceptionCanal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDemarrerCourseReceptionCanal.FormattingEnabled = True
        Me.cbDemarrerCourseReceptionCanal.Location = New System.Drawing.Point(353, 282)
        Me.cbDemarrerCourseReceptionCanal.Name = "cbDemarrerCourseReceptionCanal"
        Me.cbDemarrerCourseReceptionCanal.Size = New System.Drawing.Size(58, 21)
        Me.cbDemarrerCourseReceptionCanal.TabIndex = 15
        '
        'chkMasquerTempsConcurrentStatut
        '
        Me.chkMasquerTempsConcurrentStatut.AutoSize = True
        Me.chkMasquerTempsConcurrentStatut.Location = New System.Drawing.Point(10, 233)
        Me.chkMasquerTempsConcurrentStatut.Name = "chkMasquerTempsConcurrentStatut"
        Me.chkMasquerTempsConcurrentStatut.Size = New System.Drawing.Size(197, 17)
        Me.chkMasquerTempsConcurrentStatut.TabIndex = 12
        Me.chkMasquerTempsConcurrentStatut.Text = "chkMasquerTempsConcurrentStatut"
        Me.chkMasquerTempsConcurrentStatut.UseVisualStyleBackColor = True
        '
        'gbCellule
        '
        Me.gbCellule.Controls.Add(Me.chkUtiliserTempsCelluleCanauxVitesse)
        Me.gbCellule.Controls.Add(Me.chkUtiliserTempsCelluleTousLesCanaux)
        Me.gbCellule.Controls.Add(Me.chkAfficherFenetrePassageManuel)
        Me.gbCellule.Controls.Add(Me.chkDeltaPassageCellule)
        Me.gbCellule.Controls.Add(Me.numDeltaPassageCellule)
        Me.gbCellule.Controls.Add(Me.Label1)
        Me.gbCellule.Location = New System.Drawing.Point(10, 15)
        Me.gbCellule.Name = "gbCellule"
        Me.gbCellule.Size = New System.Drawing.Size(442, 110)
        Me.gbCellule.TabIndex = 11
        Me.gbCellule.TabStop = False
        Me.gbCellule.Text = "gbCellule"
        '
        'chkUtiliserTempsCelluleCanauxVitesse
        '
        Me.chkUtiliserTempsCelluleCanauxVitesse.AutoSize = True
        Me.chkUtiliserTempsCelluleCanauxVitesse.Location = New System.Drawing.Point(37, 87)
        Me.chkUtiliserTempsCelluleCanauxVitesse.Name = "chkUtiliserTempsCelluleCanauxVitesse"
        Me.chkUtiliserTempsCelluleCanauxVitesse.Size = New System.Drawing.Size(208, 17)
        Me.chkUtiliserTempsCelluleCanauxVitesse.TabIndex = 7
        Me.chkUtiliserTempsCelluleCanauxVitesse.Text = "chkUtiliserTempsCelluleCanauxVitesse"
        Me.chkUtiliserTempsCelluleCanauxVitesse.UseVisualStyleBackColor = True
        '
        'chkUtiliserTempsCelluleTousLesCanaux
        '
        Me.chkUtiliserTempsCelluleTousLesCanaux.AutoSize = True
        Me.chkUtiliserTempsCelluleTousLesCanaux.Location = New System.Drawing.Point(37, 67)
        Me.chkUtiliserTempsCelluleTousLesCanaux.Name = "chkUtiliserTempsCelluleTousLesCanaux"
        Me.chkUtiliserTempsCelluleTousLesCanaux.Size = New System.Drawing.Size(215, 17)
        Me.chkUtiliserTempsCelluleTousLesCanaux.TabIndex = 6
        Me.chkUtiliserTempsCelluleTousLesCanaux.Text = "chkUtiliserTempsCelluleTousLesCanaux"
        Me.chkUtiliserTempsCelluleTousLesCanaux.UseVisualStyleBackColor = True
        '
        'chkAfficherFenetrePassageManuel
        '
        Me.chkAfficherFenetrePassageManuel.AutoSize = True
        Me.chkAfficherFenetrePassageManuel.Location = New System.Drawing.Point(16, 19)
        Me.chkAfficherFenetrePassageManuel.Name = "chkAfficherFenetrePassageManuel"
        Me.chkAfficherFenetrePassageManuel.Size = New System.Drawing.Size(192, 17)
        Me.chkAfficherFenetrePassageManuel.TabIndex = 3
        Me.chkAfficherFenetrePassageManuel.Text = "chkAfficherFenetrePassageManuel"
        Me.chkAfficherFenetrePassageManuel.UseVisualStyleBackColor = True
        '
        'chkDeltaPassageCellule
        '
        Me.chkDeltaPassageCellule.AutoSize = True
        Me.chkDeltaPassageCellule.Location = New System.Drawing.Point(16, 42)
        Me.chkDeltaPassageCellule.Name = "chkDeltaPassageCellule"
        Me.chkDeltaPassageCellule.Size = New System.Drawing.Size(141, 17)
        Me.chkDeltaPassageCellule.TabIndex = 3
        Me.chkDeltaPassageCellule.Text = "chkDeltaPassageCellule"
        Me.chkDeltaPassageCellule.UseVisualStyleBackColor = True
        '
        'numDeltaPassageCellule
        '
        Me.numDeltaPassageCellule.Enabled = False
        Me.numDeltaPassageCellule.Location = New System.Drawing.Point(187, 41)
        Me.numDeltaPassageCellule.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numDeltaPassageCellule.Name = "numDeltaPassageCellule"
        Me.numDeltaPassageCellule.Size = New System.Drawing.Size(70, 20)
        Me.numDeltaPassageCellule.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(263, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "ms"
        '
        'chkAutoriserArriveeAutomatiqueTranspondeurInconnu
        '
        Me.chkAutoriserArriveeAutomatiqueTranspondeurInconnu.AutoSize = True
        Me.chkAutoriserArriveeAutomatiqueTranspondeurInconnu.Location = New System.Drawing.Point(10, 187)
        Me.chkAutoriserArriveeAutomatiqueTranspondeurInconnu.Name = "chkAutoriserArriveeAutomatiqueTranspondeurInconnu"
        Me.chkAutoriserArriveeAutomatiqueTranspondeurInconnu.Size = New System.Drawing.Size(282, 17)
        Me.chkAutoriserArriveeAutomatiqueTranspondeurInconnu.TabIndex = 10
        Me.chkAutoriserArriveeAutomatiqueTranspondeurInconnu.Text = "chkAutoriserArriveeAutomatiqueTranspondeurInconnu"
        Me.chkAutoriserArriveeAutomatiqueTranspondeurInconnu.UseVisualStyleBackColor = True
        '
        'chkMasquerConcurrentNonIdentifie
        '
        Me.chkMasquerConcurrentNonIdentifie.AutoSize = True
        Me.chkMasquerConcurrentNonIdentifie.Location = New System.Drawing.Point(10, 164)
        Me.chkMasquerConcurrentNonIdentifie.Name = "chkMasquerConcurrentNonIdentifie"
        Me.chkMasquerConcurrentNonIdentifie.Size = New System.Drawing.Size(194, 17)
        Me.chkMasquerConcurrentNonIdentifie.TabIndex = 9
        Me.chkMasquerConcurrentNonIdentifie.Text = "chkMasquerConcurrentNonIdentifie"
        Me.chkMasquerConcurrentNonIdentifie.UseVisualStyleBackColor = True
        '
        'chkActiverSaisieSemiAutomatique
        '
        Me.chkActiverSaisieSemiAutomatique.AutoSize = True
        Me.chkActiverSaisieSemiAutomatique.Location = New System.Drawing.Point(10, 141)
        Me.chkActiverSaisieSemiAutomatique.Name = "chkActiverSaisieSemiAutomatique"
        Me.chkActiverSaisieSemiAutomatique.Size = New System.Drawing.Size(187, 17)
        Me.chkActiverSaisieSemiAutomatique.TabIndex = 0
        Me.chkActiverSaisieSemiAutomatique.Text = "chkActiverSaisieSemiAutomatique"
        Me.chkActiverSaisieSemiAutomatique.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(417, 322)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(15, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "%"
        '
        'numPourcentageMeilleurTempsDrapeauJaune
        '
        Me.numPourcentageMeilleurTempsDrapeauJaune.DecimalPlaces = 1
        Me.numPourcentageMeilleurTempsDrapeauJaune.Location = New System.Drawing.Point(353, 320)
        Me.numPourcentageMeilleurTempsDrapeauJaune.Name = "numPourcentageMeilleurTempsDrapeauJaune"
        Me.numPourcentageMeilleurTempsDrapeauJaune.Size = New System.Drawing.Size(58, 20)
        Me.numPourcentageMeilleurTempsDrapeauJaune.TabIndex = 7
        '
        'chkPourcentageMeilleurTempsDrapeauJaune
        '
        Me.chkPourcentageMeilleurTempsDrapeauJaune.AutoSize = True
        Me.chkPourcentageMeilleurTempsDrapeauJaune.Location = New System.Drawing.Point(10, 321)
        Me.chkPourcentageMeilleurTempsDrapeauJaune.Name = "chkPourcentageMeilleurTempsDrapeauJaune"
        Me.chkPourcentageMeilleurTempsDrapeauJaune.Size = New System.Drawing.Size(243, 17)
        Me.chkPourcentageMeilleurTempsDrapeauJaune.TabIndex = 6
        Me.chkPourcentageMeilleurTempsDrapeauJaune.Text = "chkPourcentageMeilleurTempsDrapeauJaune"
        Me.chkPourcentageMeilleurTempsDrapeauJaune.UseVisualStyleBackColor = True
        '
        'chkDemarrerCourseReceptionCanal
        '
        Me.chkDemarrerCourseReceptionCanal.AutoSize = True
        Me.chkDemarrerCourseReceptionCanal.Location = New System.Drawing.Point(10, 288)
        Me.chkDemarrerCourseReceptionCanal.Name = "chkDemarrerCourseReceptionCanal"
        Me.chkDemarrerCourseReceptionCanal.Size = New System.Drawing.Size(196, 17)
        Me.chkDemarrerCourseReceptionCanal.TabIndex = 3
        Me.chkDemarrerCourseReceptionCanal.Text = "chkDemarrerCourseReceptionCanal"
        Me.chkDemarrerCourseReceptionCanal.UseVisualStyleBackColor = True
        '
        'chkAutoriserTrackingDrapeauVert
        '
        Me.chkAutoriserTrackingDrapeauVert.AutoSize = True
        Me.chkAutoriserTrackingDrapeauVert.Location = New System.Drawing.Point(10, 265)
        Me.chkAutoriserTrackingDrapeauVert.Name = "chkAutoriserTrackingDrapeauVert"
        Me.chkAutoriserTrackingDrapeauVert.Size = New System.Drawing.Size(187, 17)
        Me.chkAutoriserTrackingDrapeauVert.TabIndex = 3
        Me.chkAutoriserTrackingDrapeauVert.Text = "chkAutoriserTrackingDrapeauVert"
        Me.chkAutoriserTrackingDrapeauVert.UseVisualStyleBackColor = True
        '
        'chkAfficherFenetrePassageNonIdentifier
        '
        Me.chkAfficherFenetrePassageNonIdentifier.AutoSize = True
        Me.chkAfficherFenetrePassageNonIdentifier.Location = New System.Drawing.Point(10, 210)
        Me.chkAfficherFenetrePassageNonIdentifier.Name = "chkAfficherFenetrePassageNonIdentifier"
        Me.chkAfficherFenetrePassageNonIdentifier.Size = New System.Drawing.Size(217, 17)
        Me.chkAfficherFenetrePassageNonIdentifier.TabIndex = 3
        Me.chkAfficherFenetrePassageNonIdentifier.Text = "chkAfficherFenetrePassageNonIdentifier"
        Me.chkAfficherFenetrePassageNonIdentifier.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.gbSignatures)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(535, 486)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "TabPage6"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'gbSignatures
        '
        Me.gbSignatures.Controls.Add(Me.lbSignatures)
        Me.gbSignatures.Controls.Add(Me.btSupprimerSignature)
        Me.gbSignatures.Controls.Add(Me.btAjouterSignature)
        Me.gbSignatures.Location = New System.Drawing.Point(10, 15)
        Me.gbSignatures.Name = "gbSignatures"
        Me.gbSignatures.Size = New System.Drawing.Size(519, 168)
        Me.gbSignatures.TabIndex = 0
        Me.gbSignatures.TabStop = False
        Me.gbSignatures.Text = "GroupBox1"
        '
        'lbSignatures
        '
        Me.lbSignatures.FormattingEnabled = True
        Me.lbSignatures.Location = New System.Drawing.Point(16, 23)
        Me.lbSignatures.Name = "lbSignatures"
        Me.lbSignatures.Size = New System.Drawing.Size(338, 134)
        Me.lbSignatures.Sorted = True
        Me.lbSignatures.TabIndex = 2
        '
        'btSupprimerSignature
        '
        Me.btSupprimerSignature.AutoSize = True
        Me.btSupprimerSignature.Image = My.Resources.Resources.Supprimer16x16
        Me.btSupprimerSignature.Location = New System.Drawing.Point(360, 53)
        Me.btSupprimerSignature.Name = "btSupprimerSignature"
        Me.btSupprimerSignature.Size = New System.Drawing.Size(32, 24)
        Me.btSupprimerSignature.TabIndex = 1
        Me.btSupprimerSignature.UseVisualStyleBackColor = True
        '
        'btAjouterSignature
        '
        Me.btAjouterSignature.AutoSize = True
        Me.btAjouterSignature.Image = My.Resources.Resources.Ajouter16x16
        Me.btAjouterSignature.Location = New System.Drawing.Point(360, 23)
        Me.btAjouterSignature.Name = "btAjouterSignature"
        Me.btAjouterSignature.Size = New System.Drawing.Size(32, 24)
        Me.btAjouterSignature.TabIndex = 0
        Me.btAjouterSignature.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.gbLiveInternet)
        Me.TabPage4.Controls.Add(Me.gbParametreImpression)
        Me.TabPage4.Controls.Add(Me.gbGrilleDepart)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(535, 486)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'gbLiveInternet
        '
        Me.gbLiveInternet.Controls.Add(Me.lblLiveInternet)
        Me.gbLiveInternet.Controls.Add(Me.btModifierLiveInternet)
        Me.gbLiveInternet.Location = New System.Drawing.Point(10, 157)
        Me.gbLiveInternet.Name = "gbLiveInternet"
        Me.gbLiveInternet.Size = New System.Drawing.Size(519, 56)
        Me.gbLiveInternet.TabIndex = 2
        Me.gbLiveInternet.TabStop = False
        Me.gbLiveInternet.Text = "GroupBox1"
        '
        'lblLiveInternet
        '
        Me.lblLiveInternet.Location = New System.Drawing.Point(9, 21)
        Me.lblLiveInternet.Margin = New System.Windows.Forms.Padding(3)
        Me.lblLiveInternet.Name = "lblLiveInternet"
        Me.lblLiveInternet.Size = New System.Drawing.Size(306, 26)
        Me.lblLiveInternet.TabIndex = 28
        Me.lblLiveInternet.Text = "Nom évt :"
        '
        'btModifierLiveInternet
        '
        Me.btModifierLiveInternet.Location = New System.Drawing.Point(420, 21)
        Me.btModifierLiveInternet.Name = "btModifierLiveInternet"
        Me.btModifierLiveInternet.Size = New System.Drawing.Size(93, 23)
        Me.btModifierLiveInternet.TabIndex = 0
        Me.btModifierLiveInternet.Text = "parametre imp"
        Me.btModifierLiveInternet.UseVisualStyleBackColor = True
        '
        'gbParametreImpression
        '
        Me.gbParametreImpression.Controls.Add(Me.lblParametreImpression)
        Me.gbParametreImpression.Controls.Add(Me.btModifierParametreImpression)
        Me.gbParametreImpression.Location = New System.Drawing.Point(10, 15)
        Me.gbParametreImpression.Name = "gbParametreImpression"
        Me.gbParametreImpression.Size = New System.Drawing.Size(519, 56)
        Me.gbParametreImpression.TabIndex = 0
        Me.gbParametreImpression.TabStop = False
        Me.gbParametreImpression.Text = "GroupBox1"
        '
        'lblParametreImpression
        '
        Me.lblParametreImpression.Location = New System.Drawing.Point(9, 21)
        Me.lblParametreImpression.Margin = New System.Windows.Forms.Padding(3)
        Me.lblParametreImpression.Name = "lblParametreImpression"
        Me.lblParametreImpression.Size = New System.Drawing.Size(306, 26)
        Me.lblParametreImpression.TabIndex = 28
        Me.lblParametreImpression.Text = "Nom évt :"
        '
        'btModifierParametreImpression
        '
        Me.btModifierParametreImpression.Location = New System.Drawing.Point(420, 21)
        Me.btModifierParametreImpression.Name = "btModifierParametreImpression"
        Me.btModifierParametreImpression.Size = New System.Drawing.Size(93, 23)
        Me.btModifierParametreImpression.TabIndex = 0
        Me.btModifierParametreImpression.Text = "parametre imp"
        Me.btModifierParametreImpression.UseVisualStyleBackColor = True
        '
        'gbGrilleDepart
        '
        Me.gbGrilleDepart.Controls.Add(Me.lblGrilleDepart)
        Me.gbGrilleDepart.Controls.Add(Me.btModifierGrilleDepart)
        Me.gbGrilleDepart.Location = New System.Drawing.Point(10, 86)
        Me.gbGrilleDepart.Name = "gbGrilleDepart"
        Me.gbGrilleDepart.Size = New System.Drawing.Size(519, 56)
        Me.gbGrilleDepart.TabIndex = 1
        Me.gbGrilleDepart.TabStop = False
        Me.gbGrilleDepart.Text = "GroupBox1"
        '
        'lblGrilleDepart
        '
        Me.lblGrilleDepart.Location = New System.Drawing.Point(9, 21)
        Me.lblGrilleDepart.Margin = New System.Windows.Forms.Padding(3)
        Me.lblGrilleDepart.Name = "lblGrilleDepart"
        Me.lblGrilleDepart.Size = New System.Drawing.Size(306, 26)
        Me.lblGrilleDepart.TabIndex = 28
        Me.lblGrilleDepart.Text = "Nom évt :"
        '
        'btModifierGrilleDepart
        '
        Me.btModifierGrilleDepart.Location = New System.Drawing.Point(420, 19)
        Me.btModifierGrilleDepart.Name = "btModifierGrilleDepart"
        Me.btModifierGrilleDepart.Size = New System.Drawing.Size(93, 23)
        Me.btModifierGrilleDepart.TabIndex = 0
        Me.btModifierGrilleDepart.Text = "parametre imp"
        Me.btModifierGrilleDepart.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.gbConfigurationFFM)
        Me.TabPage7.Controls.Add(Me.gbBaseFFM)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(535, 486)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "TabPage7"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'gbConfigurationFFM
        '
        Me.gbConfigurationFFM.Controls.Add(Me.cbChoixFtpFFM)
        Me.gbConfigurationFFM.Controls.Add(Me.chkUtiliserModePassifFFM)
        Me.gbConfigurationFFM.Controls.Add(Me.btTesterFtpFFM)
        Me.gbConfigurationFFM.Controls.Add(Me.numTimeOutFFM)
        Me.gbConfigurationFFM.Controls.Add(Me.numPortFFM)
        Me.gbConfigurationFFM.Controls.Add(Me.lblRepertoireDestinationFFM)
        Me.gbConfigurationFFM.Controls.Add(Me.txtRepertoireDestinationFFM)
        Me.gbConfigurationFFM.Controls.Add(Me.lblMotDePasseFFM)
        Me.gbConfigurationFFM.Controls.Add(Me.txtMotDePasseFFM)
        Me.gbConfigurationFFM.Controls.Add(Me.lblUtilisateurFFM)
        Me.gbConfigurationFFM.Controls.Add(Me.txtUtilisateurFFM)
        Me.gbConfigurationFFM.Controls.Add(Me.lblTimeOutFFM)
        Me.gbConfigurationFFM.Controls.Add(Me.lblPortFFM)
        Me.gbConfigurationFFM.Controls.Add(Me.lblHoteFFM)
        Me.gbConfigurationFFM.Controls.Add(Me.txtHoteFFM)
        Me.gbConfigurationFFM.Location = New System.Drawing.Point(10, 81)
        Me.gbConfigurationFFM.Name = "gbConfigurationFFM"
        Me.gbConfigurationFFM.Size = New System.Drawing.Size(519, 245)
        Me.gbConfigurationFFM.TabIndex = 0
        Me.gbConfigurationFFM.TabStop = False
        Me.gbConfigurationFFM.Text = "Configuration du serveur FTP"
        '
        'cbChoixFtpFFM
        '
        Me.cbChoixFtpFFM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbChoixFtpFFM.FormattingEnabled = True
        Me.cbChoixFtpFFM.Location = New System.Drawing.Point(12, 19)
        Me.cbChoixFtpFFM.Name = "cbChoixFtpFFM"
        Me.cbChoixFtpFFM.Size = New System.Drawing.Size(411, 21)
        Me.cbChoixFtpFFM.TabIndex = 0
        '
        'chkUtiliserModePassifFFM
        '
        Me.chkUtiliserModePassifFFM.AutoSize = True
        Me.chkUtiliserModePassifFFM.Location = New System.Drawing.Point(253, 86)
        Me.chkUtiliserModePassifFFM.Name = "chkUtiliserModePassifFFM"
        Me.chkUtiliserModePassifFFM.Size = New System.Drawing.Size(127, 17)
        Me.chkUtiliserModePassifFFM.TabIndex = 3
        Me.chkUtiliserModePassifFFM.Text = "Utiliser le mode passif"
        Me.chkUtiliserModePassifFFM.UseVisualStyleBackColor = True
        '
        'btTesterFtpFFM
        '
        Me.btTesterFtpFFM.Location = New System.Drawing.Point(327, 210)
        Me.btTesterFtpFFM.Name = "btTesterFtpFFM"
        Me.btTesterFtpFFM.Size = New System.Drawing.Size(96, 23)
        Me.btTesterFtpFFM.TabIndex = 8
        Me.btTesterFtpFFM.Text = "Tester"
        Me.btTesterFtpFFM.UseVisualStyleBackColor = True
        '
        'numTimeOutFFM
        '
        Me.numTimeOutFFM.Location = New System.Drawing.Point(171, 213)
        Me.numTimeOutFFM.Maximum = New Decimal(New Integer() {65536, 0, 0, 0})
        Me.numTimeOutFFM.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numTimeOutFFM.Name = "numTimeOutFFM"
        Me.numTimeOutFFM.Size = New System.Drawing.Size(70, 20)
        Me.numTimeOutFFM.TabIndex = 7
        Me.numTimeOutFFM.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'numPortFFM
        '
        Me.numPortFFM.Location = New System.Drawing.Point(171, 85)
        Me.numPortFFM.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.numPortFFM.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPortFFM.Name = "numPortFFM"
        Me.numPortFFM.Size = New System.Drawing.Size(70, 20)
        Me.numPortFFM.TabIndex = 2
        Me.numPortFFM.Value = New Decimal(New Integer() {21, 0, 0, 0})
        '
        'lblRepertoireDestinationFFM
        '
        Me.lblRepertoireDestinationFFM.Location = New System.Drawing.Point(9, 183)
        Me.lblRepertoireDestinationFFM.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRepertoireDestinationFFM.Name = "lblRepertoireDestinationFFM"
        Me.lblRepertoireDestinationFFM.Size = New System.Drawing.Size(156, 26)
        Me.lblRepertoireDestinationFFM.TabIndex = 0
        Me.lblRepertoireDestinationFFM.Text = "Répertoire destination :"
        '
        'txtRepertoireDestinationFFM
        '
        Me.txtRepertoireDestinationFFM.Location = New System.Drawing.Point(171, 180)
        Me.txtRepertoireDestinationFFM.MaxLength = 50
        Me.txtRepertoireDestinationFFM.Name = "txtRepertoireDestinationFFM"
        Me.txtRepertoireDestinationFFM.Size = New System.Drawing.Size(252, 20)
        Me.txtRepertoireDestinationFFM.TabIndex = 6
        '
        'lblMotDePasseFFM
        '
        Me.lblMotDePasseFFM.Location = New System.Drawing.Point(9, 151)
        Me.lblMotDePasseFFM.Margin = New System.Windows.Forms.Padding(3)
        Me.lblMotDePasseFFM.Name = "lblMotDePasseFFM"
        Me.lblMotDePasseFFM.Size = New System.Drawing.Size(156, 26)
        Me.lblMotDePasseFFM.TabIndex = 0
        Me.lblMotDePasseFFM.Text = "Mot de passe :"
        '
        'txtMotDePasseFFM
        '
        Me.txtMotDePasseFFM.Location = New System.Drawing.Point(171, 148)
        Me.txtMotDePasseFFM.MaxLength = 50
        Me.txtMotDePasseFFM.Name = "txtMotDePasseFFM"
        Me.txtMotDePasseFFM.Size = New System.Drawing.Size(149, 20)
        Me.txtMotDePasseFFM.TabIndex = 5
        Me.txtMotDePasseFFM.UseSystemPasswordChar = True
        '
        'lblUtilisateurFFM
        '
        Me.lblUtilisateurFFM.Location = New System.Drawing.Point(9, 119)
        Me.lblUtilisateurFFM.Margin = New System.Windows.Forms.Padding(3)
        Me.lblUtilisateurFFM.Name = "lblUtilisateurFFM"
        Me.lblUtilisateurFFM.Size = New System.Drawing.Size(156, 26)
        Me.lblUtilisateurFFM.TabIndex = 0
        Me.lblUtilisateurFFM.Text = "Utilisateur :"
        '
        'txtUtilisateurFFM
        '
        Me.txtUtilisateurFFM.Location = New System.Drawing.Point(171, 116)
        Me.txtUtilisateurFFM.MaxLength = 50
        Me.txtUtilisateurFFM.Name = "txtUtilisateurFFM"
        Me.txtUtilisateurFFM.Size = New System.Drawing.Size(149, 20)
        Me.txtUtilisateurFFM.TabIndex = 4
        '
        'lblTimeOutFFM
        '
        Me.lblTimeOutFFM.Location = New System.Drawing.Point(9, 215)
        Me.lblTimeOutFFM.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTimeOutFFM.Name = "lblTimeOutFFM"
        Me.lblTimeOutFFM.Size = New System.Drawing.Size(156, 26)
        Me.lblTimeOutFFM.TabIndex = 0
        Me.lblTimeOutFFM.Text = "Temps d'attente max. :"
        '
        'lblPortFFM
        '
        Me.lblPortFFM.Location = New System.Drawing.Point(9, 87)
        Me.lblPortFFM.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPortFFM.Name = "lblPortFFM"
        Me.lblPortFFM.Size = New System.Drawing.Size(156, 26)
        Me.lblPortFFM.TabIndex = 0
        Me.lblPortFFM.Text = "Port :"
        '
        'lblHoteFFM
        '
        Me.lblHoteFFM.Location = New System.Drawing.Point(9, 55)
        Me.lblHoteFFM.Margin = New System.Windows.Forms.Padding(3)
        Me.lblHoteFFM.Name = "lblHoteFFM"
        Me.lblHoteFFM.Size = New System.Drawing.Size(156, 26)
        Me.lblHoteFFM.TabIndex = 0
        Me.lblHoteFFM.Text = "Hôte :"
        '
        'txtHoteFFM
        '
        Me.txtHoteFFM.Location = New System.Drawing.Point(171, 52)
        Me.txtHoteFFM.MaxLength = 50
        Me.txtHoteFFM.Name = "txtHoteFFM"
        Me.txtHoteFFM.Size = New System.Drawing.Size(252, 20)
        Me.txtHoteFFM.TabIndex = 1
        '
        'gbBaseFFM
        '
        Me.gbBaseFFM.Controls.Add(Me.btBaseFFMSupp)
        Me.gbBaseFFM.Controls.Add(Me.txtBaseFFM)
        Me.gbBaseFFM.Controls.Add(Me.btBaseFFMSelect)
        Me.gbBaseFFM.Location = New System.Drawing.Point(10, 15)
        Me.gbBaseFFM.Name = "gbBaseFFM"
        Me.gbBaseFFM.Size = New System.Drawing.Size(519, 51)
        Me.gbBaseFFM.TabIndex = 0
        Me.gbBaseFFM.TabStop = False
        Me.gbBaseFFM.Text = "GroupBox1"
        '
        'btBaseFFMSupp
        '
        Me.btBaseFFMSupp.AutoSize = True
        Me.btBaseFFMSupp.Image = My.Resources.Resources.Supprimer16x16
        Me.btBaseFFMSupp.Location = New System.Drawing.Point(481, 16)
        Me.btBaseFFMSupp.Name = "btBaseFFMSupp"
        Me.btBaseFFMSupp.Size = New System.Drawing.Size(32, 24)
        Me.btBaseFFMSupp.TabIndex = 1
        Me.btBaseFFMSupp.UseVisualStyleBackColor = True
        '
        'txtBaseFFM
        '
        Me.txtBaseFFM.Location = New System.Drawing.Point(12, 19)
        Me.txtBaseFFM.MaxLength = 255
        Me.txtBaseFFM.Name = "txtBaseFFM"
        Me.txtBaseFFM.ReadOnly = True
        Me.txtBaseFFM.Size = New System.Drawing.Size(425, 20)
        Me.txtBaseFFM.TabIndex = 3
        '
        'btBaseFFMSelect
        '
        Me.btBaseFFMSelect.AutoSize = True
        Me.btBaseFFMSelect.Image = My.Resources.Resources.Dossier16x16
        Me.btBaseFFMSelect.Location = New System.Drawing.Point(443, 16)
        Me.btBaseFFMSelect.Name = "btBaseFFMSelect"
        Me.btBaseFFMSelect.Size = New System.Drawing.Size(32, 24)
        Me.btBaseFFMSelect.TabIndex = 0
        Me.btBaseFFMSelect.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.gbCheminExportXML)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(535, 486)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "TabPage8"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'gbCheminExportXML
        '
        Me.gbCheminExportXML.Controls.Add(Me.txtCheminExportXML)
        Me.gbCheminExportXML.Controls.Add(Me.lblCheminExportXML)
        Me.gbCheminExportXML.Controls.Add(Me.btCheminExportXML)
        Me.gbCheminExportXML.Location = New System.Drawing.Point(10, 15)
        Me.gbCheminExportXML.Name = "gbCheminExportXML"
        Me.gbCheminExportXML.Size = New System.Drawing.Size(519, 69)
        Me.gbCheminExportXML.TabIndex = 1
        Me.gbCheminExportXML.TabStop = False
        Me.gbCheminExportXML.Text = "GroupBox1"
        '
        'txtCheminExportXML
        '
        Me.txtCheminExportXML.Location = New System.Drawing.Point(12, 37)
        Me.txtCheminExportXML.Name = "txtCheminExportXML"
        Me.txtCheminExportXML.ReadOnly = True
        Me.txtCheminExportXML.Size = New System.Drawing.Size(402, 20)
        Me.txtCheminExportXML.TabIndex = 30
        '
        'lblCheminExportXML
        '
        Me.lblCheminExportXML.AutoSize = True
        Me.lblCheminExportXML.Location = New System.Drawing.Point(9, 21)
        Me.lblCheminExportXML.Name = "lblCheminExportXML"
        Me.lblCheminExportXML.Size = New System.Drawing.Size(39, 13)
        Me.lblCheminExportXML.TabIndex = 29
        Me.lblCheminExportXML.Text = "Label2"
        '
        'btCheminExportXML
        '
        Me.btCheminExportXML.Location = New System.Drawing.Point(420, 35)
        Me.btCheminExportXML.Name = "btCheminExportXML"
        Me.btCheminExportXML.Size = New System.Drawing.Size(93, 23)
        Me.btCheminExportXML.TabIndex = 0
        Me.btCheminExportXML.Text = "btCheminExportXML"
        Me.btCheminExportXML.UseVisualStyleBackColor = True
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.gbBruit)
        Me.TabPage9.Controls.Add(Me.gbFichiersTexte)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(535, 486)
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "TabPage9"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'gbBruit
        '
        Me.gbBruit.Controls.Add(Me.numReceptionBas)
        Me.gbBruit.Controls.Add(Me.numBruitTresHaut)
        Me.gbBruit.Controls.Add(Me.lblReceptionBas)
        Me.gbBruit.Controls.Add(Me.numBruitHaut)
        Me.gbBruit.Controls.Add(Me.numAccusBas)
        Me.gbBruit.Controls.Add(Me.lblBruitTresHaut)
        Me.gbBruit.Controls.Add(Me.numNiveauBas)
        Me.gbBruit.Controls.Add(Me.lblBruitHaut)
        Me.gbBruit.Controls.Add(Me.lblAccusBas)
        Me.gbBruit.Controls.Add(Me.lblNiveauBas)
        Me.gbBruit.Location = New System.Drawing.Point(10, 15)
        Me.gbBruit.Name = "gbBruit"
        Me.gbBruit.Size = New System.Drawing.Size(516, 115)
        Me.gbBruit.TabIndex = 0
        Me.gbBruit.TabStop = False
        Me.gbBruit.Text = "GroupBox1"
        '
        'numReceptionBas
        '
        Me.numReceptionBas.Location = New System.Drawing.Point(436, 51)
        Me.numReceptionBas.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numReceptionBas.Name = "numReceptionBas"
        Me.numReceptionBas.Size = New System.Drawing.Size(70, 20)
        Me.numReceptionBas.TabIndex = 1
        '
        'numBruitTresHaut
        '
        Me.numBruitTresHaut.Location = New System.Drawing.Point(171, 51)
        Me.numBruitTresHaut.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numBruitTresHaut.Name = "numBruitTresHaut"
        Me.numBruitTresHaut.Size = New System.Drawing.Size(70, 20)
        Me.numBruitTresHaut.TabIndex = 1
        '
        'lblReceptionBas
        '
        Me.lblReceptionBas.Location = New System.Drawing.Point(274, 53)
        Me.lblReceptionBas.Margin = New System.Windows.Forms.Padding(3)
        Me.lblReceptionBas.Name = "lblReceptionBas"
        Me.lblReceptionBas.Size = New System.Drawing.Size(156, 26)
        Me.lblReceptionBas.TabIndex = 3
        Me.lblReceptionBas.Text = "recp bas"
        '
        'numBruitHaut
        '
        Me.numBruitHaut.Location = New System.Drawing.Point(171, 19)
        Me.numBruitHaut.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numBruitHaut.Name = "numBruitHaut"
        Me.numBruitHaut.Size = New System.Drawing.Size(70, 20)
        Me.numBruitHaut.TabIndex = 0
        '
        'numAccusBas
        '
        Me.numAccusBas.Location = New System.Drawing.Point(436, 83)
        Me.numAccusBas.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numAccusBas.Name = "numAccusBas"
        Me.numAccusBas.Size = New System.Drawing.Size(70, 20)
        Me.numAccusBas.TabIndex = 2
        '
        'lblBruitTresHaut
        '
        Me.lblBruitTresHaut.Location = New System.Drawing.Point(9, 53)
        Me.lblBruitTresHaut.Margin = New System.Windows.Forms.Padding(3)
        Me.lblBruitTresHaut.Name = "lblBruitTresHaut"
        Me.lblBruitTresHaut.Size = New System.Drawing.Size(156, 26)
        Me.lblBruitTresHaut.TabIndex = 1
        Me.lblBruitTresHaut.Text = "bruit tres haut"
        '
        'numNiveauBas
        '
        Me.numNiveauBas.Location = New System.Drawing.Point(436, 19)
        Me.numNiveauBas.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numNiveauBas.Name = "numNiveauBas"
        Me.numNiveauBas.Size = New System.Drawing.Size(70, 20)
        Me.numNiveauBas.TabIndex = 0
        '
        'lblBruitHaut
        '
        Me.lblBruitHaut.Location = New System.Drawing.Point(9, 21)
        Me.lblBruitHaut.Margin = New System.Windows.Forms.Padding(3)
        Me.lblBruitHaut.Name = "lblBruitHaut"
        Me.lblBruitHaut.Size = New System.Drawing.Size(156, 26)
        Me.lblBruitHaut.TabIndex = 1
        Me.lblBruitHaut.Text = "bruit haut"
        '
        'lblAccusBas
        '
        Me.lblAccusBas.Location = New System.Drawing.Point(274, 85)
        Me.lblAccusBas.Margin = New System.Windows.Forms.Padding(3)
        Me.lblAccusBas.Name = "lblAccusBas"
        Me.lblAccusBas.Size = New System.Drawing.Size(156, 26)
        Me.lblAccusBas.TabIndex = 1
        Me.lblAccusBas.Text = "accus bas"
        '
        'lblNiveauBas
        '
        Me.lblNiveauBas.Location = New System.Drawing.Point(274, 21)
        Me.lblNiveauBas.Margin = New System.Windows.Forms.Padding(3)
        Me.lblNiveauBas.Name = "lblNiveauBas"
        Me.lblNiveauBas.Size = New System.Drawing.Size(156, 26)
        Me.lblNiveauBas.TabIndex = 1
        Me.lblNiveauBas.Text = "niveau bas"
        '
        'gbFichiersTexte
        '
        Me.gbFichiersTexte.Controls.Add(Me.txtFichierTexte)
        Me.gbFichiersTexte.Controls.Add(Me.btParcourir)
        Me.gbFichiersTexte.Controls.Add(Me.chkActiverFichierTexte)
        Me.gbFichiersTexte.Location = New System.Drawing.Point(10, 136)
        Me.gbFichiersTexte.Name = "gbFichiersTexte"
        Me.gbFichiersTexte.Size = New System.Drawing.Size(516, 75)
        Me.gbFichiersTexte.TabIndex = 2
        Me.gbFichiersTexte.TabStop = False
        Me.gbFichiersTexte.Text = "GroupBox1"
        '
        'txtFichierTexte
        '
        Me.txtFichierTexte.Location = New System.Drawing.Point(12, 44)
        Me.txtFichierTexte.Name = "txtFichierTexte"
        Me.txtFichierTexte.ReadOnly = True
        Me.txtFichierTexte.Size = New System.Drawing.Size(389, 20)
        Me.txtFichierTexte.TabIndex = 30
        '
        'btParcourir
        '
        Me.btParcourir.Location = New System.Drawing.Point(413, 42)
        Me.btParcourir.Name = "btParcourir"
        Me.btParcourir.Size = New System.Drawing.Size(93, 23)
        Me.btParcourir.TabIndex = 1
        Me.btParcourir.Text = "parcourir"
        Me.btParcourir.UseVisualStyleBackColor = True
        '
        'chkActiverFichierTexte
        '
        Me.chkActiverFichierTexte.AutoSize = True
        Me.chkActiverFichierTexte.Location = New System.Drawing.Point(12, 21)
        Me.chkActiverFichierTexte.Name = "chkActiverFichierTexte"
        Me.chkActiverFichierTexte.Size = New System.Drawing.Size(81, 17)
        Me.chkActiverFichierTexte.TabIndex = 0
        Me.chkActiverFichierTexte.Text = "CheckBox1"
        Me.chkActiverFichierTexte.UseVisualStyleBackColor = True
        '
        'FormOptions
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btAnnuler
        Me.ClientSize = New System.Drawing.Size(788, 631)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.tvOptions)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.flpBtEnregistrer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormOptions"
        Me.flpBtEnregistrer.ResumeLayout(False)
        Me.flpBtEnregistrer.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.gbRepertoireConfig.ResumeLayout(False)
        Me.gbRepertoireConfig.PerformLayout()
        Me.gbIntituleChamps.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.gbModifierConcurrent.ResumeLayout(False)
        Me.gbModifierConcurrent.PerformLayout()
        Me.gbImpressionAffichageTV.ResumeLayout(False)
        Me.gbImpressionAffichageTV.PerformLayout()
        Me.gbTempoTempsTournant.ResumeLayout(False)
        Me.gbTempoTempsTournant.PerformLayout()
        CType(Me.numTempoTempsTournant, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.gbTableCorrespondanceTR.ResumeLayout(False)
        Me.gbTablePoints.ResumeLayout(False)
        Me.gbTablePoints.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.gbCellule.ResumeLayout(False)
        Me.gbCellule.PerformLayout()
        CType(Me.numDeltaPassageCellule, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPourcentageMeilleurTempsDrapeauJaune, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.gbSignatures.ResumeLayout(False)
        Me.gbSignatures.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.gbLiveInternet.ResumeLayout(False)
        Me.gbParametreImpression.ResumeLayout(False)
        Me.gbGrilleDepart.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.gbConfigurationFFM.ResumeLayout(False)
        Me.gbConfigurationFFM.PerformLayout()
        CType(Me.numTimeOutFFM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPortFFM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbBaseFFM.ResumeLayout(False)
        Me.gbBaseFFM.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.gbCheminExportXML.ResumeLayout(False)
        Me.gbCheminExportXML.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.gbBruit.ResumeLayout(False)
        CType(Me.numReceptionBas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numBruitTresHaut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numBruitHaut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAccusBas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNiveauBas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbFichiersTexte.ResumeLayout(False)
        Me.gbFichiersTexte.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
