<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCompteur
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Me.lblCompteurPassage = New System.Windows.Forms.Label
        Me.btReset = New System.Windows.Forms.Button
        Me.lblNumero5 = New System.Windows.Forms.Label
        Me.lblNumero4 = New System.Windows.Forms.Label
        Me.lblNumero3 = New System.Windows.Forms.Label
        Me.lblNumero2 = New System.Windows.Forms.Label
        Me.lblNumero1 = New System.Windows.Forms.Label
        Me.chkBip = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'lblCompteurPassage
        '
        Me.lblCompteurPassage.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompteurPassage.Location = New System.Drawing.Point(0, 3)
        Me.lblCompteurPassage.Name = "lblCompteurPassage"
        Me.lblCompteurPassage.Size = New System.Drawing.Size(117, 50)
        Me.lblCompteurPassage.TabIndex = 1
        Me.lblCompteurPassage.Text = "0"
        Me.lblCompteurPassage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btReset
        '
        Me.btReset.AutoSize = True
        Me.btReset.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btReset.Location = New System.Drawing.Point(8, 56)
        Me.btReset.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.btReset.Name = "btReset"
        Me.btReset.Size = New System.Drawing.Size(93, 23)
        Me.btReset.TabIndex = 0
        Me.btReset.Text = "Nouveau"
        Me.btReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btReset.UseVisualStyleBackColor = True
        '
        'lblNumero5
        '
        Me.lblNumero5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumero5.Location = New System.Drawing.Point(123, 3)
        Me.lblNumero5.Name = "lblNumero5"
        Me.lblNumero5.Size = New System.Drawing.Size(79, 21)
        Me.lblNumero5.TabIndex = 1
        Me.lblNumero5.Text = "-"
        '
        'lblNumero4
        '
        Me.lblNumero4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumero4.Location = New System.Drawing.Point(123, 24)
        Me.lblNumero4.Name = "lblNumero4"
        Me.lblNumero4.Size = New System.Drawing.Size(79, 21)
        Me.lblNumero4.TabIndex = 1
        Me.lblNumero4.Text = "-"
        '
        'lblNumero3
        '
        Me.lblNumero3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumero3.Location = New System.Drawing.Point(123, 45)
        Me.lblNumero3.Name = "lblNumero3"
        Me.lblNumero3.Size = New System.Drawing.Size(79, 21)
        Me.lblNumero3.TabIndex = 1
        Me.lblNumero3.Text = "-"
        '
        'lblNumero2
        '
        Me.lblNumero2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumero2.Location = New System.Drawing.Point(123, 66)
        Me.lblNumero2.Name = "lblNumero2"
        Me.lblNumero2.Size = New System.Drawing.Size(79, 21)
        Me.lblNumero2.TabIndex = 1
        Me.lblNumero2.Text = "-"
        '
        'lblNumero1
        '
        Me.lblNumero1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumero1.Location = New System.Drawing.Point(123, 87)
        Me.lblNumero1.Name = "lblNumero1"
        Me.lblNumero1.Size = New System.Drawing.Size(79, 21)
        Me.lblNumero1.TabIndex = 1
        Me.lblNumero1.Text = "-"
        '
        'chkBip
        '
        Me.chkBip.AutoSize = True
        Me.chkBip.Location = New System.Drawing.Point(10, 85)
        Me.chkBip.Name = "chkBip"
        Me.chkBip.Size = New System.Drawing.Size(59, 17)
        Me.chkBip.TabIndex = 1
        Me.chkBip.Text = "chkBip"
        Me.chkBip.UseVisualStyleBackColor = True
        '
        'FormCompteur
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(211, 111)
        Me.Controls.Add(Me.chkBip)
        Me.Controls.Add(Me.btReset)
        Me.Controls.Add(Me.lblNumero1)
        Me.Controls.Add(Me.lblNumero2)
        Me.Controls.Add(Me.lblNumero3)
        Me.Controls.Add(Me.lblNumero4)
        Me.Controls.Add(Me.lblNumero5)
        Me.Controls.Add(Me.lblCompteurPassage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormCompteur"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormCompteur"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCompteurPassage As System.Windows.Forms.Label
    Friend WithEvents btReset As System.Windows.Forms.Button
    Friend WithEvents lblNumero5 As System.Windows.Forms.Label
    Friend WithEvents lblNumero4 As System.Windows.Forms.Label
    Friend WithEvents lblNumero3 As System.Windows.Forms.Label
    Friend WithEvents lblNumero2 As System.Windows.Forms.Label
    Friend WithEvents lblNumero1 As System.Windows.Forms.Label
    Friend WithEvents chkBip As System.Windows.Forms.CheckBox
End Class
