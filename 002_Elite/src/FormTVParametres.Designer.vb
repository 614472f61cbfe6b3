<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTVParametres
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTVParametres))
        Me.btTexteAmeliorationTemps = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblTitre = New System.Windows.Forms.Label()
        Me.flpBtEnregistrer = New System.Windows.Forms.FlowLayoutPanel()
        Me.btAnnuler = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.numPageDebut = New System.Windows.Forms.NumericUpDown()
        Me.numNbLignesClassement = New System.Windows.Forms.NumericUpDown()
        Me.chkMasquerConcurrentSansPassage = New System.Windows.Forms.CheckBox()
        Me.lblPageDebut = New System.Windows.Forms.Label()
        Me.lblNbLignesClassement = New System.Windows.Forms.Label()
        Me.lblTempoPage1 = New System.Windows.Forms.Label()
        Me.numTempoPage1 = New System.Windows.Forms.NumericUpDown()
        Me.lblTempoPageAutre = New System.Windows.Forms.Label()
        Me.numTempoPageAutre = New System.Windows.Forms.NumericUpDown()
        Me.ColorDialog = New System.Windows.Forms.ColorDialog()
        Me.gbMarges = New System.Windows.Forms.GroupBox()
        Me.lblMargeDroite = New System.Windows.Forms.Label()
        Me.numMargeBas = New System.Windows.Forms.NumericUpDown()
        Me.lblMargeGauche = New System.Windows.Forms.Label()
        Me.lblMargeBas = New System.Windows.Forms.Label()
        Me.numMargeHaut = New System.Windows.Forms.NumericUpDown()
        Me.numMargeDroite = New System.Windows.Forms.NumericUpDown()
        Me.lblMargeHaut = New System.Windows.Forms.Label()
        Me.numMargeGauche = New System.Windows.Forms.NumericUpDown()
        Me.cbSelectionModele = New System.Windows.Forms.ComboBox()
        Me.btSupprimerModele = New System.Windows.Forms.Button()
        Me.btEnregistrerModele = New System.Windows.Forms.Button()
        Me.gbCouleurs = New System.Windows.Forms.GroupBox()
        Me.lblTexteAmeliorationTempsGlobal = New System.Windows.Forms.Label()
        Me.btTexteAmeliorationTempsGlobal = New System.Windows.Forms.Button()
        Me.lblFondLignePaire = New System.Windows.Forms.Label()
        Me.chkAfficherGrille = New System.Windows.Forms.CheckBox()
        Me.lblTexteAmeliorationTemps = New System.Windows.Forms.Label()
        Me.lblTextePanneauBas = New System.Windows.Forms.Label()
        Me.lblCouleurGrille = New System.Windows.Forms.Label()
        Me.lblTextePanneauHaut = New System.Windows.Forms.Label()
        Me.lblFondLigneImpaire = New System.Windows.Forms.Label()
        Me.lblFondPanneauBas = New System.Windows.Forms.Label()
        Me.lblFondEntete = New System.Windows.Forms.Label()
        Me.lblFondPanneauHaut = New System.Windows.Forms.Label()
        Me.btFondLignePaire = New System.Windows.Forms.Button()
        Me.btFondLigneImpaire = New System.Windows.Forms.Button()
        Me.btTextePanneauBas = New System.Windows.Forms.Button()
        Me.btCouleurGrille = New System.Windows.Forms.Button()
        Me.btFondPanneauBas = New System.Windows.Forms.Button()
        Me.btFondEntete = New System.Windows.Forms.Button()
        Me.btTextePanneauHaut = New System.Windows.Forms.Button()
        Me.btFondPanneauHaut = New System.Windows.Forms.Button()
        Me.gbConfiguration = New System.Windows.Forms.GroupBox()
        Me.numNbLigneDepart = New System.Windows.Forms.NumericUpDown()
        Me.lblNbLigneDepart = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.numPageFin = New System.Windows.Forms.NumericUpDown()
        Me.lblPageFin = New System.Windows.Forms.Label()
        Me.chkActiverCanal = New System.Windows.Forms.CheckBox()
        Me.FontDialog = New System.Windows.Forms.FontDialog()
        Me.tcCanal = New System.Windows.Forms.TabControl()
        Me.tpConfiguration = New System.Windows.Forms.TabPage()
        Me.tpCouleurs = New System.Windows.Forms.TabPage()
        Me.tpOptions = New System.Windows.Forms.TabPage()
        Me.gbLangue = New System.Windows.Forms.GroupBox()
        Me.cbLangueAffichage = New System.Windows.Forms.ComboBox()
        Me.lblLangueAffichage = New System.Windows.Forms.Label()
        Me.tpAutres = New System.Windows.Forms.TabPage()
        Me.gbTextePerso = New System.Windows.Forms.GroupBox()
        Me.txtTextePerso = New System.Windows.Forms.TextBox()
        Me.gbImagePerso = New System.Windows.Forms.GroupBox()
        Me.btImagePersoSupp = New System.Windows.Forms.Button()
        Me.txtImagePerso = New System.Windows.Forms.TextBox()
        Me.btImagePersoChoix = New System.Windows.Forms.Button()
        Me.btApercuModele = New System.Windows.Forms.Button()
        Me.cbSelectionTypeModele = New System.Windows.Forms.ComboBox()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.gbSelectionModele = New System.Windows.Forms.GroupBox()
        Me.lblSelectionModele = New System.Windows.Forms.Label()
        Me.lblSelectionTypeModele = New System.Windows.Forms.Label()
        Me.cbSelectionCanal = New System.Windows.Forms.ComboBox()
        Me.lblSelectionCanal = New System.Windows.Forms.Label()
        Me.gbSelectionnerCanal = New System.Windows.Forms.GroupBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tslListeModele = New System.Windows.Forms.ToolStripLabel()
        Me.tscbListeModele = New System.Windows.Forms.ToolStripComboBox()
        Me.tsbEnregistrerModele = New System.Windows.Forms.ToolStripButton()
        Me.tsbSupprimerModele = New System.Windows.Forms.ToolStripButton()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpBtEnregistrer.SuspendLayout()
        CType(Me.numPageDebut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNbLignesClassement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTempoPage1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTempoPageAutre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbMarges.SuspendLayout()
        CType(Me.numMargeBas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMargeHaut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMargeDroite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMargeGauche, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbCouleurs.SuspendLayout()
        Me.gbConfiguration.SuspendLayout()
        CType(Me.numNbLigneDepart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPageFin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcCanal.SuspendLayout()
        Me.tpConfiguration.SuspendLayout()
        Me.tpCouleurs.SuspendLayout()
        Me.tpOptions.SuspendLayout()
        Me.gbLangue.SuspendLayout()
        Me.tpAutres.SuspendLayout()
        Me.gbTextePerso.SuspendLayout()
        Me.gbImagePerso.SuspendLayout()
        Me.gbSelectionModele.SuspendLayout()
        Me.gbSelectionnerCanal.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btTexteAmeliorationTemps
        '
        Me.btTexteAmeliorationTemps.BackColor = System.Drawing.Color.Transparent
        Me.btTexteAmeliorationTemps.Image = CType(resources.GetObject("btTexteAmeliorationTemps.Image"), System.Drawing.Image)
        Me.btTexteAmeliorationTemps.Location = New System.Drawing.Point(162, 144)
        Me.btTexteAmeliorationTemps.Name = "btTexteAmeliorationTemps"
        Me.btTexteAmeliorationTemps.Size = New System.Drawing.Size(32, 23)
        Me.btTexteAmeliorationTemps.TabIndex = 3
        Me.btTexteAmeliorationTemps.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.lblTitre)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(459, 60)
        Me.Panel1.TabIndex = 34
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.TV48x48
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
        'flpBtEnregistrer
        '
        Me.flpBtEnregistrer.AutoSize = True
        Me.flpBtEnregistrer.Controls.Add(Me.btAnnuler)
        Me.flpBtEnregistrer.Controls.Add(Me.btOK)
        Me.flpBtEnregistrer.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flpBtEnregistrer.Location = New System.Drawing.Point(12, 608)
        Me.flpBtEnregistrer.Name = "flpBtEnregistrer"
        Me.flpBtEnregistrer.Size = New System.Drawing.Size(437, 30)
        Me.flpBtEnregistrer.TabIndex = 3
        '
        'btAnnuler
        '
        Me.btAnnuler.AutoSize = True
        Me.btAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAnnuler.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAnnuler.Location = New System.Drawing.Point(344, 3)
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
        Me.btOK.Location = New System.Drawing.Point(245, 3)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(93, 23)
        Me.btOK.TabIndex = 0
        Me.btOK.Text = "Nouveau"
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btOK.UseVisualStyleBackColor = True
        '
        'numPageDebut
        '
        Me.numPageDebut.Location = New System.Drawing.Point(171, 83)
        Me.numPageDebut.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.numPageDebut.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPageDebut.Name = "numPageDebut"
        Me.numPageDebut.Size = New System.Drawing.Size(63, 20)
        Me.numPageDebut.TabIndex = 1
        Me.numPageDebut.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'numNbLignesClassement
        '
        Me.numNbLignesClassement.Location = New System.Drawing.Point(171, 19)
        Me.numNbLignesClassement.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.numNbLignesClassement.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numNbLignesClassement.Name = "numNbLignesClassement"
        Me.numNbLignesClassement.Size = New System.Drawing.Size(63, 20)
        Me.numNbLignesClassement.TabIndex = 0
        Me.numNbLignesClassement.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkMasquerConcurrentSansPassage
        '
        Me.chkMasquerConcurrentSansPassage.AutoSize = True
        Me.chkMasquerConcurrentSansPassage.Location = New System.Drawing.Point(12, 213)
        Me.chkMasquerConcurrentSansPassage.Name = "chkMasquerConcurrentSansPassage"
        Me.chkMasquerConcurrentSansPassage.Size = New System.Drawing.Size(183, 17)
        Me.chkMasquerConcurrentSansPassage.TabIndex = 5
        Me.chkMasquerConcurrentSansPassage.Text = "masquer concurrent pas passage"
        Me.chkMasquerConcurrentSansPassage.UseVisualStyleBackColor = True
        '
        'lblPageDebut
        '
        Me.lblPageDebut.Location = New System.Drawing.Point(9, 85)
        Me.lblPageDebut.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPageDebut.Name = "lblPageDebut"
        Me.lblPageDebut.Size = New System.Drawing.Size(156, 26)
        Me.lblPageDebut.TabIndex = 2
        Me.lblPageDebut.Text = "page max"
        '
        'lblNbLignesClassement
        '
        Me.lblNbLignesClassement.Location = New System.Drawing.Point(9, 21)
        Me.lblNbLignesClassement.Margin = New System.Windows.Forms.Padding(3)
        Me.lblNbLignesClassement.Name = "lblNbLignesClassement"
        Me.lblNbLignesClassement.Size = New System.Drawing.Size(156, 26)
        Me.lblNbLignesClassement.TabIndex = 2
        Me.lblNbLignesClassement.Text = "nb ligne"
        '
        'lblTempoPage1
        '
        Me.lblTempoPage1.Location = New System.Drawing.Point(9, 149)
        Me.lblTempoPage1.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTempoPage1.Name = "lblTempoPage1"
        Me.lblTempoPage1.Size = New System.Drawing.Size(156, 26)
        Me.lblTempoPage1.TabIndex = 2
        Me.lblTempoPage1.Text = "tempo page 1"
        '
        'numTempoPage1
        '
        Me.numTempoPage1.Location = New System.Drawing.Point(172, 147)
        Me.numTempoPage1.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numTempoPage1.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numTempoPage1.Name = "numTempoPage1"
        Me.numTempoPage1.Size = New System.Drawing.Size(63, 20)
        Me.numTempoPage1.TabIndex = 3
        Me.numTempoPage1.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'lblTempoPageAutre
        '
        Me.lblTempoPageAutre.Location = New System.Drawing.Point(10, 181)
        Me.lblTempoPageAutre.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTempoPageAutre.Name = "lblTempoPageAutre"
        Me.lblTempoPageAutre.Size = New System.Drawing.Size(156, 26)
        Me.lblTempoPageAutre.TabIndex = 2
        Me.lblTempoPageAutre.Text = "tempo autre"
        '
        'numTempoPageAutre
        '
        Me.numTempoPageAutre.Location = New System.Drawing.Point(172, 179)
        Me.numTempoPageAutre.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numTempoPageAutre.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numTempoPageAutre.Name = "numTempoPageAutre"
        Me.numTempoPageAutre.Size = New System.Drawing.Size(63, 20)
        Me.numTempoPageAutre.TabIndex = 4
        Me.numTempoPageAutre.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'ColorDialog
        '
        Me.ColorDialog.FullOpen = True
        '
        'gbMarges
        '
        Me.gbMarges.Controls.Add(Me.lblMargeDroite)
        Me.gbMarges.Controls.Add(Me.numMargeBas)
        Me.gbMarges.Controls.Add(Me.lblMargeGauche)
        Me.gbMarges.Controls.Add(Me.lblMargeBas)
        Me.gbMarges.Controls.Add(Me.numMargeHaut)
        Me.gbMarges.Controls.Add(Me.numMargeDroite)
        Me.gbMarges.Controls.Add(Me.lblMargeHaut)
        Me.gbMarges.Controls.Add(Me.numMargeGauche)
        Me.gbMarges.Location = New System.Drawing.Point(6, 15)
        Me.gbMarges.Name = "gbMarges"
        Me.gbMarges.Size = New System.Drawing.Size(415, 88)
        Me.gbMarges.TabIndex = 0
        Me.gbMarges.TabStop = False
        Me.gbMarges.Text = "GroupBox1"
        '
        'lblMargeDroite
        '
        Me.lblMargeDroite.Location = New System.Drawing.Point(216, 21)
        Me.lblMargeDroite.Margin = New System.Windows.Forms.Padding(3)
        Me.lblMargeDroite.Name = "lblMargeDroite"
        Me.lblMargeDroite.Size = New System.Drawing.Size(134, 26)
        Me.lblMargeDroite.TabIndex = 32
        Me.lblMargeDroite.Text = "gauche"
        '
        'numMargeBas
        '
        Me.numMargeBas.Location = New System.Drawing.Point(356, 51)
        Me.numMargeBas.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.numMargeBas.Name = "numMargeBas"
        Me.numMargeBas.Size = New System.Drawing.Size(50, 20)
        Me.numMargeBas.TabIndex = 3
        '
        'lblMargeGauche
        '
        Me.lblMargeGauche.Location = New System.Drawing.Point(9, 21)
        Me.lblMargeGauche.Margin = New System.Windows.Forms.Padding(3)
        Me.lblMargeGauche.Name = "lblMargeGauche"
        Me.lblMargeGauche.Size = New System.Drawing.Size(134, 26)
        Me.lblMargeGauche.TabIndex = 31
        Me.lblMargeGauche.Text = "gauche"
        '
        'lblMargeBas
        '
        Me.lblMargeBas.Location = New System.Drawing.Point(216, 53)
        Me.lblMargeBas.Margin = New System.Windows.Forms.Padding(3)
        Me.lblMargeBas.Name = "lblMargeBas"
        Me.lblMargeBas.Size = New System.Drawing.Size(134, 26)
        Me.lblMargeBas.TabIndex = 29
        Me.lblMargeBas.Text = "y"
        '
        'numMargeHaut
        '
        Me.numMargeHaut.Location = New System.Drawing.Point(149, 51)
        Me.numMargeHaut.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.numMargeHaut.Name = "numMargeHaut"
        Me.numMargeHaut.Size = New System.Drawing.Size(50, 20)
        Me.numMargeHaut.TabIndex = 2
        '
        'numMargeDroite
        '
        Me.numMargeDroite.Location = New System.Drawing.Point(356, 19)
        Me.numMargeDroite.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.numMargeDroite.Name = "numMargeDroite"
        Me.numMargeDroite.Size = New System.Drawing.Size(50, 20)
        Me.numMargeDroite.TabIndex = 1
        '
        'lblMargeHaut
        '
        Me.lblMargeHaut.Location = New System.Drawing.Point(9, 53)
        Me.lblMargeHaut.Margin = New System.Windows.Forms.Padding(3)
        Me.lblMargeHaut.Name = "lblMargeHaut"
        Me.lblMargeHaut.Size = New System.Drawing.Size(134, 26)
        Me.lblMargeHaut.TabIndex = 30
        Me.lblMargeHaut.Text = "y"
        '
        'numMargeGauche
        '
        Me.numMargeGauche.Location = New System.Drawing.Point(149, 19)
        Me.numMargeGauche.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.numMargeGauche.Name = "numMargeGauche"
        Me.numMargeGauche.Size = New System.Drawing.Size(50, 20)
        Me.numMargeGauche.TabIndex = 0
        '
        'cbSelectionModele
        '
        Me.cbSelectionModele.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSelectionModele.FormattingEnabled = True
        Me.cbSelectionModele.Location = New System.Drawing.Point(171, 50)
        Me.cbSelectionModele.Name = "cbSelectionModele"
        Me.cbSelectionModele.Size = New System.Drawing.Size(254, 21)
        Me.cbSelectionModele.TabIndex = 1
        '
        'btSupprimerModele
        '
        Me.btSupprimerModele.Image = My.Resources.Resources.Supprimer16x16
        Me.btSupprimerModele.Location = New System.Drawing.Point(393, 77)
        Me.btSupprimerModele.Name = "btSupprimerModele"
        Me.btSupprimerModele.Size = New System.Drawing.Size(32, 23)
        Me.btSupprimerModele.TabIndex = 4
        Me.btSupprimerModele.UseVisualStyleBackColor = True
        '
        'btEnregistrerModele
        '
        Me.btEnregistrerModele.Image = My.Resources.Resources.Enregistrer16x16
        Me.btEnregistrerModele.Location = New System.Drawing.Point(355, 77)
        Me.btEnregistrerModele.Name = "btEnregistrerModele"
        Me.btEnregistrerModele.Size = New System.Drawing.Size(32, 23)
        Me.btEnregistrerModele.TabIndex = 3
        Me.btEnregistrerModele.UseVisualStyleBackColor = True
        '
        'gbCouleurs
        '
        Me.gbCouleurs.Controls.Add(Me.lblTexteAmeliorationTempsGlobal)
        Me.gbCouleurs.Controls.Add(Me.btTexteAmeliorationTempsGlobal)
        Me.gbCouleurs.Controls.Add(Me.lblFondLignePaire)
        Me.gbCouleurs.Controls.Add(Me.chkAfficherGrille)
        Me.gbCouleurs.Controls.Add(Me.lblTexteAmeliorationTemps)
        Me.gbCouleurs.Controls.Add(Me.lblTextePanneauBas)
        Me.gbCouleurs.Controls.Add(Me.lblCouleurGrille)
        Me.gbCouleurs.Controls.Add(Me.lblTextePanneauHaut)
        Me.gbCouleurs.Controls.Add(Me.lblFondLigneImpaire)
        Me.gbCouleurs.Controls.Add(Me.lblFondPanneauBas)
        Me.gbCouleurs.Controls.Add(Me.lblFondEntete)
        Me.gbCouleurs.Controls.Add(Me.lblFondPanneauHaut)
        Me.gbCouleurs.Controls.Add(Me.btFondLignePaire)
        Me.gbCouleurs.Controls.Add(Me.btTexteAmeliorationTemps)
        Me.gbCouleurs.Controls.Add(Me.btFondLigneImpaire)
        Me.gbCouleurs.Controls.Add(Me.btTextePanneauBas)
        Me.gbCouleurs.Controls.Add(Me.btCouleurGrille)
        Me.gbCouleurs.Controls.Add(Me.btFondPanneauBas)
        Me.gbCouleurs.Controls.Add(Me.btFondEntete)
        Me.gbCouleurs.Controls.Add(Me.btTextePanneauHaut)
        Me.gbCouleurs.Controls.Add(Me.btFondPanneauHaut)
        Me.gbCouleurs.Location = New System.Drawing.Point(6, 15)
        Me.gbCouleurs.Name = "gbCouleurs"
        Me.gbCouleurs.Size = New System.Drawing.Size(415, 207)
        Me.gbCouleurs.TabIndex = 0
        Me.gbCouleurs.TabStop = False
        Me.gbCouleurs.Text = "GroupBox1"
        '
        'lblTexteAmeliorationTempsGlobal
        '
        Me.lblTexteAmeliorationTempsGlobal.Location = New System.Drawing.Point(215, 149)
        Me.lblTexteAmeliorationTempsGlobal.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTexteAmeliorationTempsGlobal.Name = "lblTexteAmeliorationTempsGlobal"
        Me.lblTexteAmeliorationTempsGlobal.Size = New System.Drawing.Size(147, 26)
        Me.lblTexteAmeliorationTempsGlobal.TabIndex = 44
        Me.lblTexteAmeliorationTempsGlobal.Text = "nb ligne"
        '
        'btTexteAmeliorationTempsGlobal
        '
        Me.btTexteAmeliorationTempsGlobal.BackColor = System.Drawing.Color.Transparent
        Me.btTexteAmeliorationTempsGlobal.Image = CType(resources.GetObject("btTexteAmeliorationTempsGlobal.Image"), System.Drawing.Image)
        Me.btTexteAmeliorationTempsGlobal.Location = New System.Drawing.Point(368, 144)
        Me.btTexteAmeliorationTempsGlobal.Name = "btTexteAmeliorationTempsGlobal"
        Me.btTexteAmeliorationTempsGlobal.Size = New System.Drawing.Size(32, 23)
        Me.btTexteAmeliorationTempsGlobal.TabIndex = 43
        Me.btTexteAmeliorationTempsGlobal.UseVisualStyleBackColor = False
        '
        'lblFondLignePaire
        '
        Me.lblFondLignePaire.Location = New System.Drawing.Point(215, 117)
        Me.lblFondLignePaire.Margin = New System.Windows.Forms.Padding(3)
        Me.lblFondLignePaire.Name = "lblFondLignePaire"
        Me.lblFondLignePaire.Size = New System.Drawing.Size(147, 26)
        Me.lblFondLignePaire.TabIndex = 42
        Me.lblFondLignePaire.Text = "nb ligne"
        '
        'chkAfficherGrille
        '
        Me.chkAfficherGrille.AutoSize = True
        Me.chkAfficherGrille.Location = New System.Drawing.Point(12, 181)
        Me.chkAfficherGrille.Name = "chkAfficherGrille"
        Me.chkAfficherGrille.Size = New System.Drawing.Size(81, 17)
        Me.chkAfficherGrille.TabIndex = 8
        Me.chkAfficherGrille.Text = "CheckBox1"
        Me.chkAfficherGrille.UseVisualStyleBackColor = True
        '
        'lblTexteAmeliorationTemps
        '
        Me.lblTexteAmeliorationTemps.Location = New System.Drawing.Point(9, 149)
        Me.lblTexteAmeliorationTemps.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTexteAmeliorationTemps.Name = "lblTexteAmeliorationTemps"
        Me.lblTexteAmeliorationTemps.Size = New System.Drawing.Size(147, 26)
        Me.lblTexteAmeliorationTemps.TabIndex = 42
        Me.lblTexteAmeliorationTemps.Text = "nb ligne"
        '
        'lblTextePanneauBas
        '
        Me.lblTextePanneauBas.Location = New System.Drawing.Point(215, 53)
        Me.lblTextePanneauBas.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTextePanneauBas.Name = "lblTextePanneauBas"
        Me.lblTextePanneauBas.Size = New System.Drawing.Size(147, 26)
        Me.lblTextePanneauBas.TabIndex = 42
        Me.lblTextePanneauBas.Text = "nb ligne"
        '
        'lblCouleurGrille
        '
        Me.lblCouleurGrille.Location = New System.Drawing.Point(215, 85)
        Me.lblCouleurGrille.Margin = New System.Windows.Forms.Padding(3)
        Me.lblCouleurGrille.Name = "lblCouleurGrille"
        Me.lblCouleurGrille.Size = New System.Drawing.Size(147, 26)
        Me.lblCouleurGrille.TabIndex = 42
        Me.lblCouleurGrille.Text = "nb ligne"
        '
        'lblTextePanneauHaut
        '
        Me.lblTextePanneauHaut.Location = New System.Drawing.Point(215, 21)
        Me.lblTextePanneauHaut.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTextePanneauHaut.Name = "lblTextePanneauHaut"
        Me.lblTextePanneauHaut.Size = New System.Drawing.Size(147, 26)
        Me.lblTextePanneauHaut.TabIndex = 42
        Me.lblTextePanneauHaut.Text = "nb ligne"
        '
        'lblFondLigneImpaire
        '
        Me.lblFondLigneImpaire.Location = New System.Drawing.Point(9, 117)
        Me.lblFondLigneImpaire.Margin = New System.Windows.Forms.Padding(3)
        Me.lblFondLigneImpaire.Name = "lblFondLigneImpaire"
        Me.lblFondLigneImpaire.Size = New System.Drawing.Size(147, 26)
        Me.lblFondLigneImpaire.TabIndex = 42
        Me.lblFondLigneImpaire.Text = "nb ligne"
        '
        'lblFondPanneauBas
        '
        Me.lblFondPanneauBas.Location = New System.Drawing.Point(9, 53)
        Me.lblFondPanneauBas.Margin = New System.Windows.Forms.Padding(3)
        Me.lblFondPanneauBas.Name = "lblFondPanneauBas"
        Me.lblFondPanneauBas.Size = New System.Drawing.Size(147, 26)
        Me.lblFondPanneauBas.TabIndex = 42
        Me.lblFondPanneauBas.Text = "nb ligne"
        '
        'lblFondEntete
        '
        Me.lblFondEntete.Location = New System.Drawing.Point(9, 85)
        Me.lblFondEntete.Margin = New System.Windows.Forms.Padding(3)
        Me.lblFondEntete.Name = "lblFondEntete"
        Me.lblFondEntete.Size = New System.Drawing.Size(147, 26)
        Me.lblFondEntete.TabIndex = 42
        Me.lblFondEntete.Text = "nb ligne"
        '
        'lblFondPanneauHaut
        '
        Me.lblFondPanneauHaut.Location = New System.Drawing.Point(9, 21)
        Me.lblFondPanneauHaut.Margin = New System.Windows.Forms.Padding(3)
        Me.lblFondPanneauHaut.Name = "lblFondPanneauHaut"
        Me.lblFondPanneauHaut.Size = New System.Drawing.Size(147, 26)
        Me.lblFondPanneauHaut.TabIndex = 42
        Me.lblFondPanneauHaut.Text = "nb ligne"
        '
        'btFondLignePaire
        '
        Me.btFondLignePaire.BackColor = System.Drawing.Color.Black
        Me.btFondLignePaire.Location = New System.Drawing.Point(368, 112)
        Me.btFondLignePaire.Name = "btFondLignePaire"
        Me.btFondLignePaire.Size = New System.Drawing.Size(32, 23)
        Me.btFondLignePaire.TabIndex = 7
        Me.btFondLignePaire.UseVisualStyleBackColor = False
        '
        'btFondLigneImpaire
        '
        Me.btFondLigneImpaire.BackColor = System.Drawing.Color.Black
        Me.btFondLigneImpaire.Location = New System.Drawing.Point(162, 112)
        Me.btFondLigneImpaire.Name = "btFondLigneImpaire"
        Me.btFondLigneImpaire.Size = New System.Drawing.Size(32, 23)
        Me.btFondLigneImpaire.TabIndex = 6
        Me.btFondLigneImpaire.UseVisualStyleBackColor = False
        '
        'btTextePanneauBas
        '
        Me.btTextePanneauBas.BackColor = System.Drawing.Color.Transparent
        Me.btTextePanneauBas.Image = CType(resources.GetObject("btTextePanneauBas.Image"), System.Drawing.Image)
        Me.btTextePanneauBas.Location = New System.Drawing.Point(368, 48)
        Me.btTextePanneauBas.Name = "btTextePanneauBas"
        Me.btTextePanneauBas.Size = New System.Drawing.Size(32, 23)
        Me.btTextePanneauBas.TabIndex = 3
        Me.btTextePanneauBas.UseVisualStyleBackColor = False
        '
        'btCouleurGrille
        '
        Me.btCouleurGrille.BackColor = System.Drawing.Color.Black
        Me.btCouleurGrille.Location = New System.Drawing.Point(368, 80)
        Me.btCouleurGrille.Name = "btCouleurGrille"
        Me.btCouleurGrille.Size = New System.Drawing.Size(32, 23)
        Me.btCouleurGrille.TabIndex = 5
        Me.btCouleurGrille.UseVisualStyleBackColor = False
        '
        'btFondPanneauBas
        '
        Me.btFondPanneauBas.BackColor = System.Drawing.Color.Black
        Me.btFondPanneauBas.Location = New System.Drawing.Point(162, 48)
        Me.btFondPanneauBas.Name = "btFondPanneauBas"
        Me.btFondPanneauBas.Size = New System.Drawing.Size(32, 23)
        Me.btFondPanneauBas.TabIndex = 2
        Me.btFondPanneauBas.UseVisualStyleBackColor = False
        '
        'btFondEntete
        '
        Me.btFondEntete.BackColor = System.Drawing.Color.Black
        Me.btFondEntete.Location = New System.Drawing.Point(162, 80)
        Me.btFondEntete.Name = "btFondEntete"
        Me.btFondEntete.Size = New System.Drawing.Size(32, 23)
        Me.btFondEntete.TabIndex = 4
        Me.btFondEntete.UseVisualStyleBackColor = False
        '
        'btTextePanneauHaut
        '
        Me.btTextePanneauHaut.BackColor = System.Drawing.Color.Transparent
        Me.btTextePanneauHaut.Image = CType(resources.GetObject("btTextePanneauHaut.Image"), System.Drawing.Image)
        Me.btTextePanneauHaut.Location = New System.Drawing.Point(368, 16)
        Me.btTextePanneauHaut.Name = "btTextePanneauHaut"
        Me.btTextePanneauHaut.Size = New System.Drawing.Size(32, 23)
        Me.btTextePanneauHaut.TabIndex = 1
        Me.btTextePanneauHaut.UseVisualStyleBackColor = False
        '
        'btFondPanneauHaut
        '
        Me.btFondPanneauHaut.BackColor = System.Drawing.Color.Black
        Me.btFondPanneauHaut.Location = New System.Drawing.Point(162, 16)
        Me.btFondPanneauHaut.Name = "btFondPanneauHaut"
        Me.btFondPanneauHaut.Size = New System.Drawing.Size(32, 23)
        Me.btFondPanneauHaut.TabIndex = 0
        Me.btFondPanneauHaut.UseVisualStyleBackColor = False
        '
        'gbConfiguration
        '
        Me.gbConfiguration.Controls.Add(Me.numNbLigneDepart)
        Me.gbConfiguration.Controls.Add(Me.lblNbLigneDepart)
        Me.gbConfiguration.Controls.Add(Me.Label2)
        Me.gbConfiguration.Controls.Add(Me.Label1)
        Me.gbConfiguration.Controls.Add(Me.chkMasquerConcurrentSansPassage)
        Me.gbConfiguration.Controls.Add(Me.numPageFin)
        Me.gbConfiguration.Controls.Add(Me.numPageDebut)
        Me.gbConfiguration.Controls.Add(Me.lblTempoPageAutre)
        Me.gbConfiguration.Controls.Add(Me.numTempoPageAutre)
        Me.gbConfiguration.Controls.Add(Me.numTempoPage1)
        Me.gbConfiguration.Controls.Add(Me.numNbLignesClassement)
        Me.gbConfiguration.Controls.Add(Me.lblNbLignesClassement)
        Me.gbConfiguration.Controls.Add(Me.lblPageFin)
        Me.gbConfiguration.Controls.Add(Me.lblPageDebut)
        Me.gbConfiguration.Controls.Add(Me.lblTempoPage1)
        Me.gbConfiguration.Location = New System.Drawing.Point(6, 15)
        Me.gbConfiguration.Name = "gbConfiguration"
        Me.gbConfiguration.Size = New System.Drawing.Size(415, 235)
        Me.gbConfiguration.TabIndex = 0
        Me.gbConfiguration.TabStop = False
        Me.gbConfiguration.Text = "GroupBox1"
        '
        'numNbLigneDepart
        '
        Me.numNbLigneDepart.Location = New System.Drawing.Point(171, 51)
        Me.numNbLigneDepart.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numNbLigneDepart.Name = "numNbLigneDepart"
        Me.numNbLigneDepart.Size = New System.Drawing.Size(63, 20)
        Me.numNbLigneDepart.TabIndex = 26
        Me.numNbLigneDepart.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblNbLigneDepart
        '
        Me.lblNbLigneDepart.Location = New System.Drawing.Point(9, 53)
        Me.lblNbLigneDepart.Margin = New System.Windows.Forms.Padding(3)
        Me.lblNbLigneDepart.Name = "lblNbLigneDepart"
        Me.lblNbLigneDepart.Size = New System.Drawing.Size(156, 26)
        Me.lblNbLigneDepart.TabIndex = 27
        Me.lblNbLigneDepart.Text = "nb ligne depart"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(237, 175)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(12, 13)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "s"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(237, 147)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(12, 13)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "s"
        '
        'numPageFin
        '
        Me.numPageFin.Location = New System.Drawing.Point(171, 115)
        Me.numPageFin.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.numPageFin.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPageFin.Name = "numPageFin"
        Me.numPageFin.Size = New System.Drawing.Size(63, 20)
        Me.numPageFin.TabIndex = 2
        Me.numPageFin.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'lblPageFin
        '
        Me.lblPageFin.Location = New System.Drawing.Point(9, 117)
        Me.lblPageFin.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPageFin.Name = "lblPageFin"
        Me.lblPageFin.Size = New System.Drawing.Size(156, 26)
        Me.lblPageFin.TabIndex = 2
        Me.lblPageFin.Text = "page max"
        '
        'chkActiverCanal
        '
        Me.chkActiverCanal.AutoSize = True
        Me.chkActiverCanal.Location = New System.Drawing.Point(12, 53)
        Me.chkActiverCanal.Name = "chkActiverCanal"
        Me.chkActiverCanal.Size = New System.Drawing.Size(81, 17)
        Me.chkActiverCanal.TabIndex = 1
        Me.chkActiverCanal.Text = "CheckBox1"
        Me.chkActiverCanal.UseVisualStyleBackColor = True
        '
        'FontDialog
        '
        Me.FontDialog.ShowColor = True
        '
        'tcCanal
        '
        Me.tcCanal.Controls.Add(Me.tpConfiguration)
        Me.tcCanal.Controls.Add(Me.tpCouleurs)
        Me.tcCanal.Controls.Add(Me.tpOptions)
        Me.tcCanal.Controls.Add(Me.tpAutres)
        Me.tcCanal.Location = New System.Drawing.Point(12, 323)
        Me.tcCanal.Name = "tcCanal"
        Me.tcCanal.SelectedIndex = 0
        Me.tcCanal.Size = New System.Drawing.Size(437, 279)
        Me.tcCanal.TabIndex = 2
        '
        'tpConfiguration
        '
        Me.tpConfiguration.Controls.Add(Me.gbConfiguration)
        Me.tpConfiguration.Location = New System.Drawing.Point(4, 22)
        Me.tpConfiguration.Name = "tpConfiguration"
        Me.tpConfiguration.Padding = New System.Windows.Forms.Padding(3)
        Me.tpConfiguration.Size = New System.Drawing.Size(429, 253)
        Me.tpConfiguration.TabIndex = 0
        Me.tpConfiguration.Text = "TabPage1"
        Me.tpConfiguration.UseVisualStyleBackColor = True
        '
        'tpCouleurs
        '
        Me.tpCouleurs.Controls.Add(Me.gbCouleurs)
        Me.tpCouleurs.Location = New System.Drawing.Point(4, 22)
        Me.tpCouleurs.Name = "tpCouleurs"
        Me.tpCouleurs.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCouleurs.Size = New System.Drawing.Size(429, 253)
        Me.tpCouleurs.TabIndex = 1
        Me.tpCouleurs.Text = "TabPage2"
        Me.tpCouleurs.UseVisualStyleBackColor = True
        '
        'tpOptions
        '
        Me.tpOptions.Controls.Add(Me.gbLangue)
        Me.tpOptions.Controls.Add(Me.gbMarges)
        Me.tpOptions.Location = New System.Drawing.Point(4, 22)
        Me.tpOptions.Name = "tpOptions"
        Me.tpOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOptions.Size = New System.Drawing.Size(429, 253)
        Me.tpOptions.TabIndex = 2
        Me.tpOptions.Text = "TabPage3"
        Me.tpOptions.UseVisualStyleBackColor = True
        '
        'gbLangue
        '
        Me.gbLangue.Controls.Add(Me.cbLangueAffichage)
        Me.gbLangue.Controls.Add(Me.lblLangueAffichage)
        Me.gbLangue.Location = New System.Drawing.Point(6, 118)
        Me.gbLangue.Name = "gbLangue"
        Me.gbLangue.Size = New System.Drawing.Size(415, 55)
        Me.gbLangue.TabIndex = 1
        Me.gbLangue.TabStop = False
        Me.gbLangue.Text = "GroupBox1"
        '
        'cbLangueAffichage
        '
        Me.cbLangueAffichage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLangueAffichage.FormattingEnabled = True
        Me.cbLangueAffichage.Location = New System.Drawing.Point(171, 18)
        Me.cbLangueAffichage.Name = "cbLangueAffichage"
        Me.cbLangueAffichage.Size = New System.Drawing.Size(235, 21)
        Me.cbLangueAffichage.TabIndex = 0
        '
        'lblLangueAffichage
        '
        Me.lblLangueAffichage.Location = New System.Drawing.Point(12, 21)
        Me.lblLangueAffichage.Margin = New System.Windows.Forms.Padding(3)
        Me.lblLangueAffichage.Name = "lblLangueAffichage"
        Me.lblLangueAffichage.Size = New System.Drawing.Size(153, 26)
        Me.lblLangueAffichage.TabIndex = 16
        Me.lblLangueAffichage.Text = "lblLangueImpression"
        '
        'tpAutres
        '
        Me.tpAutres.Controls.Add(Me.gbTextePerso)
        Me.tpAutres.Controls.Add(Me.gbImagePerso)
        Me.tpAutres.Location = New System.Drawing.Point(4, 22)
        Me.tpAutres.Name = "tpAutres"
        Me.tpAutres.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAutres.Size = New System.Drawing.Size(429, 253)
        Me.tpAutres.TabIndex = 4
        Me.tpAutres.Text = "TabPage1"
        Me.tpAutres.UseVisualStyleBackColor = True
        '
        'gbTextePerso
        '
        Me.gbTextePerso.Controls.Add(Me.txtTextePerso)
        Me.gbTextePerso.Location = New System.Drawing.Point(6, 108)
        Me.gbTextePerso.Name = "gbTextePerso"
        Me.gbTextePerso.Size = New System.Drawing.Size(415, 54)
        Me.gbTextePerso.TabIndex = 1
        Me.gbTextePerso.TabStop = False
        Me.gbTextePerso.Text = "GroupBox1"
        '
        'txtTextePerso
        '
        Me.txtTextePerso.Location = New System.Drawing.Point(9, 21)
        Me.txtTextePerso.MaxLength = 255
        Me.txtTextePerso.Name = "txtTextePerso"
        Me.txtTextePerso.Size = New System.Drawing.Size(395, 20)
        Me.txtTextePerso.TabIndex = 0
        '
        'gbImagePerso
        '
        Me.gbImagePerso.Controls.Add(Me.btImagePersoSupp)
        Me.gbImagePerso.Controls.Add(Me.txtImagePerso)
        Me.gbImagePerso.Controls.Add(Me.btImagePersoChoix)
        Me.gbImagePerso.Location = New System.Drawing.Point(6, 15)
        Me.gbImagePerso.Name = "gbImagePerso"
        Me.gbImagePerso.Size = New System.Drawing.Size(415, 78)
        Me.gbImagePerso.TabIndex = 0
        Me.gbImagePerso.TabStop = False
        Me.gbImagePerso.Text = "GroupBox1"
        '
        'btImagePersoSupp
        '
        Me.btImagePersoSupp.AutoSize = True
        Me.btImagePersoSupp.Image = My.Resources.Resources.Supprimer16x16
        Me.btImagePersoSupp.Location = New System.Drawing.Point(372, 47)
        Me.btImagePersoSupp.Name = "btImagePersoSupp"
        Me.btImagePersoSupp.Size = New System.Drawing.Size(32, 24)
        Me.btImagePersoSupp.TabIndex = 1
        Me.btImagePersoSupp.UseVisualStyleBackColor = True
        '
        'txtImagePerso
        '
        Me.txtImagePerso.Location = New System.Drawing.Point(9, 21)
        Me.txtImagePerso.MaxLength = 255
        Me.txtImagePerso.Name = "txtImagePerso"
        Me.txtImagePerso.ReadOnly = True
        Me.txtImagePerso.Size = New System.Drawing.Size(395, 20)
        Me.txtImagePerso.TabIndex = 3
        '
        'btImagePersoChoix
        '
        Me.btImagePersoChoix.AutoSize = True
        Me.btImagePersoChoix.Image = My.Resources.Resources.Dossier16x16
        Me.btImagePersoChoix.Location = New System.Drawing.Point(334, 47)
        Me.btImagePersoChoix.Name = "btImagePersoChoix"
        Me.btImagePersoChoix.Size = New System.Drawing.Size(32, 24)
        Me.btImagePersoChoix.TabIndex = 0
        Me.btImagePersoChoix.UseVisualStyleBackColor = True
        '
        'btApercuModele
        '
        Me.btApercuModele.Image = My.Resources.Resources.TV16x16
        Me.btApercuModele.Location = New System.Drawing.Point(171, 77)
        Me.btApercuModele.Name = "btApercuModele"
        Me.btApercuModele.Size = New System.Drawing.Size(32, 23)
        Me.btApercuModele.TabIndex = 2
        Me.btApercuModele.UseVisualStyleBackColor = True
        '
        'cbSelectionTypeModele
        '
        Me.cbSelectionTypeModele.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSelectionTypeModele.FormattingEnabled = True
        Me.cbSelectionTypeModele.Location = New System.Drawing.Point(171, 21)
        Me.cbSelectionTypeModele.Name = "cbSelectionTypeModele"
        Me.cbSelectionTypeModele.Size = New System.Drawing.Size(254, 21)
        Me.cbSelectionTypeModele.TabIndex = 0
        '
        'gbSelectionModele
        '
        Me.gbSelectionModele.Controls.Add(Me.lblSelectionModele)
        Me.gbSelectionModele.Controls.Add(Me.lblSelectionTypeModele)
        Me.gbSelectionModele.Controls.Add(Me.cbSelectionTypeModele)
        Me.gbSelectionModele.Controls.Add(Me.btEnregistrerModele)
        Me.gbSelectionModele.Controls.Add(Me.cbSelectionModele)
        Me.gbSelectionModele.Controls.Add(Me.btApercuModele)
        Me.gbSelectionModele.Controls.Add(Me.btSupprimerModele)
        Me.gbSelectionModele.Location = New System.Drawing.Point(12, 199)
        Me.gbSelectionModele.Name = "gbSelectionModele"
        Me.gbSelectionModele.Size = New System.Drawing.Size(433, 109)
        Me.gbSelectionModele.TabIndex = 1
        Me.gbSelectionModele.TabStop = False
        Me.gbSelectionModele.Text = "GroupBox1"
        '
        'lblSelectionModele
        '
        Me.lblSelectionModele.Location = New System.Drawing.Point(9, 53)
        Me.lblSelectionModele.Margin = New System.Windows.Forms.Padding(3)
        Me.lblSelectionModele.Name = "lblSelectionModele"
        Me.lblSelectionModele.Size = New System.Drawing.Size(156, 26)
        Me.lblSelectionModele.TabIndex = 42
        Me.lblSelectionModele.Text = "nb ligne"
        '
        'lblSelectionTypeModele
        '
        Me.lblSelectionTypeModele.Location = New System.Drawing.Point(9, 21)
        Me.lblSelectionTypeModele.Margin = New System.Windows.Forms.Padding(3)
        Me.lblSelectionTypeModele.Name = "lblSelectionTypeModele"
        Me.lblSelectionTypeModele.Size = New System.Drawing.Size(156, 26)
        Me.lblSelectionTypeModele.TabIndex = 42
        Me.lblSelectionTypeModele.Text = "nb ligne"
        '
        'cbSelectionCanal
        '
        Me.cbSelectionCanal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSelectionCanal.FormattingEnabled = True
        Me.cbSelectionCanal.Location = New System.Drawing.Point(171, 18)
        Me.cbSelectionCanal.Name = "cbSelectionCanal"
        Me.cbSelectionCanal.Size = New System.Drawing.Size(254, 21)
        Me.cbSelectionCanal.TabIndex = 0
        '
        'lblSelectionCanal
        '
        Me.lblSelectionCanal.Location = New System.Drawing.Point(9, 21)
        Me.lblSelectionCanal.Margin = New System.Windows.Forms.Padding(3)
        Me.lblSelectionCanal.Name = "lblSelectionCanal"
        Me.lblSelectionCanal.Size = New System.Drawing.Size(156, 26)
        Me.lblSelectionCanal.TabIndex = 42
        Me.lblSelectionCanal.Text = "nb ligne"
        '
        'gbSelectionnerCanal
        '
        Me.gbSelectionnerCanal.Controls.Add(Me.lblSelectionCanal)
        Me.gbSelectionnerCanal.Controls.Add(Me.cbSelectionCanal)
        Me.gbSelectionnerCanal.Controls.Add(Me.chkActiverCanal)
        Me.gbSelectionnerCanal.Location = New System.Drawing.Point(12, 103)
        Me.gbSelectionnerCanal.Name = "gbSelectionnerCanal"
        Me.gbSelectionnerCanal.Size = New System.Drawing.Size(433, 81)
        Me.gbSelectionnerCanal.TabIndex = 0
        Me.gbSelectionnerCanal.TabStop = False
        Me.gbSelectionnerCanal.Text = "GroupBox1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslListeModele, Me.tscbListeModele, Me.tsbEnregistrerModele, Me.tsbSupprimerModele})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 60)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(459, 31)
        Me.ToolStrip1.TabIndex = 35
        Me.ToolStrip1.Text = "tsModele"
        '
        'tslListeModele
        '
        Me.tslListeModele.Name = "tslListeModele"
        Me.tslListeModele.Size = New System.Drawing.Size(106, 28)
        Me.tslListeModele.Text = "Liste des modèles :"
        '
        'tscbListeModele
        '
        Me.tscbListeModele.AutoSize = False
        Me.tscbListeModele.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscbListeModele.Name = "tscbListeModele"
        Me.tscbListeModele.Size = New System.Drawing.Size(200, 23)
        Me.tscbListeModele.Sorted = True
        '
        'tsbEnregistrerModele
        '
        Me.tsbEnregistrerModele.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEnregistrerModele.Image = My.Resources.Resources.Enregistrer24x24
        Me.tsbEnregistrerModele.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEnregistrerModele.Name = "tsbEnregistrerModele"
        Me.tsbEnregistrerModele.Size = New System.Drawing.Size(28, 28)
        Me.tsbEnregistrerModele.Text = "Enregistrer comme modèle"
        '
        'tsbSupprimerModele
        '
        Me.tsbSupprimerModele.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSupprimerModele.Enabled = False
        Me.tsbSupprimerModele.Image = My.Resources.Resources.Supprimer24x24
        Me.tsbSupprimerModele.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSupprimerModele.Name = "tsbSupprimerModele"
        Me.tsbSupprimerModele.Size = New System.Drawing.Size(28, 28)
        Me.tsbSupprimerModele.Text = "Enregistrer comme modèle"
        '
        'FormTVParametres
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btAnnuler
        Me.ClientSize = New System.Drawing.Size(459, 640)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.gbSelectionnerCanal)
        Me.Controls.Add(Me.gbSelectionModele)
        Me.Controls.Add(Me.tcCanal)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.flpBtEnregistrer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormTVParametres"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FormTVParametres"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpBtEnregistrer.ResumeLayout(False)
        Me.flpBtEnregistrer.PerformLayout()
        CType(Me.numPageDebut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNbLignesClassement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTempoPage1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTempoPageAutre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbMarges.ResumeLayout(False)
        CType(Me.numMargeBas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMargeHaut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMargeDroite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMargeGauche, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbCouleurs.ResumeLayout(False)
        Me.gbCouleurs.PerformLayout()
        Me.gbConfiguration.ResumeLayout(False)
        Me.gbConfiguration.PerformLayout()
        CType(Me.numNbLigneDepart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPageFin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcCanal.ResumeLayout(False)
        Me.tpConfiguration.ResumeLayout(False)
        Me.tpCouleurs.ResumeLayout(False)
        Me.tpOptions.ResumeLayout(False)
        Me.gbLangue.ResumeLayout(False)
        Me.tpAutres.ResumeLayout(False)
        Me.gbTextePerso.ResumeLayout(False)
        Me.gbTextePerso.PerformLayout()
        Me.gbImagePerso.ResumeLayout(False)
        Me.gbImagePerso.PerformLayout()
        Me.gbSelectionModele.ResumeLayout(False)
        Me.gbSelectionnerCanal.ResumeLayout(False)
        Me.gbSelectionnerCanal.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitre As System.Windows.Forms.Label
    Friend WithEvents flpBtEnregistrer As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btAnnuler As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents numTempoPageAutre As System.Windows.Forms.NumericUpDown
    Friend WithEvents numTempoPage1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents numNbLignesClassement As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTempoPageAutre As System.Windows.Forms.Label
    Friend WithEvents lblTempoPage1 As System.Windows.Forms.Label
    Friend WithEvents lblNbLignesClassement As System.Windows.Forms.Label
    Friend WithEvents numPageDebut As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkMasquerConcurrentSansPassage As System.Windows.Forms.CheckBox
    Friend WithEvents lblPageDebut As System.Windows.Forms.Label
    Friend WithEvents ColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents btSupprimerModele As System.Windows.Forms.Button
    Friend WithEvents btEnregistrerModele As System.Windows.Forms.Button
    Friend WithEvents chkActiverCanal As System.Windows.Forms.CheckBox
    Friend WithEvents cbSelectionModele As System.Windows.Forms.ComboBox
    Friend WithEvents btFondPanneauHaut As System.Windows.Forms.Button
    Friend WithEvents FontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents gbCouleurs As System.Windows.Forms.GroupBox
    Friend WithEvents gbMarges As System.Windows.Forms.GroupBox
    Friend WithEvents lblMargeDroite As System.Windows.Forms.Label
    Friend WithEvents numMargeBas As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMargeGauche As System.Windows.Forms.Label
    Friend WithEvents lblMargeBas As System.Windows.Forms.Label
    Friend WithEvents numMargeHaut As System.Windows.Forms.NumericUpDown
    Friend WithEvents numMargeDroite As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMargeHaut As System.Windows.Forms.Label
    Friend WithEvents numMargeGauche As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbConfiguration As System.Windows.Forms.GroupBox
    Friend WithEvents chkAfficherGrille As System.Windows.Forms.CheckBox
    Friend WithEvents tcCanal As System.Windows.Forms.TabControl
    Friend WithEvents tpConfiguration As System.Windows.Forms.TabPage
    Friend WithEvents tpCouleurs As System.Windows.Forms.TabPage
    Friend WithEvents tpOptions As System.Windows.Forms.TabPage
    Friend WithEvents lblTextePanneauHaut As System.Windows.Forms.Label
    Friend WithEvents lblFondPanneauHaut As System.Windows.Forms.Label
    Friend WithEvents lblFondLignePaire As System.Windows.Forms.Label
    Friend WithEvents lblTextePanneauBas As System.Windows.Forms.Label
    Friend WithEvents lblCouleurGrille As System.Windows.Forms.Label
    Friend WithEvents lblFondLigneImpaire As System.Windows.Forms.Label
    Friend WithEvents lblFondPanneauBas As System.Windows.Forms.Label
    Friend WithEvents lblFondEntete As System.Windows.Forms.Label
    Friend WithEvents btFondLignePaire As System.Windows.Forms.Button
    Friend WithEvents btFondLigneImpaire As System.Windows.Forms.Button
    Friend WithEvents btTextePanneauBas As System.Windows.Forms.Button
    Friend WithEvents btCouleurGrille As System.Windows.Forms.Button
    Friend WithEvents btFondPanneauBas As System.Windows.Forms.Button
    Friend WithEvents btFondEntete As System.Windows.Forms.Button
    Friend WithEvents btTextePanneauHaut As System.Windows.Forms.Button
    Friend WithEvents btApercuModele As System.Windows.Forms.Button
    Friend WithEvents gbLangue As System.Windows.Forms.GroupBox
    Friend WithEvents cbLangueAffichage As System.Windows.Forms.ComboBox
    Friend WithEvents lblLangueAffichage As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbSelectionTypeModele As System.Windows.Forms.ComboBox
    Friend WithEvents tpAutres As System.Windows.Forms.TabPage
    Friend WithEvents gbImagePerso As System.Windows.Forms.GroupBox
    Friend WithEvents btImagePersoSupp As System.Windows.Forms.Button
    Friend WithEvents txtImagePerso As System.Windows.Forms.TextBox
    Friend WithEvents btImagePersoChoix As System.Windows.Forms.Button
    Friend WithEvents gbTextePerso As System.Windows.Forms.GroupBox
    Friend WithEvents txtTextePerso As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents numPageFin As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPageFin As System.Windows.Forms.Label
    Friend WithEvents gbSelectionModele As System.Windows.Forms.GroupBox
    Friend WithEvents cbSelectionCanal As System.Windows.Forms.ComboBox
    Friend WithEvents lblSelectionModele As System.Windows.Forms.Label
    Friend WithEvents lblSelectionTypeModele As System.Windows.Forms.Label
    Friend WithEvents lblSelectionCanal As System.Windows.Forms.Label
    Friend WithEvents gbSelectionnerCanal As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tslListeModele As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tscbListeModele As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsbEnregistrerModele As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSupprimerModele As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblTexteAmeliorationTemps As System.Windows.Forms.Label
    Friend WithEvents btTexteAmeliorationTemps As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblTexteAmeliorationTempsGlobal As System.Windows.Forms.Label
    Friend WithEvents btTexteAmeliorationTempsGlobal As System.Windows.Forms.Button
    Friend WithEvents numNbLigneDepart As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblNbLigneDepart As System.Windows.Forms.Label
End Class
