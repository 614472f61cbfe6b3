<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.txtHistoriqueEnglish = New System.Windows.Forms.TextBox
        Me.btNon = New System.Windows.Forms.Button
        Me.btOui = New System.Windows.Forms.Button
        Me.pbSyvivex = New System.Windows.Forms.PictureBox
        Me.pbMiseAJourDonnees = New System.Windows.Forms.ProgressBar
        Me.lblMiseAJourDonnees = New System.Windows.Forms.Label
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.rbEnglish = New System.Windows.Forms.RadioButton
        Me.rbFrancais = New System.Windows.Forms.RadioButton
        Me.txtHistoriqueFrancais = New System.Windows.Forms.TextBox
        Me.lblMettreAJourVersion = New System.Windows.Forms.Label
        Me.btAnnuler = New System.Windows.Forms.Button
        CType(Me.pbSyvivex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtHistoriqueEnglish
        '
        Me.txtHistoriqueEnglish.AcceptsReturn = True
        Me.txtHistoriqueEnglish.AcceptsTab = True
        Me.txtHistoriqueEnglish.Location = New System.Drawing.Point(12, 105)
        Me.txtHistoriqueEnglish.Multiline = True
        Me.txtHistoriqueEnglish.Name = "txtHistoriqueEnglish"
        Me.txtHistoriqueEnglish.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHistoriqueEnglish.Size = New System.Drawing.Size(476, 367)
        Me.txtHistoriqueEnglish.TabIndex = 0
        '
        'btNon
        '
        Me.btNon.AutoSize = True
        Me.btNon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btNon.Location = New System.Drawing.Point(272, 536)
        Me.btNon.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btNon.Name = "btNon"
        Me.btNon.Size = New System.Drawing.Size(93, 23)
        Me.btNon.TabIndex = 4
        Me.btNon.Text = "No / Non"
        Me.btNon.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btNon.UseVisualStyleBackColor = True
        '
        'btOui
        '
        Me.btOui.AutoSize = True
        Me.btOui.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOui.Location = New System.Drawing.Point(138, 536)
        Me.btOui.Name = "btOui"
        Me.btOui.Size = New System.Drawing.Size(93, 23)
        Me.btOui.TabIndex = 3
        Me.btOui.Text = "Yes / Oui"
        Me.btOui.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btOui.UseVisualStyleBackColor = True
        '
        'pbSyvivex
        '
        Me.pbSyvivex.Image = CType(resources.GetObject("pbSyvivex.Image"), System.Drawing.Image)
        Me.pbSyvivex.Location = New System.Drawing.Point(0, 0)
        Me.pbSyvivex.Margin = New System.Windows.Forms.Padding(0)
        Me.pbSyvivex.Name = "pbSyvivex"
        Me.pbSyvivex.Size = New System.Drawing.Size(500, 43)
        Me.pbSyvivex.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbSyvivex.TabIndex = 38
        Me.pbSyvivex.TabStop = False
        '
        'pbMiseAJourDonnees
        '
        Me.pbMiseAJourDonnees.Location = New System.Drawing.Point(150, 527)
        Me.pbMiseAJourDonnees.Name = "pbMiseAJourDonnees"
        Me.pbMiseAJourDonnees.Size = New System.Drawing.Size(201, 18)
        Me.pbMiseAJourDonnees.TabIndex = 41
        Me.pbMiseAJourDonnees.Visible = False
        '
        'lblMiseAJourDonnees
        '
        Me.lblMiseAJourDonnees.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMiseAJourDonnees.Location = New System.Drawing.Point(0, 511)
        Me.lblMiseAJourDonnees.Name = "lblMiseAJourDonnees"
        Me.lblMiseAJourDonnees.Size = New System.Drawing.Size(500, 13)
        Me.lblMiseAJourDonnees.TabIndex = 40
        Me.lblMiseAJourDonnees.Text = "verif"
        Me.lblMiseAJourDonnees.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblMiseAJourDonnees.Visible = False
        '
        'lblCopyright
        '
        Me.lblCopyright.AutoSize = True
        Me.lblCopyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyright.Location = New System.Drawing.Point(135, 583)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(230, 13)
        Me.lblCopyright.TabIndex = 39
        Me.lblCopyright.Text = "Copyright © 2008 Syvivex, All rights reserved"
        '
        'rbEnglish
        '
        Me.rbEnglish.AutoSize = True
        Me.rbEnglish.Location = New System.Drawing.Point(12, 55)
        Me.rbEnglish.Name = "rbEnglish"
        Me.rbEnglish.Size = New System.Drawing.Size(59, 17)
        Me.rbEnglish.TabIndex = 0
        Me.rbEnglish.Text = "English"
        Me.rbEnglish.UseVisualStyleBackColor = True
        '
        'rbFrancais
        '
        Me.rbFrancais.AutoSize = True
        Me.rbFrancais.Location = New System.Drawing.Point(12, 78)
        Me.rbFrancais.Name = "rbFrancais"
        Me.rbFrancais.Size = New System.Drawing.Size(65, 17)
        Me.rbFrancais.TabIndex = 1
        Me.rbFrancais.Text = "Français"
        Me.rbFrancais.UseVisualStyleBackColor = True
        '
        'txtHistoriqueFrancais
        '
        Me.txtHistoriqueFrancais.AcceptsReturn = True
        Me.txtHistoriqueFrancais.AcceptsTab = True
        Me.txtHistoriqueFrancais.Location = New System.Drawing.Point(12, 105)
        Me.txtHistoriqueFrancais.Multiline = True
        Me.txtHistoriqueFrancais.Name = "txtHistoriqueFrancais"
        Me.txtHistoriqueFrancais.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHistoriqueFrancais.Size = New System.Drawing.Size(476, 367)
        Me.txtHistoriqueFrancais.TabIndex = 2
        Me.txtHistoriqueFrancais.Visible = False
        '
        'lblMettreAJourVersion
        '
        Me.lblMettreAJourVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMettreAJourVersion.ForeColor = System.Drawing.Color.Red
        Me.lblMettreAJourVersion.Location = New System.Drawing.Point(0, 489)
        Me.lblMettreAJourVersion.Name = "lblMettreAJourVersion"
        Me.lblMettreAJourVersion.Size = New System.Drawing.Size(500, 44)
        Me.lblMettreAJourVersion.TabIndex = 40
        Me.lblMettreAJourVersion.Text = "verif"
        Me.lblMettreAJourVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btAnnuler
        '
        Me.btAnnuler.AutoSize = True
        Me.btAnnuler.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAnnuler.Location = New System.Drawing.Point(206, 551)
        Me.btAnnuler.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btAnnuler.Name = "btAnnuler"
        Me.btAnnuler.Size = New System.Drawing.Size(93, 23)
        Me.btAnnuler.TabIndex = 42
        Me.btAnnuler.Text = "No / Non"
        Me.btAnnuler.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btAnnuler.UseVisualStyleBackColor = True
        Me.btAnnuler.Visible = False
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 604)
        Me.ControlBox = False
        Me.Controls.Add(Me.btAnnuler)
        Me.Controls.Add(Me.btNon)
        Me.Controls.Add(Me.rbFrancais)
        Me.Controls.Add(Me.btOui)
        Me.Controls.Add(Me.rbEnglish)
        Me.Controls.Add(Me.pbMiseAJourDonnees)
        Me.Controls.Add(Me.lblMiseAJourDonnees)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.pbSyvivex)
        Me.Controls.Add(Me.txtHistoriqueEnglish)
        Me.Controls.Add(Me.lblMettreAJourVersion)
        Me.Controls.Add(Me.txtHistoriqueFrancais)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMain"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AutoUpdate Elite v2"
        CType(Me.pbSyvivex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtHistoriqueEnglish As System.Windows.Forms.TextBox
    Friend WithEvents btNon As System.Windows.Forms.Button
    Friend WithEvents btOui As System.Windows.Forms.Button
    Friend WithEvents pbSyvivex As System.Windows.Forms.PictureBox
    Friend WithEvents pbMiseAJourDonnees As System.Windows.Forms.ProgressBar
    Friend WithEvents lblMiseAJourDonnees As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents rbEnglish As System.Windows.Forms.RadioButton
    Friend WithEvents rbFrancais As System.Windows.Forms.RadioButton
    Friend WithEvents txtHistoriqueFrancais As System.Windows.Forms.TextBox
    Friend WithEvents lblMettreAJourVersion As System.Windows.Forms.Label
    Friend WithEvents btAnnuler As System.Windows.Forms.Button
End Class
