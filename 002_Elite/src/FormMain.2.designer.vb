Partial Class FormMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiEvenement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiEvenementRecent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMenuIcone As System.Windows.Forms.ToolStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tsmiParametres As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOuvrirEvenement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiQuitter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCopier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiColler As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiInformationElite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiChronometres As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents tsbDatabaseFiltre As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbChronoDrapeauVert As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbChronoDrapeauJaune As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbChronoDrapeauRouge As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbChronoDrapeauDamier As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbChronoStop As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmsGestion As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiGestionDossier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiGestionDossierCreer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiGestionDossierSeparateur1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiGestionDossierModifier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiGestionDossierSupprimer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiGestionCourse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiGestionCourseCreer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiGestionCourseModifier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiGestionCourseSupprimer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiGestionCourseCopier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiGestionFusion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiGestionFusionCreer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiGestionFusionRecalculer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiGestionFusionModifier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiGestionFusionSupprimer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiGestionCopieConcurrent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiGestionCopieConcurrentCreer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Private components As System.ComponentModel.IContainer
    Friend WithEvents tsbEcrireResultatJaldaren As System.Windows.Forms.ToolStripButton

End Class
