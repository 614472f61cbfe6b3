<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormControleHoraireMAN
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
        Me.btAnnuler = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.gbPassage = New System.Windows.Forms.GroupBox()
        Me.lblHeure = New System.Windows.Forms.Label()
        Me.lblHeureReelle = New System.Windows.Forms.Label()
        Me.lblNumCH = New System.Windows.Forms.Label()
        Me.lblCH = New System.Windows.Forms.Label()
        Me.cbConcurrent = New System.Windows.Forms.ComboBox()
        Me.lblAttribuerConcurrent = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.flpBtEnregistrer.SuspendLayout()
        Me.gbPassage.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'flpBtEnregistrer
        '
        Me.flpBtEnregistrer.AutoSize = True
        Me.flpBtEnregistrer.Controls.Add(Me.btAnnuler)
        Me.flpBtEnregistrer.Controls.Add(Me.btOK)
        Me.flpBtEnregistrer.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flpBtEnregistrer.Location = New System.Drawing.Point(8, 122)
        Me.flpBtEnregistrer.Name = "flpBtEnregistrer"
        Me.flpBtEnregistrer.Size = New System.Drawing.Size(436, 29)
        Me.flpBtEnregistrer.TabIndex = 1
        '
        'btAnnuler
        '
        Me.btAnnuler.AutoSize = True
        Me.btAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAnnuler.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAnnuler.Location = New System.Drawing.Point(343, 3)
        Me.btAnnuler.Margin = New System.Windows.Forms.Padding(6, 3, 0, 3)
        Me.btAnnuler.Name = "btAnnuler"
        Me.btAnnuler.Size = New System.Drawing.Size(93, 23)
        Me.btAnnuler.TabIndex = 1
        Me.btAnnuler.Text = "Nouveau"
        Me.btAnnuler.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btAnnuler.UseVisualStyleBackColor = True
        '
        'btOK
        '
        Me.btOK.AutoSize = True
        Me.btOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.Location = New System.Drawing.Point(238, 3)
        Me.btOK.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(93, 23)
        Me.btOK.TabIndex = 0
        Me.btOK.Text = "Nouveau"
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btOK.UseVisualStyleBackColor = True
        '
        'gbPassage
        '
        Me.gbPassage.Controls.Add(Me.lblHeure)
        Me.gbPassage.Controls.Add(Me.lblHeureReelle)
        Me.gbPassage.Controls.Add(Me.lblNumCH)
        Me.gbPassage.Controls.Add(Me.lblCH)
        Me.gbPassage.Controls.Add(Me.cbConcurrent)
        Me.gbPassage.Controls.Add(Me.lblAttribuerConcurrent)
        Me.gbPassage.Location = New System.Drawing.Point(8, 8)
        Me.gbPassage.Name = "gbPassage"
        Me.gbPassage.Size = New System.Drawing.Size(436, 108)
        Me.gbPassage.TabIndex = 0
        Me.gbPassage.TabStop = False
        Me.gbPassage.Text = "GroupBox1"
        '
        'lblHeure
        '
        Me.lblHeure.Location = New System.Drawing.Point(171, 44)
        Me.lblHeure.Name = "lblHeure"
        Me.lblHeure.Size = New System.Drawing.Size(253, 23)
        Me.lblHeure.TabIndex = 5
        Me.lblHeure.Text = "00:00"
        Me.lblHeure.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHeureReelle
        '
        Me.lblHeureReelle.Location = New System.Drawing.Point(9, 44)
        Me.lblHeureReelle.Margin = New System.Windows.Forms.Padding(3)
        Me.lblHeureReelle.Name = "lblHeureReelle"
        Me.lblHeureReelle.Size = New System.Drawing.Size(156, 23)
        Me.lblHeureReelle.TabIndex = 4
        Me.lblHeureReelle.Text = "Heure :"
        Me.lblHeureReelle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNumCH
        '
        Me.lblNumCH.Location = New System.Drawing.Point(171, 19)
        Me.lblNumCH.Name = "lblNumCH"
        Me.lblNumCH.Size = New System.Drawing.Size(253, 23)
        Me.lblNumCH.TabIndex = 3
        Me.lblNumCH.Text = "999"
        Me.lblNumCH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCH
        '
        Me.lblCH.Location = New System.Drawing.Point(9, 19)
        Me.lblCH.Margin = New System.Windows.Forms.Padding(3)
        Me.lblCH.Name = "lblCH"
        Me.lblCH.Size = New System.Drawing.Size(156, 23)
        Me.lblCH.TabIndex = 2
        Me.lblCH.Text = "CH :"
        Me.lblCH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbConcurrent
        '
        Me.cbConcurrent.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbConcurrent.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbConcurrent.FormattingEnabled = True
        Me.cbConcurrent.Location = New System.Drawing.Point(171, 73)
        Me.cbConcurrent.Name = "cbConcurrent"
        Me.cbConcurrent.Size = New System.Drawing.Size(237, 21)
        Me.cbConcurrent.TabIndex = 0
        '
        'lblAttribuerConcurrent
        '
        Me.lblAttribuerConcurrent.Location = New System.Drawing.Point(9, 73)
        Me.lblAttribuerConcurrent.Margin = New System.Windows.Forms.Padding(3)
        Me.lblAttribuerConcurrent.Name = "lblAttribuerConcurrent"
        Me.lblAttribuerConcurrent.Size = New System.Drawing.Size(156, 23)
        Me.lblAttribuerConcurrent.TabIndex = 1
        Me.lblAttribuerConcurrent.Text = "Concurrent :"
        Me.lblAttribuerConcurrent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'FormControleHoraireMAN
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btAnnuler
        Me.ClientSize = New System.Drawing.Size(452, 158)
        Me.Controls.Add(Me.gbPassage)
        Me.Controls.Add(Me.flpBtEnregistrer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormControleHoraireMAN"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FormControleHoraireMAN"
        Me.flpBtEnregistrer.ResumeLayout(False)
        Me.flpBtEnregistrer.PerformLayout()
        Me.gbPassage.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents flpBtEnregistrer As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btAnnuler As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents gbPassage As System.Windows.Forms.GroupBox
    Friend WithEvents lblHeure As System.Windows.Forms.Label
    Friend WithEvents lblHeureReelle As System.Windows.Forms.Label
    Friend WithEvents lblNumCH As System.Windows.Forms.Label
    Friend WithEvents lblCH As System.Windows.Forms.Label
    Friend WithEvents cbConcurrent As System.Windows.Forms.ComboBox
    Friend WithEvents lblAttribuerConcurrent As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
