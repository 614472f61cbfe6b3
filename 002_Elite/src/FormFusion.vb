''' <summary>
''' Paramètres d'une fusion : nom, type, méthode de calcul, nombre de résultats obligatoires,
''' précision des temps et courses fusionnées (courses et autres fusions du même dossier), dans
''' l'ordre de leurs colonnes Info, avec le titre de chaque colonne (NomsCourses). La fusion
''' donnée ne change qu'à la validation ; l'appelant l'enregistre.
''' </summary>
Public Class FormFusion
    Inherits Form

    Private MaFusion As Fusion

    Private lblNom As New Label
    Private txtNom As New TextBox
    Private lblTypeFusion As New Label
    Private cbTypeFusion As New ComboBox
    Private lblMethodeCalcul As New Label
    Private cbMethodeCalcul As New ComboBox
    Private lblNbResultats As New Label
    Private numNbResultats As New NumericUpDown
    Private lblPrecision As New Label
    Private cbPrecision As New ComboBox
    Private gbCourses As New GroupBox
    Friend WithEvents dgvCourses As New DataGridView
    Private WithEvents btMonter As New Button
    Private WithEvents btDescendre As New Button
    Private ErrorProviderNom As New ErrorProvider
    Private WithEvents btOK As New Button
    Private btAnnuler As New Button

    ''' <summary>
    ''' Opens the dialog on the given merge; the races offered are those of its folder
    ''' (NumeroDossier) in the event directory.
    ''' </summary>
    Public Sub New(ByVal MaFusion As Fusion, ByVal RepertoireEvenement As String)
        Me.MaFusion = MaFusion
        Me.Text = My.Resources.lang.Fusion
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(480, 470)

        lblNom.SetBounds(12, 15, 170, 18)
        lblNom.Text = My.Resources.lang.Fusion & " :"
        txtNom.SetBounds(188, 12, 280, 20)
        txtNom.MaxLength = 150
        txtNom.Text = MaFusion.NomFusion
        ErrorProviderNom.ContainerControl = Me

        lblTypeFusion.SetBounds(12, 43, 170, 18)
        lblTypeFusion.Text = My.Resources.lang.TypeClassement & " :"
        cbTypeFusion.SetBounds(188, 40, 280, 21)
        cbTypeFusion.DropDownStyle = ComboBoxStyle.DropDownList
        ' Index = Fusion.TypeFusions
        cbTypeFusion.Items.AddRange(New Object() {My.Resources.lang.FusionMeilTour, My.Resources.lang.FusionTourTemps,
                                                  My.Resources.lang.FusionPointsMax, My.Resources.lang.FusionPointsMin,
                                                  My.Resources.lang.FusionMeilTour3, My.Resources.lang.FusionDistance,
                                                  My.Resources.lang.Fusion2eMeilTour, My.Resources.lang.Fusion3eMeilTour})
        cbTypeFusion.SelectedIndex = Math.Max(0, Math.Min(cbTypeFusion.Items.Count - 1, MaFusion.TypeFusion))

        lblMethodeCalcul.SetBounds(12, 71, 170, 18)
        lblMethodeCalcul.Text = My.Resources.lang.MethodeCalcul & " :"
        cbMethodeCalcul.SetBounds(188, 68, 280, 21)
        cbMethodeCalcul.DropDownStyle = ComboBoxStyle.DropDownList
        cbMethodeCalcul.Items.AddRange(LibellesMethodeCalcul())
        cbMethodeCalcul.SelectedIndex = Math.Max(0, Math.Min(cbMethodeCalcul.Items.Count - 1, MaFusion.MethodeCalcul))

        lblNbResultats.SetBounds(12, 99, 170, 18)
        lblNbResultats.Text = My.Resources.lang.NbResultatObligatoire
        numNbResultats.SetBounds(188, 96, 60, 20)
        numNbResultats.Minimum = 0
        numNbResultats.Maximum = 999
        numNbResultats.Value = Math.Max(0, Math.Min(999, MaFusion.NbResultatsObligatoire))

        lblPrecision.SetBounds(12, 127, 170, 18)
        lblPrecision.Text = My.Resources.lang.PrecisionTempsAffichage & " :"
        cbPrecision.SetBounds(188, 124, 180, 21)
        cbPrecision.DropDownStyle = ComboBoxStyle.DropDownList
        ' La précision est l'index dans la liste (ConversionHeure.PrecisionTemps)
        cbPrecision.Items.AddRange(ComboItemIntString.RetourneChampsPrecisionTemps())
        cbPrecision.SelectedIndex = Math.Max(0, Math.Min(cbPrecision.Items.Count - 1, CInt(MaFusion.PrecisionTemps)))

        gbCourses.SetBounds(12, 156, 456, 270)
        gbCourses.Text = My.Resources.lang.CoursesFusionnees
        dgvCourses.SetBounds(10, 20, 400, 240)
        dgvCourses.AllowUserToAddRows = False
        dgvCourses.AllowUserToDeleteRows = False
        dgvCourses.AllowUserToResizeRows = False
        dgvCourses.RowHeadersVisible = False
        dgvCourses.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvCourses.MultiSelect = False
        dgvCourses.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Dim ColSelection As New DataGridViewCheckBoxColumn With {.Name = "ColSelection", .HeaderText = "", .FillWeight = 15}
        Dim ColCourse As New DataGridViewTextBoxColumn With {.Name = "ColCourse", .HeaderText = My.Resources.lang.NomCourse, .ReadOnly = True}
        Dim ColTitre As New DataGridViewTextBoxColumn With {.Name = "ColTitre", .HeaderText = My.Resources.lang.EnteteColonne}
        dgvCourses.Columns.AddRange(New DataGridViewColumn() {ColSelection, ColCourse, ColTitre})
        For Each Colonne As DataGridViewColumn In dgvCourses.Columns
            Colonne.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        btMonter.SetBounds(416, 20, 30, 28)
        btMonter.Text = "▲"
        btDescendre.SetBounds(416, 54, 30, 28)
        btDescendre.Text = "▼"
        gbCourses.Controls.AddRange(New Control() {dgvCourses, btMonter, btDescendre})
        RemplirCourses(RepertoireEvenement)

        btOK.SetBounds(312, 436, 75, 23)
        btOK.Text = My.Resources.lang.OK
        btAnnuler.SetBounds(393, 436, 75, 23)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.DialogResult = DialogResult.Cancel
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler

        Me.Controls.AddRange(New Control() {lblNom, txtNom, lblTypeFusion, cbTypeFusion, lblMethodeCalcul, cbMethodeCalcul, lblNbResultats, numNbResultats,
                                            lblPrecision, cbPrecision, gbCourses, btOK, btAnnuler})
    End Sub

    ''' <summary>
    ''' Libellés des méthodes de calcul, dans l'ordre de Constantes.TypeCalcul.
    ''' </summary>
    Friend Shared Function LibellesMethodeCalcul() As Object()
        Return New Object() {My.Resources.lang.SommeResultats, My.Resources.lang.MeilleurResultat, My.Resources.lang.SommeXMeilleursResultats, My.Resources.lang.Regularite,
                             My.Resources.lang.Moyenne, My.Resources.lang.RegulariteXMeilleursResultats, My.Resources.lang.ResultatDerniereManche, My.Resources.lang.MoyenneParPilote}
    End Function

    ''' <summary>
    ''' Une ligne par course et par autre fusion du dossier : d'abord celles de la fusion, dans son
    ''' ordre, puis les autres. Le Tag d'une ligne est le chemin relatif au répertoire Data.
    ''' </summary>
    Private Sub RemplirCourses(ByVal RepertoireEvenement As String)
        Dim Disponibles As New List(Of KeyValuePair(Of String, String))
        Dim MesCourses() As Course = Course.ObtenirToutesCourses(RepertoireEvenement, MaFusion.NumeroDossier)
        If MesCourses IsNot Nothing Then
            For Each MaCourse As Course In MesCourses
                Disponibles.Add(New KeyValuePair(Of String, String)(Fichiers.ObtenirRepertoireSousChaine(MaCourse.PathFichier, "Data"), MaCourse.NomCourse))
            Next
        End If
        Dim MesFusions() As Fusion = Fusion.ObtenirToutesFusions(RepertoireEvenement, MaFusion.NumeroDossier)
        If MesFusions IsNot Nothing Then
            For Each AutreFusion As Fusion In MesFusions
                If AutreFusion.PathFichier <> MaFusion.PathFichier Then Disponibles.Add(New KeyValuePair(Of String, String)(Fichiers.ObtenirRepertoireSousChaine(AutreFusion.PathFichier, "Data"), AutreFusion.NomFusion))
            Next
        End If

        Dim Choisies As New List(Of String)
        If MaFusion.FichiersCourses IsNot Nothing Then
            For i As Integer = 0 To MaFusion.FichiersCourses.Length - 1
                Dim Fichier As String = MaFusion.FichiersCourses(i)
                Dim Index As Integer = Disponibles.FindIndex(Function(d) String.Compare(d.Key, Fichier, True) = 0)
                If Index = -1 Then Continue For
                Dim Titre As String = Disponibles(Index).Value
                If MaFusion.NomsCourses IsNot Nothing AndAlso i < MaFusion.NomsCourses.Length AndAlso MaFusion.NomsCourses(i) <> "" Then Titre = MaFusion.NomsCourses(i)
                AjouterLigne(Disponibles(Index).Key, Disponibles(Index).Value, Titre, True)
                Choisies.Add(Disponibles(Index).Key)
            Next
        End If
        For Each Disponible As KeyValuePair(Of String, String) In Disponibles
            If Not Choisies.Contains(Disponible.Key) Then AjouterLigne(Disponible.Key, Disponible.Value, Disponible.Value, False)
        Next
    End Sub

    Private Sub AjouterLigne(ByVal Fichier As String, ByVal Nom As String, ByVal Titre As String, ByVal Choisie As Boolean)
        Dim Index As Integer = dgvCourses.Rows.Add(Choisie, Nom, Titre)
        dgvCourses.Rows(Index).Tag = Fichier
    End Sub

    Private Sub btMonter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btMonter.Click, btDescendre.Click
        DeplacerLigne(dgvCourses, sender Is btMonter, 1)
    End Sub

    ''' <summary>
    ''' Monte ou descend d'un rang la ligne courante de la grille, qui reste la ligne courante
    ''' (sur la cellule Colonne).
    ''' </summary>
    Friend Shared Sub DeplacerLigne(ByVal Grille As DataGridView, ByVal Monter As Boolean, ByVal Colonne As Integer)
        If Grille.CurrentRow Is Nothing Then Exit Sub
        Grille.EndEdit()
        Dim Index As Integer = Grille.CurrentRow.Index
        Dim Cible As Integer = If(Monter, Index - 1, Index + 1)
        If Cible < 0 OrElse Cible >= Grille.Rows.Count Then Exit Sub
        Dim Ligne As DataGridViewRow = Grille.Rows(Index)
        Grille.Rows.RemoveAt(Index)
        Grille.Rows.Insert(Cible, Ligne)
        Grille.CurrentCell = Grille.Rows(Cible).Cells(Colonne)
    End Sub

    ' Une fusion a un nom et au moins une course
    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        dgvCourses.EndEdit()
        If txtNom.Text.Trim = "" Then
            ErrorProviderNom.SetError(txtNom, My.Resources.lang.Fusion)
            txtNom.Focus()
            Exit Sub
        End If
        ErrorProviderNom.SetError(txtNom, "")
        Dim FichiersCourses As New List(Of String), NomsCourses As New List(Of String)
        For Each Ligne As DataGridViewRow In dgvCourses.Rows
            If CBool(If(Ligne.Cells(0).Value, False)) Then
                FichiersCourses.Add(CStr(Ligne.Tag))
                NomsCourses.Add(If(CStr(Ligne.Cells(2).Value) <> "", CStr(Ligne.Cells(2).Value), CStr(Ligne.Cells(1).Value)))
            End If
        Next
        If FichiersCourses.Count = 0 Then
            MessageBox.Show(My.Resources.lang.SelectionnerElement, My.Resources.lang.MsgAttention, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        MaFusion.NomFusion = txtNom.Text.Trim
        MaFusion.TypeFusion = cbTypeFusion.SelectedIndex
        MaFusion.MethodeCalcul = cbMethodeCalcul.SelectedIndex
        MaFusion.NbResultatsObligatoire = CInt(numNbResultats.Value)
        MaFusion.PrecisionTemps = CType(Math.Max(0, cbPrecision.SelectedIndex), ConversionHeure.PrecisionTemps)
        MaFusion.FichiersCourses = FichiersCourses.ToArray
        MaFusion.NomsCourses = NomsCourses.ToArray
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
