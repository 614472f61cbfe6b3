''' <summary>
''' Modèle de la grille de départ imprimée (Settings.ModeleGrilleDepartDefaut) : les champs
''' affichés sous le numéro, la place de la pole position et le nombre de concurrents par ligne.
''' La validation le met dans les réglages et les enregistre.
''' </summary>
Public Class FormGrilleDepart
    Inherits Form

    Private MesSettings As Settings
    Private lblChampsInfo1 As New Label
    Private cbChampsInfo1 As New ComboBox
    Private lblChampsInfo2 As New Label
    Private cbChampsInfo2 As New ComboBox
    Private gbPolePosition As New GroupBox
    Private rbPoleGauche As New RadioButton
    Private rbPoleDroite As New RadioButton
    Private rbPoleHaut As New RadioButton
    Private rbPoleBas As New RadioButton
    Private pnlHorizontal As New Panel
    Private pnlVertical As New Panel
    Private lblLigneImpaire As New Label
    Private numLigneImpaire As New NumericUpDown
    Private lblLignePaire As New Label
    Private numLignePaire As New NumericUpDown
    Private chkGrilleDecalee As New CheckBox
    Private chkInterligne As New CheckBox
    Private lblEspacement As New Label
    Private numEspacement As New NumericUpDown
    Private WithEvents btOK As New Button
    Private btAnnuler As New Button

    Public Sub New(ByVal MesSettings As Settings)
        Me.MesSettings = MesSettings
        If MesSettings.ModeleGrilleDepartDefaut Is Nothing Then MesSettings.ModeleGrilleDepartDefaut = New GrilleDepart
        Me.Text = ObtenirTexte("GrilleDepart")
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(400, 330)

        Placer(lblChampsInfo1, My.Resources.lang.Champ & " 1 :", 12, 15)
        cbChampsInfo1.SetBounds(200, 12, 188, 21)
        Placer(lblChampsInfo2, My.Resources.lang.Champ & " 2 :", 12, 42)
        cbChampsInfo2.SetBounds(200, 39, 188, 21)
        For Each MonCombo As ComboBox In New ComboBox() {cbChampsInfo1, cbChampsInfo2}
            MonCombo.DropDownStyle = ComboBoxStyle.DropDownList
            MonCombo.Items.AddRange(ComboItemStringString.RetourneChampsGrilleDepart())
        Next

        ' Deux groupes de boutons radio : gauche ou droite, haut ou bas
        gbPolePosition.SetBounds(12, 68, 376, 74)
        gbPolePosition.Text = My.Resources.lang.PolePosition
        pnlHorizontal.SetBounds(8, 18, 360, 24)
        rbPoleGauche.SetBounds(0, 2, 150, 20)
        rbPoleGauche.Text = My.Resources.lang.Gauche
        rbPoleDroite.SetBounds(180, 2, 150, 20)
        rbPoleDroite.Text = My.Resources.lang.Droite
        pnlHorizontal.Controls.AddRange(New Control() {rbPoleGauche, rbPoleDroite})
        pnlVertical.SetBounds(8, 44, 360, 24)
        rbPoleHaut.SetBounds(0, 2, 150, 20)
        rbPoleHaut.Text = My.Resources.lang.Haut
        rbPoleBas.SetBounds(180, 2, 150, 20)
        rbPoleBas.Text = My.Resources.lang.Bas
        pnlVertical.Controls.AddRange(New Control() {rbPoleHaut, rbPoleBas})
        gbPolePosition.Controls.AddRange(New Control() {pnlHorizontal, pnlVertical})

        Placer(lblLigneImpaire, My.Resources.lang.LigneImpaire & " (" & My.Resources.lang.Concurrents & ") :", 12, 155)
        numLigneImpaire.SetBounds(200, 152, 60, 20)
        Placer(lblLignePaire, My.Resources.lang.LignePaire & " (" & My.Resources.lang.Concurrents & ") :", 12, 182)
        numLignePaire.SetBounds(200, 179, 60, 20)
        For Each MonNumeric As NumericUpDown In New NumericUpDown() {numLigneImpaire, numLignePaire}
            MonNumeric.Minimum = 1
            MonNumeric.Maximum = 10
        Next
        chkGrilleDecalee.SetBounds(12, 206, 376, 20)
        chkGrilleDecalee.Text = My.Resources.lang.GrilleDecalee
        chkInterligne.SetBounds(12, 230, 376, 20)
        chkInterligne.Text = My.Resources.lang.Interligne
        Placer(lblEspacement, My.Resources.lang.EspacementVertical & " :", 12, 261)
        numEspacement.SetBounds(200, 258, 60, 20)
        numEspacement.Maximum = 500

        btOK.SetBounds(232, 296, 75, 23)
        btOK.Text = My.Resources.lang.OK
        btAnnuler.SetBounds(313, 296, 75, 23)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.DialogResult = DialogResult.Cancel
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler
        Me.Controls.AddRange(New Control() {lblChampsInfo1, cbChampsInfo1, lblChampsInfo2, cbChampsInfo2, gbPolePosition, lblLigneImpaire, numLigneImpaire,
                                            lblLignePaire, numLignePaire, chkGrilleDecalee, chkInterligne, lblEspacement, numEspacement, btOK, btAnnuler})

        With MesSettings.ModeleGrilleDepartDefaut
            SelectionnerChamps(cbChampsInfo1, .ChampsInfo1)
            SelectionnerChamps(cbChampsInfo2, .ChampsInfo2)
            rbPoleGauche.Checked = .PolePositionGauche
            rbPoleDroite.Checked = Not .PolePositionGauche
            rbPoleHaut.Checked = .PolePositionHaut
            rbPoleBas.Checked = Not .PolePositionHaut
            numLigneImpaire.Value = Math.Max(1, Math.Min(10, .NbConcurrentLigneImpaire))
            numLignePaire.Value = Math.Max(1, Math.Min(10, .NbConcurrentLignePaire))
            chkGrilleDecalee.Checked = .GrilleDepartDecale
            chkInterligne.Checked = .AjouterInterligneEntreConcurrent
            numEspacement.Value = Math.Max(0, Math.Min(500, .EspacementVertical))
        End With
    End Sub

    ''' <summary>
    ''' A string of the language file that has no typed property; its name when it is missing.
    ''' </summary>
    Private Shared Function ObtenirTexte(ByVal Nom As String) As String
        Dim Texte As String = My.Resources.lang.ResourceManager.GetString(Nom, My.Resources.lang.Culture)
        If Texte Is Nothing Then Return Nom
        Return Texte
    End Function

    Private Sub Placer(ByVal MonLabel As Label, ByVal Texte As String, ByVal X As Integer, ByVal Y As Integer)
        MonLabel.Text = Texte
        MonLabel.SetBounds(X, Y, 185, 18)
    End Sub

    ' Choisit l'article du champ, ou le premier (aucun)
    Private Shared Sub SelectionnerChamps(ByVal MonCombo As ComboBox, ByVal Champs As String)
        MonCombo.SelectedIndex = 0
        For i As Integer = 0 To MonCombo.Items.Count - 1
            If CType(MonCombo.Items(i), ComboItemStringString).Id = If(Champs, "") Then MonCombo.SelectedIndex = i
        Next
    End Sub

    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        With MesSettings.ModeleGrilleDepartDefaut
            .ChampsInfo1 = CType(cbChampsInfo1.SelectedItem, ComboItemStringString).Id
            .ChampsInfo2 = CType(cbChampsInfo2.SelectedItem, ComboItemStringString).Id
            .PolePositionGauche = rbPoleGauche.Checked
            .PolePositionHaut = rbPoleHaut.Checked
            .NbConcurrentLigneImpaire = CInt(numLigneImpaire.Value)
            .NbConcurrentLignePaire = CInt(numLignePaire.Value)
            .GrilleDepartDecale = chkGrilleDecalee.Checked
            .AjouterInterligneEntreConcurrent = chkInterligne.Checked
            .EspacementVertical = CInt(numEspacement.Value)
        End With
        MesSettings.EcrireConfig()
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
