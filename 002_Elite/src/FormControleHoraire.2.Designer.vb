Partial Class FormControleHoraire
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpConfiguration As System.Windows.Forms.TabPage
    Friend WithEvents tpPassages As System.Windows.Forms.TabPage
    Friend WithEvents flpBtEnregistrer As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btAnnuler As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents dgvConfigurationListeCH As System.Windows.Forms.DataGridView
    Friend WithEvents gbConfigurationListeCH As System.Windows.Forms.GroupBox
    Friend WithEvents btConfigurationListeCHBas As System.Windows.Forms.Button
    Friend WithEvents btConfigurationListeCHHaut As System.Windows.Forms.Button
    Friend WithEvents gbConfigurationSelectionCategorie As System.Windows.Forms.GroupBox
    Friend WithEvents dgvPassagesListePassage As System.Windows.Forms.DataGridView
    Friend WithEvents lblPassagesAfficher As System.Windows.Forms.Label
    Friend WithEvents cbPassagesConcurrent As System.Windows.Forms.ComboBox
    Friend WithEvents gbPassagesListePassage As System.Windows.Forms.GroupBox
    Friend WithEvents btTraitementCalculerClassement As System.Windows.Forms.Button
    Friend WithEvents btConfigurationColler As System.Windows.Forms.Button
    Friend WithEvents btConfigurationCopier As System.Windows.Forms.Button
    Friend WithEvents btTraitementImportCH As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btPassagesSauvegarderNeutralisation As System.Windows.Forms.Button
    Friend WithEvents gbConfigurationStatutConcurrent As System.Windows.Forms.GroupBox
    Friend WithEvents lblConfigurationRetardMaxCH As System.Windows.Forms.Label
    Friend WithEvents lblConfigurationStatutTempsMaxCH As System.Windows.Forms.Label
    Friend WithEvents cbConfigurationStatutTempsMaxCH As System.Windows.Forms.ComboBox
    Friend WithEvents numConfigurationTempsMaxCH As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPassagesTotalPenalite As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitre As System.Windows.Forms.Label
    Friend WithEvents gbConfigurationSelectionCourse As System.Windows.Forms.GroupBox
    Friend WithEvents tvConfigurationSelectionCourse As System.Windows.Forms.TreeView
    Friend WithEvents tpTraitement As System.Windows.Forms.TabPage
    Friend WithEvents btConfigurationSauvegarderCH As System.Windows.Forms.Button
    Friend WithEvents chklbConfigurationSauvegardeMultiple As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblConfigurationCategorie As System.Windows.Forms.Label
    Friend WithEvents lblmin As System.Windows.Forms.Label
    Friend WithEvents cbConfigurationCategorie As System.Windows.Forms.ComboBox
    Friend WithEvents pbProgression As System.Windows.Forms.ProgressBar
    Friend WithEvents bwImport As System.ComponentModel.BackgroundWorker
    Friend WithEvents btTraitementViderCH As System.Windows.Forms.Button
    Friend WithEvents lblPassagesCategorie As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents bwClassement As System.ComponentModel.BackgroundWorker
    Friend WithEvents btAppliquer As System.Windows.Forms.Button
    Friend WithEvents lblConfigurationStatutManqueCH As System.Windows.Forms.Label
    Friend WithEvents cbConfigurationStatutManqueCH As System.Windows.Forms.ComboBox
    Friend WithEvents tpAnomalies As System.Windows.Forms.TabPage
    Friend WithEvents gbAnomaliesConcurrent As System.Windows.Forms.GroupBox
    Friend WithEvents btAnomaliesExporter As System.Windows.Forms.Button
    Friend WithEvents btAnomaliesImprimer As System.Windows.Forms.Button

End Class
