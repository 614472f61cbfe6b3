Partial Class FormApercuImpression
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormApercuImpression))
        Me.PrintDocument = New System.Drawing.Printing.PrintDocument
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tslListeModele = New System.Windows.Forms.ToolStripLabel
        Me.tscbModeleColonnes = New System.Windows.Forms.ToolStripComboBox
        Me.tsbEnregistrerModeleColonnes = New System.Windows.Forms.ToolStripButton
        Me.tsbSupprimerModeleColonnes = New System.Windows.Forms.ToolStripButton
        Me.tssSeparateur1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbPremierePage = New System.Windows.Forms.ToolStripButton
        Me.tsbPagePrecedente = New System.Windows.Forms.ToolStripButton
        Me.tsbPageSuivante = New System.Windows.Forms.ToolStripButton
        Me.tsbDernierePage = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbZoomMoins = New System.Windows.Forms.ToolStripButton
        Me.tsbZoomPlus = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tscbZoomImpression = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbModifierColonne = New System.Windows.Forms.ToolStripButton
        Me.tsbModifierEntetePiedPage = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbMiseEnPage = New System.Windows.Forms.ToolStripButton
        Me.tsbImprimer = New System.Windows.Forms.ToolStripButton
        Me.tsddbExporter = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsmiPressePapier = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiFichierTexte = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbFermer = New System.Windows.Forms.ToolStripButton
        Me.PrintDialog = New System.Windows.Forms.PrintDialog
        Me.PageSetupDialog = New System.Windows.Forms.PageSetupDialog
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.tsslPage = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslZoom = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslAide = New System.Windows.Forms.ToolStripStatusLabel
        Me.cmsApercu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiChangerPolice = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiChangerPoliceToutes = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiAjouterSupprimerColonnes = New System.Windows.Forms.ToolStripMenuItem
        Me.FontDialog = New System.Windows.Forms.FontDialog
        Me.dgvInfo = New System.Windows.Forms.DataGridView
        Me.colInfo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvApercu = New Elite.DataGridViewConcurrent
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.cmsApercu.SuspendLayout()
        CType(Me.dgvInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvApercu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PrintDocument
        '
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslListeModele, Me.tscbModeleColonnes, Me.tsbEnregistrerModeleColonnes, Me.tsbSupprimerModeleColonnes, Me.tssSeparateur1, Me.tsbPremierePage, Me.tsbPagePrecedente, Me.tsbPageSuivante, Me.tsbDernierePage, Me.ToolStripSeparator1, Me.tsbZoomMoins, Me.tsbZoomPlus, Me.ToolStripSeparator3, Me.tscbZoomImpression, Me.ToolStripLabel1, Me.ToolStripSeparator2, Me.tsbModifierColonne, Me.tsbModifierEntetePiedPage, Me.ToolStripSeparator4, Me.tsbMiseEnPage, Me.tsbImprimer, Me.tsddbExporter, Me.ToolStripSeparator5, Me.tsbFermer})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(955, 31)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tslListeModele
        '
        Me.tslListeModele.Name = "tslListeModele"
        Me.tslListeModele.Size = New System.Drawing.Size(106, 28)
        Me.tslListeModele.Text = "Liste des modèles :"
        '
        'tscbModeleColonnes
        '
        Me.tscbModeleColonnes.AutoSize = False
        Me.tscbModeleColonnes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscbModeleColonnes.DropDownWidth = 500
        Me.tscbModeleColonnes.Name = "tscbModeleColonnes"
        Me.tscbModeleColonnes.Size = New System.Drawing.Size(300, 23)
        Me.tscbModeleColonnes.Sorted = True
        '
        'tsbEnregistrerModeleColonnes
        '
        Me.tsbEnregistrerModeleColonnes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEnregistrerModeleColonnes.Image = My.Resources.Resources.Enregistrer24x24
        Me.tsbEnregistrerModeleColonnes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEnregistrerModeleColonnes.Name = "tsbEnregistrerModeleColonnes"
        Me.tsbEnregistrerModeleColonnes.Size = New System.Drawing.Size(28, 28)
        Me.tsbEnregistrerModeleColonnes.Text = "Enregistrer comme modèle"
        '
        'tsbSupprimerModeleColonnes
        '
        Me.tsbSupprimerModeleColonnes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSupprimerModeleColonnes.Enabled = False
        Me.tsbSupprimerModeleColonnes.Image = My.Resources.Resources.Supprimer24x24
        Me.tsbSupprimerModeleColonnes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSupprimerModeleColonnes.Name = "tsbSupprimerModeleColonnes"
        Me.tsbSupprimerModeleColonnes.Size = New System.Drawing.Size(28, 28)
        Me.tsbSupprimerModeleColonnes.Text = "Enregistrer comme modèle"
        '
        'tssSeparateur1
        '
        Me.tssSeparateur1.Name = "tssSeparateur1"
        Me.tssSeparateur1.Size = New System.Drawing.Size(6, 31)
        '
        'tsbPremierePage
        '
        Me.tsbPremierePage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPremierePage.Image = My.Resources.Resources.NavigationDebut24x24
        Me.tsbPremierePage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPremierePage.Name = "tsbPremierePage"
        Me.tsbPremierePage.Size = New System.Drawing.Size(28, 28)
        Me.tsbPremierePage.Text = "ToolStripButton1"
        '
        'tsbPagePrecedente
        '
        Me.tsbPagePrecedente.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPagePrecedente.Image = My.Resources.Resources.NavigationPrecedente24x24
        Me.tsbPagePrecedente.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPagePrecedente.Name = "tsbPagePrecedente"
        Me.tsbPagePrecedente.Size = New System.Drawing.Size(28, 28)
        Me.tsbPagePrecedente.Text = "ToolStripButton2"
        '
        'tsbPageSuivante
        '
        Me.tsbPageSuivante.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPageSuivante.Image = My.Resources.Resources.NavigationSuivante24x24
        Me.tsbPageSuivante.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPageSuivante.Name = "tsbPageSuivante"
        Me.tsbPageSuivante.Size = New System.Drawing.Size(28, 28)
        Me.tsbPageSuivante.Text = "ToolStripButton3"
        '
        'tsbDernierePage
        '
        Me.tsbDernierePage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDernierePage.Image = My.Resources.Resources.NavigationFin24x24
        Me.tsbDernierePage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDernierePage.Name = "tsbDernierePage"
        Me.tsbDernierePage.Size = New System.Drawing.Size(28, 28)
        Me.tsbDernierePage.Text = "ToolStripButton4"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'tsbZoomMoins
        '
        Me.tsbZoomMoins.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbZoomMoins.Image = My.Resources.Resources.ZoomMoins24x24
        Me.tsbZoomMoins.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbZoomMoins.Name = "tsbZoomMoins"
        Me.tsbZoomMoins.Size = New System.Drawing.Size(28, 28)
        Me.tsbZoomMoins.Text = "ToolStripButton6"
        '
        'tsbZoomPlus
        '
        Me.tsbZoomPlus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbZoomPlus.Image = My.Resources.Resources.ZoomPlus24x24
        Me.tsbZoomPlus.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbZoomPlus.Name = "tsbZoomPlus"
        Me.tsbZoomPlus.Size = New System.Drawing.Size(28, 28)
        Me.tsbZoomPlus.Text = "ToolStripButton7"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'tscbZoomImpression
        '
        Me.tscbZoomImpression.AutoSize = False
        Me.tscbZoomImpression.Name = "tscbZoomImpression"
        Me.tscbZoomImpression.Size = New System.Drawing.Size(121, 23)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(17, 28)
        Me.ToolStripLabel1.Text = "%"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
        '
        'tsbModifierColonne
        '
        Me.tsbModifierColonne.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbModifierColonne.Image = My.Resources.Resources.ColonnesModifier24x24
        Me.tsbModifierColonne.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbModifierColonne.Name = "tsbModifierColonne"
        Me.tsbModifierColonne.Size = New System.Drawing.Size(28, 28)
        Me.tsbModifierColonne.Text = "ToolStripButton1"
        '
        'tsbModifierEntetePiedPage
        '
        Me.tsbModifierEntetePiedPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbModifierEntetePiedPage.Image = My.Resources.Resources.TexteModifier24x24
        Me.tsbModifierEntetePiedPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbModifierEntetePiedPage.Name = "tsbModifierEntetePiedPage"
        Me.tsbModifierEntetePiedPage.Size = New System.Drawing.Size(28, 28)
        Me.tsbModifierEntetePiedPage.Text = "ToolStripButton1"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'tsbMiseEnPage
        '
        Me.tsbMiseEnPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbMiseEnPage.Image = My.Resources.Resources.ImprimanteModifier24x24
        Me.tsbMiseEnPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbMiseEnPage.Name = "tsbMiseEnPage"
        Me.tsbMiseEnPage.Size = New System.Drawing.Size(28, 28)
        '
        'tsbImprimer
        '
        Me.tsbImprimer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbImprimer.Image = My.Resources.Resources.Imprimante24x24
        Me.tsbImprimer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbImprimer.Name = "tsbImprimer"
        Me.tsbImprimer.Size = New System.Drawing.Size(28, 28)
        '
        'tsddbExporter
        '
        Me.tsddbExporter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsddbExporter.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPressePapier, Me.tsmiFichierTexte})
        Me.tsddbExporter.Image = My.Resources.Resources.Export24x24
        Me.tsddbExporter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbExporter.Name = "tsddbExporter"
        Me.tsddbExporter.Size = New System.Drawing.Size(37, 28)
        Me.tsddbExporter.Text = "ToolStripDropDownButton1"
        '
        'tsmiPressePapier
        '
        Me.tsmiPressePapier.Name = "tsmiPressePapier"
        Me.tsmiPressePapier.Size = New System.Drawing.Size(163, 22)
        Me.tsmiPressePapier.Text = "tsmiPressePapier"
        '
        'tsmiFichierTexte
        '
        Me.tsmiFichierTexte.Name = "tsmiFichierTexte"
        Me.tsmiFichierTexte.Size = New System.Drawing.Size(163, 22)
        Me.tsmiFichierTexte.Text = "tsmiFichierTexte"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
        '
        'tsbFermer
        '
        Me.tsbFermer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFermer.Image = My.Resources.Resources.Quitter24x24
        Me.tsbFermer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFermer.Name = "tsbFermer"
        Me.tsbFermer.Size = New System.Drawing.Size(28, 28)
        '
        'PrintDialog
        '
        Me.PrintDialog.AllowCurrentPage = True
        Me.PrintDialog.AllowSomePages = True
        Me.PrintDialog.Document = Me.PrintDocument
        Me.PrintDialog.ShowHelp = True
        Me.PrintDialog.UseEXDialog = True
        '
        'PageSetupDialog
        '
        Me.PageSetupDialog.Document = Me.PrintDocument
        Me.PageSetupDialog.EnableMetric = True
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslPage, Me.tsslZoom, Me.tsslAide})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 400)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(955, 24)
        Me.StatusStrip.TabIndex = 2
        Me.StatusStrip.Text = "StatusStrip1"
        '
        'tsslPage
        '
        Me.tsslPage.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslPage.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.tsslPage.Name = "tsslPage"
        Me.tsslPage.Size = New System.Drawing.Size(69, 19)
        Me.tsslPage.Text = "page : 1 / 1"
        '
        'tsslZoom
        '
        Me.tsslZoom.Name = "tsslZoom"
        Me.tsslZoom.Size = New System.Drawing.Size(38, 19)
        Me.tsslZoom.Text = "100 %"
        '
        'tsslAide
        '
        Me.tsslAide.Name = "tsslAide"
        Me.tsslAide.Size = New System.Drawing.Size(121, 19)
        Me.tsslAide.Text = "ToolStripStatusLabel1"
        Me.tsslAide.Visible = False
        '
        'cmsApercu
        '
        Me.cmsApercu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiChangerPolice, Me.tsmiChangerPoliceToutes, Me.ToolStripMenuItem1, Me.tsmiAjouterSupprimerColonnes})
        Me.cmsApercu.Name = "ContextMenuStrip1"
        Me.cmsApercu.Size = New System.Drawing.Size(165, 76)
        '
        'tsmiChangerPolice
        '
        Me.tsmiChangerPolice.Image = My.Resources.Resources.ColonnePoliceCaractere16x16
        Me.tsmiChangerPolice.Name = "tsmiChangerPolice"
        Me.tsmiChangerPolice.Size = New System.Drawing.Size(164, 22)
        Me.tsmiChangerPolice.Text = "changer le police"
        '
        'tsmiChangerPoliceToutes
        '
        Me.tsmiChangerPoliceToutes.Image = My.Resources.Resources.ColonnesPoliceCaractere16x16
        Me.tsmiChangerPoliceToutes.Name = "tsmiChangerPoliceToutes"
        Me.tsmiChangerPoliceToutes.Size = New System.Drawing.Size(164, 22)
        Me.tsmiChangerPoliceToutes.Text = "changer le police"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(161, 6)
        '
        'tsmiAjouterSupprimerColonnes
        '
        Me.tsmiAjouterSupprimerColonnes.Image = My.Resources.Resources.ColonnesModifier16x16
        Me.tsmiAjouterSupprimerColonnes.Name = "tsmiAjouterSupprimerColonnes"
        Me.tsmiAjouterSupprimerColonnes.Size = New System.Drawing.Size(164, 22)
        Me.tsmiAjouterSupprimerColonnes.Text = "ajoutcolonnes"
        '
        'FontDialog
        '
        Me.FontDialog.ShowColor = True
        '
        'dgvInfo
        '
        Me.dgvInfo.AllowUserToAddRows = False
        Me.dgvInfo.AllowUserToDeleteRows = False
        Me.dgvInfo.AllowUserToOrderColumns = True
        Me.dgvInfo.AllowUserToResizeRows = False
        Me.dgvInfo.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvInfo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInfo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colInfo})
        Me.dgvInfo.Location = New System.Drawing.Point(36, 109)
        Me.dgvInfo.Name = "dgvInfo"
        Me.dgvInfo.ReadOnly = True
        Me.dgvInfo.RowHeadersVisible = False
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvInfo.RowsDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvInfo.Size = New System.Drawing.Size(230, 29)
        Me.dgvInfo.TabIndex = 6
        Me.dgvInfo.Visible = False
        '
        'colInfo
        '
        Me.colInfo.HeaderText = "Column1"
        Me.colInfo.Name = "colInfo"
        Me.colInfo.ReadOnly = True
        Me.colInfo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colInfo.Width = 60
        '
        'dgvApercu
        '
        Me.dgvApercu.AllowUserToAddRows = False
        Me.dgvApercu.AllowUserToDeleteRows = False
        Me.dgvApercu.AllowUserToOrderColumns = True
        Me.dgvApercu.AllowUserToResizeRows = False
        Me.dgvApercu.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvApercu.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvApercu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvApercu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvApercu.FichierModele = Nothing
        Me.dgvApercu.Location = New System.Drawing.Point(12, 55)
        Me.dgvApercu.Name = "dgvApercu"
        Me.dgvApercu.ReadOnly = True
        Me.dgvApercu.RowHeadersVisible = False
        Me.dgvApercu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvApercu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvApercu.Size = New System.Drawing.Size(361, 26)
        Me.dgvApercu.TabIndex = 5
        Me.dgvApercu.Visible = False
        '
        'FormApercuImpression
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(955, 424)
        Me.Controls.Add(Me.dgvInfo)
        Me.Controls.Add(Me.dgvApercu)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormApercuImpression"
        Me.Text = "Form1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.cmsApercu.ResumeLayout(False)
        CType(Me.dgvInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvApercu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbPremierePage As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPagePrecedente As System.Windows.Forms.ToolStripButton

End Class
