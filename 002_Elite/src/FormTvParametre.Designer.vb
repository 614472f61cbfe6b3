<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTvParametre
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTvParametre))
        Me.btOK = New System.Windows.Forms.Button()
        Me.btAnnuler = New System.Windows.Forms.Button()
        Me.tcTv = New System.Windows.Forms.TabControl()
        Me.tpColonnes = New System.Windows.Forms.TabPage()
        Me.chkAfficherClassementDeuxColonnes = New System.Windows.Forms.CheckBox()
        Me.lblAjouterSupprimerColonnes = New System.Windows.Forms.Label()
        Me.btColonneBas = New System.Windows.Forms.Button()
        Me.btColonneHaut = New System.Windows.Forms.Button()
        Me.dgvColonnes = New System.Windows.Forms.DataGridView()
        Me.colChamp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSelectionChamp = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colLargeur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAlignement = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.tpOptions = New System.Windows.Forms.TabPage()
        Me.lblTempoPageAutreS = New System.Windows.Forms.Label()
        Me.lblTempoPage1S = New System.Windows.Forms.Label()
        Me.chkMasquerConcurrentSansPassage = New System.Windows.Forms.CheckBox()
        Me.numPageFin = New System.Windows.Forms.NumericUpDown()
        Me.numPageDebut = New System.Windows.Forms.NumericUpDown()
        Me.lblTempoPageAutre = New System.Windows.Forms.Label()
        Me.numTempoPageAutre = New System.Windows.Forms.NumericUpDown()
        Me.numTempoPage1 = New System.Windows.Forms.NumericUpDown()
        Me.numNbLignes = New System.Windows.Forms.NumericUpDown()
        Me.lblNbLignes = New System.Windows.Forms.Label()
        Me.lblPageFin = New System.Windows.Forms.Label()
        Me.lblPageDebut = New System.Windows.Forms.Label()
        Me.lblTempoPage1 = New System.Windows.Forms.Label()
        Me.tpPolicesCouleurs = New System.Windows.Forms.TabPage()
        Me.lblTypeClassementElementGrilleStyle = New System.Windows.Forms.Label()
        Me.cbTypeClassementElementGrilleStyle = New System.Windows.Forms.ComboBox()
        Me.cbTypeClassementElementGrilleTaille = New System.Windows.Forms.ComboBox()
        Me.cbTypeClassementElementGrillePolice = New System.Windows.Forms.ComboBox()
        Me.lblTypeClassementElementGrillePolice = New System.Windows.Forms.Label()
        Me.cbTypeClassementElementGrilleArrierePlan = New System.Windows.Forms.ComboBox()
        Me.cbTypeClassementElementGrillePremierPlan = New System.Windows.Forms.ComboBox()
        Me.btTypeClassementElementGrilleArrierePlan = New System.Windows.Forms.Button()
        Me.btTypeClassementElementGrillePremierPlan = New System.Windows.Forms.Button()
        Me.lblTypeClassementElementGrilleArrierePlan = New System.Windows.Forms.Label()
        Me.lblTypeClassementElementGrillePremierPlan = New System.Windows.Forms.Label()
        Me.lbTypeClassementElementGrille = New System.Windows.Forms.ListBox()
        Me.lblTypeClassementSelectionnerElement = New System.Windows.Forms.Label()
        Me.lblTypeClassementElementGrilleTaille = New System.Windows.Forms.Label()
        Me.tpImages = New System.Windows.Forms.TabPage()
        Me.lblHauteurMaximumPX = New System.Windows.Forms.Label()
        Me.numHauteurMaximum = New System.Windows.Forms.NumericUpDown()
        Me.rbAfficherChaqueImageS = New System.Windows.Forms.Label()
        Me.numTempoAffichageImage = New System.Windows.Forms.NumericUpDown()
        Me.lblHauteurMaximumImage = New System.Windows.Forms.Label()
        Me.lbImages = New System.Windows.Forms.ListBox()
        Me.lblLargeurMaximumPX = New System.Windows.Forms.Label()
        Me.numLargeurMaximum = New System.Windows.Forms.NumericUpDown()
        Me.lblLargeurMaximumImage = New System.Windows.Forms.Label()
        Me.lblAjouterSupprimerImages = New System.Windows.Forms.Label()
        Me.btImageSupprimer = New System.Windows.Forms.Button()
        Me.btImageBas = New System.Windows.Forms.Button()
        Me.btImageHaut = New System.Windows.Forms.Button()
        Me.btImageAjouter = New System.Windows.Forms.Button()
        Me.PanelImages = New System.Windows.Forms.Panel()
        Me.rbGenererUneSeuleImage = New System.Windows.Forms.RadioButton()
        Me.rbAfficherToutesLesImages = New System.Windows.Forms.RadioButton()
        Me.tpTextes = New System.Windows.Forms.TabPage()
        Me.chkRemplacerTextePanneauBas = New System.Windows.Forms.CheckBox()
        Me.chkRemplacerTextePanneauHaut = New System.Windows.Forms.CheckBox()
        Me.cbLangue = New System.Windows.Forms.ComboBox()
        Me.lblLangue = New System.Windows.Forms.Label()
        Me.txtTextePanneauBas = New System.Windows.Forms.TextBox()
        Me.txtTextePanneauHaut = New System.Windows.Forms.TextBox()
        Me.cbTypeClassement = New System.Windows.Forms.ComboBox()
        Me.lblTypeClassement = New System.Windows.Forms.Label()
        Me.cbIndexCanal = New System.Windows.Forms.ComboBox()
        Me.lblPortLocal = New System.Windows.Forms.Label()
        Me.numPortLocal = New System.Windows.Forms.NumericUpDown()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.chkActiverCanal = New System.Windows.Forms.CheckBox()
        Me.btTemplate = New Elite.ButtonTemplate()
        Me.gsConnexionReseau = New Elite.GroupSeparator()
        Me.gsParametreTv = New Elite.GroupSeparator()
        Me.PanelActiverCanal = New System.Windows.Forms.Panel()
        Me.tcTv.SuspendLayout()
        Me.tpColonnes.SuspendLayout()
        CType(Me.dgvColonnes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpOptions.SuspendLayout()
        CType(Me.numPageFin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPageDebut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTempoPageAutre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTempoPage1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNbLignes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPolicesCouleurs.SuspendLayout()
        Me.tpImages.SuspendLayout()
        CType(Me.numHauteurMaximum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTempoAffichageImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numLargeurMaximum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelImages.SuspendLayout()
        Me.tpTextes.SuspendLayout()
        CType(Me.numPortLocal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelActiverCanal.SuspendLayout()
        Me.SuspendLayout()
        '
        'btOK
        '
        Me.btOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btOK.Location = New System.Drawing.Point(285, 514)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 129
        Me.btOK.Text = "btOK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'btAnnuler
        '
        Me.btAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAnnuler.Location = New System.Drawing.Point(366, 514)
        Me.btAnnuler.Name = "btAnnuler"
        Me.btAnnuler.Size = New System.Drawing.Size(75, 23)
        Me.btAnnuler.TabIndex = 128
        Me.btAnnuler.Text = "btAnnuler"
        Me.btAnnuler.UseVisualStyleBackColor = True
        '
        'tcTv
        '
        Me.tcTv.Controls.Add(Me.tpColonnes)
        Me.tcTv.Controls.Add(Me.tpOptions)
        Me.tcTv.Controls.Add(Me.tpPolicesCouleurs)
        Me.tcTv.Controls.Add(Me.tpImages)
        Me.tcTv.Controls.Add(Me.tpTextes)
        Me.tcTv.Location = New System.Drawing.Point(15, 38)
        Me.tcTv.Name = "tcTv"
        Me.tcTv.SelectedIndex = 0
        Me.tcTv.Size = New System.Drawing.Size(384, 304)
        Me.tcTv.TabIndex = 130
        '
        'tpColonnes
        '
        Me.tpColonnes.Controls.Add(Me.chkAfficherClassementDeuxColonnes)
        Me.tpColonnes.Controls.Add(Me.lblAjouterSupprimerColonnes)
        Me.tpColonnes.Controls.Add(Me.btColonneBas)
        Me.tpColonnes.Controls.Add(Me.btColonneHaut)
        Me.tpColonnes.Controls.Add(Me.dgvColonnes)
        Me.tpColonnes.Location = New System.Drawing.Point(4, 22)
        Me.tpColonnes.Name = "tpColonnes"
        Me.tpColonnes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpColonnes.Size = New System.Drawing.Size(376, 278)
        Me.tpColonnes.TabIndex = 5
        Me.tpColonnes.Text = "tpColonnes"
        Me.tpColonnes.UseVisualStyleBackColor = True
        '
        'chkAfficherClassementDeuxColonnes
        '
        Me.chkAfficherClassementDeuxColonnes.AutoSize = True
        Me.chkAfficherClassementDeuxColonnes.Location = New System.Drawing.Point(9, 254)
        Me.chkAfficherClassementDeuxColonnes.Name = "chkAfficherClassementDeuxColonnes"
        Me.chkAfficherClassementDeuxColonnes.Size = New System.Drawing.Size(203, 17)
        Me.chkAfficherClassementDeuxColonnes.TabIndex = 187
        Me.chkAfficherClassementDeuxColonnes.Text = "chkAfficherClassementDeuxColonnes"
        Me.chkAfficherClassementDeuxColonnes.UseVisualStyleBackColor = True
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
        'btColonneBas
        '
        Me.btColonneBas.Enabled = False
        Me.btColonneBas.Image = My.Resources.Resources.FlecheBas16x16
        Me.btColonneBas.Location = New System.Drawing.Point(333, 6)
        Me.btColonneBas.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btColonneBas.Name = "btColonneBas"
        Me.btColonneBas.Size = New System.Drawing.Size(32, 24)
        Me.btColonneBas.TabIndex = 185
        Me.btColonneBas.UseVisualStyleBackColor = True
        '
        'btColonneHaut
        '
        Me.btColonneHaut.Enabled = False
        Me.btColonneHaut.Image = My.Resources.Resources.FlecheHaut16x16
        Me.btColonneHaut.Location = New System.Drawing.Point(297, 6)
        Me.btColonneHaut.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btColonneHaut.Name = "btColonneHaut"
        Me.btColonneHaut.Size = New System.Drawing.Size(32, 24)
        Me.btColonneHaut.TabIndex = 184
        Me.btColonneHaut.UseVisualStyleBackColor = True
        '
        'dgvColonnes
        '
        Me.dgvColonnes.AllowUserToResizeColumns = False
        Me.dgvColonnes.AllowUserToResizeRows = False
        Me.dgvColonnes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvColonnes.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvColonnes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvColonnes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colChamp, Me.colSelectionChamp, Me.colLargeur, Me.colAlignement})
        Me.dgvColonnes.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvColonnes.Location = New System.Drawing.Point(6, 36)
        Me.dgvColonnes.Name = "dgvColonnes"
        Me.dgvColonnes.ShowCellToolTips = False
        Me.dgvColonnes.Size = New System.Drawing.Size(359, 212)
        Me.dgvColonnes.TabIndex = 183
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
        Me.colSelectionChamp.FillWeight = 20.0!
        Me.colSelectionChamp.HeaderText = "colSelectionChamp"
        Me.colSelectionChamp.Name = "colSelectionChamp"
        '
        'colLargeur
        '
        Me.colLargeur.FillWeight = 50.0!
        Me.colLargeur.HeaderText = "colLargeur"
        Me.colLargeur.Name = "colLargeur"
        Me.colLargeur.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colAlignement
        '
        Me.colAlignement.HeaderText = "colAlignement"
        Me.colAlignement.Name = "colAlignement"
        '
        'tpOptions
        '
        Me.tpOptions.Controls.Add(Me.lblTempoPageAutreS)
        Me.tpOptions.Controls.Add(Me.lblTempoPage1S)
        Me.tpOptions.Controls.Add(Me.chkMasquerConcurrentSansPassage)
        Me.tpOptions.Controls.Add(Me.numPageFin)
        Me.tpOptions.Controls.Add(Me.numPageDebut)
        Me.tpOptions.Controls.Add(Me.lblTempoPageAutre)
        Me.tpOptions.Controls.Add(Me.numTempoPageAutre)
        Me.tpOptions.Controls.Add(Me.numTempoPage1)
        Me.tpOptions.Controls.Add(Me.numNbLignes)
        Me.tpOptions.Controls.Add(Me.lblNbLignes)
        Me.tpOptions.Controls.Add(Me.lblPageFin)
        Me.tpOptions.Controls.Add(Me.lblPageDebut)
        Me.tpOptions.Controls.Add(Me.lblTempoPage1)
        Me.tpOptions.Location = New System.Drawing.Point(4, 22)
        Me.tpOptions.Name = "tpOptions"
        Me.tpOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOptions.Size = New System.Drawing.Size(376, 278)
        Me.tpOptions.TabIndex = 3
        Me.tpOptions.Text = "tpOptions"
        Me.tpOptions.UseVisualStyleBackColor = True
        '
        'lblTempoPageAutreS
        '
        Me.lblTempoPageAutreS.AutoSize = True
        Me.lblTempoPageAutreS.Location = New System.Drawing.Point(237, 146)
        Me.lblTempoPageAutreS.Name = "lblTempoPageAutreS"
        Me.lblTempoPageAutreS.Size = New System.Drawing.Size(12, 13)
        Me.lblTempoPageAutreS.TabIndex = 37
        Me.lblTempoPageAutreS.Text = "s"
        '
        'lblTempoPage1S
        '
        Me.lblTempoPage1S.AutoSize = True
        Me.lblTempoPage1S.Location = New System.Drawing.Point(237, 114)
        Me.lblTempoPage1S.Name = "lblTempoPage1S"
        Me.lblTempoPage1S.Size = New System.Drawing.Size(12, 13)
        Me.lblTempoPage1S.TabIndex = 38
        Me.lblTempoPage1S.Text = "s"
        '
        'chkMasquerConcurrentSansPassage
        '
        Me.chkMasquerConcurrentSansPassage.AutoSize = True
        Me.chkMasquerConcurrentSansPassage.Location = New System.Drawing.Point(9, 187)
        Me.chkMasquerConcurrentSansPassage.Name = "chkMasquerConcurrentSansPassage"
        Me.chkMasquerConcurrentSansPassage.Size = New System.Drawing.Size(202, 17)
        Me.chkMasquerConcurrentSansPassage.TabIndex = 36
        Me.chkMasquerConcurrentSansPassage.Text = "chkMasquerConcurrentSansPassage"
        Me.chkMasquerConcurrentSansPassage.UseVisualStyleBackColor = True
        '
        'numPageFin
        '
        Me.numPageFin.Location = New System.Drawing.Point(168, 80)
        Me.numPageFin.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numPageFin.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPageFin.Name = "numPageFin"
        Me.numPageFin.Size = New System.Drawing.Size(63, 20)
        Me.numPageFin.TabIndex = 32
        Me.numPageFin.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'numPageDebut
        '
        Me.numPageDebut.Location = New System.Drawing.Point(168, 48)
        Me.numPageDebut.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numPageDebut.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPageDebut.Name = "numPageDebut"
        Me.numPageDebut.Size = New System.Drawing.Size(63, 20)
        Me.numPageDebut.TabIndex = 27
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
        Me.numTempoPageAutre.Location = New System.Drawing.Point(168, 144)
        Me.numTempoPageAutre.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numTempoPageAutre.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numTempoPageAutre.Name = "numTempoPageAutre"
        Me.numTempoPageAutre.Size = New System.Drawing.Size(63, 20)
        Me.numTempoPageAutre.TabIndex = 35
        Me.numTempoPageAutre.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'numTempoPage1
        '
        Me.numTempoPage1.Location = New System.Drawing.Point(168, 112)
        Me.numTempoPage1.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numTempoPage1.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numTempoPage1.Name = "numTempoPage1"
        Me.numTempoPage1.Size = New System.Drawing.Size(63, 20)
        Me.numTempoPage1.TabIndex = 34
        Me.numTempoPage1.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'numNbLignes
        '
        Me.numNbLignes.Location = New System.Drawing.Point(168, 16)
        Me.numNbLignes.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.numNbLignes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numNbLignes.Name = "numNbLignes"
        Me.numNbLignes.Size = New System.Drawing.Size(63, 20)
        Me.numNbLignes.TabIndex = 26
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
        'tpPolicesCouleurs
        '
        Me.tpPolicesCouleurs.Controls.Add(Me.lblTypeClassementElementGrilleStyle)
        Me.tpPolicesCouleurs.Controls.Add(Me.cbTypeClassementElementGrilleStyle)
        Me.tpPolicesCouleurs.Controls.Add(Me.cbTypeClassementElementGrilleTaille)
        Me.tpPolicesCouleurs.Controls.Add(Me.cbTypeClassementElementGrillePolice)
        Me.tpPolicesCouleurs.Controls.Add(Me.lblTypeClassementElementGrillePolice)
        Me.tpPolicesCouleurs.Controls.Add(Me.cbTypeClassementElementGrilleArrierePlan)
        Me.tpPolicesCouleurs.Controls.Add(Me.cbTypeClassementElementGrillePremierPlan)
        Me.tpPolicesCouleurs.Controls.Add(Me.btTypeClassementElementGrilleArrierePlan)
        Me.tpPolicesCouleurs.Controls.Add(Me.btTypeClassementElementGrillePremierPlan)
        Me.tpPolicesCouleurs.Controls.Add(Me.lblTypeClassementElementGrilleArrierePlan)
        Me.tpPolicesCouleurs.Controls.Add(Me.lblTypeClassementElementGrillePremierPlan)
        Me.tpPolicesCouleurs.Controls.Add(Me.lbTypeClassementElementGrille)
        Me.tpPolicesCouleurs.Controls.Add(Me.lblTypeClassementSelectionnerElement)
        Me.tpPolicesCouleurs.Controls.Add(Me.lblTypeClassementElementGrilleTaille)
        Me.tpPolicesCouleurs.Location = New System.Drawing.Point(4, 22)
        Me.tpPolicesCouleurs.Name = "tpPolicesCouleurs"
        Me.tpPolicesCouleurs.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPolicesCouleurs.Size = New System.Drawing.Size(376, 278)
        Me.tpPolicesCouleurs.TabIndex = 1
        Me.tpPolicesCouleurs.Text = "tpPolicesCouleurs"
        Me.tpPolicesCouleurs.UseVisualStyleBackColor = True
        '
        'lblTypeClassementElementGrilleStyle
        '
        Me.lblTypeClassementElementGrilleStyle.AutoSize = True
        Me.lblTypeClassementElementGrilleStyle.Location = New System.Drawing.Point(277, 92)
        Me.lblTypeClassementElementGrilleStyle.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTypeClassementElementGrilleStyle.Name = "lblTypeClassementElementGrilleStyle"
        Me.lblTypeClassementElementGrilleStyle.Size = New System.Drawing.Size(179, 13)
        Me.lblTypeClassementElementGrilleStyle.TabIndex = 180
        Me.lblTypeClassementElementGrilleStyle.Text = "lblTypeClassementElementGrilleStyle"
        '
        'cbTypeClassementElementGrilleStyle
        '
        Me.cbTypeClassementElementGrilleStyle.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbTypeClassementElementGrilleStyle.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbTypeClassementElementGrilleStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTypeClassementElementGrilleStyle.FormattingEnabled = True
        Me.cbTypeClassementElementGrilleStyle.Location = New System.Drawing.Point(280, 111)
        Me.cbTypeClassementElementGrilleStyle.Name = "cbTypeClassementElementGrilleStyle"
        Me.cbTypeClassementElementGrilleStyle.Size = New System.Drawing.Size(85, 21)
        Me.cbTypeClassementElementGrilleStyle.TabIndex = 181
        '
        'cbTypeClassementElementGrilleTaille
        '
        Me.cbTypeClassementElementGrilleTaille.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbTypeClassementElementGrilleTaille.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbTypeClassementElementGrilleTaille.FormattingEnabled = True
        Me.cbTypeClassementElementGrilleTaille.Location = New System.Drawing.Point(168, 111)
        Me.cbTypeClassementElementGrilleTaille.Name = "cbTypeClassementElementGrilleTaille"
        Me.cbTypeClassementElementGrilleTaille.Size = New System.Drawing.Size(65, 21)
        Me.cbTypeClassementElementGrilleTaille.TabIndex = 179
        '
        'cbTypeClassementElementGrillePolice
        '
        Me.cbTypeClassementElementGrillePolice.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbTypeClassementElementGrillePolice.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbTypeClassementElementGrillePolice.FormattingEnabled = True
        Me.cbTypeClassementElementGrillePolice.Location = New System.Drawing.Point(168, 56)
        Me.cbTypeClassementElementGrillePolice.Name = "cbTypeClassementElementGrillePolice"
        Me.cbTypeClassementElementGrillePolice.Size = New System.Drawing.Size(197, 21)
        Me.cbTypeClassementElementGrillePolice.TabIndex = 177
        '
        'lblTypeClassementElementGrillePolice
        '
        Me.lblTypeClassementElementGrillePolice.AutoSize = True
        Me.lblTypeClassementElementGrillePolice.Location = New System.Drawing.Point(165, 37)
        Me.lblTypeClassementElementGrillePolice.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTypeClassementElementGrillePolice.Name = "lblTypeClassementElementGrillePolice"
        Me.lblTypeClassementElementGrillePolice.Size = New System.Drawing.Size(185, 13)
        Me.lblTypeClassementElementGrillePolice.TabIndex = 176
        Me.lblTypeClassementElementGrillePolice.Text = "lblTypeClassementElementGrillePolice"
        '
        'cbTypeClassementElementGrilleArrierePlan
        '
        Me.cbTypeClassementElementGrilleArrierePlan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTypeClassementElementGrilleArrierePlan.FormattingEnabled = True
        Me.cbTypeClassementElementGrilleArrierePlan.Location = New System.Drawing.Point(168, 214)
        Me.cbTypeClassementElementGrilleArrierePlan.Name = "cbTypeClassementElementGrilleArrierePlan"
        Me.cbTypeClassementElementGrilleArrierePlan.Size = New System.Drawing.Size(106, 21)
        Me.cbTypeClassementElementGrilleArrierePlan.TabIndex = 175
        '
        'cbTypeClassementElementGrillePremierPlan
        '
        Me.cbTypeClassementElementGrillePremierPlan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTypeClassementElementGrillePremierPlan.FormattingEnabled = True
        Me.cbTypeClassementElementGrillePremierPlan.Location = New System.Drawing.Point(168, 167)
        Me.cbTypeClassementElementGrillePremierPlan.Name = "cbTypeClassementElementGrillePremierPlan"
        Me.cbTypeClassementElementGrillePremierPlan.Size = New System.Drawing.Size(106, 21)
        Me.cbTypeClassementElementGrillePremierPlan.TabIndex = 175
        '
        'btTypeClassementElementGrilleArrierePlan
        '
        Me.btTypeClassementElementGrilleArrierePlan.BackColor = System.Drawing.Color.Black
        Me.btTypeClassementElementGrilleArrierePlan.Location = New System.Drawing.Point(280, 213)
        Me.btTypeClassementElementGrilleArrierePlan.Name = "btTypeClassementElementGrilleArrierePlan"
        Me.btTypeClassementElementGrilleArrierePlan.Size = New System.Drawing.Size(48, 23)
        Me.btTypeClassementElementGrilleArrierePlan.TabIndex = 174
        Me.btTypeClassementElementGrilleArrierePlan.UseVisualStyleBackColor = False
        '
        'btTypeClassementElementGrillePremierPlan
        '
        Me.btTypeClassementElementGrillePremierPlan.BackColor = System.Drawing.Color.Black
        Me.btTypeClassementElementGrillePremierPlan.Location = New System.Drawing.Point(280, 166)
        Me.btTypeClassementElementGrillePremierPlan.Name = "btTypeClassementElementGrillePremierPlan"
        Me.btTypeClassementElementGrillePremierPlan.Size = New System.Drawing.Size(48, 23)
        Me.btTypeClassementElementGrillePremierPlan.TabIndex = 174
        Me.btTypeClassementElementGrillePremierPlan.UseVisualStyleBackColor = False
        '
        'lblTypeClassementElementGrilleArrierePlan
        '
        Me.lblTypeClassementElementGrilleArrierePlan.AutoSize = True
        Me.lblTypeClassementElementGrilleArrierePlan.Location = New System.Drawing.Point(165, 195)
        Me.lblTypeClassementElementGrilleArrierePlan.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTypeClassementElementGrilleArrierePlan.Name = "lblTypeClassementElementGrilleArrierePlan"
        Me.lblTypeClassementElementGrilleArrierePlan.Size = New System.Drawing.Size(207, 13)
        Me.lblTypeClassementElementGrilleArrierePlan.TabIndex = 172
        Me.lblTypeClassementElementGrilleArrierePlan.Text = "lblTypeClassementElementGrilleArrierePlan"
        '
        'lblTypeClassementElementGrillePremierPlan
        '
        Me.lblTypeClassementElementGrillePremierPlan.AutoSize = True
        Me.lblTypeClassementElementGrillePremierPlan.Location = New System.Drawing.Point(165, 148)
        Me.lblTypeClassementElementGrillePremierPlan.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTypeClassementElementGrillePremierPlan.Name = "lblTypeClassementElementGrillePremierPlan"
        Me.lblTypeClassementElementGrillePremierPlan.Size = New System.Drawing.Size(212, 13)
        Me.lblTypeClassementElementGrillePremierPlan.TabIndex = 170
        Me.lblTypeClassementElementGrillePremierPlan.Text = "lblTypeClassementElementGrillePremierPlan"
        '
        'lbTypeClassementElementGrille
        '
        Me.lbTypeClassementElementGrille.FormattingEnabled = True
        Me.lbTypeClassementElementGrille.Location = New System.Drawing.Point(9, 37)
        Me.lbTypeClassementElementGrille.Name = "lbTypeClassementElementGrille"
        Me.lbTypeClassementElementGrille.Size = New System.Drawing.Size(150, 199)
        Me.lbTypeClassementElementGrille.TabIndex = 169
        '
        'lblTypeClassementSelectionnerElement
        '
        Me.lblTypeClassementSelectionnerElement.AutoSize = True
        Me.lblTypeClassementSelectionnerElement.Location = New System.Drawing.Point(6, 18)
        Me.lblTypeClassementSelectionnerElement.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTypeClassementSelectionnerElement.Name = "lblTypeClassementSelectionnerElement"
        Me.lblTypeClassementSelectionnerElement.Size = New System.Drawing.Size(192, 13)
        Me.lblTypeClassementSelectionnerElement.TabIndex = 165
        Me.lblTypeClassementSelectionnerElement.Text = "lblTypeClassementSelectionnerElement"
        '
        'lblTypeClassementElementGrilleTaille
        '
        Me.lblTypeClassementElementGrilleTaille.AutoSize = True
        Me.lblTypeClassementElementGrilleTaille.Location = New System.Drawing.Point(165, 92)
        Me.lblTypeClassementElementGrilleTaille.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTypeClassementElementGrilleTaille.Name = "lblTypeClassementElementGrilleTaille"
        Me.lblTypeClassementElementGrilleTaille.Size = New System.Drawing.Size(181, 13)
        Me.lblTypeClassementElementGrilleTaille.TabIndex = 178
        Me.lblTypeClassementElementGrilleTaille.Text = "lblTypeClassementElementGrilleTaille"
        '
        'tpImages
        '
        Me.tpImages.Controls.Add(Me.lblHauteurMaximumPX)
        Me.tpImages.Controls.Add(Me.numHauteurMaximum)
        Me.tpImages.Controls.Add(Me.rbAfficherChaqueImageS)
        Me.tpImages.Controls.Add(Me.numTempoAffichageImage)
        Me.tpImages.Controls.Add(Me.lblHauteurMaximumImage)
        Me.tpImages.Controls.Add(Me.lbImages)
        Me.tpImages.Controls.Add(Me.lblLargeurMaximumPX)
        Me.tpImages.Controls.Add(Me.numLargeurMaximum)
        Me.tpImages.Controls.Add(Me.lblLargeurMaximumImage)
        Me.tpImages.Controls.Add(Me.lblAjouterSupprimerImages)
        Me.tpImages.Controls.Add(Me.btImageSupprimer)
        Me.tpImages.Controls.Add(Me.btImageBas)
        Me.tpImages.Controls.Add(Me.btImageHaut)
        Me.tpImages.Controls.Add(Me.btImageAjouter)
        Me.tpImages.Controls.Add(Me.PanelImages)
        Me.tpImages.Location = New System.Drawing.Point(4, 22)
        Me.tpImages.Name = "tpImages"
        Me.tpImages.Padding = New System.Windows.Forms.Padding(3)
        Me.tpImages.Size = New System.Drawing.Size(376, 278)
        Me.tpImages.TabIndex = 2
        Me.tpImages.Text = "tpImages"
        Me.tpImages.UseVisualStyleBackColor = True
        '
        'lblHauteurMaximumPX
        '
        Me.lblHauteurMaximumPX.AutoSize = True
        Me.lblHauteurMaximumPX.Location = New System.Drawing.Point(237, 242)
        Me.lblHauteurMaximumPX.Name = "lblHauteurMaximumPX"
        Me.lblHauteurMaximumPX.Size = New System.Drawing.Size(18, 13)
        Me.lblHauteurMaximumPX.TabIndex = 180
        Me.lblHauteurMaximumPX.Text = "px"
        '
        'numHauteurMaximum
        '
        Me.numHauteurMaximum.Location = New System.Drawing.Point(168, 240)
        Me.numHauteurMaximum.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numHauteurMaximum.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numHauteurMaximum.Name = "numHauteurMaximum"
        Me.numHauteurMaximum.Size = New System.Drawing.Size(63, 20)
        Me.numHauteurMaximum.TabIndex = 178
        Me.numHauteurMaximum.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'rbAfficherChaqueImageS
        '
        Me.rbAfficherChaqueImageS.AutoSize = True
        Me.rbAfficherChaqueImageS.Location = New System.Drawing.Point(330, 175)
        Me.rbAfficherChaqueImageS.Name = "rbAfficherChaqueImageS"
        Me.rbAfficherChaqueImageS.Size = New System.Drawing.Size(12, 13)
        Me.rbAfficherChaqueImageS.TabIndex = 173
        Me.rbAfficherChaqueImageS.Text = "s"
        '
        'numTempoAffichageImage
        '
        Me.numTempoAffichageImage.Enabled = False
        Me.numTempoAffichageImage.Location = New System.Drawing.Point(261, 173)
        Me.numTempoAffichageImage.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numTempoAffichageImage.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numTempoAffichageImage.Name = "numTempoAffichageImage"
        Me.numTempoAffichageImage.Size = New System.Drawing.Size(63, 20)
        Me.numTempoAffichageImage.TabIndex = 172
        Me.numTempoAffichageImage.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'lblHauteurMaximumImage
        '
        Me.lblHauteurMaximumImage.Location = New System.Drawing.Point(6, 242)
        Me.lblHauteurMaximumImage.Margin = New System.Windows.Forms.Padding(3)
        Me.lblHauteurMaximumImage.Name = "lblHauteurMaximumImage"
        Me.lblHauteurMaximumImage.Size = New System.Drawing.Size(156, 26)
        Me.lblHauteurMaximumImage.TabIndex = 179
        Me.lblHauteurMaximumImage.Text = "lblHauteurMaximumImage"
        '
        'lbImages
        '
        Me.lbImages.FormattingEnabled = True
        Me.lbImages.Location = New System.Drawing.Point(9, 36)
        Me.lbImages.Name = "lbImages"
        Me.lbImages.Size = New System.Drawing.Size(356, 108)
        Me.lbImages.TabIndex = 170
        '
        'lblLargeurMaximumPX
        '
        Me.lblLargeurMaximumPX.AutoSize = True
        Me.lblLargeurMaximumPX.Location = New System.Drawing.Point(237, 210)
        Me.lblLargeurMaximumPX.Name = "lblLargeurMaximumPX"
        Me.lblLargeurMaximumPX.Size = New System.Drawing.Size(18, 13)
        Me.lblLargeurMaximumPX.TabIndex = 177
        Me.lblLargeurMaximumPX.Text = "px"
        '
        'numLargeurMaximum
        '
        Me.numLargeurMaximum.Location = New System.Drawing.Point(168, 208)
        Me.numLargeurMaximum.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numLargeurMaximum.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numLargeurMaximum.Name = "numLargeurMaximum"
        Me.numLargeurMaximum.Size = New System.Drawing.Size(63, 20)
        Me.numLargeurMaximum.TabIndex = 175
        Me.numLargeurMaximum.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'lblLargeurMaximumImage
        '
        Me.lblLargeurMaximumImage.Location = New System.Drawing.Point(6, 210)
        Me.lblLargeurMaximumImage.Margin = New System.Windows.Forms.Padding(3)
        Me.lblLargeurMaximumImage.Name = "lblLargeurMaximumImage"
        Me.lblLargeurMaximumImage.Size = New System.Drawing.Size(156, 26)
        Me.lblLargeurMaximumImage.TabIndex = 176
        Me.lblLargeurMaximumImage.Text = "lblLargeurMaximumImage"
        '
        'lblAjouterSupprimerImages
        '
        Me.lblAjouterSupprimerImages.AutoSize = True
        Me.lblAjouterSupprimerImages.Location = New System.Drawing.Point(6, 17)
        Me.lblAjouterSupprimerImages.Margin = New System.Windows.Forms.Padding(3)
        Me.lblAjouterSupprimerImages.Name = "lblAjouterSupprimerImages"
        Me.lblAjouterSupprimerImages.Size = New System.Drawing.Size(131, 13)
        Me.lblAjouterSupprimerImages.TabIndex = 161
        Me.lblAjouterSupprimerImages.Text = "lblAjouterSupprimerImages"
        '
        'btImageSupprimer
        '
        Me.btImageSupprimer.Enabled = False
        Me.btImageSupprimer.Image = CType(resources.GetObject("btImageSupprimer.Image"), System.Drawing.Image)
        Me.btImageSupprimer.Location = New System.Drawing.Point(261, 6)
        Me.btImageSupprimer.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btImageSupprimer.Name = "btImageSupprimer"
        Me.btImageSupprimer.Size = New System.Drawing.Size(32, 24)
        Me.btImageSupprimer.TabIndex = 163
        Me.btImageSupprimer.UseVisualStyleBackColor = True
        '
        'btImageBas
        '
        Me.btImageBas.Enabled = False
        Me.btImageBas.Image = My.Resources.Resources.FlecheBas16x16
        Me.btImageBas.Location = New System.Drawing.Point(333, 6)
        Me.btImageBas.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btImageBas.Name = "btImageBas"
        Me.btImageBas.Size = New System.Drawing.Size(32, 24)
        Me.btImageBas.TabIndex = 163
        Me.btImageBas.UseVisualStyleBackColor = True
        '
        'btImageHaut
        '
        Me.btImageHaut.Enabled = False
        Me.btImageHaut.Image = My.Resources.Resources.FlecheHaut16x16
        Me.btImageHaut.Location = New System.Drawing.Point(297, 6)
        Me.btImageHaut.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btImageHaut.Name = "btImageHaut"
        Me.btImageHaut.Size = New System.Drawing.Size(32, 24)
        Me.btImageHaut.TabIndex = 162
        Me.btImageHaut.UseVisualStyleBackColor = True
        '
        'btImageAjouter
        '
        Me.btImageAjouter.Image = My.Resources.Resources.Ajouter16x16
        Me.btImageAjouter.Location = New System.Drawing.Point(225, 6)
        Me.btImageAjouter.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btImageAjouter.Name = "btImageAjouter"
        Me.btImageAjouter.Size = New System.Drawing.Size(32, 24)
        Me.btImageAjouter.TabIndex = 162
        Me.btImageAjouter.UseVisualStyleBackColor = True
        '
        'PanelImages
        '
        Me.PanelImages.Controls.Add(Me.rbGenererUneSeuleImage)
        Me.PanelImages.Controls.Add(Me.rbAfficherToutesLesImages)
        Me.PanelImages.Location = New System.Drawing.Point(6, 150)
        Me.PanelImages.Name = "PanelImages"
        Me.PanelImages.Size = New System.Drawing.Size(224, 52)
        Me.PanelImages.TabIndex = 181
        '
        'rbGenererUneSeuleImage
        '
        Me.rbGenererUneSeuleImage.AutoSize = True
        Me.rbGenererUneSeuleImage.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbGenererUneSeuleImage.Location = New System.Drawing.Point(3, 3)
        Me.rbGenererUneSeuleImage.Name = "rbGenererUneSeuleImage"
        Me.rbGenererUneSeuleImage.Size = New System.Drawing.Size(148, 17)
        Me.rbGenererUneSeuleImage.TabIndex = 174
        Me.rbGenererUneSeuleImage.Text = "rbGenererUneSeuleImage"
        Me.rbGenererUneSeuleImage.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbGenererUneSeuleImage.UseVisualStyleBackColor = True
        '
        'rbAfficherToutesLesImages
        '
        Me.rbAfficherToutesLesImages.AutoSize = True
        Me.rbAfficherToutesLesImages.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbAfficherToutesLesImages.Location = New System.Drawing.Point(3, 26)
        Me.rbAfficherToutesLesImages.Name = "rbAfficherToutesLesImages"
        Me.rbAfficherToutesLesImages.Size = New System.Drawing.Size(154, 17)
        Me.rbAfficherToutesLesImages.TabIndex = 174
        Me.rbAfficherToutesLesImages.Text = "rbAfficherToutesLesImages"
        Me.rbAfficherToutesLesImages.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbAfficherToutesLesImages.UseVisualStyleBackColor = True
        '
        'tpTextes
        '
        Me.tpTextes.Controls.Add(Me.chkRemplacerTextePanneauBas)
        Me.tpTextes.Controls.Add(Me.chkRemplacerTextePanneauHaut)
        Me.tpTextes.Controls.Add(Me.cbLangue)
        Me.tpTextes.Controls.Add(Me.lblLangue)
        Me.tpTextes.Controls.Add(Me.txtTextePanneauBas)
        Me.tpTextes.Controls.Add(Me.txtTextePanneauHaut)
        Me.tpTextes.Location = New System.Drawing.Point(4, 22)
        Me.tpTextes.Name = "tpTextes"
        Me.tpTextes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTextes.Size = New System.Drawing.Size(376, 278)
        Me.tpTextes.TabIndex = 6
        Me.tpTextes.Text = "tpTextes"
        Me.tpTextes.UseVisualStyleBackColor = True
        '
        'chkRemplacerTextePanneauBas
        '
        Me.chkRemplacerTextePanneauBas.AutoSize = True
        Me.chkRemplacerTextePanneauBas.Checked = True
        Me.chkRemplacerTextePanneauBas.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRemplacerTextePanneauBas.Location = New System.Drawing.Point(9, 118)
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
        Me.chkRemplacerTextePanneauHaut.Location = New System.Drawing.Point(9, 60)
        Me.chkRemplacerTextePanneauHaut.Name = "chkRemplacerTextePanneauHaut"
        Me.chkRemplacerTextePanneauHaut.Size = New System.Drawing.Size(188, 17)
        Me.chkRemplacerTextePanneauHaut.TabIndex = 195
        Me.chkRemplacerTextePanneauHaut.Text = "chkRemplacerTextePanneauHaut"
        Me.chkRemplacerTextePanneauHaut.UseVisualStyleBackColor = True
        '
        'cbLangue
        '
        Me.cbLangue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLangue.FormattingEnabled = True
        Me.cbLangue.Location = New System.Drawing.Point(168, 15)
        Me.cbLangue.Name = "cbLangue"
        Me.cbLangue.Size = New System.Drawing.Size(145, 21)
        Me.cbLangue.TabIndex = 194
        '
        'lblLangue
        '
        Me.lblLangue.Location = New System.Drawing.Point(6, 18)
        Me.lblLangue.Margin = New System.Windows.Forms.Padding(3)
        Me.lblLangue.Name = "lblLangue"
        Me.lblLangue.Size = New System.Drawing.Size(156, 26)
        Me.lblLangue.TabIndex = 193
        Me.lblLangue.Text = "lblLangue"
        '
        'txtTextePanneauBas
        '
        Me.txtTextePanneauBas.Location = New System.Drawing.Point(29, 141)
        Me.txtTextePanneauBas.Name = "txtTextePanneauBas"
        Me.txtTextePanneauBas.Size = New System.Drawing.Size(284, 20)
        Me.txtTextePanneauBas.TabIndex = 192
        '
        'txtTextePanneauHaut
        '
        Me.txtTextePanneauHaut.Location = New System.Drawing.Point(29, 83)
        Me.txtTextePanneauHaut.Name = "txtTextePanneauHaut"
        Me.txtTextePanneauHaut.Size = New System.Drawing.Size(284, 20)
        Me.txtTextePanneauHaut.TabIndex = 191
        '
        'cbTypeClassement
        '
        Me.cbTypeClassement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTypeClassement.FormattingEnabled = True
        Me.cbTypeClassement.Location = New System.Drawing.Point(174, 3)
        Me.cbTypeClassement.Name = "cbTypeClassement"
        Me.cbTypeClassement.Size = New System.Drawing.Size(210, 21)
        Me.cbTypeClassement.TabIndex = 175
        '
        'lblTypeClassement
        '
        Me.lblTypeClassement.Location = New System.Drawing.Point(12, 6)
        Me.lblTypeClassement.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTypeClassement.Name = "lblTypeClassement"
        Me.lblTypeClassement.Size = New System.Drawing.Size(156, 26)
        Me.lblTypeClassement.TabIndex = 176
        Me.lblTypeClassement.Text = "lblTypeClassement"
        '
        'cbIndexCanal
        '
        Me.cbIndexCanal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIndexCanal.FormattingEnabled = True
        Me.cbIndexCanal.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.cbIndexCanal.Location = New System.Drawing.Point(204, 105)
        Me.cbIndexCanal.Name = "cbIndexCanal"
        Me.cbIndexCanal.Size = New System.Drawing.Size(104, 21)
        Me.cbIndexCanal.TabIndex = 180
        '
        'lblPortLocal
        '
        Me.lblPortLocal.Location = New System.Drawing.Point(42, 44)
        Me.lblPortLocal.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPortLocal.Name = "lblPortLocal"
        Me.lblPortLocal.Size = New System.Drawing.Size(156, 26)
        Me.lblPortLocal.TabIndex = 177
        Me.lblPortLocal.Text = "lblPortLocal"
        '
        'numPortLocal
        '
        Me.numPortLocal.Location = New System.Drawing.Point(204, 42)
        Me.numPortLocal.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.numPortLocal.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPortLocal.Name = "numPortLocal"
        Me.numPortLocal.Size = New System.Drawing.Size(75, 20)
        Me.numPortLocal.TabIndex = 178
        Me.numPortLocal.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.RestoreDirectory = True
        '
        'ColorDialog1
        '
        Me.ColorDialog1.AnyColor = True
        Me.ColorDialog1.FullOpen = True
        '
        'chkActiverCanal
        '
        Me.chkActiverCanal.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkActiverCanal.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkActiverCanal.Location = New System.Drawing.Point(42, 108)
        Me.chkActiverCanal.Name = "chkActiverCanal"
        Me.chkActiverCanal.Size = New System.Drawing.Size(156, 30)
        Me.chkActiverCanal.TabIndex = 183
        Me.chkActiverCanal.Text = "chkActiverCanal"
        Me.chkActiverCanal.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkActiverCanal.UseVisualStyleBackColor = True
        '
        'btTemplate
        '
        Me.btTemplate.ImageBouton = My.Resources.Resources.NavigationAfficherPlus16x16
        Me.btTemplate.Location = New System.Drawing.Point(314, 104)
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
        'gsConnexionReseau
        '
        Me.gsConnexionReseau.ImageSeparator = My.Resources.Resources.Broadcast24x24
        Me.gsConnexionReseau.Location = New System.Drawing.Point(12, 12)
        Me.gsConnexionReseau.Name = "gsConnexionReseau"
        Me.gsConnexionReseau.Size = New System.Drawing.Size(429, 26)
        Me.gsConnexionReseau.TabIndex = 181
        Me.gsConnexionReseau.TextSeparator = "gsConnexionReseau"
        '
        'gsParametreTv
        '
        Me.gsParametreTv.ImageSeparator = My.Resources.Resources.TV24x24
        Me.gsParametreTv.Location = New System.Drawing.Point(12, 76)
        Me.gsParametreTv.Name = "gsParametreTv"
        Me.gsParametreTv.Size = New System.Drawing.Size(429, 26)
        Me.gsParametreTv.TabIndex = 170
        Me.gsParametreTv.TextSeparator = "gsParametreTv"
        '
        'PanelActiverCanal
        '
        Me.PanelActiverCanal.Controls.Add(Me.lblTypeClassement)
        Me.PanelActiverCanal.Controls.Add(Me.tcTv)
        Me.PanelActiverCanal.Controls.Add(Me.cbTypeClassement)
        Me.PanelActiverCanal.Location = New System.Drawing.Point(30, 141)
        Me.PanelActiverCanal.Name = "PanelActiverCanal"
        Me.PanelActiverCanal.Size = New System.Drawing.Size(410, 358)
        Me.PanelActiverCanal.TabIndex = 184
        '
        'FormTvParametre
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btAnnuler
        Me.ClientSize = New System.Drawing.Size(452, 544)
        Me.Controls.Add(Me.btTemplate)
        Me.Controls.Add(Me.gsConnexionReseau)
        Me.Controls.Add(Me.cbIndexCanal)
        Me.Controls.Add(Me.lblPortLocal)
        Me.Controls.Add(Me.numPortLocal)
        Me.Controls.Add(Me.gsParametreTv)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btAnnuler)
        Me.Controls.Add(Me.chkActiverCanal)
        Me.Controls.Add(Me.PanelActiverCanal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormTvParametre"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FormTvParametre"
        Me.tcTv.ResumeLayout(False)
        Me.tpColonnes.ResumeLayout(False)
        Me.tpColonnes.PerformLayout()
        CType(Me.dgvColonnes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOptions.ResumeLayout(False)
        Me.tpOptions.PerformLayout()
        CType(Me.numPageFin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPageDebut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTempoPageAutre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTempoPage1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNbLignes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPolicesCouleurs.ResumeLayout(False)
        Me.tpPolicesCouleurs.PerformLayout()
        Me.tpImages.ResumeLayout(False)
        Me.tpImages.PerformLayout()
        CType(Me.numHauteurMaximum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTempoAffichageImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numLargeurMaximum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelImages.ResumeLayout(False)
        Me.PanelImages.PerformLayout()
        Me.tpTextes.ResumeLayout(False)
        Me.tpTextes.PerformLayout()
        CType(Me.numPortLocal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelActiverCanal.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents btAnnuler As System.Windows.Forms.Button
    Friend WithEvents tcTv As System.Windows.Forms.TabControl
    Friend WithEvents tpPolicesCouleurs As System.Windows.Forms.TabPage
    Friend WithEvents lblTypeClassementSelectionnerElement As System.Windows.Forms.Label
    Friend WithEvents lblAjouterSupprimerImages As System.Windows.Forms.Label
    Friend WithEvents btImageBas As System.Windows.Forms.Button
    Friend WithEvents btImageSupprimer As System.Windows.Forms.Button
    Friend WithEvents btImageHaut As System.Windows.Forms.Button
    Friend WithEvents btImageAjouter As System.Windows.Forms.Button
    Friend WithEvents tpImages As System.Windows.Forms.TabPage
    Friend WithEvents tpOptions As System.Windows.Forms.TabPage
    Friend WithEvents lbTypeClassementElementGrille As System.Windows.Forms.ListBox
    Friend WithEvents lblTypeClassementElementGrillePremierPlan As System.Windows.Forms.Label
    Friend WithEvents lblTypeClassementElementGrilleArrierePlan As System.Windows.Forms.Label
    Friend WithEvents cbTypeClassementElementGrilleArrierePlan As System.Windows.Forms.ComboBox
    Friend WithEvents cbTypeClassementElementGrillePremierPlan As System.Windows.Forms.ComboBox
    Friend WithEvents btTypeClassementElementGrillePremierPlan As System.Windows.Forms.Button
    Friend WithEvents btTypeClassementElementGrilleArrierePlan As System.Windows.Forms.Button
    Friend WithEvents cbTypeClassementElementGrilleStyle As System.Windows.Forms.ComboBox
    Friend WithEvents lblTypeClassementElementGrilleStyle As System.Windows.Forms.Label
    Friend WithEvents cbTypeClassementElementGrilleTaille As System.Windows.Forms.ComboBox
    Friend WithEvents lblTypeClassementElementGrilleTaille As System.Windows.Forms.Label
    Friend WithEvents cbTypeClassementElementGrillePolice As System.Windows.Forms.ComboBox
    Friend WithEvents lblTypeClassementElementGrillePolice As System.Windows.Forms.Label
    Friend WithEvents lbImages As System.Windows.Forms.ListBox
    Friend WithEvents lblTempoPageAutreS As System.Windows.Forms.Label
    Friend WithEvents lblTempoPage1S As System.Windows.Forms.Label
    Friend WithEvents chkMasquerConcurrentSansPassage As System.Windows.Forms.CheckBox
    Friend WithEvents numPageFin As System.Windows.Forms.NumericUpDown
    Friend WithEvents numPageDebut As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTempoPageAutre As System.Windows.Forms.Label
    Friend WithEvents numTempoPageAutre As System.Windows.Forms.NumericUpDown
    Friend WithEvents numTempoPage1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents numNbLignes As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblNbLignes As System.Windows.Forms.Label
    Friend WithEvents lblPageFin As System.Windows.Forms.Label
    Friend WithEvents lblPageDebut As System.Windows.Forms.Label
    Friend WithEvents lblTempoPage1 As System.Windows.Forms.Label
    Friend WithEvents rbAfficherChaqueImageS As System.Windows.Forms.Label
    Friend WithEvents numTempoAffichageImage As System.Windows.Forms.NumericUpDown
    Friend WithEvents numLargeurMaximum As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLargeurMaximumImage As System.Windows.Forms.Label
    Friend WithEvents rbAfficherToutesLesImages As System.Windows.Forms.RadioButton
    Friend WithEvents rbGenererUneSeuleImage As System.Windows.Forms.RadioButton
    Friend WithEvents lblLargeurMaximumPX As System.Windows.Forms.Label
    Friend WithEvents lblHauteurMaximumPX As System.Windows.Forms.Label
    Friend WithEvents numHauteurMaximum As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHauteurMaximumImage As System.Windows.Forms.Label
    Friend WithEvents gsParametreTv As GroupSeparator
    Friend WithEvents tpColonnes As System.Windows.Forms.TabPage
    Friend WithEvents cbTypeClassement As System.Windows.Forms.ComboBox
    Friend WithEvents lblTypeClassement As System.Windows.Forms.Label
    Friend WithEvents dgvColonnes As System.Windows.Forms.DataGridView
    Friend WithEvents btColonneBas As System.Windows.Forms.Button
    Friend WithEvents btColonneHaut As System.Windows.Forms.Button
    Friend WithEvents tpTextes As System.Windows.Forms.TabPage
    Friend WithEvents cbLangue As System.Windows.Forms.ComboBox
    Friend WithEvents lblLangue As System.Windows.Forms.Label
    Friend WithEvents txtTextePanneauBas As System.Windows.Forms.TextBox
    Friend WithEvents txtTextePanneauHaut As System.Windows.Forms.TextBox
    Friend WithEvents cbIndexCanal As System.Windows.Forms.ComboBox
    Friend WithEvents lblPortLocal As System.Windows.Forms.Label
    Friend WithEvents numPortLocal As NumericUpDown
    Friend WithEvents gsConnexionReseau As GroupSeparator
    Friend WithEvents lblAjouterSupprimerColonnes As System.Windows.Forms.Label
    Friend WithEvents btTemplate As ButtonTemplate
    Friend WithEvents chkRemplacerTextePanneauBas As System.Windows.Forms.CheckBox
    Friend WithEvents chkRemplacerTextePanneauHaut As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents colChamp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSelectionChamp As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colLargeur As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAlignement As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents chkActiverCanal As System.Windows.Forms.CheckBox
    Friend WithEvents chkAfficherClassementDeuxColonnes As System.Windows.Forms.CheckBox
    Friend WithEvents PanelImages As System.Windows.Forms.Panel
    Friend WithEvents PanelActiverCanal As System.Windows.Forms.Panel
End Class
