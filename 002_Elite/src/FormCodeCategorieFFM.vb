''' <summary>
''' Codes des catégories FFM de chaque discipline (SettingsFFM.CodeCategorie) : une ligne par
''' code et sa description. OK les enregistre dans SettingFFM.xml.
''' </summary>
Public Class FormCodeCategorieFFM
    Inherits Form

    Friend WithEvents cbDiscipline As New ComboBox
    Friend ReadOnly dgvCodes As New DataGridView
    Private WithEvents btOK As New Button
    Private ReadOnly btAnnuler As New Button
    ''' <summary>
    ''' Codes en cours de modification, par discipline ; la grille montre ceux de la discipline choisie.
    ''' </summary>
    Private ReadOnly Codes(Constantes.NB_DISCIPLINE_FFM - 1) As List(Of SettingsFFM.CodesCategories)
    Private IndexDiscipline As Integer = -1

    Public Sub New()
        Dim PanelHaut As New Panel With {.Dock = DockStyle.Top, .Height = 36}
        Dim PanelBas As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}

        Me.Text = "FFM - " & My.Resources.lang.Categorie
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.Size = New Size(460, 400)

        For i As Integer = 0 To Codes.Length - 1
            Codes(i) = New List(Of SettingsFFM.CodesCategories)
            If FormDemarrage.MySettingsFFM.CodeCategorie(i) IsNot Nothing Then Codes(i).AddRange(FormDemarrage.MySettingsFFM.CodeCategorie(i))
        Next

        PanelHaut.Controls.Add(New Label With {.Text = My.Resources.lang.ResourceManager.GetString("Discipline", My.Resources.lang.Culture) & " :", .Location = New Point(8, 10), .AutoSize = True})
        cbDiscipline.DropDownStyle = ComboBoxStyle.DropDownList
        cbDiscipline.SetBounds(110, 7, 240, 21)
        PanelHaut.Controls.Add(cbDiscipline)

        dgvCodes.Dock = DockStyle.Fill
        dgvCodes.RowHeadersVisible = False
        dgvCodes.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgvCodes.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Code", .HeaderText = "Code", .FillWeight = 30})
        dgvCodes.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Description", .HeaderText = My.Resources.lang.Categorie, .FillWeight = 70})

        btOK.Text = My.Resources.lang.OK
        btOK.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btOK.Location = New Point(PanelBas.Width - 170, 8)
        btOK.DialogResult = DialogResult.OK
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btAnnuler.Location = New Point(PanelBas.Width - 85, 8)
        btAnnuler.DialogResult = DialogResult.Cancel
        PanelBas.Controls.AddRange(New Control() {btOK, btAnnuler})

        Me.Controls.Add(dgvCodes)
        Me.Controls.Add(PanelHaut)
        Me.Controls.Add(PanelBas)
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler

        cbDiscipline.Items.AddRange(FFM.RetourneChampsModeleDiscpline())
        cbDiscipline.SelectedIndex = 0
    End Sub

    ' Les codes de la grille vont à la discipline qu'elle montrait ; ceux de la discipline choisie la remplissent
    Private Sub cbDiscipline_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbDiscipline.SelectedIndexChanged
        LireGrille()
        IndexDiscipline = CType(cbDiscipline.SelectedItem, ComboItemIntString).Id
        dgvCodes.Rows.Clear()
        For Each MonCode As SettingsFFM.CodesCategories In Codes(IndexDiscipline)
            dgvCodes.Rows.Add(MonCode.Code, MonCode.Description)
        Next
    End Sub

    ' Une ligne sans code est laissée
    Private Sub LireGrille()
        If IndexDiscipline = -1 Then Exit Sub
        dgvCodes.EndEdit()
        Codes(IndexDiscipline).Clear()
        For Each Ligne As DataGridViewRow In dgvCodes.Rows
            If Ligne.IsNewRow OrElse Convert.ToString(Ligne.Cells(0).Value).Trim = "" Then Continue For
            Codes(IndexDiscipline).Add(New SettingsFFM.CodesCategories With {.Code = Convert.ToString(Ligne.Cells(0).Value).Trim, .Description = Convert.ToString(Ligne.Cells(1).Value).Trim})
        Next
    End Sub

    ''' <summary>
    ''' Une discipline sans code garde Nothing, comme une configuration neuve.
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        LireGrille()
        For i As Integer = 0 To Codes.Length - 1
            FormDemarrage.MySettingsFFM.CodeCategorie(i) = If(Codes(i).Count = 0, Nothing, Codes(i).ToArray)
        Next
        FormDemarrage.MySettingsFFM.EcrireConfig()
    End Sub
End Class
