Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.tsmiEvenement = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiOuvrirEvenement = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiEvenementRecent = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiEvenementParametre = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiImporterEvenementCourse = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiExporterEvenementCourse = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiUploadSyvivexTiming = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiQuitter = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrent = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCopier = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiColler = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiPositionDepartConcurrent = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiHoraireDepartConcurrent = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiDistanceConcurrents = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiAttributionTRConcurrent = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiRechercherConcurrent = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiChronoCourse = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiChronoCourseModifier = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiChronoDossierModifier = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiChronoIdentificationDepart = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiChronoCourseProchaine = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiChronoCompteur = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiInformationDrapeauJaune = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiHistoriqueSurveillanceDrapeauJaune = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiHistoriqueMessages = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiHistoriqueActions = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiChronoCourseRecalculerClassement = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiChronoTrierPassage = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiChronoCourseReset = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiActiverEtatChronometres = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiParametres = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiChronometres = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiTV = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPanneau = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiOledMessenger = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiBroadcasting = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiLynxCamera = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiLangue = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiLangueAnglais = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiLangueFrancais = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiLangueEspagnol = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiLangueAllemand = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiLangueRusse = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiLanguePortugais = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiLanguePaysBas = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiLangueChine = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiLangueJaponais = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiFFM = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiImporterDatabaseFFM = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiImporterConcurrentFFM = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiFFMSeparateur1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiExporterConcurrentFFM = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiFFMSeparateur2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiCodeCategorieFFM = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiModules = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCHEnduro = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCHRallye = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiModuleSeparateur1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiModuleTriathlon = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiModuleSeparateur2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiModuleCalculEcartResultat = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiModuleSeparateur3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiModuleNiveauDecodeur = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiModuleFourchetteDecodeur = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiModuleCalculPourcentageResultat = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiModuleSeparateur4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiSynchronisationHorloge = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiModuleSeparateur5 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiFenetreSystemesChronometrage = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiExportXML = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemAide = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiAide = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem30 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiMiseAJourAutomatique = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiMiseAJour = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiReparerElite = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiInformationElite = New System.Windows.Forms.ToolStripMenuItem
        Me.tsMenuIcone = New System.Windows.Forms.ToolStrip
        Me.tsbDatabaseFiltre = New System.Windows.Forms.ToolStripButton
        Me.tsbConcurrentMasquer = New System.Windows.Forms.ToolStripButton
        Me.tsbSeparateur1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbChronoCourseEnCours = New System.Windows.Forms.ToolStripButton
        Me.tsbSeparateur2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbChronoDrapeauVert = New System.Windows.Forms.ToolStripButton
        Me.tsbChronoDrapeauJaune = New System.Windows.Forms.ToolStripButton
        Me.tsbChronoDrapeauRouge = New System.Windows.Forms.ToolStripButton
        Me.tsbChronoDrapeauDamier = New System.Windows.Forms.ToolStripButton
        Me.tsbChronoStop = New System.Windows.Forms.ToolStripButton
        Me.tsbSeparateur3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbChronoDefilementPassage = New System.Windows.Forms.ToolStripButton
        Me.tsbChronoAfficherIntermediaire = New System.Windows.Forms.ToolStripButton
        Me.tsbSeparateur4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbImprimer = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsmiImprimerClassement = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiImprimerSeparateur1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiImprimerGrilleDepart = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiImprimerSeparateur2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiImprimerPassageConcurrent = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiImprimerLapChart = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiImprimerSeparateur3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiImprimerHistorique = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiImprimerTeteCourse = New System.Windows.Forms.ToolStripMenuItem
        Me.tsbImprimerClassementRapide = New System.Windows.Forms.ToolStripButton
        Me.tsbSeparateur5 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbTVAfficherResultat = New System.Windows.Forms.ToolStripButton
        Me.tsbTVBloquerAffichage = New System.Windows.Forms.ToolStripButton
        Me.tsbTVAfficherMessage = New System.Windows.Forms.ToolStripButton
        Me.tsbSeparateur6 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbImporter = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsmiImporterConcurrentFichier = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiImporterSeparateur1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiImporterCourseReseau = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiImporterSeparateur2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiImporterPassageCarteSD = New System.Windows.Forms.ToolStripMenuItem
        Me.tsbExporter = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsmiExporterConcurrentFichier = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiExporterSeparateur1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiExporterCourseFichier = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiExporterCourseFichierFTP = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiExporterSeparateur2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiExporterPassageFichier = New System.Windows.Forms.ToolStripMenuItem
        Me.tsbEcrireResultatJaldaren = New System.Windows.Forms.ToolStripButton
        Me.tsbBroadcast = New System.Windows.Forms.ToolStripButton
        Me.tsbBroadcastPassage = New System.Windows.Forms.ToolStripButton
        Me.tsbLynxCamera = New System.Windows.Forms.ToolStripButton
        Me.tsbPat = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.tsslChronometre = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslBruit1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslBruit2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslBruit3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslBruit4 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslBruit5 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslBruit6 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslBruit7 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslBruit8 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslBruit9 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslPanneau = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslClientsConnectes = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslClientsConnectesValeur = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslLynxCamera = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslCourseFTP = New System.Windows.Forms.ToolStripStatusLabel
        Me.tspbCourseFTP = New System.Windows.Forms.ToolStripProgressBar
        Me.tsslLiveInternet = New System.Windows.Forms.ToolStripStatusLabel
        Me.tspbLiveInternet = New System.Windows.Forms.ToolStripProgressBar
        Me.tsslLiveInternetEnduro = New System.Windows.Forms.ToolStripStatusLabel
        Me.tspbLiveInternetEnduro = New System.Windows.Forms.ToolStripProgressBar
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.cmsGestion = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiGestionDossier = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiGestionDossierCreer = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiGestionDossierSeparateur1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiGestionDossierModifier = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiGestionDossierSupprimer = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiGestionDossierSeparateur2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiGestionDossierCopierConcurrents = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiGestionCourse = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiGestionCourseCreer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiGestionCourseModifier = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiGestionCourseSupprimer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiGestionCourseCopier = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiGestionCoursePassageCopier = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiGestionFusion = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiGestionFusionCreer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiGestionFusionRecalculer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiGestionFusionModifier = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiGestionFusionSupprimer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiGestionFusionAttribuerPoints = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiGestionCopieConcurrent = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiGestionCopieConcurrentCreer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiGestionCopieConcurrentExecuter = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiGestionCopieConcurrentModifier = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiGestionCopieConcurrentSupprimer = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsChampionnat = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiChampionnatCreer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiChampionnatRecalculer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiChampionnatModifier = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiChampionnatModifierManche = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiChampionnatSupprimer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiChampionnatParametreImpression = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher
        Me.MenuStrip1.SuspendLayout()
        Me.tsMenuIcone.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.cmsGestion.SuspendLayout()
        Me.cmsChampionnat.SuspendLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiEvenement, Me.tsmiConcurrent, Me.tsmiChronoCourse, Me.tsmiParametres, Me.tsmiFFM, Me.tsmiModules, Me.ToolStripMenuItemAide})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1020, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'tsmiEvenement
        '
        Me.tsmiEvenement.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOuvrirEvenement, Me.tsmiEvenementRecent, Me.ToolStripMenuItem15, Me.tsmiEvenementParametre, Me.ToolStripMenuItem1, Me.tsmiImporterEvenementCourse, Me.tsmiExporterEvenementCourse, Me.ToolStripSeparator2, Me.tsmiUploadSyvivexTiming, Me.ToolStripMenuItem10, Me.tsmiQuitter})
        Me.tsmiEvenement.Name = "tsmiEvenement"
        Me.tsmiEvenement.Size = New System.Drawing.Size(54, 20)
        Me.tsmiEvenement.Text = "Fichier"
        '
        'tsmiOuvrirEvenement
        '
        Me.tsmiOuvrirEvenement.Image = My.Resources.Resources.Evenement16x16
        Me.tsmiOuvrirEvenement.Name = "tsmiOuvrirEvenement"
        Me.tsmiOuvrirEvenement.Size = New System.Drawing.Size(204, 22)
        Me.tsmiOuvrirEvenement.Text = "Ouvrir évènement"
        '
        'tsmiEvenementRecent
        '
        Me.tsmiEvenementRecent.Name = "tsmiEvenementRecent"
        Me.tsmiEvenementRecent.Size = New System.Drawing.Size(204, 22)
        Me.tsmiEvenementRecent.Text = "Evènement récent"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(201, 6)
        '
        'tsmiEvenementParametre
        '
        Me.tsmiEvenementParametre.Image = My.Resources.Resources.EvenementParametres16x16
        Me.tsmiEvenementParametre.Name = "tsmiEvenementParametre"
        Me.tsmiEvenementParametre.Size = New System.Drawing.Size(204, 22)
        Me.tsmiEvenementParametre.Text = "parametre evenement"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(201, 6)
        '
        'tsmiImporterEvenementCourse
        '
        Me.tsmiImporterEvenementCourse.Image = My.Resources.Resources.Import16x16
        Me.tsmiImporterEvenementCourse.Name = "tsmiImporterEvenementCourse"
        Me.tsmiImporterEvenementCourse.Size = New System.Drawing.Size(204, 22)
        Me.tsmiImporterEvenementCourse.Text = "importer event course"
        '
        'tsmiExporterEvenementCourse
        '
        Me.tsmiExporterEvenementCourse.Image = My.Resources.Resources.Export16x16
        Me.tsmiExporterEvenementCourse.Name = "tsmiExporterEvenementCourse"
        Me.tsmiExporterEvenementCourse.Size = New System.Drawing.Size(204, 22)
        Me.tsmiExporterEvenementCourse.Text = "exporter event course"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(201, 6)
        '
        'tsmiUploadSyvivexTiming
        '
        Me.tsmiUploadSyvivexTiming.Image = My.Resources.Resources.Upload16x16
        Me.tsmiUploadSyvivexTiming.Name = "tsmiUploadSyvivexTiming"
        Me.tsmiUploadSyvivexTiming.Size = New System.Drawing.Size(204, 22)
        Me.tsmiUploadSyvivexTiming.Text = "upload syvivex timing"
        Me.tsmiUploadSyvivexTiming.Visible = False
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(201, 6)
        Me.ToolStripMenuItem10.Visible = False
        '
        'tsmiQuitter
        '
        Me.tsmiQuitter.Name = "tsmiQuitter"
        Me.tsmiQuitter.Size = New System.Drawing.Size(204, 22)
        Me.tsmiQuitter.Text = "Quitter"
        '
        'tsmiConcurrent
        '
        Me.tsmiConcurrent.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCopier, Me.tsmiColler, Me.ToolStripMenuItem14, Me.tsmiSelectAll, Me.ToolStripSeparator1, Me.tsmiPositionDepartConcurrent, Me.ToolStripMenuItem4, Me.tsmiHoraireDepartConcurrent, Me.tsmiDistanceConcurrents, Me.ToolStripMenuItem2, Me.tsmiAttributionTRConcurrent, Me.ToolStripMenuItem3, Me.tsmiRechercherConcurrent})
        Me.tsmiConcurrent.Name = "tsmiConcurrent"
        Me.tsmiConcurrent.Size = New System.Drawing.Size(77, 20)
        Me.tsmiConcurrent.Text = "concurrent"
        '
        'tsmiCopier
        '
        Me.tsmiCopier.Image = My.Resources.Resources.Copier16x16
        Me.tsmiCopier.Name = "tsmiCopier"
        Me.tsmiCopier.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.tsmiCopier.Size = New System.Drawing.Size(206, 22)
        Me.tsmiCopier.Text = "Copier"
        '
        'tsmiColler
        '
        Me.tsmiColler.Image = My.Resources.Resources.Coller16x16
        Me.tsmiColler.Name = "tsmiColler"
        Me.tsmiColler.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.tsmiColler.Size = New System.Drawing.Size(206, 22)
        Me.tsmiColler.Text = "Coller"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(203, 6)
        '
        'tsmiSelectAll
        '
        Me.tsmiSelectAll.Image = My.Resources.Resources.Selection16x16
        Me.tsmiSelectAll.Name = "tsmiSelectAll"
        Me.tsmiSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.tsmiSelectAll.Size = New System.Drawing.Size(206, 22)
        Me.tsmiSelectAll.Text = "Sélectionner tout"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(203, 6)
        '
        'tsmiPositionDepartConcurrent
        '
        Me.tsmiPositionDepartConcurrent.Image = My.Resources.Resources.ConcurrentPositionDepart16x16
        Me.tsmiPositionDepartConcurrent.Name = "tsmiPositionDepartConcurrent"
        Me.tsmiPositionDepartConcurrent.Size = New System.Drawing.Size(206, 22)
        Me.tsmiPositionDepartConcurrent.Text = "ordre concurrent"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(203, 6)
        '
        'tsmiHoraireDepartConcurrent
        '
        Me.tsmiHoraireDepartConcurrent.Image = My.Resources.Resources.ConcurrentTemps16x16
        Me.tsmiHoraireDepartConcurrent.Name = "tsmiHoraireDepartConcurrent"
        Me.tsmiHoraireDepartConcurrent.Size = New System.Drawing.Size(206, 22)
        Me.tsmiHoraireDepartConcurrent.Text = "horaire"
        '
        'tsmiDistanceConcurrents
        '
        Me.tsmiDistanceConcurrents.Image = My.Resources.Resources.ConcurrentsDistance16x16
        Me.tsmiDistanceConcurrents.Name = "tsmiDistanceConcurrents"
        Me.tsmiDistanceConcurrents.Size = New System.Drawing.Size(206, 22)
        Me.tsmiDistanceConcurrents.Text = "distance"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(203, 6)
        '
        'tsmiAttributionTRConcurrent
        '
        Me.tsmiAttributionTRConcurrent.Image = My.Resources.Resources.ConcurrentModifier16x16
        Me.tsmiAttributionTRConcurrent.Name = "tsmiAttributionTRConcurrent"
        Me.tsmiAttributionTRConcurrent.Size = New System.Drawing.Size(206, 22)
        Me.tsmiAttributionTRConcurrent.Text = "affect tr"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(203, 6)
        '
        'tsmiRechercherConcurrent
        '
        Me.tsmiRechercherConcurrent.Image = My.Resources.Resources.ConcurrentSelectionner16x16
        Me.tsmiRechercherConcurrent.Name = "tsmiRechercherConcurrent"
        Me.tsmiRechercherConcurrent.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.tsmiRechercherConcurrent.Size = New System.Drawing.Size(206, 22)
        Me.tsmiRechercherConcurrent.Text = "Reche"
        '
        'tsmiChronoCourse
        '
        Me.tsmiChronoCourse.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiChronoCourseModifier, Me.tsmiChronoDossierModifier, Me.ToolStripMenuItem5, Me.tsmiChronoIdentificationDepart, Me.ToolStripSeparator3, Me.tsmiChronoCourseProchaine, Me.ToolStripMenuItem12, Me.tsmiChronoCompteur, Me.tsmiInformationDrapeauJaune, Me.tsmiHistoriqueSurveillanceDrapeauJaune, Me.tsmiHistoriqueMessages, Me.tsmiHistoriqueActions, Me.ToolStripMenuItem18, Me.tsmiChronoCourseRecalculerClassement, Me.tsmiChronoTrierPassage, Me.tsmiChronoCourseReset, Me.tsmiActiverEtatChronometres})
        Me.tsmiChronoCourse.Name = "tsmiChronoCourse"
        Me.tsmiChronoCourse.Size = New System.Drawing.Size(56, 20)
        Me.tsmiChronoCourse.Text = "Course"
        '
        'tsmiChronoCourseModifier
        '
        Me.tsmiChronoCourseModifier.Image = My.Resources.Resources.CourseModifier16x16
        Me.tsmiChronoCourseModifier.Name = "tsmiChronoCourseModifier"
        Me.tsmiChronoCourseModifier.Size = New System.Drawing.Size(289, 22)
        Me.tsmiChronoCourseModifier.Text = "Modifier"
        '
        'tsmiChronoDossierModifier
        '
        Me.tsmiChronoDossierModifier.Image = My.Resources.Resources.DossierModifier16x16
        Me.tsmiChronoDossierModifier.Name = "tsmiChronoDossierModifier"
        Me.tsmiChronoDossierModifier.Size = New System.Drawing.Size(289, 22)
        Me.tsmiChronoDossierModifier.Text = "tsmiChronoDossierModifier"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(286, 6)
        '
        'tsmiChronoIdentificationDepart
        '
        Me.tsmiChronoIdentificationDepart.Image = My.Resources.Resources.ConcurrentTemps16x16
        Me.tsmiChronoIdentificationDepart.Name = "tsmiChronoIdentificationDepart"
        Me.tsmiChronoIdentificationDepart.Size = New System.Drawing.Size(289, 22)
        Me.tsmiChronoIdentificationDepart.Text = "tsmiChronoIdentificationDepart"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(286, 6)
        '
        'tsmiChronoCourseProchaine
        '
        Me.tsmiChronoCourseProchaine.Image = My.Resources.Resources.CourseProchaine16x16
        Me.tsmiChronoCourseProchaine.Name = "tsmiChronoCourseProchaine"
        Me.tsmiChronoCourseProchaine.Size = New System.Drawing.Size(289, 22)
        Me.tsmiChronoCourseProchaine.Text = "Select prochaine course"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(286, 6)
        '
        'tsmiChronoCompteur
        '
        Me.tsmiChronoCompteur.Name = "tsmiChronoCompteur"
        Me.tsmiChronoCompteur.Size = New System.Drawing.Size(289, 22)
        Me.tsmiChronoCompteur.Text = "compteur"
        '
        'tsmiInformationDrapeauJaune
        '
        Me.tsmiInformationDrapeauJaune.Name = "tsmiInformationDrapeauJaune"
        Me.tsmiInformationDrapeauJaune.Size = New System.Drawing.Size(289, 22)
        Me.tsmiInformationDrapeauJaune.Text = "tsmiInformationDrapeauJaune"
        '
        'tsmiHistoriqueSurveillanceDrapeauJaune
        '
        Me.tsmiHistoriqueSurveillanceDrapeauJaune.Name = "tsmiHistoriqueSurveillanceDrapeauJaune"
        Me.tsmiHistoriqueSurveillanceDrapeauJaune.Size = New System.Drawing.Size(289, 22)
        Me.tsmiHistoriqueSurveillanceDrapeauJaune.Text = "tsmiHistoriqueSurveillanceDrapeauJaune"
        '
        'tsmiHistoriqueMessages
        '
        Me.tsmiHistoriqueMessages.Name = "tsmiHistoriqueMessages"
        Me.tsmiHistoriqueMessages.Size = New System.Drawing.Size(289, 22)
        Me.tsmiHistoriqueMessages.Text = "tsmiHistoriqueMessages"
        '
        'tsmiHistoriqueActions
        '
        Me.tsmiHistoriqueActions.Name = "tsmiHistoriqueActions"
        Me.tsmiHistoriqueActions.Size = New System.Drawing.Size(289, 22)
        Me.tsmiHistoriqueActions.Text = "tsmiHistoriqueActions"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(286, 6)
        '
        'tsmiChronoCourseRecalculerClassement
        '
        Me.tsmiChronoCourseRecalculerClassement.Image = My.Resources.Resources.Rafraichir16x16
        Me.tsmiChronoCourseRecalculerClassement.Name = "tsmiChronoCourseRecalculerClassement"
        Me.tsmiChronoCourseRecalculerClassement.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.tsmiChronoCourseRecalculerClassement.Size = New System.Drawing.Size(289, 22)
        Me.tsmiChronoCourseRecalculerClassement.Text = "Recalculer"
        '
        'tsmiChronoTrierPassage
        '
        Me.tsmiChronoTrierPassage.Image = My.Resources.Resources.Trier16x16
        Me.tsmiChronoTrierPassage.Name = "tsmiChronoTrierPassage"
        Me.tsmiChronoTrierPassage.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.tsmiChronoTrierPassage.Size = New System.Drawing.Size(289, 22)
        Me.tsmiChronoTrierPassage.Text = "tsmiChronoTrierPassage"
        '
        'tsmiChronoCourseReset
        '
        Me.tsmiChronoCourseReset.Image = My.Resources.Resources.CourseReset16x16
        Me.tsmiChronoCourseReset.Name = "tsmiChronoCourseReset"
        Me.tsmiChronoCourseReset.Size = New System.Drawing.Size(289, 22)
        Me.tsmiChronoCourseReset.Text = "Reset"
        '
        'tsmiActiverEtatChronometres
        '
        Me.tsmiActiverEtatChronometres.Name = "tsmiActiverEtatChronometres"
        Me.tsmiActiverEtatChronometres.Size = New System.Drawing.Size(289, 22)
        Me.tsmiActiverEtatChronometres.Text = "tsmiActiverEtatChronometres"
        '
        'tsmiParametres
        '
        Me.tsmiParametres.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiChronometres, Me.ToolStripMenuItem11, Me.tsmiTV, Me.tsmiPanneau, Me.ToolStripMenuItem16, Me.tsmiOledMessenger, Me.tsmiBroadcasting, Me.tsmiLynxCamera, Me.ToolStripMenuItem21, Me.tsmiLangue, Me.ToolStripMenuItem6, Me.tsmiOptions})
        Me.tsmiParametres.Name = "tsmiParametres"
        Me.tsmiParametres.Size = New System.Drawing.Size(78, 20)
        Me.tsmiParametres.Text = "parametres"
        '
        'tsmiChronometres
        '
        Me.tsmiChronometres.Image = My.Resources.Resources.Decodeur16x16
        Me.tsmiChronometres.Name = "tsmiChronometres"
        Me.tsmiChronometres.Size = New System.Drawing.Size(173, 22)
        Me.tsmiChronometres.Text = "tsmiChronometres"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(170, 6)
        '
        'tsmiTV
        '
        Me.tsmiTV.Image = My.Resources.Resources.TV16x16
        Me.tsmiTV.Name = "tsmiTV"
        Me.tsmiTV.Size = New System.Drawing.Size(173, 22)
        Me.tsmiTV.Text = "TV"
        '
        'tsmiPanneau
        '
        Me.tsmiPanneau.Image = My.Resources.Resources.Panneau16x16
        Me.tsmiPanneau.Name = "tsmiPanneau"
        Me.tsmiPanneau.Size = New System.Drawing.Size(173, 22)
        Me.tsmiPanneau.Text = "Panneau"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(170, 6)
        '
        'tsmiOledMessenger
        '
        Me.tsmiOledMessenger.Name = "tsmiOledMessenger"
        Me.tsmiOledMessenger.Size = New System.Drawing.Size(173, 22)
        Me.tsmiOledMessenger.Text = "OLED Messenger"
        '
        'tsmiBroadcasting
        '
        Me.tsmiBroadcasting.Name = "tsmiBroadcasting"
        Me.tsmiBroadcasting.Size = New System.Drawing.Size(173, 22)
        Me.tsmiBroadcasting.Text = "tsmiBroadcasting"
        '
        'tsmiLynxCamera
        '
        Me.tsmiLynxCamera.Name = "tsmiLynxCamera"
        Me.tsmiLynxCamera.Size = New System.Drawing.Size(173, 22)
        Me.tsmiLynxCamera.Text = "Lynx Camera"
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(170, 6)
        '
        'tsmiLangue
        '
        Me.tsmiLangue.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiLangueAnglais, Me.tsmiLangueFrancais, Me.tsmiLangueEspagnol, Me.tsmiLangueAllemand, Me.tsmiLangueRusse, Me.tsmiLanguePortugais, Me.tsmiLanguePaysBas, Me.tsmiLangueChine, Me.tsmiLangueJaponais})
        Me.tsmiLangue.Image = CType(resources.GetObject("tsmiLangue.Image"), System.Drawing.Image)
        Me.tsmiLangue.Name = "tsmiLangue"
        Me.tsmiLangue.Size = New System.Drawing.Size(173, 22)
        Me.tsmiLangue.Text = "Langue"
        '
        'tsmiLangueAnglais
        '
        Me.tsmiLangueAnglais.Image = CType(resources.GetObject("tsmiLangueAnglais.Image"), System.Drawing.Image)
        Me.tsmiLangueAnglais.Name = "tsmiLangueAnglais"
        Me.tsmiLangueAnglais.Size = New System.Drawing.Size(125, 22)
        Me.tsmiLangueAnglais.Text = "Anglais"
        '
        'tsmiLangueFrancais
        '
        Me.tsmiLangueFrancais.Image = CType(resources.GetObject("tsmiLangueFrancais.Image"), System.Drawing.Image)
        Me.tsmiLangueFrancais.Name = "tsmiLangueFrancais"
        Me.tsmiLangueFrancais.Size = New System.Drawing.Size(125, 22)
        Me.tsmiLangueFrancais.Text = "Francais"
        '
        'tsmiLangueEspagnol
        '
        Me.tsmiLangueEspagnol.Image = My.Resources.Resources.DrapeauEspagnol16x16
        Me.tsmiLangueEspagnol.Name = "tsmiLangueEspagnol"
        Me.tsmiLangueEspagnol.Size = New System.Drawing.Size(125, 22)
        Me.tsmiLangueEspagnol.Text = "Espagnol"
        '
        'tsmiLangueAllemand
        '
        Me.tsmiLangueAllemand.Image = My.Resources.Resources.DrapeauAllemand16x16
        Me.tsmiLangueAllemand.Name = "tsmiLangueAllemand"
        Me.tsmiLangueAllemand.Size = New System.Drawing.Size(125, 22)
        Me.tsmiLangueAllemand.Text = "Allemand"
        '
        'tsmiLangueRusse
        '
        Me.tsmiLangueRusse.Image = My.Resources.Resources.DrapeauRusse16x16
        Me.tsmiLangueRusse.Name = "tsmiLangueRusse"
        Me.tsmiLangueRusse.Size = New System.Drawing.Size(125, 22)
        Me.tsmiLangueRusse.Text = "Russe"
        '
        'tsmiLanguePortugais
        '
        Me.tsmiLanguePortugais.Image = My.Resources.Resources.DrapeauPortugal16x16
        Me.tsmiLanguePortugais.Name = "tsmiLanguePortugais"
        Me.tsmiLanguePortugais.Size = New System.Drawing.Size(125, 22)
        Me.tsmiLanguePortugais.Text = "Portugais"
        '
        'tsmiLanguePaysBas
        '
        Me.tsmiLanguePaysBas.Image = My.Resources.Resources.DrapeauPaysBas16x16
        Me.tsmiLanguePaysBas.Name = "tsmiLanguePaysBas"
        Me.tsmiLanguePaysBas.Size = New System.Drawing.Size(125, 22)
        Me.tsmiLanguePaysBas.Text = "Pays Bas"
        '
        'tsmiLangueChine
        '
        Me.tsmiLangueChine.Image = My.Resources.Resources.DrapeauChinois16x16
        Me.tsmiLangueChine.Name = "tsmiLangueChine"
        Me.tsmiLangueChine.Size = New System.Drawing.Size(125, 22)
        Me.tsmiLangueChine.Text = "Chinois"
        '
        'tsmiLangueJaponais
        '
        Me.tsmiLangueJaponais.Image = My.Resources.Resources.DrapeauJaponais16x16
        Me.tsmiLangueJaponais.Name = "tsmiLangueJaponais"
        Me.tsmiLangueJaponais.Size = New System.Drawing.Size(125, 22)
        Me.tsmiLangueJaponais.Text = "Japonais"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(170, 6)
        '
        'tsmiOptions
        '
        Me.tsmiOptions.Image = My.Resources.Resources.Options16x16
        Me.tsmiOptions.Name = "tsmiOptions"
        Me.tsmiOptions.Size = New System.Drawing.Size(173, 22)
        Me.tsmiOptions.Text = "Options"
        '
        'tsmiFFM
        '
        Me.tsmiFFM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImporterDatabaseFFM, Me.tsmiImporterConcurrentFFM, Me.tsmiFFMSeparateur1, Me.tsmiExporterConcurrentFFM, Me.tsmiFFMSeparateur2, Me.tsmiCodeCategorieFFM})
        Me.tsmiFFM.Name = "tsmiFFM"
        Me.tsmiFFM.Size = New System.Drawing.Size(42, 20)
        Me.tsmiFFM.Text = "FFM"
        '
        'tsmiImporterDatabaseFFM
        '
        Me.tsmiImporterDatabaseFFM.Name = "tsmiImporterDatabaseFFM"
        Me.tsmiImporterDatabaseFFM.Size = New System.Drawing.Size(216, 22)
        Me.tsmiImporterDatabaseFFM.Text = "tsmiImporter databaseFFM"
        '
        'tsmiImporterConcurrentFFM
        '
        Me.tsmiImporterConcurrentFFM.Name = "tsmiImporterConcurrentFFM"
        Me.tsmiImporterConcurrentFFM.Size = New System.Drawing.Size(216, 22)
        Me.tsmiImporterConcurrentFFM.Text = "importer concur FFM"
        '
        'tsmiFFMSeparateur1
        '
        Me.tsmiFFMSeparateur1.Name = "tsmiFFMSeparateur1"
        Me.tsmiFFMSeparateur1.Size = New System.Drawing.Size(213, 6)
        '
        'tsmiExporterConcurrentFFM
        '
        Me.tsmiExporterConcurrentFFM.Name = "tsmiExporterConcurrentFFM"
        Me.tsmiExporterConcurrentFFM.Size = New System.Drawing.Size(216, 22)
        Me.tsmiExporterConcurrentFFM.Text = "exporter FFM"
        '
        'tsmiFFMSeparateur2
        '
        Me.tsmiFFMSeparateur2.Name = "tsmiFFMSeparateur2"
        Me.tsmiFFMSeparateur2.Size = New System.Drawing.Size(213, 6)
        '
        'tsmiCodeCategorieFFM
        '
        Me.tsmiCodeCategorieFFM.Name = "tsmiCodeCategorieFFM"
        Me.tsmiCodeCategorieFFM.Size = New System.Drawing.Size(216, 22)
        Me.tsmiCodeCategorieFFM.Text = "Modifier code categorie"
        '
        'tsmiModules
        '
        Me.tsmiModules.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCHEnduro, Me.tsmiCHRallye, Me.tsmiModuleSeparateur1, Me.tsmiModuleTriathlon, Me.tsmiModuleSeparateur2, Me.tsmiModuleCalculEcartResultat, Me.tsmiModuleSeparateur3, Me.tsmiModuleNiveauDecodeur, Me.tsmiModuleFourchetteDecodeur, Me.tsmiModuleCalculPourcentageResultat, Me.tsmiModuleSeparateur4, Me.tsmiSynchronisationHorloge, Me.tsmiModuleSeparateur5, Me.tsmiFenetreSystemesChronometrage, Me.tsmiExportXML})
        Me.tsmiModules.Name = "tsmiModules"
        Me.tsmiModules.Size = New System.Drawing.Size(65, 20)
        Me.tsmiModules.Text = "Modules"
        '
        'tsmiCHEnduro
        '
        Me.tsmiCHEnduro.Image = My.Resources.Resources.ApplicationTemps16x16
        Me.tsmiCHEnduro.Name = "tsmiCHEnduro"
        Me.tsmiCHEnduro.Size = New System.Drawing.Size(269, 22)
        Me.tsmiCHEnduro.Text = "CH enduro"
        '
        'tsmiCHRallye
        '
        Me.tsmiCHRallye.Image = My.Resources.Resources.ApplicationTemps16x16
        Me.tsmiCHRallye.Name = "tsmiCHRallye"
        Me.tsmiCHRallye.Size = New System.Drawing.Size(269, 22)
        Me.tsmiCHRallye.Text = "CH Rallye"
        '
        'tsmiModuleSeparateur1
        '
        Me.tsmiModuleSeparateur1.Name = "tsmiModuleSeparateur1"
        Me.tsmiModuleSeparateur1.Size = New System.Drawing.Size(266, 6)
        '
        'tsmiModuleTriathlon
        '
        Me.tsmiModuleTriathlon.Image = My.Resources.Resources.ApplicationTemps16x16
        Me.tsmiModuleTriathlon.Name = "tsmiModuleTriathlon"
        Me.tsmiModuleTriathlon.Size = New System.Drawing.Size(269, 22)
        Me.tsmiModuleTriathlon.Text = "triathlon"
        '
        'tsmiModuleSeparateur2
        '
        Me.tsmiModuleSeparateur2.Name = "tsmiModuleSeparateur2"
        Me.tsmiModuleSeparateur2.Size = New System.Drawing.Size(266, 6)
        '
        'tsmiModuleCalculEcartResultat
        '
        Me.tsmiModuleCalculEcartResultat.Image = My.Resources.Resources.Calculatrice16x16
        Me.tsmiModuleCalculEcartResultat.Name = "tsmiModuleCalculEcartResultat"
        Me.tsmiModuleCalculEcartResultat.Size = New System.Drawing.Size(269, 22)
        Me.tsmiModuleCalculEcartResultat.Text = "calcul manche"
        '
        'tsmiModuleSeparateur3
        '
        Me.tsmiModuleSeparateur3.Name = "tsmiModuleSeparateur3"
        Me.tsmiModuleSeparateur3.Size = New System.Drawing.Size(266, 6)
        '
        'tsmiModuleNiveauDecodeur
        '
        Me.tsmiModuleNiveauDecodeur.Image = My.Resources.Resources.NiveauDecodeur16x16
        Me.tsmiModuleNiveauDecodeur.Name = "tsmiModuleNiveauDecodeur"
        Me.tsmiModuleNiveauDecodeur.Size = New System.Drawing.Size(269, 22)
        Me.tsmiModuleNiveauDecodeur.Text = "niveau decodeur"
        '
        'tsmiModuleFourchetteDecodeur
        '
        Me.tsmiModuleFourchetteDecodeur.Image = My.Resources.Resources.NiveauDecodeur16x16
        Me.tsmiModuleFourchetteDecodeur.Name = "tsmiModuleFourchetteDecodeur"
        Me.tsmiModuleFourchetteDecodeur.Size = New System.Drawing.Size(269, 22)
        Me.tsmiModuleFourchetteDecodeur.Text = "fourchette"
        '
        'tsmiModuleCalculPourcentageResultat
        '
        Me.tsmiModuleCalculPourcentageResultat.Name = "tsmiModuleCalculPourcentageResultat"
        Me.tsmiModuleCalculPourcentageResultat.Size = New System.Drawing.Size(269, 22)
        Me.tsmiModuleCalculPourcentageResultat.Text = "calcul pourcent"
        Me.tsmiModuleCalculPourcentageResultat.Visible = False
        '
        'tsmiModuleSeparateur4
        '
        Me.tsmiModuleSeparateur4.Name = "tsmiModuleSeparateur4"
        Me.tsmiModuleSeparateur4.Size = New System.Drawing.Size(266, 6)
        '
        'tsmiSynchronisationHorloge
        '
        Me.tsmiSynchronisationHorloge.Image = My.Resources.Resources.Heure16x16
        Me.tsmiSynchronisationHorloge.Name = "tsmiSynchronisationHorloge"
        Me.tsmiSynchronisationHorloge.Size = New System.Drawing.Size(269, 22)
        Me.tsmiSynchronisationHorloge.Text = "Heure PC"
        Me.tsmiSynchronisationHorloge.Visible = False
        '
        'tsmiModuleSeparateur5
        '
        Me.tsmiModuleSeparateur5.Name = "tsmiModuleSeparateur5"
        Me.tsmiModuleSeparateur5.Size = New System.Drawing.Size(266, 6)
        Me.tsmiModuleSeparateur5.Visible = False
        '
        'tsmiFenetreSystemesChronometrage
        '
        Me.tsmiFenetreSystemesChronometrage.Name = "tsmiFenetreSystemesChronometrage"
        Me.tsmiFenetreSystemesChronometrage.Size = New System.Drawing.Size(269, 22)
        Me.tsmiFenetreSystemesChronometrage.Text = "tsmiFenetreSystemesChronometrage"
        '
        'tsmiExportXML
        '
        Me.tsmiExportXML.Name = "tsmiExportXML"
        Me.tsmiExportXML.Size = New System.Drawing.Size(269, 22)
        Me.tsmiExportXML.Text = "Export XML"
        '
        'ToolStripMenuItemAide
        '
        Me.ToolStripMenuItemAide.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAide, Me.ToolStripMenuItem30, Me.tsmiMiseAJourAutomatique, Me.tsmiMiseAJour, Me.ToolStripMenuItem20, Me.tsmiReparerElite, Me.ToolStripMenuItem19, Me.tsmiInformationElite})
        Me.ToolStripMenuItemAide.Name = "ToolStripMenuItemAide"
        Me.ToolStripMenuItemAide.Size = New System.Drawing.Size(24, 20)
        Me.ToolStripMenuItemAide.Text = "?"
        '
        'tsmiAide
        '
        Me.tsmiAide.Image = My.Resources.Resources.Aide16x16
        Me.tsmiAide.Name = "tsmiAide"
        Me.tsmiAide.Size = New System.Drawing.Size(157, 22)
        Me.tsmiAide.Text = "Aide sur Elite"
        '
        'ToolStripMenuItem30
        '
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Size = New System.Drawing.Size(154, 6)
        '
        'tsmiMiseAJourAutomatique
        '
        Me.tsmiMiseAJourAutomatique.CheckOnClick = True
        Me.tsmiMiseAJourAutomatique.Name = "tsmiMiseAJourAutomatique"
        Me.tsmiMiseAJourAutomatique.Size = New System.Drawing.Size(157, 22)
        Me.tsmiMiseAJourAutomatique.Text = "mise a jour"
        '
        'tsmiMiseAJour
        '
        Me.tsmiMiseAJour.Name = "tsmiMiseAJour"
        Me.tsmiMiseAJour.Size = New System.Drawing.Size(157, 22)
        Me.tsmiMiseAJour.Text = "recherche maj"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(154, 6)
        '
        'tsmiReparerElite
        '
        Me.tsmiReparerElite.Image = My.Resources.Resources.Reparer16x16
        Me.tsmiReparerElite.Name = "tsmiReparerElite"
        Me.tsmiReparerElite.Size = New System.Drawing.Size(157, 22)
        Me.tsmiReparerElite.Text = "Reparer"
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(154, 6)
        '
        'tsmiInformationElite
        '
        Me.tsmiInformationElite.Image = My.Resources.Resources.Information16x16
        Me.tsmiInformationElite.Name = "tsmiInformationElite"
        Me.tsmiInformationElite.Size = New System.Drawing.Size(157, 22)
        Me.tsmiInformationElite.Text = "A propos d'Elite"
        '
        'tsMenuIcone
        '
        Me.tsMenuIcone.BackColor = System.Drawing.Color.LightSlateGray
        Me.tsMenuIcone.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMenuIcone.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMenuIcone.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbDatabaseFiltre, Me.tsbConcurrentMasquer, Me.tsbSeparateur1, Me.tsbChronoCourseEnCours, Me.tsbSeparateur2, Me.tsbChronoDrapeauVert, Me.tsbChronoDrapeauJaune, Me.tsbChronoDrapeauRouge, Me.tsbChronoDrapeauDamier, Me.tsbChronoStop, Me.tsbSeparateur3, Me.tsbChronoDefilementPassage, Me.tsbChronoAfficherIntermediaire, Me.tsbSeparateur4, Me.tsbImprimer, Me.tsbImprimerClassementRapide, Me.tsbSeparateur5, Me.tsbTVAfficherResultat, Me.tsbTVBloquerAffichage, Me.tsbTVAfficherMessage, Me.tsbSeparateur6, Me.tsbImporter, Me.tsbExporter, Me.tsbEcrireResultatJaldaren, Me.tsbBroadcast, Me.tsbBroadcastPassage, Me.tsbLynxCamera, Me.tsbPat, Me.ToolStripButton1})
        Me.tsMenuIcone.Location = New System.Drawing.Point(0, 24)
        Me.tsMenuIcone.Name = "tsMenuIcone"
        Me.tsMenuIcone.Size = New System.Drawing.Size(1020, 25)
        Me.tsMenuIcone.TabIndex = 14
        Me.tsMenuIcone.Text = "ToolStrip1"
        '
        'tsbDatabaseFiltre
        '
        Me.tsbDatabaseFiltre.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDatabaseFiltre.Image = My.Resources.Resources.Filtre24x24
        Me.tsbDatabaseFiltre.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDatabaseFiltre.Name = "tsbDatabaseFiltre"
        Me.tsbDatabaseFiltre.Size = New System.Drawing.Size(28, 28)
        Me.tsbDatabaseFiltre.Text = "ToolStripButton2"
        Me.tsbDatabaseFiltre.Visible = False
        '
        'tsbConcurrentMasquer
        '
        Me.tsbConcurrentMasquer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbConcurrentMasquer.Image = My.Resources.Resources.ConcurrentMasquer24x24
        Me.tsbConcurrentMasquer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbConcurrentMasquer.Name = "tsbConcurrentMasquer"
        Me.tsbConcurrentMasquer.Size = New System.Drawing.Size(28, 28)
        Me.tsbConcurrentMasquer.Text = "ToolStripButton2"
        Me.tsbConcurrentMasquer.Visible = False
        '
        'tsbSeparateur1
        '
        Me.tsbSeparateur1.Name = "tsbSeparateur1"
        Me.tsbSeparateur1.Size = New System.Drawing.Size(6, 31)
        Me.tsbSeparateur1.Visible = False
        '
        'tsbChronoCourseEnCours
        '
        Me.tsbChronoCourseEnCours.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbChronoCourseEnCours.Image = My.Resources.Resources.CourseEnCours24x24
        Me.tsbChronoCourseEnCours.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbChronoCourseEnCours.Name = "tsbChronoCourseEnCours"
        Me.tsbChronoCourseEnCours.Size = New System.Drawing.Size(28, 28)
        Me.tsbChronoCourseEnCours.Text = "ToolStripButton1"
        Me.tsbChronoCourseEnCours.Visible = False
        '
        'tsbSeparateur2
        '
        Me.tsbSeparateur2.Name = "tsbSeparateur2"
        Me.tsbSeparateur2.Size = New System.Drawing.Size(6, 31)
        Me.tsbSeparateur2.Visible = False
        '
        'tsbChronoDrapeauVert
        '
        Me.tsbChronoDrapeauVert.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbChronoDrapeauVert.Image = My.Resources.Resources.DrapeauVert24x24
        Me.tsbChronoDrapeauVert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbChronoDrapeauVert.Name = "tsbChronoDrapeauVert"
        Me.tsbChronoDrapeauVert.Size = New System.Drawing.Size(28, 28)
        Me.tsbChronoDrapeauVert.Text = "ToolStripButton2"
        Me.tsbChronoDrapeauVert.Visible = False
        '
        'tsbChronoDrapeauJaune
        '
        Me.tsbChronoDrapeauJaune.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbChronoDrapeauJaune.Image = My.Resources.Resources.DrapeauJaune24x24
        Me.tsbChronoDrapeauJaune.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbChronoDrapeauJaune.Name = "tsbChronoDrapeauJaune"
        Me.tsbChronoDrapeauJaune.Size = New System.Drawing.Size(28, 28)
        Me.tsbChronoDrapeauJaune.Text = "ToolStripButton2"
        Me.tsbChronoDrapeauJaune.Visible = False
        '
        'tsbChronoDrapeauRouge
        '
        Me.tsbChronoDrapeauRouge.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbChronoDrapeauRouge.Image = My.Resources.Resources.DrapeauRouge24x24
        Me.tsbChronoDrapeauRouge.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbChronoDrapeauRouge.Name = "tsbChronoDrapeauRouge"
        Me.tsbChronoDrapeauRouge.Size = New System.Drawing.Size(28, 28)
        Me.tsbChronoDrapeauRouge.Text = "ToolStripButton2"
        Me.tsbChronoDrapeauRouge.Visible = False
        '
        'tsbChronoDrapeauDamier
        '
        Me.tsbChronoDrapeauDamier.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbChronoDrapeauDamier.Image = My.Resources.Resources.DrapeauDamier24x24
        Me.tsbChronoDrapeauDamier.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbChronoDrapeauDamier.Name = "tsbChronoDrapeauDamier"
        Me.tsbChronoDrapeauDamier.Size = New System.Drawing.Size(28, 28)
        Me.tsbChronoDrapeauDamier.Text = "ToolStripButton2"
        Me.tsbChronoDrapeauDamier.Visible = False
        '
        'tsbChronoStop
        '
        Me.tsbChronoStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbChronoStop.Image = My.Resources.Resources.DrapeauStop24x24
        Me.tsbChronoStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbChronoStop.Name = "tsbChronoStop"
        Me.tsbChronoStop.Size = New System.Drawing.Size(28, 28)
        Me.tsbChronoStop.Text = "ToolStripButton2"
        Me.tsbChronoStop.Visible = False
        '
        'tsbSeparateur3
        '
        Me.tsbSeparateur3.Name = "tsbSeparateur3"
        Me.tsbSeparateur3.Size = New System.Drawing.Size(6, 31)
        Me.tsbSeparateur3.Visible = False
        '
        'tsbChronoDefilementPassage
        '
        Me.tsbChronoDefilementPassage.BackColor = System.Drawing.Color.LightSlateGray
        Me.tsbChronoDefilementPassage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbChronoDefilementPassage.Image = My.Resources.Resources.DefilementAutoriser24x24
        Me.tsbChronoDefilementPassage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbChronoDefilementPassage.Name = "tsbChronoDefilementPassage"
        Me.tsbChronoDefilementPassage.Size = New System.Drawing.Size(28, 28)
        Me.tsbChronoDefilementPassage.Text = "ToolStripButton2"
        Me.tsbChronoDefilementPassage.Visible = False
        '
        'tsbChronoAfficherIntermediaire
        '
        Me.tsbChronoAfficherIntermediaire.BackColor = System.Drawing.Color.LightSlateGray
        Me.tsbChronoAfficherIntermediaire.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbChronoAfficherIntermediaire.Image = My.Resources.Resources.PassageIntermediaire24x24
        Me.tsbChronoAfficherIntermediaire.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbChronoAfficherIntermediaire.Name = "tsbChronoAfficherIntermediaire"
        Me.tsbChronoAfficherIntermediaire.Size = New System.Drawing.Size(28, 28)
        Me.tsbChronoAfficherIntermediaire.Text = "ToolStripButton1"
        Me.tsbChronoAfficherIntermediaire.Visible = False
        '
        'tsbSeparateur4
        '
        Me.tsbSeparateur4.Name = "tsbSeparateur4"
        Me.tsbSeparateur4.Size = New System.Drawing.Size(6, 31)
        Me.tsbSeparateur4.Visible = False
        '
        'tsbImprimer
        '
        Me.tsbImprimer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbImprimer.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImprimerClassement, Me.tsmiImprimerSeparateur1, Me.tsmiImprimerGrilleDepart, Me.tsmiImprimerSeparateur2, Me.tsmiImprimerPassageConcurrent, Me.tsmiImprimerLapChart, Me.tsmiImprimerSeparateur3, Me.tsmiImprimerHistorique, Me.tsmiImprimerTeteCourse})
        Me.tsbImprimer.Image = My.Resources.Resources.Imprimante24x24
        Me.tsbImprimer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbImprimer.Name = "tsbImprimer"
        Me.tsbImprimer.Size = New System.Drawing.Size(37, 28)
        Me.tsbImprimer.Text = "ToolStripDropDownButton1"
        Me.tsbImprimer.Visible = False
        '
        'tsmiImprimerClassement
        '
        Me.tsmiImprimerClassement.Name = "tsmiImprimerClassement"
        Me.tsmiImprimerClassement.Size = New System.Drawing.Size(185, 22)
        Me.tsmiImprimerClassement.Text = "imprimer classement"
        '
        'tsmiImprimerSeparateur1
        '
        Me.tsmiImprimerSeparateur1.Name = "tsmiImprimerSeparateur1"
        Me.tsmiImprimerSeparateur1.Size = New System.Drawing.Size(182, 6)
        '
        'tsmiImprimerGrilleDepart
        '
        Me.tsmiImprimerGrilleDepart.Name = "tsmiImprimerGrilleDepart"
        Me.tsmiImprimerGrilleDepart.Size = New System.Drawing.Size(185, 22)
        Me.tsmiImprimerGrilleDepart.Text = "Imprimer grille"
        '
        'tsmiImprimerSeparateur2
        '
        Me.tsmiImprimerSeparateur2.Name = "tsmiImprimerSeparateur2"
        Me.tsmiImprimerSeparateur2.Size = New System.Drawing.Size(182, 6)
        '
        'tsmiImprimerPassageConcurrent
        '
        Me.tsmiImprimerPassageConcurrent.Name = "tsmiImprimerPassageConcurrent"
        Me.tsmiImprimerPassageConcurrent.Size = New System.Drawing.Size(185, 22)
        Me.tsmiImprimerPassageConcurrent.Text = "imprimer passage"
        '
        'tsmiImprimerLapChart
        '
        Me.tsmiImprimerLapChart.Name = "tsmiImprimerLapChart"
        Me.tsmiImprimerLapChart.Size = New System.Drawing.Size(185, 22)
        Me.tsmiImprimerLapChart.Text = "imprimer lap chart"
        '
        'tsmiImprimerSeparateur3
        '
        Me.tsmiImprimerSeparateur3.Name = "tsmiImprimerSeparateur3"
        Me.tsmiImprimerSeparateur3.Size = New System.Drawing.Size(182, 6)
        '
        'tsmiImprimerHistorique
        '
        Me.tsmiImprimerHistorique.Name = "tsmiImprimerHistorique"
        Me.tsmiImprimerHistorique.Size = New System.Drawing.Size(185, 22)
        Me.tsmiImprimerHistorique.Text = "imprimer historique"
        '
        'tsmiImprimerTeteCourse
        '
        Me.tsmiImprimerTeteCourse.Name = "tsmiImprimerTeteCourse"
        Me.tsmiImprimerTeteCourse.Size = New System.Drawing.Size(185, 22)
        Me.tsmiImprimerTeteCourse.Text = "imprimer tete course"
        '
        'tsbImprimerClassementRapide
        '
        Me.tsbImprimerClassementRapide.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbImprimerClassementRapide.Image = My.Resources.Resources.ImprimanteOk24x24
        Me.tsbImprimerClassementRapide.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbImprimerClassementRapide.Name = "tsbImprimerClassementRapide"
        Me.tsbImprimerClassementRapide.Size = New System.Drawing.Size(28, 28)
        Me.tsbImprimerClassementRapide.Text = "ToolStripButton2"
        Me.tsbImprimerClassementRapide.Visible = False
        '
        'tsbSeparateur5
        '
        Me.tsbSeparateur5.Name = "tsbSeparateur5"
        Me.tsbSeparateur5.Size = New System.Drawing.Size(6, 31)
        Me.tsbSeparateur5.Visible = False
        '
        'tsbTVAfficherResultat
        '
        Me.tsbTVAfficherResultat.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTVAfficherResultat.Image = My.Resources.Resources.TV24x24
        Me.tsbTVAfficherResultat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTVAfficherResultat.Name = "tsbTVAfficherResultat"
        Me.tsbTVAfficherResultat.Size = New System.Drawing.Size(28, 28)
        Me.tsbTVAfficherResultat.Text = "ToolStripButton1"
        Me.tsbTVAfficherResultat.Visible = False
        '
        'tsbTVBloquerAffichage
        '
        Me.tsbTVBloquerAffichage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTVBloquerAffichage.Image = My.Resources.Resources.TvOuvert24x24
        Me.tsbTVBloquerAffichage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTVBloquerAffichage.Name = "tsbTVBloquerAffichage"
        Me.tsbTVBloquerAffichage.Size = New System.Drawing.Size(28, 28)
        Me.tsbTVBloquerAffichage.Text = "ToolStripButton2"
        Me.tsbTVBloquerAffichage.Visible = False
        '
        'tsbTVAfficherMessage
        '
        Me.tsbTVAfficherMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTVAfficherMessage.Image = My.Resources.Resources.Message24x24
        Me.tsbTVAfficherMessage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTVAfficherMessage.Name = "tsbTVAfficherMessage"
        Me.tsbTVAfficherMessage.Size = New System.Drawing.Size(28, 28)
        Me.tsbTVAfficherMessage.Text = "ToolStripButton2"
        Me.tsbTVAfficherMessage.Visible = False
        '
        'tsbSeparateur6
        '
        Me.tsbSeparateur6.Name = "tsbSeparateur6"
        Me.tsbSeparateur6.Size = New System.Drawing.Size(6, 31)
        Me.tsbSeparateur6.Visible = False
        '
        'tsbImporter
        '
        Me.tsbImporter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbImporter.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImporterConcurrentFichier, Me.tsmiImporterSeparateur1, Me.tsmiImporterCourseReseau, Me.tsmiImporterSeparateur2, Me.tsmiImporterPassageCarteSD})
        Me.tsbImporter.Image = My.Resources.Resources.Import24x24
        Me.tsbImporter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbImporter.Name = "tsbImporter"
        Me.tsbImporter.Size = New System.Drawing.Size(37, 28)
        Me.tsbImporter.Text = "ToolStripDropDownButton1"
        Me.tsbImporter.Visible = False
        '
        'tsmiImporterConcurrentFichier
        '
        Me.tsmiImporterConcurrentFichier.Name = "tsmiImporterConcurrentFichier"
        Me.tsmiImporterConcurrentFichier.Size = New System.Drawing.Size(164, 22)
        Me.tsmiImporterConcurrentFichier.Text = "Importer concurr"
        '
        'tsmiImporterSeparateur1
        '
        Me.tsmiImporterSeparateur1.Name = "tsmiImporterSeparateur1"
        Me.tsmiImporterSeparateur1.Size = New System.Drawing.Size(161, 6)
        '
        'tsmiImporterCourseReseau
        '
        Me.tsmiImporterCourseReseau.Name = "tsmiImporterCourseReseau"
        Me.tsmiImporterCourseReseau.Size = New System.Drawing.Size(164, 22)
        Me.tsmiImporterCourseReseau.Text = "import course"
        '
        'tsmiImporterSeparateur2
        '
        Me.tsmiImporterSeparateur2.Name = "tsmiImporterSeparateur2"
        Me.tsmiImporterSeparateur2.Size = New System.Drawing.Size(161, 6)
        '
        'tsmiImporterPassageCarteSD
        '
        Me.tsmiImporterPassageCarteSD.Name = "tsmiImporterPassageCarteSD"
        Me.tsmiImporterPassageCarteSD.Size = New System.Drawing.Size(164, 22)
        Me.tsmiImporterPassageCarteSD.Text = "carte SD"
        '
        'tsbExporter
        '
        Me.tsbExporter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbExporter.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiExporterConcurrentFichier, Me.tsmiExporterSeparateur1, Me.tsmiExporterCourseFichier, Me.tsmiExporterCourseFichierFTP, Me.tsmiExporterSeparateur2, Me.tsmiExporterPassageFichier})
        Me.tsbExporter.Image = My.Resources.Resources.Export24x24
        Me.tsbExporter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExporter.Name = "tsbExporter"
        Me.tsbExporter.Size = New System.Drawing.Size(37, 28)
        Me.tsbExporter.Text = "ToolStripDropDownButton1"
        Me.tsbExporter.Visible = False
        '
        'tsmiExporterConcurrentFichier
        '
        Me.tsmiExporterConcurrentFichier.Name = "tsmiExporterConcurrentFichier"
        Me.tsmiExporterConcurrentFichier.Size = New System.Drawing.Size(169, 22)
        Me.tsmiExporterConcurrentFichier.Text = "exporter concur"
        '
        'tsmiExporterSeparateur1
        '
        Me.tsmiExporterSeparateur1.Name = "tsmiExporterSeparateur1"
        Me.tsmiExporterSeparateur1.Size = New System.Drawing.Size(166, 6)
        '
        'tsmiExporterCourseFichier
        '
        Me.tsmiExporterCourseFichier.Name = "tsmiExporterCourseFichier"
        Me.tsmiExporterCourseFichier.Size = New System.Drawing.Size(169, 22)
        Me.tsmiExporterCourseFichier.Text = "exporter course"
        '
        'tsmiExporterCourseFichierFTP
        '
        Me.tsmiExporterCourseFichierFTP.Name = "tsmiExporterCourseFichierFTP"
        Me.tsmiExporterCourseFichierFTP.Size = New System.Drawing.Size(169, 22)
        Me.tsmiExporterCourseFichierFTP.Text = "exporter couse ftp"
        '
        'tsmiExporterSeparateur2
        '
        Me.tsmiExporterSeparateur2.Name = "tsmiExporterSeparateur2"
        Me.tsmiExporterSeparateur2.Size = New System.Drawing.Size(166, 6)
        '
        'tsmiExporterPassageFichier
        '
        Me.tsmiExporterPassageFichier.Name = "tsmiExporterPassageFichier"
        Me.tsmiExporterPassageFichier.Size = New System.Drawing.Size(169, 22)
        Me.tsmiExporterPassageFichier.Text = "exporter passage"
        '
        'tsbEcrireResultatJaldaren
        '
        Me.tsbEcrireResultatJaldaren.BackColor = System.Drawing.Color.LightSlateGray
        Me.tsbEcrireResultatJaldaren.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEcrireResultatJaldaren.Image = My.Resources.Resources.Enregistrer24x24
        Me.tsbEcrireResultatJaldaren.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEcrireResultatJaldaren.Name = "tsbEcrireResultatJaldaren"
        Me.tsbEcrireResultatJaldaren.Size = New System.Drawing.Size(28, 28)
        Me.tsbEcrireResultatJaldaren.Text = "Ecrire résultat Jaldaren"
        Me.tsbEcrireResultatJaldaren.Visible = False
        '
        'tsbBroadcast
        '
        Me.tsbBroadcast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbBroadcast.Image = My.Resources.Resources.Broadcast24x24
        Me.tsbBroadcast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBroadcast.Name = "tsbBroadcast"
        Me.tsbBroadcast.Size = New System.Drawing.Size(28, 28)
        Me.tsbBroadcast.Text = "ToolStripButton2"
        Me.tsbBroadcast.Visible = False
        '
        'tsbBroadcastPassage
        '
        Me.tsbBroadcastPassage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbBroadcastPassage.Image = My.Resources.Resources.BroadcastPassage24x24
        Me.tsbBroadcastPassage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBroadcastPassage.Name = "tsbBroadcastPassage"
        Me.tsbBroadcastPassage.Size = New System.Drawing.Size(28, 28)
        Me.tsbBroadcastPassage.Text = "ToolStripButton2"
        Me.tsbBroadcastPassage.Visible = False
        '
        'tsbLynxCamera
        '
        Me.tsbLynxCamera.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbLynxCamera.Image = My.Resources.Resources.Camera24x24
        Me.tsbLynxCamera.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLynxCamera.Name = "tsbLynxCamera"
        Me.tsbLynxCamera.Size = New System.Drawing.Size(28, 28)
        Me.tsbLynxCamera.Text = "Lynx Camera"
        Me.tsbLynxCamera.Visible = False
        '
        'tsbPat
        '
        Me.tsbPat.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPat.Image = My.Resources.Resources.PAT
        Me.tsbPat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPat.Name = "tsbPat"
        Me.tsbPat.Size = New System.Drawing.Size(28, 28)
        Me.tsbPat.Text = "PAT export"
        Me.tsbPat.Visible = False
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        Me.ToolStripButton1.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslChronometre, Me.tsslBruit1, Me.tsslBruit2, Me.tsslBruit3, Me.tsslBruit4, Me.tsslBruit5, Me.tsslBruit6, Me.tsslBruit7, Me.tsslBruit8, Me.tsslBruit9, Me.tsslPanneau, Me.tsslClientsConnectes, Me.tsslClientsConnectesValeur, Me.tsslLynxCamera, Me.tsslCourseFTP, Me.tspbCourseFTP, Me.tsslLiveInternet, Me.tspbLiveInternet, Me.tsslLiveInternetEnduro, Me.tspbLiveInternetEnduro})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 585)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.ShowItemToolTips = True
        Me.StatusStrip1.Size = New System.Drawing.Size(1020, 24)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 16
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsslChronometre
        '
        Me.tsslChronometre.Name = "tsslChronometre"
        Me.tsslChronometre.Size = New System.Drawing.Size(95, 20)
        Me.tsslChronometre.Text = "tsslChronometre"
        Me.tsslChronometre.Visible = False
        '
        'tsslBruit1
        '
        Me.tsslBruit1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslBruit1.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.tsslBruit1.Name = "tsslBruit1"
        Me.tsslBruit1.Size = New System.Drawing.Size(34, 20)
        Me.tsslBruit1.Text = "0 - 0"
        Me.tsslBruit1.Visible = False
        '
        'tsslBruit2
        '
        Me.tsslBruit2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslBruit2.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.tsslBruit2.Name = "tsslBruit2"
        Me.tsslBruit2.Size = New System.Drawing.Size(34, 20)
        Me.tsslBruit2.Text = "0 - 0"
        Me.tsslBruit2.Visible = False
        '
        'tsslBruit3
        '
        Me.tsslBruit3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslBruit3.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.tsslBruit3.Name = "tsslBruit3"
        Me.tsslBruit3.Size = New System.Drawing.Size(34, 20)
        Me.tsslBruit3.Text = "0 - 0"
        Me.tsslBruit3.Visible = False
        '
        'tsslBruit4
        '
        Me.tsslBruit4.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslBruit4.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.tsslBruit4.Name = "tsslBruit4"
        Me.tsslBruit4.Size = New System.Drawing.Size(34, 20)
        Me.tsslBruit4.Text = "0 - 0"
        Me.tsslBruit4.Visible = False
        '
        'tsslBruit5
        '
        Me.tsslBruit5.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslBruit5.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.tsslBruit5.Name = "tsslBruit5"
        Me.tsslBruit5.Size = New System.Drawing.Size(34, 20)
        Me.tsslBruit5.Text = "0 - 0"
        Me.tsslBruit5.Visible = False
        '
        'tsslBruit6
        '
        Me.tsslBruit6.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslBruit6.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.tsslBruit6.Name = "tsslBruit6"
        Me.tsslBruit6.Size = New System.Drawing.Size(34, 20)
        Me.tsslBruit6.Text = "0 - 0"
        Me.tsslBruit6.Visible = False
        '
        'tsslBruit7
        '
        Me.tsslBruit7.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslBruit7.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.tsslBruit7.Name = "tsslBruit7"
        Me.tsslBruit7.Size = New System.Drawing.Size(34, 20)
        Me.tsslBruit7.Text = "0 - 0"
        Me.tsslBruit7.Visible = False
        '
        'tsslBruit8
        '
        Me.tsslBruit8.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslBruit8.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.tsslBruit8.Name = "tsslBruit8"
        Me.tsslBruit8.Size = New System.Drawing.Size(34, 20)
        Me.tsslBruit8.Text = "0 - 0"
        Me.tsslBruit8.Visible = False
        '
        'tsslBruit9
        '
        Me.tsslBruit9.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslBruit9.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.tsslBruit9.Name = "tsslBruit9"
        Me.tsslBruit9.Size = New System.Drawing.Size(34, 20)
        Me.tsslBruit9.Text = "0 - 0"
        Me.tsslBruit9.Visible = False
        '
        'tsslPanneau
        '
        Me.tsslPanneau.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslPanneau.Name = "tsslPanneau"
        Me.tsslPanneau.Size = New System.Drawing.Size(74, 20)
        Me.tsslPanneau.Text = "tsslPanneau"
        Me.tsslPanneau.Visible = False
        '
        'tsslClientsConnectes
        '
        Me.tsslClientsConnectes.Name = "tsslClientsConnectes"
        Me.tsslClientsConnectes.Size = New System.Drawing.Size(116, 19)
        Me.tsslClientsConnectes.Text = "tsslClientsConnectes"
        '
        'tsslClientsConnectesValeur
        '
        Me.tsslClientsConnectesValeur.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslClientsConnectesValeur.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.tsslClientsConnectesValeur.Name = "tsslClientsConnectesValeur"
        Me.tsslClientsConnectesValeur.Size = New System.Drawing.Size(17, 19)
        Me.tsslClientsConnectesValeur.Text = "0"
        '
        'tsslLynxCamera
        '
        Me.tsslLynxCamera.Name = "tsslLynxCamera"
        Me.tsslLynxCamera.Size = New System.Drawing.Size(74, 20)
        Me.tsslLynxCamera.Text = "Lynx Camera"
        Me.tsslLynxCamera.Visible = False
        '
        'tsslCourseFTP
        '
        Me.tsslCourseFTP.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.tsslCourseFTP.Name = "tsslCourseFTP"
        Me.tsslCourseFTP.Size = New System.Drawing.Size(22, 20)
        Me.tsslCourseFTP.Text = "ftp"
        Me.tsslCourseFTP.Visible = False
        '
        'tspbCourseFTP
        '
        Me.tspbCourseFTP.Margin = New System.Windows.Forms.Padding(1, 3, 20, 3)
        Me.tspbCourseFTP.Name = "tspbCourseFTP"
        Me.tspbCourseFTP.Size = New System.Drawing.Size(150, 19)
        Me.tspbCourseFTP.Visible = False
        '
        'tsslLiveInternet
        '
        Me.tsslLiveInternet.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.tsslLiveInternet.Name = "tsslLiveInternet"
        Me.tsslLiveInternet.Size = New System.Drawing.Size(22, 20)
        Me.tsslLiveInternet.Text = "ftp"
        Me.tsslLiveInternet.Visible = False
        '
        'tspbLiveInternet
        '
        Me.tspbLiveInternet.Margin = New System.Windows.Forms.Padding(1, 3, 20, 3)
        Me.tspbLiveInternet.Name = "tspbLiveInternet"
        Me.tspbLiveInternet.Size = New System.Drawing.Size(150, 19)
        Me.tspbLiveInternet.Visible = False
        '
        'tsslLiveInternetEnduro
        '
        Me.tsslLiveInternetEnduro.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.tsslLiveInternetEnduro.Name = "tsslLiveInternetEnduro"
        Me.tsslLiveInternetEnduro.Size = New System.Drawing.Size(22, 20)
        Me.tsslLiveInternetEnduro.Text = "ftp"
        Me.tsslLiveInternetEnduro.Visible = False
        '
        'tspbLiveInternetEnduro
        '
        Me.tspbLiveInternetEnduro.Margin = New System.Windows.Forms.Padding(1, 3, 20, 3)
        Me.tspbLiveInternetEnduro.Name = "tspbLiveInternetEnduro"
        Me.tspbLiveInternetEnduro.Size = New System.Drawing.Size(150, 19)
        Me.tspbLiveInternetEnduro.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.LightSlateGray
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 49)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Panel1MinSize = 20
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.LightSlateGray
        Me.SplitContainer1.Panel2MinSize = 20
        Me.SplitContainer1.Size = New System.Drawing.Size(1020, 536)
        Me.SplitContainer1.SplitterDistance = 290
        Me.SplitContainer1.SplitterWidth = 6
        Me.SplitContainer1.TabIndex = 22
        '
        'cmsGestion
        '
        Me.cmsGestion.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiGestionDossier, Me.tsmiGestionCourse, Me.tsmiGestionFusion, Me.tsmiGestionCopieConcurrent})
        Me.cmsGestion.Name = "cmsGestion"
        Me.cmsGestion.Size = New System.Drawing.Size(177, 92)
        '
        'tsmiGestionDossier
        '
        Me.tsmiGestionDossier.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiGestionDossierCreer, Me.tsmiGestionDossierSeparateur1, Me.tsmiGestionDossierModifier, Me.tsmiGestionDossierSupprimer, Me.tsmiGestionDossierSeparateur2, Me.tsmiGestionDossierCopierConcurrents})
        Me.tsmiGestionDossier.Image = My.Resources.Resources.Dossier16x16
        Me.tsmiGestionDossier.Name = "tsmiGestionDossier"
        Me.tsmiGestionDossier.Size = New System.Drawing.Size(176, 22)
        Me.tsmiGestionDossier.Text = "Groupe"
        '
        'tsmiGestionDossierCreer
        '
        Me.tsmiGestionDossierCreer.Image = My.Resources.Resources.DossierCreer16x16
        Me.tsmiGestionDossierCreer.Name = "tsmiGestionDossierCreer"
        Me.tsmiGestionDossierCreer.Size = New System.Drawing.Size(168, 22)
        Me.tsmiGestionDossierCreer.Text = "Créer"
        '
        'tsmiGestionDossierSeparateur1
        '
        Me.tsmiGestionDossierSeparateur1.Name = "tsmiGestionDossierSeparateur1"
        Me.tsmiGestionDossierSeparateur1.Size = New System.Drawing.Size(165, 6)
        '
        'tsmiGestionDossierModifier
        '
        Me.tsmiGestionDossierModifier.Image = My.Resources.Resources.DossierModifier16x16
        Me.tsmiGestionDossierModifier.Name = "tsmiGestionDossierModifier"
        Me.tsmiGestionDossierModifier.Size = New System.Drawing.Size(168, 22)
        Me.tsmiGestionDossierModifier.Text = "Mod"
        '
        'tsmiGestionDossierSupprimer
        '
        Me.tsmiGestionDossierSupprimer.Image = My.Resources.Resources.DossierSupprimer16x16
        Me.tsmiGestionDossierSupprimer.Name = "tsmiGestionDossierSupprimer"
        Me.tsmiGestionDossierSupprimer.Size = New System.Drawing.Size(168, 22)
        Me.tsmiGestionDossierSupprimer.Text = "Supprimer"
        '
        'tsmiGestionDossierSeparateur2
        '
        Me.tsmiGestionDossierSeparateur2.Name = "tsmiGestionDossierSeparateur2"
        Me.tsmiGestionDossierSeparateur2.Size = New System.Drawing.Size(165, 6)
        '
        'tsmiGestionDossierCopierConcurrents
        '
        Me.tsmiGestionDossierCopierConcurrents.Image = My.Resources.Resources.Copier16x16
        Me.tsmiGestionDossierCopierConcurrents.Name = "tsmiGestionDossierCopierConcurrents"
        Me.tsmiGestionDossierCopierConcurrents.Size = New System.Drawing.Size(168, 22)
        Me.tsmiGestionDossierCopierConcurrents.Text = "copier concurrent"
        '
        'tsmiGestionCourse
        '
        Me.tsmiGestionCourse.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiGestionCourseCreer, Me.ToolStripMenuItem9, Me.tsmiGestionCourseModifier, Me.tsmiGestionCourseSupprimer, Me.ToolStripMenuItem28, Me.tsmiGestionCourseCopier, Me.tsmiGestionCoursePassageCopier})
        Me.tsmiGestionCourse.Image = My.Resources.Resources.Course16x16
        Me.tsmiGestionCourse.Name = "tsmiGestionCourse"
        Me.tsmiGestionCourse.Size = New System.Drawing.Size(176, 22)
        Me.tsmiGestionCourse.Text = "Course"
        '
        'tsmiGestionCourseCreer
        '
        Me.tsmiGestionCourseCreer.Image = My.Resources.Resources.CourseCreer16x16
        Me.tsmiGestionCourseCreer.Name = "tsmiGestionCourseCreer"
        Me.tsmiGestionCourseCreer.Size = New System.Drawing.Size(139, 22)
        Me.tsmiGestionCourseCreer.Text = "Créer"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(136, 6)
        '
        'tsmiGestionCourseModifier
        '
        Me.tsmiGestionCourseModifier.Image = My.Resources.Resources.CourseModifier16x16
        Me.tsmiGestionCourseModifier.Name = "tsmiGestionCourseModifier"
        Me.tsmiGestionCourseModifier.Size = New System.Drawing.Size(139, 22)
        Me.tsmiGestionCourseModifier.Text = "Modifier"
        '
        'tsmiGestionCourseSupprimer
        '
        Me.tsmiGestionCourseSupprimer.Image = My.Resources.Resources.CourseSupprimer16x16
        Me.tsmiGestionCourseSupprimer.Name = "tsmiGestionCourseSupprimer"
        Me.tsmiGestionCourseSupprimer.Size = New System.Drawing.Size(139, 22)
        Me.tsmiGestionCourseSupprimer.Text = "Supprimer"
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(136, 6)
        '
        'tsmiGestionCourseCopier
        '
        Me.tsmiGestionCourseCopier.Image = My.Resources.Resources.Copier16x16
        Me.tsmiGestionCourseCopier.Name = "tsmiGestionCourseCopier"
        Me.tsmiGestionCourseCopier.Size = New System.Drawing.Size(139, 22)
        Me.tsmiGestionCourseCopier.Text = "copier"
        '
        'tsmiGestionCoursePassageCopier
        '
        Me.tsmiGestionCoursePassageCopier.Image = My.Resources.Resources.Copier16x16
        Me.tsmiGestionCoursePassageCopier.Name = "tsmiGestionCoursePassageCopier"
        Me.tsmiGestionCoursePassageCopier.Size = New System.Drawing.Size(139, 22)
        Me.tsmiGestionCoursePassageCopier.Text = "copier passa"
        '
        'tsmiGestionFusion
        '
        Me.tsmiGestionFusion.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiGestionFusionCreer, Me.ToolStripMenuItem7, Me.tsmiGestionFusionRecalculer, Me.ToolStripMenuItem8, Me.tsmiGestionFusionModifier, Me.tsmiGestionFusionSupprimer, Me.ToolStripMenuItem17, Me.tsmiGestionFusionAttribuerPoints})
        Me.tsmiGestionFusion.Image = My.Resources.Resources.Fusion16x16
        Me.tsmiGestionFusion.Name = "tsmiGestionFusion"
        Me.tsmiGestionFusion.Size = New System.Drawing.Size(176, 22)
        Me.tsmiGestionFusion.Text = "Fusion"
        '
        'tsmiGestionFusionCreer
        '
        Me.tsmiGestionFusionCreer.Image = My.Resources.Resources.FusionCreer16x16
        Me.tsmiGestionFusionCreer.Name = "tsmiGestionFusionCreer"
        Me.tsmiGestionFusionCreer.Size = New System.Drawing.Size(200, 22)
        Me.tsmiGestionFusionCreer.Text = "Créer"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(197, 6)
        '
        'tsmiGestionFusionRecalculer
        '
        Me.tsmiGestionFusionRecalculer.Image = My.Resources.Resources.Rafraichir16x16
        Me.tsmiGestionFusionRecalculer.Name = "tsmiGestionFusionRecalculer"
        Me.tsmiGestionFusionRecalculer.Size = New System.Drawing.Size(200, 22)
        Me.tsmiGestionFusionRecalculer.Text = "Recalculer"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(197, 6)
        '
        'tsmiGestionFusionModifier
        '
        Me.tsmiGestionFusionModifier.Image = My.Resources.Resources.FusionModifier16x16
        Me.tsmiGestionFusionModifier.Name = "tsmiGestionFusionModifier"
        Me.tsmiGestionFusionModifier.Size = New System.Drawing.Size(200, 22)
        Me.tsmiGestionFusionModifier.Text = "Modifier"
        '
        'tsmiGestionFusionSupprimer
        '
        Me.tsmiGestionFusionSupprimer.Image = My.Resources.Resources.FusionSupprimer16x16
        Me.tsmiGestionFusionSupprimer.Name = "tsmiGestionFusionSupprimer"
        Me.tsmiGestionFusionSupprimer.Size = New System.Drawing.Size(200, 22)
        Me.tsmiGestionFusionSupprimer.Text = "Supprimer"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(197, 6)
        '
        'tsmiGestionFusionAttribuerPoints
        '
        Me.tsmiGestionFusionAttribuerPoints.Image = My.Resources.Resources.TablePointsModifier16x16
        Me.tsmiGestionFusionAttribuerPoints.Name = "tsmiGestionFusionAttribuerPoints"
        Me.tsmiGestionFusionAttribuerPoints.Size = New System.Drawing.Size(200, 22)
        Me.tsmiGestionFusionAttribuerPoints.Text = "attribuer table de points"
        '
        'tsmiGestionCopieConcurrent
        '
        Me.tsmiGestionCopieConcurrent.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiGestionCopieConcurrentCreer, Me.ToolStripSeparator5, Me.tsmiGestionCopieConcurrentExecuter, Me.ToolStripSeparator6, Me.tsmiGestionCopieConcurrentModifier, Me.tsmiGestionCopieConcurrentSupprimer})
        Me.tsmiGestionCopieConcurrent.Image = My.Resources.Resources.CopieConcurrent16x16
        Me.tsmiGestionCopieConcurrent.Name = "tsmiGestionCopieConcurrent"
        Me.tsmiGestionCopieConcurrent.Size = New System.Drawing.Size(176, 22)
        Me.tsmiGestionCopieConcurrent.Text = "Copie automatique"
        '
        'tsmiGestionCopieConcurrentCreer
        '
        Me.tsmiGestionCopieConcurrentCreer.Image = My.Resources.Resources.CopieConcurrentCreer16x16
        Me.tsmiGestionCopieConcurrentCreer.Name = "tsmiGestionCopieConcurrentCreer"
        Me.tsmiGestionCopieConcurrentCreer.Size = New System.Drawing.Size(129, 22)
        Me.tsmiGestionCopieConcurrentCreer.Text = "Créer"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(126, 6)
        '
        'tsmiGestionCopieConcurrentExecuter
        '
        Me.tsmiGestionCopieConcurrentExecuter.Image = My.Resources.Resources.Rafraichir16x16
        Me.tsmiGestionCopieConcurrentExecuter.Name = "tsmiGestionCopieConcurrentExecuter"
        Me.tsmiGestionCopieConcurrentExecuter.Size = New System.Drawing.Size(129, 22)
        Me.tsmiGestionCopieConcurrentExecuter.Text = "Exécuter"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(126, 6)
        '
        'tsmiGestionCopieConcurrentModifier
        '
        Me.tsmiGestionCopieConcurrentModifier.Image = My.Resources.Resources.CopieConcurrentModifier16x16
        Me.tsmiGestionCopieConcurrentModifier.Name = "tsmiGestionCopieConcurrentModifier"
        Me.tsmiGestionCopieConcurrentModifier.Size = New System.Drawing.Size(129, 22)
        Me.tsmiGestionCopieConcurrentModifier.Text = "Modifier"
        '
        'tsmiGestionCopieConcurrentSupprimer
        '
        Me.tsmiGestionCopieConcurrentSupprimer.Image = My.Resources.Resources.CopieConcurrentSupprimer16x16
        Me.tsmiGestionCopieConcurrentSupprimer.Name = "tsmiGestionCopieConcurrentSupprimer"
        Me.tsmiGestionCopieConcurrentSupprimer.Size = New System.Drawing.Size(129, 22)
        Me.tsmiGestionCopieConcurrentSupprimer.Text = "Supprimer"
        '
        'cmsChampionnat
        '
        Me.cmsChampionnat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiChampionnatCreer, Me.ToolStripSeparator8, Me.tsmiChampionnatRecalculer, Me.ToolStripSeparator9, Me.tsmiChampionnatModifier, Me.tsmiChampionnatModifierManche, Me.tsmiChampionnatSupprimer, Me.ToolStripMenuItem13, Me.tsmiChampionnatParametreImpression})
        Me.cmsChampionnat.Name = "cmsGestion"
        Me.cmsChampionnat.Size = New System.Drawing.Size(166, 154)
        '
        'tsmiChampionnatCreer
        '
        Me.tsmiChampionnatCreer.Image = My.Resources.Resources.ChampionnatCreer16x16
        Me.tsmiChampionnatCreer.Name = "tsmiChampionnatCreer"
        Me.tsmiChampionnatCreer.Size = New System.Drawing.Size(165, 22)
        Me.tsmiChampionnatCreer.Text = "Créer"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(162, 6)
        '
        'tsmiChampionnatRecalculer
        '
        Me.tsmiChampionnatRecalculer.Image = My.Resources.Resources.Rafraichir16x16
        Me.tsmiChampionnatRecalculer.Name = "tsmiChampionnatRecalculer"
        Me.tsmiChampionnatRecalculer.Size = New System.Drawing.Size(165, 22)
        Me.tsmiChampionnatRecalculer.Text = "Recalculer"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(162, 6)
        '
        'tsmiChampionnatModifier
        '
        Me.tsmiChampionnatModifier.Image = My.Resources.Resources.ChampionnatModifier16x16
        Me.tsmiChampionnatModifier.Name = "tsmiChampionnatModifier"
        Me.tsmiChampionnatModifier.Size = New System.Drawing.Size(165, 22)
        Me.tsmiChampionnatModifier.Text = "Modifier"
        '
        'tsmiChampionnatModifierManche
        '
        Me.tsmiChampionnatModifierManche.Image = My.Resources.Resources.ChampionnatModifierManche16x16
        Me.tsmiChampionnatModifierManche.Name = "tsmiChampionnatModifierManche"
        Me.tsmiChampionnatModifierManche.Size = New System.Drawing.Size(165, 22)
        Me.tsmiChampionnatModifierManche.Text = "modifier manche"
        '
        'tsmiChampionnatSupprimer
        '
        Me.tsmiChampionnatSupprimer.Image = My.Resources.Resources.ChampionnatSupprimer16x16
        Me.tsmiChampionnatSupprimer.Name = "tsmiChampionnatSupprimer"
        Me.tsmiChampionnatSupprimer.Size = New System.Drawing.Size(165, 22)
        Me.tsmiChampionnatSupprimer.Text = "Supprimer"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(162, 6)
        '
        'tsmiChampionnatParametreImpression
        '
        Me.tsmiChampionnatParametreImpression.Image = My.Resources.Resources.TexteModifier16x16
        Me.tsmiChampionnatParametreImpression.Name = "tsmiChampionnatParametreImpression"
        Me.tsmiChampionnatParametreImpression.Size = New System.Drawing.Size(165, 22)
        Me.tsmiChampionnatParametreImpression.Text = "impression"
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.NotifyFilter = System.IO.NotifyFilters.LastWrite
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1020, 609)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.tsMenuIcone)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormMain"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tsMenuIcone.ResumeLayout(False)
        Me.tsMenuIcone.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.cmsGestion.ResumeLayout(False)
        Me.cmsChampionnat.ResumeLayout(False)
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
