Partial Class FormControleHoraire
    Inherits System.Windows.Forms.Form

    Friend WithEvents btAnomaliesAfficher As System.Windows.Forms.Button
    Friend WithEvents btAnomaliesCopier As System.Windows.Forms.Button
    Friend WithEvents cbAnomaliesAfficher As System.Windows.Forms.ComboBox
    Friend WithEvents dgvAnomaliesConcurrent As System.Windows.Forms.DataGridView
    Friend WithEvents lblConfigurationMemeConfiguration As System.Windows.Forms.Label
    Friend WithEvents gbTraitementClassement As System.Windows.Forms.GroupBox
    Friend WithEvents lblTraitementPrecisionTemps As System.Windows.Forms.Label
    Friend WithEvents cbTraitementPrecisionTemps As System.Windows.Forms.ComboBox
    Friend WithEvents lblTraitementCalculerClassement As System.Windows.Forms.Label
    Friend WithEvents gbTraitementCH As System.Windows.Forms.GroupBox
    Friend WithEvents lblTraitementImporterCH As System.Windows.Forms.Label
    Friend WithEvents lblTraitementViderCH As System.Windows.Forms.Label
    Friend WithEvents tpModification As System.Windows.Forms.TabPage
    Friend WithEvents gbTraitementPassageManuel As System.Windows.Forms.GroupBox
    Friend WithEvents numTraitementPassageManuelCHReel As System.Windows.Forms.NumericUpDown
    Friend WithEvents dgvTraitementPassageManuel As System.Windows.Forms.DataGridView
    Friend WithEvents dtTraitementPassageManuelHeureReel As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtTraitementPassageManuelDateReel As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTraitementPassageManuelHeureReel As System.Windows.Forms.Label
    Friend WithEvents lblTraitementPassageManuelCHReel As System.Windows.Forms.Label
    Friend WithEvents btTraitementPassageManuelEnregistrer As System.Windows.Forms.Button
    Friend WithEvents cbTraitementPassageManuelConcurrent As System.Windows.Forms.ComboBox
    Friend WithEvents lblTraitementPassageManuelAttribuerConcurrent As System.Windows.Forms.Label
    Friend WithEvents gbModificationNeutralisationCategorie As System.Windows.Forms.GroupBox
    Friend WithEvents lblModificationNeutralisationCategorie As System.Windows.Forms.Label
    Friend WithEvents btModificationNeutralisationCategorieEnregistrer As System.Windows.Forms.Button
    Friend WithEvents lblModificationNeutralisationCategorieIndexCH As System.Windows.Forms.Label
    Friend WithEvents btPassagesExporter As System.Windows.Forms.Button
    Friend WithEvents btPassagesImprimer As System.Windows.Forms.Button
    Friend WithEvents btPassagesCopier As System.Windows.Forms.Button
    Friend WithEvents ColPassagesCH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPassagesCHAPointer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPassagesCHPointe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPassagesTempsCH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPassagesHeureDepart As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPassagesHeureTheorique As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPassagesHeureIdeale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPassagesHeureReelle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPassagesPenaliteCH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPassagesNeutralisationCH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPassagesId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents btTraitementAttribuerTranspondeur As System.Windows.Forms.Button
    Friend WithEvents gbModificationsPenalite As System.Windows.Forms.GroupBox
    Friend WithEvents dgvModificationPenalite As System.Windows.Forms.DataGridView
    Friend WithEvents btModificationsPenaliteAjouter As System.Windows.Forms.Button
    Friend WithEvents lblModificationsPenaliteTempsCumule As System.Windows.Forms.Label
    Friend WithEvents cbModificationsPenaliteConcurrent As System.Windows.Forms.ComboBox
    Friend WithEvents lblModificationsPenaliteConcurrent As System.Windows.Forms.Label
    Friend WithEvents mhModificationsPenaliteTempsCumule As Elite.MasqueHeure
    Friend WithEvents btModificationsPenaliteEnregistrer As System.Windows.Forms.Button

End Class
