<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDecodeur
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
        Me.components = New System.ComponentModel.Container
        Me.gbDecodeurSyvivex = New System.Windows.Forms.GroupBox
        Me.numPortDestination = New System.Windows.Forms.NumericUpDown
        Me.lblPortDestination = New System.Windows.Forms.Label
        Me.numPortLocal = New System.Windows.Forms.NumericUpDown
        Me.lblPortLocal = New System.Windows.Forms.Label
        Me.mkAdresseIpSyvivex = New MasqueIP
        Me.rbPortComSyvivex = New System.Windows.Forms.RadioButton
        Me.rbAdresseIpSyvivex = New System.Windows.Forms.RadioButton
        Me.btEtatSyvivex = New System.Windows.Forms.Button
        Me.cbProtocoleSyvivex = New System.Windows.Forms.ComboBox
        Me.lblProtocoleSyvivex = New System.Windows.Forms.Label
        Me.cbPortComSyvivex = New System.Windows.Forms.ComboBox
        Me.flpBtEnregistrer = New System.Windows.Forms.FlowLayoutPanel
        Me.btAnnuler = New System.Windows.Forms.Button
        Me.btOK = New System.Windows.Forms.Button
        Me.TimerTesterPortCom = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblTitre = New System.Windows.Forms.Label
        Me.chkActiverDecodeurSyvivex = New System.Windows.Forms.CheckBox
        Me.tbDecodeur = New System.Windows.Forms.TabControl
        Me.tpSyvivex = New System.Windows.Forms.TabPage
        Me.tpAmb = New System.Windows.Forms.TabPage
        Me.gbDecodeurAmb = New System.Windows.Forms.GroupBox
        Me.btEtatAmb = New System.Windows.Forms.Button
        Me.cbProtocoleAmb = New System.Windows.Forms.ComboBox
        Me.lblProtocoleAmb = New System.Windows.Forms.Label
        Me.cbPortComAmb = New System.Windows.Forms.ComboBox
        Me.lblPortComAmb = New System.Windows.Forms.Label
        Me.chkActiverDecodeurAmb = New System.Windows.Forms.CheckBox
        Me.tpTagHeuer = New System.Windows.Forms.TabPage
        Me.gbTagHeuer = New System.Windows.Forms.GroupBox
        Me.mkAdresseIpTagHeuer = New MasqueIP
        Me.rbPortComTagHeuer = New System.Windows.Forms.RadioButton
        Me.rbAdresseIpTagHeuer = New System.Windows.Forms.RadioButton
        Me.btEtatTagHeuer = New System.Windows.Forms.Button
        Me.cbProtocoleTagHeuer = New System.Windows.Forms.ComboBox
        Me.lblProtocoleTagHeuer = New System.Windows.Forms.Label
        Me.cbPortComTagHeuer = New System.Windows.Forms.ComboBox
        Me.chkActiverTagHeuer = New System.Windows.Forms.CheckBox
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.gbDecodeurSyvivex.SuspendLayout()
        CType(Me.numPortDestination, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPortLocal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpBtEnregistrer.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbDecodeur.SuspendLayout()
        Me.tpSyvivex.SuspendLayout()
        Me.tpAmb.SuspendLayout()
        Me.gbDecodeurAmb.SuspendLayout()
        Me.tpTagHeuer.SuspendLayout()
        Me.gbTagHeuer.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDecodeurSyvivex
        '
        Me.gbDecodeurSyvivex.Controls.Add(Me.numPortDestination)
        Me.gbDecodeurSyvivex.Controls.Add(Me.lblPortDestination)
        Me.gbDecodeurSyvivex.Controls.Add(Me.numPortLocal)
        Me.gbDecodeurSyvivex.Controls.Add(Me.lblPortLocal)
        Me.gbDecodeurSyvivex.Controls.Add(Me.mkAdresseIpSyvivex)
        Me.gbDecodeurSyvivex.Controls.Add(Me.rbPortComSyvivex)
        Me.gbDecodeurSyvivex.Controls.Add(Me.rbAdresseIpSyvivex)
        Me.gbDecodeurSyvivex.Controls.Add(Me.btEtatSyvivex)
        Me.gbDecodeurSyvivex.Controls.Add(Me.cbProtocoleSyvivex)
        Me.gbDecodeurSyvivex.Controls.Add(Me.lblProtocoleSyvivex)
        Me.gbDecodeurSyvivex.Controls.Add(Me.cbPortComSyvivex)
        Me.gbDecodeurSyvivex.Location = New System.Drawing.Point(6, 38)
        Me.gbDecodeurSyvivex.Name = "gbDecodeurSyvivex"
        Me.gbDecodeurSyvivex.Size = New System.Drawing.Size(436, 191)
        Me.gbDecodeurSyvivex.TabIndex = 1
        Me.gbDecodeurSyvivex.TabStop = False
        Me.gbDecodeurSyvivex.Text = "GroupBox1"
        '
        'numPortDestination
        '
        Me.numPortDestination.Location = New System.Drawing.Point(171, 104)
        Me.numPortDestination.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.numPortDestination.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPortDestination.Name = "numPortDestination"
        Me.numPortDestination.Size = New System.Drawing.Size(79, 20)
        Me.numPortDestination.TabIndex = 19
        Me.numPortDestination.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblPortDestination
        '
        Me.lblPortDestination.Location = New System.Drawing.Point(30, 106)
        Me.lblPortDestination.Name = "lblPortDestination"
        Me.lblPortDestination.Size = New System.Drawing.Size(135, 26)
        Me.lblPortDestination.TabIndex = 18
        Me.lblPortDestination.Text = "Remote port :"
        '
        'numPortLocal
        '
        Me.numPortLocal.Location = New System.Drawing.Point(171, 78)
        Me.numPortLocal.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.numPortLocal.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPortLocal.Name = "numPortLocal"
        Me.numPortLocal.Size = New System.Drawing.Size(79, 20)
        Me.numPortLocal.TabIndex = 17
        Me.numPortLocal.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblPortLocal
        '
        Me.lblPortLocal.Location = New System.Drawing.Point(30, 80)
        Me.lblPortLocal.Name = "lblPortLocal"
        Me.lblPortLocal.Size = New System.Drawing.Size(135, 26)
        Me.lblPortLocal.TabIndex = 16
        Me.lblPortLocal.Text = "Local port :"
        '
        'mkAdresseIpSyvivex
        '
        Me.mkAdresseIpSyvivex.Enabled = False
        Me.mkAdresseIpSyvivex.InterceptArrowKeys = False
        Me.mkAdresseIpSyvivex.Location = New System.Drawing.Point(171, 51)
        Me.mkAdresseIpSyvivex.Name = "mkAdresseIpSyvivex"
        Me.mkAdresseIpSyvivex.Size = New System.Drawing.Size(253, 20)
        Me.mkAdresseIpSyvivex.TabIndex = 3
        Me.mkAdresseIpSyvivex.Text = "192 . 168 . 000 . 010"
        Me.mkAdresseIpSyvivex.Valeur = "192.168.0.10"
        '
        'rbPortComSyvivex
        '
        Me.rbPortComSyvivex.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbPortComSyvivex.Checked = True
        Me.rbPortComSyvivex.Location = New System.Drawing.Point(12, 19)
        Me.rbPortComSyvivex.Name = "rbPortComSyvivex"
        Me.rbPortComSyvivex.Size = New System.Drawing.Size(153, 26)
        Me.rbPortComSyvivex.TabIndex = 0
        Me.rbPortComSyvivex.TabStop = True
        Me.rbPortComSyvivex.Text = "RadioButton1"
        Me.rbPortComSyvivex.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbPortComSyvivex.UseVisualStyleBackColor = True
        '
        'rbAdresseIpSyvivex
        '
        Me.rbAdresseIpSyvivex.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbAdresseIpSyvivex.Location = New System.Drawing.Point(12, 51)
        Me.rbAdresseIpSyvivex.Name = "rbAdresseIpSyvivex"
        Me.rbAdresseIpSyvivex.Size = New System.Drawing.Size(153, 26)
        Me.rbAdresseIpSyvivex.TabIndex = 2
        Me.rbAdresseIpSyvivex.Text = "RadioButton1"
        Me.rbAdresseIpSyvivex.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbAdresseIpSyvivex.UseVisualStyleBackColor = True
        '
        'btEtatSyvivex
        '
        Me.btEtatSyvivex.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btEtatSyvivex.AutoSize = True
        Me.btEtatSyvivex.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btEtatSyvivex.Location = New System.Drawing.Point(331, 159)
        Me.btEtatSyvivex.Name = "btEtatSyvivex"
        Me.btEtatSyvivex.Size = New System.Drawing.Size(93, 23)
        Me.btEtatSyvivex.TabIndex = 5
        Me.btEtatSyvivex.Text = "Modifier"
        Me.btEtatSyvivex.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btEtatSyvivex.UseVisualStyleBackColor = True
        '
        'cbProtocoleSyvivex
        '
        Me.cbProtocoleSyvivex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProtocoleSyvivex.FormattingEnabled = True
        Me.cbProtocoleSyvivex.Location = New System.Drawing.Point(171, 132)
        Me.cbProtocoleSyvivex.Name = "cbProtocoleSyvivex"
        Me.cbProtocoleSyvivex.Size = New System.Drawing.Size(253, 21)
        Me.cbProtocoleSyvivex.TabIndex = 4
        '
        'lblProtocoleSyvivex
        '
        Me.lblProtocoleSyvivex.Location = New System.Drawing.Point(9, 135)
        Me.lblProtocoleSyvivex.Margin = New System.Windows.Forms.Padding(3)
        Me.lblProtocoleSyvivex.Name = "lblProtocoleSyvivex"
        Me.lblProtocoleSyvivex.Size = New System.Drawing.Size(156, 26)
        Me.lblProtocoleSyvivex.TabIndex = 9
        Me.lblProtocoleSyvivex.Text = "protocole"
        '
        'cbPortComSyvivex
        '
        Me.cbPortComSyvivex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPortComSyvivex.FormattingEnabled = True
        Me.cbPortComSyvivex.Location = New System.Drawing.Point(171, 18)
        Me.cbPortComSyvivex.Name = "cbPortComSyvivex"
        Me.cbPortComSyvivex.Size = New System.Drawing.Size(253, 21)
        Me.cbPortComSyvivex.TabIndex = 1
        '
        'flpBtEnregistrer
        '
        Me.flpBtEnregistrer.AutoSize = True
        Me.flpBtEnregistrer.Controls.Add(Me.btAnnuler)
        Me.flpBtEnregistrer.Controls.Add(Me.btOK)
        Me.flpBtEnregistrer.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flpBtEnregistrer.Location = New System.Drawing.Point(12, 353)
        Me.flpBtEnregistrer.Name = "flpBtEnregistrer"
        Me.flpBtEnregistrer.Size = New System.Drawing.Size(457, 29)
        Me.flpBtEnregistrer.TabIndex = 1
        '
        'btAnnuler
        '
        Me.btAnnuler.AutoSize = True
        Me.btAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAnnuler.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAnnuler.Location = New System.Drawing.Point(364, 3)
        Me.btAnnuler.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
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
        Me.btOK.Location = New System.Drawing.Point(265, 3)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(93, 23)
        Me.btOK.TabIndex = 0
        Me.btOK.Text = "Nouveau"
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btOK.UseVisualStyleBackColor = True
        '
        'TimerTesterPortCom
        '
        Me.TimerTesterPortCom.Interval = 1500
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.lblTitre)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(483, 60)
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
        'chkActiverDecodeurSyvivex
        '
        Me.chkActiverDecodeurSyvivex.AutoSize = True
        Me.chkActiverDecodeurSyvivex.Checked = True
        Me.chkActiverDecodeurSyvivex.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActiverDecodeurSyvivex.Location = New System.Drawing.Point(6, 15)
        Me.chkActiverDecodeurSyvivex.Name = "chkActiverDecodeurSyvivex"
        Me.chkActiverDecodeurSyvivex.Size = New System.Drawing.Size(81, 17)
        Me.chkActiverDecodeurSyvivex.TabIndex = 0
        Me.chkActiverDecodeurSyvivex.Text = "CheckBox1"
        Me.chkActiverDecodeurSyvivex.UseVisualStyleBackColor = True
        '
        'tbDecodeur
        '
        Me.tbDecodeur.Controls.Add(Me.tpSyvivex)
        Me.tbDecodeur.Controls.Add(Me.tpAmb)
        Me.tbDecodeur.Controls.Add(Me.tpTagHeuer)
        Me.tbDecodeur.Location = New System.Drawing.Point(12, 75)
        Me.tbDecodeur.Name = "tbDecodeur"
        Me.tbDecodeur.SelectedIndex = 0
        Me.tbDecodeur.Size = New System.Drawing.Size(461, 263)
        Me.tbDecodeur.TabIndex = 0
        '
        'tpSyvivex
        '
        Me.tpSyvivex.Controls.Add(Me.gbDecodeurSyvivex)
        Me.tpSyvivex.Controls.Add(Me.chkActiverDecodeurSyvivex)
        Me.tpSyvivex.Location = New System.Drawing.Point(4, 22)
        Me.tpSyvivex.Name = "tpSyvivex"
        Me.tpSyvivex.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSyvivex.Size = New System.Drawing.Size(453, 237)
        Me.tpSyvivex.TabIndex = 0
        Me.tpSyvivex.Text = "TabPage1"
        Me.tpSyvivex.UseVisualStyleBackColor = True
        '
        'tpAmb
        '
        Me.tpAmb.Controls.Add(Me.gbDecodeurAmb)
        Me.tpAmb.Controls.Add(Me.chkActiverDecodeurAmb)
        Me.tpAmb.Location = New System.Drawing.Point(4, 22)
        Me.tpAmb.Name = "tpAmb"
        Me.tpAmb.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAmb.Size = New System.Drawing.Size(453, 237)
        Me.tpAmb.TabIndex = 1
        Me.tpAmb.Text = "TabPage2"
        Me.tpAmb.UseVisualStyleBackColor = True
        '
        'gbDecodeurAmb
        '
        Me.gbDecodeurAmb.Controls.Add(Me.btEtatAmb)
        Me.gbDecodeurAmb.Controls.Add(Me.cbProtocoleAmb)
        Me.gbDecodeurAmb.Controls.Add(Me.lblProtocoleAmb)
        Me.gbDecodeurAmb.Controls.Add(Me.cbPortComAmb)
        Me.gbDecodeurAmb.Controls.Add(Me.lblPortComAmb)
        Me.gbDecodeurAmb.Enabled = False
        Me.gbDecodeurAmb.Location = New System.Drawing.Point(6, 38)
        Me.gbDecodeurAmb.Name = "gbDecodeurAmb"
        Me.gbDecodeurAmb.Size = New System.Drawing.Size(436, 114)
        Me.gbDecodeurAmb.TabIndex = 1
        Me.gbDecodeurAmb.TabStop = False
        Me.gbDecodeurAmb.Text = "GroupBox1"
        '
        'btEtatAmb
        '
        Me.btEtatAmb.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btEtatAmb.AutoSize = True
        Me.btEtatAmb.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btEtatAmb.Location = New System.Drawing.Point(331, 83)
        Me.btEtatAmb.Name = "btEtatAmb"
        Me.btEtatAmb.Size = New System.Drawing.Size(93, 23)
        Me.btEtatAmb.TabIndex = 2
        Me.btEtatAmb.Text = "Modifier"
        Me.btEtatAmb.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btEtatAmb.UseVisualStyleBackColor = True
        Me.btEtatAmb.Visible = False
        '
        'cbProtocoleAmb
        '
        Me.cbProtocoleAmb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProtocoleAmb.FormattingEnabled = True
        Me.cbProtocoleAmb.Location = New System.Drawing.Point(171, 50)
        Me.cbProtocoleAmb.Name = "cbProtocoleAmb"
        Me.cbProtocoleAmb.Size = New System.Drawing.Size(253, 21)
        Me.cbProtocoleAmb.TabIndex = 1
        '
        'lblProtocoleAmb
        '
        Me.lblProtocoleAmb.Location = New System.Drawing.Point(9, 53)
        Me.lblProtocoleAmb.Margin = New System.Windows.Forms.Padding(3)
        Me.lblProtocoleAmb.Name = "lblProtocoleAmb"
        Me.lblProtocoleAmb.Size = New System.Drawing.Size(156, 26)
        Me.lblProtocoleAmb.TabIndex = 9
        Me.lblProtocoleAmb.Text = "protocole"
        '
        'cbPortComAmb
        '
        Me.cbPortComAmb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPortComAmb.FormattingEnabled = True
        Me.cbPortComAmb.Location = New System.Drawing.Point(171, 18)
        Me.cbPortComAmb.Name = "cbPortComAmb"
        Me.cbPortComAmb.Size = New System.Drawing.Size(253, 21)
        Me.cbPortComAmb.TabIndex = 0
        '
        'lblPortComAmb
        '
        Me.lblPortComAmb.Location = New System.Drawing.Point(9, 21)
        Me.lblPortComAmb.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPortComAmb.Name = "lblPortComAmb"
        Me.lblPortComAmb.Size = New System.Drawing.Size(156, 26)
        Me.lblPortComAmb.TabIndex = 0
        Me.lblPortComAmb.Text = "port com"
        '
        'chkActiverDecodeurAmb
        '
        Me.chkActiverDecodeurAmb.AutoSize = True
        Me.chkActiverDecodeurAmb.Checked = True
        Me.chkActiverDecodeurAmb.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActiverDecodeurAmb.Location = New System.Drawing.Point(6, 15)
        Me.chkActiverDecodeurAmb.Name = "chkActiverDecodeurAmb"
        Me.chkActiverDecodeurAmb.Size = New System.Drawing.Size(81, 17)
        Me.chkActiverDecodeurAmb.TabIndex = 0
        Me.chkActiverDecodeurAmb.Text = "CheckBox1"
        Me.chkActiverDecodeurAmb.UseVisualStyleBackColor = True
        '
        'tpTagHeuer
        '
        Me.tpTagHeuer.Controls.Add(Me.gbTagHeuer)
        Me.tpTagHeuer.Controls.Add(Me.chkActiverTagHeuer)
        Me.tpTagHeuer.Location = New System.Drawing.Point(4, 22)
        Me.tpTagHeuer.Name = "tpTagHeuer"
        Me.tpTagHeuer.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTagHeuer.Size = New System.Drawing.Size(453, 237)
        Me.tpTagHeuer.TabIndex = 2
        Me.tpTagHeuer.Text = "TabPage1"
        Me.tpTagHeuer.UseVisualStyleBackColor = True
        '
        'gbTagHeuer
        '
        Me.gbTagHeuer.Controls.Add(Me.mkAdresseIpTagHeuer)
        Me.gbTagHeuer.Controls.Add(Me.rbPortComTagHeuer)
        Me.gbTagHeuer.Controls.Add(Me.rbAdresseIpTagHeuer)
        Me.gbTagHeuer.Controls.Add(Me.btEtatTagHeuer)
        Me.gbTagHeuer.Controls.Add(Me.cbProtocoleTagHeuer)
        Me.gbTagHeuer.Controls.Add(Me.lblProtocoleTagHeuer)
        Me.gbTagHeuer.Controls.Add(Me.cbPortComTagHeuer)
        Me.gbTagHeuer.Location = New System.Drawing.Point(6, 38)
        Me.gbTagHeuer.Name = "gbTagHeuer"
        Me.gbTagHeuer.Size = New System.Drawing.Size(436, 140)
        Me.gbTagHeuer.TabIndex = 3
        Me.gbTagHeuer.TabStop = False
        Me.gbTagHeuer.Text = "GroupBox1"
        '
        'mkAdresseIpTagHeuer
        '
        Me.mkAdresseIpTagHeuer.Enabled = False
        Me.mkAdresseIpTagHeuer.InterceptArrowKeys = False
        Me.mkAdresseIpTagHeuer.Location = New System.Drawing.Point(171, 51)
        Me.mkAdresseIpTagHeuer.Name = "mkAdresseIpTagHeuer"
        Me.mkAdresseIpTagHeuer.Size = New System.Drawing.Size(253, 20)
        Me.mkAdresseIpTagHeuer.TabIndex = 3
        Me.mkAdresseIpTagHeuer.Text = "192 . 168 . 000 . 010"
        Me.mkAdresseIpTagHeuer.Valeur = "192.168.0.10"
        '
        'rbPortComTagHeuer
        '
        Me.rbPortComTagHeuer.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbPortComTagHeuer.Checked = True
        Me.rbPortComTagHeuer.Location = New System.Drawing.Point(12, 19)
        Me.rbPortComTagHeuer.Name = "rbPortComTagHeuer"
        Me.rbPortComTagHeuer.Size = New System.Drawing.Size(153, 26)
        Me.rbPortComTagHeuer.TabIndex = 0
        Me.rbPortComTagHeuer.TabStop = True
        Me.rbPortComTagHeuer.Text = "RadioButton1"
        Me.rbPortComTagHeuer.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbPortComTagHeuer.UseVisualStyleBackColor = True
        '
        'rbAdresseIpTagHeuer
        '
        Me.rbAdresseIpTagHeuer.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbAdresseIpTagHeuer.Location = New System.Drawing.Point(12, 51)
        Me.rbAdresseIpTagHeuer.Name = "rbAdresseIpTagHeuer"
        Me.rbAdresseIpTagHeuer.Size = New System.Drawing.Size(153, 26)
        Me.rbAdresseIpTagHeuer.TabIndex = 2
        Me.rbAdresseIpTagHeuer.Text = "RadioButton1"
        Me.rbAdresseIpTagHeuer.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbAdresseIpTagHeuer.UseVisualStyleBackColor = True
        '
        'btEtatTagHeuer
        '
        Me.btEtatTagHeuer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btEtatTagHeuer.AutoSize = True
        Me.btEtatTagHeuer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btEtatTagHeuer.Location = New System.Drawing.Point(331, 107)
        Me.btEtatTagHeuer.Name = "btEtatTagHeuer"
        Me.btEtatTagHeuer.Size = New System.Drawing.Size(93, 23)
        Me.btEtatTagHeuer.TabIndex = 5
        Me.btEtatTagHeuer.Text = "Modifier"
        Me.btEtatTagHeuer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btEtatTagHeuer.UseVisualStyleBackColor = True
        Me.btEtatTagHeuer.Visible = False
        '
        'cbProtocoleTagHeuer
        '
        Me.cbProtocoleTagHeuer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProtocoleTagHeuer.FormattingEnabled = True
        Me.cbProtocoleTagHeuer.Location = New System.Drawing.Point(171, 80)
        Me.cbProtocoleTagHeuer.Name = "cbProtocoleTagHeuer"
        Me.cbProtocoleTagHeuer.Size = New System.Drawing.Size(253, 21)
        Me.cbProtocoleTagHeuer.TabIndex = 4
        '
        'lblProtocoleTagHeuer
        '
        Me.lblProtocoleTagHeuer.Location = New System.Drawing.Point(9, 83)
        Me.lblProtocoleTagHeuer.Margin = New System.Windows.Forms.Padding(3)
        Me.lblProtocoleTagHeuer.Name = "lblProtocoleTagHeuer"
        Me.lblProtocoleTagHeuer.Size = New System.Drawing.Size(156, 26)
        Me.lblProtocoleTagHeuer.TabIndex = 9
        Me.lblProtocoleTagHeuer.Text = "protocole"
        '
        'cbPortComTagHeuer
        '
        Me.cbPortComTagHeuer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPortComTagHeuer.FormattingEnabled = True
        Me.cbPortComTagHeuer.Location = New System.Drawing.Point(171, 18)
        Me.cbPortComTagHeuer.Name = "cbPortComTagHeuer"
        Me.cbPortComTagHeuer.Size = New System.Drawing.Size(253, 21)
        Me.cbPortComTagHeuer.TabIndex = 1
        '
        'chkActiverTagHeuer
        '
        Me.chkActiverTagHeuer.AutoSize = True
        Me.chkActiverTagHeuer.Checked = True
        Me.chkActiverTagHeuer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActiverTagHeuer.Location = New System.Drawing.Point(6, 15)
        Me.chkActiverTagHeuer.Name = "chkActiverTagHeuer"
        Me.chkActiverTagHeuer.Size = New System.Drawing.Size(81, 17)
        Me.chkActiverTagHeuer.TabIndex = 2
        Me.chkActiverTagHeuer.Text = "CheckBox1"
        Me.chkActiverTagHeuer.UseVisualStyleBackColor = True
        '
        'FormDecodeur
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btAnnuler
        Me.ClientSize = New System.Drawing.Size(483, 384)
        Me.Controls.Add(Me.tbDecodeur)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.flpBtEnregistrer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormDecodeur"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ConfigDecodeur"
        Me.gbDecodeurSyvivex.ResumeLayout(False)
        Me.gbDecodeurSyvivex.PerformLayout()
        CType(Me.numPortDestination, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPortLocal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpBtEnregistrer.ResumeLayout(False)
        Me.flpBtEnregistrer.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbDecodeur.ResumeLayout(False)
        Me.tpSyvivex.ResumeLayout(False)
        Me.tpSyvivex.PerformLayout()
        Me.tpAmb.ResumeLayout(False)
        Me.tpAmb.PerformLayout()
        Me.gbDecodeurAmb.ResumeLayout(False)
        Me.gbDecodeurAmb.PerformLayout()
        Me.tpTagHeuer.ResumeLayout(False)
        Me.tpTagHeuer.PerformLayout()
        Me.gbTagHeuer.ResumeLayout(False)
        Me.gbTagHeuer.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbDecodeurSyvivex As System.Windows.Forms.GroupBox
    Friend WithEvents cbProtocoleSyvivex As System.Windows.Forms.ComboBox
    Friend WithEvents lblProtocoleSyvivex As System.Windows.Forms.Label
    Friend WithEvents cbPortComSyvivex As System.Windows.Forms.ComboBox
    Friend WithEvents btEtatSyvivex As System.Windows.Forms.Button
    Friend WithEvents flpBtEnregistrer As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btAnnuler As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents TimerTesterPortCom As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitre As System.Windows.Forms.Label
    Friend WithEvents chkActiverDecodeurSyvivex As System.Windows.Forms.CheckBox
    Friend WithEvents tbDecodeur As System.Windows.Forms.TabControl
    Friend WithEvents tpSyvivex As System.Windows.Forms.TabPage
    Friend WithEvents tpAmb As System.Windows.Forms.TabPage
    Friend WithEvents gbDecodeurAmb As System.Windows.Forms.GroupBox
    Friend WithEvents cbProtocoleAmb As System.Windows.Forms.ComboBox
    Friend WithEvents lblProtocoleAmb As System.Windows.Forms.Label
    Friend WithEvents cbPortComAmb As System.Windows.Forms.ComboBox
    Friend WithEvents lblPortComAmb As System.Windows.Forms.Label
    Friend WithEvents chkActiverDecodeurAmb As System.Windows.Forms.CheckBox
    Friend WithEvents btEtatAmb As System.Windows.Forms.Button
    Friend WithEvents rbPortComSyvivex As System.Windows.Forms.RadioButton
    Friend WithEvents rbAdresseIpSyvivex As System.Windows.Forms.RadioButton
    Friend WithEvents mkAdresseIpSyvivex As Elite.MasqueIP
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents numPortDestination As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPortDestination As System.Windows.Forms.Label
    Friend WithEvents numPortLocal As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPortLocal As System.Windows.Forms.Label
    Friend WithEvents tpTagHeuer As System.Windows.Forms.TabPage
    Friend WithEvents gbTagHeuer As System.Windows.Forms.GroupBox
    Friend WithEvents mkAdresseIpTagHeuer As Elite.MasqueIP
    Friend WithEvents rbPortComTagHeuer As System.Windows.Forms.RadioButton
    Friend WithEvents rbAdresseIpTagHeuer As System.Windows.Forms.RadioButton
    Friend WithEvents btEtatTagHeuer As System.Windows.Forms.Button
    Friend WithEvents cbProtocoleTagHeuer As System.Windows.Forms.ComboBox
    Friend WithEvents lblProtocoleTagHeuer As System.Windows.Forms.Label
    Friend WithEvents cbPortComTagHeuer As System.Windows.Forms.ComboBox
    Friend WithEvents chkActiverTagHeuer As System.Windows.Forms.CheckBox
End Class
