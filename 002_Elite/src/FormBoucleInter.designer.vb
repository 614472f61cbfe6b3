<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBoucleInter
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblTitre = New System.Windows.Forms.Label()
        Me.flpBtEnregistrer = New System.Windows.Forms.FlowLayoutPanel()
        Me.btAnnuler = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.gbConfiguration = New System.Windows.Forms.GroupBox()
        Me.chkEffacerTempsNouveauTour = New System.Windows.Forms.CheckBox()
        Me.btBas = New System.Windows.Forms.Button()
        Me.btHaut = New System.Windows.Forms.Button()
        Me.btSupprimer = New System.Windows.Forms.Button()
        Me.dgvBoucleIntermediaire = New System.Windows.Forms.DataGridView()
        Me.ColBoucleDepart = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColBoucleArrivee = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColDistance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColUnite = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblBoucleIntermediaireOLED = New System.Windows.Forms.Label()
        Me.clbBoucleIntermediaireOLED = New System.Windows.Forms.CheckedListBox()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpBtEnregistrer.SuspendLayout()
        Me.gbConfiguration.SuspendLayout()
        CType(Me.dgvBoucleIntermediaire, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.lblTitre)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(460, 60)
        Me.Panel1.TabIndex = 27
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Decodeur48x48
        Me.PictureBox1.Location = New System.Drawing.Point(12, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'lblTitre
        '
        Me.lblTitre.AutoSize = True
        Me.lblTitre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitre.Location = New System.Drawing.Point(91, 24)
        Me.lblTitre.Name = "lblTitre"
        Me.lblTitre.Size = New System.Drawing.Size(113, 16)
        Me.lblTitre.TabIndex = 0
        Me.lblTitre.Text = "Titre de la form"
        '
        'flpBtEnregistrer
        '
        Me.flpBtEnregistrer.AutoSize = True
        Me.flpBtEnregistrer.Controls.Add(Me.btAnnuler)
        Me.flpBtEnregistrer.Controls.Add(Me.btOK)
        Me.flpBtEnregistrer.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flpBtEnregistrer.Location = New System.Drawing.Point(12, 495)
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
        Me.btOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.Location = New System.Drawing.Point(241, 3)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(93, 23)
        Me.btOK.TabIndex = 0
        Me.btOK.Text = "Nouveau"
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btOK.UseVisualStyleBackColor = True
        '
        'gbConfiguration
        '
        Me.gbConfiguration.Controls.Add(Me.chkEffacerTempsNouveauTour)
        Me.gbConfiguration.Controls.Add(Me.btBas)
        Me.gbConfiguration.Controls.Add(Me.btHaut)
        Me.gbConfiguration.Controls.Add(Me.btSupprimer)
        Me.gbConfiguration.Controls.Add(Me.dgvBoucleIntermediaire)
        Me.gbConfiguration.Location = New System.Drawing.Point(12, 117)
        Me.gbConfiguration.Name = "gbConfiguration"
        Me.gbConfiguration.Size = New System.Drawing.Size(436, 272)
        Me.gbConfiguration.TabIndex = 0
        Me.gbConfiguration.TabStop = False
        Me.gbConfiguration.Text = "Boucle inter"
        '
        'chkEffacerTempsNouveauTour
        '
        Me.chkEffacerTempsNouveauTour.AutoSize = True
        Me.chkEffacerTempsNouveauTour.Location = New System.Drawing.Point(12, 249)
        Me.chkEffacerTempsNouveauTour.Name = "chkEffacerTempsNouveauTour"
        Me.chkEffacerTempsNouveauTour.Size = New System.Drawing.Size(176, 17)
        Me.chkEffacerTempsNouveauTour.TabIndex = 4
        Me.chkEffacerTempsNouveauTour.Text = "chkEffacerTempsNouveauTour"
        Me.chkEffacerTempsNouveauTour.UseVisualStyleBackColor = True
        '
        'btBas
        '
        Me.btBas.Image = My.Resources.Resources.FlecheBas16x16
        Me.btBas.Location = New System.Drawing.Point(395, 19)
        Me.btBas.Name = "btBas"
        Me.btBas.Size = New System.Drawing.Size(32, 23)
        Me.btBas.TabIndex = 2
        Me.btBas.UseVisualStyleBackColor = True
        '
        'btHaut
        '
        Me.btHaut.Image = My.Resources.Resources.FlecheHaut16x16
        Me.btHaut.Location = New System.Drawing.Point(357, 19)
        Me.btHaut.Name = "btHaut"
        Me.btHaut.Size = New System.Drawing.Size(32, 23)
        Me.btHaut.TabIndex = 1
        Me.btHaut.UseVisualStyleBackColor = True
        '
        'btSupprimer
        '
        Me.btSupprimer.Image = My.Resources.Resources.Supprimer16x16
        Me.btSupprimer.Location = New System.Drawing.Point(9, 19)
        Me.btSupprimer.Name = "btSupprimer"
        Me.btSupprimer.Size = New System.Drawing.Size(32, 23)
        Me.btSupprimer.TabIndex = 0
        Me.btSupprimer.UseVisualStyleBackColor = True
        '
        'dgvBoucleIntermediaire
        '
        Me.dgvBoucleIntermediaire.AllowUserToResizeColumns = False
        Me.dgvBoucleIntermediaire.AllowUserToResizeRows = False
        Me.dgvBoucleIntermediaire.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvBoucleIntermediaire.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvBoucleIntermediaire.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvBoucleIntermediaire.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBoucleIntermediaire.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColBoucleDepart, Me.ColBoucleArrivee, Me.ColDistance, Me.ColUnite})
        Me.dgvBoucleIntermediaire.Location = New System.Drawing.Point(9, 48)
        Me.dgvBoucleIntermediaire.Name = "dgvBoucleIntermediaire"
        Me.dgvBoucleIntermediaire.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.dgvBoucleIntermediaire.Size = New System.Drawing.Size(418, 195)
        Me.dgvBoucleIntermediaire.TabIndex = 3
        '
        'ColBoucleDepart
        '
        Me.ColBoucleDepart.HeaderText = "b1"
        Me.ColBoucleDepart.Name = "ColBoucleDepart"
        Me.ColBoucleDepart.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'ColBoucleArrivee
        '
        Me.ColBoucleArrivee.HeaderText = "b2"
        Me.ColBoucleArrivee.Name = "ColBoucleArrivee"
        Me.ColBoucleArrivee.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'ColDistance
        '
        Me.ColDistance.HeaderText = "Distance"
        Me.ColDistance.Name = "ColDistance"
        Me.ColDistance.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColUnite
        '
        Me.ColUnite.HeaderText = "unit"
        Me.ColUnite.Name = "ColUnite"
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.DarkGray
        Me.lblInfo.ForeColor = System.Drawing.Color.White
        Me.lblInfo.Location = New System.Drawing.Point(21, 72)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(418, 32)
        Me.lblInfo.TabIndex = 36
        Me.lblInfo.Text = "tititiitititt" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "tttitikttt"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBoucleIntermediaireOLED
        '
        Me.lblBoucleIntermediaireOLED.Location = New System.Drawing.Point(18, 406)
        Me.lblBoucleIntermediaireOLED.Margin = New System.Windows.Forms.Padding(3)
        Me.lblBoucleIntermediaireOLED.Name = "lblBoucleIntermediaireOLED"
        Me.lblBoucleIntermediaireOLED.Size = New System.Drawing.Size(156, 26)
        Me.lblBoucleIntermediaireOLED.TabIndex = 37
        Me.lblBoucleIntermediaireOLED.Text = "lblBoucleIntermediaireOLED"
        '
        'clbBoucleIntermediaireOLED
        '
        Me.clbBoucleIntermediaireOLED.CheckOnClick = True
        Me.clbBoucleIntermediaireOLED.FormattingEnabled = True
        Me.clbBoucleIntermediaireOLED.Location = New System.Drawing.Point(180, 406)
        Me.clbBoucleIntermediaireOLED.Name = "clbBoucleIntermediaireOLED"
        Me.clbBoucleIntermediaireOLED.Size = New System.Drawing.Size(166, 79)
        Me.clbBoucleIntermediaireOLED.TabIndex = 38
        '
        'FormBoucleInter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 541)
        Me.Controls.Add(Me.clbBoucleIntermediaireOLED)
        Me.Controls.Add(Me.lblBoucleIntermediaireOLED)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.gbConfiguration)
        Me.Controls.Add(Me.flpBtEnregistrer)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormBoucleInter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormBoucleInter"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpBtEnregistrer.ResumeLayout(False)
        Me.flpBtEnregistrer.PerformLayout()
        Me.gbConfiguration.ResumeLayout(False)
        Me.gbConfiguration.PerformLayout()
        CType(Me.dgvBoucleIntermediaire, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitre As System.Windows.Forms.Label
    Friend WithEvents flpBtEnregistrer As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btAnnuler As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents gbConfiguration As System.Windows.Forms.GroupBox
    Friend WithEvents dgvBoucleIntermediaire As System.Windows.Forms.DataGridView
    Friend WithEvents ColBoucleDepart As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ColBoucleArrivee As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ColDistance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnite As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btSupprimer As System.Windows.Forms.Button
    Friend WithEvents btBas As System.Windows.Forms.Button
    Friend WithEvents btHaut As System.Windows.Forms.Button
    Friend WithEvents lblBoucleIntermediaireOLED As System.Windows.Forms.Label
    Friend WithEvents clbBoucleIntermediaireOLED As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkEffacerTempsNouveauTour As System.Windows.Forms.CheckBox
End Class
