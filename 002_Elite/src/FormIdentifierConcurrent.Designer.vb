<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormIdentifierConcurrent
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
        Me.lblRecherche = New System.Windows.Forms.Label()
        Me.txtRecherche = New System.Windows.Forms.TextBox()
        Me.dgvConcurrents = New Elite.DataGridViewConcurrent()
        Me.chkEnregistrerDossier = New System.Windows.Forms.CheckBox()
        Me.chkEnregistrerDatabase = New System.Windows.Forms.CheckBox()
        Me.flpBtEnregistrer = New System.Windows.Forms.FlowLayoutPanel()
        Me.btAnnuler = New System.Windows.Forms.Button()
        Me.btAucun = New System.Windows.Forms.Button()
        Me.btValider = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.dgvConcurrents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpBtEnregistrer.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblRecherche
        '
        Me.lblRecherche.Location = New System.Drawing.Point(8, 11)
        Me.lblRecherche.Name = "lblRecherche"
        Me.lblRecherche.Size = New System.Drawing.Size(156, 20)
        Me.lblRecherche.TabIndex = 10
        Me.lblRecherche.Text = "Concurrent :"
        Me.lblRecherche.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRecherche
        '
        Me.txtRecherche.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRecherche.Location = New System.Drawing.Point(170, 11)
        Me.txtRecherche.Name = "txtRecherche"
        Me.txtRecherche.Size = New System.Drawing.Size(312, 20)
        Me.txtRecherche.TabIndex = 0
        '
        'dgvConcurrents
        '
        Me.dgvConcurrents.AllowUserToAddRows = False
        Me.dgvConcurrents.AllowUserToDeleteRows = False
        Me.dgvConcurrents.AllowUserToResizeRows = False
        Me.dgvConcurrents.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvConcurrents.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvConcurrents.Location = New System.Drawing.Point(8, 37)
        Me.dgvConcurrents.MultiSelect = False
        Me.dgvConcurrents.Name = "dgvConcurrents"
        Me.dgvConcurrents.ReadOnly = True
        Me.dgvConcurrents.RowHeadersVisible = False
        Me.dgvConcurrents.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvConcurrents.Size = New System.Drawing.Size(474, 280)
        Me.dgvConcurrents.TabIndex = 1
        '
        'chkEnregistrerDossier
        '
        Me.chkEnregistrerDossier.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkEnregistrerDossier.AutoSize = True
        Me.chkEnregistrerDossier.Location = New System.Drawing.Point(8, 323)
        Me.chkEnregistrerDossier.Name = "chkEnregistrerDossier"
        Me.chkEnregistrerDossier.Size = New System.Drawing.Size(140, 17)
        Me.chkEnregistrerDossier.TabIndex = 2
        Me.chkEnregistrerDossier.Text = "enregistrer dans groupe"
        Me.chkEnregistrerDossier.UseVisualStyleBackColor = True
        '
        'chkEnregistrerDatabase
        '
        Me.chkEnregistrerDatabase.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkEnregistrerDatabase.AutoSize = True
        Me.chkEnregistrerDatabase.Location = New System.Drawing.Point(8, 346)
        Me.chkEnregistrerDatabase.Name = "chkEnregistrerDatabase"
        Me.chkEnregistrerDatabase.Size = New System.Drawing.Size(171, 17)
        Me.chkEnregistrerDatabase.TabIndex = 3
        Me.chkEnregistrerDatabase.Text = "enregistrer dans base données"
        Me.chkEnregistrerDatabase.UseVisualStyleBackColor = True
        '
        'flpBtEnregistrer
        '
        Me.flpBtEnregistrer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpBtEnregistrer.AutoSize = True
        Me.flpBtEnregistrer.Controls.Add(Me.btAnnuler)
        Me.flpBtEnregistrer.Controls.Add(Me.btAucun)
        Me.flpBtEnregistrer.Controls.Add(Me.btValider)
        Me.flpBtEnregistrer.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flpBtEnregistrer.Location = New System.Drawing.Point(8, 369)
        Me.flpBtEnregistrer.Name = "flpBtEnregistrer"
        Me.flpBtEnregistrer.Size = New System.Drawing.Size(474, 29)
        Me.flpBtEnregistrer.TabIndex = 4
        '
        'btAnnuler
        '
        Me.btAnnuler.AutoSize = True
        Me.btAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAnnuler.Location = New System.Drawing.Point(381, 3)
        Me.btAnnuler.Margin = New System.Windows.Forms.Padding(6, 3, 0, 3)
        Me.btAnnuler.Name = "btAnnuler"
        Me.btAnnuler.Size = New System.Drawing.Size(93, 23)
        Me.btAnnuler.TabIndex = 2
        Me.btAnnuler.Text = "Annuler"
        Me.btAnnuler.UseVisualStyleBackColor = True
        '
        'btAucun
        '
        Me.btAucun.AutoSize = True
        Me.btAucun.Location = New System.Drawing.Point(279, 3)
        Me.btAucun.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.btAucun.Name = "btAucun"
        Me.btAucun.Size = New System.Drawing.Size(93, 23)
        Me.btAucun.TabIndex = 1
        Me.btAucun.Text = "Aucun"
        Me.btAucun.UseVisualStyleBackColor = True
        '
        'btValider
        '
        Me.btValider.AutoSize = True
        Me.btValider.Location = New System.Drawing.Point(177, 3)
        Me.btValider.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.btValider.Name = "btValider"
        Me.btValider.Size = New System.Drawing.Size(93, 23)
        Me.btValider.TabIndex = 0
        Me.btValider.Text = "Valider"
        Me.btValider.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'FormIdentifierConcurrent
        '
        Me.AcceptButton = Me.btValider
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btAnnuler
        Me.ClientSize = New System.Drawing.Size(490, 404)
        Me.Controls.Add(Me.lblRecherche)
        Me.Controls.Add(Me.txtRecherche)
        Me.Controls.Add(Me.dgvConcurrents)
        Me.Controls.Add(Me.chkEnregistrerDossier)
        Me.Controls.Add(Me.chkEnregistrerDatabase)
        Me.Controls.Add(Me.flpBtEnregistrer)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 300)
        Me.Name = "FormIdentifierConcurrent"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FormIdentifierConcurrent"
        CType(Me.dgvConcurrents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpBtEnregistrer.ResumeLayout(False)
        Me.flpBtEnregistrer.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblRecherche As System.Windows.Forms.Label
    Friend WithEvents txtRecherche As System.Windows.Forms.TextBox
    Friend WithEvents dgvConcurrents As Elite.DataGridViewConcurrent
    Friend WithEvents chkEnregistrerDossier As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnregistrerDatabase As System.Windows.Forms.CheckBox
    Friend WithEvents flpBtEnregistrer As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btAnnuler As System.Windows.Forms.Button
    Friend WithEvents btAucun As System.Windows.Forms.Button
    Friend WithEvents btValider As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
