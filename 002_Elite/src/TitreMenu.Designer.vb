<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TitreMenu
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelTitre = New System.Windows.Forms.Label
        Me.LabelPunaise = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'LabelTitre
        '
        Me.LabelTitre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelTitre.AutoSize = True
        Me.LabelTitre.Location = New System.Drawing.Point(3, 4)
        Me.LabelTitre.Name = "LabelTitre"
        Me.LabelTitre.Size = New System.Drawing.Size(89, 13)
        Me.LabelTitre.TabIndex = 0
        Me.LabelTitre.Text = "Liste des courses"
        '
        'LabelPunaise
        '
        Me.LabelPunaise.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelPunaise.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelPunaise.Image = My.Resources.Resources.MenuFermer16x16
        Me.LabelPunaise.Location = New System.Drawing.Point(131, 2)
        Me.LabelPunaise.Name = "LabelPunaise"
        Me.LabelPunaise.Size = New System.Drawing.Size(16, 16)
        Me.LabelPunaise.TabIndex = 1
        '
        'TitreMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSlateGray
        Me.Controls.Add(Me.LabelPunaise)
        Me.Controls.Add(Me.LabelTitre)
        Me.ForeColor = System.Drawing.Color.White
        Me.Name = "TitreMenu"
        Me.Size = New System.Drawing.Size(150, 18)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelTitre As System.Windows.Forms.Label
    Friend WithEvents LabelPunaise As System.Windows.Forms.Label

End Class
