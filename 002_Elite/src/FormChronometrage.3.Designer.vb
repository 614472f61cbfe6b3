Partial Class FormChronometrage
    Inherits System.Windows.Forms.Form

    Friend WithEvents tsmiPassageSep4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiConcurrentAfficherPassage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentImprimerTourParTour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentSep7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblInfoPassage As System.Windows.Forms.Label
    Friend WithEvents lblInfoClassement As System.Windows.Forms.Label
    Friend WithEvents tsmiPassagesModifier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dgvPassage As Elite.DataGridViewConcurrent
    Friend WithEvents dgvClassement As Elite.DataGridViewConcurrent
    Friend WithEvents tsmiConcurrentModifierPlusieurs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentPenalitePlusieurs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentFiltrer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblFiltreActif As System.Windows.Forms.Label
    Friend WithEvents tsmiConcurrentStatut10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentStatut11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentStatut12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentStatut9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pbDrapeauEnCours As System.Windows.Forms.PictureBox
    Friend WithEvents tsmiConcurrentActifEquipage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentActifEquipageNom1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentActifEquipageNom2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentActifEquipageNom3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentActifEquipageNom4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentActifEquipageNom5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentActifEquipageNom6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentActifEquipageNom7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentActifEquipageNom8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentSep6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiConcurrentActifEquipageAucun As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentActifEquipageSeparateur As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiConcurrentStatutSeparateur As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiPassageManuelAjouter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPassageManuelInserer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerLiveInternetEnduro As System.Windows.Forms.Timer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents tsmiHoraireDepart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConcurrentSep4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiPenalitePosition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPenalitePositionMonter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPenalitePositionDescendre As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPassageActifEquipage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPassageActifEquipageAucun As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator

End Class
