<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormControleHoraire
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btTraitementPassageManuelAjouter = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpConfiguration = New System.Windows.Forms.TabPage()
        Me.lblConfigurationInfo = New System.Windows.Forms.Label()
        Me.gbConfigurationSelectionCourse = New System.Windows.Forms.GroupBox()
        Me.tvConfigurationSelectionCourse = New System.Windows.Forms.TreeView()
        Me.btConfigurationSauvegarderCH = New System.Windows.Forms.Button()
        Me.gbConfigurationStatutConcurrent = New System.Windows.Forms.GroupBox()
        Me.lblmin = New System.Windows.Forms.Label()
        Me.numConfigurationTempsMaxCH = New System.Windows.Forms.NumericUpDown()
        Me.lblConfigurationRetardMaxCH = New System.Windows.Forms.Label()
        Me.lblConfigurationStatutManqueSpeciale = New System.Windows.Forms.Label()
        Me.cbConfigurationStatutManqueSpeciale = New System.Windows.Forms.ComboBox()
        Me.lblConfigurationStatutManqueCH = New System.Windows.Forms.Label()
        Me.cbConfigurationStatutManqueCH = New System.Windows.Forms.ComboBox()
        Me.lblConfigurationStatutTempsMaxCH = New System.Windows.Forms.Label()
        Me.cbConfigurationStatutTempsMaxCH = New System.Windows.Forms.ComboBox()
        Me.gbConfigurationSelectionCategorie = New System.Windows.Forms.GroupBox()
        Me.lblConfigurationMemeConfiguration = New System.Windows.Forms.Label()
        Me.chklbConfigurationSauvegardeMultiple = New System.Windows.Forms.CheckedListBox()
        Me.lblConfigurationCategorie = New System.Windows.Forms.Label()
        Me.cbConfigurationCategorie = New System.Windows.Forms.ComboBox()
        Me.gbConfigurationListeCH = New System.Windows.Forms.GroupBox()
        Me.btConfigurationSupprimer = New System.Windows.Forms.Button()
        Me.btConfigurationColler = New System.Windows.Forms.Button()
        Me.btConfigurationCopier = New System.Windows.Forms.Button()
        Me.btConfigurationListeCHBas = New System.Windows.Forms.Button()
        Me.btConfigurationListeCHHaut = New System.Windows.Forms.Button()
        Me.dgvConfigurationListeCH = New System.Windows.Forms.DataGridView()
        Me.ColConfigurationIndexCH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColConfigurationCHReel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColConfigurationBoucleCH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColConfigurationTemps = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColConfigurationAutoriserPointageAvance = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.tpTraitement = New System.Windows.Forms.TabPage()
        Me.gbTraitementDecodeurCH = New System.Windows.Forms.GroupBox()
        Me.lblTraitementStartDecodeur = New System.Windows.Forms.Label()
        Me.btTraitementStartDecodeur = New System.Windows.Forms.Button()
        Me.lblTraitementAttribuerTranspondeur = New System.Windows.Forms.Label()
        Me.lblTraitementStopDecodeur = New System.Windows.Forms.Label()
        Me.btTraitementStopDecodeur = New System.Windows.Forms.Button()
        Me.btTraitementAttribuerTranspondeur = New System.Windows.Forms.Button()
        Me.gbTraitementPassageManuel = New System.Windows.Forms.GroupBox()
        Me.btTraitementPassageManuelSupprimer = New System.Windows.Forms.Button()
        Me.numTraitementPassageManuelCHReel = New System.Windows.Forms.NumericUpDown()
        Me.dgvTraitementPassageManuel = New System.Windows.Forms.DataGridView()
        Me.ColTraitementCHReel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTraitementNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTraitementHeureReelle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtTraitementPassageManuelHeureReel = New System.Windows.Forms.DateTimePicker()
        Me.dtTraitementPassageManuelDateReel = New System.Windows.Forms.DateTimePicker()
        Me.lblTraitementPassageManuelHeureReel = New System.Windows.Forms.Label()
        Me.lblTraitementPassageManuelCHReel = New System.Windows.Forms.Label()
        Me.btTraitementPassageManuelEnregistrer = New System.Windows.Forms.Button()
        Me.cbTraitementPassageManuelConcurrent = New System.Windows.Forms.ComboBox()
        Me.lblTraitementPassageManuelAttribuerConcurrent = New System.Windows.Forms.Label()
        Me.gbTraitementCH = New System.Windows.Forms.GroupBox()
        Me.rbTraitementUtiliserChampsNumero = New System.Windows.Forms.RadioButton()
        Me.rbTraitementUtiliserChampsID = New System.Windows.Forms.RadioButton()
        Me.btTraitementImportCH = New System.Windows.Forms.Button()
        Me.btTraitementGenererSpecialCH = New System.Windows.Forms.Button()
        Me.btTraitementViderCH = New System.Windows.Forms.Button()
        Me.lblTraitementImporterCH = New System.Windows.Forms.Label()
        Me.lblTraitementGenererSpecialCH = New System.Windows.Forms.Label()
        Me.lblTraitementViderCH = New System.Windows.Forms.Label()
        Me.tpModification = New System.Windows.Forms.TabPage()
        Me.gbModificationNeutralisationConcurrent = New System.Windows.Forms.GroupBox()
        Me.btModificationNeutralisationConcurrentExporter = New System.Windows.Forms.Button()
        Me.btModificationNeutralisationConcurrentImprimer = New System.Windows.Forms.Button()
        Me.btModificationNeutralisationConcurrentCopier = New System.Windows.Forms.Button()
        Me.btModificationNeutralisationConcurrentSupprimer = New System.Windows.Forms.Button()
        Me.numModificationNeutralisationConcurrentIndexCH = New System.Windows.Forms.NumericUpDown()
        Me.lblModificationNeutralisationConcurrentIndexCH = New System.Windows.Forms.Label()
        Me.numModificationNeutralisationConcurrentTemps = New System.Windows.Forms.NumericUpDown()
        Me.btModificationNeutralisationConcurrentEnregistrer = New System.Windows.Forms.Button()
        Me.btModificationNeutralisationConcurrentAjouter = New System.Windows.Forms.Button()
        Me.lblModificationNeutralisationConcurrentTemps = New System.Windows.Forms.Label()
        Me.cbModificationNeutralisationConcurrent = New System.Windows.Forms.ComboBox()
        Me.lblModificationNeutralisationConcurrent = New System.Windows.Forms.Label()
        Me.dgvModificationNeutralisationConcurrent = New System.Windows.Forms.DataGridView()
        Me.ColModificationNeutralisationConcurrentNumero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColModificationNeutralisationConcurrentCH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColModificationNeutralisationConcurrentTemps = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbModificationsPenalite = New System.Windows.Forms.GroupBox()
        Me.btModificationsPenaliteExporter = New System.Windows.Forms.Button()
        Me.btModificationsPenaliteImprimer = New System.Windows.Forms.Button()
        Me.btModificationsPenaliteCopier = New System.Windows.Forms.Button()
        Me.btModificationsPenaliteSupprimer = New System.Windows.Forms.Button()
        Me.btModificationsPenaliteEnregistrer = New System.Windows.Forms.Button()
        Me.mhModificationsPenaliteTempsCumule = New Elite.MasqueHeure()
        Me.btModificationsPenaliteAjouter = New System.Windows.Forms.Button()
        Me.lblModificationsPenaliteTempsCumule = New System.Windows.Forms.Label()
        Me.cbModificationsPenaliteConcurrent = New System.Windows.Forms.ComboBox()
        Me.lblModificationsPenaliteConcurrent = New System.Windows.Forms.Label()
        Me.dgvModificationPenalite = New System.Windows.Forms.DataGridView()
        Me.ColModificationPenaliteNumero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColModificationPenaliteTempsCumule = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColModificationPenaliteStatut = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColModificationPenaliteCommentaire = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbModificationNeutralisationCategorie = New System.Windows.Forms.GroupBox()
        Me.numModificationNeutralisationCategorieTemps = New System.Windows.Forms.NumericUpDown()
        Me.lblModificationNeutralisationCategorieTemps = New System.Windows.Forms.Label()
        Me.numModificationNeutralisationCategorieIndexCH = New System.Windows.Forms.NumericUpDown()
        Me.cbModificationNeutralisationCategorie = New System.Windows.Forms.ComboBox()
        Me.lblModificationNeutralisationCategorie = New System.Windows.Forms.Label()
        Me.btModificationNeutralisationCategorieEnregistrer = New System.Windows.Forms.Button()
        Me.lblModificationNeutralisationCategorieIndexCH = New System.Windows.Forms.Label()
        Me.tpAnomalies = New System.Windows.Forms.TabPage()
        Me.gbAnomaliesConcurrent = New System.Windows.Forms.GroupBox()
        Me.btAnomaliesExporter = New System.Windows.Forms.Button()
        Me.btAnomaliesImprimer = New System.Windows.Forms.Button()
        Me.btAnomaliesAfficher = New System.Windows.Forms.Button()
        Me.btAnomaliesCopier = New System.Windows.Forms.Button()
        Me.cbAnomaliesAfficher = New System.Windows.Forms.ComboBox()
        Me.dgvAnomaliesDepartConcurrent = New System.Windows.Forms.DataGridView()
        Me.ColAnomaliesDepartNumero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesDepartNom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesDepartCategorie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesDepartCH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesDepartHeure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesDepartVerifier = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dgvAnomaliesConcurrent = New System.Windows.Forms.DataGridView()
        Me.ColAnomaliesNumero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesNom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesCategorie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesNbCHFait = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesNbCHAFaire = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesSpecialesFaites = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesSpecialesAFaire = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesPenalite = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesStatut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesVerifier = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.tpPassages = New System.Windows.Forms.TabPage()
        Me.gbPassagesListePassage = New System.Windows.Forms.GroupBox()
        Me.btPassageAjouter = New System.Windows.Forms.Button()
        Me.btPassageSupprimer = New System.Windows.Forms.Button()
        Me.lblPassagesTotalPenalite = New System.Windows.Forms.Label()
        Me.btPassagesSauvegarderNeutralisation = New System.Windows.Forms.Button()
        Me.lblPassagesCategorie = New System.Windows.Forms.Label()
        Me.btPassagesExporter = New System.Windows.Forms.Button()
        Me.btPassagesImprimer = New System.Windows.Forms.Button()
        Me.btPassagesCopier = New System.Windows.Forms.Button()
        Me.dgvPassagesListePassage = New System.Windows.Forms.DataGridView()
        Me.ColPassagesCH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPassagesCHAPointer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPassagesCHPointe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPassagesTempsCH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPassagesHeureDepart = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPassagesHeureTheorique = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPassagesHeureIdeale = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPassagesHeureReelle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPassagesPenaliteCH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPassagesNeutralisationCH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPassagesId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblPassagesAfficher = New System.Windows.Forms.Label()
        Me.cbPassagesConcurrent = New System.Windows.Forms.ComboBox()
        Me.tpClassement = New System.Windows.Forms.TabPage()
        Me.gbTraitementClassement = New System.Windows.Forms.GroupBox()
        Me.chkClassementCopierConcurrentSansPassage = New System.Windows.Forms.CheckBox()
        Me.btTraitementCalculerClassement = New System.Windows.Forms.Button()
        Me.lblTraitementPrecisionTemps = New System.Windows.Forms.Label()
        Me.cbTraitementPrecisionTemps = New System.Windows.Forms.ComboBox()
        Me.lblTraitementCalculerClassement = New System.Windows.Forms.Label()
        Me.pbProgression = New System.Windows.Forms.ProgressBar()
        Me.flpBtEnregistrer = New System.Windows.Forms.FlowLayoutPanel()
        Me.btAppliquer = New System.Windows.Forms.Button()
        Me.btAnnuler = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblTitre = New System.Windows.Forms.Label()
        Me.bwImport = New System.ComponentModel.BackgroundWorker()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.bwClassement = New System.ComponentModel.BackgroundWorker()
        Me.PrintDocument = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog = New System.Windows.Forms.PrintDialog()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.bwGenererSpecialeCH = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.tpConfiguration.SuspendLayout()
        Me.gbConfigurationSelectionCourse.SuspendLayout()
        Me.gbConfigurationStatutConcurrent.SuspendLayout()
        CType(Me.numConfigurationTempsMaxCH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbConfigurationSelectionCategorie.SuspendLayout()
        Me.gbConfigurationListeCH.SuspendLayout()
        CType(Me.dgvConfigurationListeCH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTraitement.SuspendLayout()
        Me.gbTraitementDecodeurCH.SuspendLayout()
        Me.gbTraitementPassageManuel.SuspendLayout()
        CType(Me.numTraitementPassageManuelCHReel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvTraitementPassageManuel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbTraitementCH.SuspendLayout()
        Me.tpModification.SuspendLayout()
        Me.gbModificationNeutralisationConcurrent.SuspendLayout()
        CType(Me.numModificationNeutralisationConcurrentIndexCH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numModificationNeutralisationConcurrentTemps, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvModificationNeutralisationConcurrent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbModificationsPenalite.SuspendLayout()
        CType(Me.dgvModificationPenalite, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbModificationNeutralisationCategorie.SuspendLayout()
        CType(Me.numModificationNeutralisationCategorieTemps, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numModificationNeutralisationCategorieIndexCH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAnomalies.SuspendLayout()
        Me.gbAnomaliesConcurrent.SuspendLayout()
        CType(Me.dgvAnomaliesDepartConcurrent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvAnomaliesConcurrent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPassages.SuspendLayout()
        Me.gbPassagesListePassage.SuspendLayout()
        CType(Me.dgvPassagesListePassage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpClassement.SuspendLayout()
        Me.gbTraitementClassement.SuspendLayout()
        Me.flpBtEnregistrer.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btTraitementPassageManuelAjouter
        '
        Me.btTraitementPassageManuelAjouter.Image = My.Resources.Resources.Ajouter16x16
        Me.btTraitementPassageManuelAjouter.Location = New System.Drawing.Point(354, 80)
        Me.btTraitementPassageManuelAjouter.Name = "btTraitementPassageManuelAjouter"
        Me.btTraitementPassageManuelAjouter.Size = New System.Drawing.Size(32, 23)
        Me.btTraitementPassageManuelAjouter.TabIndex = 4
        Me.btTraitementPassageManuelAjouter.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpConfiguration)
        Me.TabControl1.Controls.Add(Me.tpTraitement)
        Me.TabControl1.Controls.Add(Me.tpModification)
        Me.TabControl1.Controls.Add(Me.tpAnomalies)
        Me.TabControl1.Controls.Add(Me.tpPassages)
        Me.TabControl1.Controls.Add(Me.tpClassement)
        Me.TabControl1.Location = New System.Drawing.Point(12, 78)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(919, 534)
        Me.TabControl1.TabIndex = 0
        '
        'tpConfiguration
        '
        Me.tpConfiguration.Controls.Add(Me.lblConfigurationInfo)
        Me.tpConfiguration.Controls.Add(Me.gbConfigurationSelectionCourse)
        Me.tpConfiguration.Controls.Add(Me.btConfigurationSauvegarderCH)
        Me.tpConfiguration.Controls.Add(Me.gbConfigurationStatutConcurrent)
        Me.tpConfiguration.Controls.Add(Me.gbConfigurationSelectionCategorie)
        Me.tpConfiguration.Controls.Add(Me.gbConfigurationListeCH)
        Me.tpConfiguration.Location = New System.Drawing.Point(4, 22)
        Me.tpConfiguration.Name = "tpConfiguration"
        Me.tpConfiguration.Padding = New System.Windows.Forms.Padding(3)
        Me.tpConfiguration.Size = New System.Drawing.Size(911, 508)
        Me.tpConfiguration.TabIndex = 0
        Me.tpConfiguration.Text = "Config"
        Me.tpConfiguration.UseVisualStyleBackColor = True
        '
        'lblConfigurationInfo
        '
        Me.lblConfigurationInfo.AutoSize = True
        Me.lblConfigurationInfo.ForeColor = System.Drawing.Color.Red
        Me.lblConfigurationInfo.Location = New System.Drawing.Point(15, 475)
        Me.lblConfigurationInfo.Name = "lblConfigurationInfo"
        Me.lblConfigurationInfo.Size = New System.Drawing.Size(39, 13)
        Me.lblConfigurationInfo.TabIndex = 5
        Me.lblConfigurationInfo.Text = "Label1"
        '
        'gbConfigurationSelectionCourse
        '
        Me.gbConfigurationSelectionCourse.Controls.Add(Me.tvConfigurationSelectionCourse)
        Me.gbConfigurationSelectionCourse.Enabled = False
        Me.gbConfigurationSelectionCourse.Location = New System.Drawing.Point(6, 188)
        Me.gbConfigurationSelectionCourse.Name = "gbConfigurationSelectionCourse"
        Me.gbConfigurationSelectionCourse.Size = New System.Drawing.Size(436, 267)
        Me.gbConfigurationSelectionCourse.TabIndex = 1
        Me.gbConfigurationSelectionCourse.TabStop = False
        Me.gbConfigurationSelectionCourse.Text = "GroupBox5"
        '
        'tvConfigurationSelectionCourse
        '
        Me.tvConfigurationSelectionCourse.CheckBoxes = True
        Me.tvConfigurationSelectionCourse.Location = New System.Drawing.Point(12, 21)
        Me.tvConfigurationSelectionCourse.Name = "tvConfigurationSelectionCourse"
        Me.tvConfigurationSelectionCourse.Size = New System.Drawing.Size(412, 234)
        Me.tvConfigurationSelectionCourse.TabIndex = 0
        '
        'btConfigurationSauvegarderCH
        '
        Me.btConfigurationSauvegarderCH.Enabled = False
        Me.btConfigurationSauvegarderCH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btConfigurationSauvegarderCH.Location = New System.Drawing.Point(803, 470)
        Me.btConfigurationSauvegarderCH.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.btConfigurationSauvegarderCH.Name = "btConfigurationSauvegarderCH"
        Me.btConfigurationSauvegarderCH.Size = New System.Drawing.Size(93, 23)
        Me.btConfigurationSauvegarderCH.TabIndex = 4
        Me.btConfigurationSauvegarderCH.Text = "sauvegarder"
        Me.btConfigurationSauvegarderCH.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btConfigurationSauvegarderCH.UseVisualStyleBackColor = True
        '
        'gbConfigurationStatutConcurrent
        '
        Me.gbConfigurationStatutConcurrent.Controls.Add(Me.lblmin)
        Me.gbConfigurationStatutConcurrent.Controls.Add(Me.numConfigurationTempsMaxCH)
        Me.gbConfigurationStatutConcurrent.Controls.Add(Me.lblConfigurationRetardMaxCH)
        Me.gbConfigurationStatutConcurrent.Controls.Add(Me.lblConfigurationStatutManqueSpeciale)
        Me.gbConfigurationStatutConcurrent.Controls.Add(Me.cbConfigurationStatutManqueSpeciale)
        Me.gbConfigurationStatutConcurrent.Controls.Add(Me.lblConfigurationStatutManqueCH)
        Me.gbConfigurationStatutConcurrent.Controls.Add(Me.cbConfigurationStatutManqueCH)
        Me.gbConfigurationStatutConcurrent.Controls.Add(Me.lblConfigurationStatutTempsMaxCH)
        Me.gbConfigurationStatutConcurrent.Controls.Add(Me.cbConfigurationStatutTempsMaxCH)
        Me.gbConfigurationStatutConcurrent.Enabled = False
        Me.gbConfigurationStatutConcurrent.Location = New System.Drawing.Point(460, 294)
        Me.gbConfigurationStatutConcurrent.Name = "gbConfigurationStatutConcurrent"
        Me.gbConfigurationStatutConcurrent.Size = New System.Drawing.Size(436, 161)
        Me.gbConfigurationStatutConcurrent.TabIndex = 3
        Me.gbConfigurationStatutConcurrent.TabStop = False
        Me.gbConfigurationStatutConcurrent.Text = "GroupBox1"
        '
        'lblmin
        '
        Me.lblmin.AutoSize = True
        Me.lblmin.Location = New System.Drawing.Point(247, 21)
        Me.lblmin.Name = "lblmin"
        Me.lblmin.Size = New System.Drawing.Size(23, 13)
        Me.lblmin.TabIndex = 31
        Me.lblmin.Text = "min"
        '
        'numConfigurationTempsMaxCH
        '
        Me.numConfigurationTempsMaxCH.Location = New System.Drawing.Point(171, 19)
        Me.numConfigurationTempsMaxCH.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numConfigurationTempsMaxCH.Name = "numConfigurationTempsMaxCH"
        Me.numConfigurationTempsMaxCH.Size = New System.Drawing.Size(70, 20)
        Me.numConfigurationTempsMaxCH.TabIndex = 0
        Me.numConfigurationTempsMaxCH.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'lblConfigurationRetardMaxCH
        '
        Me.lblConfigurationRetardMaxCH.Location = New System.Drawing.Point(9, 21)
        Me.lblConfigurationRetardMaxCH.Margin = New System.Windows.Forms.Padding(3)
        Me.lblConfigurationRetardMaxCH.Name = "lblConfigurationRetardMaxCH"
        Me.lblConfigurationRetardMaxCH.Size = New System.Drawing.Size(156, 26)
        Me.lblConfigurationRetardMaxCH.TabIndex = 19
        Me.lblConfigurationRetardMaxCH.Text = "nb tps max ch"
        '
        'lblConfigurationStatutManqueSpeciale
        '
        Me.lblConfigurationStatutManqueSpeciale.Location = New System.Drawing.Point(9, 117)
        Me.lblConfigurationStatutManqueSpeciale.Margin = New System.Windows.Forms.Padding(3)
        Me.lblConfigurationStatutManqueSpeciale.Name = "lblConfigurationStatutManqueSpeciale"
        Me.lblConfigurationStatutManqueSpeciale.Size = New System.Drawing.Size(156, 26)
        Me.lblConfigurationStatutManqueSpeciale.TabIndex = 19
        Me.lblConfigurationStatutManqueSpeciale.Text = "Appliquer statut"
        '
        'cbConfigurationStatutManqueSpeciale
        '
        Me.cbConfigurationStatutManqueSpeciale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbConfigurationStatutManqueSpeciale.FormattingEnabled = True
        Me.cbConfigurationStatutManqueSpeciale.Location = New System.Drawing.Point(171, 114)
        Me.cbConfigurationStatutManqueSpeciale.Name = "cbConfigurationStatutManqueSpeciale"
        Me.cbConfigurationStatutManqueSpeciale.Size = New System.Drawing.Size(253, 21)
        Me.cbConfigurationStatutManqueSpeciale.TabIndex = 3
        '
        'lblConfigurationStatutManqueCH
        '
        Me.lblConfigurationStatutManqueCH.Location = New System.Drawing.Point(9, 85)
        Me.lblConfigurationStatutManqueCH.Margin = New System.Windows.Forms.Padding(3)
        Me.lblConfigurationStatutManqueCH.Name = "lblConfigurationStatutManqueCH"
        Me.lblConfigurationStatutManqueCH.Size = New System.Drawing.Size(156, 26)
        Me.lblConfigurationStatutManqueCH.TabIndex = 19
        Me.lblConfigurationStatutManqueCH.Text = "Appliquer statut"
        '
        'cbConfigurationStatutManqueCH
        '
        Me.cbConfigurationStatutManqueCH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbConfigurationStatutManqueCH.FormattingEnabled = True
        Me.cbConfigurationStatutManqueCH.Location = New System.Drawing.Point(171, 82)
        Me.cbConfigurationStatutManqueCH.Name = "cbConfigurationStatutManqueCH"
        Me.cbConfigurationStatutManqueCH.Size = New System.Drawing.Size(253, 21)
        Me.cbConfigurationStatutManqueCH.TabIndex = 2
        '
        'lblConfigurationStatutTempsMaxCH
        '
        Me.lblConfigurationStatutTempsMaxCH.Location = New System.Drawing.Point(9, 53)
        Me.lblConfigurationStatutTempsMaxCH.Margin = New System.Windows.Forms.Padding(3)
        Me.lblConfigurationStatutTempsMaxCH.Name = "lblConfigurationStatutTempsMaxCH"
        Me.lblConfigurationStatutTempsMaxCH.Size = New System.Drawing.Size(156, 26)
        Me.lblConfigurationStatutTempsMaxCH.TabIndex = 19
        Me.lblConfigurationStatutTempsMaxCH.Text = "Appliquer statut"
        '
        'cbConfigurationStatutTempsMaxCH
        '
        Me.cbConfigurationStatutTempsMaxCH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbConfigurationStatutTempsMaxCH.FormattingEnabled = True
        Me.cbConfigurationStatutTempsMaxCH.Location = New System.Drawing.Point(171, 50)
        Me.cbConfigurationStatutTempsMaxCH.Name = "cbConfigurationStatutTempsMaxCH"
        Me.cbConfigurationStatutTempsMaxCH.Size = New System.Drawing.Size(253, 21)
        Me.cbConfigurationStatutTempsMaxCH.TabIndex = 1
        '
        'gbConfigurationSelectionCategorie
        '
        Me.gbConfigurationSelectionCategorie.Controls.Add(Me.lblConfigurationMemeConfiguration)
        Me.gbConfigurationSelectionCategorie.Controls.Add(Me.chklbConfigurationSauvegardeMultiple)
        Me.gbConfigurationSelectionCategorie.Controls.Add(Me.lblConfigurationCategorie)
        Me.gbConfigurationSelectionCategorie.Controls.Add(Me.cbConfigurationCategorie)
        Me.gbConfigurationSelectionCategorie.Location = New System.Drawing.Point(6, 15)
        Me.gbConfigurationSelectionCategorie.Name = "gbConfigurationSelectionCategorie"
        Me.gbConfigurationSelectionCategorie.Size = New System.Drawing.Size(436, 157)
        Me.gbConfigurationSelectionCategorie.TabIndex = 0
        Me.gbConfigurationSelectionCategorie.TabStop = False
        Me.gbConfigurationSelectionCategorie.Text = "GroupBox1"
        '
        'lblConfigurationMemeConfiguration
        '
        Me.lblConfigurationMemeConfiguration.Location = New System.Drawing.Point(9, 53)
        Me.lblConfigurationMemeConfiguration.Margin = New System.Windows.Forms.Padding(3)
        Me.lblConfigurationMemeConfiguration.Name = "lblConfigurationMemeConfiguration"
        Me.lblConfigurationMemeConfiguration.Size = New System.Drawing.Size(156, 26)
        Me.lblConfigurationMemeConfiguration.TabIndex = 24
        Me.lblConfigurationMemeConfiguration.Tag = ""
        Me.lblConfigurationMemeConfiguration.Text = "meme config"
        '
        'chklbConfigurationSauvegardeMultiple
        '
        Me.chklbConfigurationSauvegardeMultiple.CheckOnClick = True
        Me.chklbConfigurationSauvegardeMultiple.Enabled = False
        Me.chklbConfigurationSauvegardeMultiple.FormattingEnabled = True
        Me.chklbConfigurationSauvegardeMultiple.Location = New System.Drawing.Point(171, 53)
        Me.chklbConfigurationSauvegardeMultiple.Name = "chklbConfigurationSauvegardeMultiple"
        Me.chklbConfigurationSauvegardeMultiple.Size = New System.Drawing.Size(253, 94)
        Me.chklbConfigurationSauvegardeMultiple.TabIndex = 1
        '
        'lblConfigurationCategorie
        '
        Me.lblConfigurationCategorie.Location = New System.Drawing.Point(9, 21)
        Me.lblConfigurationCategorie.Margin = New System.Windows.Forms.Padding(3)
        Me.lblConfigurationCategorie.Name = "lblConfigurationCategorie"
        Me.lblConfigurationCategorie.Size = New System.Drawing.Size(156, 26)
        Me.lblConfigurationCategorie.TabIndex = 23
        Me.lblConfigurationCategorie.Tag = ""
        Me.lblConfigurationCategorie.Text = "cat"
        '
        'cbConfigurationCategorie
        '
        Me.cbConfigurationCategorie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbConfigurationCategorie.FormattingEnabled = True
        Me.cbConfigurationCategorie.Location = New System.Drawing.Point(171, 18)
        Me.cbConfigurationCategorie.Name = "cbConfigurationCategorie"
        Me.cbConfigurationCategorie.Size = New System.Drawing.Size(253, 21)
        Me.cbConfigurationCategorie.TabIndex = 0
        '
        'gbConfigurationListeCH
        '
        Me.gbConfigurationListeCH.Controls.Add(Me.btConfigurationSupprimer)
        Me.gbConfigurationListeCH.Controls.Add(Me.btConfigurationColler)
        Me.gbConfigurationListeCH.Controls.Add(Me.btConfigurationCopier)
        Me.gbConfigurationListeCH.Controls.Add(Me.btConfigurationListeCHBas)
        Me.gbConfigurationListeCH.Controls.Add(Me.btConfigurationListeCHHaut)
        Me.gbConfigurationListeCH.Controls.Add(Me.dgvConfigurationListeCH)
        Me.gbConfigurationListeCH.Enabled = False
        Me.gbConfigurationListeCH.Location = New System.Drawing.Point(460, 15)
        Me.gbConfigurationListeCH.Name = "gbConfigurationListeCH"
        Me.gbConfigurationListeCH.Size = New System.Drawing.Size(436, 262)
        Me.gbConfigurationListeCH.TabIndex = 2
        Me.gbConfigurationListeCH.TabStop = False
        Me.gbConfigurationListeCH.Text = "liste CH"
        '
        'btConfigurationSupprimer
        '
        Me.btConfigurationSupprimer.Enabled = False
        Me.btConfigurationSupprimer.Image = My.Resources.Resources.Supprimer16x16
        Me.btConfigurationSupprimer.Location = New System.Drawing.Point(88, 19)
        Me.btConfigurationSupprimer.Name = "btConfigurationSupprimer"
        Me.btConfigurationSupprimer.Size = New System.Drawing.Size(32, 23)
        Me.btConfigurationSupprimer.TabIndex = 2
        Me.btConfigurationSupprimer.UseVisualStyleBackColor = True
        '
        'btConfigurationColler
        '
        Me.btConfigurationColler.Enabled = False
        Me.btConfigurationColler.Image = My.Resources.Resources.Coller16x16
        Me.btConfigurationColler.Location = New System.Drawing.Point(50, 19)
        Me.btConfigurationColler.Name = "btConfigurationColler"
        Me.btConfigurationColler.Size = New System.Drawing.Size(32, 23)
        Me.btConfigurationColler.TabIndex = 1
        Me.btConfigurationColler.UseVisualStyleBackColor = True
        '
        'btConfigurationCopier
        '
        Me.btConfigurationCopier.Enabled = False
        Me.btConfigurationCopier.Image = My.Resources.Resources.Copier16x16
        Me.btConfigurationCopier.Location = New System.Drawing.Point(12, 19)
        Me.btConfigurationCopier.Name = "btConfigurationCopier"
        Me.btConfigurationCopier.Size = New System.Drawing.Size(32, 23)
        Me.btConfigurationCopier.TabIndex = 0
        Me.btConfigurationCopier.UseVisualStyleBackColor = True
        '
        'btConfigurationListeCHBas
        '
        Me.btConfigurationListeCHBas.Enabled = False
        Me.btConfigurationListeCHBas.Image = My.Resources.Resources.FlecheBas16x16
        Me.btConfigurationListeCHBas.Location = New System.Drawing.Point(392, 19)
        Me.btConfigurationListeCHBas.Name = "btConfigurationListeCHBas"
        Me.btConfigurationListeCHBas.Size = New System.Drawing.Size(32, 23)
        Me.btConfigurationListeCHBas.TabIndex = 4
        Me.btConfigurationListeCHBas.UseVisualStyleBackColor = True
        '
        'btConfigurationListeCHHaut
        '
        Me.btConfigurationListeCHHaut.Enabled = False
        Me.btConfigurationListeCHHaut.Image = My.Resources.Resources.FlecheHaut16x16
        Me.btConfigurationListeCHHaut.Location = New System.Drawing.Point(354, 19)
        Me.btConfigurationListeCHHaut.Name = "btConfigurationListeCHHaut"
        Me.btConfigurationListeCHHaut.Size = New System.Drawing.Size(32, 23)
        Me.btConfigurationListeCHHaut.TabIndex = 3
        Me.btConfigurationListeCHHaut.UseVisualStyleBackColor = True
        '
        'dgvConfigurationListeCH
        '
        Me.dgvConfigurationListeCH.AllowUserToResizeColumns = False
        Me.dgvConfigurationListeCH.AllowUserToResizeRows = False
        Me.dgvConfigurationListeCH.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvConfigurationListeCH.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvConfigurationListeCH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvConfigurationListeCH.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvConfigurationListeCH.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColConfigurationIndexCH, Me.ColConfigurationCHReel, Me.ColConfigurationBoucleCH, Me.ColConfigurationTemps, Me.ColConfigurationAutoriserPointageAvance})
        Me.dgvConfigurationListeCH.Location = New System.Drawing.Point(12, 47)
        Me.dgvConfigurationListeCH.Name = "dgvConfigurationListeCH"
        Me.dgvConfigurationListeCH.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.dgvConfigurationListeCH.Size = New System.Drawing.Size(412, 203)
        Me.dgvConfigurationListeCH.TabIndex = 5
        '
        'ColConfigurationIndexCH
        '
        Me.ColConfigurationIndexCH.FillWeight = 40.0!
        Me.ColConfigurationIndexCH.HeaderText = "ch"
        Me.ColConfigurationIndexCH.Name = "ColConfigurationIndexCH"
        Me.ColConfigurationIndexCH.ReadOnly = True
        Me.ColConfigurationIndexCH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColConfigurationCHReel
        '
        Me.ColConfigurationCHReel.FillWeight = 50.0!
        Me.ColConfigurationCHReel.HeaderText = "CH"
        Me.ColConfigurationCHReel.Name = "ColConfigurationCHReel"
        Me.ColConfigurationCHReel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColConfigurationBoucleCH
        '
        Me.ColConfigurationBoucleCH.FillWeight = 50.0!
        Me.ColConfigurationBoucleCH.HeaderText = "boucle"
        Me.ColConfigurationBoucleCH.Name = "ColConfigurationBoucleCH"
        Me.ColConfigurationBoucleCH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColConfigurationTemps
        '
        Me.ColConfigurationTemps.HeaderText = "Temps"
        Me.ColConfigurationTemps.Name = "ColConfigurationTemps"
        Me.ColConfigurationTemps.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColConfigurationAutoriserPointageAvance
        '
        Me.ColConfigurationAutoriserPointageAvance.HeaderText = "pointage avance"
        Me.ColConfigurationAutoriserPointageAvance.Name = "ColConfigurationAutoriserPointageAvance"
        '
        'tpTraitement
        '
        Me.tpTraitement.Controls.Add(Me.gbTraitementDecodeurCH)
        Me.tpTraitement.Controls.Add(Me.gbTraitementPassageManuel)
        Me.tpTraitement.Controls.Add(Me.gbTraitementCH)
        Me.tpTraitement.Location = New System.Drawing.Point(4, 22)
        Me.tpTraitement.Name = "tpTraitement"
        Me.tpTraitement.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTraitement.Size = New System.Drawing.Size(911, 508)
        Me.tpTraitement.TabIndex = 2
        Me.tpTraitement.Text = "traitement"
        Me.tpTraitement.UseVisualStyleBackColor = True
        '
        'gbTraitementDecodeurCH
        '
        Me.gbTraitementDecodeurCH.Controls.Add(Me.lblTraitementStartDecodeur)
        Me.gbTraitementDecodeurCH.Controls.Add(Me.btTraitementStartDecodeur)
        Me.gbTraitementDecodeurCH.Controls.Add(Me.lblTraitementAttribuerTranspondeur)
        Me.gbTraitementDecodeurCH.Controls.Add(Me.lblTraitementStopDecodeur)
        Me.gbTraitementDecodeurCH.Controls.Add(Me.btTraitementStopDecodeur)
        Me.gbTraitementDecodeurCH.Controls.Add(Me.btTraitementAttribuerTranspondeur)
        Me.gbTraitementDecodeurCH.Location = New System.Drawing.Point(6, 197)
        Me.gbTraitementDecodeurCH.Name = "gbTraitementDecodeurCH"
        Me.gbTraitementDecodeurCH.Size = New System.Drawing.Size(436, 126)
        Me.gbTraitementDecodeurCH.TabIndex = 2
        Me.gbTraitementDecodeurCH.TabStop = False
        Me.gbTraitementDecodeurCH.Text = "GroupBox1"
        '
        'lblTraitementStartDecodeur
        '
        Me.lblTraitementStartDecodeur.Location = New System.Drawing.Point(9, 59)
        Me.lblTraitementStartDecodeur.Name = "lblTraitementStartDecodeur"
        Me.lblTraitementStartDecodeur.Size = New System.Drawing.Size(313, 26)
        Me.lblTraitementStartDecodeur.TabIndex = 5
        Me.lblTraitementStartDecodeur.Text = "Label1"
        '
        'btTraitementStartDecodeur
        '
        Me.btTraitementStartDecodeur.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTraitementStartDecodeur.Location = New System.Drawing.Point(331, 54)
        Me.btTraitementStartDecodeur.Name = "btTraitementStartDecodeur"
        Me.btTraitementStartDecodeur.Size = New System.Drawing.Size(93, 23)
        Me.btTraitementStartDecodeur.TabIndex = 4
        Me.btTraitementStartDecodeur.Text = "Affectation"
        Me.btTraitementStartDecodeur.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btTraitementStartDecodeur.UseVisualStyleBackColor = True
        '
        'lblTraitementAttribuerTranspondeur
        '
        Me.lblTraitementAttribuerTranspondeur.Location = New System.Drawing.Point(9, 21)
        Me.lblTraitementAttribuerTranspondeur.Name = "lblTraitementAttribuerTranspondeur"
        Me.lblTraitementAttribuerTranspondeur.Size = New System.Drawing.Size(313, 26)
        Me.lblTraitementAttribuerTranspondeur.TabIndex = 3
        Me.lblTraitementAttribuerTranspondeur.Text = "Label1"
        '
        'lblTraitementStopDecodeur
        '
        Me.lblTraitementStopDecodeur.Location = New System.Drawing.Point(9, 92)
        Me.lblTraitementStopDecodeur.Name = "lblTraitementStopDecodeur"
        Me.lblTraitementStopDecodeur.Size = New System.Drawing.Size(313, 26)
        Me.lblTraitementStopDecodeur.TabIndex = 3
        Me.lblTraitementStopDecodeur.Text = "Label1"
        '
        'btTraitementStopDecodeur
        '
        Me.btTraitementStopDecodeur.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTraitementStopDecodeur.Location = New System.Drawing.Point(331, 87)
        Me.btTraitementStopDecodeur.Name = "btTraitementStopDecodeur"
        Me.btTraitementStopDecodeur.Size = New System.Drawing.Size(93, 23)
        Me.btTraitementStopDecodeur.TabIndex = 3
        Me.btTraitementStopDecodeur.Text = "Affectation"
        Me.btTraitementStopDecodeur.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btTraitementStopDecodeur.UseVisualStyleBackColor = True
        '
        'btTraitementAttribuerTranspondeur
        '
        Me.btTraitementAttribuerTranspondeur.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTraitementAttribuerTranspondeur.Location = New System.Drawing.Point(331, 16)
        Me.btTraitementAttribuerTranspondeur.Name = "btTraitementAttribuerTranspondeur"
        Me.btTraitementAttribuerTranspondeur.Size = New System.Drawing.Size(93, 23)
        Me.btTraitementAttribuerTranspondeur.TabIndex = 2
        Me.btTraitementAttribuerTranspondeur.Text = "Affectation"
        Me.btTraitementAttribuerTranspondeur.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btTraitementAttribuerTranspondeur.UseVisualStyleBackColor = True
        '
        'gbTraitementPassageManuel
        '
        Me.gbTraitementPassageManuel.Controls.Add(Me.btTraitementPassageManuelSupprimer)
        Me.gbTraitementPassageManuel.Controls.Add(Me.numTraitementPassageManuelCHReel)
        Me.gbTraitementPassageManuel.Controls.Add(Me.btTraitementPassageManuelAjouter)
        Me.gbTraitementPassageManuel.Controls.Add(Me.dgvTraitementPassageManuel)
        Me.gbTraitementPassageManuel.Controls.Add(Me.dtTraitementPassageManuelHeureReel)
        Me.gbTraitementPassageManuel.Controls.Add(Me.dtTraitementPassageManuelDateReel)
        Me.gbTraitementPassageManuel.Controls.Add(Me.lblTraitementPassageManuelHeureReel)
        Me.gbTraitementPassageManuel.Controls.Add(Me.lblTraitementPassageManuelCHReel)
        Me.gbTraitementPassageManuel.Controls.Add(Me.btTraitementPassageManuelEnregistrer)
        Me.gbTraitementPassageManuel.Controls.Add(Me.cbTraitementPassageManuelConcurrent)
        Me.gbTraitementPassageManuel.Controls.Add(Me.lblTraitementPassageManuelAttribuerConcurrent)
        Me.gbTraitementPassageManuel.Location = New System.Drawing.Point(460, 15)
        Me.gbTraitementPassageManuel.Name = "gbTraitementPassageManuel"
        Me.gbTraitementPassageManuel.Size = New System.Drawing.Size(436, 440)
        Me.gbTraitementPassageManuel.TabIndex = 1
        Me.gbTraitementPassageManuel.TabStop = False
        Me.gbTraitementPassageManuel.Text = "ch man"
        '
        'btTraitementPassageManuelSupprimer
        '
        Me.btTraitementPassageManuelSupprimer.Image = My.Resources.Resources.Supprimer16x16
        Me.btTraitementPassageManuelSupprimer.Location = New System.Drawing.Point(392, 80)
        Me.btTraitementPassageManuelSupprimer.Name = "btTraitementPassageManuelSupprimer"
        Me.btTraitementPassageManuelSupprimer.Size = New System.Drawing.Size(32, 23)
        Me.btTraitementPassageManuelSupprimer.TabIndex = 44
        Me.btTraitementPassageManuelSupprimer.UseVisualStyleBackColor = True
        '
        'numTraitementPassageManuelCHReel
        '
        Me.numTraitementPassageManuelCHReel.Location = New System.Drawing.Point(171, 19)
        Me.numTraitementPassageManuelCHReel.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numTraitementPassageManuelCHReel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numTraitementPassageManuelCHReel.Name = "numTraitementPassageManuelCHReel"
        Me.numTraitementPassageManuelCHReel.Size = New System.Drawing.Size(70, 20)
        Me.numTraitementPassageManuelCHReel.TabIndex = 0
        Me.numTraitementPassageManuelCHReel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'dgvTraitementPassageManuel
        '
        Me.dgvTraitementPassageManuel.AllowUserToAddRows = False
        Me.dgvTraitementPassageManuel.AllowUserToResizeColumns = False
        Me.dgvTraitementPassageManuel.AllowUserToResizeRows = False
        Me.dgvTraitementPassageManuel.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvTraitementPassageManuel.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvTraitementPassageManuel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvTraitementPassageManuel.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTraitementPassageManuel.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColTraitementCHReel, Me.ColTraitementNum, Me.ColTraitementHeureReelle})
        Me.dgvTraitementPassageManuel.Location = New System.Drawing.Point(12, 117)
        Me.dgvTraitementPassageManuel.Name = "dgvTraitementPassageManuel"
        Me.dgvTraitementPassageManuel.ReadOnly = True
        Me.dgvTraitementPassageManuel.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.dgvTraitementPassageManuel.Size = New System.Drawing.Size(412, 272)
        Me.dgvTraitementPassageManuel.TabIndex = 5
        '
        'ColTraitementCHReel
        '
        Me.ColTraitementCHReel.FillWeight = 30.0!
        Me.ColTraitementCHReel.HeaderText = "CH"
        Me.ColTraitementCHReel.Name = "ColTraitementCHReel"
        Me.ColTraitementCHReel.ReadOnly = True
        Me.ColTraitementCHReel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColTraitementNum
        '
        Me.ColTraitementNum.FillWeight = 40.0!
        Me.ColTraitementNum.HeaderText = "Num"
        Me.ColTraitementNum.Name = "ColTraitementNum"
        Me.ColTraitementNum.ReadOnly = True
        Me.ColTraitementNum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColTraitementHeureReelle
        '
        Me.ColTraitementHeureReelle.HeaderText = "Temps"
        Me.ColTraitementHeureReelle.Name = "ColTraitementHeureReelle"
        Me.ColTraitementHeureReelle.ReadOnly = True
        Me.ColTraitementHeureReelle.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dtTraitementPassageManuelHeureReel
        '
        Me.dtTraitementPassageManuelHeureReel.CustomFormat = "HH : mm"
        Me.dtTraitementPassageManuelHeureReel.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtTraitementPassageManuelHeureReel.Location = New System.Drawing.Point(278, 81)
        Me.dtTraitementPassageManuelHeureReel.Name = "dtTraitementPassageManuelHeureReel"
        Me.dtTraitementPassageManuelHeureReel.ShowUpDown = True
        Me.dtTraitementPassageManuelHeureReel.Size = New System.Drawing.Size(68, 20)
        Me.dtTraitementPassageManuelHeureReel.TabIndex = 3
        '
        'dtTraitementPassageManuelDateReel
        '
        Me.dtTraitementPassageManuelDateReel.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtTraitementPassageManuelDateReel.Location = New System.Drawing.Point(171, 81)
        Me.dtTraitementPassageManuelDateReel.Name = "dtTraitementPassageManuelDateReel"
        Me.dtTraitementPassageManuelDateReel.Size = New System.Drawing.Size(101, 20)
        Me.dtTraitementPassageManuelDateReel.TabIndex = 2
        '
        'lblTraitementPassageManuelHeureReel
        '
        Me.lblTraitementPassageManuelHeureReel.Location = New System.Drawing.Point(9, 85)
        Me.lblTraitementPassageManuelHeureReel.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTraitementPassageManuelHeureReel.Name = "lblTraitementPassageManuelHeureReel"
        Me.lblTraitementPassageManuelHeureReel.Size = New System.Drawing.Size(156, 26)
        Me.lblTraitementPassageManuelHeureReel.TabIndex = 43
        Me.lblTraitementPassageManuelHeureReel.Text = "horaire"
        '
        'lblTraitementPassageManuelCHReel
        '
        Me.lblTraitementPassageManuelCHReel.Location = New System.Drawing.Point(9, 21)
        Me.lblTraitementPassageManuelCHReel.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTraitementPassageManuelCHReel.Name = "lblTraitementPassageManuelCHReel"
        Me.lblTraitementPassageManuelCHReel.Size = New System.Drawing.Size(156, 26)
        Me.lblTraitementPassageManuelCHReel.TabIndex = 40
        Me.lblTraitementPassageManuelCHReel.Tag = ""
        Me.lblTraitementPassageManuelCHReel.Text = "ch"
        '
        'btTraitementPassageManuelEnregistrer
        '
        Me.btTraitementPassageManuelEnregistrer.Enabled = False
        Me.btTraitementPassageManuelEnregistrer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTraitementPassageManuelEnregistrer.Location = New System.Drawing.Point(331, 395)
        Me.btTraitementPassageManuelEnregistrer.Name = "btTraitementPassageManuelEnregistrer"
        Me.btTraitementPassageManuelEnregistrer.Size = New System.Drawing.Size(93, 23)
        Me.btTraitementPassageManuelEnregistrer.TabIndex = 6
        Me.btTraitementPassageManuelEnregistrer.Text = "enregistrer"
        Me.btTraitementPassageManuelEnregistrer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btTraitementPassageManuelEnregistrer.UseVisualStyleBackColor = True
        '
        'cbTraitementPassageManuelConcurrent
        '
        Me.cbTraitementPassageManuelConcurrent.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbTraitementPassageManuelConcurrent.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbTraitementPassageManuelConcurrent.FormattingEnabled = True
        Me.cbTraitementPassageManuelConcurrent.Location = New System.Drawing.Point(171, 50)
        Me.cbTraitementPassageManuelConcurrent.Name = "cbTraitementPassageManuelConcurrent"
        Me.cbTraitementPassageManuelConcurrent.Size = New System.Drawing.Size(253, 21)
        Me.cbTraitementPassageManuelConcurrent.TabIndex = 1
        '
        'lblTraitementPassageManuelAttribuerConcurrent
        '
        Me.lblTraitementPassageManuelAttribuerConcurrent.Location = New System.Drawing.Point(9, 53)
        Me.lblTraitementPassageManuelAttribuerConcurrent.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTraitementPassageManuelAttribuerConcurrent.Name = "lblTraitementPassageManuelAttribuerConcurrent"
        Me.lblTraitementPassageManuelAttribuerConcurrent.Size = New System.Drawing.Size(156, 26)
        Me.lblTraitementPassageManuelAttribuerConcurrent.TabIndex = 36
        Me.lblTraitementPassageManuelAttribuerConcurrent.Tag = ""
        Me.lblTraitementPassageManuelAttribuerConcurrent.Text = "afficher"
        '
        'gbTraitementCH
        '
        Me.gbTraitementCH.Controls.Add(Me.rbTraitementUtiliserChampsNumero)
        Me.gbTraitementCH.Controls.Add(Me.rbTraitementUtiliserChampsID)
        Me.gbTraitementCH.Controls.Add(Me.btTraitementImportCH)
        Me.gbTraitementCH.Controls.Add(Me.btTraitementGenererSpecialCH)
        Me.gbTraitementCH.Controls.Add(Me.btTraitementViderCH)
        Me.gbTraitementCH.Controls.Add(Me.lblTraitementImporterCH)
        Me.gbTraitementCH.Controls.Add(Me.lblTraitementGenererSpecialCH)
        Me.gbTraitementCH.Controls.Add(Me.lblTraitementViderCH)
        Me.gbTraitementCH.Location = New System.Drawing.Point(6, 15)
        Me.gbTraitementCH.Name = "gbTraitementCH"
        Me.gbTraitementCH.Size = New System.Drawing.Size(436, 167)
        Me.gbTraitementCH.TabIndex = 0
        Me.gbTraitementCH.TabStop = False
        Me.gbTraitementCH.Text = "GroupBox1"
        '
        'rbTraitementUtiliserChampsNumero
        '
        Me.rbTraitementUtiliserChampsNumero.AutoSize = True
        Me.rbTraitementUtiliserChampsNumero.Location = New System.Drawing.Point(12, 137)
        Me.rbTraitementUtiliserChampsNumero.Name = "rbTraitementUtiliserChampsNumero"
        Me.rbTraitementUtiliserChampsNumero.Size = New System.Drawing.Size(90, 17)
        Me.rbTraitementUtiliserChampsNumero.TabIndex = 4
        Me.rbTraitementUtiliserChampsNumero.Text = "RadioButton1"
        Me.rbTraitementUtiliserChampsNumero.UseVisualStyleBackColor = True
        '
        'rbTraitementUtiliserChampsID
        '
        Me.rbTraitementUtiliserChampsID.AutoSize = True
        Me.rbTraitementUtiliserChampsID.Checked = True
        Me.rbTraitementUtiliserChampsID.Location = New System.Drawing.Point(12, 114)
        Me.rbTraitementUtiliserChampsID.Name = "rbTraitementUtiliserChampsID"
        Me.rbTraitementUtiliserChampsID.Size = New System.Drawing.Size(90, 17)
        Me.rbTraitementUtiliserChampsID.TabIndex = 4
        Me.rbTraitementUtiliserChampsID.TabStop = True
        Me.rbTraitementUtiliserChampsID.Text = "RadioButton1"
        Me.rbTraitementUtiliserChampsID.UseVisualStyleBackColor = True
        '
        'btTraitementImportCH
        '
        Me.btTraitementImportCH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTraitementImportCH.Location = New System.Drawing.Point(331, 16)
        Me.btTraitementImportCH.Name = "btTraitementImportCH"
        Me.btTraitementImportCH.Size = New System.Drawing.Size(93, 23)
        Me.btTraitementImportCH.TabIndex = 0
        Me.btTraitementImportCH.Text = "import ch"
        Me.btTraitementImportCH.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btTraitementImportCH.UseVisualStyleBackColor = True
        '
        'btTraitementGenererSpecialCH
        '
        Me.btTraitementGenererSpecialCH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTraitementGenererSpecialCH.Location = New System.Drawing.Point(331, 80)
        Me.btTraitementGenererSpecialCH.Name = "btTraitementGenererSpecialCH"
        Me.btTraitementGenererSpecialCH.Size = New System.Drawing.Size(93, 23)
        Me.btTraitementGenererSpecialCH.TabIndex = 1
        Me.btTraitementGenererSpecialCH.Text = "vider ch"
        Me.btTraitementGenererSpecialCH.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btTraitementGenererSpecialCH.UseVisualStyleBackColor = True
        '
        'btTraitementViderCH
        '
        Me.btTraitementViderCH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTraitementViderCH.Location = New System.Drawing.Point(331, 48)
        Me.btTraitementViderCH.Name = "btTraitementViderCH"
        Me.btTraitementViderCH.Size = New System.Drawing.Size(93, 23)
        Me.btTraitementViderCH.TabIndex = 1
        Me.btTraitementViderCH.Text = "vider ch"
        Me.btTraitementViderCH.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btTraitementViderCH.UseVisualStyleBackColor = True
        '
        'lblTraitementImporterCH
        '
        Me.lblTraitementImporterCH.Location = New System.Drawing.Point(9, 21)
        Me.lblTraitementImporterCH.Name = "lblTraitementImporterCH"
        Me.lblTraitementImporterCH.Size = New System.Drawing.Size(313, 26)
        Me.lblTraitementImporterCH.TabIndex = 3
        Me.lblTraitementImporterCH.Text = "Label1"
        '
        'lblTraitementGenererSpecialCH
        '
        Me.lblTraitementGenererSpecialCH.Location = New System.Drawing.Point(9, 85)
        Me.lblTraitementGenererSpecialCH.Name = "lblTraitementGenererSpecialCH"
        Me.lblTraitementGenererSpecialCH.Size = New System.Drawing.Size(313, 26)
        Me.lblTraitementGenererSpecialCH.TabIndex = 3
        Me.lblTraitementGenererSpecialCH.Text = "Label1"
        '
        'lblTraitementViderCH
        '
        Me.lblTraitementViderCH.Location = New System.Drawing.Point(9, 53)
        Me.lblTraitementViderCH.Name = "lblTraitementViderCH"
        Me.lblTraitementViderCH.Size = New System.Drawing.Size(313, 26)
        Me.lblTraitementViderCH.TabIndex = 3
        Me.lblTraitementViderCH.Text = "Label1"
        '
        'tpModification
        '
        Me.tpModification.Controls.Add(Me.gbModificationNeutralisationConcurrent)
        Me.tpModification.Controls.Add(Me.gbModificationsPenalite)
        Me.tpModification.Controls.Add(Me.gbModificationNeutralisationCategorie)
        Me.tpModification.Location = New System.Drawing.Point(4, 22)
        Me.tpModification.Name = "tpModification"
        Me.tpModification.Padding = New System.Windows.Forms.Padding(3)
        Me.tpModification.Size = New System.Drawing.Size(911, 508)
        Me.tpModification.TabIndex = 5
        Me.tpModification.Text = "modification"
        Me.tpModification.UseVisualStyleBackColor = True
        '
        'gbModificationNeutralisationConcurrent
        '
        Me.gbModificationNeutralisationConcurrent.Controls.Add(Me.btModificationNeutralisationConcurrentExporter)
        Me.gbModificationNeutralisationConcurrent.Controls.Add(Me.btModificationNeutralisationConcurrentImprimer)
        Me.gbModificationNeutralisationConcurrent.Controls.Add(Me.btModificationNeutralisationConcurrentCopier)
        Me.gbModificationNeutralisationConcurrent.Controls.Add(Me.btModificationNeutralisationConcurrentSupprimer)
        Me.gbModificationNeutralisationConcurrent.Controls.Add(Me.numModificationNeutralisationConcurrentIndexCH)
        Me.gbModificationNeutralisationConcurrent.Controls.Add(Me.lblModificationNeutralisationConcurrentIndexCH)
        Me.gbModificationNeutralisationConcurrent.Controls.Add(Me.numModificationNeutralisationConcurrentTemps)
        Me.gbModificationNeutralisationConcurrent.Controls.Add(Me.btModificationNeutralisationConcurrentEnregistrer)
        Me.gbModificationNeutralisationConcurrent.Controls.Add(Me.btModificationNeutralisationConcurrentAjouter)
        Me.gbModificationNeutralisationConcurrent.Controls.Add(Me.lblModificationNeutralisationConcurrentTemps)
        Me.gbModificationNeutralisationConcurrent.Controls.Add(Me.cbModificationNeutralisationConcurrent)
        Me.gbModificationNeutralisationConcurrent.Controls.Add(Me.lblModificationNeutralisationConcurrent)
        Me.gbModificationNeutralisationConcurrent.Controls.Add(Me.dgvModificationNeutralisationConcurrent)
        Me.gbModificationNeutralisationConcurrent.Location = New System.Drawing.Point(460, 15)
        Me.gbModificationNeutralisationConcurrent.Name = "gbModificationNeutralisationConcurrent"
        Me.gbModificationNeutralisationConcurrent.Size = New System.Drawing.Size(436, 476)
        Me.gbModificationNeutralisationConcurrent.TabIndex = 2
        Me.gbModificationNeutralisationConcurrent.TabStop = False
        Me.gbModificationNeutralisationConcurrent.Text = "neutralisation concurrent"
        '
        'btModificationNeutralisationConcurrentExporter
        '
        Me.btModificationNeutralisationConcurrentExporter.Image = My.Resources.Resources.Enregistrer16x16
        Me.btModificationNeutralisationConcurrentExporter.Location = New System.Drawing.Point(50, 443)
        Me.btModificationNeutralisationConcurrentExporter.Name = "btModificationNeutralisationConcurrentExporter"
        Me.btModificationNeutralisationConcurrentExporter.Size = New System.Drawing.Size(32, 23)
        Me.btModificationNeutralisationConcurrentExporter.TabIndex = 7
        Me.btModificationNeutralisationConcurrentExporter.UseVisualStyleBackColor = True
        '
        'btModificationNeutralisationConcurrentImprimer
        '
        Me.btModificationNeutralisationConcurrentImprimer.Image = My.Resources.Resources.Imprimante16x16
        Me.btModificationNeutralisationConcurrentImprimer.Location = New System.Drawing.Point(12, 443)
        Me.btModificationNeutralisationConcurrentImprimer.Name = "btModificationNeutralisationConcurrentImprimer"
        Me.btModificationNeutralisationConcurrentImprimer.Size = New System.Drawing.Size(32, 23)
        Me.btModificationNeutralisationConcurrentImprimer.TabIndex = 6
        Me.btModificationNeutralisationConcurrentImprimer.UseVisualStyleBackColor = True
        '
        'btModificationNeutralisationConcurrentCopier
        '
        Me.btModificationNeutralisationConcurrentCopier.Image = My.Resources.Resources.Copier16x16
        Me.btModificationNeutralisationConcurrentCopier.Location = New System.Drawing.Point(88, 443)
        Me.btModificationNeutralisationConcurrentCopier.Name = "btModificationNeutralisationConcurrentCopier"
        Me.btModificationNeutralisationConcurrentCopier.Size = New System.Drawing.Size(32, 23)
        Me.btModificationNeutralisationConcurrentCopier.TabIndex = 8
        Me.btModificationNeutralisationConcurrentCopier.UseVisualStyleBackColor = True
        '
        'btModificationNeutralisationConcurrentSupprimer
        '
        Me.btModificationNeutralisationConcurrentSupprimer.Image = My.Resources.Resources.Supprimer16x16
        Me.btModificationNeutralisationConcurrentSupprimer.Location = New System.Drawing.Point(306, 81)
        Me.btModificationNeutralisationConcurrentSupprimer.Name = "btModificationNeutralisationConcurrentSupprimer"
        Me.btModificationNeutralisationConcurrentSupprimer.Size = New System.Drawing.Size(32, 23)
        Me.btModificationNeutralisationConcurrentSupprimer.TabIndex = 4
        Me.btModificationNeutralisationConcurrentSupprimer.UseVisualStyleBackColor = True
        '
        'numModificationNeutralisationConcurrentIndexCH
        '
        Me.numModificationNeutralisationConcurrentIndexCH.Location = New System.Drawing.Point(171, 51)
        Me.numModificationNeutralisationConcurrentIndexCH.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numModificationNeutralisationConcurrentIndexCH.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numModificationNeutralisationConcurrentIndexCH.Name = "numModificationNeutralisationConcurrentIndexCH"
        Me.numModificationNeutralisationConcurrentIndexCH.Size = New System.Drawing.Size(91, 20)
        Me.numModificationNeutralisationConcurrentIndexCH.TabIndex = 1
        Me.numModificationNeutralisationConcurrentIndexCH.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblModificationNeutralisationConcurrentIndexCH
        '
        Me.lblModificationNeutralisationConcurrentIndexCH.Location = New System.Drawing.Point(9, 53)
        Me.lblModificationNeutralisationConcurrentIndexCH.Margin = New System.Windows.Forms.Padding(3)
        Me.lblModificationNeutralisationConcurrentIndexCH.Name = "lblModificationNeutralisationConcurrentIndexCH"
        Me.lblModificationNeutralisationConcurrentIndexCH.Size = New System.Drawing.Size(156, 26)
        Me.lblModificationNeutralisationConcurrentIndexCH.TabIndex = 50
        Me.lblModificationNeutralisationConcurrentIndexCH.Tag = ""
        Me.lblModificationNeutralisationConcurrentIndexCH.Text = "ch"
        '
        'numModificationNeutralisationConcurrentTemps
        '
        Me.numModificationNeutralisationConcurrentTemps.Location = New System.Drawing.Point(171, 83)
        Me.numModificationNeutralisationConcurrentTemps.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numModificationNeutralisationConcurrentTemps.Minimum = New Decimal(New Integer() {9999, 0, 0, -2147483648})
        Me.numModificationNeutralisationConcurrentTemps.Name = "numModificationNeutralisationConcurrentTemps"
        Me.numModificationNeutralisationConcurrentTemps.Size = New System.Drawing.Size(91, 20)
        Me.numModificationNeutralisationConcurrentTemps.TabIndex = 2
        '
        'btModificationNeutralisationConcurrentEnregistrer
        '
        Me.btModificationNeutralisationConcurrentEnregistrer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btModificationNeutralisationConcurrentEnregistrer.Location = New System.Drawing.Point(331, 443)
        Me.btModificationNeutralisationConcurrentEnregistrer.Name = "btModificationNeutralisationConcurrentEnregistrer"
        Me.btModificationNeutralisationConcurrentEnregistrer.Size = New System.Drawing.Size(93, 23)
        Me.btModificationNeutralisationConcurrentEnregistrer.TabIndex = 9
        Me.btModificationNeutralisationConcurrentEnregistrer.Text = "enregistrer"
        Me.btModificationNeutralisationConcurrentEnregistrer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btModificationNeutralisationConcurrentEnregistrer.UseVisualStyleBackColor = True
        '
        'btModificationNeutralisationConcurrentAjouter
        '
        Me.btModificationNeutralisationConcurrentAjouter.Image = My.Resources.Resources.Ajouter16x16
        Me.btModificationNeutralisationConcurrentAjouter.Location = New System.Drawing.Point(268, 81)
        Me.btModificationNeutralisationConcurrentAjouter.Name = "btModificationNeutralisationConcurrentAjouter"
        Me.btModificationNeutralisationConcurrentAjouter.Size = New System.Drawing.Size(32, 23)
        Me.btModificationNeutralisationConcurrentAjouter.TabIndex = 3
        Me.btModificationNeutralisationConcurrentAjouter.UseVisualStyleBackColor = True
        '
        'lblModificationNeutralisationConcurrentTemps
        '
        Me.lblModificationNeutralisationConcurrentTemps.Location = New System.Drawing.Point(9, 85)
        Me.lblModificationNeutralisationConcurrentTemps.Margin = New System.Windows.Forms.Padding(3)
        Me.lblModificationNeutralisationConcurrentTemps.Name = "lblModificationNeutralisationConcurrentTemps"
        Me.lblModificationNeutralisationConcurrentTemps.Size = New System.Drawing.Size(156, 26)
        Me.lblModificationNeutralisationConcurrentTemps.TabIndex = 47
        Me.lblModificationNeutralisationConcurrentTemps.Text = "horaire"
        '
        'cbModificationNeutralisationConcurrent
        '
        Me.cbModificationNeutralisationConcurrent.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbModificationNeutralisationConcurrent.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbModificationNeutralisationConcurrent.FormattingEnabled = True
        Me.cbModificationNeutralisationConcurrent.Location = New System.Drawing.Point(171, 18)
        Me.cbModificationNeutralisationConcurrent.Name = "cbModificationNeutralisationConcurrent"
        Me.cbModificationNeutralisationConcurrent.Size = New System.Drawing.Size(253, 21)
        Me.cbModificationNeutralisationConcurrent.TabIndex = 0
        '
        'lblModificationNeutralisationConcurrent
        '
        Me.lblModificationNeutralisationConcurrent.Location = New System.Drawing.Point(9, 21)
        Me.lblModificationNeutralisationConcurrent.Margin = New System.Windows.Forms.Padding(3)
        Me.lblModificationNeutralisationConcurrent.Name = "lblModificationNeutralisationConcurrent"
        Me.lblModificationNeutralisationConcurrent.Size = New System.Drawing.Size(156, 26)
        Me.lblModificationNeutralisationConcurrent.TabIndex = 46
        Me.lblModificationNeutralisationConcurrent.Tag = ""
        Me.lblModificationNeutralisationConcurrent.Text = "afficher"
        '
        'dgvModificationNeutralisationConcurrent
        '
        Me.dgvModificationNeutralisationConcurrent.AllowUserToAddRows = False
        Me.dgvModificationNeutralisationConcurrent.AllowUserToResizeColumns = False
        Me.dgvModificationNeutralisationConcurrent.AllowUserToResizeRows = False
        Me.dgvModificationNeutralisationConcurrent.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvModificationNeutralisationConcurrent.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvModificationNeutralisationConcurrent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvModificationNeutralisationConcurrent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvModificationNeutralisationConcurrent.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColModificationNeutralisationConcurrentNumero, Me.ColModificationNeutralisationConcurrentCH, Me.ColModificationNeutralisationConcurrentTemps})
        Me.dgvModificationNeutralisationConcurrent.Location = New System.Drawing.Point(12, 117)
        Me.dgvModificationNeutralisationConcurrent.Name = "dgvModificationNeutralisationConcurrent"
        Me.dgvModificationNeutralisationConcurrent.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.dgvModificationNeutralisationConcurrent.Size = New System.Drawing.Size(412, 320)
        Me.dgvModificationNeutralisationConcurrent.TabIndex = 5
        '
        'ColModificationNeutralisationConcurrentNumero
        '
        Me.ColModificationNeutralisationConcurrentNumero.FillWeight = 40.0!
        Me.ColModificationNeutralisationConcurrentNumero.HeaderText = "Num"
        Me.ColModificationNeutralisationConcurrentNumero.Name = "ColModificationNeutralisationConcurrentNumero"
        Me.ColModificationNeutralisationConcurrentNumero.ReadOnly = True
        Me.ColModificationNeutralisationConcurrentNumero.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColModificationNeutralisationConcurrentCH
        '
        Me.ColModificationNeutralisationConcurrentCH.FillWeight = 40.0!
        Me.ColModificationNeutralisationConcurrentCH.HeaderText = "ch"
        Me.ColModificationNeutralisationConcurrentCH.Name = "ColModificationNeutralisationConcurrentCH"
        Me.ColModificationNeutralisationConcurrentCH.ReadOnly = True
        Me.ColModificationNeutralisationConcurrentCH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColModificationNeutralisationConcurrentTemps
        '
        Me.ColModificationNeutralisationConcurrentTemps.HeaderText = "Temps"
        Me.ColModificationNeutralisationConcurrentTemps.Name = "ColModificationNeutralisationConcurrentTemps"
        Me.ColModificationNeutralisationConcurrentTemps.ReadOnly = True
        Me.ColModificationNeutralisationConcurrentTemps.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'gbModificationsPenalite
        '
        Me.gbModificationsPenalite.Controls.Add(Me.btModificationsPenaliteExporter)
        Me.gbModificationsPenalite.Controls.Add(Me.btModificationsPenaliteImprimer)
        Me.gbModificationsPenalite.Controls.Add(Me.btModificationsPenaliteCopier)
        Me.gbModificationsPenalite.Controls.Add(Me.btModificationsPenaliteSupprimer)
        Me.gbModificationsPenalite.Controls.Add(Me.btModificationsPenaliteEnregistrer)
        Me.gbModificationsPenalite.Controls.Add(Me.mhModificationsPenaliteTempsCumule)
        Me.gbModificationsPenalite.Controls.Add(Me.btModificationsPenaliteAjouter)
        Me.gbModificationsPenalite.Controls.Add(Me.lblModificationsPenaliteTempsCumule)
        Me.gbModificationsPenalite.Controls.Add(Me.cbModificationsPenaliteConcurrent)
        Me.gbModificationsPenalite.Controls.Add(Me.lblModificationsPenaliteConcurrent)
        Me.gbModificationsPenalite.Controls.Add(Me.dgvModificationPenalite)
        Me.gbModificationsPenalite.Location = New System.Drawing.Point(6, 143)
        Me.gbModificationsPenalite.Name = "gbModificationsPenalite"
        Me.gbModificationsPenalite.Size = New System.Drawing.Size(436, 348)
        Me.gbModificationsPenalite.TabIndex = 1
        Me.gbModificationsPenalite.TabStop = False
        Me.gbModificationsPenalite.Text = "penalité"
        '
        'btModificationsPenaliteExporter
        '
        Me.btModificationsPenaliteExporter.Image = My.Resources.Resources.Enregistrer16x16
        Me.btModificationsPenaliteExporter.Location = New System.Drawing.Point(50, 315)
        Me.btModificationsPenaliteExporter.Name = "btModificationsPenaliteExporter"
        Me.btModificationsPenaliteExporter.Size = New System.Drawing.Size(32, 23)
        Me.btModificationsPenaliteExporter.TabIndex = 5
        Me.btModificationsPenaliteExporter.UseVisualStyleBackColor = True
        '
        'btModificationsPenaliteImprimer
        '
        Me.btModificationsPenaliteImprimer.Image = My.Resources.Resources.Imprimante16x16
        Me.btModificationsPenaliteImprimer.Location = New System.Drawing.Point(12, 315)
        Me.btModificationsPenaliteImprimer.Name = "btModificationsPenaliteImprimer"
        Me.btModificationsPenaliteImprimer.Size = New System.Drawing.Size(32, 23)
        Me.btModificationsPenaliteImprimer.TabIndex = 4
        Me.btModificationsPenaliteImprimer.UseVisualStyleBackColor = True
        '
        'btModificationsPenaliteCopier
        '
        Me.btModificationsPenaliteCopier.Image = My.Resources.Resources.Copier16x16
        Me.btModificationsPenaliteCopier.Location = New System.Drawing.Point(88, 315)
        Me.btModificationsPenaliteCopier.Name = "btModificationsPenaliteCopier"
        Me.btModificationsPenaliteCopier.Size = New System.Drawing.Size(32, 23)
        Me.btModificationsPenaliteCopier.TabIndex = 6
        Me.btModificationsPenaliteCopier.UseVisualStyleBackColor = True
        '
        'btModificationsPenaliteSupprimer
        '
        Me.btModificationsPenaliteSupprimer.Image = My.Resources.Resources.Supprimer16x16
        Me.btModificationsPenaliteSupprimer.Location = New System.Drawing.Point(328, 49)
        Me.btModificationsPenaliteSupprimer.Name = "btModificationsPenaliteSupprimer"
        Me.btModificationsPenaliteSupprimer.Size = New System.Drawing.Size(32, 23)
        Me.btModificationsPenaliteSupprimer.TabIndex = 3
        Me.btModificationsPenaliteSupprimer.UseVisualStyleBackColor = True
        '
        'btModificationsPenaliteEnregistrer
        '
        Me.btModificationsPenaliteEnregistrer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btModificationsPenaliteEnregistrer.Location = New System.Drawing.Point(331, 315)
        Me.btModificationsPenaliteEnregistrer.Name = "btModificationsPenaliteEnregistrer"
        Me.btModificationsPenaliteEnregistrer.Size = New System.Drawing.Size(93, 23)
        Me.btModificationsPenaliteEnregistrer.TabIndex = 7
        Me.btModificationsPenaliteEnregistrer.Text = "enregistrer"
        Me.btModificationsPenaliteEnregistrer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btModificationsPenaliteEnregistrer.UseVisualStyleBackColor = True
        '
        'mhModificationsPenaliteTempsCumule
        '
        Me.mhModificationsPenaliteTempsCumule.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.mhModificationsPenaliteTempsCumule.InterceptArrowKeys = False
        Me.mhModificationsPenaliteTempsCumule.Location = New System.Drawing.Point(171, 51)
        Me.mhModificationsPenaliteTempsCumule.Masque = Elite.MasqueHeure.FormatMasque.Heure3AvecMillieme
        Me.mhModificationsPenaliteTempsCumule.Name = "mhModificationsPenaliteTempsCumule"
        Me.mhModificationsPenaliteTempsCumule.Size = New System.Drawing.Size(113, 20)
        Me.mhModificationsPenaliteTempsCumule.TabIndex = 1
        Me.mhModificationsPenaliteTempsCumule.Text = "000 : 00 : 00 . 000"
        Me.mhModificationsPenaliteTempsCumule.Valeur = 0
        '
        'btModificationsPenaliteAjouter
        '
        Me.btModificationsPenaliteAjouter.Image = My.Resources.Resources.Ajouter16x16
        Me.btModificationsPenaliteAjouter.Location = New System.Drawing.Point(290, 49)
        Me.btModificationsPenaliteAjouter.Name = "btModificationsPenaliteAjouter"
        Me.btModificationsPenaliteAjouter.Size = New System.Drawing.Size(32, 23)
        Me.btModificationsPenaliteAjouter.TabIndex = 2
        Me.btModificationsPenaliteAjouter.UseVisualStyleBackColor = True
        '
        'lblModificationsPenaliteTempsCumule
        '
        Me.lblModificationsPenaliteTempsCumule.Location = New System.Drawing.Point(9, 53)
        Me.lblModificationsPenaliteTempsCumule.Margin = New System.Windows.Forms.Padding(3)
        Me.lblModificationsPenaliteTempsCumule.Name = "lblModificationsPenaliteTempsCumule"
        Me.lblModificationsPenaliteTempsCumule.Size = New System.Drawing.Size(156, 26)
        Me.lblModificationsPenaliteTempsCumule.TabIndex = 47
        Me.lblModificationsPenaliteTempsCumule.Text = "horaire"
        '
        'cbModificationsPenaliteConcurrent
        '
        Me.cbModificationsPenaliteConcurrent.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbModificationsPenaliteConcurrent.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbModificationsPenaliteConcurrent.FormattingEnabled = True
        Me.cbModificationsPenaliteConcurrent.Location = New System.Drawing.Point(171, 18)
        Me.cbModificationsPenaliteConcurrent.Name = "cbModificationsPenaliteConcurrent"
        Me.cbModificationsPenaliteConcurrent.Size = New System.Drawing.Size(253, 21)
        Me.cbModificationsPenaliteConcurrent.TabIndex = 0
        '
        'lblModificationsPenaliteConcurrent
        '
        Me.lblModificationsPenaliteConcurrent.Location = New System.Drawing.Point(9, 21)
        Me.lblModificationsPenaliteConcurrent.Margin = New System.Windows.Forms.Padding(3)
        Me.lblModificationsPenaliteConcurrent.Name = "lblModificationsPenaliteConcurrent"
        Me.lblModificationsPenaliteConcurrent.Size = New System.Drawing.Size(156, 26)
        Me.lblModificationsPenaliteConcurrent.TabIndex = 46
        Me.lblModificationsPenaliteConcurrent.Tag = ""
        Me.lblModificationsPenaliteConcurrent.Text = "afficher"
        '
        'dgvModificationPenalite
        '
        Me.dgvModificationPenalite.AllowUserToAddRows = False
        Me.dgvModificationPenalite.AllowUserToResizeColumns = False
        Me.dgvModificationPenalite.AllowUserToResizeRows = False
        Me.dgvModificationPenalite.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvModificationPenalite.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvModificationPenalite.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvModificationPenalite.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvModificationPenalite.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColModificationPenaliteNumero, Me.ColModificationPenaliteTempsCumule, Me.ColModificationPenaliteStatut, Me.ColModificationPenaliteCommentaire})
        Me.dgvModificationPenalite.Location = New System.Drawing.Point(12, 85)
        Me.dgvModificationPenalite.Name = "dgvModificationPenalite"
        Me.dgvModificationPenalite.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.dgvModificationPenalite.Size = New System.Drawing.Size(412, 224)
        Me.dgvModificationPenalite.TabIndex = 4
        '
        'ColModificationPenaliteNumero
        '
        Me.ColModificationPenaliteNumero.FillWeight = 40.0!
        Me.ColModificationPenaliteNumero.HeaderText = "Num"
        Me.ColModificationPenaliteNumero.Name = "ColModificationPenaliteNumero"
        Me.ColModificationPenaliteNumero.ReadOnly = True
        Me.ColModificationPenaliteNumero.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColModificationPenaliteTempsCumule
        '
        Me.ColModificationPenaliteTempsCumule.HeaderText = "Temps"
        Me.ColModificationPenaliteTempsCumule.Name = "ColModificationPenaliteTempsCumule"
        Me.ColModificationPenaliteTempsCumule.ReadOnly = True
        Me.ColModificationPenaliteTempsCumule.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColModificationPenaliteStatut
        '
        Me.ColModificationPenaliteStatut.HeaderText = "statut"
        Me.ColModificationPenaliteStatut.Name = "ColModificationPenaliteStatut"
        Me.ColModificationPenaliteStatut.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'ColModificationPenaliteCommentaire
        '
        Me.ColModificationPenaliteCommentaire.HeaderText = "commentaire"
        Me.ColModificationPenaliteCommentaire.Name = "ColModificationPenaliteCommentaire"
        Me.ColModificationPenaliteCommentaire.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'gbModificationNeutralisationCategorie
        '
        Me.gbModificationNeutralisationCategorie.Controls.Add(Me.numModificationNeutralisationCategorieTemps)
        Me.gbModificationNeutralisationCategorie.Controls.Add(Me.lblModificationNeutralisationCategorieTemps)
        Me.gbModificationNeutralisationCategorie.Controls.Add(Me.numModificationNeutralisationCategorieIndexCH)
        Me.gbModificationNeutralisationCategorie.Controls.Add(Me.cbModificationNeutralisationCategorie)
        Me.gbModificationNeutralisationCategorie.Controls.Add(Me.lblModificationNeutralisationCategorie)
        Me.gbModificationNeutralisationCategorie.Controls.Add(Me.btModificationNeutralisationCategorieEnregistrer)
        Me.gbModificationNeutralisationCategorie.Controls.Add(Me.lblModificationNeutralisationCategorieIndexCH)
        Me.gbModificationNeutralisationCategorie.Location = New System.Drawing.Point(6, 15)
        Me.gbModificationNeutralisationCategorie.Name = "gbModificationNeutralisationCategorie"
        Me.gbModificationNeutralisationCategorie.Size = New System.Drawing.Size(436, 113)
        Me.gbModificationNeutralisationCategorie.TabIndex = 0
        Me.gbModificationNeutralisationCategorie.TabStop = False
        Me.gbModificationNeutralisationCategorie.Text = "Modifier pass CH"
        '
        'numModificationNeutralisationCategorieTemps
        '
        Me.numModificationNeutralisationCategorieTemps.Location = New System.Drawing.Point(171, 83)
        Me.numModificationNeutralisationCategorieTemps.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numModificationNeutralisationCategorieTemps.Minimum = New Decimal(New Integer() {9999, 0, 0, -2147483648})
        Me.numModificationNeutralisationCategorieTemps.Name = "numModificationNeutralisationCategorieTemps"
        Me.numModificationNeutralisationCategorieTemps.Size = New System.Drawing.Size(91, 20)
        Me.numModificationNeutralisationCategorieTemps.TabIndex = 2
        '
        'lblModificationNeutralisationCategorieTemps
        '
        Me.lblModificationNeutralisationCategorieTemps.Location = New System.Drawing.Point(9, 85)
        Me.lblModificationNeutralisationCategorieTemps.Margin = New System.Windows.Forms.Padding(3)
        Me.lblModificationNeutralisationCategorieTemps.Name = "lblModificationNeutralisationCategorieTemps"
        Me.lblModificationNeutralisationCategorieTemps.Size = New System.Drawing.Size(156, 26)
        Me.lblModificationNeutralisationCategorieTemps.TabIndex = 49
        Me.lblModificationNeutralisationCategorieTemps.Text = "horaire"
        '
        'numModificationNeutralisationCategorieIndexCH
        '
        Me.numModificationNeutralisationCategorieIndexCH.Location = New System.Drawing.Point(171, 51)
        Me.numModificationNeutralisationCategorieIndexCH.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numModificationNeutralisationCategorieIndexCH.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numModificationNeutralisationCategorieIndexCH.Name = "numModificationNeutralisationCategorieIndexCH"
        Me.numModificationNeutralisationCategorieIndexCH.Size = New System.Drawing.Size(91, 20)
        Me.numModificationNeutralisationCategorieIndexCH.TabIndex = 1
        Me.numModificationNeutralisationCategorieIndexCH.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cbModificationNeutralisationCategorie
        '
        Me.cbModificationNeutralisationCategorie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModificationNeutralisationCategorie.FormattingEnabled = True
        Me.cbModificationNeutralisationCategorie.Location = New System.Drawing.Point(171, 18)
        Me.cbModificationNeutralisationCategorie.Name = "cbModificationNeutralisationCategorie"
        Me.cbModificationNeutralisationCategorie.Size = New System.Drawing.Size(253, 21)
        Me.cbModificationNeutralisationCategorie.TabIndex = 0
        '
        'lblModificationNeutralisationCategorie
        '
        Me.lblModificationNeutralisationCategorie.Location = New System.Drawing.Point(9, 21)
        Me.lblModificationNeutralisationCategorie.Margin = New System.Windows.Forms.Padding(3)
        Me.lblModificationNeutralisationCategorie.Name = "lblModificationNeutralisationCategorie"
        Me.lblModificationNeutralisationCategorie.Size = New System.Drawing.Size(156, 26)
        Me.lblModificationNeutralisationCategorie.TabIndex = 40
        Me.lblModificationNeutralisationCategorie.Tag = ""
        Me.lblModificationNeutralisationCategorie.Text = "cat"
        '
        'btModificationNeutralisationCategorieEnregistrer
        '
        Me.btModificationNeutralisationCategorieEnregistrer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btModificationNeutralisationCategorieEnregistrer.Location = New System.Drawing.Point(331, 80)
        Me.btModificationNeutralisationCategorieEnregistrer.Name = "btModificationNeutralisationCategorieEnregistrer"
        Me.btModificationNeutralisationCategorieEnregistrer.Size = New System.Drawing.Size(93, 23)
        Me.btModificationNeutralisationCategorieEnregistrer.TabIndex = 3
        Me.btModificationNeutralisationCategorieEnregistrer.Text = "enregistrer"
        Me.btModificationNeutralisationCategorieEnregistrer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btModificationNeutralisationCategorieEnregistrer.UseVisualStyleBackColor = True
        '
        'lblModificationNeutralisationCategorieIndexCH
        '
        Me.lblModificationNeutralisationCategorieIndexCH.Location = New System.Drawing.Point(9, 53)
        Me.lblModificationNeutralisationCategorieIndexCH.Margin = New System.Windows.Forms.Padding(3)
        Me.lblModificationNeutralisationCategorieIndexCH.Name = "lblModificationNeutralisationCategorieIndexCH"
        Me.lblModificationNeutralisationCategorieIndexCH.Size = New System.Drawing.Size(156, 26)
        Me.lblModificationNeutralisationCategorieIndexCH.TabIndex = 40
        Me.lblModificationNeutralisationCategorieIndexCH.Tag = ""
        Me.lblModificationNeutralisationCategorieIndexCH.Text = "ch"
        '
        'tpAnomalies
        '
        Me.tpAnomalies.Controls.Add(Me.gbAnomaliesConcurrent)
        Me.tpAnomalies.Location = New System.Drawing.Point(4, 22)
        Me.tpAnomalies.Name = "tpAnomalies"
        Me.tpAnomalies.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAnomalies.Size = New System.Drawing.Size(911, 508)
        Me.tpAnomalies.TabIndex = 4
        Me.tpAnomalies.Text = "anomalie"
        Me.tpAnomalies.UseVisualStyleBackColor = True
        '
        'gbAnomaliesConcurrent
        '
        Me.gbAnomaliesConcurrent.Controls.Add(Me.btAnomaliesExporter)
        Me.gbAnomaliesConcurrent.Controls.Add(Me.btAnomaliesImprimer)
        Me.gbAnomaliesConcurrent.Controls.Add(Me.btAnomaliesAfficher)
        Me.gbAnomaliesConcurrent.Controls.Add(Me.btAnomaliesCopier)
        Me.gbAnomaliesConcurrent.Controls.Add(Me.cbAnomaliesAfficher)
        Me.gbAnomaliesConcurrent.Controls.Add(Me.dgvAnomaliesDepartConcurrent)
        Me.gbAnomaliesConcurrent.Controls.Add(Me.dgvAnomaliesConcurrent)
        Me.gbAnomaliesConcurrent.Location = New System.Drawing.Point(6, 15)
        Me.gbAnomaliesConcurrent.Name = "gbAnomaliesConcurrent"
        Me.gbAnomaliesConcurrent.Size = New System.Drawing.Size(890, 479)
        Me.gbAnomaliesConcurrent.TabIndex = 0
        Me.gbAnomaliesConcurrent.TabStop = False
        Me.gbAnomaliesConcurrent.Text = "liste des anomalie"
        '
        'btAnomaliesExporter
        '
        Me.btAnomaliesExporter.Enabled = False
        Me.btAnomaliesExporter.Image = My.Resources.Resources.Enregistrer16x16
        Me.btAnomaliesExporter.Location = New System.Drawing.Point(808, 19)
        Me.btAnomaliesExporter.Name = "btAnomaliesExporter"
        Me.btAnomaliesExporter.Size = New System.Drawing.Size(32, 23)
        Me.btAnomaliesExporter.TabIndex = 4
        Me.btAnomaliesExporter.UseVisualStyleBackColor = True
        '
        'btAnomaliesImprimer
        '
        Me.btAnomaliesImprimer.Enabled = False
        Me.btAnomaliesImprimer.Image = My.Resources.Resources.Imprimante16x16
        Me.btAnomaliesImprimer.Location = New System.Drawing.Point(770, 19)
        Me.btAnomaliesImprimer.Name = "btAnomaliesImprimer"
        Me.btAnomaliesImprimer.Size = New System.Drawing.Size(32, 23)
        Me.btAnomaliesImprimer.TabIndex = 3
        Me.btAnomaliesImprimer.UseVisualStyleBackColor = True
        '
        'btAnomaliesAfficher
        '
        Me.btAnomaliesAfficher.Enabled = False
        Me.btAnomaliesAfficher.Image = My.Resources.Resources.Afficher16x16
        Me.btAnomaliesAfficher.Location = New System.Drawing.Point(732, 19)
        Me.btAnomaliesAfficher.Name = "btAnomaliesAfficher"
        Me.btAnomaliesAfficher.Size = New System.Drawing.Size(32, 23)
        Me.btAnomaliesAfficher.TabIndex = 2
        Me.btAnomaliesAfficher.UseVisualStyleBackColor = True
        '
        'btAnomaliesCopier
        '
        Me.btAnomaliesCopier.Enabled = False
        Me.btAnomaliesCopier.Image = My.Resources.Resources.Copier16x16
        Me.btAnomaliesCopier.Location = New System.Drawing.Point(846, 19)
        Me.btAnomaliesCopier.Name = "btAnomaliesCopier"
        Me.btAnomaliesCopier.Size = New System.Drawing.Size(32, 23)
        Me.btAnomaliesCopier.TabIndex = 5
        Me.btAnomaliesCopier.UseVisualStyleBackColor = True
        '
        'cbAnomaliesAfficher
        '
        Me.cbAnomaliesAfficher.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAnomaliesAfficher.FormattingEnabled = True
        Me.cbAnomaliesAfficher.Location = New System.Drawing.Point(12, 20)
        Me.cbAnomaliesAfficher.Name = "cbAnomaliesAfficher"
        Me.cbAnomaliesAfficher.Size = New System.Drawing.Size(692, 21)
        Me.cbAnomaliesAfficher.TabIndex = 0
        '
        'dgvAnomaliesDepartConcurrent
        '
        Me.dgvAnomaliesDepartConcurrent.AllowUserToAddRows = False
        Me.dgvAnomaliesDepartConcurrent.AllowUserToDeleteRows = False
        Me.dgvAnomaliesDepartConcurrent.AllowUserToResizeColumns = False
        Me.dgvAnomaliesDepartConcurrent.AllowUserToResizeRows = False
        Me.dgvAnomaliesDepartConcurrent.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvAnomaliesDepartConcurrent.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvAnomaliesDepartConcurrent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvAnomaliesDepartConcurrent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAnomaliesDepartConcurrent.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColAnomaliesDepartNumero, Me.ColAnomaliesDepartNom, Me.ColAnomaliesDepartCategorie, Me.ColAnomaliesDepartCH, Me.ColAnomaliesDepartHeure, Me.ColAnomaliesDepartVerifier})
        Me.dgvAnomaliesDepartConcurrent.Location = New System.Drawing.Point(12, 48)
        Me.dgvAnomaliesDepartConcurrent.MultiSelect = False
        Me.dgvAnomaliesDepartConcurrent.Name = "dgvAnomaliesDepartConcurrent"
        Me.dgvAnomaliesDepartConcurrent.RowHeadersVisible = False
        Me.dgvAnomaliesDepartConcurrent.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAnomaliesDepartConcurrent.Size = New System.Drawing.Size(866, 420)
        Me.dgvAnomaliesDepartConcurrent.TabIndex = 6
        Me.dgvAnomaliesDepartConcurrent.Visible = False
        '
        'ColAnomaliesDepartNumero
        '
        Me.ColAnomaliesDepartNumero.FillWeight = 50.0!
        Me.ColAnomaliesDepartNumero.HeaderText = "numero"
        Me.ColAnomaliesDepartNumero.Name = "ColAnomaliesDepartNumero"
        Me.ColAnomaliesDepartNumero.ReadOnly = True
        Me.ColAnomaliesDepartNumero.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColAnomaliesDepartNom
        '
        Me.ColAnomaliesDepartNom.FillWeight = 150.0!
        Me.ColAnomaliesDepartNom.HeaderText = "nom"
        Me.ColAnomaliesDepartNom.Name = "ColAnomaliesDepartNom"
        Me.ColAnomaliesDepartNom.ReadOnly = True
        Me.ColAnomaliesDepartNom.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColAnomaliesDepartCategorie
        '
        Me.ColAnomaliesDepartCategorie.HeaderText = "categorie"
        Me.ColAnomaliesDepartCategorie.Name = "ColAnomaliesDepartCategorie"
        Me.ColAnomaliesDepartCategorie.ReadOnly = True
        Me.ColAnomaliesDepartCategorie.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColAnomaliesDepartCH
        '
        Me.ColAnomaliesDepartCH.FillWeight = 50.0!
        Me.ColAnomaliesDepartCH.HeaderText = "ch"
        Me.ColAnomaliesDepartCH.Name = "ColAnomaliesDepartCH"
        Me.ColAnomaliesDepartCH.ReadOnly = True
        Me.ColAnomaliesDepartCH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColAnomaliesDepartHeure
        '
        Me.ColAnomaliesDepartHeure.HeaderText = "heure"
        Me.ColAnomaliesDepartHeure.Name = "ColAnomaliesDepartHeure"
        Me.ColAnomaliesDepartHeure.ReadOnly = True
        Me.ColAnomaliesDepartHeure.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColAnomaliesDepartVerifier
        '
        Me.ColAnomaliesDepartVerifier.FillWeight = 60.0!
        Me.ColAnomaliesDepartVerifier.HeaderText = "verifier"
        Me.ColAnomaliesDepartVerifier.Name = "ColAnomaliesDepartVerifier"
        '
        'dgvAnomaliesConcurrent
        '
        Me.dgvAnomaliesConcurrent.AllowUserToAddRows = False
        Me.dgvAnomaliesConcurrent.AllowUserToDeleteRows = False
        Me.dgvAnomaliesConcurrent.AllowUserToResizeColumns = False
        Me.dgvAnomaliesConcurrent.AllowUserToResizeRows = False
        Me.dgvAnomaliesConcurrent.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvAnomaliesConcurrent.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvAnomaliesConcurrent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvAnomaliesConcurrent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAnomaliesConcurrent.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColAnomaliesNumero, Me.ColAnomaliesNom, Me.ColAnomaliesCategorie, Me.ColAnomaliesNbCHFait, Me.ColAnomaliesNbCHAFaire, Me.ColAnomaliesSpecialesFaites, Me.ColAnomaliesSpecialesAFaire, Me.ColAnomaliesPenalite, Me.ColAnomaliesStatut, Me.ColAnomaliesVerifier})
        Me.dgvAnomaliesConcurrent.Enabled = False
        Me.dgvAnomaliesConcurrent.Location = New System.Drawing.Point(12, 48)
        Me.dgvAnomaliesConcurrent.MultiSelect = False
        Me.dgvAnomaliesConcurrent.Name = "dgvAnomaliesConcurrent"
        Me.dgvAnomaliesConcurrent.RowHeadersVisible = False
        Me.dgvAnomaliesConcurrent.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAnomaliesConcurrent.Size = New System.Drawing.Size(866, 420)
        Me.dgvAnomaliesConcurrent.TabIndex = 1
        '
        'ColAnomaliesNumero
        '
        Me.ColAnomaliesNumero.FillWeight = 30.0!
        Me.ColAnomaliesNumero.HeaderText = "numero"
        Me.ColAnomaliesNumero.Name = "ColAnomaliesNumero"
        Me.ColAnomaliesNumero.ReadOnly = True
        Me.ColAnomaliesNumero.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColAnomaliesNom
        '
        Me.ColAnomaliesNom.FillWeight = 120.0!
        Me.ColAnomaliesNom.HeaderText = "nom"
        Me.ColAnomaliesNom.Name = "ColAnomaliesNom"
        Me.ColAnomaliesNom.ReadOnly = True
        Me.ColAnomaliesNom.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColAnomaliesCategorie
        '
        Me.ColAnomaliesCategorie.HeaderText = "categorie"
        Me.ColAnomaliesCategorie.Name = "ColAnomaliesCategorie"
        Me.ColAnomaliesCategorie.ReadOnly = True
        Me.ColAnomaliesCategorie.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColAnomaliesNbCHFait
        '
        Me.ColAnomaliesNbCHFait.FillWeight = 60.0!
        Me.ColAnomaliesNbCHFait.HeaderText = "nb ch fait"
        Me.ColAnomaliesNbCHFait.Name = "ColAnomaliesNbCHFait"
        Me.ColAnomaliesNbCHFait.ReadOnly = True
        Me.ColAnomaliesNbCHFait.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColAnomaliesNbCHAFaire
        '
        Me.ColAnomaliesNbCHAFaire.FillWeight = 60.0!
        Me.ColAnomaliesNbCHAFaire.HeaderText = "nb ch a faire"
        Me.ColAnomaliesNbCHAFaire.Name = "ColAnomaliesNbCHAFaire"
        Me.ColAnomaliesNbCHAFaire.ReadOnly = True
        Me.ColAnomaliesNbCHAFaire.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColAnomaliesSpecialesFaites
        '
        Me.ColAnomaliesSpecialesFaites.FillWeight = 60.0!
        Me.ColAnomaliesSpecialesFaites.HeaderText = "speciale faites"
        Me.ColAnomaliesSpecialesFaites.Name = "ColAnomaliesSpecialesFaites"
        Me.ColAnomaliesSpecialesFaites.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColAnomaliesSpecialesAFaire
        '
        Me.ColAnomaliesSpecialesAFaire.FillWeight = 60.0!
        Me.ColAnomaliesSpecialesAFaire.HeaderText = "speciale a faire"
        Me.ColAnomaliesSpecialesAFaire.Name = "ColAnomaliesSpecialesAFaire"
        Me.ColAnomaliesSpecialesAFaire.ReadOnly = True
        Me.ColAnomaliesSpecialesAFaire.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColAnomaliesPenalite
        '
        Me.ColAnomaliesPenalite.FillWeight = 80.0!
        Me.ColAnomaliesPenalite.HeaderText = "penalite"
        Me.ColAnomaliesPenalite.Name = "ColAnomaliesPenalite"
        Me.ColAnomaliesPenalite.ReadOnly = True
        Me.ColAnomaliesPenalite.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColAnomaliesStatut
        '
        Me.ColAnomaliesStatut.FillWeight = 80.0!
        Me.ColAnomaliesStatut.HeaderText = "statut"
        Me.ColAnomaliesStatut.Name = "ColAnomaliesStatut"
        Me.ColAnomaliesStatut.ReadOnly = True
        Me.ColAnomaliesStatut.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColAnomaliesVerifier
        '
        Me.ColAnomaliesVerifier.FillWeight = 60.0!
        Me.ColAnomaliesVerifier.HeaderText = "verifier"
        Me.ColAnomaliesVerifier.Name = "ColAnomaliesVerifier"
        '
        'tpPassages
        '
        Me.tpPassages.Controls.Add(Me.gbPassagesListePassage)
        Me.tpPassages.Location = New System.Drawing.Point(4, 22)
        Me.tpPassages.Name = "tpPassages"
        Me.tpPassages.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPassages.Size = New System.Drawing.Size(911, 508)
        Me.tpPassages.TabIndex = 1
        Me.tpPassages.Text = "passage"
        Me.tpPassages.UseVisualStyleBackColor = True
        '
        'gbPassagesListePassage
        '
        Me.gbPassagesListePassage.Controls.Add(Me.btPassageAjouter)
        Me.gbPassagesListePassage.Controls.Add(Me.btPassageSupprimer)
        Me.gbPassagesListePassage.Controls.Add(Me.lblPassagesTotalPenalite)
        Me.gbPassagesListePassage.Controls.Add(Me.btPassagesSauvegarderNeutralisation)
        Me.gbPassagesListePassage.Controls.Add(Me.lblPassagesCategorie)
        Me.gbPassagesListePassage.Controls.Add(Me.btPassagesExporter)
        Me.gbPassagesListePassage.Controls.Add(Me.btPassagesImprimer)
        Me.gbPassagesListePassage.Controls.Add(Me.btPassagesCopier)
        Me.gbPassagesListePassage.Controls.Add(Me.dgvPassagesListePassage)
        Me.gbPassagesListePassage.Controls.Add(Me.lblPassagesAfficher)
        Me.gbPassagesListePassage.Controls.Add(Me.cbPassagesConcurrent)
        Me.gbPassagesListePassage.Location = New System.Drawing.Point(6, 15)
        Me.gbPassagesListePassage.Name = "gbPassagesListePassage"
        Me.gbPassagesListePassage.Size = New System.Drawing.Size(890, 479)
        Me.gbPassagesListePassage.TabIndex = 0
        Me.gbPassagesListePassage.TabStop = False
        Me.gbPassagesListePassage.Text = "liste passage"
        '
        'btPassageAjouter
        '
        Me.btPassageAjouter.Enabled = False
        Me.btPassageAjouter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btPassageAjouter.Location = New System.Drawing.Point(12, 446)
        Me.btPassageAjouter.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.btPassageAjouter.Name = "btPassageAjouter"
        Me.btPassageAjouter.Size = New System.Drawing.Size(93, 23)
        Me.btPassageAjouter.TabIndex = 37
        Me.btPassageAjouter.Text = "sauvegarder"
        Me.btPassageAjouter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btPassageAjouter.UseVisualStyleBackColor = True
        '
        'btPassageSupprimer
        '
        Me.btPassageSupprimer.Enabled = False
        Me.btPassageSupprimer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btPassageSupprimer.Location = New System.Drawing.Point(114, 446)
        Me.btPassageSupprimer.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.btPassageSupprimer.Name = "btPassageSupprimer"
        Me.btPassageSupprimer.Size = New System.Drawing.Size(93, 23)
        Me.btPassageSupprimer.TabIndex = 36
        Me.btPassageSupprimer.Text = "sauvegarder"
        Me.btPassageSupprimer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btPassageSupprimer.UseVisualStyleBackColor = True
        '
        'lblPassagesTotalPenalite
        '
        Me.lblPassagesTotalPenalite.ForeColor = System.Drawing.Color.Red
        Me.lblPassagesTotalPenalite.Location = New System.Drawing.Point(315, 451)
        Me.lblPassagesTotalPenalite.Name = "lblPassagesTotalPenalite"
        Me.lblPassagesTotalPenalite.Size = New System.Drawing.Size(563, 13)
        Me.lblPassagesTotalPenalite.TabIndex = 32
        Me.lblPassagesTotalPenalite.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btPassagesSauvegarderNeutralisation
        '
        Me.btPassagesSauvegarderNeutralisation.Enabled = False
        Me.btPassagesSauvegarderNeutralisation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btPassagesSauvegarderNeutralisation.Location = New System.Drawing.Point(216, 446)
        Me.btPassagesSauvegarderNeutralisation.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.btPassagesSauvegarderNeutralisation.Name = "btPassagesSauvegarderNeutralisation"
        Me.btPassagesSauvegarderNeutralisation.Size = New System.Drawing.Size(93, 23)
        Me.btPassagesSauvegarderNeutralisation.TabIndex = 5
        Me.btPassagesSauvegarderNeutralisation.Text = "sauvegarder"
        Me.btPassagesSauvegarderNeutralisation.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btPassagesSauvegarderNeutralisation.UseVisualStyleBackColor = True
        Me.btPassagesSauvegarderNeutralisation.Visible = False
        '
        'lblPassagesCategorie
        '
        Me.lblPassagesCategorie.AutoSize = True
        Me.lblPassagesCategorie.Location = New System.Drawing.Point(438, 21)
        Me.lblPassagesCategorie.Name = "lblPassagesCategorie"
        Me.lblPassagesCategorie.Size = New System.Drawing.Size(0, 13)
        Me.lblPassagesCategorie.TabIndex = 33
        '
        'btPassagesExporter
        '
        Me.btPassagesExporter.Enabled = False
        Me.btPassagesExporter.Image = My.Resources.Resources.Enregistrer16x16
        Me.btPassagesExporter.Location = New System.Drawing.Point(808, 19)
        Me.btPassagesExporter.Name = "btPassagesExporter"
        Me.btPassagesExporter.Size = New System.Drawing.Size(32, 23)
        Me.btPassagesExporter.TabIndex = 3
        Me.btPassagesExporter.UseVisualStyleBackColor = True
        '
        'btPassagesImprimer
        '
        Me.btPassagesImprimer.Enabled = False
        Me.btPassagesImprimer.Image = My.Resources.Resources.Imprimante16x16
        Me.btPassagesImprimer.Location = New System.Drawing.Point(770, 19)
        Me.btPassagesImprimer.Name = "btPassagesImprimer"
        Me.btPassagesImprimer.Size = New System.Drawing.Size(32, 23)
        Me.btPassagesImprimer.TabIndex = 2
        Me.btPassagesImprimer.UseVisualStyleBackColor = True
        '
        'btPassagesCopier
        '
        Me.btPassagesCopier.Enabled = False
        Me.btPassagesCopier.Image = My.Resources.Resources.Copier16x16
        Me.btPassagesCopier.Location = New System.Drawing.Point(846, 19)
        Me.btPassagesCopier.Name = "btPassagesCopier"
        Me.btPassagesCopier.Size = New System.Drawing.Size(32, 23)
        Me.btPassagesCopier.TabIndex = 4
        Me.btPassagesCopier.UseVisualStyleBackColor = True
        '
        'dgvPassagesListePassage
        '
        Me.dgvPassagesListePassage.AllowUserToAddRows = False
        Me.dgvPassagesListePassage.AllowUserToDeleteRows = False
        Me.dgvPassagesListePassage.AllowUserToResizeColumns = False
        Me.dgvPassagesListePassage.AllowUserToResizeRows = False
        Me.dgvPassagesListePassage.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvPassagesListePassage.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvPassagesListePassage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvPassagesListePassage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPassagesListePassage.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColPassagesCH, Me.ColPassagesCHAPointer, Me.ColPassagesCHPointe, Me.ColPassagesTempsCH, Me.ColPassagesHeureDepart, Me.ColPassagesHeureTheorique, Me.ColPassagesHeureIdeale, Me.ColPassagesHeureReelle, Me.ColPassagesPenaliteCH, Me.ColPassagesNeutralisationCH, Me.ColPassagesId})
        Me.dgvPassagesListePassage.Location = New System.Drawing.Point(12, 48)
        Me.dgvPassagesListePassage.MultiSelect = False
        Me.dgvPassagesListePassage.Name = "dgvPassagesListePassage"
        Me.dgvPassagesListePassage.ReadOnly = True
        Me.dgvPassagesListePassage.RowHeadersVisible = False
        Me.dgvPassagesListePassage.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPassagesListePassage.Size = New System.Drawing.Size(866, 392)
        Me.dgvPassagesListePassage.TabIndex = 1
        '
        'ColPassagesCH
        '
        Me.ColPassagesCH.FillWeight = 30.0!
        Me.ColPassagesCH.HeaderText = "ch"
        Me.ColPassagesCH.Name = "ColPassagesCH"
        Me.ColPassagesCH.ReadOnly = True
        '
        'ColPassagesCHAPointer
        '
        Me.ColPassagesCHAPointer.FillWeight = 40.0!
        Me.ColPassagesCHAPointer.HeaderText = "CH à faire"
        Me.ColPassagesCHAPointer.Name = "ColPassagesCHAPointer"
        Me.ColPassagesCHAPointer.ReadOnly = True
        Me.ColPassagesCHAPointer.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColPassagesCHPointe
        '
        Me.ColPassagesCHPointe.FillWeight = 40.0!
        Me.ColPassagesCHPointe.HeaderText = "CH pointé"
        Me.ColPassagesCHPointe.Name = "ColPassagesCHPointe"
        Me.ColPassagesCHPointe.ReadOnly = True
        Me.ColPassagesCHPointe.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColPassagesTempsCH
        '
        Me.ColPassagesTempsCH.FillWeight = 60.0!
        Me.ColPassagesTempsCH.HeaderText = "temps ch"
        Me.ColPassagesTempsCH.Name = "ColPassagesTempsCH"
        Me.ColPassagesTempsCH.ReadOnly = True
        Me.ColPassagesTempsCH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColPassagesHeureDepart
        '
        Me.ColPassagesHeureDepart.HeaderText = "heure depart"
        Me.ColPassagesHeureDepart.Name = "ColPassagesHeureDepart"
        Me.ColPassagesHeureDepart.ReadOnly = True
        Me.ColPassagesHeureDepart.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColPassagesHeureTheorique
        '
        Me.ColPassagesHeureTheorique.HeaderText = "heure théorique"
        Me.ColPassagesHeureTheorique.Name = "ColPassagesHeureTheorique"
        Me.ColPassagesHeureTheorique.ReadOnly = True
        Me.ColPassagesHeureTheorique.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColPassagesHeureIdeale
        '
        Me.ColPassagesHeureIdeale.HeaderText = "heure idéale"
        Me.ColPassagesHeureIdeale.Name = "ColPassagesHeureIdeale"
        Me.ColPassagesHeureIdeale.ReadOnly = True
        Me.ColPassagesHeureIdeale.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColPassagesHeureReelle
        '
        Me.ColPassagesHeureReelle.HeaderText = "heure reelle"
        Me.ColPassagesHeureReelle.Name = "ColPassagesHeureReelle"
        Me.ColPassagesHeureReelle.ReadOnly = True
        Me.ColPassagesHeureReelle.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColPassagesPenaliteCH
        '
        Me.ColPassagesPenaliteCH.FillWeight = 50.0!
        Me.ColPassagesPenaliteCH.HeaderText = "penalite ch"
        Me.ColPassagesPenaliteCH.Name = "ColPassagesPenaliteCH"
        Me.ColPassagesPenaliteCH.ReadOnly = True
        Me.ColPassagesPenaliteCH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColPassagesNeutralisationCH
        '
        Me.ColPassagesNeutralisationCH.FillWeight = 60.0!
        Me.ColPassagesNeutralisationCH.HeaderText = "temps neutralise"
        Me.ColPassagesNeutralisationCH.Name = "ColPassagesNeutralisationCH"
        Me.ColPassagesNeutralisationCH.ReadOnly = True
        Me.ColPassagesNeutralisationCH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColPassagesId
        '
        Me.ColPassagesId.FillWeight = 30.0!
        Me.ColPassagesId.HeaderText = "id"
        Me.ColPassagesId.Name = "ColPassagesId"
        Me.ColPassagesId.ReadOnly = True
        Me.ColPassagesId.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'lblPassagesAfficher
        '
        Me.lblPassagesAfficher.Location = New System.Drawing.Point(9, 21)
        Me.lblPassagesAfficher.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPassagesAfficher.Name = "lblPassagesAfficher"
        Me.lblPassagesAfficher.Size = New System.Drawing.Size(156, 26)
        Me.lblPassagesAfficher.TabIndex = 23
        Me.lblPassagesAfficher.Tag = ""
        Me.lblPassagesAfficher.Text = "afficher"
        '
        'cbPassagesConcurrent
        '
        Me.cbPassagesConcurrent.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbPassagesConcurrent.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbPassagesConcurrent.FormattingEnabled = True
        Me.cbPassagesConcurrent.Location = New System.Drawing.Point(171, 18)
        Me.cbPassagesConcurrent.Name = "cbPassagesConcurrent"
        Me.cbPassagesConcurrent.Size = New System.Drawing.Size(253, 21)
        Me.cbPassagesConcurrent.TabIndex = 0
        '
        'tpClassement
        '
        Me.tpClassement.Controls.Add(Me.gbTraitementClassement)
        Me.tpClassement.Location = New System.Drawing.Point(4, 22)
        Me.tpClassement.Name = "tpClassement"
        Me.tpClassement.Padding = New System.Windows.Forms.Padding(3)
        Me.tpClassement.Size = New System.Drawing.Size(911, 508)
        Me.tpClassement.TabIndex = 6
        Me.tpClassement.Text = "classement"
        Me.tpClassement.UseVisualStyleBackColor = True
        '
        'gbTraitementClassement
        '
        Me.gbTraitementClassement.Controls.Add(Me.chkClassementCopierConcurrentSansPassage)
        Me.gbTraitementClassement.Controls.Add(Me.btTraitementCalculerClassement)
        Me.gbTraitementClassement.Controls.Add(Me.lblTraitementPrecisionTemps)
        Me.gbTraitementClassement.Controls.Add(Me.cbTraitementPrecisionTemps)
        Me.gbTraitementClassement.Controls.Add(Me.lblTraitementCalculerClassement)
        Me.gbTraitementClassement.Location = New System.Drawing.Point(6, 15)
        Me.gbTraitementClassement.Name = "gbTraitementClassement"
        Me.gbTraitementClassement.Size = New System.Drawing.Size(436, 141)
        Me.gbTraitementClassement.TabIndex = 0
        Me.gbTraitementClassement.TabStop = False
        Me.gbTraitementClassement.Text = "GroupBox1"
        '
        'chkClassementCopierConcurrentSansPassage
        '
        Me.chkClassementCopierConcurrentSansPassage.AutoSize = True
        Me.chkClassementCopierConcurrentSansPassage.Location = New System.Drawing.Point(12, 53)
        Me.chkClassementCopierConcurrentSansPassage.Name = "chkClassementCopierConcurrentSansPassage"
        Me.chkClassementCopierConcurrentSansPassage.Size = New System.Drawing.Size(81, 17)
        Me.chkClassementCopierConcurrentSansPassage.TabIndex = 22
        Me.chkClassementCopierConcurrentSansPassage.Text = "CheckBox1"
        Me.chkClassementCopierConcurrentSansPassage.UseVisualStyleBackColor = True
        '
        'btTraitementCalculerClassement
        '
        Me.btTraitementCalculerClassement.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTraitementCalculerClassement.Location = New System.Drawing.Point(331, 87)
        Me.btTraitementCalculerClassement.Name = "btTraitementCalculerClassement"
        Me.btTraitementCalculerClassement.Size = New System.Drawing.Size(93, 23)
        Me.btTraitementCalculerClassement.TabIndex = 1
        Me.btTraitementCalculerClassement.Text = "calculer"
        Me.btTraitementCalculerClassement.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btTraitementCalculerClassement.UseVisualStyleBackColor = True
        '
        'lblTraitementPrecisionTemps
        '
        Me.lblTraitementPrecisionTemps.Location = New System.Drawing.Point(9, 21)
        Me.lblTraitementPrecisionTemps.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTraitementPrecisionTemps.Name = "lblTraitementPrecisionTemps"
        Me.lblTraitementPrecisionTemps.Size = New System.Drawing.Size(313, 26)
        Me.lblTraitementPrecisionTemps.TabIndex = 21
        Me.lblTraitementPrecisionTemps.Text = "Précision des temps affichage"
        '
        'cbTraitementPrecisionTemps
        '
        Me.cbTraitementPrecisionTemps.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTraitementPrecisionTemps.FormattingEnabled = True
        Me.cbTraitementPrecisionTemps.Location = New System.Drawing.Point(331, 18)
        Me.cbTraitementPrecisionTemps.Name = "cbTraitementPrecisionTemps"
        Me.cbTraitementPrecisionTemps.Size = New System.Drawing.Size(93, 21)
        Me.cbTraitementPrecisionTemps.TabIndex = 0
        '
        'lblTraitementCalculerClassement
        '
        Me.lblTraitementCalculerClassement.Location = New System.Drawing.Point(9, 92)
        Me.lblTraitementCalculerClassement.Name = "lblTraitementCalculerClassement"
        Me.lblTraitementCalculerClassement.Size = New System.Drawing.Size(313, 26)
        Me.lblTraitementCalculerClassement.TabIndex = 3
        Me.lblTraitementCalculerClassement.Text = "Label1"
        '
        'pbProgression
        '
        Me.pbProgression.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbProgression.Location = New System.Drawing.Point(12, 624)
        Me.pbProgression.Name = "pbProgression"
        Me.pbProgression.Size = New System.Drawing.Size(272, 16)
        Me.pbProgression.TabIndex = 34
        Me.pbProgression.Visible = False
        '
        'flpBtEnregistrer
        '
        Me.flpBtEnregistrer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.flpBtEnregistrer.AutoSize = True
        Me.flpBtEnregistrer.Controls.Add(Me.btAppliquer)
        Me.flpBtEnregistrer.Controls.Add(Me.btAnnuler)
        Me.flpBtEnregistrer.Controls.Add(Me.btOK)
        Me.flpBtEnregistrer.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flpBtEnregistrer.Location = New System.Drawing.Point(289, 618)
        Me.flpBtEnregistrer.Name = "flpBtEnregistrer"
        Me.flpBtEnregistrer.Size = New System.Drawing.Size(639, 29)
        Me.flpBtEnregistrer.TabIndex = 1
        '
        'btAppliquer
        '
        Me.btAppliquer.AutoSize = True
        Me.btAppliquer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAppliquer.Location = New System.Drawing.Point(546, 3)
        Me.btAppliquer.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btAppliquer.Name = "btAppliquer"
        Me.btAppliquer.Size = New System.Drawing.Size(93, 23)
        Me.btAppliquer.TabIndex = 2
        Me.btAppliquer.Text = "Nouveau"
        Me.btAppliquer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btAppliquer.UseVisualStyleBackColor = True
        '
        'btAnnuler
        '
        Me.btAnnuler.AutoSize = True
        Me.btAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAnnuler.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAnnuler.Location = New System.Drawing.Point(447, 3)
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
        Me.btOK.Location = New System.Drawing.Point(348, 3)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(93, 23)
        Me.btOK.TabIndex = 0
        Me.btOK.Text = "Nouveau"
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btOK.UseVisualStyleBackColor = True
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.Multiselect = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.lblTitre)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(938, 60)
        Me.Panel1.TabIndex = 28
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.ApplicationTemps48x48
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
        'bwImport
        '
        Me.bwImport.WorkerReportsProgress = True
        '
        'bwClassement
        '
        Me.bwClassement.WorkerReportsProgress = True
        '
        'PrintDialog
        '
        Me.PrintDialog.Document = Me.PrintDocument
        Me.PrintDialog.ShowHelp = True
        Me.PrintDialog.UseEXDialog = True
        '
        'bwGenererSpecialeCH
        '
        Me.bwGenererSpecialeCH.WorkerReportsProgress = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 60000
        '
        'FormControleHoraire
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(938, 651)
        Me.Controls.Add(Me.pbProgression)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.flpBtEnregistrer)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormControleHoraire"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormGestionCH"
        Me.TabControl1.ResumeLayout(False)
        Me.tpConfiguration.ResumeLayout(False)
        Me.tpConfiguration.PerformLayout()
        Me.gbConfigurationSelectionCourse.ResumeLayout(False)
        Me.gbConfigurationStatutConcurrent.ResumeLayout(False)
        Me.gbConfigurationStatutConcurrent.PerformLayout()
        CType(Me.numConfigurationTempsMaxCH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbConfigurationSelectionCategorie.ResumeLayout(False)
        Me.gbConfigurationListeCH.ResumeLayout(False)
        CType(Me.dgvConfigurationListeCH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTraitement.ResumeLayout(False)
        Me.gbTraitementDecodeurCH.ResumeLayout(False)
        Me.gbTraitementPassageManuel.ResumeLayout(False)
        CType(Me.numTraitementPassageManuelCHReel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTraitementPassageManuel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbTraitementCH.ResumeLayout(False)
        Me.gbTraitementCH.PerformLayout()
        Me.tpModification.ResumeLayout(False)
        Me.gbModificationNeutralisationConcurrent.ResumeLayout(False)
        CType(Me.numModificationNeutralisationConcurrentIndexCH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numModificationNeutralisationConcurrentTemps, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvModificationNeutralisationConcurrent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbModificationsPenalite.ResumeLayout(False)
        CType(Me.dgvModificationPenalite, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbModificationNeutralisationCategorie.ResumeLayout(False)
        CType(Me.numModificationNeutralisationCategorieTemps, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numModificationNeutralisationCategorieIndexCH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAnomalies.ResumeLayout(False)
        Me.gbAnomaliesConcurrent.ResumeLayout(False)
        CType(Me.dgvAnomaliesDepartConcurrent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvAnomaliesConcurrent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPassages.ResumeLayout(False)
        Me.gbPassagesListePassage.ResumeLayout(False)
        Me.gbPassagesListePassage.PerformLayout()
        CType(Me.dgvPassagesListePassage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpClassement.ResumeLayout(False)
        Me.gbTraitementClassement.ResumeLayout(False)
        Me.gbTraitementClassement.PerformLayout()
        Me.flpBtEnregistrer.ResumeLayout(False)
        Me.flpBtEnregistrer.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
