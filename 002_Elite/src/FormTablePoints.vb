Imports System.IO
Imports System.Globalization

''' <summary>
''' Editeur des tables de points (TablePoints, fichiers de REPERTOIRE_POINTS) : les points par
''' place, ceux donnés à chaque statut et le type de la table, qui sert à générer les points.
''' La validation enregistre la table affichée ; NomTable donne alors son nom.
''' </summary>
Public Class FormTablePoints
    Inherits Form

    Private lblTable As New Label
    Private WithEvents cbTables As New ComboBox
    Private WithEvents btSupprimerTable As New Button
    Private lblNom As New Label
    Private txtNom As New TextBox
    Private lblType As New Label
    Private WithEvents cbType As New ComboBox
    Private lblNombre As New Label
    Private numNombre As New NumericUpDown
    Private lblPremier As New Label
    Private numPremier As New NumericUpDown
    Private lblPas As New Label
    Private numPas As New NumericUpDown
    Private WithEvents btGenerer As New Button
    Private gbPoints As New GroupBox
    Private WithEvents dgvPoints As New DataGridView
    Private gbStatuts As New GroupBox
    Private WithEvents dgvStatuts As New DataGridView
    Private lblStatuts As New Label
    Private ErrorProviderNom As New ErrorProvider
    Private WithEvents btOK As New Button
    Private btAnnuler As New Button

    ''' <summary>
    ''' Nom de la table enregistrée à la validation.
    ''' </summary>
    Public NomTable As String = ""
    ' Table affichée, lue de son fichier ("" pour une nouvelle table)
    Private NomTableChargee As String = ""

    ''' <summary>
    ''' Opens the editor on the table of this name ("" for a new table).
    ''' </summary>
    Public Sub New(ByVal NomTable As String)
        Me.NomTable = If(NomTable, "")
        Me.Text = My.Resources.lang.TablesPoints
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(560, 470)

        Placer(lblTable, "Table :", 12, 15, 90)
        cbTables.SetBounds(108, 12, 300, 21)
        cbTables.DropDownStyle = ComboBoxStyle.DropDownList
        btSupprimerTable.SetBounds(414, 11, 134, 23)
        btSupprimerTable.Text = My.Resources.lang.Supprimer

        Placer(lblNom, My.Resources.lang.Nom & " :", 12, 47, 90)
        txtNom.SetBounds(108, 44, 300, 20)
        ErrorProviderNom.ContainerControl = Me

        Placer(lblType, My.Resources.lang.Type & " :", 12, 79, 90)
        cbType.SetBounds(108, 76, 150, 21)
        cbType.DropDownStyle = ComboBoxStyle.DropDownList
        cbType.Items.AddRange(New Object() {My.Resources.lang.Croissant, My.Resources.lang.Decroissant, My.Resources.lang.Manuel})
        Placer(lblNombre, My.Resources.lang.Places & " :", 270, 79, 60)
        numNombre.SetBounds(330, 76, 60, 20)
        numNombre.Minimum = 1
        numNombre.Maximum = 999
        numNombre.Value = 20
        Placer(lblPremier, My.Resources.lang.Premier & " :", 12, 108, 90)
        numPremier.SetBounds(108, 105, 80, 20)
        numPremier.DecimalPlaces = 1
        numPremier.Maximum = 99999
        numPremier.Value = 25
        Placer(lblPas, My.Resources.lang.Ecart & " :", 200, 108, 60)
        numPas.SetBounds(260, 105, 70, 20)
        numPas.DecimalPlaces = 1
        numPas.Maximum = 9999
        numPas.Value = 1
        btGenerer.SetBounds(414, 104, 134, 23)
        btGenerer.Text = My.Resources.lang.Generer

        gbPoints.SetBounds(12, 136, 220, 286)
        gbPoints.Text = TitreChamps("Points")
        dgvPoints.SetBounds(8, 18, 204, 260)
        dgvPoints.AllowUserToResizeRows = False
        dgvPoints.RowHeadersVisible = False
        dgvPoints.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgvPoints.Columns.Add("ColPosition", TitreChamps("Position"))
        dgvPoints.Columns.Add("ColPoints", TitreChamps("Points"))
        dgvPoints.Columns(0).ReadOnly = True
        dgvPoints.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        dgvPoints.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        gbPoints.Controls.Add(dgvPoints)

        gbStatuts.SetBounds(240, 136, 308, 286)
        gbStatuts.Text = My.Resources.lang.StatutConcurrent
        dgvStatuts.SetBounds(8, 18, 292, 224)
        dgvStatuts.AllowUserToAddRows = False
        dgvStatuts.AllowUserToDeleteRows = False
        dgvStatuts.AllowUserToResizeRows = False
        dgvStatuts.RowHeadersVisible = False
        dgvStatuts.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgvStatuts.Columns.Add("ColStatut", My.Resources.lang.Statut)
        dgvStatuts.Columns.Add("ColPointsStatut", TitreChamps("Points"))
        dgvStatuts.Columns(0).ReadOnly = True
        dgvStatuts.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        dgvStatuts.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        For i As Integer = 0 To Constantes.CHAMPS_STATUTS.Length - 1
            dgvStatuts.Rows.Add(TitreChamps(Constantes.CHAMPS_STATUTS(i)), "")
        Next
        lblStatuts.SetBounds(8, 246, 292, 34)
        lblStatuts.Text = My.Resources.lang.InfoPointsStatut
        gbStatuts.Controls.Add(dgvStatuts)
        gbStatuts.Controls.Add(lblStatuts)

        btOK.SetBounds(392, 436, 75, 23)
        btOK.Text = My.Resources.lang.OK
        btAnnuler.SetBounds(473, 436, 75, 23)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.DialogResult = DialogResult.Cancel
        btAnnuler.CausesValidation = False
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler

        Me.Controls.AddRange(New Control() {lblTable, cbTables, btSupprimerTable, lblNom, txtNom, lblType, cbType, lblNombre, numNombre,
                                            lblPremier, numPremier, lblPas, numPas, btGenerer, gbPoints, gbStatuts, btOK, btAnnuler})

        RemplirListeTables()
        Dim MaTable As TablePoints = Nothing
        If Me.NomTable <> "" Then MaTable = TablePoints.LireTablePoints(FichierTable(Me.NomTable))
        If MaTable Is Nothing Then
            Me.NomTable = ""
            MaTable = New TablePoints
            MaTable.Type = TablePoints.TypePoints.Descendant
            MaTable.Points = New Single() {}
            MaTable.Statut = Enumerable.Repeat(TablePoints.POINTS_NORMAUX, MaTable.Statut.Length).ToArray
            AfficherTable(MaTable, "")
        Else
            cbTables.SelectedItem = Me.NomTable
            AfficherTable(MaTable, Me.NomTable)
        End If
    End Sub

    Private Sub Placer(ByVal MonLabel As Label, ByVal Texte As String, ByVal X As Integer, ByVal Y As Integer, ByVal Largeur As Integer)
        MonLabel.Text = Texte
        MonLabel.SetBounds(X, Y, Largeur, 18)
    End Sub

    ' Titre d'un champ, ou son nom quand les intitulés ne le donnent pas
    Private Shared Function TitreChamps(ByVal Champs As String) As String
        Dim Titre As String = ""
        If FormMain.MesIntitulesChamps IsNot Nothing Then Titre = FormMain.MesIntitulesChamps(Champs)
        If Titre = "" Then Titre = Champs
        Return Titre
    End Function

    Private Shared Function FichierTable(ByVal Nom As String) As String
        Return Constantes.REPERTOIRE_POINTS & "\" & Nom & ".xml"
    End Function

    Private Sub RemplirListeTables()
        cbTables.Items.Clear()
        Dim Noms() As String = TablePoints.GetNomTablesPoints()
        If Noms IsNot Nothing Then cbTables.Items.AddRange(Noms)
        btSupprimerTable.Enabled = False
    End Sub

    ''' <summary>
    ''' Met la table dans les contrôles.
    ''' </summary>
    Private Sub AfficherTable(ByVal MaTable As TablePoints, ByVal Nom As String)
        NomTableChargee = Nom
        txtNom.Text = Nom
        cbType.SelectedIndex = Math.Max(0, Math.Min(2, CInt(MaTable.Type)))
        dgvPoints.Rows.Clear()
        If MaTable.Points IsNot Nothing Then
            For i As Integer = 0 To MaTable.Points.Length - 1
                dgvPoints.Rows.Add((i + 1).ToString, MaTable.Points(i).ToString(CultureInfo.CurrentCulture))
            Next
        End If
        For i As Integer = 0 To dgvStatuts.Rows.Count - 1
            Dim Valeur As String = ""
            If MaTable.Statut IsNot Nothing AndAlso i < MaTable.Statut.Length AndAlso MaTable.Statut(i) <> TablePoints.POINTS_NORMAUX Then Valeur = MaTable.Statut(i).ToString(CultureInfo.CurrentCulture)
            dgvStatuts.Rows(i).Cells(1).Value = Valeur
        Next
    End Sub

    ' Un nombre avec la virgule ou le point décimal
    Private Shared Function LireNombre(ByVal Texte As String, ByRef Valeur As Single) As Boolean
        Return Single.TryParse(Texte.Trim.Replace(","c, "."c), NumberStyles.Float, CultureInfo.InvariantCulture, Valeur)
    End Function

    Private Sub cbTables_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbTables.SelectedIndexChanged
        If cbTables.SelectedIndex = -1 Then Exit Sub
        Dim MaTable As TablePoints = TablePoints.LireTablePoints(FichierTable(cbTables.Text))
        If MaTable IsNot Nothing Then AfficherTable(MaTable, cbTables.Text)
        btSupprimerTable.Enabled = True
    End Sub

    Private Sub btSupprimerTable_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btSupprimerTable.Click
        If cbTables.SelectedIndex = -1 Then Exit Sub
        If MessageBox.Show(My.Resources.lang.Supprimer & " " & cbTables.Text & " ?", My.Resources.lang.MsgQuestion, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        TablePoints.SupprimerTablePoints(cbTables.Text)
        If String.Compare(NomTable, cbTables.Text, True) = 0 Then NomTable = ""
        If String.Compare(NomTableChargee, cbTables.Text, True) = 0 Then NomTableChargee = ""
        RemplirListeTables()
    End Sub

    Private Sub cbType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbType.SelectedIndexChanged
        Dim Generation As Boolean = (cbType.SelectedIndex <> TablePoints.TypePoints.Manuel)
        For Each MonControle As Control In New Control() {numNombre, numPremier, numPas, btGenerer}
            MonControle.Enabled = Generation
        Next
    End Sub

    ''' <summary>
    ''' Points des places : du premier, en descendant de l'écart (sans passer sous 0) ou en
    ''' montant de l'écart.
    ''' </summary>
    Private Sub btGenerer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btGenerer.Click
        dgvPoints.Rows.Clear()
        Dim Points As Decimal = numPremier.Value
        For i As Integer = 1 To CInt(numNombre.Value)
            dgvPoints.Rows.Add(i.ToString, Points.ToString(CultureInfo.CurrentCulture))
            If cbType.SelectedIndex = TablePoints.TypePoints.Descendant Then
                Points = Math.Max(0D, Points - numPas.Value)
            Else
                Points += numPas.Value
            End If
        Next
    End Sub

    Private Sub dgvPoints_RowsAdded(ByVal sender As Object, ByVal e As DataGridViewRowsAddedEventArgs) Handles dgvPoints.RowsAdded
        NumeroterPlaces()
    End Sub

    Private Sub dgvPoints_RowsRemoved(ByVal sender As Object, ByVal e As DataGridViewRowsRemovedEventArgs) Handles dgvPoints.RowsRemoved
        NumeroterPlaces()
    End Sub

    Private Sub NumeroterPlaces()
        For i As Integer = 0 To dgvPoints.Rows.Count - 1
            If Not dgvPoints.Rows(i).IsNewRow Then dgvPoints.Rows(i).Cells(0).Value = (i + 1).ToString
        Next
    End Sub

    ' Les points d'une place et d'un statut sont des nombres (vide pour un statut)
    Private Sub dgvPoints_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles dgvPoints.CellValidating, dgvStatuts.CellValidating
        If e.ColumnIndex <> 1 Then Exit Sub
        Dim Grille As DataGridView = CType(sender, DataGridView)
        Dim Texte As String = CStr(e.FormattedValue)
        Dim Valeur As Single
        If (Texte.Trim = "" AndAlso (Grille Is dgvStatuts OrElse Grille.Rows(e.RowIndex).IsNewRow)) OrElse LireNombre(Texte, Valeur) Then
            Grille.Rows(e.RowIndex).ErrorText = ""
        Else
            Grille.Rows(e.RowIndex).ErrorText = My.Resources.lang.MsgNombreInvalide
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Enregistre la table sous son nom (après confirmation si ce nom est celui d'une autre
    ''' table).
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        Dim Nom As String = txtNom.Text.Trim
        If Nom = "" OrElse Nom.IndexOfAny(Path.GetInvalidFileNameChars) <> -1 OrElse Nom.Contains("\") Then
            ErrorProviderNom.SetError(txtNom, My.Resources.lang.MsgNouveauModele)
            txtNom.Focus()
            Exit Sub
        End If
        ErrorProviderNom.SetError(txtNom, "")
        dgvPoints.EndEdit()
        dgvStatuts.EndEdit()

        If String.Compare(Nom, NomTableChargee, True) <> 0 AndAlso File.Exists(FichierTable(Nom)) AndAlso
           MessageBox.Show(My.Resources.lang.MsgEcraserModele1 & vbCrLf & My.Resources.lang.MsgEcraserModele2, My.Resources.lang.MsgQuestion, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

        Dim MaTable As New TablePoints
        MaTable.Nom = Nom
        MaTable.Type = CType(Math.Max(0, cbType.SelectedIndex), TablePoints.TypePoints)
        Dim Points As New List(Of Single)
        Dim Valeur As Single
        For Each Ligne As DataGridViewRow In dgvPoints.Rows
            If Not Ligne.IsNewRow AndAlso LireNombre(CStr(Ligne.Cells(1).Value), Valeur) Then Points.Add(Valeur)
        Next
        MaTable.Points = Points.ToArray
        For i As Integer = 0 To MaTable.Statut.Length - 1
            If i < dgvStatuts.Rows.Count AndAlso LireNombre(CStr(dgvStatuts.Rows(i).Cells(1).Value), Valeur) Then
                MaTable.Statut(i) = Valeur
            Else
                MaTable.Statut(i) = TablePoints.POINTS_NORMAUX
            End If
        Next

        Directory.CreateDirectory(Constantes.REPERTOIRE_POINTS)
        TablePoints.EcrireTablePoints(FichierTable(Nom), MaTable)
        NomTable = Nom
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub FormTablePoints_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult <> DialogResult.OK Then e.Cancel = False
    End Sub
End Class
