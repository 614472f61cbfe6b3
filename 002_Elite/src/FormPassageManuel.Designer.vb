<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPassageManuel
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
        Me.components = New System.ComponentModel.Container()
        Me.flpBtEnregistrer = New System.Windows.Forms.FlowLayoutPanel()
        Me.btPasser = New System.Windows.Forms.Button()
        Me.btValider = New System.Windows.Forms.Button()
        Me.gbBuffer = New System.Windows.Forms.GroupBox()
        Me.lblCanal = New System.Windows.Forms.Label()
        Me.lblTitreCanal = New System.Windows.Forms.Label()
        Me.lblTpsCumule = New System.Windows.Forms.Label()
        Me.lblTitreTpsCumule = New System.Windows.Forms.Label()
        Me.lblId = New System.Windows.Forms.Label()
        Me.lblPassageId = New System.Windows.Forms.Label()
        Me.btTrouverMAN = New System.Windows.Forms.Button()
        Me.cbConcurrent = New System.Windows.Forms.ComboBox()
        Me.lblAttribuerConcurrent = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.flpBtEnregistrer.SuspendLayout()
        Me.gbBuffer.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'flpBtEnregistrer
        '
        Me.flpBtEnregistrer.AutoSize = True
        Me.flpBtEnregistrer.Controls.Add(Me.btPasser)
        Me.flpBtEnregistrer.Controls.Add(Me.btValider)
        Me.flpBtEnregistrer.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flpBtEnregistrer.Location = New System.Drawing.Point(8, 137)
        Me.flpBtEnregistrer.Name = "flpBtEnregistrer"
        Me.flpBtEnregistrer.Size = New System.Drawing.Size(436, 29)
        Me.flpBtEnregistrer.TabIndex = 1
        '
        'btPasser
        '
        Me.btPasser.AutoSize = True
        Me.btPasser.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btPasser.Location = New System.Drawing.Point(343, 3)
        Me.btPasser.Margin = New System.Windows.Forms.Padding(6, 3, 0, 3)
        Me.btPasser.Name = "btPasser"
        Me.btPasser.Size = New System.Drawing.Size(93, 23)
        Me.btPasser.TabIndex = 1
        Me.btPasser.Text = "Passer"
        Me.btPasser.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btPasser.UseVisualStyleBackColor = True
        '
        'btValider
        '
        Me.btValider.AutoSize = True
        Me.btValider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btValider.Location = New System.Drawing.Point(238, 3)
        Me.btValider.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.btValider.Name = "btValider"
        Me.btValider.Size = New System.Drawing.Size(93, 23)
        Me.btValider.TabIndex = 0
        Me.btValider.Text = "Valider"
        Me.btValider.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btValider.UseVisualStyleBackColor = True
        '
        'gbBuffer
        '
        Me.gbBuffer.Controls.Add(Me.lblCanal)
        Me.gbBuffer.Controls.Add(Me.lblTitreCanal)
        Me.gbBuffer.Controls.Add(Me.lblTpsCumule)
        Me.gbBuffer.Controls.Add(Me.lblTitreTpsCumule)
        Me.gbBuffer.Controls.Add(Me.lblId)
        Me.gbBuffer.Controls.Add(Me.lblPassageId)
        Me.gbBuffer.Controls.Add(Me.btTrouverMAN)
        Me.gbBuffer.Controls.Add(Me.cbConcurrent)
        Me.gbBuffer.Controls.Add(Me.lblAttribuerConcurrent)
        Me.gbBuffer.Location = New System.Drawing.Point(8, 8)
        Me.gbBuffer.Name = "gbBuffer"
        Me.gbBuffer.Size = New System.Drawing.Size(436, 125)
        Me.gbBuffer.TabIndex = 0
        Me.gbBuffer.TabStop = False
        Me.gbBuffer.Text = "GroupBox1"
        '
        'lblId
        '
        Me.lblId.Location = New System.Drawing.Point(171, 17)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(50, 23)
        Me.lblId.TabIndex = 29
        Me.lblId.Text = "99999"
        Me.lblId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPassageId
        '
        Me.lblPassageId.Location = New System.Drawing.Point(9, 17)
        Me.lblPassageId.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPassageId.Name = "lblPassageId"
        Me.lblPassageId.Size = New System.Drawing.Size(156, 23)
        Me.lblPassageId.TabIndex = 2
        Me.lblPassageId.Text = "Passage Id :"
        Me.lblPassageId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btTrouverMAN
        '
        Me.btTrouverMAN.AutoSize = True
        Me.btTrouverMAN.Image = My.Resources.Resources.Afficher16x16
        Me.btTrouverMAN.Location = New System.Drawing.Point(227, 17)
        Me.btTrouverMAN.Name = "btTrouverMAN"
        Me.btTrouverMAN.Size = New System.Drawing.Size(33, 23)
        Me.btTrouverMAN.TabIndex = 1
        Me.btTrouverMAN.UseVisualStyleBackColor = True
        '
        'lblTitreTpsCumule
        '
        Me.lblTitreTpsCumule.Location = New System.Drawing.Point(9, 42)
        Me.lblTitreTpsCumule.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTitreTpsCumule.Name = "lblTitreTpsCumule"
        Me.lblTitreTpsCumule.Size = New System.Drawing.Size(156, 23)
        Me.lblTitreTpsCumule.TabIndex = 3
        Me.lblTitreTpsCumule.Text = "Temps :"
        Me.lblTitreTpsCumule.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTpsCumule
        '
        Me.lblTpsCumule.Location = New System.Drawing.Point(171, 42)
        Me.lblTpsCumule.Name = "lblTpsCumule"
        Me.lblTpsCumule.Size = New System.Drawing.Size(253, 23)
        Me.lblTpsCumule.TabIndex = 4
        Me.lblTpsCumule.Text = "00:00:00.000"
        Me.lblTpsCumule.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitreCanal
        '
        Me.lblTitreCanal.Location = New System.Drawing.Point(9, 67)
        Me.lblTitreCanal.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTitreCanal.Name = "lblTitreCanal"
        Me.lblTitreCanal.Size = New System.Drawing.Size(156, 23)
        Me.lblTitreCanal.TabIndex = 5
        Me.lblTitreCanal.Text = "Canal :"
        Me.lblTitreCanal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCanal
        '
        Me.lblCanal.Location = New System.Drawing.Point(171, 67)
        Me.lblCanal.Name = "lblCanal"
        Me.lblCanal.Size = New System.Drawing.Size(253, 23)
        Me.lblCanal.TabIndex = 6
        Me.lblCanal.Text = "STA"
        Me.lblCanal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbConcurrent
        '
        Me.cbConcurrent.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbConcurrent.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbConcurrent.FormattingEnabled = True
        Me.cbConcurrent.Location = New System.Drawing.Point(171, 94)
        Me.cbConcurrent.Name = "cbConcurrent"
        Me.cbConcurrent.Size = New System.Drawing.Size(253, 21)
        Me.cbConcurrent.TabIndex = 0
        '
        'lblAttribuerConcurrent
        '
        Me.lblAttribuerConcurrent.Location = New System.Drawing.Point(9, 94)
        Me.lblAttribuerConcurrent.Margin = New System.Windows.Forms.Padding(3)
        Me.lblAttribuerConcurrent.Name = "lblAttribuerConcurrent"
        Me.lblAttribuerConcurrent.Size = New System.Drawing.Size(156, 23)
        Me.lblAttribuerConcurrent.TabIndex = 7
        Me.lblAttribuerConcurrent.Text = "concurrent :"
        Me.lblAttribuerConcurrent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'FormPassageManuel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(453, 170)
        Me.Controls.Add(Me.flpBtEnregistrer)
        Me.Controls.Add(Me.gbBuffer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "FormPassageManuel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FormPassageManuel"
        Me.flpBtEnregistrer.ResumeLayout(False)
        Me.flpBtEnregistrer.PerformLayout()
        Me.gbBuffer.ResumeLayout(False)
        Me.gbBuffer.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents flpBtEnregistrer As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btPasser As System.Windows.Forms.Button
    Friend WithEvents btValider As System.Windows.Forms.Button
    Friend WithEvents gbBuffer As System.Windows.Forms.GroupBox
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents lblPassageId As System.Windows.Forms.Label
    Friend WithEvents lblTitreTpsCumule As System.Windows.Forms.Label
    Friend WithEvents lblTpsCumule As System.Windows.Forms.Label
    Friend WithEvents lblTitreCanal As System.Windows.Forms.Label
    Friend WithEvents lblCanal As System.Windows.Forms.Label
    Friend WithEvents btTrouverMAN As System.Windows.Forms.Button
    Friend WithEvents cbConcurrent As System.Windows.Forms.ComboBox
    Friend WithEvents lblAttribuerConcurrent As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
