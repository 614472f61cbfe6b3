Partial Class FormTriathlon
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tpPassages = New System.Windows.Forms.TabPage()
        Me.gbPassagesListePassage = New System.Windows.Forms.GroupBox()
        Me.btPassageMonter = New System.Windows.Forms.Button()
        Me.btPassageDescendre = New System.Windows.Forms.Button()
        Me.lblPassagesTotalTempsZone = New System.Windows.Forms.Label()
        Me.btPassagesSauvegarderPenalite = New System.Windows.Forms.Button()
        Me.btPassagesExporter = New System.Windows.Forms.Button()
        Me.dgvPassagesListeZone = New System.Windows.Forms.DataGridView()
        Me.ColPassagesChronometreAFaire = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPassagesBoucleAFaire = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPassagesChronometre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPassagesBoucle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPassagesTemps = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPassagesTempsZone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPassagesPenaliteZone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPassagesTotalTempsZone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPassagesPenalitesBonus = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.btPassagesImprimer = New System.Windows.Forms.Button()
        Me.cbPassagesConcurrent = New System.Windows.Forms.ComboBox()
        Me.btPassagesCopier = New System.Windows.Forms.Button()
        Me.lblPassagesAfficher = New System.Windows.Forms.Label()
        Me.lblPassagesCategorie = New System.Windows.Forms.Label()
        Me.btTraitementCalculerClassement = New System.Windows.Forms.Button()
        Me.gbTraitementPassages = New System.Windows.Forms.GroupBox()
        Me.lblTraitementImporterPassages = New System.Windows.Forms.Label()
        Me.lblTraitementViderPassages = New System.Windows.Forms.Label()
        Me.btTraitementViderPassages = New System.Windows.Forms.Button()
        Me.btTraitementImporterPassages = New System.Windows.Forms.Button()
        Me.lblTraitementCalculerClassement = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btAppliquer = New System.Windows.Forms.Button()
        Me.btAnnuler = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.lblTitre = New System.Windows.Forms.Label()
        Me.pbProgression = New System.Windows.Forms.ProgressBar()
        Me.bwImport = New System.ComponentModel.BackgroundWorker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.bwClassement = New System.ComponentModel.BackgroundWorker()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.flpBtEnregistrer = New System.Windows.Forms.FlowLayoutPanel()
        Me.gbConfigurationOptions = New System.Windows.Forms.GroupBox()
        Me.chkConfigurationManquePassage = New System.Windows.Forms.CheckBox()
        Me.rbConfigurationDepartDecale = New System.Windows.Forms.RadioButton()
        Me.rbConfigurationDepartNormal = New System.Windows.Forms.RadioButton()
        Me.lblConfigurationManquePassageStatut = New System.Windows.Forms.Label()
        Me.cbConfigurationManquePassageStatut = New System.Windows.Forms.ComboBox()
        Me.gbConfigurationSelectionCategorie = New System.Windows.Forms.GroupBox()
        Me.chklbConfigurationSauvegardeMultiple = New System.Windows.Forms.CheckedListBox()
        Me.lblConfigurationMemeConfiguration = New System.Windows.Forms.Label()
        Me.lblConfigurationCategorie = New System.Windows.Forms.Label()
        Me.cbConfigurationCategorie = New System.Windows.Forms.ComboBox()
        Me.btConfigurationSauvegarder = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpConfiguration = New System.Windows.Forms.TabPage()
        Me.gbConfigurationListePassage = New System.Windows.Forms.GroupBox()
        Me.btConfigurationColler = New System.Windows.Forms.Button()
        Me.btConfigurationCopier = New System.Windows.Forms.Button()
        Me.btConfigurationBas = New System.Windows.Forms.Button()
        Me.btConfigurationHaut = New System.Windows.Forms.Button()
        Me.dgvConfigurationListePassage = New Elite.DataGridViewSaisie()
        Me.colConfigurationChronometre = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColConfigurationBoucle = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColConfigurationTypeBoucle = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.tpTraitement = New System.Windows.Forms.TabPage()
        Me.gbTraitementClassement = New System.Windows.Forms.GroupBox()
        Me.lblTraitementPrecisionTemps = New System.Windows.Forms.Label()
        Me.cbTraitementPrecisionTemps = New System.Windows.Forms.ComboBox()
        Me.rbTraitementAfficherPositionZoneCategorie = New System.Windows.Forms.RadioButton()
        Me.rbTraitementAfficherPositionZoneTotal = New System.Windows.Forms.RadioButton()
        Me.tpAnomalies = New System.Windows.Forms.TabPage()
        Me.gbAnomaliesConcurrent = New System.Windows.Forms.GroupBox()
        Me.btAnomaliesExporter = New System.Windows.Forms.Button()
        Me.btAnomaliesImprimer = New System.Windows.Forms.Button()
        Me.btAnomaliesAfficher = New System.Windows.Forms.Button()
        Me.btAnomaliesCopier = New System.Windows.Forms.Button()
        Me.cbAnomaliesAfficher = New System.Windows.Forms.ComboBox()
        Me.dgvAnomaliesConcurrent = New System.Windows.Forms.DataGridView()
        Me.ColAnomaliesNumero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesNom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesCategorie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesNbPassageAFaire = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesNbPassageTheorique = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesNbPassageReel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesTempsTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAnomaliesVerifier = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PrintDocument = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog = New System.Windows.Forms.PrintDialog()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.chkConfigurationManqueArrivee = New System.Windows.Forms.CheckBox()
        Me.lblConfigurationManqueArriveeStatut = New System.Windows.Forms.Label()
        Me.cbConfigurationManqueArriveeStatut = New System.Windows.Forms.ComboBox()
        Me.tpPassages.SuspendLayout()
        Me.gbPassagesListePassage.SuspendLayout()
        CType(Me.dgvPassagesListeZone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbTraitementPassages.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.flpBtEnregistrer.SuspendLayout()
        Me.gbConfigurationOptions.SuspendLayout()
        Me.gbConfigurationSelectionCategorie.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpConfiguration.SuspendLayout()
        Me.gbConfigurationListePassage.SuspendLayout()
        CType(Me.dgvConfigurationListePassage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTraitement.SuspendLayout()
        Me.gbTraitementClassement.SuspendLayout()
        Me.tpAnomalies.SuspendLayout()
        Me.gbAnomaliesConcurrent.SuspendLayout()
        CType(Me.dgvAnomaliesConcurrent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tpPassages
        '
        Me.tpPassages.Controls.Add(Me.gbPassagesListePassage)
        Me.tpPassages.Location = New System.Drawing.Point(4, 22)
        Me.tpPassages.Name = "tpPassages"
        Me.tpPassages.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPassages.Size = New System.Drawing.Size(911, 447)
        Me.tpPassages.TabIndex = 1
        Me.tpPassages.Text = "passage"
        Me.tpPassages.UseVisualStyleBackColor = True
        '
        'gbPassagesListePassage
        '
        Me.gbPassagesListePassage.Controls.Add(Me.btPassageMonter)
        Me.gbPassagesListePassage.Controls.Add(Me.btPassageDescendre)
        Me.gbPassagesListePassage.Controls.Add(Me.lblPassagesTotalTempsZone)
        Me.gbPassagesListePassage.Controls.Add(Me.btPassagesSauvegarderPenalite)
        Me.gbPassagesListePassage.Controls.Add(Me.btPassagesExporter)
        Me.gbPassagesListePassage.Controls.Add(Me.dgvPassagesListeZone)
        Me.gbPassagesListePassage.Controls.Add(Me.btPassagesImprimer)
        Me.gbPassagesListePassage.Controls.Add(Me.cbPassagesConcurrent)
        Me.gbPassagesListePassage.Controls.Add(Me.btPassagesCopier)
        Me.gbPassagesListePassage.Controls.Add(Me.lblPassagesAfficher)
        Me.gbPassagesListePassage.Controls.Add(Me.lblPassagesCategorie)
        Me.gbPassagesListePassage.Location = New System.Drawing.Point(6, 15)
        Me.gbPassagesListePassage.Name = "gbPassagesListePassage"
        Me.gbPassagesListePassage.Size = New System.Drawing.Size(890, 426)
        Me.gbPassagesListePassage.TabIndex = 0
        Me.gbPassagesListePassage.TabStop = False
        Me.gbPassagesListePassage.Text = "liste zone"
        '
        'btPassageMonter
        '
        Me.btPassageMonter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btPassageMonter.Location = New System.Drawing.Point(114, 388)
        Me.btPassageMonter.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.btPassageMonter.Name = "btPassageMonter"
        Me.btPassageMonter.Size = New System.Drawing.Size(93, 23)
        Me.btPassageMonter.TabIndex = 36
        Me.btPassageMonter.Text = "btPassageMonter"
        Me.btPassageMonter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btPassageMonter.UseVisualStyleBackColor = True
        '
        'btPassageDescendre
        '
        Me.btPassageDescendre.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btPassageDescendre.Location = New System.Drawing.Point(12, 388)
        Me.btPassageDescendre.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.btPassageDescendre.Name = "btPassageDescendre"
        Me.btPassageDescendre.Size = New System.Drawing.Size(93, 23)
        Me.btPassageDescendre.TabIndex = 35
        Me.btPassageDescendre.Text = "btPassageDescendre"
        Me.btPassageDescendre.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btPassageDescendre.UseVisualStyleBackColor = True
        '
        'lblPassagesTotalTempsZone
        '
        Me.lblPassagesTotalTempsZone.Location = New System.Drawing.Point(9, 364)
        Me.lblPassagesTotalTempsZone.Name = "lblPassagesTotalTempsZone"
        Me.lblPassagesTotalTempsZone.Size = New System.Drawing.Size(869, 13)
        Me.lblPassagesTotalTempsZone.TabIndex = 34
        '
        'btPassagesSauvegarderPenalite
        '
        Me.btPassagesSauvegarderPenalite.Enabled = False
        Me.btPassagesSauvegarderPenalite.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btPassagesSauvegarderPenalite.Location = New System.Drawing.Point(785, 388)
        Me.btPassagesSauvegarderPenalite.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.btPassagesSauvegarderPenalite.Name = "btPassagesSauvegarderPenalite"
        Me.btPassagesSauvegarderPenalite.Size = New System.Drawing.Size(93, 23)
        Me.btPassagesSauvegarderPenalite.TabIndex = 2
        Me.btPassagesSauvegarderPenalite.Text = "sauvegarder"
        Me.btPassagesSauvegarderPenalite.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btPassagesSauvegarderPenalite.UseVisualStyleBackColor = True
        '
        'btPassagesExporter
        '
        Me.btPassagesExporter.Enabled = False
        Me.btPassagesExporter.Image = My.Resources.Resources.Enregistrer16x16
        Me.btPassagesExporter.Location = New System.Drawing.Point(808, 20)
        Me.btPassagesExporter.Name = "btPassagesExporter"
        Me.btPassagesExporter.Size = New System.Drawing.Size(32, 23)
        Me.btPassagesExporter.TabIndex = 2
        Me.btPassagesExporter.UseVisualStyleBackColor = True
        '
        'dgvPassagesListeZone
        '
        Me.dgvPassagesListeZone.AllowUserToAddRows = False
        Me.dgvPassagesListeZone.AllowUserToDeleteRows = False
        Me.dgvPassagesListeZone.AllowUserToResizeColumns = False
        Me.dgvPassagesListeZone.AllowUserToResizeRows = False
        Me.dgvPassagesListeZone.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvPassagesListeZone.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvPassagesListeZone.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvPassagesListeZone.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPassagesListeZone.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColPassagesChronometreAFaire, Me.ColPassagesBoucleAFaire, Me.ColPassagesChronometre, Me.ColPassagesBoucle, Me.ColPassagesTemps, Me.ColPassagesTempsZone, Me.ColPassagesPenaliteZone, Me.ColPassagesTotalTempsZone, Me.ColPassagesPenalitesBonus})
        Me.dgvPassagesListeZone.Location = New System.Drawing.Point(12, 48)
        Me.dgvPassagesListeZone.MultiSelect = False
        Me.dgvPassagesListeZone.Name = "dgvPassagesListeZone"
        Me.dgvPassagesListeZone.RowHeadersVisible = False
        Me.dgvPassagesListeZone.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPassagesListeZone.Size = New System.Drawing.Size(866, 313)
        Me.dgvPassagesListeZone.TabIndex = 4
        '
        'ColPassagesChronometreAFaire
        '
        Me.ColPassagesChronometreAFaire.FillWeight = 60.0!
        Me.ColPassagesChronometreAFaire.HeaderText = "ChronometreAFaire"
        Me.ColPassagesChronometreAFaire.Name = "ColPassagesChronometreAFaire"
        Me.ColPassagesChronometreAFaire.ReadOnly = True
        Me.ColPassagesChronometreAFaire.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColPassagesBoucleAFaire
        '
        Me.ColPassagesBoucleAFaire.FillWeight = 60.0!
        Me.ColPassagesBoucleAFaire.HeaderText = "boucle faire"
        Me.ColPassagesBoucleAFaire.Name = "ColPassagesBoucleAFaire"
        Me.ColPassagesBoucleAFaire.ReadOnly = True
        Me.ColPassagesBoucleAFaire.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColPassagesChronometre
        '
        Me.ColPassagesChronometre.FillWeight = 60.0!
        Me.ColPassagesChronometre.HeaderText = "Chronometre"
        Me.ColPassagesChronometre.Name = "ColPassagesChronometre"
        Me.ColPassagesChronometre.ReadOnly = True
        Me.ColPassagesChronometre.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColPassagesBoucle
        '
        Me.ColPassagesBoucle.FillWeight = 60.0!
        Me.ColPassagesBoucle.HeaderText = "boucle"
        Me.ColPassagesBoucle.Name = "ColPassagesBoucle"
        Me.ColPassagesBoucle.ReadOnly = True
        Me.ColPassagesBoucle.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColPassagesTemps
        '
        Me.ColPassagesTemps.HeaderText = "temp"
        Me.ColPassagesTemps.Name = "ColPassagesTemps"
        Me.ColPassagesTemps.ReadOnly = True
        Me.ColPassagesTemps.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColPassagesTempsZone
        '
        Me.ColPassagesTempsZone.HeaderText = "temps zone"
        Me.ColPassagesTempsZone.Name = "ColPassagesTempsZone"
        Me.ColPassagesTempsZone.ReadOnly = True
        Me.ColPassagesTempsZone.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColPassagesPenaliteZone
        '
        Me.ColPassagesPenaliteZone.HeaderText = "penalite"
        Me.ColPassagesPenaliteZone.Name = "ColPassagesPenaliteZone"
        Me.ColPassagesPenaliteZone.ReadOnly = True
        Me.ColPassagesPenaliteZone.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColPassagesTotalTempsZone
        '
        Me.ColPassagesTotalTempsZone.HeaderText = "total"
        Me.ColPassagesTotalTempsZone.Name = "ColPassagesTotalTempsZone"
        Me.ColPassagesTotalTempsZone.ReadOnly = True
        Me.ColPassagesTotalTempsZone.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColPassagesPenalitesBonus
        '
        Me.ColPassagesPenalitesBonus.FillWeight = 80.0!
        Me.ColPassagesPenalitesBonus.HeaderText = "Ajouter penalite"
        Me.ColPassagesPenalitesBonus.Name = "ColPassagesPenalitesBonus"
        Me.ColPassagesPenalitesBonus.UseColumnTextForButtonValue = True
        '
        'btPassagesImprimer
        '
        Me.btPassagesImprimer.Enabled = False
        Me.btPassagesImprimer.Image = My.Resources.Resources.Imprimante16x16
        Me.btPassagesImprimer.Location = New System.Drawing.Point(770, 20)
        Me.btPassagesImprimer.Name = "btPassagesImprimer"
        Me.btPassagesImprimer.Size = New System.Drawing.Size(32, 23)
        Me.btPassagesImprimer.TabIndex = 1
        Me.btPassagesImprimer.UseVisualStyleBackColor = True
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
        'btPassagesCopier
        '
        Me.btPassagesCopier.Enabled = False
        Me.btPassagesCopier.Image = My.Resources.Resources.Copier16x16
        Me.btPassagesCopier.Location = New System.Drawing.Point(846, 20)
        Me.btPassagesCopier.Name = "btPassagesCopier"
        Me.btPassagesCopier.Size = New System.Drawing.Size(32, 23)
        Me.btPassagesCopier.TabIndex = 3
        Me.btPassagesCopier.UseVisualStyleBackColor = True
        '
        'lblPassagesAfficher
        '
        Me.lblPassagesAfficher.Location = New System.Drawing.Point(9, 21)
        Me.lblPassagesAfficher.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPassagesAfficher.Name = "lblPassagesAfficher"
        Me.lblPassagesAfficher.Size = New System.Drawing.Size(156, 26)
        Me.lblPassagesAfficher.TabIndex = 23
        Me.lblPassagesAfficher.Text = "afficher"
        '
        'lblPassagesCategorie
        '
        Me.lblPassagesCategorie.AutoSize = True
        Me.lblPassagesCategorie.Location = New System.Drawing.Point(430, 21)
        Me.lblPassagesCategorie.Name = "lblPassagesCategorie"
        Me.lblPassagesCategorie.Size = New System.Drawing.Size(0, 13)
        Me.lblPassagesCategorie.TabIndex = 33
        '
        'btTraitementCalculerClassement
        '
        Me.btTraitementCalculerClassement.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTraitementCalculerClassement.Location = New System.Drawing.Point(328, 16)
        Me.btTraitementCalculerClassement.Name = "btTraitementCalculerClassement"
        Me.btTraitementCalculerClassement.Size = New System.Drawing.Size(93, 23)
        Me.btTraitementCalculerClassement.TabIndex = 0
        Me.btTraitementCalculerClassement.Text = "calculer"
        Me.btTraitementCalculerClassement.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btTraitementCalculerClassement.UseVisualStyleBackColor = True
        '
        'gbTraitementPassages
        '
        Me.gbTraitementPassages.Controls.Add(Me.lblTraitementImporterPassages)
        Me.gbTraitementPassages.Controls.Add(Me.lblTraitementViderPassages)
        Me.gbTraitementPassages.Controls.Add(Me.btTraitementViderPassages)
        Me.gbTraitementPassages.Controls.Add(Me.btTraitementImporterPassages)
        Me.gbTraitementPassages.Location = New System.Drawing.Point(6, 15)
        Me.gbTraitementPassages.Name = "gbTraitementPassages"
        Me.gbTraitementPassages.Size = New System.Drawing.Size(436, 104)
        Me.gbTraitementPassages.TabIndex = 0
        Me.gbTraitementPassages.TabStop = False
        Me.gbTraitementPassages.Text = "GroupBox1"
        '
        'lblTraitementImporterPassages
        '
        Me.lblTraitementImporterPassages.Location = New System.Drawing.Point(9, 21)
        Me.lblTraitementImporterPassages.Name = "lblTraitementImporterPassages"
        Me.lblTraitementImporterPassages.Size = New System.Drawing.Size(313, 26)
        Me.lblTraitementImporterPassages.TabIndex = 3
        Me.lblTraitementImporterPassages.Text = "Label1"
        '
        'lblTraitementViderPassages
        '
        Me.lblTraitementViderPassages.Location = New System.Drawing.Point(9, 70)
        Me.lblTraitementViderPassages.Name = "lblTraitementViderPassages"
        Me.lblTraitementViderPassages.Size = New System.Drawing.Size(313, 26)
        Me.lblTraitementViderPassages.TabIndex = 3
        Me.lblTraitementViderPassages.Text = "Label1"
        '
        'btTraitementViderPassages
        '
        Me.btTraitementViderPassages.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTraitementViderPassages.Location = New System.Drawing.Point(328, 65)
        Me.btTraitementViderPassages.Name = "btTraitementViderPassages"
        Me.btTraitementViderPassages.Size = New System.Drawing.Size(93, 23)
        Me.btTraitementViderPassages.TabIndex = 1
        Me.btTraitementViderPassages.Text = "vider"
        Me.btTraitementViderPassages.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btTraitementViderPassages.UseVisualStyleBackColor = True
        '
        'btTraitementImporterPassages
        '
        Me.btTraitementImporterPassages.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTraitementImporterPassages.Location = New System.Drawing.Point(328, 16)
        Me.btTraitementImporterPassages.Name = "btTraitementImporterPassages"
        Me.btTraitementImporterPassages.Size = New System.Drawing.Size(93, 23)
        Me.btTraitementImporterPassages.TabIndex = 0
        Me.btTraitementImporterPassages.Text = "importer"
        Me.btTraitementImporterPassages.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btTraitementImporterPassages.UseVisualStyleBackColor = True
        '
        'lblTraitementCalculerClassement
        '
        Me.lblTraitementCalculerClassement.Location = New System.Drawing.Point(9, 21)
        Me.lblTraitementCalculerClassement.Name = "lblTraitementCalculerClassement"
        Me.lblTraitementCalculerClassement.Size = New System.Drawing.Size(313, 26)
        Me.lblTraitementCalculerClassement.TabIndex = 3
        Me.lblTraitementCalculerClassement.Text = "Label1"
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
        'pbProgression
        '
        Me.pbProgression.Location = New System.Drawing.Point(12, 564)
        Me.pbProgression.Name = "pbProgression"
        Me.pbProgression.Size = New System.Drawing.Size(272, 16)
        Me.pbProgression.TabIndex = 38
        Me.pbProgression.Visible = False
        '
        'bwImport
        '
        Me.bwImport.WorkerReportsProgress = True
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
        Me.Panel1.TabIndex = 37
        '
        'bwClassement
        '
        Me.bwClassement.WorkerReportsProgress = True
        '
        'flpBtEnregistrer
        '
        Me.flpBtEnregistrer.AutoSize = True
        Me.flpBtEnregistrer.Controls.Add(Me.btAppliquer)
        Me.flpBtEnregistrer.Controls.Add(Me.btAnnuler)
        Me.flpBtEnregistrer.Controls.Add(Me.btOK)
        Me.flpBtEnregistrer.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flpBtEnregistrer.Location = New System.Drawing.Point(288, 561)
        Me.flpBtEnregistrer.Name = "flpBtEnregistrer"
        Me.flpBtEnregistrer.Size = New System.Drawing.Size(639, 29)
        Me.flpBtEnregistrer.TabIndex = 1
        '
        'gbConfigurationOptions
        '
        Me.gbConfigurationOptions.Controls.Add(Me.chkConfigurationManqueArrivee)
        Me.gbConfigurationOptions.Controls.Add(Me.lblConfigurationManqueArriveeStatut)
        Me.gbConfigurationOptions.Controls.Add(Me.cbConfigurationManqueArriveeStatut)
        Me.gbConfigurationOptions.Controls.Add(Me.chkConfigurationManquePassage)
        Me.gbConfigurationOptions.Controls.Add(Me.rbConfigurationDepartDecale)
        Me.gbConfigurationOptions.Controls.Add(Me.rbConfigurationDepartNormal)
        Me.gbConfigurationOptions.Controls.Add(Me.lblConfigurationManquePassageStatut)
        Me.gbConfigurationOptions.Controls.Add(Me.cbConfigurationManquePassageStatut)
        Me.gbConfigurationOptions.Enabled = False
        Me.gbConfigurationOptions.Location = New System.Drawing.Point(6, 241)
        Me.gbConfigurationOptions.Name = "gbConfigurationOptions"
        Me.gbConfigurationOptions.Size = New System.Drawing.Size(436, 191)
        Me.gbConfigurationOptions.TabIndex = 1
        Me.gbConfigurationOptions.TabStop = False
        Me.gbConfigurationOptions.Text = "GroupBox1"
        '
        'chkConfigurationManquePassage
        '
        Me.chkConfigurationManquePassage.AutoSize = True
        Me.chkConfigurationManquePassage.Location = New System.Drawing.Point(12, 78)
        Me.chkConfigurationManquePassage.Name = "chkConfigurationManquePassage"
        Me.chkConfigurationManquePassage.Size = New System.Drawing.Size(81, 17)
        Me.chkConfigurationManquePassage.TabIndex = 24
        Me.chkConfigurationManquePassage.Text = "CheckBox1"
        Me.chkConfigurationManquePassage.UseVisualStyleBackColor = True
        '
        'rbConfigurationDepartDecale
        '
        Me.rbConfigurationDepartDecale.AutoSize = True
        Me.rbConfigurationDepartDecale.Location = New System.Drawing.Point(12, 46)
        Me.rbConfigurationDepartDecale.Name = "rbConfigurationDepartDecale"
        Me.rbConfigurationDepartDecale.Size = New System.Drawing.Size(90, 17)
        Me.rbConfigurationDepartDecale.TabIndex = 1
        Me.rbConfigurationDepartDecale.Text = "depart décalé"
        Me.rbConfigurationDepartDecale.UseVisualStyleBackColor = True
        '
        'rbConfigurationDepartNormal
        '
        Me.rbConfigurationDepartNormal.AutoSize = True
        Me.rbConfigurationDepartNormal.Checked = True
        Me.rbConfigurationDepartNormal.Location = New System.Drawing.Point(12, 23)
        Me.rbConfigurationDepartNormal.Name = "rbConfigurationDepartNormal"
        Me.rbConfigurationDepartNormal.Size = New System.Drawing.Size(89, 17)
        Me.rbConfigurationDepartNormal.TabIndex = 0
        Me.rbConfigurationDepartNormal.TabStop = True
        Me.rbConfigurationDepartNormal.Text = "depart normal"
        Me.rbConfigurationDepartNormal.UseVisualStyleBackColor = True
        '
        'lblConfigurationManquePassageStatut
        '
        Me.lblConfigurationManquePassageStatut.Location = New System.Drawing.Point(9, 101)
        Me.lblConfigurationManquePassageStatut.Margin = New System.Windows.Forms.Padding(3)
        Me.lblConfigurationManquePassageStatut.Name = "lblConfigurationManquePassageStatut"
        Me.lblConfigurationManquePassageStatut.Size = New System.Drawing.Size(156, 26)
        Me.lblConfigurationManquePassageStatut.TabIndex = 22
        Me.lblConfigurationManquePassageStatut.Text = "Appliquer statut"
        '
        'cbConfigurationManquePassageStatut
        '
        Me.cbConfigurationManquePassageStatut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbConfigurationManquePassageStatut.FormattingEnabled = True
        Me.cbConfigurationManquePassageStatut.Location = New System.Drawing.Point(168, 98)
        Me.cbConfigurationManquePassageStatut.Name = "cbConfigurationManquePassageStatut"
        Me.cbConfigurationManquePassageStatut.Size = New System.Drawing.Size(256, 21)
        Me.cbConfigurationManquePassageStatut.TabIndex = 2
        '
        'gbConfigurationSelectionCategorie
        '
        Me.gbConfigurationSelectionCategorie.Controls.Add(Me.chklbConfigurationSauvegardeMultiple)
        Me.gbConfigurationSelectionCategorie.Controls.Add(Me.lblConfigurationMemeConfiguration)
        Me.gbConfigurationSelectionCategorie.Controls.Add(Me.lblConfigurationCategorie)
        Me.gbConfigurationSelectionCategorie.Controls.Add(Me.cbConfigurationCategorie)
        Me.gbConfigurationSelectionCategorie.Location = New System.Drawing.Point(6, 15)
        Me.gbConfigurationSelectionCategorie.Name = "gbConfigurationSelectionCategorie"
        Me.gbConfigurationSelectionCategorie.Size = New System.Drawing.Size(436, 210)
        Me.gbConfigurationSelectionCategorie.TabIndex = 0
        Me.gbConfigurationSelectionCategorie.TabStop = False
        Me.gbConfigurationSelectionCategorie.Text = "GroupBox1"
        '
        'chklbConfigurationSauvegardeMultiple
        '
        Me.chklbConfigurationSauvegardeMultiple.CheckOnClick = True
        Me.chklbConfigurationSauvegardeMultiple.Enabled = False
        Me.chklbConfigurationSauvegardeMultiple.FormattingEnabled = True
        Me.chklbConfigurationSauvegardeMultiple.Location = New System.Drawing.Point(171, 53)
        Me.chklbConfigurationSauvegardeMultiple.Name = "chklbConfigurationSauvegardeMultiple"
        Me.chklbConfigurationSauvegardeMultiple.Size = New System.Drawing.Size(253, 139)
        Me.chklbConfigurationSauvegardeMultiple.TabIndex = 1
        '
        'lblConfigurationMemeConfiguration
        '
        Me.lblConfigurationMemeConfiguration.Location = New System.Drawing.Point(9, 53)
        Me.lblConfigurationMemeConfiguration.Margin = New System.Windows.Forms.Padding(3)
        Me.lblConfigurationMemeConfiguration.Name = "lblConfigurationMemeConfiguration"
        Me.lblConfigurationMemeConfiguration.Size = New System.Drawing.Size(156, 26)
        Me.lblConfigurationMemeConfiguration.TabIndex = 23
        Me.lblConfigurationMemeConfiguration.Text = "meme config"
        '
        'lblConfigurationCategorie
        '
        Me.lblConfigurationCategorie.Location = New System.Drawing.Point(9, 21)
        Me.lblConfigurationCategorie.Margin = New System.Windows.Forms.Padding(3)
        Me.lblConfigurationCategorie.Name = "lblConfigurationCategorie"
        Me.lblConfigurationCategorie.Size = New System.Drawing.Size(156, 26)
        Me.lblConfigurationCategorie.TabIndex = 23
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
        'btConfigurationSauvegarder
        '
        Me.btConfigurationSauvegarder.Enabled = False
        Me.btConfigurationSauvegarder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btConfigurationSauvegarder.Location = New System.Drawing.Point(806, 409)
        Me.btConfigurationSauvegarder.Name = "btConfigurationSauvegarder"
        Me.btConfigurationSauvegarder.Size = New System.Drawing.Size(93, 23)
        Me.btConfigurationSauvegarder.TabIndex = 3
        Me.btConfigurationSauvegarder.Text = "sauvegarder"
        Me.btConfigurationSauvegarder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btConfigurationSauvegarder.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpConfiguration)
        Me.TabControl1.Controls.Add(Me.tpTraitement)
        Me.TabControl1.Controls.Add(Me.tpAnomalies)
        Me.TabControl1.Controls.Add(Me.tpPassages)
        Me.TabControl1.Location = New System.Drawing.Point(12, 75)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(919, 473)
        Me.TabControl1.TabIndex = 0
        '
        'tpConfiguration
        '
        Me.tpConfiguration.Controls.Add(Me.btConfigurationSauvegarder)
        Me.tpConfiguration.Controls.Add(Me.gbConfigurationOptions)
        Me.tpConfiguration.Controls.Add(Me.gbConfigurationSelectionCategorie)
        Me.tpConfiguration.Controls.Add(Me.gbConfigurationListePassage)
        Me.tpConfiguration.Location = New System.Drawing.Point(4, 22)
        Me.tpConfiguration.Name = "tpConfiguration"
        Me.tpConfiguration.Padding = New System.Windows.Forms.Padding(3)
        Me.tpConfiguration.Size = New System.Drawing.Size(911, 447)
        Me.tpConfiguration.TabIndex = 0
        Me.tpConfiguration.Text = "Config"
        Me.tpConfiguration.UseVisualStyleBackColor = True
        '
        'gbConfigurationListePassage
        '
        Me.gbConfigurationListePassage.Controls.Add(Me.btConfigurationColler)
        Me.gbConfigurationListePassage.Controls.Add(Me.btConfigurationCopier)
        Me.gbConfigurationListePassage.Controls.Add(Me.btConfigurationBas)
        Me.gbConfigurationListePassage.Controls.Add(Me.btConfigurationHaut)
        Me.gbConfigurationListePassage.Controls.Add(Me.dgvConfigurationListePassage)
        Me.gbConfigurationListePassage.Enabled = False
        Me.gbConfigurationListePassage.Location = New System.Drawing.Point(463, 15)
        Me.gbConfigurationListePassage.Name = "gbConfigurationListePassage"
        Me.gbConfigurationListePassage.Size = New System.Drawing.Size(436, 377)
        Me.gbConfigurationListePassage.TabIndex = 2
        Me.gbConfigurationListePassage.TabStop = False
        Me.gbConfigurationListePassage.Text = "liste passage"
        '
        'btConfigurationColler
        '
        Me.btConfigurationColler.Enabled = False
        Me.btConfigurationColler.Image = My.Resources.Resources.Coller16x16
        Me.btConfigurationColler.Location = New System.Drawing.Point(392, 47)
        Me.btConfigurationColler.Name = "btConfigurationColler"
        Me.btConfigurationColler.Size = New System.Drawing.Size(32, 23)
        Me.btConfigurationColler.TabIndex = 2
        Me.btConfigurationColler.UseVisualStyleBackColor = True
        '
        'btConfigurationCopier
        '
        Me.btConfigurationCopier.Enabled = False
        Me.btConfigurationCopier.Image = My.Resources.Resources.Copier16x16
        Me.btConfigurationCopier.Location = New System.Drawing.Point(392, 18)
        Me.btConfigurationCopier.Name = "btConfigurationCopier"
        Me.btConfigurationCopier.Size = New System.Drawing.Size(32, 23)
        Me.btConfigurationCopier.TabIndex = 1
        Me.btConfigurationCopier.UseVisualStyleBackColor = True
        '
        'btConfigurationBas
        '
        Me.btConfigurationBas.Enabled = False
        Me.btConfigurationBas.Image = My.Resources.Resources.FlecheBas16x16
        Me.btConfigurationBas.Location = New System.Drawing.Point(392, 199)
        Me.btConfigurationBas.Name = "btConfigurationBas"
        Me.btConfigurationBas.Size = New System.Drawing.Size(32, 23)
        Me.btConfigurationBas.TabIndex = 4
        Me.btConfigurationBas.UseVisualStyleBackColor = True
        '
        'btConfigurationHaut
        '
        Me.btConfigurationHaut.Enabled = False
        Me.btConfigurationHaut.Image = My.Resources.Resources.FlecheHaut16x16
        Me.btConfigurationHaut.Location = New System.Drawing.Point(392, 170)
        Me.btConfigurationHaut.Name = "btConfigurationHaut"
        Me.btConfigurationHaut.Size = New System.Drawing.Size(32, 23)
        Me.btConfigurationHaut.TabIndex = 3
        Me.btConfigurationHaut.UseVisualStyleBackColor = True
        '
        'dgvConfigurationListePassage
        '
        Me.dgvConfigurationListePassage.AllowUserToResizeColumns = False
        Me.dgvConfigurationListePassage.AllowUserToResizeRows = False
        Me.dgvConfigurationListePassage.AutoriserCopierColler = True
        Me.dgvConfigurationListePassage.AutoriserDescendre = True
        Me.dgvConfigurationListePassage.AutoriserMonter = True
        Me.dgvConfigurationListePassage.AutoriserSupprimer = True
        Me.dgvConfigurationListePassage.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvConfigurationListePassage.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvConfigurationListePassage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvConfigurationListePassage.ColorierLignes = True
        Me.dgvConfigurationListePassage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvConfigurationListePassage.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colConfigurationChronometre, Me.ColConfigurationBoucle, Me.ColConfigurationTypeBoucle})
        Me.dgvConfigurationListePassage.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvConfigurationListePassage.ForcerRafraichissementComboBox = False
        Me.dgvConfigurationListePassage.Location = New System.Drawing.Point(12, 18)
        Me.dgvConfigurationListePassage.Name = "dgvConfigurationListePassage"
        Me.dgvConfigurationListePassage.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.dgvConfigurationListePassage.Size = New System.Drawing.Size(374, 348)
        Me.dgvConfigurationListePassage.TabIndex = 0
        '
        'colConfigurationChronometre
        '
        Me.colConfigurationChronometre.HeaderText = "colChronometre"
        Me.colConfigurationChronometre.Name = "colConfigurationChronometre"
        '
        'ColConfigurationBoucle
        '
        Me.ColConfigurationBoucle.FillWeight = 60.0!
        Me.ColConfigurationBoucle.HeaderText = "boucle"
        Me.ColConfigurationBoucle.Name = "ColConfigurationBoucle"
        Me.ColConfigurationBoucle.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'ColConfigurationTypeBoucle
        '
        Me.ColConfigurationTypeBoucle.HeaderText = "type boucle"
        Me.ColConfigurationTypeBoucle.Name = "ColConfigurationTypeBoucle"
        '
        'tpTraitement
        '
        Me.tpTraitement.Controls.Add(Me.gbTraitementClassement)
        Me.tpTraitement.Controls.Add(Me.gbTraitementPassages)
        Me.tpTraitement.Location = New System.Drawing.Point(4, 22)
        Me.tpTraitement.Name = "tpTraitement"
        Me.tpTraitement.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTraitement.Size = New System.Drawing.Size(911, 447)
        Me.tpTraitement.TabIndex = 2
        Me.tpTraitement.Text = "traitement"
        Me.tpTraitement.UseVisualStyleBackColor = True
        '
        'gbTraitementClassement
        '
        Me.gbTraitementClassement.Controls.Add(Me.lblTraitementPrecisionTemps)
        Me.gbTraitementClassement.Controls.Add(Me.cbTraitementPrecisionTemps)
        Me.gbTraitementClassement.Controls.Add(Me.rbTraitementAfficherPositionZoneCategorie)
        Me.gbTraitementClassement.Controls.Add(Me.lblTraitementCalculerClassement)
        Me.gbTraitementClassement.Controls.Add(Me.rbTraitementAfficherPositionZoneTotal)
        Me.gbTraitementClassement.Controls.Add(Me.btTraitementCalculerClassement)
        Me.gbTraitementClassement.Location = New System.Drawing.Point(6, 134)
        Me.gbTraitementClassement.Name = "gbTraitementClassement"
        Me.gbTraitementClassement.Size = New System.Drawing.Size(436, 157)
        Me.gbTraitementClassement.TabIndex = 1
        Me.gbTraitementClassement.TabStop = False
        Me.gbTraitementClassement.Text = "GroupBox1"
        '
        'lblTraitementPrecisionTemps
        '
        Me.lblTraitementPrecisionTemps.Location = New System.Drawing.Point(9, 105)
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
        Me.cbTraitementPrecisionTemps.Location = New System.Drawing.Point(328, 102)
        Me.cbTraitementPrecisionTemps.Name = "cbTraitementPrecisionTemps"
        Me.cbTraitementPrecisionTemps.Size = New System.Drawing.Size(93, 21)
        Me.cbTraitementPrecisionTemps.TabIndex = 3
        '
        'rbTraitementAfficherPositionZoneCategorie
        '
        Me.rbTraitementAfficherPositionZoneCategorie.AutoSize = True
        Me.rbTraitementAfficherPositionZoneCategorie.Location = New System.Drawing.Point(12, 73)
        Me.rbTraitementAfficherPositionZoneCategorie.Name = "rbTraitementAfficherPositionZoneCategorie"
        Me.rbTraitementAfficherPositionZoneCategorie.Size = New System.Drawing.Size(90, 17)
        Me.rbTraitementAfficherPositionZoneCategorie.TabIndex = 2
        Me.rbTraitementAfficherPositionZoneCategorie.Text = "RadioButton1"
        Me.rbTraitementAfficherPositionZoneCategorie.UseVisualStyleBackColor = True
        '
        'rbTraitementAfficherPositionZoneTotal
        '
        Me.rbTraitementAfficherPositionZoneTotal.AutoSize = True
        Me.rbTraitementAfficherPositionZoneTotal.Checked = True
        Me.rbTraitementAfficherPositionZoneTotal.Location = New System.Drawing.Point(12, 50)
        Me.rbTraitementAfficherPositionZoneTotal.Name = "rbTraitementAfficherPositionZoneTotal"
        Me.rbTraitementAfficherPositionZoneTotal.Size = New System.Drawing.Size(90, 17)
        Me.rbTraitementAfficherPositionZoneTotal.TabIndex = 1
        Me.rbTraitementAfficherPositionZoneTotal.TabStop = True
        Me.rbTraitementAfficherPositionZoneTotal.Text = "RadioButton1"
        Me.rbTraitementAfficherPositionZoneTotal.UseVisualStyleBackColor = True
        '
        'tpAnomalies
        '
        Me.tpAnomalies.Controls.Add(Me.gbAnomaliesConcurrent)
        Me.tpAnomalies.Location = New System.Drawing.Point(4, 22)
        Me.tpAnomalies.Name = "tpAnomalies"
        Me.tpAnomalies.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAnomalies.Size = New System.Drawing.Size(911, 447)
        Me.tpAnomalies.TabIndex = 3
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
        Me.gbAnomaliesConcurrent.Controls.Add(Me.dgvAnomaliesConcurrent)
        Me.gbAnomaliesConcurrent.Location = New System.Drawing.Point(6, 15)
        Me.gbAnomaliesConcurrent.Name = "gbAnomaliesConcurrent"
        Me.gbAnomaliesConcurrent.Size = New System.Drawing.Size(890, 415)
        Me.gbAnomaliesConcurrent.TabIndex = 0
        Me.gbAnomaliesConcurrent.TabStop = False
        Me.gbAnomaliesConcurrent.Text = "liste des anomalie"
        '
        'btAnomaliesExporter
        '
        Me.btAnomaliesExporter.Enabled = False
        Me.btAnomaliesExporter.Image = My.Resources.Resources.Enregistrer16x16
        Me.btAnomaliesExporter.Location = New System.Drawing.Point(808, 20)
        Me.btAnomaliesExporter.Name = "btAnomaliesExporter"
        Me.btAnomaliesExporter.Size = New System.Drawing.Size(32, 23)
        Me.btAnomaliesExporter.TabIndex = 4
        Me.btAnomaliesExporter.UseVisualStyleBackColor = True
        '
        'btAnomaliesImprimer
        '
        Me.btAnomaliesImprimer.Enabled = False
        Me.btAnomaliesImprimer.Image = My.Resources.Resources.Imprimante16x16
        Me.btAnomaliesImprimer.Location = New System.Drawing.Point(770, 20)
        Me.btAnomaliesImprimer.Name = "btAnomaliesImprimer"
        Me.btAnomaliesImprimer.Size = New System.Drawing.Size(32, 23)
        Me.btAnomaliesImprimer.TabIndex = 2
        Me.btAnomaliesImprimer.UseVisualStyleBackColor = True
        '
        'btAnomaliesAfficher
        '
        Me.btAnomaliesAfficher.Enabled = False
        Me.btAnomaliesAfficher.Image = My.Resources.Resources.Afficher16x16
        Me.btAnomaliesAfficher.Location = New System.Drawing.Point(722, 20)
        Me.btAnomaliesAfficher.Name = "btAnomaliesAfficher"
        Me.btAnomaliesAfficher.Size = New System.Drawing.Size(32, 23)
        Me.btAnomaliesAfficher.TabIndex = 1
        Me.btAnomaliesAfficher.UseVisualStyleBackColor = True
        '
        'btAnomaliesCopier
        '
        Me.btAnomaliesCopier.Enabled = False
        Me.btAnomaliesCopier.Image = My.Resources.Resources.Copier16x16
        Me.btAnomaliesCopier.Location = New System.Drawing.Point(846, 20)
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
        Me.dgvAnomaliesConcurrent.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColAnomaliesNumero, Me.ColAnomaliesNom, Me.ColAnomaliesCategorie, Me.ColAnomaliesNbPassageAFaire, Me.ColAnomaliesNbPassageTheorique, Me.ColAnomaliesNbPassageReel, Me.ColAnomaliesTempsTotal, Me.ColAnomaliesVerifier})
        Me.dgvAnomaliesConcurrent.Enabled = False
        Me.dgvAnomaliesConcurrent.Location = New System.Drawing.Point(12, 48)
        Me.dgvAnomaliesConcurrent.MultiSelect = False
        Me.dgvAnomaliesConcurrent.Name = "dgvAnomaliesConcurrent"
        Me.dgvAnomaliesConcurrent.RowHeadersVisible = False
        Me.dgvAnomaliesConcurrent.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAnomaliesConcurrent.Size = New System.Drawing.Size(866, 350)
        Me.dgvAnomaliesConcurrent.TabIndex = 0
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
        'ColAnomaliesNbPassageAFaire
        '
        Me.ColAnomaliesNbPassageAFaire.FillWeight = 80.0!
        Me.ColAnomaliesNbPassageAFaire.HeaderText = "nb passage a faire"
        Me.ColAnomaliesNbPassageAFaire.Name = "ColAnomaliesNbPassageAFaire"
        Me.ColAnomaliesNbPassageAFaire.ReadOnly = True
        Me.ColAnomaliesNbPassageAFaire.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColAnomaliesNbPassageTheorique
        '
        Me.ColAnomaliesNbPassageTheorique.FillWeight = 80.0!
        Me.ColAnomaliesNbPassageTheorique.HeaderText = "nb pass theorique"
        Me.ColAnomaliesNbPassageTheorique.Name = "ColAnomaliesNbPassageTheorique"
        Me.ColAnomaliesNbPassageTheorique.ReadOnly = True
        Me.ColAnomaliesNbPassageTheorique.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColAnomaliesNbPassageReel
        '
        Me.ColAnomaliesNbPassageReel.FillWeight = 80.0!
        Me.ColAnomaliesNbPassageReel.HeaderText = "nb passage reel"
        Me.ColAnomaliesNbPassageReel.Name = "ColAnomaliesNbPassageReel"
        Me.ColAnomaliesNbPassageReel.ReadOnly = True
        Me.ColAnomaliesNbPassageReel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColAnomaliesTempsTotal
        '
        Me.ColAnomaliesTempsTotal.HeaderText = "temps total zone"
        Me.ColAnomaliesTempsTotal.Name = "ColAnomaliesTempsTotal"
        Me.ColAnomaliesTempsTotal.ReadOnly = True
        Me.ColAnomaliesTempsTotal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColAnomaliesVerifier
        '
        Me.ColAnomaliesVerifier.FillWeight = 60.0!
        Me.ColAnomaliesVerifier.HeaderText = "verifier"
        Me.ColAnomaliesVerifier.Name = "ColAnomaliesVerifier"
        '
        'PrintDialog
        '
        Me.PrintDialog.Document = Me.PrintDocument
        Me.PrintDialog.ShowHelp = True
        Me.PrintDialog.UseEXDialog = True
        '
        'chkConfigurationManqueArrivee
        '
        Me.chkConfigurationManqueArrivee.AutoSize = True
        Me.chkConfigurationManqueArrivee.Location = New System.Drawing.Point(12, 125)
        Me.chkConfigurationManqueArrivee.Name = "chkConfigurationManqueArrivee"
        Me.chkConfigurationManqueArrivee.Size = New System.Drawing.Size(81, 17)
        Me.chkConfigurationManqueArrivee.TabIndex = 27
        Me.chkConfigurationManqueArrivee.Text = "CheckBox1"
        Me.chkConfigurationManqueArrivee.UseVisualStyleBackColor = True
        '
        'lblConfigurationManqueArriveeStatut
        '
        Me.lblConfigurationManqueArriveeStatut.Location = New System.Drawing.Point(9, 148)
        Me.lblConfigurationManqueArriveeStatut.Margin = New System.Windows.Forms.Padding(3)
        Me.lblConfigurationManqueArriveeStatut.Name = "lblConfigurationManqueArriveeStatut"
        Me.lblConfigurationManqueArriveeStatut.Size = New System.Drawing.Size(156, 26)
        Me.lblConfigurationManqueArriveeStatut.TabIndex = 26
        Me.lblConfigurationManqueArriveeStatut.Text = "Appliquer statut"
        '
        'cbConfigurationManqueArriveeStatut
        '
        Me.cbConfigurationManqueArriveeStatut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbConfigurationManqueArriveeStatut.FormattingEnabled = True
        Me.cbConfigurationManqueArriveeStatut.Location = New System.Drawing.Point(168, 145)
        Me.cbConfigurationManqueArriveeStatut.Name = "cbConfigurationManqueArriveeStatut"
        Me.cbConfigurationManqueArriveeStatut.Size = New System.Drawing.Size(256, 21)
        Me.cbConfigurationManqueArriveeStatut.TabIndex = 25
        '
        'FormTriathlon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(938, 592)
        Me.Controls.Add(Me.pbProgression)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.flpBtEnregistrer)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormTriathlon"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormTriathlon"
        Me.tpPassages.ResumeLayout(False)
        Me.gbPassagesListePassage.ResumeLayout(False)
        Me.gbPassagesListePassage.PerformLayout()
        CType(Me.dgvPassagesListeZone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbTraitementPassages.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.flpBtEnregistrer.ResumeLayout(False)
        Me.flpBtEnregistrer.PerformLayout()
        Me.gbConfigurationOptions.ResumeLayout(False)
        Me.gbConfigurationOptions.PerformLayout()
        Me.gbConfigurationSelectionCategorie.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpConfiguration.ResumeLayout(False)
        Me.gbConfigurationListePassage.ResumeLayout(False)
        CType(Me.dgvConfigurationListePassage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTraitement.ResumeLayout(False)
        Me.gbTraitementClassement.ResumeLayout(False)
        Me.gbTraitementClassement.PerformLayout()
        Me.tpAnomalies.ResumeLayout(False)
        Me.gbAnomaliesConcurrent.ResumeLayout(False)
        CType(Me.dgvAnomaliesConcurrent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
