Partial Class FormApercuImpression
    Inherits System.Windows.Forms.Form

    Friend WithEvents tsbPageSuivante As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDernierePage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbImprimer As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents PageSetupDialog As System.Windows.Forms.PageSetupDialog
    Friend WithEvents tsbZoomMoins As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbZoomPlus As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbMiseEnPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslZoom As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsbModifierColonne As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsslPage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslListeModele As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tscbModeleColonnes As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsbEnregistrerModeleColonnes As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssSeparateur1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbSupprimerModeleColonnes As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmsApercu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiAjouterSupprimerColonnes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents tsmiChangerPolice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiChangerPoliceToutes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbModifierEntetePiedPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbFermer As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsslAide As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents dgvApercu As Elite.DataGridViewConcurrent
    Friend WithEvents dgvInfo As System.Windows.Forms.DataGridView
    Friend WithEvents colInfo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tscbZoomImpression As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsddbExporter As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmiPressePapier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFichierTexte As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MonPrintPreviewControl As System.Windows.Forms.PrintPreviewControl
End Class
