Partial Class FormCourse
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.flpBtEnregistrer = New System.Windows.Forms.FlowLayoutPanel
        Me.btAnnuler = New System.Windows.Forms.Button
        Me.btOK = New System.Windows.Forms.Button
        Me.tslListeModele = New System.Windows.Forms.ToolStripLabel
        Me.tscbListeModele = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsbEnregistrerModele = New System.Windows.Forms.ToolStripButton
        Me.tsbSupprimerModele = New System.Windows.Forms.ToolStripButton
        Me.lblInfo = New System.Windows.Forms.Label
        Me.ErrorProviderNomCourse = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.pageAutres = New System.Windows.Forms.TabPage
        Me.gbDecomptePerso = New System.Windows.Forms.GroupBox
        Me.chkBoucleJokerAnnuleTour = New System.Windows.Forms.CheckBox
        Me.chkUnSeulTourChronometre = New System.Windows.Forms.CheckBox
        Me.chkMac3 = New System.Windows.Forms.CheckBox
        Me.lblDecomptePerso = New System.Windows.Forms.Label
        Me.btDecomptePerso = New System.Windows.Forms.Button
        Me.gbTriathlon = New System.Windows.Forms.GroupBox
        Me.chkCompterInterCommeTour = New System.Windows.Forms.CheckBox
        Me.gbEnduroRallye = New System.Windows.Forms.GroupBox
        Me.chkActiverLiveInternetEnduro = New System.Windows.Forms.CheckBox
        Me.btModifierLiveInternetEnduro = New System.Windows.Forms.Button
        Me.chkNePasArreterDecodeur = New System.Windows.Forms.CheckBox
        Me.chkDepartMinutePleine = New System.Windows.Forms.CheckBox
        Me.chkSpecialeCircuit = New System.Windows.Forms.CheckBox
        Me.chkResetTempsCourseStop = New System.Windows.Forms.CheckBox
        Me.chkCalculerClassementTour = New System.Windows.Forms.CheckBox
        Me.gbCyclisme = New System.Windows.Forms.GroupBox
        Me.chkOffsetHeurePC = New System.Windows.Forms.CheckBox
        Me.chkEnvoiHeurePC = New System.Windows.Forms.CheckBox
        Me.lblPrecisionTemps = New System.Windows.Forms.Label
        Me.numEcartMaxPeloton = New System.Windows.Forms.NumericUpDown
        Me.lblEcartMaxPeloton = New System.Windows.Forms.Label
        Me.cbPrecisionTemps = New System.Windows.Forms.ComboBox
        Me.pagePoints = New System.Windows.Forms.TabPage
        Me.numPointsBonus = New System.Windows.Forms.NumericUpDown
        Me.chkAjouterPointsPourMT = New System.Windows.Forms.CheckBox
        Me.gbTablePointsChamps = New System.Windows.Forms.GroupBox
        Me.btSupprimer = New System.Windows.Forms.Button
        Me.dgvTablePointsChamps = New System.Windows.Forms.DataGridView
        Me.ColChamps = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.ColChampsValeur = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColNomTablePoints = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.gbTablePointsGeneral = New System.Windows.Forms.GroupBox
        Me.lblModifierTablesPoints = New System.Windows.Forms.Label
        Me.btModifierPoints = New System.Windows.Forms.Button
        Me.cbNomTablePoint = New System.Windows.Forms.ComboBox
        Me.lblNomTablePoint = New System.Windows.Forms.Label
        Me.pageExigence = New System.Windows.Forms.TabPage
        Me.gbExigence1 = New System.Windows.Forms.GroupBox
        Me.chkExigence1 = New System.Windows.Forms.CheckBox
        Me.lblStatutExigence1 = New System.Windows.Forms.Label
        Me.cbStatutExigence1 = New System.Windows.Forms.ComboBox
        Me.gbExigence2 = New System.Windows.Forms.GroupBox
        Me.chkCalculerExigence1erCategorie = New System.Windows.Forms.CheckBox
        Me.numParam2 = New System.Windows.Forms.NumericUpDown
        Me.numParam1 = New System.Windows.Forms.NumericUpDown
        Me.lblPremier = New System.Windows.Forms.Label
        Me.mhMeilleurTour = New Elite.MasqueHeure
        Me.chkResultatEgalExigence = New System.Windows.Forms.CheckBox
        Me.chkArrondirNombreSup = New System.Windows.Forms.CheckBox
        Me.lblStatutExigence2 = New System.Windows.Forms.Label
        Me.lblExigence2 = New System.Windows.Forms.Label
        Me.cbExigence2 = New System.Windows.Forms.ComboBox
        Me.cbStatutExigence2 = New System.Windows.Forms.ComboBox
        Me.pageOption = New System.Windows.Forms.TabPage
        Me.gbOptions = New System.Windows.Forms.GroupBox
        Me.chkNePasComptabiliserTourPassageStand = New System.Windows.Forms.CheckBox
        Me.chkArreterTempsCourseDrapeauRouge = New System.Windows.Forms.CheckBox
        Me.chkDepartDecale = New System.Windows.Forms.CheckBox
        Me.chkAutoriserDamierboucleBox = New System.Windows.Forms.CheckBox
        Me.chkAutoriserMTboucleBox = New System.Windows.Forms.CheckBox
        Me.chkCompter1erPassage = New System.Windows.Forms.CheckBox
        Me.chkAutoriserMT1erTour = New System.Windows.Forms.CheckBox
        Me.gbChronometrage = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.mhTempsStand = New Elite.MasqueHeure
        Me.lblTempsStand = New System.Windows.Forms.Label
        Me.chkEnregistrerTpsMin = New System.Windows.Forms.CheckBox
        Me.lblTempsMax = New System.Windows.Forms.Label
        Me.lblTempsMin = New System.Windows.Forms.Label
        Me.mhTempsMax = New Elite.MasqueHeure
        Me.mhTempsMin = New Elite.MasqueHeure
        Me.lblTempsMaximumTracking = New System.Windows.Forms.Label
        Me.lblTpsMax = New System.Windows.Forms.Label
        Me.lblTpsMin = New System.Windows.Forms.Label
        Me.gbArriveeAuto = New System.Windows.Forms.GroupBox
        Me.tsTempsCourse = New Syvivex.MyControls.TimeSpanControl
        Me.numToursCourse = New System.Windows.Forms.NumericUpDown
        Me.cbArriveeAuto = New System.Windows.Forms.ComboBox
        Me.lblArriveeAuto = New System.Windows.Forms.Label
        Me.pageGeneral = New System.Windows.Forms.TabPage
        Me.gbClassement = New System.Windows.Forms.GroupBox
        Me.lblDepartageClassement = New System.Windows.Forms.Label
        Me.cbDepartageClassement = New System.Windows.Forms.ComboBox
        Me.lblTypeClassement = New System.Windows.Forms.Label
        Me.lblTypeResultat = New System.Windows.Forms.Label
        Me.cbTypeClassement = New System.Windows.Forms.ComboBox
        Me.cbTypeResultat = New System.Windows.Forms.ComboBox
        Me.gbInfoCourse = New System.Windows.Forms.GroupBox
        Me.txtMeteo = New System.Windows.Forms.TextBox
        Me.cbMeteo = New System.Windows.Forms.ComboBox
        Me.lblMeteo = New System.Windows.Forms.Label
        Me.lblNomCourse = New System.Windows.Forms.Label
        Me.txtNomCourse = New System.Windows.Forms.TextBox
        Me.lblHeureGrille = New System.Windows.Forms.Label
        Me.dtHeureGrilleDebut = New System.Windows.Forms.DateTimePicker
        Me.lblDateCourse = New System.Windows.Forms.Label
        Me.dtHeureCourse = New System.Windows.Forms.DateTimePicker
        Me.dtDateCourse = New System.Windows.Forms.DateTimePicker
        Me.gbCanauxChronometrage = New System.Windows.Forms.GroupBox
        Me.rbUtiliserCanauxChronometrageCourse = New System.Windows.Forms.RadioButton
        Me.rbUtiliserCanauxChronometrageDossier = New System.Windows.Forms.RadioButton
        Me.btParametresCanauxChronometrage = New System.Windows.Forms.Button
        Me.TabCourse = New System.Windows.Forms.TabControl
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblTitre = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.flpBtEnregistrer.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.ErrorProviderNomCourse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageAutres.SuspendLayout()
        Me.gbDecomptePerso.SuspendLayout()
        Me.gbTriathlon.SuspendLayout()
        Me.gbEnduroRallye.SuspendLayout()
        Me.gbCyclisme.SuspendLayout()
        CType(Me.numEcartMaxPeloton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pagePoints.SuspendLayout()
        CType(Me.numPointsBonus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbTablePointsChamps.SuspendLayout()
        CType(Me.dgvTablePointsChamps, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbTablePointsGeneral.SuspendLayout()
        Me.pageExigence.SuspendLayout()
        Me.gbExigence1.SuspendLayout()
        Me.gbExigence2.SuspendLayout()
        CType(Me.numParam2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numParam1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageOption.SuspendLayout()
        Me.gbOptions.SuspendLayout()
        Me.gbChronometrage.SuspendLayout()
        Me.gbArriveeAuto.SuspendLayout()
        CType(Me.numToursCourse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageGeneral.SuspendLayout()
        Me.gbClassement.SuspendLayout()
        Me.gbInfoCourse.SuspendLayout()
        Me.gbCanauxChronometrage.SuspendLayout()
        Me.TabCourse.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'flpBtEnregistrer
        '
        Me.flpBtEnregistrer.AutoSize = True
        Me.flpBtEnregistrer.Controls.Add(Me.btAnnuler)
        Me.flpBtEnregistrer.Controls.Add(Me.btOK)
        Me.flpBtEnregistrer.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flpBtEnregistrer.Location = New System.Drawing.Point(12, 668)
        Me.flpBtEnregistrer.Name = "flpBtEnregistrer"
        Me.flpBtEnregistrer.Size = New System.Drawing.Size(460, 29)
        Me.flpBtEnregistrer.TabIndex = 2
        '
        'btAnnuler
        '
        Me.btAnnuler.AutoSize = True
        Me.btAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAnnuler.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAnnuler.Location = New System.Drawing.Point(367, 3)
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
        Me.btOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.Location = New System.Drawing.Point(268, 3)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(93, 23)
        Me.btOK.TabIndex = 0
        Me.btOK.Text = "Nouveau"
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btOK.UseVisualStyleBackColor = True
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
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslListeModele, Me.tscbListeModele, Me.tsbEnregistrerModele, Me.tsbSupprimerModele})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 60)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(484, 31)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "tsModele"
        '
        'tsbEnregistrerModele
        '
        Me.tsbEnregistrerModele.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEnregistrerModele.Image = Global.Elite.My.Resources.Resources.Enregistrer24x24
        Me.tsbEnregistrerModele.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEnregistrerModele.Name = "tsbEnregistrerModele"
        Me.tsbEnregistrerModele.Size = New System.Drawing.Size(28, 28)
        Me.tsbEnregistrerModele.Text = "Enregistrer comme modèle"
        '
        'tsbSupprimerModele
        '
        Me.tsbSupprimerModele.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSupprimerModele.Enabled = False
        Me.tsbSupprimerModele.Image = Global.Elite.My.Resources.Resources.Supprimer24x24
        Me.tsbSupprimerModele.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSupprimerModele.Name = "tsbSupprimerModele"
        Me.tsbSupprimerModele.Size = New System.Drawing.Size(28, 28)
        Me.tsbSupprimerModele.Text = "Enregistrer comme modèle"
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.DarkGray
        Me.lblInfo.ForeColor = System.Drawing.Color.White
        Me.lblInfo.Location = New System.Drawing.Point(12, 100)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(456, 21)
        Me.lblInfo.TabIndex = 21
        Me.lblInfo.Text = "Les exigences et les points sont calculés lorsque la course est terminée"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ErrorProviderNomCourse
        '
        Me.ErrorProviderNomCourse.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.AlwaysBlink
        Me.ErrorProviderNomCourse.ContainerControl = Me
        '
        'pageAutres
        '
        Me.pageAutres.Controls.Add(Me.gbDecomptePerso)
        Me.pageAutres.Controls.Add(Me.gbTriathlon)
        Me.pageAutres.Controls.Add(Me.gbEnduroRallye)
        Me.pageAutres.Controls.Add(Me.gbCyclisme)
        Me.pageAutres.Location = New System.Drawing.Point(4, 22)
        Me.pageAutres.Name = "pageAutres"
        Me.pageAutres.Padding = New System.Windows.Forms.Padding(3)
        Me.pageAutres.Size = New System.Drawing.Size(452, 496)
        Me.pageAutres.TabIndex = 5
        Me.pageAutres.Text = "autre"
        Me.pageAutres.UseVisualStyleBackColor = True
        '
        'gbDecomptePerso
        '
        Me.gbDecomptePerso.Controls.Add(Me.chkBoucleJokerAnnuleTour)
        Me.gbDecomptePerso.Controls.Add(Me.chkUnSeulTourChronometre)
        Me.gbDecomptePerso.Controls.Add(Me.chkMac3)
        Me.gbDecomptePerso.Controls.Add(Me.lblDecomptePerso)
        Me.gbDecomptePerso.Controls.Add(Me.btDecomptePerso)
        Me.gbDecomptePerso.Location = New System.Drawing.Point(6, 369)
        Me.gbDecomptePerso.Name = "gbDecomptePerso"
        Me.gbDecomptePerso.Size = New System.Drawing.Size(436, 111)
        Me.gbDecomptePerso.TabIndex = 3
        Me.gbDecomptePerso.TabStop = False
        Me.gbDecomptePerso.Text = "WTCC"
        '
        'chkBoucleJokerAnnuleTour
        '
        Me.chkBoucleJokerAnnuleTour.AutoSize = True
        Me.chkBoucleJokerAnnuleTour.Checked = True
        Me.chkBoucleJokerAnnuleTour.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBoucleJokerAnnuleTour.Location = New System.Drawing.Point(12, 86)
        Me.chkBoucleJokerAnnuleTour.Name = "chkBoucleJokerAnnuleTour"
        Me.chkBoucleJokerAnnuleTour.Size = New System.Drawing.Size(158, 17)
        Me.chkBoucleJokerAnnuleTour.TabIndex = 225
        Me.chkBoucleJokerAnnuleTour.Text = "chkBoucleJokerAnnuleTour"
        Me.chkBoucleJokerAnnuleTour.UseVisualStyleBackColor = True
        '
        'chkUnSeulTourChronometre
        '
        Me.chkUnSeulTourChronometre.AutoSize = True
        Me.chkUnSeulTourChronometre.Location = New System.Drawing.Point(89, 59)
        Me.chkUnSeulTourChronometre.Name = "chkUnSeulTourChronometre"
        Me.chkUnSeulTourChronometre.Size = New System.Drawing.Size(161, 17)
        Me.chkUnSeulTourChronometre.TabIndex = 224
        Me.chkUnSeulTourChronometre.Text = "chkUnSeulTourChronometre"
        Me.chkUnSeulTourChronometre.UseVisualStyleBackColor = True
        '
        'chkMac3
        '
        Me.chkMac3.AutoSize = True
        Me.chkMac3.Checked = True
        Me.chkMac3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMac3.Location = New System.Drawing.Point(12, 59)
        Me.chkMac3.Name = "chkMac3"
        Me.chkMac3.Size = New System.Drawing.Size(71, 17)
        Me.chkMac3.TabIndex = 215
        Me.chkMac3.Text = "chkMac3"
        Me.chkMac3.UseVisualStyleBackColor = True
        '
        'lblDecomptePerso
        '
        Me.lblDecomptePerso.Location = New System.Drawing.Point(9, 27)
        Me.lblDecomptePerso.Margin = New System.Windows.Forms.Padding(3)
        Me.lblDecomptePerso.Name = "lblDecomptePerso"
        Me.lblDecomptePerso.Size = New System.Drawing.Size(308, 26)
        Me.lblDecomptePerso.TabIndex = 214
        Me.lblDecomptePerso.Text = "lblDecomptePerso"
        '
        'btDecomptePerso
        '
        Me.btDecomptePerso.AutoSize = True
        Me.btDecomptePerso.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btDecomptePerso.Location = New System.Drawing.Point(323, 22)
        Me.btDecomptePerso.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btDecomptePerso.Name = "btDecomptePerso"
        Me.btDecomptePerso.Size = New System.Drawing.Size(102, 23)
        Me.btDecomptePerso.TabIndex = 32
        Me.btDecomptePerso.Text = "btDecomptePerso"
        Me.btDecomptePerso.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btDecomptePerso.UseVisualStyleBackColor = True
        '
        'gbTriathlon
        '
        Me.gbTriathlon.Controls.Add(Me.chkCompterInterCommeTour)
        Me.gbTriathlon.Location = New System.Drawing.Point(6, 315)
        Me.gbTriathlon.Name = "gbTriathlon"
        Me.gbTriathlon.Size = New System.Drawing.Size(436, 48)
        Me.gbTriathlon.TabIndex = 2
        Me.gbTriathlon.TabStop = False
        Me.gbTriathlon.Text = "GroupBox1"
        '
        'chkCompterInterCommeTour
        '
        Me.chkCompterInterCommeTour.Location = New System.Drawing.Point(12, 21)
        Me.chkCompterInterCommeTour.Name = "chkCompterInterCommeTour"
        Me.chkCompterInterCommeTour.Size = New System.Drawing.Size(412, 19)
        Me.chkCompterInterCommeTour.TabIndex = 0
        Me.chkCompterInterCommeTour.Text = "compter inter comme un tour"
        Me.chkCompterInterCommeTour.UseVisualStyleBackColor = True
        '
        'gbEnduroRallye
        '
        Me.gbEnduroRallye.Controls.Add(Me.chkActiverLiveInternetEnduro)
        Me.gbEnduroRallye.Controls.Add(Me.btModifierLiveInternetEnduro)
        Me.gbEnduroRallye.Controls.Add(Me.chkNePasArreterDecodeur)
        Me.gbEnduroRallye.Controls.Add(Me.chkDepartMinutePleine)
        Me.gbEnduroRallye.Controls.Add(Me.chkSpecialeCircuit)
        Me.gbEnduroRallye.Controls.Add(Me.chkResetTempsCourseStop)
        Me.gbEnduroRallye.Controls.Add(Me.chkCalculerClassementTour)
        Me.gbEnduroRallye.Location = New System.Drawing.Point(6, 15)
        Me.gbEnduroRallye.Name = "gbEnduroRallye"
        Me.gbEnduroRallye.Size = New System.Drawing.Size(436, 146)
        Me.gbEnduroRallye.TabIndex = 0
        Me.gbEnduroRallye.TabStop = False
        Me.gbEnduroRallye.Text = "GroupBox1"
        '
        'chkActiverLiveInternetEnduro
        '
        Me.chkActiverLiveInternetEnduro.Location = New System.Drawing.Point(12, 46)
        Me.chkActiverLiveInternetEnduro.Name = "chkActiverLiveInternetEnduro"
        Me.chkActiverLiveInternetEnduro.Size = New System.Drawing.Size(314, 19)
        Me.chkActiverLiveInternetEnduro.TabIndex = 3
        Me.chkActiverLiveInternetEnduro.Text = "CheckBox1"
        Me.chkActiverLiveInternetEnduro.UseVisualStyleBackColor = True
        '
        'btModifierLiveInternetEnduro
        '
        Me.btModifierLiveInternetEnduro.Location = New System.Drawing.Point(332, 43)
        Me.btModifierLiveInternetEnduro.Name = "btModifierLiveInternetEnduro"
        Me.btModifierLiveInternetEnduro.Size = New System.Drawing.Size(93, 23)
        Me.btModifierLiveInternetEnduro.TabIndex = 4
        Me.btModifierLiveInternetEnduro.Text = "parametre imp"
        Me.btModifierLiveInternetEnduro.UseVisualStyleBackColor = True
        '
        'chkNePasArreterDecodeur
        '
        Me.chkNePasArreterDecodeur.Location = New System.Drawing.Point(12, 122)
        Me.chkNePasArreterDecodeur.Name = "chkNePasArreterDecodeur"
        Me.chkNePasArreterDecodeur.Size = New System.Drawing.Size(412, 19)
        Me.chkNePasArreterDecodeur.TabIndex = 2
        Me.chkNePasArreterDecodeur.Text = "pas stop decodeur"
        Me.chkNePasArreterDecodeur.UseVisualStyleBackColor = True
        '
        'chkDepartMinutePleine
        '
        Me.chkDepartMinutePleine.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkDepartMinutePleine.Location = New System.Drawing.Point(241, 71)
        Me.chkDepartMinutePleine.Name = "chkDepartMinutePleine"
        Me.chkDepartMinutePleine.Size = New System.Drawing.Size(183, 19)
        Me.chkDepartMinutePleine.TabIndex = 1
        Me.chkDepartMinutePleine.Text = "speciale circuit"
        Me.chkDepartMinutePleine.UseVisualStyleBackColor = True
        '
        'chkSpecialeCircuit
        '
        Me.chkSpecialeCircuit.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkSpecialeCircuit.Location = New System.Drawing.Point(12, 71)
        Me.chkSpecialeCircuit.Name = "chkSpecialeCircuit"
        Me.chkSpecialeCircuit.Size = New System.Drawing.Size(223, 19)
        Me.chkSpecialeCircuit.TabIndex = 1
        Me.chkSpecialeCircuit.Text = "speciale circuit"
        Me.chkSpecialeCircuit.UseVisualStyleBackColor = True
        '
        'chkResetTempsCourseStop
        '
        Me.chkResetTempsCourseStop.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkResetTempsCourseStop.Location = New System.Drawing.Point(12, 95)
        Me.chkResetTempsCourseStop.Name = "chkResetTempsCourseStop"
        Me.chkResetTempsCourseStop.Size = New System.Drawing.Size(412, 30)
        Me.chkResetTempsCourseStop.TabIndex = 2
        Me.chkResetTempsCourseStop.Text = "heure du jour" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "tot"
        Me.chkResetTempsCourseStop.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkResetTempsCourseStop.UseVisualStyleBackColor = True
        '
        'chkCalculerClassementTour
        '
        Me.chkCalculerClassementTour.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkCalculerClassementTour.Location = New System.Drawing.Point(12, 21)
        Me.chkCalculerClassementTour.Name = "chkCalculerClassementTour"
        Me.chkCalculerClassementTour.Size = New System.Drawing.Size(412, 19)
        Me.chkCalculerClassementTour.TabIndex = 0
        Me.chkCalculerClassementTour.Text = "nouveau class"
        Me.chkCalculerClassementTour.UseVisualStyleBackColor = True
        '
        'gbCyclisme
        '
        Me.gbCyclisme.Controls.Add(Me.chkOffsetHeurePC)
        Me.gbCyclisme.Controls.Add(Me.chkEnvoiHeurePC)
        Me.gbCyclisme.Controls.Add(Me.lblPrecisionTemps)
        Me.gbCyclisme.Controls.Add(Me.numEcartMaxPeloton)
        Me.gbCyclisme.Controls.Add(Me.lblEcartMaxPeloton)
        Me.gbCyclisme.Controls.Add(Me.cbPrecisionTemps)
        Me.gbCyclisme.Location = New System.Drawing.Point(6, 167)
        Me.gbCyclisme.Name = "gbCyclisme"
        Me.gbCyclisme.Size = New System.Drawing.Size(436, 142)
        Me.gbCyclisme.TabIndex = 1
        Me.gbCyclisme.TabStop = False
        Me.gbCyclisme.Text = "gbPrecision"
        '
        'chkOffsetHeurePC
        '
        Me.chkOffsetHeurePC.AutoSize = True
        Me.chkOffsetHeurePC.Location = New System.Drawing.Point(12, 117)
        Me.chkOffsetHeurePC.Name = "chkOffsetHeurePC"
        Me.chkOffsetHeurePC.Size = New System.Drawing.Size(97, 17)
        Me.chkOffsetHeurePC.TabIndex = 2
        Me.chkOffsetHeurePC.Text = "envoi heure pc"
        Me.chkOffsetHeurePC.UseVisualStyleBackColor = True
        '
        'chkEnvoiHeurePC
        '
        Me.chkEnvoiHeurePC.AutoSize = True
        Me.chkEnvoiHeurePC.Location = New System.Drawing.Point(12, 93)
        Me.chkEnvoiHeurePC.Name = "chkEnvoiHeurePC"
        Me.chkEnvoiHeurePC.Size = New System.Drawing.Size(97, 17)
        Me.chkEnvoiHeurePC.TabIndex = 2
        Me.chkEnvoiHeurePC.Text = "envoi heure pc"
        Me.chkEnvoiHeurePC.UseVisualStyleBackColor = True
        '
        'lblPrecisionTemps
        '
        Me.lblPrecisionTemps.Location = New System.Drawing.Point(9, 21)
        Me.lblPrecisionTemps.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPrecisionTemps.Name = "lblPrecisionTemps"
        Me.lblPrecisionTemps.Size = New System.Drawing.Size(281, 26)
        Me.lblPrecisionTemps.TabIndex = 19
        Me.lblPrecisionTemps.Text = "Précision des temps affichage"
        '
        'numEcartMaxPeloton
        '
        Me.numEcartMaxPeloton.DecimalPlaces = 3
        Me.numEcartMaxPeloton.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.numEcartMaxPeloton.Location = New System.Drawing.Point(352, 51)
        Me.numEcartMaxPeloton.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numEcartMaxPeloton.Name = "numEcartMaxPeloton"
        Me.numEcartMaxPeloton.Size = New System.Drawing.Size(72, 20)
        Me.numEcartMaxPeloton.TabIndex = 1
        '
        'lblEcartMaxPeloton
        '
        Me.lblEcartMaxPeloton.Location = New System.Drawing.Point(9, 53)
        Me.lblEcartMaxPeloton.Margin = New System.Windows.Forms.Padding(3)
        Me.lblEcartMaxPeloton.Name = "lblEcartMaxPeloton"
        Me.lblEcartMaxPeloton.Size = New System.Drawing.Size(337, 26)
        Me.lblEcartMaxPeloton.TabIndex = 19
        Me.lblEcartMaxPeloton.Text = "Ecart max. (en sec) avec le concurrent précédent pour attribuer le même temps"
        '
        'cbPrecisionTemps
        '
        Me.cbPrecisionTemps.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPrecisionTemps.FormattingEnabled = True
        Me.cbPrecisionTemps.Location = New System.Drawing.Point(296, 18)
        Me.cbPrecisionTemps.Name = "cbPrecisionTemps"
        Me.cbPrecisionTemps.Size = New System.Drawing.Size(128, 21)
        Me.cbPrecisionTemps.TabIndex = 0
        '
        'pagePoints
        '
        Me.pagePoints.Controls.Add(Me.numPointsBonus)
        Me.pagePoints.Controls.Add(Me.chkAjouterPointsPourMT)
        Me.pagePoints.Controls.Add(Me.gbTablePointsChamps)
        Me.pagePoints.Controls.Add(Me.gbTablePointsGeneral)
        Me.pagePoints.Location = New System.Drawing.Point(4, 22)
        Me.pagePoints.Name = "pagePoints"
        Me.pagePoints.Size = New System.Drawing.Size(452, 496)
        Me.pagePoints.TabIndex = 4
        Me.pagePoints.Text = "Table de points"
        Me.pagePoints.UseVisualStyleBackColor = True
        '
        'numPointsBonus
        '
        Me.numPointsBonus.DecimalPlaces = 1
        Me.numPointsBonus.Location = New System.Drawing.Point(353, 301)
        Me.numPointsBonus.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.numPointsBonus.Minimum = New Decimal(New Integer() {999999, 0, 0, -2147483648})
        Me.numPointsBonus.Name = "numPointsBonus"
        Me.numPointsBonus.Size = New System.Drawing.Size(74, 20)
        Me.numPointsBonus.TabIndex = 3
        Me.numPointsBonus.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'chkAjouterPointsPourMT
        '
        Me.chkAjouterPointsPourMT.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAjouterPointsPourMT.Checked = True
        Me.chkAjouterPointsPourMT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAjouterPointsPourMT.Location = New System.Drawing.Point(6, 302)
        Me.chkAjouterPointsPourMT.Name = "chkAjouterPointsPourMT"
        Me.chkAjouterPointsPourMT.Size = New System.Drawing.Size(341, 30)
        Me.chkAjouterPointsPourMT.TabIndex = 2
        Me.chkAjouterPointsPourMT.Text = "Ajouter des points de bonus au MT"
        Me.chkAjouterPointsPourMT.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAjouterPointsPourMT.UseVisualStyleBackColor = True
        '
        'gbTablePointsChamps
        '
        Me.gbTablePointsChamps.Controls.Add(Me.btSupprimer)
        Me.gbTablePointsChamps.Controls.Add(Me.dgvTablePointsChamps)
        Me.gbTablePointsChamps.Location = New System.Drawing.Point(6, 118)
        Me.gbTablePointsChamps.Name = "gbTablePointsChamps"
        Me.gbTablePointsChamps.Size = New System.Drawing.Size(436, 166)
        Me.gbTablePointsChamps.TabIndex = 1
        Me.gbTablePointsChamps.TabStop = False
        Me.gbTablePointsChamps.Text = "Attribuer une table de points"
        '
        'btSupprimer
        '
        Me.btSupprimer.Image = Global.Elite.My.Resources.Resources.Supprimer16x16
        Me.btSupprimer.Location = New System.Drawing.Point(12, 19)
        Me.btSupprimer.Name = "btSupprimer"
        Me.btSupprimer.Size = New System.Drawing.Size(32, 23)
        Me.btSupprimer.TabIndex = 0
        Me.btSupprimer.UseVisualStyleBackColor = True
        '
        'dgvTablePointsChamps
        '
        Me.dgvTablePointsChamps.AllowUserToResizeColumns = False
        Me.dgvTablePointsChamps.AllowUserToResizeRows = False
        Me.dgvTablePointsChamps.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvTablePointsChamps.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvTablePointsChamps.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvTablePointsChamps.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTablePointsChamps.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColChamps, Me.ColChampsValeur, Me.ColNomTablePoints})
        Me.dgvTablePointsChamps.Location = New System.Drawing.Point(12, 48)
        Me.dgvTablePointsChamps.Name = "dgvTablePointsChamps"
        Me.dgvTablePointsChamps.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.dgvTablePointsChamps.Size = New System.Drawing.Size(409, 107)
        Me.dgvTablePointsChamps.TabIndex = 1
        '
        'ColChamps
        '
        Me.ColChamps.HeaderText = "champs"
        Me.ColChamps.Name = "ColChamps"
        Me.ColChamps.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'ColChampsValeur
        '
        Me.ColChampsValeur.HeaderText = "valeur"
        Me.ColChampsValeur.Name = "ColChampsValeur"
        Me.ColChampsValeur.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColNomTablePoints
        '
        Me.ColNomTablePoints.HeaderText = "Table points"
        Me.ColNomTablePoints.Name = "ColNomTablePoints"
        Me.ColNomTablePoints.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'gbTablePointsGeneral
        '
        Me.gbTablePointsGeneral.Controls.Add(Me.lblModifierTablesPoints)
        Me.gbTablePointsGeneral.Controls.Add(Me.btModifierPoints)
        Me.gbTablePointsGeneral.Controls.Add(Me.cbNomTablePoint)
        Me.gbTablePointsGeneral.Controls.Add(Me.lblNomTablePoint)
        Me.gbTablePointsGeneral.Location = New System.Drawing.Point(6, 15)
        Me.gbTablePointsGeneral.Name = "gbTablePointsGeneral"
        Me.gbTablePointsGeneral.Size = New System.Drawing.Size(436, 88)
        Me.gbTablePointsGeneral.TabIndex = 0
        Me.gbTablePointsGeneral.TabStop = False
        Me.gbTablePointsGeneral.Text = "Attribuer une table de points"
        '
        'lblModifierTablesPoints
        '
        Me.lblModifierTablesPoints.Location = New System.Drawing.Point(9, 53)
        Me.lblModifierTablesPoints.Margin = New System.Windows.Forms.Padding(3)
        Me.lblModifierTablesPoints.Name = "lblModifierTablesPoints"
        Me.lblModifierTablesPoints.Size = New System.Drawing.Size(313, 26)
        Me.lblModifierTablesPoints.TabIndex = 27
        Me.lblModifierTablesPoints.Text = "bruit haut"
        '
        'btModifierPoints
        '
        Me.btModifierPoints.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btModifierPoints.AutoSize = True
        Me.btModifierPoints.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btModifierPoints.Location = New System.Drawing.Point(328, 48)
        Me.btModifierPoints.Name = "btModifierPoints"
        Me.btModifierPoints.Size = New System.Drawing.Size(93, 23)
        Me.btModifierPoints.TabIndex = 1
        Me.btModifierPoints.Text = "Nouveau"
        Me.btModifierPoints.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btModifierPoints.UseVisualStyleBackColor = True
        '
        'cbNomTablePoint
        '
        Me.cbNomTablePoint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNomTablePoint.FormattingEnabled = True
        Me.cbNomTablePoint.Location = New System.Drawing.Point(171, 18)
        Me.cbNomTablePoint.Name = "cbNomTablePoint"
        Me.cbNomTablePoint.Size = New System.Drawing.Size(250, 21)
        Me.cbNomTablePoint.TabIndex = 0
        '
        'lblNomTablePoint
        '
        Me.lblNomTablePoint.Location = New System.Drawing.Point(9, 21)
        Me.lblNomTablePoint.Margin = New System.Windows.Forms.Padding(3)
        Me.lblNomTablePoint.Name = "lblNomTablePoint"
        Me.lblNomTablePoint.Size = New System.Drawing.Size(156, 26)
        Me.lblNomTablePoint.TabIndex = 19
        Me.lblNomTablePoint.Text = "Nom table point"
        '
        'pageExigence
        '
        Me.pageExigence.Controls.Add(Me.gbExigence1)
        Me.pageExigence.Controls.Add(Me.gbExigence2)
        Me.pageExigence.Location = New System.Drawing.Point(4, 22)
        Me.pageExigence.Name = "pageExigence"
        Me.pageExigence.Size = New System.Drawing.Size(452, 496)
        Me.pageExigence.TabIndex = 3
        Me.pageExigence.Text = "Exigences"
        Me.pageExigence.UseVisualStyleBackColor = True
        '
        'gbExigence1
        '
        Me.gbExigence1.Controls.Add(Me.chkExigence1)
        Me.gbExigence1.Controls.Add(Me.lblStatutExigence1)
        Me.gbExigence1.Controls.Add(Me.cbStatutExigence1)
        Me.gbExigence1.Location = New System.Drawing.Point(6, 15)
        Me.gbExigence1.Name = "gbExigence1"
        Me.gbExigence1.Size = New System.Drawing.Size(436, 93)
        Me.gbExigence1.TabIndex = 0
        Me.gbExigence1.TabStop = False
        Me.gbExigence1.Text = "GroupBox1"
        '
        'chkExigence1
        '
        Me.chkExigence1.Location = New System.Drawing.Point(12, 21)
        Me.chkExigence1.Name = "chkExigence1"
        Me.chkExigence1.Size = New System.Drawing.Size(412, 22)
        Me.chkExigence1.TabIndex = 0
        Me.chkExigence1.Text = "Obligation franchir ligne d'arrivée"
        Me.chkExigence1.UseVisualStyleBackColor = True
        '
        'lblStatutExigence1
        '
        Me.lblStatutExigence1.Location = New System.Drawing.Point(9, 58)
        Me.lblStatutExigence1.Margin = New System.Windows.Forms.Padding(3)
        Me.lblStatutExigence1.Name = "lblStatutExigence1"
        Me.lblStatutExigence1.Size = New System.Drawing.Size(156, 26)
        Me.lblStatutExigence1.TabIndex = 19
        Me.lblStatutExigence1.Text = "Appliquer statut"
        '
        'cbStatutExigence1
        '
        Me.cbStatutExigence1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStatutExigence1.FormattingEnabled = True
        Me.cbStatutExigence1.Location = New System.Drawing.Point(168, 55)
        Me.cbStatutExigence1.Name = "cbStatutExigence1"
        Me.cbStatutExigence1.Size = New System.Drawing.Size(256, 21)
        Me.cbStatutExigence1.TabIndex = 1
        '
        'gbExigence2
        '
        Me.gbExigence2.Controls.Add(Me.chkCalculerExigence1erCategorie)
        Me.gbExigence2.Controls.Add(Me.numParam2)
        Me.gbExigence2.Controls.Add(Me.numParam1)
        Me.gbExigence2.Controls.Add(Me.lblPremier)
        Me.gbExigence2.Controls.Add(Me.mhMeilleurTour)
        Me.gbExigence2.Controls.Add(Me.chkResultatEgalExigence)
        Me.gbExigence2.Controls.Add(Me.chkArrondirNombreSup)
        Me.gbExigence2.Controls.Add(Me.lblStatutExigence2)
        Me.gbExigence2.Controls.Add(Me.lblExigence2)
        Me.gbExigence2.Controls.Add(Me.cbExigence2)
        Me.gbExigence2.Controls.Add(Me.cbStatutExigence2)
        Me.gbExigence2.Location = New System.Drawing.Point(6, 124)
        Me.gbExigence2.Name = "gbExigence2"
        Me.gbExigence2.Size = New System.Drawing.Size(436, 182)
        Me.gbExigence2.TabIndex = 1
        Me.gbExigence2.TabStop = False
        Me.gbExigence2.Text = "Exigence de course"
        '
        'chkCalculerExigence1erCategorie
        '
        Me.chkCalculerExigence1erCategorie.AutoSize = True
        Me.chkCalculerExigence1erCategorie.Location = New System.Drawing.Point(12, 115)
        Me.chkCalculerExigence1erCategorie.Name = "chkCalculerExigence1erCategorie"
        Me.chkCalculerExigence1erCategorie.Size = New System.Drawing.Size(130, 17)
        Me.chkCalculerExigence1erCategorie.TabIndex = 20
        Me.chkCalculerExigence1erCategorie.Text = "Exigence1erCategorie"
        Me.chkCalculerExigence1erCategorie.UseVisualStyleBackColor = True
        '
        'numParam2
        '
        Me.numParam2.Location = New System.Drawing.Point(367, 45)
        Me.numParam2.Name = "numParam2"
        Me.numParam2.Size = New System.Drawing.Size(57, 20)
        Me.numParam2.TabIndex = 3
        '
        'numParam1
        '
        Me.numParam1.Location = New System.Drawing.Point(171, 45)
        Me.numParam1.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numParam1.Name = "numParam1"
        Me.numParam1.Size = New System.Drawing.Size(57, 20)
        Me.numParam1.TabIndex = 1
        '
        'lblPremier
        '
        Me.lblPremier.Location = New System.Drawing.Point(262, 47)
        Me.lblPremier.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPremier.Name = "lblPremier"
        Me.lblPremier.Size = New System.Drawing.Size(99, 19)
        Me.lblPremier.TabIndex = 19
        Me.lblPremier.Text = "premier :"
        Me.lblPremier.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'mhMeilleurTour
        '
        Me.mhMeilleurTour.InterceptArrowKeys = False
        Me.mhMeilleurTour.Location = New System.Drawing.Point(171, 45)
        Me.mhMeilleurTour.Masque = Elite.MasqueHeure.FormatMasque.MinuteAvecMillieme
        Me.mhMeilleurTour.Name = "mhMeilleurTour"
        Me.mhMeilleurTour.Size = New System.Drawing.Size(85, 20)
        Me.mhMeilleurTour.TabIndex = 2
        Me.mhMeilleurTour.Text = "00 : 00 . 000"
        Me.mhMeilleurTour.Valeur = 0
        '
        'chkResultatEgalExigence
        '
        Me.chkResultatEgalExigence.AutoSize = True
        Me.chkResultatEgalExigence.Location = New System.Drawing.Point(12, 69)
        Me.chkResultatEgalExigence.Name = "chkResultatEgalExigence"
        Me.chkResultatEgalExigence.Size = New System.Drawing.Size(105, 17)
        Me.chkResultatEgalExigence.TabIndex = 4
        Me.chkResultatEgalExigence.Text = "résultat inf stricte"
        Me.chkResultatEgalExigence.UseVisualStyleBackColor = True
        '
        'chkArrondirNombreSup
        '
        Me.chkArrondirNombreSup.AutoSize = True
        Me.chkArrondirNombreSup.Location = New System.Drawing.Point(12, 92)
        Me.chkArrondirNombreSup.Name = "chkArrondirNombreSup"
        Me.chkArrondirNombreSup.Size = New System.Drawing.Size(61, 17)
        Me.chkArrondirNombreSup.TabIndex = 5
        Me.chkArrondirNombreSup.Text = "arrondir"
        Me.chkArrondirNombreSup.UseVisualStyleBackColor = True
        '
        'lblStatutExigence2
        '
        Me.lblStatutExigence2.Location = New System.Drawing.Point(9, 147)
        Me.lblStatutExigence2.Margin = New System.Windows.Forms.Padding(3)
        Me.lblStatutExigence2.Name = "lblStatutExigence2"
        Me.lblStatutExigence2.Size = New System.Drawing.Size(156, 26)
        Me.lblStatutExigence2.TabIndex = 19
        Me.lblStatutExigence2.Text = "Appliquer statut"
        '
        'lblExigence2
        '
        Me.lblExigence2.Location = New System.Drawing.Point(9, 21)
        Me.lblExigence2.Margin = New System.Windows.Forms.Padding(3)
        Me.lblExigence2.Name = "lblExigence2"
        Me.lblExigence2.Size = New System.Drawing.Size(156, 26)
        Me.lblExigence2.TabIndex = 19
        Me.lblExigence2.Text = "Exigence sur la course"
        '
        'cbExigence2
        '
        Me.cbExigence2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExigence2.FormattingEnabled = True
        Me.cbExigence2.Location = New System.Drawing.Point(171, 18)
        Me.cbExigence2.Name = "cbExigence2"
        Me.cbExigence2.Size = New System.Drawing.Size(253, 21)
        Me.cbExigence2.TabIndex = 0
        '
        'cbStatutExigence2
        '
        Me.cbStatutExigence2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStatutExigence2.FormattingEnabled = True
        Me.cbStatutExigence2.Location = New System.Drawing.Point(171, 144)
        Me.cbStatutExigence2.Name = "cbStatutExigence2"
        Me.cbStatutExigence2.Size = New System.Drawing.Size(253, 21)
        Me.cbStatutExigence2.TabIndex = 6
        '
        'pageOption
        '
        Me.pageOption.Controls.Add(Me.gbOptions)
        Me.pageOption.Controls.Add(Me.gbChronometrage)
        Me.pageOption.Controls.Add(Me.gbArriveeAuto)
        Me.pageOption.Location = New System.Drawing.Point(4, 22)
        Me.pageOption.Name = "pageOption"
        Me.pageOption.Size = New System.Drawing.Size(452, 496)
        Me.pageOption.TabIndex = 2
        Me.pageOption.Text = "Options"
        Me.pageOption.UseVisualStyleBackColor = True
        '
        'gbOptions
        '
        Me.gbOptions.Controls.Add(Me.chkNePasComptabiliserTourPassageStand)
        Me.gbOptions.Controls.Add(Me.chkArreterTempsCourseDrapeauRouge)
        Me.gbOptions.Controls.Add(Me.chkDepartDecale)
        Me.gbOptions.Controls.Add(Me.chkAutoriserDamierboucleBox)
        Me.gbOptions.Controls.Add(Me.chkAutoriserMTboucleBox)
        Me.gbOptions.Controls.Add(Me.chkCompter1erPassage)
        Me.gbOptions.Controls.Add(Me.chkAutoriserMT1erTour)
        Me.gbOptions.Location = New System.Drawing.Point(6, 278)
        Me.gbOptions.Name = "gbOptions"
        Me.gbOptions.Size = New System.Drawing.Size(436, 200)
        Me.gbOptions.TabIndex = 2
        Me.gbOptions.TabStop = False
        Me.gbOptions.Text = "GroupBox1"
        '
        'chkNePasComptabiliserTourPassageStand
        '
        Me.chkNePasComptabiliserTourPassageStand.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkNePasComptabiliserTourPassageStand.Location = New System.Drawing.Point(12, 171)
        Me.chkNePasComptabiliserTourPassageStand.Name = "chkNePasComptabiliserTourPassageStand"
        Me.chkNePasComptabiliserTourPassageStand.Size = New System.Drawing.Size(412, 19)
        Me.chkNePasComptabiliserTourPassageStand.TabIndex = 5
        Me.chkNePasComptabiliserTourPassageStand.Text = "chkNePasComptabiliserTourPassageStand"
        Me.chkNePasComptabiliserTourPassageStand.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkNePasComptabiliserTourPassageStand.UseVisualStyleBackColor = True
        '
        'chkArreterTempsCourseDrapeauRouge
        '
        Me.chkArreterTempsCourseDrapeauRouge.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkArreterTempsCourseDrapeauRouge.Location = New System.Drawing.Point(12, 146)
        Me.chkArreterTempsCourseDrapeauRouge.Name = "chkArreterTempsCourseDrapeauRouge"
        Me.chkArreterTempsCourseDrapeauRouge.Size = New System.Drawing.Size(412, 19)
        Me.chkArreterTempsCourseDrapeauRouge.TabIndex = 5
        Me.chkArreterTempsCourseDrapeauRouge.Text = "arreter horloge drapeau rouge"
        Me.chkArreterTempsCourseDrapeauRouge.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkArreterTempsCourseDrapeauRouge.UseVisualStyleBackColor = True
        '
        'chkDepartDecale
        '
        Me.chkDepartDecale.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkDepartDecale.Location = New System.Drawing.Point(12, 21)
        Me.chkDepartDecale.Name = "chkDepartDecale"
        Me.chkDepartDecale.Size = New System.Drawing.Size(412, 19)
        Me.chkDepartDecale.TabIndex = 0
        Me.chkDepartDecale.Text = "départ décalé"
        Me.chkDepartDecale.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkDepartDecale.UseVisualStyleBackColor = True
        '
        'chkAutoriserDamierboucleBox
        '
        Me.chkAutoriserDamierboucleBox.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAutoriserDamierboucleBox.Location = New System.Drawing.Point(12, 121)
        Me.chkAutoriserDamierboucleBox.Name = "chkAutoriserDamierboucleBox"
        Me.chkAutoriserDamierboucleBox.Size = New System.Drawing.Size(412, 19)
        Me.chkAutoriserDamierboucleBox.TabIndex = 4
        Me.chkAutoriserDamierboucleBox.Text = "autoriser damier box"
        Me.chkAutoriserDamierboucleBox.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAutoriserDamierboucleBox.UseVisualStyleBackColor = True
        '
        'chkAutoriserMTboucleBox
        '
        Me.chkAutoriserMTboucleBox.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAutoriserMTboucleBox.Location = New System.Drawing.Point(12, 96)
        Me.chkAutoriserMTboucleBox.Name = "chkAutoriserMTboucleBox"
        Me.chkAutoriserMTboucleBox.Size = New System.Drawing.Size(412, 19)
        Me.chkAutoriserMTboucleBox.TabIndex = 3
        Me.chkAutoriserMTboucleBox.Text = "Autoriser MT si passage au stand"
        Me.chkAutoriserMTboucleBox.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAutoriserMTboucleBox.UseVisualStyleBackColor = True
        '
        'chkCompter1erPassage
        '
        Me.chkCompter1erPassage.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkCompter1erPassage.Location = New System.Drawing.Point(12, 46)
        Me.chkCompter1erPassage.Name = "chkCompter1erPassage"
        Me.chkCompter1erPassage.Size = New System.Drawing.Size(412, 19)
        Me.chkCompter1erPassage.TabIndex = 1
        Me.chkCompter1erPassage.Text = "Compter 1er passage tour complet"
        Me.chkCompter1erPassage.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkCompter1erPassage.UseVisualStyleBackColor = True
        '
        'chkAutoriserMT1erTour
        '
        Me.chkAutoriserMT1erTour.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAutoriserMT1erTour.Enabled = False
        Me.chkAutoriserMT1erTour.Location = New System.Drawing.Point(12, 71)
        Me.chkAutoriserMT1erTour.Name = "chkAutoriserMT1erTour"
        Me.chkAutoriserMT1erTour.Size = New System.Drawing.Size(412, 19)
        Me.chkAutoriserMT1erTour.TabIndex = 2
        Me.chkAutoriserMT1erTour.Text = "Autoriser MT au 1er tour"
        Me.chkAutoriserMT1erTour.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAutoriserMT1erTour.UseVisualStyleBackColor = True
        '
        'gbChronometrage
        '
        Me.gbChronometrage.Controls.Add(Me.Label1)
        Me.gbChronometrage.Controls.Add(Me.mhTempsStand)
        Me.gbChronometrage.Controls.Add(Me.lblTempsStand)
        Me.gbChronometrage.Controls.Add(Me.chkEnregistrerTpsMin)
        Me.gbChronometrage.Controls.Add(Me.lblTempsMax)
        Me.gbChronometrage.Controls.Add(Me.lblTempsMin)
        Me.gbChronometrage.Controls.Add(Me.mhTempsMax)
        Me.gbChronometrage.Controls.Add(Me.mhTempsMin)
        Me.gbChronometrage.Controls.Add(Me.lblTempsMaximumTracking)
        Me.gbChronometrage.Controls.Add(Me.lblTpsMax)
        Me.gbChronometrage.Controls.Add(Me.lblTpsMin)
        Me.gbChronometrage.Location = New System.Drawing.Point(6, 15)
        Me.gbChronometrage.Name = "gbChronometrage"
        Me.gbChronometrage.Size = New System.Drawing.Size(436, 155)
        Me.gbChronometrage.TabIndex = 0
        Me.gbChronometrage.TabStop = False
        Me.gbChronometrage.Text = "GroupBox1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(250, 123)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "mm : ss"
        '
        'mhTempsStand
        '
        Me.mhTempsStand.InterceptArrowKeys = False
        Me.mhTempsStand.Location = New System.Drawing.Point(171, 121)
        Me.mhTempsStand.Masque = Elite.MasqueHeure.FormatMasque.MinuteSansMillieme
        Me.mhTempsStand.Name = "mhTempsStand"
        Me.mhTempsStand.Size = New System.Drawing.Size(70, 20)
        Me.mhTempsStand.TabIndex = 32
        Me.mhTempsStand.Text = "00 : 00"
        Me.mhTempsStand.Valeur = 0
        '
        'lblTempsStand
        '
        Me.lblTempsStand.Location = New System.Drawing.Point(9, 123)
        Me.lblTempsStand.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTempsStand.Name = "lblTempsStand"
        Me.lblTempsStand.Size = New System.Drawing.Size(156, 26)
        Me.lblTempsStand.TabIndex = 33
        Me.lblTempsStand.Text = "Tps min"
        '
        'chkEnregistrerTpsMin
        '
        Me.chkEnregistrerTpsMin.AutoSize = True
        Me.chkEnregistrerTpsMin.Location = New System.Drawing.Point(12, 98)
        Me.chkEnregistrerTpsMin.Name = "chkEnregistrerTpsMin"
        Me.chkEnregistrerTpsMin.Size = New System.Drawing.Size(129, 17)
        Me.chkEnregistrerTpsMin.TabIndex = 31
        Me.chkEnregistrerTpsMin.Text = "chkEnregistrerTpsMin"
        Me.chkEnregistrerTpsMin.UseVisualStyleBackColor = True
        '
        'lblTempsMax
        '
        Me.lblTempsMax.AutoSize = True
        Me.lblTempsMax.Location = New System.Drawing.Point(250, 53)
        Me.lblTempsMax.Name = "lblTempsMax"
        Me.lblTempsMax.Size = New System.Drawing.Size(44, 13)
        Me.lblTempsMax.TabIndex = 30
        Me.lblTempsMax.Text = "hh : mm"
        '
        'lblTempsMin
        '
        Me.lblTempsMin.AutoSize = True
        Me.lblTempsMin.Location = New System.Drawing.Point(250, 21)
        Me.lblTempsMin.Name = "lblTempsMin"
        Me.lblTempsMin.Size = New System.Drawing.Size(42, 13)
        Me.lblTempsMin.TabIndex = 30
        Me.lblTempsMin.Text = "mm : ss"
        '
        'mhTempsMax
        '
        Me.mhTempsMax.InterceptArrowKeys = False
        Me.mhTempsMax.Location = New System.Drawing.Point(171, 51)
        Me.mhTempsMax.Masque = Elite.MasqueHeure.FormatMasque.MinuteSansMillieme
        Me.mhTempsMax.Name = "mhTempsMax"
        Me.mhTempsMax.Size = New System.Drawing.Size(70, 20)
        Me.mhTempsMax.TabIndex = 1
        Me.mhTempsMax.Text = "00 : 00"
        Me.mhTempsMax.Valeur = 0
        '
        'mhTempsMin
        '
        Me.mhTempsMin.InterceptArrowKeys = False
        Me.mhTempsMin.Location = New System.Drawing.Point(171, 19)
        Me.mhTempsMin.Masque = Elite.MasqueHeure.FormatMasque.MinuteSansMillieme
        Me.mhTempsMin.Name = "mhTempsMin"
        Me.mhTempsMin.Size = New System.Drawing.Size(70, 20)
        Me.mhTempsMin.TabIndex = 0
        Me.mhTempsMin.Text = "00 : 00"
        Me.mhTempsMin.Valeur = 0
        '
        'lblTempsMaximumTracking
        '
        Me.lblTempsMaximumTracking.Location = New System.Drawing.Point(9, 77)
        Me.lblTempsMaximumTracking.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTempsMaximumTracking.Name = "lblTempsMaximumTracking"
        Me.lblTempsMaximumTracking.Size = New System.Drawing.Size(415, 15)
        Me.lblTempsMaximumTracking.TabIndex = 21
        Me.lblTempsMaximumTracking.Text = "lblTempsMaximumTracking"
        '
        'lblTpsMax
        '
        Me.lblTpsMax.Location = New System.Drawing.Point(9, 53)
        Me.lblTpsMax.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTpsMax.Name = "lblTpsMax"
        Me.lblTpsMax.Size = New System.Drawing.Size(156, 26)
        Me.lblTpsMax.TabIndex = 21
        Me.lblTpsMax.Text = "Tps min"
        '
        'lblTpsMin
        '
        Me.lblTpsMin.Location = New System.Drawing.Point(9, 21)
        Me.lblTpsMin.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTpsMin.Name = "lblTpsMin"
        Me.lblTpsMin.Size = New System.Drawing.Size(156, 26)
        Me.lblTpsMin.TabIndex = 21
        Me.lblTpsMin.Text = "Tps min"
        '
        'gbArriveeAuto
        '
        Me.gbArriveeAuto.Controls.Add(Me.tsTempsCourse)
        Me.gbArriveeAuto.Controls.Add(Me.numToursCourse)
        Me.gbArriveeAuto.Controls.Add(Me.cbArriveeAuto)
        Me.gbArriveeAuto.Controls.Add(Me.lblArriveeAuto)
        Me.gbArriveeAuto.Location = New System.Drawing.Point(6, 185)
        Me.gbArriveeAuto.Name = "gbArriveeAuto"
        Me.gbArriveeAuto.Size = New System.Drawing.Size(436, 78)
        Me.gbArriveeAuto.TabIndex = 1
        Me.gbArriveeAuto.TabStop = False
        Me.gbArriveeAuto.Text = "Options"
        '
        'tsTempsCourse
        '
        Me.tsTempsCourse.DoubleBuffered = False
        Me.tsTempsCourse.Format = "hh : mm : ss"
        Me.tsTempsCourse.InterceptArrowKeys = False
        Me.tsTempsCourse.Location = New System.Drawing.Point(171, 46)
        Me.tsTempsCourse.Name = "tsTempsCourse"
        Me.tsTempsCourse.Size = New System.Drawing.Size(81, 20)
        Me.tsTempsCourse.TabIndex = 31
        Me.tsTempsCourse.Text = "00 : 00 : 00"
        '
        'numToursCourse
        '
        Me.numToursCourse.Location = New System.Drawing.Point(351, 46)
        Me.numToursCourse.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.numToursCourse.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numToursCourse.Name = "numToursCourse"
        Me.numToursCourse.Size = New System.Drawing.Size(73, 20)
        Me.numToursCourse.TabIndex = 2
        Me.numToursCourse.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'cbArriveeAuto
        '
        Me.cbArriveeAuto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbArriveeAuto.FormattingEnabled = True
        Me.cbArriveeAuto.Location = New System.Drawing.Point(171, 18)
        Me.cbArriveeAuto.Name = "cbArriveeAuto"
        Me.cbArriveeAuto.Size = New System.Drawing.Size(253, 21)
        Me.cbArriveeAuto.TabIndex = 0
        '
        'lblArriveeAuto
        '
        Me.lblArriveeAuto.Location = New System.Drawing.Point(9, 21)
        Me.lblArriveeAuto.Margin = New System.Windows.Forms.Padding(3)
        Me.lblArriveeAuto.Name = "lblArriveeAuto"
        Me.lblArriveeAuto.Size = New System.Drawing.Size(156, 26)
        Me.lblArriveeAuto.TabIndex = 19
        Me.lblArriveeAuto.Text = "Arrivée auto"
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.gbClassement)
        Me.pageGeneral.Controls.Add(Me.gbInfoCourse)
        Me.pageGeneral.Controls.Add(Me.gbCanauxChronometrage)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(452, 496)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "Général"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'gbClassement
        '
        Me.gbClassement.Controls.Add(Me.lblDepartageClassement)
        Me.gbClassement.Controls.Add(Me.cbDepartageClassement)
        Me.gbClassement.Controls.Add(Me.lblTypeClassement)
        Me.gbClassement.Controls.Add(Me.lblTypeResultat)
        Me.gbClassement.Controls.Add(Me.cbTypeClassement)
        Me.gbClassement.Controls.Add(Me.cbTypeResultat)
        Me.gbClassement.Location = New System.Drawing.Point(6, 206)
        Me.gbClassement.Name = "gbClassement"
        Me.gbClassement.Size = New System.Drawing.Size(436, 120)
        Me.gbClassement.TabIndex = 1
        Me.gbClassement.TabStop = False
        Me.gbClassement.Text = "GroupBox1"
        '
        'lblDepartageClassement
        '
        Me.lblDepartageClassement.Location = New System.Drawing.Point(9, 53)
        Me.lblDepartageClassement.Margin = New System.Windows.Forms.Padding(3)
        Me.lblDepartageClassement.Name = "lblDepartageClassement"
        Me.lblDepartageClassement.Size = New System.Drawing.Size(156, 26)
        Me.lblDepartageClassement.TabIndex = 61
        Me.lblDepartageClassement.Text = "lblDepartageClassement"
        '
        'cbDepartageClassement
        '
        Me.cbDepartageClassement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDepartageClassement.FormattingEnabled = True
        Me.cbDepartageClassement.Location = New System.Drawing.Point(171, 50)
        Me.cbDepartageClassement.Name = "cbDepartageClassement"
        Me.cbDepartageClassement.Size = New System.Drawing.Size(253, 21)
        Me.cbDepartageClassement.TabIndex = 60
        '
        'lblTypeClassement
        '
        Me.lblTypeClassement.Location = New System.Drawing.Point(9, 21)
        Me.lblTypeClassement.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTypeClassement.Name = "lblTypeClassement"
        Me.lblTypeClassement.Size = New System.Drawing.Size(156, 26)
        Me.lblTypeClassement.TabIndex = 2
        Me.lblTypeClassement.Text = "Classement"
        '
        'lblTypeResultat
        '
        Me.lblTypeResultat.ForeColor = System.Drawing.Color.Red
        Me.lblTypeResultat.Location = New System.Drawing.Point(9, 85)
        Me.lblTypeResultat.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTypeResultat.Name = "lblTypeResultat"
        Me.lblTypeResultat.Size = New System.Drawing.Size(156, 26)
        Me.lblTypeResultat.TabIndex = 2
        Me.lblTypeResultat.Text = "Type resultat"
        '
        'cbTypeClassement
        '
        Me.cbTypeClassement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTypeClassement.FormattingEnabled = True
        Me.cbTypeClassement.Location = New System.Drawing.Point(171, 18)
        Me.cbTypeClassement.Name = "cbTypeClassement"
        Me.cbTypeClassement.Size = New System.Drawing.Size(253, 21)
        Me.cbTypeClassement.TabIndex = 0
        '
        'cbTypeResultat
        '
        Me.cbTypeResultat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTypeResultat.FormattingEnabled = True
        Me.cbTypeResultat.Location = New System.Drawing.Point(171, 82)
        Me.cbTypeResultat.Name = "cbTypeResultat"
        Me.cbTypeResultat.Size = New System.Drawing.Size(253, 21)
        Me.cbTypeResultat.TabIndex = 1
        '
        'gbInfoCourse
        '
        Me.gbInfoCourse.Controls.Add(Me.txtMeteo)
        Me.gbInfoCourse.Controls.Add(Me.cbMeteo)
        Me.gbInfoCourse.Controls.Add(Me.lblMeteo)
        Me.gbInfoCourse.Controls.Add(Me.lblNomCourse)
        Me.gbInfoCourse.Controls.Add(Me.txtNomCourse)
        Me.gbInfoCourse.Controls.Add(Me.lblHeureGrille)
        Me.gbInfoCourse.Controls.Add(Me.dtHeureGrilleDebut)
        Me.gbInfoCourse.Controls.Add(Me.lblDateCourse)
        Me.gbInfoCourse.Controls.Add(Me.dtHeureCourse)
        Me.gbInfoCourse.Controls.Add(Me.dtDateCourse)
        Me.gbInfoCourse.Location = New System.Drawing.Point(6, 15)
        Me.gbInfoCourse.Name = "gbInfoCourse"
        Me.gbInfoCourse.Size = New System.Drawing.Size(436, 185)
        Me.gbInfoCourse.TabIndex = 0
        Me.gbInfoCourse.TabStop = False
        Me.gbInfoCourse.Text = "Information générale"
        '
        'txtMeteo
        '
        Me.txtMeteo.Location = New System.Drawing.Point(171, 152)
        Me.txtMeteo.MaxLength = 150
        Me.txtMeteo.Name = "txtMeteo"
        Me.txtMeteo.Size = New System.Drawing.Size(253, 20)
        Me.txtMeteo.TabIndex = 8
        '
        'cbMeteo
        '
        Me.cbMeteo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMeteo.FormattingEnabled = True
        Me.cbMeteo.Location = New System.Drawing.Point(171, 125)
        Me.cbMeteo.Name = "cbMeteo"
        Me.cbMeteo.Size = New System.Drawing.Size(253, 21)
        Me.cbMeteo.TabIndex = 7
        '
        'lblMeteo
        '
        Me.lblMeteo.Location = New System.Drawing.Point(9, 128)
        Me.lblMeteo.Margin = New System.Windows.Forms.Padding(3)
        Me.lblMeteo.Name = "lblMeteo"
        Me.lblMeteo.Size = New System.Drawing.Size(156, 26)
        Me.lblMeteo.TabIndex = 6
        Me.lblMeteo.Text = "Nom "
        '
        'lblNomCourse
        '
        Me.lblNomCourse.Location = New System.Drawing.Point(9, 21)
        Me.lblNomCourse.Margin = New System.Windows.Forms.Padding(3)
        Me.lblNomCourse.Name = "lblNomCourse"
        Me.lblNomCourse.Size = New System.Drawing.Size(156, 26)
        Me.lblNomCourse.TabIndex = 0
        Me.lblNomCourse.Text = "Nom "
        '
        'txtNomCourse
        '
        Me.txtNomCourse.Location = New System.Drawing.Point(171, 18)
        Me.txtNomCourse.MaxLength = 150
        Me.txtNomCourse.Name = "txtNomCourse"
        Me.txtNomCourse.Size = New System.Drawing.Size(253, 20)
        Me.txtNomCourse.TabIndex = 0
        '
        'lblHeureGrille
        '
        Me.lblHeureGrille.Location = New System.Drawing.Point(9, 85)
        Me.lblHeureGrille.Margin = New System.Windows.Forms.Padding(3)
        Me.lblHeureGrille.Name = "lblHeureGrille"
        Me.lblHeureGrille.Size = New System.Drawing.Size(156, 26)
        Me.lblHeureGrille.TabIndex = 2
        Me.lblHeureGrille.Text = "Date "
        '
        'dtHeureGrilleDebut
        '
        Me.dtHeureGrilleDebut.CustomFormat = "HH : mm"
        Me.dtHeureGrilleDebut.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtHeureGrilleDebut.Location = New System.Drawing.Point(171, 81)
        Me.dtHeureGrilleDebut.Name = "dtHeureGrilleDebut"
        Me.dtHeureGrilleDebut.ShowUpDown = True
        Me.dtHeureGrilleDebut.Size = New System.Drawing.Size(67, 20)
        Me.dtHeureGrilleDebut.TabIndex = 3
        '
        'lblDateCourse
        '
        Me.lblDateCourse.Location = New System.Drawing.Point(9, 53)
        Me.lblDateCourse.Margin = New System.Windows.Forms.Padding(3)
        Me.lblDateCourse.Name = "lblDateCourse"
        Me.lblDateCourse.Size = New System.Drawing.Size(156, 26)
        Me.lblDateCourse.TabIndex = 2
        Me.lblDateCourse.Text = "Date "
        '
        'dtHeureCourse
        '
        Me.dtHeureCourse.CustomFormat = "HH : mm"
        Me.dtHeureCourse.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtHeureCourse.Location = New System.Drawing.Point(357, 49)
        Me.dtHeureCourse.Name = "dtHeureCourse"
        Me.dtHeureCourse.ShowUpDown = True
        Me.dtHeureCourse.Size = New System.Drawing.Size(67, 20)
        Me.dtHeureCourse.TabIndex = 2
        '
        'dtDateCourse
        '
        Me.dtDateCourse.Location = New System.Drawing.Point(171, 49)
        Me.dtDateCourse.Name = "dtDateCourse"
        Me.dtDateCourse.Size = New System.Drawing.Size(180, 20)
        Me.dtDateCourse.TabIndex = 1
        '
        'gbCanauxChronometrage
        '
        Me.gbCanauxChronometrage.Controls.Add(Me.rbUtiliserCanauxChronometrageCourse)
        Me.gbCanauxChronometrage.Controls.Add(Me.rbUtiliserCanauxChronometrageDossier)
        Me.gbCanauxChronometrage.Controls.Add(Me.btParametresCanauxChronometrage)
        Me.gbCanauxChronometrage.Location = New System.Drawing.Point(6, 332)
        Me.gbCanauxChronometrage.Name = "gbCanauxChronometrage"
        Me.gbCanauxChronometrage.Size = New System.Drawing.Size(436, 87)
        Me.gbCanauxChronometrage.TabIndex = 2
        Me.gbCanauxChronometrage.TabStop = False
        Me.gbCanauxChronometrage.Text = "gbCanauxChronometrage"
        '
        'rbUtiliserCanauxChronometrageCourse
        '
        Me.rbUtiliserCanauxChronometrageCourse.AutoSize = True
        Me.rbUtiliserCanauxChronometrageCourse.Location = New System.Drawing.Point(12, 55)
        Me.rbUtiliserCanauxChronometrageCourse.Name = "rbUtiliserCanauxChronometrageCourse"
        Me.rbUtiliserCanauxChronometrageCourse.Size = New System.Drawing.Size(206, 17)
        Me.rbUtiliserCanauxChronometrageCourse.TabIndex = 3
        Me.rbUtiliserCanauxChronometrageCourse.Text = "rbUtiliserCanauxChronometrageCourse"
        Me.rbUtiliserCanauxChronometrageCourse.UseVisualStyleBackColor = True
        '
        'rbUtiliserCanauxChronometrageDossier
        '
        Me.rbUtiliserCanauxChronometrageDossier.AutoSize = True
        Me.rbUtiliserCanauxChronometrageDossier.Checked = True
        Me.rbUtiliserCanauxChronometrageDossier.Location = New System.Drawing.Point(12, 28)
        Me.rbUtiliserCanauxChronometrageDossier.Name = "rbUtiliserCanauxChronometrageDossier"
        Me.rbUtiliserCanauxChronometrageDossier.Size = New System.Drawing.Size(208, 17)
        Me.rbUtiliserCanauxChronometrageDossier.TabIndex = 3
        Me.rbUtiliserCanauxChronometrageDossier.TabStop = True
        Me.rbUtiliserCanauxChronometrageDossier.Text = "rbUtiliserCanauxChronometrageDossier"
        Me.rbUtiliserCanauxChronometrageDossier.UseVisualStyleBackColor = True
        '
        'btParametresCanauxChronometrage
        '
        Me.btParametresCanauxChronometrage.Enabled = False
        Me.btParametresCanauxChronometrage.Location = New System.Drawing.Point(331, 51)
        Me.btParametresCanauxChronometrage.Name = "btParametresCanauxChronometrage"
        Me.btParametresCanauxChronometrage.Size = New System.Drawing.Size(93, 24)
        Me.btParametresCanauxChronometrage.TabIndex = 2
        Me.btParametresCanauxChronometrage.Text = "parametre imp"
        Me.btParametresCanauxChronometrage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btParametresCanauxChronometrage.UseVisualStyleBackColor = True
        '
        'TabCourse
        '
        Me.TabCourse.Controls.Add(Me.pageGeneral)
        Me.TabCourse.Controls.Add(Me.pageOption)
        Me.TabCourse.Controls.Add(Me.pageExigence)
        Me.TabCourse.Controls.Add(Me.pagePoints)
        Me.TabCourse.Controls.Add(Me.pageAutres)
        Me.TabCourse.Location = New System.Drawing.Point(11, 140)
        Me.TabCourse.Name = "TabCourse"
        Me.TabCourse.SelectedIndex = 0
        Me.TabCourse.Size = New System.Drawing.Size(460, 522)
        Me.TabCourse.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.lblTitre)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(484, 60)
        Me.Panel1.TabIndex = 58
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.Elite.My.Resources.Resources.Course48x48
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
        'FormCourse
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btAnnuler
        Me.ClientSize = New System.Drawing.Size(484, 703)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.flpBtEnregistrer)
        Me.Controls.Add(Me.TabCourse)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormCourse"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FormCourse"
        Me.flpBtEnregistrer.ResumeLayout(False)
        Me.flpBtEnregistrer.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.ErrorProviderNomCourse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageAutres.ResumeLayout(False)
        Me.gbDecomptePerso.ResumeLayout(False)
        Me.gbDecomptePerso.PerformLayout()
        Me.gbTriathlon.ResumeLayout(False)
        Me.gbEnduroRallye.ResumeLayout(False)
        Me.gbCyclisme.ResumeLayout(False)
        Me.gbCyclisme.PerformLayout()
        CType(Me.numEcartMaxPeloton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pagePoints.ResumeLayout(False)
        CType(Me.numPointsBonus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbTablePointsChamps.ResumeLayout(False)
        CType(Me.dgvTablePointsChamps, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbTablePointsGeneral.ResumeLayout(False)
        Me.gbTablePointsGeneral.PerformLayout()
        Me.pageExigence.ResumeLayout(False)
        Me.gbExigence1.ResumeLayout(False)
        Me.gbExigence2.ResumeLayout(False)
        Me.gbExigence2.PerformLayout()
        CType(Me.numParam2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numParam1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageOption.ResumeLayout(False)
        Me.gbOptions.ResumeLayout(False)
        Me.gbChronometrage.ResumeLayout(False)
        Me.gbChronometrage.PerformLayout()
        Me.gbArriveeAuto.ResumeLayout(False)
        CType(Me.numToursCourse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageGeneral.ResumeLayout(False)
        Me.gbClassement.ResumeLayout(False)
        Me.gbInfoCourse.ResumeLayout(False)
        Me.gbInfoCourse.PerformLayout()
        Me.gbCanauxChronometrage.ResumeLayout(False)
        Me.gbCanauxChronometrage.PerformLayout()
        Me.TabCourse.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
