Partial Class FormChronometrage
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.cmsChrono = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiConcurrentModifier = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentModifierPlusieurs = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiConcurrentPenalite = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentPenalitePlusieurs = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPenalitePosition = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPenalitePositionMonter = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPenalitePositionDescendre = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiConcurrentMasquer = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentStatut = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentStatutAucun = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentStatutSeparateur = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiConcurrentStatut1 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentStatut2 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentStatut3 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentStatut4 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentStatut5 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentStatut6 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentStatut7 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentStatut8 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentStatut9 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentStatut10 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentStatut11 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentStatut12 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentFiltrer = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentSep3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiHoraireDepart = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPisteParallele = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPiste1 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPiste2 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentSep4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiConcurrentAfficherPassage = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentImprimerTourParTour = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentSep5 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiConcurrentActifEquipage = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentActifEquipageAucun = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentActifEquipageSeparateur = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiConcurrentActifEquipageNom1 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentActifEquipageNom2 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentActifEquipageNom3 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentActifEquipageNom4 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentActifEquipageNom5 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentActifEquipageNom6 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentActifEquipageNom7 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentActifEquipageNom8 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentSep6 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiConcurrentAjouter = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentSupprimer = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConcurrentSep7 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiAjouterSupprimerColonnes = New System.Windows.Forms.ToolStripMenuItem
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.dgvPassage = New Elite.DataGridViewConcurrent
        Me.cmsPassage = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiPassageValider = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassageSupprimer = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassageSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiTempsTourValider = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiTempsTourSupprimer = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassagesModifier = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassageSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiPassageActifEquipage = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassageActifEquipageAucun = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiPassageActifEquipageNom1 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassageActifEquipageNom2 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassageActifEquipageNom3 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassageActifEquipageNom4 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassageActifEquipageNom5 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassageActifEquipageNom6 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassageActifEquipageNom7 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassageActifEquipageNom8 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassageSep3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiIdentifierConcurrent = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiNepasIdentifierConcurrent = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassageSep4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiConcurrentSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassagesAfficher = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassageSep5 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiInsererDrapeau = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiInsererDrapeauVert = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiInsererDrapeauJaune = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiInsererDrapeauRouge = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiInsererDrapeauDamier = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassageSep6 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiPassageManuel = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassageManuelAjouter = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPassageManuelInserer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiPassageAttribuerPassageAuxConcurrents = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblInfoPassage = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.dgvClassement = New Elite.DataGridViewConcurrent
        Me.PanelHorloge = New System.Windows.Forms.Panel
        Me.pbDrapeauEnCours = New System.Windows.Forms.PictureBox
        Me.lblMeilleurTourCourse = New System.Windows.Forms.Label
        Me.lblNbTourCourse = New System.Windows.Forms.Label
        Me.lblFiltreActif = New System.Windows.Forms.Label
        Me.lblHeureJour = New System.Windows.Forms.Label
        Me.lblTempsCourse = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblInfoClassement = New System.Windows.Forms.Label
        Me.TimerClassement = New System.Windows.Forms.Timer(Me.components)
        Me.TimerLiveInternetEnduro = New System.Windows.Forms.Timer(Me.components)
        Me.TimerEtatChrono = New System.Windows.Forms.Timer(Me.components)
        Me.FileSystemWatcher = New System.IO.FileSystemWatcher
        Me.TimerPassage = New System.Windows.Forms.Timer(Me.components)
        Me.cmsChrono.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgvPassage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsPassage.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvClassement, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelHorloge.SuspendLayout()
        CType(Me.pbDrapeauEnCours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.FileSystemWatcher, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmsChrono
        '
        Me.cmsChrono.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiConcurrentModifier, Me.tsmiConcurrentModifierPlusieurs, Me.tsmiConcurrentSep1, Me.tsmiConcurrentPenalite, Me.tsmiConcurrentPenalitePlusieurs, Me.tsmiPenalitePosition, Me.tsmiConcurrentSep2, Me.tsmiConcurrentMasquer, Me.tsmiConcurrentStatut, Me.tsmiConcurrentFiltrer, Me.tsmiConcurrentSep3, Me.tsmiHoraireDepart, Me.tsmiPisteParallele, Me.tsmiConcurrentSep4, Me.tsmiConcurrentAfficherPassage, Me.tsmiConcurrentImprimerTourParTour, Me.tsmiConcurrentSep5, Me.tsmiConcurrentActifEquipage, Me.tsmiConcurrentSep6, Me.tsmiConcurrentAjouter, Me.tsmiConcurrentSupprimer, Me.tsmiConcurrentSep7, Me.tsmiAjouterSupprimerColonnes})
        Me.cmsChrono.Name = "ContextMenuStrip1"
        Me.cmsChrono.Size = New System.Drawing.Size(183, 398)
        '
        'tsmiConcurrentModifier
        '
        Me.tsmiConcurrentModifier.Image = My.Resources.Resources.ConcurrentModifier16x16
        Me.tsmiConcurrentModifier.Name = "tsmiConcurrentModifier"
        Me.tsmiConcurrentModifier.Size = New System.Drawing.Size(182, 22)
        Me.tsmiConcurrentModifier.Text = "Mod"
        '
        'tsmiConcurrentModifierPlusieurs
        '
        Me.tsmiConcurrentModifierPlusieurs.Image = My.Resources.Resources.ConcurrentsModifier16x16
        Me.tsmiConcurrentModifierPlusieurs.Name = "tsmiConcurrentModifierPlusieurs"
        Me.tsmiConcurrentModifierPlusieurs.Size = New System.Drawing.Size(182, 22)
        Me.tsmiConcurrentModifierPlusieurs.Text = "Mod commune"
        '
        'tsmiConcurrentSep1
        '
        Me.tsmiConcurrentSep1.Name = "tsmiConcurrentSep1"
        Me.tsmiConcurrentSep1.Size = New System.Drawing.Size(179, 6)
        '
        'tsmiConcurrentPenalite
        '
        Me.tsmiConcurrentPenalite.Image = My.Resources.Resources.ConcurrentTemps16x16
        Me.tsmiConcurrentPenalite.Name = "tsmiConcurrentPenalite"
        Me.tsmiConcurrentPenalite.Size = New System.Drawing.Size(182, 22)
        Me.tsmiConcurrentPenalite.Text = "Penal"
        '
        'tsmiConcurrentPenalitePlusieurs
        '
        Me.tsmiConcurrentPenalitePlusieurs.Image = My.Resources.Resources.ConcurrentsTemps16x16
        Me.tsmiConcurrentPenalitePlusieurs.Name = "tsmiConcurrentPenalitePlusieurs"
        Me.tsmiConcurrentPenalitePlusieurs.Size = New System.Drawing.Size(182, 22)
        Me.tsmiConcurrentPenalitePlusieurs.Text = "Penal Commune"
        '
        'tsmiPenalitePosition
        '
        Me.tsmiPenalitePosition.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPenalitePositionMonter, Me.tsmiPenalitePositionDescendre})
        Me.tsmiPenalitePosition.Name = "tsmiPenalitePosition"
        Me.tsmiPenalitePosition.Size = New System.Drawing.Size(182, 22)
        Me.tsmiPenalitePosition.Text = "tsmiPenalitePosition"
        '
        'tsmiPenalitePositionMonter
        '
        Me.tsmiPenalitePositionMonter.Name = "tsmiPenalitePositionMonter"
        Me.tsmiPenalitePositionMonter.Size = New System.Drawing.Size(237, 22)
        Me.tsmiPenalitePositionMonter.Text = "tsmiPenalitePositionMonter"
        '
        'tsmiPenalitePositionDescendre
        '
        Me.tsmiPenalitePositionDescendre.Name = "tsmiPenalitePositionDescendre"
        Me.tsmiPenalitePositionDescendre.Size = New System.Drawing.Size(237, 22)
        Me.tsmiPenalitePositionDescendre.Text = "tsmiPenalitePositionDescendre"
        '
        'tsmiConcurrentSep2
        '
        Me.tsmiConcurrentSep2.Name = "tsmiConcurrentSep2"
        Me.tsmiConcurrentSep2.Size = New System.Drawing.Size(179, 6)
        '
        'tsmiConcurrentMasquer
        '
        Me.tsmiConcurrentMasquer.Image = My.Resources.Resources.ConcurrentMasquer16x16
        Me.tsmiConcurrentMasquer.Name = "tsmiConcurrentMasquer"
        Me.tsmiConcurrentMasquer.Size = New System.Drawing.Size(182, 22)
        Me.tsmiConcurrentMasquer.Text = "Masq"
        '
        'tsmiConcurrentStatut
        '
        Me.tsmiConcurrentStatut.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiConcurrentStatutAucun, Me.tsmiConcurrentStatutSeparateur, Me.tsmiConcurrentStatut1, Me.tsmiConcurrentStatut2, Me.tsmiConcurrentStatut3, Me.tsmiConcurrentStatut4, Me.tsmiConcurrentStatut5, Me.tsmiConcurrentStatut6, Me.tsmiConcurrentStatut7, Me.tsmiConcurrentStatut8, Me.tsmiConcurrentStatut9, Me.tsmiConcurrentStatut10, Me.tsmiConcurrentStatut11, Me.tsmiConcurrentStatut12})
        Me.tsmiConcurrentStatut.Image = My.Resources.Resources.Statut16x16
        Me.tsmiConcurrentStatut.Name = "tsmiConcurrentStatut"
        Me.tsmiConcurrentStatut.Size = New System.Drawing.Size(182, 22)
        Me.tsmiConcurrentStatut.Text = "Statut"
        '
        'tsmiConcurrentStatutAucun
        '
        Me.tsmiConcurrentStatutAucun.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiConcurrentStatutAucun.Name = "tsmiConcurrentStatutAucun"
        Me.tsmiConcurrentStatutAucun.Size = New System.Drawing.Size(117, 22)
        Me.tsmiConcurrentStatutAucun.Tag = "0"
        Me.tsmiConcurrentStatutAucun.Text = "Normal"
        '
        'tsmiConcurrentStatutSeparateur
        '
        Me.tsmiConcurrentStatutSeparateur.Name = "tsmiConcurrentStatutSeparateur"
        Me.tsmiConcurrentStatutSeparateur.Size = New System.Drawing.Size(114, 6)
        '
        'tsmiConcurrentStatut1
        '
        Me.tsmiConcurrentStatut1.Image = My.Resources.Resources.Statut1_16x16
        Me.tsmiConcurrentStatut1.Name = "tsmiConcurrentStatut1"
        Me.tsmiConcurrentStatut1.Size = New System.Drawing.Size(117, 22)
        Me.tsmiConcurrentStatut1.Tag = "1"
        Me.tsmiConcurrentStatut1.Text = "Statut1"
        '
        'tsmiConcurrentStatut2
        '
        Me.tsmiConcurrentStatut2.Image = My.Resources.Resources.Statut2_16x16
        Me.tsmiConcurrentStatut2.Name = "tsmiConcurrentStatut2"
        Me.tsmiConcurrentStatut2.Size = New System.Drawing.Size(117, 22)
        Me.tsmiConcurrentStatut2.Tag = "2"
        Me.tsmiConcurrentStatut2.Text = "Statut2"
        '
        'tsmiConcurrentStatut3
        '
        Me.tsmiConcurrentStatut3.Image = My.Resources.Resources.Statut3_16x16
        Me.tsmiConcurrentStatut3.Name = "tsmiConcurrentStatut3"
        Me.tsmiConcurrentStatut3.Size = New System.Drawing.Size(117, 22)
        Me.tsmiConcurrentStatut3.Tag = "3"
        Me.tsmiConcurrentStatut3.Text = "Statut3"
        '
        'tsmiConcurrentStatut4
        '
        Me.tsmiConcurrentStatut4.Image = My.Resources.Resources.Statut4_16x16
        Me.tsmiConcurrentStatut4.Name = "tsmiConcurrentStatut4"
        Me.tsmiConcurrentStatut4.Size = New System.Drawing.Size(117, 22)
        Me.tsmiConcurrentStatut4.Tag = "4"
        Me.tsmiConcurrentStatut4.Text = "Statut4"
        '
        'tsmiConcurrentStatut5
        '
        Me.tsmiConcurrentStatut5.Image = My.Resources.Resources.Statut5_16x16
        Me.tsmiConcurrentStatut5.Name = "tsmiConcurrentStatut5"
        Me.tsmiConcurrentStatut5.Size = New System.Drawing.Size(117, 22)
        Me.tsmiConcurrentStatut5.Tag = "5"
        Me.tsmiConcurrentStatut5.Text = "Statut5"
        '
        'tsmiConcurrentStatut6
        '
        Me.tsmiConcurrentStatut6.Image = My.Resources.Resources.Statut6_16x16
        Me.tsmiConcurrentStatut6.Name = "tsmiConcurrentStatut6"
        Me.tsmiConcurrentStatut6.Size = New System.Drawing.Size(117, 22)
        Me.tsmiConcurrentStatut6.Tag = "6"
        Me.tsmiConcurrentStatut6.Text = "Statut6"
        '
        'tsmiConcurrentStatut7
        '
        Me.tsmiConcurrentStatut7.Image = My.Resources.Resources.Statut7_16x16
        Me.tsmiConcurrentStatut7.Name = "tsmiConcurrentStatut7"
        Me.tsmiConcurrentStatut7.Size = New System.Drawing.Size(117, 22)
        Me.tsmiConcurrentStatut7.Tag = "7"
        Me.tsmiConcurrentStatut7.Text = "Statut7"
        '
        'tsmiConcurrentStatut8
        '
        Me.tsmiConcurrentStatut8.Image = My.Resources.Resources.Statut8_16x16
        Me.tsmiConcurrentStatut8.Name = "tsmiConcurrentStatut8"
        Me.tsmiConcurrentStatut8.Size = New System.Drawing.Size(117, 22)
        Me.tsmiConcurrentStatut8.Tag = "8"
        Me.tsmiConcurrentStatut8.Text = "Statut8"
        '
        'tsmiConcurrentStatut9
        '
        Me.tsmiConcurrentStatut9.Image = My.Resources.Resources.Statut9_16x16
        Me.tsmiConcurrentStatut9.Name = "tsmiConcurrentStatut9"
        Me.tsmiConcurrentStatut9.Size = New System.Drawing.Size(117, 22)
        Me.tsmiConcurrentStatut9.Tag = "9"
        Me.tsmiConcurrentStatut9.Text = "Statut9"
        '
        'tsmiConcurrentStatut10
        '
        Me.tsmiConcurrentStatut10.Image = My.Resources.Resources.Statut10_16x16
        Me.tsmiConcurrentStatut10.Name = "tsmiConcurrentStatut10"
        Me.tsmiConcurrentStatut10.Size = New System.Drawing.Size(117, 22)
        Me.tsmiConcurrentStatut10.Tag = "10"
        Me.tsmiConcurrentStatut10.Text = "Statut10"
        '
        'tsmiConcurrentStatut11
        '
        Me.tsmiConcurrentStatut11.Image = My.Resources.Resources.Statut11_16x16
        Me.tsmiConcurrentStatut11.Name = "tsmiConcurrentStatut11"
        Me.tsmiConcurrentStatut11.Size = New System.Drawing.Size(117, 22)
        Me.tsmiConcurrentStatut11.Tag = "11"
        Me.tsmiConcurrentStatut11.Text = "Statut11"
        '
        'tsmiConcurrentStatut12
        '
        Me.tsmiConcurrentStatut12.Image = My.Resources.Resources.Statut12_16x16
        Me.tsmiConcurrentStatut12.Name = "tsmiConcurrentStatut12"
        Me.tsmiConcurrentStatut12.Size = New System.Drawing.Size(117, 22)
        Me.tsmiConcurrentStatut12.Tag = "12"
        Me.tsmiConcurrentStatut12.Text = "Statut12"
        '
        'tsmiConcurrentFiltrer
        '
        Me.tsmiConcurrentFiltrer.Image = My.Resources.Resources.Filtre16x16
        Me.tsmiConcurrentFiltrer.Name = "tsmiConcurrentFiltrer"
        Me.tsmiConcurrentFiltrer.Size = New System.Drawing.Size(182, 22)
        Me.tsmiConcurrentFiltrer.Text = "Filtrerconcurrent"
        '
        'tsmiConcurrentSep3
        '
        Me.tsmiConcurrentSep3.Name = "tsmiConcurrentSep3"
        Me.tsmiConcurrentSep3.Size = New System.Drawing.Size(179, 6)
        '
        'tsmiHoraireDepart
        '
        Me.tsmiHoraireDepart.Name = "tsmiHoraireDepart"
        Me.tsmiHoraireDepart.Size = New System.Drawing.Size(182, 22)
        Me.tsmiHoraireDepart.Text = "Horaire depart"
        '
        'tsmiPisteParallele
        '
        Me.tsmiPisteParallele.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPiste1, Me.tsmiPiste2})
        Me.tsmiPisteParallele.Name = "tsmiPisteParallele"
        Me.tsmiPisteParallele.Size = New System.Drawing.Size(182, 22)
        Me.tsmiPisteParallele.Text = "Piste parallele"
        '
        'tsmiPiste1
        '
        Me.tsmiPiste1.Name = "tsmiPiste1"
        Me.tsmiPiste1.Size = New System.Drawing.Size(108, 22)
        Me.tsmiPiste1.Text = "Piste 1"
        '
        'tsmiPiste2
        '
        Me.tsmiPiste2.Name = "tsmiPiste2"
        Me.tsmiPiste2.Size = New System.Drawing.Size(108, 22)
        Me.tsmiPiste2.Text = "Piste 2"
        '
        'tsmiConcurrentSep4
        '
        Me.tsmiConcurrentSep4.Name = "tsmiConcurrentSep4"
        Me.tsmiConcurrentSep4.Size = New System.Drawing.Size(179, 6)
        '
        'tsmiConcurrentAfficherPassage
        '
        Me.tsmiConcurrentAfficherPassage.Image = My.Resources.Resources.Afficher16x16
        Me.tsmiConcurrentAfficherPassage.Name = "tsmiConcurrentAfficherPassage"
        Me.tsmiConcurrentAfficherPassage.Size = New System.Drawing.Size(182, 22)
        Me.tsmiConcurrentAfficherPassage.Text = "afficher passage"
        '
        'tsmiConcurrentImprimerTourParTour
        '
        Me.tsmiConcurrentImprimerTourParTour.Image = My.Resources.Resources.Imprimante16x16
        Me.tsmiConcurrentImprimerTourParTour.Name = "tsmiConcurrentImprimerTourParTour"
        Me.tsmiConcurrentImprimerTourParTour.Size = New System.Drawing.Size(182, 22)
        Me.tsmiConcurrentImprimerTourParTour.Text = "imprimer passage"
        '
        'tsmiConcurrentSep5
        '
        Me.tsmiConcurrentSep5.Name = "tsmiConcurrentSep5"
        Me.tsmiConcurrentSep5.Size = New System.Drawing.Size(179, 6)
        '
        'tsmiConcurrentActifEquipage
        '
        Me.tsmiConcurrentActifEquipage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiConcurrentActifEquipageAucun, Me.tsmiConcurrentActifEquipageSeparateur, Me.tsmiConcurrentActifEquipageNom1, Me.tsmiConcurrentActifEquipageNom2, Me.tsmiConcurrentActifEquipageNom3, Me.tsmiConcurrentActifEquipageNom4, Me.tsmiConcurrentActifEquipageNom5, Me.tsmiConcurrentActifEquipageNom6, Me.tsmiConcurrentActifEquipageNom7, Me.tsmiConcurrentActifEquipageNom8})
        Me.tsmiConcurrentActifEquipage.Image = My.Resources.Resources.ConcurrentsEquipage16x16
        Me.tsmiConcurrentActifEquipage.Name = "tsmiConcurrentActifEquipage"
        Me.tsmiConcurrentActifEquipage.Size = New System.Drawing.Size(182, 22)
        Me.tsmiConcurrentActifEquipage.Text = "equipage"
        '
        'tsmiConcurrentActifEquipageAucun
        '
        Me.tsmiConcurrentActifEquipageAucun.Name = "tsmiConcurrentActifEquipageAucun"
        Me.tsmiConcurrentActifEquipageAucun.Size = New System.Drawing.Size(107, 22)
        Me.tsmiConcurrentActifEquipageAucun.Text = "aucun"
        Me.tsmiConcurrentActifEquipageAucun.Visible = False
        '
        'tsmiConcurrentActifEquipageSeparateur
        '
        Me.tsmiConcurrentActifEquipageSeparateur.Name = "tsmiConcurrentActifEquipageSeparateur"
        Me.tsmiConcurrentActifEquipageSeparateur.Size = New System.Drawing.Size(104, 6)
        Me.tsmiConcurrentActifEquipageSeparateur.Visible = False
        '
        'tsmiConcurrentActifEquipageNom1
        '
        Me.tsmiConcurrentActifEquipageNom1.Name = "tsmiConcurrentActifEquipageNom1"
        Me.tsmiConcurrentActifEquipageNom1.Size = New System.Drawing.Size(107, 22)
        Me.tsmiConcurrentActifEquipageNom1.Text = "nom1"
        '
        'tsmiConcurrentActifEquipageNom2
        '
        Me.tsmiConcurrentActifEquipageNom2.Name = "tsmiConcurrentActifEquipageNom2"
        Me.tsmiConcurrentActifEquipageNom2.Size = New System.Drawing.Size(107, 22)
        Me.tsmiConcurrentActifEquipageNom2.Text = "nom2"
        '
        'tsmiConcurrentActifEquipageNom3
        '
        Me.tsmiConcurrentActifEquipageNom3.Name = "tsmiConcurrentActifEquipageNom3"
        Me.tsmiConcurrentActifEquipageNom3.Size = New System.Drawing.Size(107, 22)
        Me.tsmiConcurrentActifEquipageNom3.Text = "nom3"
        '
        'tsmiConcurrentActifEquipageNom4
        '
        Me.tsmiConcurrentActifEquipageNom4.Name = "tsmiConcurrentActifEquipageNom4"
        Me.tsmiConcurrentActifEquipageNom4.Size = New System.Drawing.Size(107, 22)
        Me.tsmiConcurrentActifEquipageNom4.Text = "nom4"
        '
        'tsmiConcurrentActifEquipageNom5
        '
        Me.tsmiConcurrentActifEquipageNom5.Name = "tsmiConcurrentActifEquipageNom5"
        Me.tsmiConcurrentActifEquipageNom5.Size = New System.Drawing.Size(107, 22)
        Me.tsmiConcurrentActifEquipageNom5.Text = "nom5"
        '
        'tsmiConcurrentActifEquipageNom6
        '
        Me.tsmiConcurrentActifEquipageNom6.Name = "tsmiConcurrentActifEquipageNom6"
        Me.tsmiConcurrentActifEquipageNom6.Size = New System.Drawing.Size(107, 22)
        Me.tsmiConcurrentActifEquipageNom6.Text = "nom6"
        '
        'tsmiConcurrentActifEquipageNom7
        '
        Me.tsmiConcurrentActifEquipageNom7.Name = "tsmiConcurrentActifEquipageNom7"
        Me.tsmiConcurrentActifEquipageNom7.Size = New System.Drawing.Size(107, 22)
        Me.tsmiConcurrentActifEquipageNom7.Text = "nom7"
        '
        'tsmiConcurrentActifEquipageNom8
        '
        Me.tsmiConcurrentActifEquipageNom8.Name = "tsmiConcurrentActifEquipageNom8"
        Me.tsmiConcurrentActifEquipageNom8.Size = New System.Drawing.Size(107, 22)
        Me.tsmiConcurrentActifEquipageNom8.Text = "nom8"
        '
        'tsmiConcurrentSep6
        '
        Me.tsmiConcurrentSep6.Name = "tsmiConcurrentSep6"
        Me.tsmiConcurrentSep6.Size = New System.Drawing.Size(179, 6)
        '
        'tsmiConcurrentAjouter
        '
        Me.tsmiConcurrentAjouter.Image = My.Resources.Resources.ConcurrentAjouter16x16
        Me.tsmiConcurrentAjouter.Name = "tsmiConcurrentAjouter"
        Me.tsmiConcurrentAjouter.Size = New System.Drawing.Size(182, 22)
        Me.tsmiConcurrentAjouter.Text = "ajouter"
        '
        'tsmiConcurrentSupprimer
        '
        Me.tsmiConcurrentSupprimer.Image = My.Resources.Resources.ConcurrentSupprimer16x16
        Me.tsmiConcurrentSupprimer.Name = "tsmiConcurrentSupprimer"
        Me.tsmiConcurrentSupprimer.Size = New System.Drawing.Size(182, 22)
        Me.tsmiConcurrentSupprimer.Text = "Supp"
        '
        'tsmiConcurrentSep7
        '
        Me.tsmiConcurrentSep7.Name = "tsmiConcurrentSep7"
        Me.tsmiConcurrentSep7.Size = New System.Drawing.Size(179, 6)
        '
        'tsmiAjouterSupprimerColonnes
        '
        Me.tsmiAjouterSupprimerColonnes.Image = My.Resources.Resources.ColonnesModifier16x16
        Me.tsmiAjouterSupprimerColonnes.Name = "tsmiAjouterSupprimerColonnes"
        Me.tsmiAjouterSupprimerColonnes.Size = New System.Drawing.Size(182, 22)
        Me.tsmiAjouterSupprimerColonnes.Text = "ajoutcolonnes"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgvPassage)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgvClassement)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelHorloge)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1115, 685)
        Me.SplitContainer1.SplitterDistance = 396
        Me.SplitContainer1.TabIndex = 0
        '
        'dgvPassage
        '
        Me.dgvPassage.AllowUserToAddRows = False
        Me.dgvPassage.AllowUserToDeleteRows = False
        Me.dgvPassage.AllowUserToOrderColumns = True
        Me.dgvPassage.AllowUserToResizeRows = False
        Me.dgvPassage.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvPassage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPassage.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPassage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPassage.ContextMenuStrip = Me.cmsPassage
        Me.dgvPassage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPassage.FichierModele = Nothing
        Me.dgvPassage.Location = New System.Drawing.Point(0, 22)
        Me.dgvPassage.Name = "dgvPassage"
        Me.dgvPassage.ReadOnly = True
        Me.dgvPassage.RowHeadersVisible = False
        Me.dgvPassage.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvPassage.RowTemplate.Height = 24
        Me.dgvPassage.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPassage.Size = New System.Drawing.Size(396, 663)
        Me.dgvPassage.TabIndex = 6
        Me.dgvPassage.VirtualMode = True
        '
        'cmsPassage
        '
        Me.cmsPassage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPassageValider, Me.tsmiPassageSupprimer, Me.tsmiPassageSep1, Me.tsmiTempsTourValider, Me.tsmiTempsTourSupprimer, Me.tsmiPassagesModifier, Me.tsmiPassageSep2, Me.tsmiPassageActifEquipage, Me.tsmiPassageSep3, Me.tsmiIdentifierConcurrent, Me.tsmiNepasIdentifierConcurrent, Me.tsmiPassageSep4, Me.tsmiConcurrentSelect, Me.tsmiPassagesAfficher, Me.tsmiPassageSep5, Me.tsmiInsererDrapeau, Me.tsmiPassageSep6, Me.tsmiPassageManuel})
        Me.cmsPassage.Name = "cmsPassage"
        Me.cmsPassage.Size = New System.Drawing.Size(220, 304)
        '
        'tsmiPassageValider
        '
        Me.tsmiPassageValider.Image = My.Resources.Resources.Valider16x16
        Me.tsmiPassageValider.Name = "tsmiPassageValider"
        Me.tsmiPassageValider.Size = New System.Drawing.Size(219, 22)
        Me.tsmiPassageValider.Text = "Valid passage"
        '
        'tsmiPassageSupprimer
        '
        Me.tsmiPassageSupprimer.Image = My.Resources.Resources.Supprimer16x16
        Me.tsmiPassageSupprimer.Name = "tsmiPassageSupprimer"
        Me.tsmiPassageSupprimer.Size = New System.Drawing.Size(219, 22)
        Me.tsmiPassageSupprimer.Text = "Supp passage"
        '
        'tsmiPassageSep1
        '
        Me.tsmiPassageSep1.Name = "tsmiPassageSep1"
        Me.tsmiPassageSep1.Size = New System.Drawing.Size(216, 6)
        '
        'tsmiTempsTourValider
        '
        Me.tsmiTempsTourValider.Image = My.Resources.Resources.ValiderTemps16x16
        Me.tsmiTempsTourValider.Name = "tsmiTempsTourValider"
        Me.tsmiTempsTourValider.Size = New System.Drawing.Size(219, 22)
        Me.tsmiTempsTourValider.Text = "valid tps tour"
        '
        'tsmiTempsTourSupprimer
        '
        Me.tsmiTempsTourSupprimer.Image = My.Resources.Resources.SupprimerTemps16x16
        Me.tsmiTempsTourSupprimer.Name = "tsmiTempsTourSupprimer"
        Me.tsmiTempsTourSupprimer.Size = New System.Drawing.Size(219, 22)
        Me.tsmiTempsTourSupprimer.Text = "supp tps tour"
        '
        'tsmiPassagesModifier
        '
        Me.tsmiPassagesModifier.Image = My.Resources.Resources.HeureModifier16x16
        Me.tsmiPassagesModifier.Name = "tsmiPassagesModifier"
        Me.tsmiPassagesModifier.Size = New System.Drawing.Size(219, 22)
        Me.tsmiPassagesModifier.Text = "modifier passage"
        '
        'tsmiPassageSep2
        '
        Me.tsmiPassageSep2.Name = "tsmiPassageSep2"
        Me.tsmiPassageSep2.Size = New System.Drawing.Size(216, 6)
        '
        'tsmiPassageActifEquipage
        '
        Me.tsmiPassageActifEquipage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPassageActifEquipageAucun, Me.ToolStripSeparator1, Me.tsmiPassageActifEquipageNom1, Me.tsmiPassageActifEquipageNom2, Me.tsmiPassageActifEquipageNom3, Me.tsmiPassageActifEquipageNom4, Me.tsmiPassageActifEquipageNom5, Me.tsmiPassageActifEquipageNom6, Me.tsmiPassageActifEquipageNom7, Me.tsmiPassageActifEquipageNom8})
        Me.tsmiPassageActifEquipage.Image = My.Resources.Resources.ConcurrentsEquipage16x16
        Me.tsmiPassageActifEquipage.Name = "tsmiPassageActifEquipage"
        Me.tsmiPassageActifEquipage.Size = New System.Drawing.Size(219, 22)
        Me.tsmiPassageActifEquipage.Text = "equipage"
        '
        'tsmiPassageActifEquipageAucun
        '
        Me.tsmiPassageActifEquipageAucun.Name = "tsmiPassageActifEquipageAucun"
        Me.tsmiPassageActifEquipageAucun.Size = New System.Drawing.Size(107, 22)
        Me.tsmiPassageActifEquipageAucun.Text = "aucun"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(104, 6)
        '
        'tsmiPassageActifEquipageNom1
        '
        Me.tsmiPassageActifEquipageNom1.Name = "tsmiPassageActifEquipageNom1"
        Me.tsmiPassageActifEquipageNom1.Size = New System.Drawing.Size(107, 22)
        Me.tsmiPassageActifEquipageNom1.Text = "nom1"
        '
        'tsmiPassageActifEquipageNom2
        '
        Me.tsmiPassageActifEquipageNom2.Name = "tsmiPassageActifEquipageNom2"
        Me.tsmiPassageActifEquipageNom2.Size = New System.Drawing.Size(107, 22)
        Me.tsmiPassageActifEquipageNom2.Text = "nom2"
        '
        'tsmiPassageActifEquipageNom3
        '
        Me.tsmiPassageActifEquipageNom3.Name = "tsmiPassageActifEquipageNom3"
        Me.tsmiPassageActifEquipageNom3.Size = New System.Drawing.Size(107, 22)
        Me.tsmiPassageActifEquipageNom3.Text = "nom3"
        '
        'tsmiPassageActifEquipageNom4
        '
        Me.tsmiPassageActifEquipageNom4.Name = "tsmiPassageActifEquipageNom4"
        Me.tsmiPassageActifEquipageNom4.Size = New System.Drawing.Size(107, 22)
        Me.tsmiPassageActifEquipageNom4.Text = "nom4"
        '
        'tsmiPassageActifEquipageNom5
        '
        Me.tsmiPassageActifEquipageNom5.Name = "tsmiPassageActifEquipageNom5"
        Me.tsmiPassageActifEquipageNom5.Size = New System.Drawing.Size(107, 22)
        Me.tsmiPassageActifEquipageNom5.Text = "nom5"
        '
        'tsmiPassageActifEquipageNom6
        '
        Me.tsmiPassageActifEquipageNom6.Name = "tsmiPassageActifEquipageNom6"
        Me.tsmiPassageActifEquipageNom6.Size = New System.Drawing.Size(107, 22)
        Me.tsmiPassageActifEquipageNom6.Text = "nom6"
        '
        'tsmiPassageActifEquipageNom7
        '
        Me.tsmiPassageActifEquipageNom7.Name = "tsmiPassageActifEquipageNom7"
        Me.tsmiPassageActifEquipageNom7.Size = New System.Drawing.Size(107, 22)
        Me.tsmiPassageActifEquipageNom7.Text = "nom7"
        '
        'tsmiPassageActifEquipageNom8
        '
        Me.tsmiPassageActifEquipageNom8.Name = "tsmiPassageActifEquipageNom8"
        Me.tsmiPassageActifEquipageNom8.Size = New System.Drawing.Size(107, 22)
        Me.tsmiPassageActifEquipageNom8.Text = "nom8"
        '
        'tsmiPassageSep3
        '
        Me.tsmiPassageSep3.Name = "tsmiPassageSep3"
        Me.tsmiPassageSep3.Size = New System.Drawing.Size(216, 6)
        '
        'tsmiIdentifierConcurrent
        '
        Me.tsmiIdentifierConcurrent.Image = My.Resources.Resources.ConcurrentIdentifier16x16
        Me.tsmiIdentifierConcurrent.Name = "tsmiIdentifierConcurrent"
        Me.tsmiIdentifierConcurrent.Size = New System.Drawing.Size(219, 22)
        Me.tsmiIdentifierConcurrent.Text = "Identifier concurrent"
        '
        'tsmiNepasIdentifierConcurrent
        '
        Me.tsmiNepasIdentifierConcurrent.Image = My.Resources.Resources.ConcurrentNonIdentifier16x16
        Me.tsmiNepasIdentifierConcurrent.Name = "tsmiNepasIdentifierConcurrent"
        Me.tsmiNepasIdentifierConcurrent.Size = New System.Drawing.Size(219, 22)
        Me.tsmiNepasIdentifierConcurrent.Text = "ne pas identifier concurrent"
        '
        'tsmiPassageSep4
        '
        Me.tsmiPassageSep4.Name = "tsmiPassageSep4"
        Me.tsmiPassageSep4.Size = New System.Drawing.Size(216, 6)
        '
        'tsmiConcurrentSelect
        '
        Me.tsmiConcurrentSelect.Image = My.Resources.Resources.ConcurrentSelectionner16x16
        Me.tsmiConcurrentSelect.Name = "tsmiConcurrentSelect"
        Me.tsmiConcurrentSelect.Size = New System.Drawing.Size(219, 22)
        Me.tsmiConcurrentSelect.Text = "select concurrent"
        '
        'tsmiPassagesAfficher
        '
        Me.tsmiPassagesAfficher.Image = My.Resources.Resources.Afficher16x16
        Me.tsmiPassagesAfficher.Name = "tsmiPassagesAfficher"
        Me.tsmiPassagesAfficher.Size = New System.Drawing.Size(219, 22)
        Me.tsmiPassagesAfficher.Text = "Afficher passages"
        '
        'tsmiPassageSep5
        '
        Me.tsmiPassageSep5.Name = "tsmiPassageSep5"
        Me.tsmiPassageSep5.Size = New System.Drawing.Size(216, 6)
        '
        'tsmiInsererDrapeau
        '
        Me.tsmiInsererDrapeau.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiInsererDrapeauVert, Me.tsmiInsererDrapeauJaune, Me.tsmiInsererDrapeauRouge, Me.tsmiInsererDrapeauDamier})
        Me.tsmiInsererDrapeau.Image = My.Resources.Resources.DrapeauVert16x16
        Me.tsmiInsererDrapeau.Name = "tsmiInsererDrapeau"
        Me.tsmiInsererDrapeau.Size = New System.Drawing.Size(219, 22)
        Me.tsmiInsererDrapeau.Text = "insérer drapeau"
        '
        'tsmiInsererDrapeauVert
        '
        Me.tsmiInsererDrapeauVert.Image = My.Resources.Resources.DrapeauVert16x16
        Me.tsmiInsererDrapeauVert.Name = "tsmiInsererDrapeauVert"
        Me.tsmiInsererDrapeauVert.Size = New System.Drawing.Size(112, 22)
        Me.tsmiInsererDrapeauVert.Text = "Vert"
        '
        'tsmiInsererDrapeauJaune
        '
        Me.tsmiInsererDrapeauJaune.Image = My.Resources.Resources.DrapeauJaune16x16
        Me.tsmiInsererDrapeauJaune.Name = "tsmiInsererDrapeauJaune"
        Me.tsmiInsererDrapeauJaune.Size = New System.Drawing.Size(112, 22)
        Me.tsmiInsererDrapeauJaune.Text = "Jaune"
        '
        'tsmiInsererDrapeauRouge
        '
        Me.tsmiInsererDrapeauRouge.Image = My.Resources.Resources.DrapeauRouge16x16
        Me.tsmiInsererDrapeauRouge.Name = "tsmiInsererDrapeauRouge"
        Me.tsmiInsererDrapeauRouge.Size = New System.Drawing.Size(112, 22)
        Me.tsmiInsererDrapeauRouge.Text = "Rouge"
        '
        'tsmiInsererDrapeauDamier
        '
        Me.tsmiInsererDrapeauDamier.Image = My.Resources.Resources.DrapeauDamier16x16
        Me.tsmiInsererDrapeauDamier.Name = "tsmiInsererDrapeauDamier"
        Me.tsmiInsererDrapeauDamier.Size = New System.Drawing.Size(112, 22)
        Me.tsmiInsererDrapeauDamier.Text = "Damier"
        '
        'tsmiPassageSep6
        '
        Me.tsmiPassageSep6.Name = "tsmiPassageSep6"
        Me.tsmiPassageSep6.Size = New System.Drawing.Size(216, 6)
        '
        'tsmiPassageManuel
        '
        Me.tsmiPassageManuel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPassageManuelAjouter, Me.tsmiPassageManuelInserer, Me.ToolStripSeparator2, Me.tsmiPassageAttribuerPassageAuxConcurrents})
        Me.tsmiPassageManuel.Image = My.Resources.Resources.PassageManuel16x16
        Me.tsmiPassageManuel.Name = "tsmiPassageManuel"
        Me.tsmiPassageManuel.Size = New System.Drawing.Size(219, 22)
        Me.tsmiPassageManuel.Text = "insérer passage manuel"
        '
        'tsmiPassageManuelAjouter
        '
        Me.tsmiPassageManuelAjouter.Name = "tsmiPassageManuelAjouter"
        Me.tsmiPassageManuelAjouter.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmiPassageManuelAjouter.Size = New System.Drawing.Size(264, 22)
        Me.tsmiPassageManuelAjouter.Text = "Ajouter"
        '
        'tsmiPassageManuelInserer
        '
        Me.tsmiPassageManuelInserer.Name = "tsmiPassageManuelInserer"
        Me.tsmiPassageManuelInserer.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmiPassageManuelInserer.Size = New System.Drawing.Size(264, 22)
        Me.tsmiPassageManuelInserer.Text = "inserer man"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(261, 6)
        '
        'tsmiPassageAttribuerPassageAuxConcurrents
        '
        Me.tsmiPassageAttribuerPassageAuxConcurrents.Name = "tsmiPassageAttribuerPassageAuxConcurrents"
        Me.tsmiPassageAttribuerPassageAuxConcurrents.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.tsmiPassageAttribuerPassageAuxConcurrents.Size = New System.Drawing.Size(264, 22)
        Me.tsmiPassageAttribuerPassageAuxConcurrents.Text = "Attribuer à tous les concurrents"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.LightSlateGray
        Me.Panel2.Controls.Add(Me.lblInfoPassage)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(396, 22)
        Me.Panel2.TabIndex = 7
        '
        'lblInfoPassage
        '
        Me.lblInfoPassage.AutoSize = True
        Me.lblInfoPassage.BackColor = System.Drawing.Color.Transparent
        Me.lblInfoPassage.ForeColor = System.Drawing.Color.White
        Me.lblInfoPassage.Location = New System.Drawing.Point(3, 4)
        Me.lblInfoPassage.Name = "lblInfoPassage"
        Me.lblInfoPassage.Size = New System.Drawing.Size(39, 13)
        Me.lblInfoPassage.TabIndex = 5
        Me.lblInfoPassage.Text = "Label1"
        Me.lblInfoPassage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(14, 37)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'dgvClassement
        '
        Me.dgvClassement.AllowUserToAddRows = False
        Me.dgvClassement.AllowUserToDeleteRows = False
        Me.dgvClassement.AllowUserToOrderColumns = True
        Me.dgvClassement.AllowUserToResizeRows = False
        Me.dgvClassement.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvClassement.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvClassement.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvClassement.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvClassement.ContextMenuStrip = Me.cmsChrono
        Me.dgvClassement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvClassement.FichierModele = Nothing
        Me.dgvClassement.Location = New System.Drawing.Point(0, 22)
        Me.dgvClassement.Name = "dgvClassement"
        Me.dgvClassement.ReadOnly = True
        Me.dgvClassement.RowHeadersVisible = False
        Me.dgvClassement.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvClassement.RowTemplate.Height = 24
        Me.dgvClassement.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvClassement.Size = New System.Drawing.Size(715, 589)
        Me.dgvClassement.TabIndex = 6
        '
        'PanelHorloge
        '
        Me.PanelHorloge.BackColor = System.Drawing.Color.LightSlateGray
        Me.PanelHorloge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelHorloge.Controls.Add(Me.pbDrapeauEnCours)
        Me.PanelHorloge.Controls.Add(Me.lblMeilleurTourCourse)
        Me.PanelHorloge.Controls.Add(Me.lblNbTourCourse)
        Me.PanelHorloge.Controls.Add(Me.lblFiltreActif)
        Me.PanelHorloge.Controls.Add(Me.lblHeureJour)
        Me.PanelHorloge.Controls.Add(Me.lblTempsCourse)
        Me.PanelHorloge.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelHorloge.Location = New System.Drawing.Point(0, 611)
        Me.PanelHorloge.Name = "PanelHorloge"
        Me.PanelHorloge.Size = New System.Drawing.Size(715, 74)
        Me.PanelHorloge.TabIndex = 4
        '
        'pbDrapeauEnCours
        '
        Me.pbDrapeauEnCours.Image = My.Resources.Resources.DrapeauVert48x48
        Me.pbDrapeauEnCours.Location = New System.Drawing.Point(2, 20)
        Me.pbDrapeauEnCours.Name = "pbDrapeauEnCours"
        Me.pbDrapeauEnCours.Size = New System.Drawing.Size(48, 48)
        Me.pbDrapeauEnCours.TabIndex = 1
        Me.pbDrapeauEnCours.TabStop = False
        '
        'lblMeilleurTourCourse
        '
        Me.lblMeilleurTourCourse.AutoSize = True
        Me.lblMeilleurTourCourse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeilleurTourCourse.ForeColor = System.Drawing.Color.White
        Me.lblMeilleurTourCourse.Location = New System.Drawing.Point(59, 56)
        Me.lblMeilleurTourCourse.Name = "lblMeilleurTourCourse"
        Me.lblMeilleurTourCourse.Size = New System.Drawing.Size(156, 16)
        Me.lblMeilleurTourCourse.TabIndex = 0
        Me.lblMeilleurTourCourse.Text = "Meilleur tour : toto en "
        Me.lblMeilleurTourCourse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNbTourCourse
        '
        Me.lblNbTourCourse.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNbTourCourse.ForeColor = System.Drawing.Color.White
        Me.lblNbTourCourse.Location = New System.Drawing.Point(347, 20)
        Me.lblNbTourCourse.Name = "lblNbTourCourse"
        Me.lblNbTourCourse.Size = New System.Drawing.Size(254, 30)
        Me.lblNbTourCourse.TabIndex = 0
        Me.lblNbTourCourse.Text = "1 / 10"
        '
        'lblFiltreActif
        '
        Me.lblFiltreActif.AutoSize = True
        Me.lblFiltreActif.BackColor = System.Drawing.Color.LightSlateGray
        Me.lblFiltreActif.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFiltreActif.ForeColor = System.Drawing.Color.White
        Me.lblFiltreActif.Location = New System.Drawing.Point(1, 2)
        Me.lblFiltreActif.Name = "lblFiltreActif"
        Me.lblFiltreActif.Size = New System.Drawing.Size(39, 13)
        Me.lblFiltreActif.TabIndex = 7
        Me.lblFiltreActif.Text = "Label1"
        Me.lblFiltreActif.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHeureJour
        '
        Me.lblHeureJour.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeureJour.ForeColor = System.Drawing.Color.White
        Me.lblHeureJour.Location = New System.Drawing.Point(56, 20)
        Me.lblHeureJour.Name = "lblHeureJour"
        Me.lblHeureJour.Size = New System.Drawing.Size(130, 30)
        Me.lblHeureJour.TabIndex = 0
        Me.lblHeureJour.Text = "00:00:00"
        '
        'lblTempsCourse
        '
        Me.lblTempsCourse.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempsCourse.ForeColor = System.Drawing.Color.White
        Me.lblTempsCourse.Location = New System.Drawing.Point(192, 20)
        Me.lblTempsCourse.Name = "lblTempsCourse"
        Me.lblTempsCourse.Size = New System.Drawing.Size(149, 30)
        Me.lblTempsCourse.TabIndex = 0
        Me.lblTempsCourse.Text = "- 00:00:00"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightSlateGray
        Me.Panel1.Controls.Add(Me.lblInfoClassement)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(715, 22)
        Me.Panel1.TabIndex = 9
        '
        'lblInfoClassement
        '
        Me.lblInfoClassement.AutoSize = True
        Me.lblInfoClassement.BackColor = System.Drawing.Color.Transparent
        Me.lblInfoClassement.ForeColor = System.Drawing.Color.White
        Me.lblInfoClassement.Location = New System.Drawing.Point(3, 4)
        Me.lblInfoClassement.Name = "lblInfoClassement"
        Me.lblInfoClassement.Size = New System.Drawing.Size(39, 13)
        Me.lblInfoClassement.TabIndex = 5
        Me.lblInfoClassement.Text = "Label1"
        Me.lblInfoClassement.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TimerClassement
        '
        Me.TimerClassement.Interval = 1000
        '
        'TimerLiveInternetEnduro
        '
        Me.TimerLiveInternetEnduro.Interval = 60000
        '
        'TimerEtatChrono
        '
        Me.TimerEtatChrono.Enabled = True
        Me.TimerEtatChrono.Interval = 1000
        '
        'FileSystemWatcher
        '
        Me.FileSystemWatcher.SynchronizingObject = Me
        '
        'TimerPassage
        '
        Me.TimerPassage.Interval = 500
        '
        'FormChronometrage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1115, 685)
        Me.Controls.Add(Me.SplitContainer1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormChronometrage"
        Me.ShowInTaskbar = False
        Me.Text = "Form3"
        Me.cmsChrono.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgvPassage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsPassage.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgvClassement, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelHorloge.ResumeLayout(False)
        Me.PanelHorloge.PerformLayout()
        CType(Me.pbDrapeauEnCours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.FileSystemWatcher, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
