<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormExportXML
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tvListeCourse = New System.Windows.Forms.TreeView()
        Me.lblListeCourseExporter = New System.Windows.Forms.Label()
        Me.btFermer = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.btDeselectionnerTout = New System.Windows.Forms.Button()
        Me.btSelectionnerToutDossier = New System.Windows.Forms.Button()
        Me.btDeselectionnerToutDossier = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.btSelectionnerTout = New System.Windows.Forms.Button()
        Me.lblTypeExport = New System.Windows.Forms.Label()
        Me.cbExportXML = New System.Windows.Forms.ComboBox()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'tvListeCourse
        '
        Me.tvListeCourse.CheckBoxes = True
        Me.tvListeCourse.Location = New System.Drawing.Point(12, 96)
        Me.tvListeCourse.Name = "tvListeCourse"
        Me.tvListeCourse.Size = New System.Drawing.Size(394, 408)
        Me.tvListeCourse.TabIndex = 0
        '
        'lblListeCourseExporter
        '
        Me.lblListeCourseExporter.AutoSize = True
        Me.lblListeCourseExporter.Location = New System.Drawing.Point(9, 69)
        Me.lblListeCourseExporter.Name = "lblListeCourseExporter"
        Me.lblListeCourseExporter.Size = New System.Drawing.Size(111, 13)
        Me.lblListeCourseExporter.TabIndex = 1
        Me.lblListeCourseExporter.Text = "lblListeCourseExporter"
        '
        'btFermer
        '
        Me.btFermer.AutoSize = True
        Me.btFermer.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btFermer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFermer.Location = New System.Drawing.Point(313, 521)
        Me.btFermer.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btFermer.Name = "btFermer"
        Me.btFermer.Size = New System.Drawing.Size(93, 23)
        Me.btFermer.TabIndex = 3
        Me.btFermer.Text = "btFermer"
        Me.btFermer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btFermer.UseVisualStyleBackColor = True
        '
        'btOK
        '
        Me.btOK.AutoSize = True
        Me.btOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.Location = New System.Drawing.Point(214, 521)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(93, 23)
        Me.btOK.TabIndex = 2
        Me.btOK.Text = "btOK"
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btOK.UseVisualStyleBackColor = True
        '
        'btDeselectionnerTout
        '
        Me.btDeselectionnerTout.Image = Global.Elite.My.Resources.Resources.DecocherTout
        Me.btDeselectionnerTout.Location = New System.Drawing.Point(298, 63)
        Me.btDeselectionnerTout.Name = "btDeselectionnerTout"
        Me.btDeselectionnerTout.Size = New System.Drawing.Size(32, 24)
        Me.btDeselectionnerTout.TabIndex = 4
        Me.btDeselectionnerTout.UseVisualStyleBackColor = True
        '
        'btSelectionnerToutDossier
        '
        Me.btSelectionnerToutDossier.Image = Global.Elite.My.Resources.Resources.CocherDossier
        Me.btSelectionnerToutDossier.Location = New System.Drawing.Point(336, 63)
        Me.btSelectionnerToutDossier.Name = "btSelectionnerToutDossier"
        Me.btSelectionnerToutDossier.Size = New System.Drawing.Size(32, 24)
        Me.btSelectionnerToutDossier.TabIndex = 4
        Me.btSelectionnerToutDossier.UseVisualStyleBackColor = True
        '
        'btDeselectionnerToutDossier
        '
        Me.btDeselectionnerToutDossier.Image = Global.Elite.My.Resources.Resources.DecocherDossier
        Me.btDeselectionnerToutDossier.Location = New System.Drawing.Point(374, 63)
        Me.btDeselectionnerToutDossier.Name = "btDeselectionnerToutDossier"
        Me.btDeselectionnerToutDossier.Size = New System.Drawing.Size(32, 24)
        Me.btDeselectionnerToutDossier.TabIndex = 4
        Me.btDeselectionnerToutDossier.UseVisualStyleBackColor = True
        '
        'btSelectionnerTout
        '
        Me.btSelectionnerTout.Image = Global.Elite.My.Resources.Resources.CocherTout
        Me.btSelectionnerTout.Location = New System.Drawing.Point(260, 63)
        Me.btSelectionnerTout.Name = "btSelectionnerTout"
        Me.btSelectionnerTout.Size = New System.Drawing.Size(32, 24)
        Me.btSelectionnerTout.TabIndex = 4
        Me.btSelectionnerTout.UseVisualStyleBackColor = True
        '
        'lblTypeExport
        '
        Me.lblTypeExport.AutoSize = True
        Me.lblTypeExport.Location = New System.Drawing.Point(9, 15)
        Me.lblTypeExport.Name = "lblTypeExport"
        Me.lblTypeExport.Size = New System.Drawing.Size(71, 13)
        Me.lblTypeExport.TabIndex = 5
        Me.lblTypeExport.Text = "lblTypeExport"
        '
        'cbExportXML
        '
        Me.cbExportXML.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExportXML.FormattingEnabled = True
        Me.cbExportXML.Location = New System.Drawing.Point(149, 12)
        Me.cbExportXML.Name = "cbExportXML"
        Me.cbExportXML.Size = New System.Drawing.Size(257, 21)
        Me.cbExportXML.TabIndex = 6
        '
        'FormExportXML
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btFermer
        Me.ClientSize = New System.Drawing.Size(418, 552)
        Me.Controls.Add(Me.cbExportXML)
        Me.Controls.Add(Me.lblTypeExport)
        Me.Controls.Add(Me.btDeselectionnerToutDossier)
        Me.Controls.Add(Me.btSelectionnerToutDossier)
        Me.Controls.Add(Me.btDeselectionnerTout)
        Me.Controls.Add(Me.btSelectionnerTout)
        Me.Controls.Add(Me.btFermer)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.lblListeCourseExporter)
        Me.Controls.Add(Me.tvListeCourse)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormExportXML"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormExportXML"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tvListeCourse As System.Windows.Forms.TreeView
    Friend WithEvents lblListeCourseExporter As System.Windows.Forms.Label
    Friend WithEvents btFermer As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents btSelectionnerTout As System.Windows.Forms.Button
    Friend WithEvents btDeselectionnerTout As System.Windows.Forms.Button
    Friend WithEvents btSelectionnerToutDossier As System.Windows.Forms.Button
    Friend WithEvents btDeselectionnerToutDossier As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblTypeExport As System.Windows.Forms.Label
    Friend WithEvents cbExportXML As System.Windows.Forms.ComboBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
