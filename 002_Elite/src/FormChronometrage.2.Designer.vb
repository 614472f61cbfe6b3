Partial Class FormChronometrage
    Inherits System.Windows.Forms.Form

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents cmsChrono As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiConcurrentAjouter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentModifier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentSupprimer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAjouterSupprimerColonnes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerClassement As System.Windows.Forms.Timer
    Friend WithEvents PanelHorloge As System.Windows.Forms.Panel
    Friend WithEvents lblTempsCourse As System.Windows.Forms.Label
    Friend WithEvents lblNbTourCourse As System.Windows.Forms.Label
    Friend WithEvents lblMeilleurTourCourse As System.Windows.Forms.Label
    Friend WithEvents tsmiConcurrentMasquer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiConcurrentPenalite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiConcurrentSep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiConcurrentStatut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentStatutAucun As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentStatut1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentStatut2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentStatut3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentStatut4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentStatut5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentStatut6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentStatut7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentStatut8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentSep5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmsPassage As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiPassageSupprimer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPassageSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiTempsTourValider As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTempsTourSupprimer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPassageSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiIdentifierConcurrent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiNepasIdentifierConcurrent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPassageSep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiInsererDrapeau As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiInsererDrapeauVert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiInsererDrapeauJaune As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiInsererDrapeauRouge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiInsererDrapeauDamier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPassageSep5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiPassageManuel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPassageValider As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPassagesAfficher As System.Windows.Forms.ToolStripMenuItem
    Private components As System.ComponentModel.IContainer
End Class
