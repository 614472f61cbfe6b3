Partial Class FormMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents tsmiChampionnatParametreImpression As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiLangue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiLangueAnglais As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiLangueFrancais As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiGestionDossierSeparateur2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiGestionFusionAttribuerPoints As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbImporter As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsbExporter As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmiImporterConcurrentFichier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImporterCourseReseau As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExporterConcurrentFichier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExporterCourseFichier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbSeparateur4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiGestionDossierCopierConcurrents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbImprimer As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmiImprimerClassement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImprimerSeparateur1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiImprimerGrilleDepart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImprimerSeparateur2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiImprimerPassageConcurrent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImprimerLapChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiChampionnatModifierManche As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAttributionTRConcurrent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbSeparateur5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tsmiModuleSeparateur1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiModuleSeparateur2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiModuleCalculEcartResultat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbTVAfficherResultat As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbTVAfficherMessage As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSeparateur6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiImporterPassageCarteSD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiChronoCompteur As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsslLiveInternet As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tspbLiveInternet As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents tsmiFFM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImporterDatabaseFFM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImporterConcurrentFFM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFFMSeparateur1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiExporterConcurrentFFM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMiseAJourAutomatique As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripSeparator

End Class
