<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPassageModifier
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
        Me.flpBtEnregistrer = New System.Windows.Forms.FlowLayoutPanel()
        Me.btAnnuler = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.gbPassage = New System.Windows.Forms.GroupBox()
        Me.lblTitreConcurrent = New System.Windows.Forms.Label()
        Me.lblConcurrent = New System.Windows.Forms.Label()
        Me.lblTitreLigne = New System.Windows.Forms.Label()
        Me.lblLigne = New System.Windows.Forms.Label()
        Me.lblTitreTpsCumule = New System.Windows.Forms.Label()
        Me.mhTpsCumule = New Elite.MasqueHeure()
        Me.lblTitreChronometre = New System.Windows.Forms.Label()
        Me.cbChronometre = New System.Windows.Forms.ComboBox()
        Me.lblTitreCanal = New System.Windows.Forms.Label()
        Me.cbCanal = New System.Windows.Forms.ComboBox()
        Me.flpBtEnregistrer.SuspendLayout()
        Me.gbPassage.SuspendLayout()
        Me.SuspendLayout()
        '
        'flpBtEnregistrer
        '
        Me.flpBtEnregistrer.AutoSize = True
        Me.flpBtEnregistrer.Controls.Add(Me.btAnnuler)
        Me.flpBtEnregistrer.Controls.Add(Me.btOK)
        Me.flpBtEnregistrer.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flpBtEnregistrer.Location = New System.Drawing.Point(8, 162)
        Me.flpBtEnregistrer.Name = "flpBtEnregistrer"
        Me.flpBtEnregistrer.Size = New System.Drawing.Size(436, 29)
        Me.flpBtEnregistrer.TabIndex = 1
        '
        'btAnnuler
        '
        Me.btAnnuler.AutoSize = True
        Me.btAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAnnuler.Location = New System.Drawing.Point(343, 3)
        Me.btAnnuler.Margin = New System.Windows.Forms.Padding(6, 3, 0, 3)
        Me.btAnnuler.Name = "btAnnuler"
        Me.btAnnuler.Size = New System.Drawing.Size(93, 23)
        Me.btAnnuler.TabIndex = 1
        Me.btAnnuler.Text = "Annuler"
        Me.btAnnuler.UseVisualStyleBackColor = True
        '
        'btOK
        '
        Me.btOK.AutoSize = True
        Me.btOK.Location = New System.Drawing.Point(238, 3)
        Me.btOK.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(93, 23)
        Me.btOK.TabIndex = 0
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'gbPassage
        '
        Me.gbPassage.Controls.Add(Me.lblTitreConcurrent)
        Me.gbPassage.Controls.Add(Me.lblConcurrent)
        Me.gbPassage.Controls.Add(Me.lblTitreLigne)
        Me.gbPassage.Controls.Add(Me.lblLigne)
        Me.gbPassage.Controls.Add(Me.lblTitreTpsCumule)
        Me.gbPassage.Controls.Add(Me.mhTpsCumule)
        Me.gbPassage.Controls.Add(Me.lblTitreChronometre)
        Me.gbPassage.Controls.Add(Me.cbChronometre)
        Me.gbPassage.Controls.Add(Me.lblTitreCanal)
        Me.gbPassage.Controls.Add(Me.cbCanal)
        Me.gbPassage.Location = New System.Drawing.Point(8, 8)
        Me.gbPassage.Name = "gbPassage"
        Me.gbPassage.Size = New System.Drawing.Size(436, 150)
        Me.gbPassage.TabIndex = 0
        Me.gbPassage.TabStop = False
        '
        'lblTitreConcurrent
        '
        Me.lblTitreConcurrent.Location = New System.Drawing.Point(9, 17)
        Me.lblTitreConcurrent.Name = "lblTitreConcurrent"
        Me.lblTitreConcurrent.Size = New System.Drawing.Size(156, 23)
        Me.lblTitreConcurrent.TabIndex = 10
        Me.lblTitreConcurrent.Text = "Concurrent :"
        Me.lblTitreConcurrent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblConcurrent
        '
        Me.lblConcurrent.AutoEllipsis = True
        Me.lblConcurrent.Location = New System.Drawing.Point(171, 17)
        Me.lblConcurrent.Name = "lblConcurrent"
        Me.lblConcurrent.Size = New System.Drawing.Size(253, 23)
        Me.lblConcurrent.TabIndex = 11
        Me.lblConcurrent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitreLigne
        '
        Me.lblTitreLigne.Location = New System.Drawing.Point(9, 42)
        Me.lblTitreLigne.Name = "lblTitreLigne"
        Me.lblTitreLigne.Size = New System.Drawing.Size(156, 23)
        Me.lblTitreLigne.TabIndex = 12
        Me.lblTitreLigne.Text = "Id :"
        Me.lblTitreLigne.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLigne
        '
        Me.lblLigne.Location = New System.Drawing.Point(171, 42)
        Me.lblLigne.Name = "lblLigne"
        Me.lblLigne.Size = New System.Drawing.Size(253, 23)
        Me.lblLigne.TabIndex = 13
        Me.lblLigne.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitreTpsCumule
        '
        Me.lblTitreTpsCumule.Location = New System.Drawing.Point(9, 69)
        Me.lblTitreTpsCumule.Name = "lblTitreTpsCumule"
        Me.lblTitreTpsCumule.Size = New System.Drawing.Size(156, 23)
        Me.lblTitreTpsCumule.TabIndex = 14
        Me.lblTitreTpsCumule.Text = "Temps :"
        Me.lblTitreTpsCumule.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mhTpsCumule
        '
        Me.mhTpsCumule.InterceptArrowKeys = False
        Me.mhTpsCumule.Location = New System.Drawing.Point(171, 70)
        Me.mhTpsCumule.Masque = Elite.MasqueHeure.FormatMasque.Heure2AvecMillieme
        Me.mhTpsCumule.Name = "mhTpsCumule"
        Me.mhTpsCumule.Size = New System.Drawing.Size(130, 20)
        Me.mhTpsCumule.TabIndex = 0
        Me.mhTpsCumule.Text = "00 : 00 : 00 . 000"
        Me.mhTpsCumule.Valeur = 0
        '
        'lblTitreChronometre
        '
        Me.lblTitreChronometre.Location = New System.Drawing.Point(9, 95)
        Me.lblTitreChronometre.Name = "lblTitreChronometre"
        Me.lblTitreChronometre.Size = New System.Drawing.Size(156, 23)
        Me.lblTitreChronometre.TabIndex = 15
        Me.lblTitreChronometre.Text = "Décodeur :"
        Me.lblTitreChronometre.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbChronometre
        '
        Me.cbChronometre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbChronometre.FormattingEnabled = True
        Me.cbChronometre.Location = New System.Drawing.Point(171, 96)
        Me.cbChronometre.Name = "cbChronometre"
        Me.cbChronometre.Size = New System.Drawing.Size(253, 21)
        Me.cbChronometre.TabIndex = 1
        '
        'lblTitreCanal
        '
        Me.lblTitreCanal.Location = New System.Drawing.Point(9, 121)
        Me.lblTitreCanal.Name = "lblTitreCanal"
        Me.lblTitreCanal.Size = New System.Drawing.Size(156, 23)
        Me.lblTitreCanal.TabIndex = 16
        Me.lblTitreCanal.Text = "Canal :"
        Me.lblTitreCanal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbCanal
        '
        Me.cbCanal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCanal.FormattingEnabled = True
        Me.cbCanal.Location = New System.Drawing.Point(171, 122)
        Me.cbCanal.Name = "cbCanal"
        Me.cbCanal.Size = New System.Drawing.Size(130, 21)
        Me.cbCanal.TabIndex = 2
        '
        'FormPassageModifier
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btAnnuler
        Me.ClientSize = New System.Drawing.Size(453, 197)
        Me.Controls.Add(Me.flpBtEnregistrer)
        Me.Controls.Add(Me.gbPassage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormPassageModifier"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FormPassageModifier"
        Me.flpBtEnregistrer.ResumeLayout(False)
        Me.flpBtEnregistrer.PerformLayout()
        Me.gbPassage.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents flpBtEnregistrer As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btAnnuler As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents gbPassage As System.Windows.Forms.GroupBox
    Friend WithEvents lblTitreConcurrent As System.Windows.Forms.Label
    Friend WithEvents lblConcurrent As System.Windows.Forms.Label
    Friend WithEvents lblTitreLigne As System.Windows.Forms.Label
    Friend WithEvents lblLigne As System.Windows.Forms.Label
    Friend WithEvents lblTitreTpsCumule As System.Windows.Forms.Label
    Friend WithEvents mhTpsCumule As Elite.MasqueHeure
    Friend WithEvents lblTitreChronometre As System.Windows.Forms.Label
    Friend WithEvents cbChronometre As System.Windows.Forms.ComboBox
    Friend WithEvents lblTitreCanal As System.Windows.Forms.Label
    Friend WithEvents cbCanal As System.Windows.Forms.ComboBox
End Class
