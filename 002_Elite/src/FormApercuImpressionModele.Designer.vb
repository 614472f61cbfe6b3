Partial Class FormApercuImpressionModele
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.flpBtEnregistrer = New System.Windows.Forms.FlowLayoutPanel
        Me.btAnnuler = New System.Windows.Forms.Button
        Me.btOK = New System.Windows.Forms.Button
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.FontDialog = New System.Windows.Forms.FontDialog
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tslListeModele = New System.Windows.Forms.ToolStripLabel
        Me.tscbListeModele = New System.Windows.Forms.ToolStripComboBox
        Me.tsbEnregistrerModele = New System.Windows.Forms.ToolStripButton
        Me.tsbSupprimerModele = New System.Windows.Forms.ToolStripButton
        Me.tvOptions = New System.Windows.Forms.TreeView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblTitre = New System.Windows.Forms.Label
        Me.PageSetupDialog = New System.Windows.Forms.PageSetupDialog
        Me.PrintDocument = New System.Drawing.Printing.PrintDocument
        Me.TabControlOnglet1 = New Elite.TabControlOnglet
        Me.tpImageEntete = New System.Windows.Forms.TabPage
        Me.gbImageEntete = New System.Windows.Forms.GroupBox
        Me.btImageEnteteSupp = New System.Windows.Forms.Button
        Me.chkImageEnteteAfficher = New System.Windows.Forms.CheckBox
        Me.txtImageEntete = New System.Windows.Forms.TextBox
        Me.btImageEnteteChoix = New System.Windows.Forms.Button
        Me.tpTitresPrincipaux = New System.Windows.Forms.TabPage
        Me.gbTitre1 = New System.Windows.Forms.GroupBox
        Me.chkTitre1Afficher = New System.Windows.Forms.CheckBox
        Me.cbTitre1_3 = New System.Windows.Forms.ComboBox
        Me.cbTitre1_2 = New System.Windows.Forms.ComboBox
        Me.btPoliceTitre1_3 = New System.Windows.Forms.Button
        Me.btPoliceTitre1_2 = New System.Windows.Forms.Button
        Me.cbTitre1_1 = New System.Windows.Forms.ComboBox
        Me.chkTitre1TraitSeparation = New System.Windows.Forms.CheckBox
        Me.chkTitre1ApresImageEntete = New System.Windows.Forms.CheckBox
        Me.btPoliceTitre1_1 = New System.Windows.Forms.Button
        Me.tpTitresSecondaires = New System.Windows.Forms.TabPage
        Me.gbTitreAutomatique = New System.Windows.Forms.GroupBox
        Me.chkAfficherHoraireGrilleDepart = New System.Windows.Forms.CheckBox
        Me.chkTitreAutomatiqueTraitSeparation = New System.Windows.Forms.CheckBox
        Me.lblTitreAutomatique = New System.Windows.Forms.Label
        Me.btTitreAutomatiquePolice = New System.Windows.Forms.Button
        Me.gbTitre2 = New System.Windows.Forms.GroupBox
        Me.cbTitre2_5 = New System.Windows.Forms.ComboBox
        Me.cbTitre2_6 = New System.Windows.Forms.ComboBox
        Me.cbTitre2_3 = New System.Windows.Forms.ComboBox
        Me.cbTitre2_4 = New System.Windows.Forms.ComboBox
        Me.cbTitre2_2 = New System.Windows.Forms.ComboBox
        Me.btPoliceTitre2_6 = New System.Windows.Forms.Button
        Me.chkTitre2Afficher = New System.Windows.Forms.CheckBox
        Me.chkTitre2TraitSeparation = New System.Windows.Forms.CheckBox
        Me.cbTitre2_1 = New System.Windows.Forms.ComboBox
        Me.btPoliceTitre2_5 = New System.Windows.Forms.Button
        Me.btPoliceTitre2_4 = New System.Windows.Forms.Button
        Me.btPoliceTitre2_3 = New System.Windows.Forms.Button
        Me.btPoliceTitre2_2 = New System.Windows.Forms.Button
        Me.btPoliceTitre2_1 = New System.Windows.Forms.Button
        Me.tpPied1 = New System.Windows.Forms.TabPage
        Me.gbTexteLibre1 = New System.Windows.Forms.GroupBox
        Me.rbTexteLibre1Droite = New System.Windows.Forms.RadioButton
        Me.rbTexteLibre1Centre = New System.Windows.Forms.RadioButton
        Me.rbTexteLibre1Gauche = New System.Windows.Forms.RadioButton
        Me.chkTexteLibre1TraitSeparation = New System.Windows.Forms.CheckBox
        Me.chkTexteLibre1Afficher = New System.Windows.Forms.CheckBox
        Me.txtTexteLibre1 = New System.Windows.Forms.TextBox
        Me.btTexteLibre1Police = New System.Windows.Forms.Button
        Me.tpPied2 = New System.Windows.Forms.TabPage
        Me.gbSignature = New System.Windows.Forms.GroupBox
        Me.cbSignature12 = New System.Windows.Forms.ComboBox
        Me.cbSignature9 = New System.Windows.Forms.ComboBox
        Me.cbSignature6 = New System.Windows.Forms.ComboBox
        Me.cbSignature3 = New System.Windows.Forms.ComboBox
        Me.cbSignature11 = New System.Windows.Forms.ComboBox
        Me.cbSignature8 = New System.Windows.Forms.ComboBox
        Me.cbSignature5 = New System.Windows.Forms.ComboBox
        Me.cbSignature2 = New System.Windows.Forms.ComboBox
        Me.cbSignature10 = New System.Windows.Forms.ComboBox
        Me.cbSignature7 = New System.Windows.Forms.ComboBox
        Me.cbSignature4 = New System.Windows.Forms.ComboBox
        Me.cbSignature1 = New System.Windows.Forms.ComboBox
        Me.chkSignatureCadre = New System.Windows.Forms.CheckBox
        Me.chkSignatureAfficher = New System.Windows.Forms.CheckBox
        Me.btSignaturePolice = New System.Windows.Forms.Button
        Me.tpPied3 = New System.Windows.Forms.TabPage
        Me.gbImagePiedPage = New System.Windows.Forms.GroupBox
        Me.chkImagePiedPageAfficher = New System.Windows.Forms.CheckBox
        Me.btImagePiedPageSupp = New System.Windows.Forms.Button
        Me.txtImagePiedPage = New System.Windows.Forms.TextBox
        Me.btImagePiedPageChoix = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.gbTexteLibrePage = New System.Windows.Forms.GroupBox
        Me.txtTexteLibrePage = New System.Windows.Forms.TextBox
        Me.lblTexteLibrePage = New System.Windows.Forms.Label
        Me.gbTexteLibre2 = New System.Windows.Forms.GroupBox
        Me.rbTexteLibre2Droite = New System.Windows.Forms.RadioButton
        Me.rbTexteLibre2Centre = New System.Windows.Forms.RadioButton
        Me.rbTexteLibre2Gauche = New System.Windows.Forms.RadioButton
        Me.chkTexteLibre2Afficher = New System.Windows.Forms.CheckBox
        Me.txtTexteLibre2 = New System.Windows.Forms.TextBox
        Me.btTexteLibre2Police = New System.Windows.Forms.Button
        Me.tpCorps = New System.Windows.Forms.TabPage
        Me.gbMiseEnPage = New System.Windows.Forms.GroupBox
        Me.lblMiseEnPage = New System.Windows.Forms.Label
        Me.btMiseEnPage = New System.Windows.Forms.Button
        Me.gbClassement = New System.Windows.Forms.GroupBox
        Me.chkAfficherMeilleurTourCategorie = New System.Windows.Forms.CheckBox
        Me.chkAfficherQuadrillage = New System.Windows.Forms.CheckBox
        Me.chkAfficherMeilleurTour = New System.Windows.Forms.CheckBox
        Me.chkLigneImpaireGrisee = New System.Windows.Forms.CheckBox
        Me.gbLangue = New System.Windows.Forms.GroupBox
        Me.lblLangueImpression = New System.Windows.Forms.Label
        Me.cbLangueImpression = New System.Windows.Forms.ComboBox
        Me.flpBtEnregistrer.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlOnglet1.SuspendLayout()
        Me.tpImageEntete.SuspendLayout()
        Me.gbImageEntete.SuspendLayout()
        Me.tpTitresPrincipaux.SuspendLayout()
        Me.gbTitre1.SuspendLayout()
        Me.tpTitresSecondaires.SuspendLayout()
        Me.gbTitreAutomatique.SuspendLayout()
        Me.gbTitre2.SuspendLayout()
        Me.tpPied1.SuspendLayout()
        Me.gbTexteLibre1.SuspendLayout()
        Me.tpPied2.SuspendLayout()
        Me.gbSignature.SuspendLayout()
        Me.tpPied3.SuspendLayout()
        Me.gbImagePiedPage.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.gbTexteLibrePage.SuspendLayout()
        Me.gbTexteLibre2.SuspendLayout()
        Me.tpCorps.SuspendLayout()
        Me.gbMiseEnPage.SuspendLayout()
        Me.gbClassement.SuspendLayout()
        Me.gbLangue.SuspendLayout()
        Me.SuspendLayout()
        '
        'flpBtEnregistrer
        '
        Me.flpBtEnregistrer.AutoSize = True
        Me.flpBtEnregistrer.Controls.Add(Me.btAnnuler)
        Me.flpBtEnregistrer.Controls.Add(Me.btOK)
        Me.flpBtEnregistrer.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flpBtEnregistrer.Location = New System.Drawing.Point(12, 459)
        Me.flpBtEnregistrer.Name = "flpBtEnregistrer"
        Me.flpBtEnregistrer.Size = New System.Drawing.Size(856, 29)
        Me.flpBtEnregistrer.TabIndex = 2
        '
        'btAnnuler
        '
        Me.btAnnuler.AutoSize = True
        Me.btAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAnnuler.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAnnuler.Location = New System.Drawing.Point(763, 3)
        Me.btAnnuler.Margin = New System.Windows.Forms.Padding(6, 3, 0, 3)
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
        Me.btOK.Location = New System.Drawing.Point(661, 3)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(93, 23)
        Me.btOK.TabIndex = 0
        Me.btOK.Text = "Nouveau"
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btOK.UseVisualStyleBackColor = True
        '
        'FontDialog
        '
        Me.FontDialog.ShowColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslListeModele, Me.tscbListeModele, Me.tsbEnregistrerModele, Me.tsbSupprimerModele})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 60)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(882, 31)
        Me.ToolStrip1.TabIndex = 3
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
        Me.tscbListeModele.DropDownWidth = 500
        Me.tscbListeModele.Name = "tscbListeModele"
        Me.tscbListeModele.Size = New System.Drawing.Size(300, 23)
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
        'tvOptions
        '
        Me.tvOptions.HideSelection = False
        Me.tvOptions.Location = New System.Drawing.Point(12, 103)
        Me.tvOptions.Name = "tvOptions"
        Me.tvOptions.Size = New System.Drawing.Size(207, 341)
        Me.tvOptions.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.lblTitre)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(882, 60)
        Me.Panel1.TabIndex = 35
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Imprimante48x48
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
        'PageSetupDialog
        '
        Me.PageSetupDialog.AllowPaper = False
        Me.PageSetupDialog.AllowPrinter = False
        Me.PageSetupDialog.Document = Me.PrintDocument
        Me.PageSetupDialog.EnableMetric = True
        Me.PageSetupDialog.ShowNetwork = False
        '
        'TabControlOnglet1
        '
        Me.TabControlOnglet1.Controls.Add(Me.tpImageEntete)
        Me.TabControlOnglet1.Controls.Add(Me.tpTitresPrincipaux)
        Me.TabControlOnglet1.Controls.Add(Me.tpTitresSecondaires)
        Me.TabControlOnglet1.Controls.Add(Me.tpPied1)
        Me.TabControlOnglet1.Controls.Add(Me.tpPied2)
        Me.TabControlOnglet1.Controls.Add(Me.tpPied3)
        Me.TabControlOnglet1.Controls.Add(Me.TabPage2)
        Me.TabControlOnglet1.Controls.Add(Me.tpCorps)
        Me.TabControlOnglet1.Location = New System.Drawing.Point(231, 104)
        Me.TabControlOnglet1.ModeSansOnglet = True
        Me.TabControlOnglet1.Name = "TabControlOnglet1"
        Me.TabControlOnglet1.SelectedIndex = 0
        Me.TabControlOnglet1.Size = New System.Drawing.Size(641, 339)
        Me.TabControlOnglet1.TabIndex = 1
        '
        'tpImageEntete
        '
        Me.tpImageEntete.Controls.Add(Me.gbImageEntete)
        Me.tpImageEntete.Location = New System.Drawing.Point(4, 22)
        Me.tpImageEntete.Name = "tpImageEntete"
        Me.tpImageEntete.Padding = New System.Windows.Forms.Padding(3)
        Me.tpImageEntete.Size = New System.Drawing.Size(633, 313)
        Me.tpImageEntete.TabIndex = 0
        Me.tpImageEntete.Text = "TabPage1"
        Me.tpImageEntete.UseVisualStyleBackColor = True
        '
        'gbImageEntete
        '
        Me.gbImageEntete.Controls.Add(Me.btImageEnteteSupp)
        Me.gbImageEntete.Controls.Add(Me.chkImageEnteteAfficher)
        Me.gbImageEntete.Controls.Add(Me.txtImageEntete)
        Me.gbImageEntete.Controls.Add(Me.btImageEnteteChoix)
        Me.gbImageEntete.Location = New System.Drawing.Point(10, 15)
        Me.gbImageEntete.Name = "gbImageEntete"
        Me.gbImageEntete.Size = New System.Drawing.Size(619, 75)
        Me.gbImageEntete.TabIndex = 0
        Me.gbImageEntete.TabStop = False
        Me.gbImageEntete.Text = "GroupBox1"
        '
        'btImageEnteteSupp
        '
        Me.btImageEnteteSupp.AutoSize = True
        Me.btImageEnteteSupp.Image = My.Resources.Resources.Supprimer16x16
        Me.btImageEnteteSupp.Location = New System.Drawing.Point(578, 41)
        Me.btImageEnteteSupp.Name = "btImageEnteteSupp"
        Me.btImageEnteteSupp.Size = New System.Drawing.Size(32, 24)
        Me.btImageEnteteSupp.TabIndex = 2
        Me.btImageEnteteSupp.UseVisualStyleBackColor = True
        '
        'chkImageEnteteAfficher
        '
        Me.chkImageEnteteAfficher.AutoSize = True
        Me.chkImageEnteteAfficher.Location = New System.Drawing.Point(9, 21)
        Me.chkImageEnteteAfficher.Name = "chkImageEnteteAfficher"
        Me.chkImageEnteteAfficher.Size = New System.Drawing.Size(125, 17)
        Me.chkImageEnteteAfficher.TabIndex = 0
        Me.chkImageEnteteAfficher.Text = "afficher image entete"
        Me.chkImageEnteteAfficher.UseVisualStyleBackColor = True
        '
        'txtImageEntete
        '
        Me.txtImageEntete.Location = New System.Drawing.Point(9, 44)
        Me.txtImageEntete.MaxLength = 255
        Me.txtImageEntete.Name = "txtImageEntete"
        Me.txtImageEntete.ReadOnly = True
        Me.txtImageEntete.Size = New System.Drawing.Size(525, 20)
        Me.txtImageEntete.TabIndex = 0
        '
        'btImageEnteteChoix
        '
        Me.btImageEnteteChoix.AutoSize = True
        Me.btImageEnteteChoix.Image = My.Resources.Resources.Dossier16x16
        Me.btImageEnteteChoix.Location = New System.Drawing.Point(540, 41)
        Me.btImageEnteteChoix.Name = "btImageEnteteChoix"
        Me.btImageEnteteChoix.Size = New System.Drawing.Size(32, 24)
        Me.btImageEnteteChoix.TabIndex = 1
        Me.btImageEnteteChoix.UseVisualStyleBackColor = True
        '
        'tpTitresPrincipaux
        '
        Me.tpTitresPrincipaux.Controls.Add(Me.gbTitre1)
        Me.tpTitresPrincipaux.Location = New System.Drawing.Point(4, 22)
        Me.tpTitresPrincipaux.Name = "tpTitresPrincipaux"
        Me.tpTitresPrincipaux.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTitresPrincipaux.Size = New System.Drawing.Size(633, 313)
        Me.tpTitresPrincipaux.TabIndex = 6
        Me.tpTitresPrincipaux.Text = "TabPage1"
        Me.tpTitresPrincipaux.UseVisualStyleBackColor = True
        '
        'gbTitre1
        '
        Me.gbTitre1.Controls.Add(Me.chkTitre1Afficher)
        Me.gbTitre1.Controls.Add(Me.cbTitre1_3)
        Me.gbTitre1.Controls.Add(Me.cbTitre1_2)
        Me.gbTitre1.Controls.Add(Me.btPoliceTitre1_3)
        Me.gbTitre1.Controls.Add(Me.btPoliceTitre1_2)
        Me.gbTitre1.Controls.Add(Me.cbTitre1_1)
        Me.gbTitre1.Controls.Add(Me.chkTitre1TraitSeparation)
        Me.gbTitre1.Controls.Add(Me.chkTitre1ApresImageEntete)
        Me.gbTitre1.Controls.Add(Me.btPoliceTitre1_1)
        Me.gbTitre1.Location = New System.Drawing.Point(10, 15)
        Me.gbTitre1.Name = "gbTitre1"
        Me.gbTitre1.Size = New System.Drawing.Size(619, 186)
        Me.gbTitre1.TabIndex = 0
        Me.gbTitre1.TabStop = False
        Me.gbTitre1.Text = "GroupBox1"
        '
        'chkTitre1Afficher
        '
        Me.chkTitre1Afficher.AutoSize = True
        Me.chkTitre1Afficher.Location = New System.Drawing.Point(9, 21)
        Me.chkTitre1Afficher.Name = "chkTitre1Afficher"
        Me.chkTitre1Afficher.Size = New System.Drawing.Size(171, 17)
        Me.chkTitre1Afficher.TabIndex = 0
        Me.chkTitre1Afficher.Text = "afficher information evenement"
        Me.chkTitre1Afficher.UseVisualStyleBackColor = True
        '
        'cbTitre1_3
        '
        Me.cbTitre1_3.FormattingEnabled = True
        Me.cbTitre1_3.Location = New System.Drawing.Point(141, 127)
        Me.cbTitre1_3.Name = "cbTitre1_3"
        Me.cbTitre1_3.Size = New System.Drawing.Size(323, 21)
        Me.cbTitre1_3.TabIndex = 6
        '
        'cbTitre1_2
        '
        Me.cbTitre1_2.FormattingEnabled = True
        Me.cbTitre1_2.Location = New System.Drawing.Point(141, 97)
        Me.cbTitre1_2.Name = "cbTitre1_2"
        Me.cbTitre1_2.Size = New System.Drawing.Size(323, 21)
        Me.cbTitre1_2.TabIndex = 4
        '
        'btPoliceTitre1_3
        '
        Me.btPoliceTitre1_3.AutoSize = True
        Me.btPoliceTitre1_3.Image = My.Resources.Resources.PoliceCaractere16x16
        Me.btPoliceTitre1_3.Location = New System.Drawing.Point(470, 124)
        Me.btPoliceTitre1_3.Name = "btPoliceTitre1_3"
        Me.btPoliceTitre1_3.Size = New System.Drawing.Size(32, 24)
        Me.btPoliceTitre1_3.TabIndex = 7
        Me.btPoliceTitre1_3.UseVisualStyleBackColor = True
        '
        'btPoliceTitre1_2
        '
        Me.btPoliceTitre1_2.AutoSize = True
        Me.btPoliceTitre1_2.Image = My.Resources.Resources.PoliceCaractere16x16
        Me.btPoliceTitre1_2.Location = New System.Drawing.Point(470, 94)
        Me.btPoliceTitre1_2.Name = "btPoliceTitre1_2"
        Me.btPoliceTitre1_2.Size = New System.Drawing.Size(32, 24)
        Me.btPoliceTitre1_2.TabIndex = 5
        Me.btPoliceTitre1_2.UseVisualStyleBackColor = True
        '
        'cbTitre1_1
        '
        Me.cbTitre1_1.FormattingEnabled = True
        Me.cbTitre1_1.ItemHeight = 13
        Me.cbTitre1_1.Location = New System.Drawing.Point(141, 67)
        Me.cbTitre1_1.Name = "cbTitre1_1"
        Me.cbTitre1_1.Size = New System.Drawing.Size(323, 21)
        Me.cbTitre1_1.TabIndex = 2
        '
        'chkTitre1TraitSeparation
        '
        Me.chkTitre1TraitSeparation.AutoSize = True
        Me.chkTitre1TraitSeparation.Location = New System.Drawing.Point(9, 163)
        Me.chkTitre1TraitSeparation.Name = "chkTitre1TraitSeparation"
        Me.chkTitre1TraitSeparation.Size = New System.Drawing.Size(148, 17)
        Me.chkTitre1TraitSeparation.TabIndex = 8
        Me.chkTitre1TraitSeparation.Text = "afficher trait de separation"
        Me.chkTitre1TraitSeparation.UseVisualStyleBackColor = True
        '
        'chkTitre1ApresImageEntete
        '
        Me.chkTitre1ApresImageEntete.AutoSize = True
        Me.chkTitre1ApresImageEntete.Location = New System.Drawing.Point(9, 44)
        Me.chkTitre1ApresImageEntete.Name = "chkTitre1ApresImageEntete"
        Me.chkTitre1ApresImageEntete.Size = New System.Drawing.Size(196, 17)
        Me.chkTitre1ApresImageEntete.TabIndex = 1
        Me.chkTitre1ApresImageEntete.Text = "imprimer les champs à la suite image"
        Me.chkTitre1ApresImageEntete.UseVisualStyleBackColor = True
        '
        'btPoliceTitre1_1
        '
        Me.btPoliceTitre1_1.AutoSize = True
        Me.btPoliceTitre1_1.Image = My.Resources.Resources.PoliceCaractere16x16
        Me.btPoliceTitre1_1.Location = New System.Drawing.Point(470, 64)
        Me.btPoliceTitre1_1.Name = "btPoliceTitre1_1"
        Me.btPoliceTitre1_1.Size = New System.Drawing.Size(32, 24)
        Me.btPoliceTitre1_1.TabIndex = 3
        Me.btPoliceTitre1_1.UseVisualStyleBackColor = True
        '
        'tpTitresSecondaires
        '
        Me.tpTitresSecondaires.Controls.Add(Me.gbTitreAutomatique)
        Me.tpTitresSecondaires.Controls.Add(Me.gbTitre2)
        Me.tpTitresSecondaires.Location = New System.Drawing.Point(4, 22)
        Me.tpTitresSecondaires.Name = "tpTitresSecondaires"
        Me.tpTitresSecondaires.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTitresSecondaires.Size = New System.Drawing.Size(633, 313)
        Me.tpTitresSecondaires.TabIndex = 1
        Me.tpTitresSecondaires.Text = "TabPage2"
        Me.tpTitresSecondaires.UseVisualStyleBackColor = True
        '
        'gbTitreAutomatique
        '
        Me.gbTitreAutomatique.Controls.Add(Me.chkAfficherHoraireGrilleDepart)
        Me.gbTitreAutomatique.Controls.Add(Me.chkTitreAutomatiqueTraitSeparation)
        Me.gbTitreAutomatique.Controls.Add(Me.lblTitreAutomatique)
        Me.gbTitreAutomatique.Controls.Add(Me.btTitreAutomatiquePolice)
        Me.gbTitreAutomatique.Location = New System.Drawing.Point(10, 195)
        Me.gbTitreAutomatique.Name = "gbTitreAutomatique"
        Me.gbTitreAutomatique.Size = New System.Drawing.Size(619, 98)
        Me.gbTitreAutomatique.TabIndex = 2
        Me.gbTitreAutomatique.TabStop = False
        Me.gbTitreAutomatique.Text = "GroupBox1"
        '
        'chkAfficherHoraireGrilleDepart
        '
        Me.chkAfficherHoraireGrilleDepart.AutoSize = True
        Me.chkAfficherHoraireGrilleDepart.Location = New System.Drawing.Point(12, 52)
        Me.chkAfficherHoraireGrilleDepart.Name = "chkAfficherHoraireGrilleDepart"
        Me.chkAfficherHoraireGrilleDepart.Size = New System.Drawing.Size(148, 17)
        Me.chkAfficherHoraireGrilleDepart.TabIndex = 3
        Me.chkAfficherHoraireGrilleDepart.Text = "afficher trait de separation"
        Me.chkAfficherHoraireGrilleDepart.UseVisualStyleBackColor = True
        '
        'chkTitreAutomatiqueTraitSeparation
        '
        Me.chkTitreAutomatiqueTraitSeparation.AutoSize = True
        Me.chkTitreAutomatiqueTraitSeparation.Location = New System.Drawing.Point(12, 75)
        Me.chkTitreAutomatiqueTraitSeparation.Name = "chkTitreAutomatiqueTraitSeparation"
        Me.chkTitreAutomatiqueTraitSeparation.Size = New System.Drawing.Size(148, 17)
        Me.chkTitreAutomatiqueTraitSeparation.TabIndex = 1
        Me.chkTitreAutomatiqueTraitSeparation.Text = "afficher trait de separation"
        Me.chkTitreAutomatiqueTraitSeparation.UseVisualStyleBackColor = True
        '
        'lblTitreAutomatique
        '
        Me.lblTitreAutomatique.AutoSize = True
        Me.lblTitreAutomatique.Location = New System.Drawing.Point(9, 21)
        Me.lblTitreAutomatique.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTitreAutomatique.Name = "lblTitreAutomatique"
        Me.lblTitreAutomatique.Size = New System.Drawing.Size(32, 13)
        Me.lblTitreAutomatique.TabIndex = 2
        Me.lblTitreAutomatique.Text = "Nom "
        '
        'btTitreAutomatiquePolice
        '
        Me.btTitreAutomatiquePolice.AutoSize = True
        Me.btTitreAutomatiquePolice.Image = My.Resources.Resources.PoliceCaractere16x16
        Me.btTitreAutomatiquePolice.Location = New System.Drawing.Point(578, 15)
        Me.btTitreAutomatiquePolice.Name = "btTitreAutomatiquePolice"
        Me.btTitreAutomatiquePolice.Size = New System.Drawing.Size(32, 24)
        Me.btTitreAutomatiquePolice.TabIndex = 0
        Me.btTitreAutomatiquePolice.UseVisualStyleBackColor = True
        '
        'gbTitre2
        '
        Me.gbTitre2.Controls.Add(Me.cbTitre2_5)
        Me.gbTitre2.Controls.Add(Me.cbTitre2_6)
        Me.gbTitre2.Controls.Add(Me.cbTitre2_3)
        Me.gbTitre2.Controls.Add(Me.cbTitre2_4)
        Me.gbTitre2.Controls.Add(Me.cbTitre2_2)
        Me.gbTitre2.Controls.Add(Me.btPoliceTitre2_6)
        Me.gbTitre2.Controls.Add(Me.chkTitre2Afficher)
        Me.gbTitre2.Controls.Add(Me.chkTitre2TraitSeparation)
        Me.gbTitre2.Controls.Add(Me.cbTitre2_1)
        Me.gbTitre2.Controls.Add(Me.btPoliceTitre2_5)
        Me.gbTitre2.Controls.Add(Me.btPoliceTitre2_4)
        Me.gbTitre2.Controls.Add(Me.btPoliceTitre2_3)
        Me.gbTitre2.Controls.Add(Me.btPoliceTitre2_2)
        Me.gbTitre2.Controls.Add(Me.btPoliceTitre2_1)
        Me.gbTitre2.Location = New System.Drawing.Point(10, 15)
        Me.gbTitre2.Name = "gbTitre2"
        Me.gbTitre2.Size = New System.Drawing.Size(619, 165)
        Me.gbTitre2.TabIndex = 1
        Me.gbTitre2.TabStop = False
        Me.gbTitre2.Text = "entete"
        '
        'cbTitre2_5
        '
        Me.cbTitre2_5.FormattingEnabled = True
        Me.cbTitre2_5.Location = New System.Drawing.Point(9, 104)
        Me.cbTitre2_5.Name = "cbTitre2_5"
        Me.cbTitre2_5.Size = New System.Drawing.Size(255, 21)
        Me.cbTitre2_5.TabIndex = 9
        '
        'cbTitre2_6
        '
        Me.cbTitre2_6.FormattingEnabled = True
        Me.cbTitre2_6.Location = New System.Drawing.Point(317, 104)
        Me.cbTitre2_6.Name = "cbTitre2_6"
        Me.cbTitre2_6.Size = New System.Drawing.Size(255, 21)
        Me.cbTitre2_6.TabIndex = 11
        '
        'cbTitre2_3
        '
        Me.cbTitre2_3.FormattingEnabled = True
        Me.cbTitre2_3.Location = New System.Drawing.Point(9, 74)
        Me.cbTitre2_3.Name = "cbTitre2_3"
        Me.cbTitre2_3.Size = New System.Drawing.Size(255, 21)
        Me.cbTitre2_3.TabIndex = 5
        '
        'cbTitre2_4
        '
        Me.cbTitre2_4.FormattingEnabled = True
        Me.cbTitre2_4.Location = New System.Drawing.Point(317, 74)
        Me.cbTitre2_4.Name = "cbTitre2_4"
        Me.cbTitre2_4.Size = New System.Drawing.Size(255, 21)
        Me.cbTitre2_4.TabIndex = 7
        '
        'cbTitre2_2
        '
        Me.cbTitre2_2.FormattingEnabled = True
        Me.cbTitre2_2.Location = New System.Drawing.Point(317, 44)
        Me.cbTitre2_2.Name = "cbTitre2_2"
        Me.cbTitre2_2.Size = New System.Drawing.Size(255, 21)
        Me.cbTitre2_2.TabIndex = 3
        '
        'btPoliceTitre2_6
        '
        Me.btPoliceTitre2_6.AutoSize = True
        Me.btPoliceTitre2_6.Image = My.Resources.Resources.PoliceCaractere16x16
        Me.btPoliceTitre2_6.Location = New System.Drawing.Point(578, 101)
        Me.btPoliceTitre2_6.Name = "btPoliceTitre2_6"
        Me.btPoliceTitre2_6.Size = New System.Drawing.Size(32, 24)
        Me.btPoliceTitre2_6.TabIndex = 12
        Me.btPoliceTitre2_6.UseVisualStyleBackColor = True
        '
        'chkTitre2Afficher
        '
        Me.chkTitre2Afficher.AutoSize = True
        Me.chkTitre2Afficher.Location = New System.Drawing.Point(9, 21)
        Me.chkTitre2Afficher.Name = "chkTitre2Afficher"
        Me.chkTitre2Afficher.Size = New System.Drawing.Size(90, 17)
        Me.chkTitre2Afficher.TabIndex = 0
        Me.chkTitre2Afficher.Text = "afficher titre 2"
        Me.chkTitre2Afficher.UseVisualStyleBackColor = True
        '
        'chkTitre2TraitSeparation
        '
        Me.chkTitre2TraitSeparation.AutoSize = True
        Me.chkTitre2TraitSeparation.Location = New System.Drawing.Point(9, 140)
        Me.chkTitre2TraitSeparation.Name = "chkTitre2TraitSeparation"
        Me.chkTitre2TraitSeparation.Size = New System.Drawing.Size(148, 17)
        Me.chkTitre2TraitSeparation.TabIndex = 13
        Me.chkTitre2TraitSeparation.Text = "afficher trait de separation"
        Me.chkTitre2TraitSeparation.UseVisualStyleBackColor = True
        '
        'cbTitre2_1
        '
        Me.cbTitre2_1.FormattingEnabled = True
        Me.cbTitre2_1.Location = New System.Drawing.Point(9, 44)
        Me.cbTitre2_1.Name = "cbTitre2_1"
        Me.cbTitre2_1.Size = New System.Drawing.Size(255, 21)
        Me.cbTitre2_1.TabIndex = 1
        '
        'btPoliceTitre2_5
        '
        Me.btPoliceTitre2_5.AutoSize = True
        Me.btPoliceTitre2_5.Image = My.Resources.Resources.PoliceCaractere16x16
        Me.btPoliceTitre2_5.Location = New System.Drawing.Point(270, 101)
        Me.btPoliceTitre2_5.Name = "btPoliceTitre2_5"
        Me.btPoliceTitre2_5.Size = New System.Drawing.Size(32, 24)
        Me.btPoliceTitre2_5.TabIndex = 10
        Me.btPoliceTitre2_5.UseVisualStyleBackColor = True
        '
        'btPoliceTitre2_4
        '
        Me.btPoliceTitre2_4.AutoSize = True
        Me.btPoliceTitre2_4.Image = My.Resources.Resources.PoliceCaractere16x16
        Me.btPoliceTitre2_4.Location = New System.Drawing.Point(578, 71)
        Me.btPoliceTitre2_4.Name = "btPoliceTitre2_4"
        Me.btPoliceTitre2_4.Size = New System.Drawing.Size(32, 24)
        Me.btPoliceTitre2_4.TabIndex = 8
        Me.btPoliceTitre2_4.UseVisualStyleBackColor = True
        '
        'btPoliceTitre2_3
        '
        Me.btPoliceTitre2_3.AutoSize = True
        Me.btPoliceTitre2_3.Image = My.Resources.Resources.PoliceCaractere16x16
        Me.btPoliceTitre2_3.Location = New System.Drawing.Point(270, 71)
        Me.btPoliceTitre2_3.Name = "btPoliceTitre2_3"
        Me.btPoliceTitre2_3.Size = New System.Drawing.Size(32, 24)
        Me.btPoliceTitre2_3.TabIndex = 6
        Me.btPoliceTitre2_3.UseVisualStyleBackColor = True
        '
        'btPoliceTitre2_2
        '
        Me.btPoliceTitre2_2.AutoSize = True
        Me.btPoliceTitre2_2.Image = My.Resources.Resources.PoliceCaractere16x16
        Me.btPoliceTitre2_2.Location = New System.Drawing.Point(578, 41)
        Me.btPoliceTitre2_2.Name = "btPoliceTitre2_2"
        Me.btPoliceTitre2_2.Size = New System.Drawing.Size(32, 24)
        Me.btPoliceTitre2_2.TabIndex = 4
        Me.btPoliceTitre2_2.UseVisualStyleBackColor = True
        '
        'btPoliceTitre2_1
        '
        Me.btPoliceTitre2_1.AutoSize = True
        Me.btPoliceTitre2_1.Image = My.Resources.Resources.PoliceCaractere16x16
        Me.btPoliceTitre2_1.Location = New System.Drawing.Point(270, 41)
        Me.btPoliceTitre2_1.Name = "btPoliceTitre2_1"
        Me.btPoliceTitre2_1.Size = New System.Drawing.Size(32, 24)
        Me.btPoliceTitre2_1.TabIndex = 2
        Me.btPoliceTitre2_1.UseVisualStyleBackColor = True
        '
        'tpPied1
        '
        Me.tpPied1.Controls.Add(Me.gbTexteLibre1)
        Me.tpPied1.Location = New System.Drawing.Point(4, 22)
        Me.tpPied1.Name = "tpPied1"
        Me.tpPied1.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPied1.Size = New System.Drawing.Size(633, 313)
        Me.tpPied1.TabIndex = 2
        Me.tpPied1.Text = "TabPage3"
        Me.tpPied1.UseVisualStyleBackColor = True
        '
        'gbTexteLibre1
        '
        Me.gbTexteLibre1.Controls.Add(Me.rbTexteLibre1Droite)
        Me.gbTexteLibre1.Controls.Add(Me.rbTexteLibre1Centre)
        Me.gbTexteLibre1.Controls.Add(Me.rbTexteLibre1Gauche)
        Me.gbTexteLibre1.Controls.Add(Me.chkTexteLibre1TraitSeparation)
        Me.gbTexteLibre1.Controls.Add(Me.chkTexteLibre1Afficher)
        Me.gbTexteLibre1.Controls.Add(Me.txtTexteLibre1)
        Me.gbTexteLibre1.Controls.Add(Me.btTexteLibre1Police)
        Me.gbTexteLibre1.Location = New System.Drawing.Point(10, 15)
        Me.gbTexteLibre1.Name = "gbTexteLibre1"
        Me.gbTexteLibre1.Size = New System.Drawing.Size(619, 143)
        Me.gbTexteLibre1.TabIndex = 0
        Me.gbTexteLibre1.TabStop = False
        Me.gbTexteLibre1.Text = "GroupBox1"
        '
        'rbTexteLibre1Droite
        '
        Me.rbTexteLibre1Droite.Image = My.Resources.Resources.TexteAlignDroite16x16
        Me.rbTexteLibre1Droite.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbTexteLibre1Droite.Location = New System.Drawing.Point(535, 16)
        Me.rbTexteLibre1Droite.Name = "rbTexteLibre1Droite"
        Me.rbTexteLibre1Droite.Size = New System.Drawing.Size(37, 24)
        Me.rbTexteLibre1Droite.TabIndex = 3
        Me.rbTexteLibre1Droite.TabStop = True
        Me.rbTexteLibre1Droite.UseVisualStyleBackColor = True
        '
        'rbTexteLibre1Centre
        '
        Me.rbTexteLibre1Centre.Image = My.Resources.Resources.TexteAlignCentre16x16
        Me.rbTexteLibre1Centre.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbTexteLibre1Centre.Location = New System.Drawing.Point(492, 16)
        Me.rbTexteLibre1Centre.Name = "rbTexteLibre1Centre"
        Me.rbTexteLibre1Centre.Size = New System.Drawing.Size(37, 24)
        Me.rbTexteLibre1Centre.TabIndex = 2
        Me.rbTexteLibre1Centre.TabStop = True
        Me.rbTexteLibre1Centre.UseVisualStyleBackColor = True
        '
        'rbTexteLibre1Gauche
        '
        Me.rbTexteLibre1Gauche.Image = My.Resources.Resources.TexteAlignGauche16x16
        Me.rbTexteLibre1Gauche.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbTexteLibre1Gauche.Location = New System.Drawing.Point(449, 16)
        Me.rbTexteLibre1Gauche.Name = "rbTexteLibre1Gauche"
        Me.rbTexteLibre1Gauche.Size = New System.Drawing.Size(37, 24)
        Me.rbTexteLibre1Gauche.TabIndex = 1
        Me.rbTexteLibre1Gauche.TabStop = True
        Me.rbTexteLibre1Gauche.UseVisualStyleBackColor = True
        '
        'chkTexteLibre1TraitSeparation
        '
        Me.chkTexteLibre1TraitSeparation.AutoSize = True
        Me.chkTexteLibre1TraitSeparation.Location = New System.Drawing.Point(9, 118)
        Me.chkTexteLibre1TraitSeparation.Name = "chkTexteLibre1TraitSeparation"
        Me.chkTexteLibre1TraitSeparation.Size = New System.Drawing.Size(148, 17)
        Me.chkTexteLibre1TraitSeparation.TabIndex = 6
        Me.chkTexteLibre1TraitSeparation.Text = "afficher trait de separation"
        Me.chkTexteLibre1TraitSeparation.UseVisualStyleBackColor = True
        '
        'chkTexteLibre1Afficher
        '
        Me.chkTexteLibre1Afficher.AutoSize = True
        Me.chkTexteLibre1Afficher.Location = New System.Drawing.Point(9, 21)
        Me.chkTexteLibre1Afficher.Name = "chkTexteLibre1Afficher"
        Me.chkTexteLibre1Afficher.Size = New System.Drawing.Size(118, 17)
        Me.chkTexteLibre1Afficher.TabIndex = 0
        Me.chkTexteLibre1Afficher.Text = "afficher texte libre 2"
        Me.chkTexteLibre1Afficher.UseVisualStyleBackColor = True
        '
        'txtTexteLibre1
        '
        Me.txtTexteLibre1.AcceptsReturn = True
        Me.txtTexteLibre1.AcceptsTab = True
        Me.txtTexteLibre1.Location = New System.Drawing.Point(9, 41)
        Me.txtTexteLibre1.Multiline = True
        Me.txtTexteLibre1.Name = "txtTexteLibre1"
        Me.txtTexteLibre1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtTexteLibre1.Size = New System.Drawing.Size(563, 62)
        Me.txtTexteLibre1.TabIndex = 4
        '
        'btTexteLibre1Police
        '
        Me.btTexteLibre1Police.AutoSize = True
        Me.btTexteLibre1Police.Image = My.Resources.Resources.PoliceCaractere16x16
        Me.btTexteLibre1Police.Location = New System.Drawing.Point(578, 41)
        Me.btTexteLibre1Police.Name = "btTexteLibre1Police"
        Me.btTexteLibre1Police.Size = New System.Drawing.Size(30, 24)
        Me.btTexteLibre1Police.TabIndex = 5
        Me.btTexteLibre1Police.UseVisualStyleBackColor = True
        '
        'tpPied2
        '
        Me.tpPied2.Controls.Add(Me.gbSignature)
        Me.tpPied2.Location = New System.Drawing.Point(4, 22)
        Me.tpPied2.Name = "tpPied2"
        Me.tpPied2.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPied2.Size = New System.Drawing.Size(633, 313)
        Me.tpPied2.TabIndex = 4
        Me.tpPied2.Text = "TabPage5"
        Me.tpPied2.UseVisualStyleBackColor = True
        '
        'gbSignature
        '
        Me.gbSignature.Controls.Add(Me.cbSignature12)
        Me.gbSignature.Controls.Add(Me.cbSignature9)
        Me.gbSignature.Controls.Add(Me.cbSignature6)
        Me.gbSignature.Controls.Add(Me.cbSignature3)
        Me.gbSignature.Controls.Add(Me.cbSignature11)
        Me.gbSignature.Controls.Add(Me.cbSignature8)
        Me.gbSignature.Controls.Add(Me.cbSignature5)
        Me.gbSignature.Controls.Add(Me.cbSignature2)
        Me.gbSignature.Controls.Add(Me.cbSignature10)
        Me.gbSignature.Controls.Add(Me.cbSignature7)
        Me.gbSignature.Controls.Add(Me.cbSignature4)
        Me.gbSignature.Controls.Add(Me.cbSignature1)
        Me.gbSignature.Controls.Add(Me.chkSignatureCadre)
        Me.gbSignature.Controls.Add(Me.chkSignatureAfficher)
        Me.gbSignature.Controls.Add(Me.btSignaturePolice)
        Me.gbSignature.Location = New System.Drawing.Point(10, 15)
        Me.gbSignature.Name = "gbSignature"
        Me.gbSignature.Size = New System.Drawing.Size(619, 213)
        Me.gbSignature.TabIndex = 1
        Me.gbSignature.TabStop = False
        Me.gbSignature.Text = "GroupBox2"
        '
        'cbSignature12
        '
        Me.cbSignature12.FormattingEnabled = True
        Me.cbSignature12.Location = New System.Drawing.Point(415, 125)
        Me.cbSignature12.Name = "cbSignature12"
        Me.cbSignature12.Size = New System.Drawing.Size(197, 21)
        Me.cbSignature12.TabIndex = 11
        '
        'cbSignature9
        '
        Me.cbSignature9.FormattingEnabled = True
        Me.cbSignature9.Location = New System.Drawing.Point(415, 98)
        Me.cbSignature9.Name = "cbSignature9"
        Me.cbSignature9.Size = New System.Drawing.Size(197, 21)
        Me.cbSignature9.TabIndex = 11
        '
        'cbSignature6
        '
        Me.cbSignature6.FormattingEnabled = True
        Me.cbSignature6.Location = New System.Drawing.Point(415, 71)
        Me.cbSignature6.Name = "cbSignature6"
        Me.cbSignature6.Size = New System.Drawing.Size(197, 21)
        Me.cbSignature6.TabIndex = 11
        '
        'cbSignature3
        '
        Me.cbSignature3.FormattingEnabled = True
        Me.cbSignature3.Location = New System.Drawing.Point(415, 44)
        Me.cbSignature3.Name = "cbSignature3"
        Me.cbSignature3.Size = New System.Drawing.Size(197, 21)
        Me.cbSignature3.TabIndex = 11
        '
        'cbSignature11
        '
        Me.cbSignature11.FormattingEnabled = True
        Me.cbSignature11.Location = New System.Drawing.Point(212, 125)
        Me.cbSignature11.Name = "cbSignature11"
        Me.cbSignature11.Size = New System.Drawing.Size(197, 21)
        Me.cbSignature11.TabIndex = 11
        '
        'cbSignature8
        '
        Me.cbSignature8.FormattingEnabled = True
        Me.cbSignature8.Location = New System.Drawing.Point(212, 98)
        Me.cbSignature8.Name = "cbSignature8"
        Me.cbSignature8.Size = New System.Drawing.Size(197, 21)
        Me.cbSignature8.TabIndex = 11
        '
        'cbSignature5
        '
        Me.cbSignature5.FormattingEnabled = True
        Me.cbSignature5.Location = New System.Drawing.Point(212, 71)
        Me.cbSignature5.Name = "cbSignature5"
        Me.cbSignature5.Size = New System.Drawing.Size(197, 21)
        Me.cbSignature5.TabIndex = 11
        '
        'cbSignature2
        '
        Me.cbSignature2.FormattingEnabled = True
        Me.cbSignature2.Location = New System.Drawing.Point(212, 44)
        Me.cbSignature2.Name = "cbSignature2"
        Me.cbSignature2.Size = New System.Drawing.Size(197, 21)
        Me.cbSignature2.TabIndex = 11
        '
        'cbSignature10
        '
        Me.cbSignature10.FormattingEnabled = True
        Me.cbSignature10.Location = New System.Drawing.Point(9, 125)
        Me.cbSignature10.Name = "cbSignature10"
        Me.cbSignature10.Size = New System.Drawing.Size(197, 21)
        Me.cbSignature10.TabIndex = 11
        '
        'cbSignature7
        '
        Me.cbSignature7.FormattingEnabled = True
        Me.cbSignature7.Location = New System.Drawing.Point(9, 98)
        Me.cbSignature7.Name = "cbSignature7"
        Me.cbSignature7.Size = New System.Drawing.Size(197, 21)
        Me.cbSignature7.TabIndex = 11
        '
        'cbSignature4
        '
        Me.cbSignature4.FormattingEnabled = True
        Me.cbSignature4.Location = New System.Drawing.Point(9, 71)
        Me.cbSignature4.Name = "cbSignature4"
        Me.cbSignature4.Size = New System.Drawing.Size(197, 21)
        Me.cbSignature4.TabIndex = 11
        '
        'cbSignature1
        '
        Me.cbSignature1.FormattingEnabled = True
        Me.cbSignature1.Location = New System.Drawing.Point(9, 44)
        Me.cbSignature1.Name = "cbSignature1"
        Me.cbSignature1.Size = New System.Drawing.Size(197, 21)
        Me.cbSignature1.TabIndex = 11
        '
        'chkSignatureCadre
        '
        Me.chkSignatureCadre.AutoSize = True
        Me.chkSignatureCadre.Location = New System.Drawing.Point(9, 181)
        Me.chkSignatureCadre.Name = "chkSignatureCadre"
        Me.chkSignatureCadre.Size = New System.Drawing.Size(148, 17)
        Me.chkSignatureCadre.TabIndex = 10
        Me.chkSignatureCadre.Text = "afficher trait de separation"
        Me.chkSignatureCadre.UseVisualStyleBackColor = True
        '
        'chkSignatureAfficher
        '
        Me.chkSignatureAfficher.AutoSize = True
        Me.chkSignatureAfficher.Location = New System.Drawing.Point(9, 21)
        Me.chkSignatureAfficher.Name = "chkSignatureAfficher"
        Me.chkSignatureAfficher.Size = New System.Drawing.Size(107, 17)
        Me.chkSignatureAfficher.TabIndex = 0
        Me.chkSignatureAfficher.Text = "afficher signature"
        Me.chkSignatureAfficher.UseVisualStyleBackColor = True
        '
        'btSignaturePolice
        '
        Me.btSignaturePolice.AutoSize = True
        Me.btSignaturePolice.Image = My.Resources.Resources.PoliceCaractere16x16
        Me.btSignaturePolice.Location = New System.Drawing.Point(578, 16)
        Me.btSignaturePolice.Name = "btSignaturePolice"
        Me.btSignaturePolice.Size = New System.Drawing.Size(30, 24)
        Me.btSignaturePolice.TabIndex = 1
        Me.btSignaturePolice.UseVisualStyleBackColor = True
        '
        'tpPied3
        '
        Me.tpPied3.Controls.Add(Me.gbImagePiedPage)
        Me.tpPied3.Location = New System.Drawing.Point(4, 22)
        Me.tpPied3.Name = "tpPied3"
        Me.tpPied3.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPied3.Size = New System.Drawing.Size(633, 313)
        Me.tpPied3.TabIndex = 5
        Me.tpPied3.Text = "TabPage6"
        Me.tpPied3.UseVisualStyleBackColor = True
        '
        'gbImagePiedPage
        '
        Me.gbImagePiedPage.Controls.Add(Me.chkImagePiedPageAfficher)
        Me.gbImagePiedPage.Controls.Add(Me.btImagePiedPageSupp)
        Me.gbImagePiedPage.Controls.Add(Me.txtImagePiedPage)
        Me.gbImagePiedPage.Controls.Add(Me.btImagePiedPageChoix)
        Me.gbImagePiedPage.Location = New System.Drawing.Point(10, 15)
        Me.gbImagePiedPage.Name = "gbImagePiedPage"
        Me.gbImagePiedPage.Size = New System.Drawing.Size(619, 75)
        Me.gbImagePiedPage.TabIndex = 2
        Me.gbImagePiedPage.TabStop = False
        Me.gbImagePiedPage.Text = "GroupBox3"
        '
        'chkImagePiedPageAfficher
        '
        Me.chkImagePiedPageAfficher.AutoSize = True
        Me.chkImagePiedPageAfficher.Location = New System.Drawing.Point(9, 21)
        Me.chkImagePiedPageAfficher.Name = "chkImagePiedPageAfficher"
        Me.chkImagePiedPageAfficher.Size = New System.Drawing.Size(125, 17)
        Me.chkImagePiedPageAfficher.TabIndex = 12
        Me.chkImagePiedPageAfficher.Text = "afficher image entete"
        Me.chkImagePiedPageAfficher.UseVisualStyleBackColor = True
        '
        'btImagePiedPageSupp
        '
        Me.btImagePiedPageSupp.AutoSize = True
        Me.btImagePiedPageSupp.Image = My.Resources.Resources.Supprimer16x16
        Me.btImagePiedPageSupp.Location = New System.Drawing.Point(578, 41)
        Me.btImagePiedPageSupp.Name = "btImagePiedPageSupp"
        Me.btImagePiedPageSupp.Size = New System.Drawing.Size(30, 24)
        Me.btImagePiedPageSupp.TabIndex = 2
        Me.btImagePiedPageSupp.UseVisualStyleBackColor = True
        '
        'txtImagePiedPage
        '
        Me.txtImagePiedPage.Location = New System.Drawing.Point(9, 44)
        Me.txtImagePiedPage.MaxLength = 255
        Me.txtImagePiedPage.Name = "txtImagePiedPage"
        Me.txtImagePiedPage.ReadOnly = True
        Me.txtImagePiedPage.Size = New System.Drawing.Size(527, 20)
        Me.txtImagePiedPage.TabIndex = 0
        '
        'btImagePiedPageChoix
        '
        Me.btImagePiedPageChoix.AutoSize = True
        Me.btImagePiedPageChoix.Image = My.Resources.Resources.Dossier16x16
        Me.btImagePiedPageChoix.Location = New System.Drawing.Point(542, 41)
        Me.btImagePiedPageChoix.Name = "btImagePiedPageChoix"
        Me.btImagePiedPageChoix.Size = New System.Drawing.Size(30, 24)
        Me.btImagePiedPageChoix.TabIndex = 1
        Me.btImagePiedPageChoix.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.gbTexteLibrePage)
        Me.TabPage2.Controls.Add(Me.gbTexteLibre2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(633, 313)
        Me.TabPage2.TabIndex = 7
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'gbTexteLibrePage
        '
        Me.gbTexteLibrePage.Controls.Add(Me.txtTexteLibrePage)
        Me.gbTexteLibrePage.Controls.Add(Me.lblTexteLibrePage)
        Me.gbTexteLibrePage.Location = New System.Drawing.Point(10, 144)
        Me.gbTexteLibrePage.Name = "gbTexteLibrePage"
        Me.gbTexteLibrePage.Size = New System.Drawing.Size(619, 60)
        Me.gbTexteLibrePage.TabIndex = 4
        Me.gbTexteLibrePage.TabStop = False
        Me.gbTexteLibrePage.Text = "GroupBox1"
        '
        'txtTexteLibrePage
        '
        Me.txtTexteLibrePage.Location = New System.Drawing.Point(168, 18)
        Me.txtTexteLibrePage.MaxLength = 50
        Me.txtTexteLibrePage.Name = "txtTexteLibrePage"
        Me.txtTexteLibrePage.Size = New System.Drawing.Size(253, 20)
        Me.txtTexteLibrePage.TabIndex = 0
        '
        'lblTexteLibrePage
        '
        Me.lblTexteLibrePage.Location = New System.Drawing.Point(9, 21)
        Me.lblTexteLibrePage.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTexteLibrePage.Name = "lblTexteLibrePage"
        Me.lblTexteLibrePage.Size = New System.Drawing.Size(156, 26)
        Me.lblTexteLibrePage.TabIndex = 16
        Me.lblTexteLibrePage.Text = "lblLangueImpression"
        '
        'gbTexteLibre2
        '
        Me.gbTexteLibre2.Controls.Add(Me.rbTexteLibre2Droite)
        Me.gbTexteLibre2.Controls.Add(Me.rbTexteLibre2Centre)
        Me.gbTexteLibre2.Controls.Add(Me.rbTexteLibre2Gauche)
        Me.gbTexteLibre2.Controls.Add(Me.chkTexteLibre2Afficher)
        Me.gbTexteLibre2.Controls.Add(Me.txtTexteLibre2)
        Me.gbTexteLibre2.Controls.Add(Me.btTexteLibre2Police)
        Me.gbTexteLibre2.Location = New System.Drawing.Point(10, 15)
        Me.gbTexteLibre2.Name = "gbTexteLibre2"
        Me.gbTexteLibre2.Size = New System.Drawing.Size(619, 114)
        Me.gbTexteLibre2.TabIndex = 3
        Me.gbTexteLibre2.TabStop = False
        Me.gbTexteLibre2.Text = "GroupBox1"
        '
        'rbTexteLibre2Droite
        '
        Me.rbTexteLibre2Droite.Image = My.Resources.Resources.TexteAlignDroite16x16
        Me.rbTexteLibre2Droite.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbTexteLibre2Droite.Location = New System.Drawing.Point(535, 16)
        Me.rbTexteLibre2Droite.Name = "rbTexteLibre2Droite"
        Me.rbTexteLibre2Droite.Size = New System.Drawing.Size(37, 24)
        Me.rbTexteLibre2Droite.TabIndex = 3
        Me.rbTexteLibre2Droite.TabStop = True
        Me.rbTexteLibre2Droite.UseVisualStyleBackColor = True
        '
        'rbTexteLibre2Centre
        '
        Me.rbTexteLibre2Centre.Image = My.Resources.Resources.TexteAlignCentre16x16
        Me.rbTexteLibre2Centre.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbTexteLibre2Centre.Location = New System.Drawing.Point(492, 16)
        Me.rbTexteLibre2Centre.Name = "rbTexteLibre2Centre"
        Me.rbTexteLibre2Centre.Size = New System.Drawing.Size(37, 24)
        Me.rbTexteLibre2Centre.TabIndex = 2
        Me.rbTexteLibre2Centre.TabStop = True
        Me.rbTexteLibre2Centre.UseVisualStyleBackColor = True
        '
        'rbTexteLibre2Gauche
        '
        Me.rbTexteLibre2Gauche.Image = My.Resources.Resources.TexteAlignGauche16x16
        Me.rbTexteLibre2Gauche.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbTexteLibre2Gauche.Location = New System.Drawing.Point(449, 16)
        Me.rbTexteLibre2Gauche.Name = "rbTexteLibre2Gauche"
        Me.rbTexteLibre2Gauche.Size = New System.Drawing.Size(37, 24)
        Me.rbTexteLibre2Gauche.TabIndex = 1
        Me.rbTexteLibre2Gauche.TabStop = True
        Me.rbTexteLibre2Gauche.UseVisualStyleBackColor = True
        '
        'chkTexteLibre2Afficher
        '
        Me.chkTexteLibre2Afficher.AutoSize = True
        Me.chkTexteLibre2Afficher.Location = New System.Drawing.Point(9, 21)
        Me.chkTexteLibre2Afficher.Name = "chkTexteLibre2Afficher"
        Me.chkTexteLibre2Afficher.Size = New System.Drawing.Size(118, 17)
        Me.chkTexteLibre2Afficher.TabIndex = 0
        Me.chkTexteLibre2Afficher.Text = "afficher texte libre 2"
        Me.chkTexteLibre2Afficher.UseVisualStyleBackColor = True
        '
        'txtTexteLibre2
        '
        Me.txtTexteLibre2.AcceptsReturn = True
        Me.txtTexteLibre2.AcceptsTab = True
        Me.txtTexteLibre2.Location = New System.Drawing.Point(9, 41)
        Me.txtTexteLibre2.Multiline = True
        Me.txtTexteLibre2.Name = "txtTexteLibre2"
        Me.txtTexteLibre2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtTexteLibre2.Size = New System.Drawing.Size(563, 62)
        Me.txtTexteLibre2.TabIndex = 4
        '
        'btTexteLibre2Police
        '
        Me.btTexteLibre2Police.AutoSize = True
        Me.btTexteLibre2Police.Image = My.Resources.Resources.PoliceCaractere16x16
        Me.btTexteLibre2Police.Location = New System.Drawing.Point(578, 41)
        Me.btTexteLibre2Police.Name = "btTexteLibre2Police"
        Me.btTexteLibre2Police.Size = New System.Drawing.Size(30, 24)
        Me.btTexteLibre2Police.TabIndex = 5
        Me.btTexteLibre2Police.UseVisualStyleBackColor = True
        '
        'tpCorps
        '
        Me.tpCorps.Controls.Add(Me.gbMiseEnPage)
        Me.tpCorps.Controls.Add(Me.gbClassement)
        Me.tpCorps.Controls.Add(Me.gbLangue)
        Me.tpCorps.Location = New System.Drawing.Point(4, 22)
        Me.tpCorps.Name = "tpCorps"
        Me.tpCorps.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCorps.Size = New System.Drawing.Size(633, 313)
        Me.tpCorps.TabIndex = 3
        Me.tpCorps.Text = "TabPage4"
        Me.tpCorps.UseVisualStyleBackColor = True
        '
        'gbMiseEnPage
        '
        Me.gbMiseEnPage.Controls.Add(Me.lblMiseEnPage)
        Me.gbMiseEnPage.Controls.Add(Me.btMiseEnPage)
        Me.gbMiseEnPage.Location = New System.Drawing.Point(10, 259)
        Me.gbMiseEnPage.Name = "gbMiseEnPage"
        Me.gbMiseEnPage.Size = New System.Drawing.Size(619, 48)
        Me.gbMiseEnPage.TabIndex = 3
        Me.gbMiseEnPage.TabStop = False
        Me.gbMiseEnPage.Text = "GroupBox1"
        '
        'lblMiseEnPage
        '
        Me.lblMiseEnPage.AutoSize = True
        Me.lblMiseEnPage.Location = New System.Drawing.Point(9, 21)
        Me.lblMiseEnPage.Margin = New System.Windows.Forms.Padding(3)
        Me.lblMiseEnPage.Name = "lblMiseEnPage"
        Me.lblMiseEnPage.Size = New System.Drawing.Size(32, 13)
        Me.lblMiseEnPage.TabIndex = 2
        Me.lblMiseEnPage.Text = "Nom "
        '
        'btMiseEnPage
        '
        Me.btMiseEnPage.AutoSize = True
        Me.btMiseEnPage.Image = My.Resources.Resources.ImprimanteModifier16x16
        Me.btMiseEnPage.Location = New System.Drawing.Point(578, 15)
        Me.btMiseEnPage.Name = "btMiseEnPage"
        Me.btMiseEnPage.Size = New System.Drawing.Size(32, 24)
        Me.btMiseEnPage.TabIndex = 0
        Me.btMiseEnPage.UseVisualStyleBackColor = True
        '
        'gbClassement
        '
        Me.gbClassement.Controls.Add(Me.chkAfficherMeilleurTourCategorie)
        Me.gbClassement.Controls.Add(Me.chkAfficherQuadrillage)
        Me.gbClassement.Controls.Add(Me.chkAfficherMeilleurTour)
        Me.gbClassement.Controls.Add(Me.chkLigneImpaireGrisee)
        Me.gbClassement.Location = New System.Drawing.Point(10, 85)
        Me.gbClassement.Name = "gbClassement"
        Me.gbClassement.Size = New System.Drawing.Size(619, 168)
        Me.gbClassement.TabIndex = 1
        Me.gbClassement.TabStop = False
        Me.gbClassement.Text = "GroupBox1"
        '
        'chkAfficherMeilleurTourCategorie
        '
        Me.chkAfficherMeilleurTourCategorie.AutoSize = True
        Me.chkAfficherMeilleurTourCategorie.Location = New System.Drawing.Point(9, 99)
        Me.chkAfficherMeilleurTourCategorie.Name = "chkAfficherMeilleurTourCategorie"
        Me.chkAfficherMeilleurTourCategorie.Size = New System.Drawing.Size(183, 17)
        Me.chkAfficherMeilleurTourCategorie.TabIndex = 3
        Me.chkAfficherMeilleurTourCategorie.Text = "chkAfficherMeilleurTourCategorie"
        Me.chkAfficherMeilleurTourCategorie.UseVisualStyleBackColor = True
        '
        'chkAfficherQuadrillage
        '
        Me.chkAfficherQuadrillage.AutoSize = True
        Me.chkAfficherQuadrillage.Location = New System.Drawing.Point(9, 21)
        Me.chkAfficherQuadrillage.Name = "chkAfficherQuadrillage"
        Me.chkAfficherQuadrillage.Size = New System.Drawing.Size(126, 17)
        Me.chkAfficherQuadrillage.TabIndex = 0
        Me.chkAfficherQuadrillage.Text = "afficher le quadrillage"
        Me.chkAfficherQuadrillage.UseVisualStyleBackColor = True
        '
        'chkAfficherMeilleurTour
        '
        Me.chkAfficherMeilleurTour.AutoSize = True
        Me.chkAfficherMeilleurTour.Location = New System.Drawing.Point(9, 76)
        Me.chkAfficherMeilleurTour.Name = "chkAfficherMeilleurTour"
        Me.chkAfficherMeilleurTour.Size = New System.Drawing.Size(138, 17)
        Me.chkAfficherMeilleurTour.TabIndex = 2
        Me.chkAfficherMeilleurTour.Text = "chkAfficherMeilleurTour"
        Me.chkAfficherMeilleurTour.UseVisualStyleBackColor = True
        '
        'chkLigneImpaireGrisee
        '
        Me.chkLigneImpaireGrisee.AutoSize = True
        Me.chkLigneImpaireGrisee.Location = New System.Drawing.Point(9, 44)
        Me.chkLigneImpaireGrisee.Name = "chkLigneImpaireGrisee"
        Me.chkLigneImpaireGrisee.Size = New System.Drawing.Size(136, 17)
        Me.chkLigneImpaireGrisee.TabIndex = 1
        Me.chkLigneImpaireGrisee.Text = "grisée les ligne impaires"
        Me.chkLigneImpaireGrisee.UseVisualStyleBackColor = True
        '
        'gbLangue
        '
        Me.gbLangue.Controls.Add(Me.lblLangueImpression)
        Me.gbLangue.Controls.Add(Me.cbLangueImpression)
        Me.gbLangue.Location = New System.Drawing.Point(10, 15)
        Me.gbLangue.Name = "gbLangue"
        Me.gbLangue.Size = New System.Drawing.Size(619, 55)
        Me.gbLangue.TabIndex = 0
        Me.gbLangue.TabStop = False
        Me.gbLangue.Text = "GroupBox1"
        '
        'lblLangueImpression
        '
        Me.lblLangueImpression.Location = New System.Drawing.Point(6, 21)
        Me.lblLangueImpression.Margin = New System.Windows.Forms.Padding(3)
        Me.lblLangueImpression.Name = "lblLangueImpression"
        Me.lblLangueImpression.Size = New System.Drawing.Size(156, 26)
        Me.lblLangueImpression.TabIndex = 16
        Me.lblLangueImpression.Text = "lblLangueImpression"
        '
        'cbLangueImpression
        '
        Me.cbLangueImpression.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLangueImpression.FormattingEnabled = True
        Me.cbLangueImpression.Location = New System.Drawing.Point(168, 18)
        Me.cbLangueImpression.Name = "cbLangueImpression"
        Me.cbLangueImpression.Size = New System.Drawing.Size(253, 21)
        Me.cbLangueImpression.TabIndex = 0
        '
        'FormApercuImpressionModele
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btAnnuler
        Me.ClientSize = New System.Drawing.Size(882, 490)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TabControlOnglet1)
        Me.Controls.Add(Me.tvOptions)
        Me.Controls.Add(Me.flpBtEnregistrer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormApercuImpressionModele"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormTexteImpression"
        Me.flpBtEnregistrer.ResumeLayout(False)
        Me.flpBtEnregistrer.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlOnglet1.ResumeLayout(False)
        Me.tpImageEntete.ResumeLayout(False)
        Me.gbImageEntete.ResumeLayout(False)
        Me.gbImageEntete.PerformLayout()
        Me.tpTitresPrincipaux.ResumeLayout(False)
        Me.gbTitre1.ResumeLayout(False)
        Me.gbTitre1.PerformLayout()
        Me.tpTitresSecondaires.ResumeLayout(False)
        Me.gbTitreAutomatique.ResumeLayout(False)
        Me.gbTitreAutomatique.PerformLayout()
        Me.gbTitre2.ResumeLayout(False)
        Me.gbTitre2.PerformLayout()
        Me.tpPied1.ResumeLayout(False)
        Me.gbTexteLibre1.ResumeLayout(False)
        Me.gbTexteLibre1.PerformLayout()
        Me.tpPied2.ResumeLayout(False)
        Me.gbSignature.ResumeLayout(False)
        Me.gbSignature.PerformLayout()
        Me.tpPied3.ResumeLayout(False)
        Me.gbImagePiedPage.ResumeLayout(False)
        Me.gbImagePiedPage.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.gbTexteLibrePage.ResumeLayout(False)
        Me.gbTexteLibrePage.PerformLayout()
        Me.gbTexteLibre2.ResumeLayout(False)
        Me.gbTexteLibre2.PerformLayout()
        Me.tpCorps.ResumeLayout(False)
        Me.gbMiseEnPage.ResumeLayout(False)
        Me.gbMiseEnPage.PerformLayout()
        Me.gbClassement.ResumeLayout(False)
        Me.gbClassement.PerformLayout()
        Me.gbLangue.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
