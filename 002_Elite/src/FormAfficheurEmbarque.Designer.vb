<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAfficheurEmbarque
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
        Me.btOK = New System.Windows.Forms.Button()
        Me.btAnnuler = New System.Windows.Forms.Button()
        Me.cbCouleurDefaut = New System.Windows.Forms.ComboBox()
        Me.lblCouleurDefaut = New System.Windows.Forms.Label()
        Me.cbLuminosite = New System.Windows.Forms.ComboBox()
        Me.lblLuminosite = New System.Windows.Forms.Label()
        Me.dgvAfficheurEmbarque = New Elite.DataGridViewSaisie()
        Me.colCategorie = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colCouleur = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.gsCouleursCategories = New Elite.GroupSeparator()
        Me.gsClassement = New Elite.GroupSeparator()
        Me.rbPositionGlobale = New System.Windows.Forms.RadioButton()
        Me.rbPositionCategorie = New System.Windows.Forms.RadioButton()
        CType(Me.dgvAfficheurEmbarque, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btOK
        '
        Me.btOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btOK.Location = New System.Drawing.Point(341, 439)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 222
        Me.btOK.Text = "btOK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'btAnnuler
        '
        Me.btAnnuler.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAnnuler.Location = New System.Drawing.Point(422, 439)
        Me.btAnnuler.Name = "btAnnuler"
        Me.btAnnuler.Size = New System.Drawing.Size(75, 23)
        Me.btAnnuler.TabIndex = 221
        Me.btAnnuler.Text = "btAnnuler"
        Me.btAnnuler.UseVisualStyleBackColor = True
        '
        'cbCouleurDefaut
        '
        Me.cbCouleurDefaut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCouleurDefaut.DropDownWidth = 128
        Me.cbCouleurDefaut.FormattingEnabled = True
        Me.cbCouleurDefaut.Location = New System.Drawing.Point(203, 151)
        Me.cbCouleurDefaut.MaxDropDownItems = 16
        Me.cbCouleurDefaut.Name = "cbCouleurDefaut"
        Me.cbCouleurDefaut.Size = New System.Drawing.Size(128, 21)
        Me.cbCouleurDefaut.TabIndex = 226
        '
        'lblCouleurDefaut
        '
        Me.lblCouleurDefaut.Location = New System.Drawing.Point(41, 154)
        Me.lblCouleurDefaut.Margin = New System.Windows.Forms.Padding(3)
        Me.lblCouleurDefaut.Name = "lblCouleurDefaut"
        Me.lblCouleurDefaut.Size = New System.Drawing.Size(156, 26)
        Me.lblCouleurDefaut.TabIndex = 225
        Me.lblCouleurDefaut.Text = "lblCouleurDefaut"
        '
        'cbLuminosite
        '
        Me.cbLuminosite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLuminosite.DropDownWidth = 128
        Me.cbLuminosite.FormattingEnabled = True
        Me.cbLuminosite.Location = New System.Drawing.Point(203, 119)
        Me.cbLuminosite.MaxDropDownItems = 16
        Me.cbLuminosite.Name = "cbLuminosite"
        Me.cbLuminosite.Size = New System.Drawing.Size(128, 21)
        Me.cbLuminosite.TabIndex = 228
        '
        'lblLuminosite
        '
        Me.lblLuminosite.Location = New System.Drawing.Point(41, 122)
        Me.lblLuminosite.Margin = New System.Windows.Forms.Padding(3)
        Me.lblLuminosite.Name = "lblLuminosite"
        Me.lblLuminosite.Size = New System.Drawing.Size(156, 26)
        Me.lblLuminosite.TabIndex = 227
        Me.lblLuminosite.Text = "lblLuminosite"
        '
        'dgvAfficheurEmbarque
        '
        Me.dgvAfficheurEmbarque.AllowUserToResizeColumns = False
        Me.dgvAfficheurEmbarque.AllowUserToResizeRows = False
        Me.dgvAfficheurEmbarque.AutoriserCopierColler = False
        Me.dgvAfficheurEmbarque.AutoriserDescendre = False
        Me.dgvAfficheurEmbarque.AutoriserMonter = False
        Me.dgvAfficheurEmbarque.AutoriserSupprimer = True
        Me.dgvAfficheurEmbarque.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvAfficheurEmbarque.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvAfficheurEmbarque.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvAfficheurEmbarque.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvAfficheurEmbarque.ColorierLignes = False
        Me.dgvAfficheurEmbarque.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAfficheurEmbarque.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCategorie, Me.colCouleur})
        Me.dgvAfficheurEmbarque.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvAfficheurEmbarque.ForcerRafraichissementComboBox = False
        Me.dgvAfficheurEmbarque.Location = New System.Drawing.Point(44, 186)
        Me.dgvAfficheurEmbarque.Name = "dgvAfficheurEmbarque"
        Me.dgvAfficheurEmbarque.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvAfficheurEmbarque.Size = New System.Drawing.Size(453, 229)
        Me.dgvAfficheurEmbarque.TabIndex = 220
        '
        'colCategorie
        '
        Me.colCategorie.HeaderText = "colCategorie"
        Me.colCategorie.Name = "colCategorie"
        Me.colCategorie.Sorted = True
        '
        'colCouleur
        '
        Me.colCouleur.FillWeight = 60.0!
        Me.colCouleur.HeaderText = "colCouleur"
        Me.colCouleur.Name = "colCouleur"
        '
        'gsCouleursCategories
        '
        Me.gsCouleursCategories.ImageSeparator = My.Resources.Resources.Couleur24x24
        Me.gsCouleursCategories.Location = New System.Drawing.Point(12, 90)
        Me.gsCouleursCategories.Name = "gsCouleursCategories"
        Me.gsCouleursCategories.Size = New System.Drawing.Size(484, 26)
        Me.gsCouleursCategories.TabIndex = 219
        Me.gsCouleursCategories.TextSeparator = "gsCouleursCategories"
        '
        'gsClassement
        '
        Me.gsClassement.ImageSeparator = My.Resources.Resources.Preference24x24
        Me.gsClassement.Location = New System.Drawing.Point(12, 12)
        Me.gsClassement.Name = "gsClassement"
        Me.gsClassement.Size = New System.Drawing.Size(484, 26)
        Me.gsClassement.TabIndex = 229
        Me.gsClassement.TextSeparator = "gsClassement"
        '
        'rbPositionGlobale
        '
        Me.rbPositionGlobale.AutoSize = True
        Me.rbPositionGlobale.Location = New System.Drawing.Point(44, 44)
        Me.rbPositionGlobale.Name = "rbPositionGlobale"
        Me.rbPositionGlobale.Size = New System.Drawing.Size(107, 17)
        Me.rbPositionGlobale.TabIndex = 230
        Me.rbPositionGlobale.TabStop = True
        Me.rbPositionGlobale.Text = "rbPositionGlobale"
        Me.rbPositionGlobale.UseVisualStyleBackColor = True
        '
        'rbPositionCategorie
        '
        Me.rbPositionCategorie.AutoSize = True
        Me.rbPositionCategorie.Location = New System.Drawing.Point(44, 67)
        Me.rbPositionCategorie.Name = "rbPositionCategorie"
        Me.rbPositionCategorie.Size = New System.Drawing.Size(116, 17)
        Me.rbPositionCategorie.TabIndex = 231
        Me.rbPositionCategorie.TabStop = True
        Me.rbPositionCategorie.Text = "rbPositionCategorie"
        Me.rbPositionCategorie.UseVisualStyleBackColor = True
        '
        'FormAfficheurEmbarque
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btAnnuler
        Me.ClientSize = New System.Drawing.Size(509, 474)
        Me.Controls.Add(Me.rbPositionCategorie)
        Me.Controls.Add(Me.rbPositionGlobale)
        Me.Controls.Add(Me.gsClassement)
        Me.Controls.Add(Me.cbLuminosite)
        Me.Controls.Add(Me.lblLuminosite)
        Me.Controls.Add(Me.cbCouleurDefaut)
        Me.Controls.Add(Me.lblCouleurDefaut)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btAnnuler)
        Me.Controls.Add(Me.dgvAfficheurEmbarque)
        Me.Controls.Add(Me.gsCouleursCategories)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormAfficheurEmbarque"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FormAfficheurLed"
        CType(Me.dgvAfficheurEmbarque, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvAfficheurEmbarque As Elite.DataGridViewSaisie
    Friend WithEvents gsCouleursCategories As Elite.GroupSeparator
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents btAnnuler As System.Windows.Forms.Button
    Friend WithEvents colCategorie As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents colCouleur As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents cbCouleurDefaut As System.Windows.Forms.ComboBox
    Friend WithEvents lblCouleurDefaut As System.Windows.Forms.Label
    Friend WithEvents cbLuminosite As System.Windows.Forms.ComboBox
    Friend WithEvents lblLuminosite As System.Windows.Forms.Label
    Friend WithEvents gsClassement As GroupSeparator
    Friend WithEvents rbPositionGlobale As RadioButton
    Friend WithEvents rbPositionCategorie As RadioButton
End Class
