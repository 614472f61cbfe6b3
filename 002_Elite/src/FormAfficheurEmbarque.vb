Public Class FormAfficheurEmbarque
    Private _AfficheurEmbarque As AfficheurEmbarque

    Sub New(ByVal AfficheurEmbarque As AfficheurEmbarque)
        InitializeComponent()
        _AfficheurEmbarque = AfficheurEmbarque
        ' The lists must be bound before LireDonnees sets SelectedValue and the cell values.
        AfficherTexteCulture()
        LireDonnees()
    End Sub

    Private Sub AfficherTexteCulture()
        Dim listItems As New List(Of ComboItemIntString)

        ' Titre du Form
        Me.Text = My.Resources.lang.AfficheursEmbarques

        ' Section Classement
        Me.gsClassement.TextSeparator = My.Resources.lang.Classement
        Me.rbPositionGlobale.Text = My.Resources.lang.PositionGenerale
        Me.rbPositionCategorie.Text = My.Resources.lang.PositionSurCategorie

        Me.gsCouleursCategories.TextSeparator = My.Resources.lang.CouleurCategorie
        Me.lblLuminosite.Text = My.Resources.lang.Luminosite & " :"

        listItems.Clear()
        ' Brightness runs from 1 to 13, and the Id equals the displayed number.
        For indexListe As Integer = 1 To 13
            listItems.Add(New ComboItemIntString(indexListe, indexListe.ToString()))
        Next

        Me.cbLuminosite.ValueMember = "Id"
        Me.cbLuminosite.DisplayMember = "Valeur"
        Me.cbLuminosite.DataSource = listItems.ToArray

        Me.lblCouleurDefaut.Text = My.Resources.lang.CouleurDefaut & " :"

        ' Section des couleurs par catégorie

        Me.colCategorie.HeaderText = FormMain.MesIntitulesChamps("Categorie")
        Me.colCouleur.HeaderText = My.Resources.lang.Couleurs

        listItems.Clear()
        ' The Id is the value stored in CouleurDefaut and in each row, not the list position. The
        ' display order differs from the Id order.
        listItems.Add(New ComboItemIntString(7, My.Resources.lang.Blanc))
        listItems.Add(New ComboItemIntString(2, My.Resources.lang.Rouge))
        listItems.Add(New ComboItemIntString(1, My.Resources.lang.Vert))
        listItems.Add(New ComboItemIntString(4, My.Resources.lang.Bleu))
        listItems.Add(New ComboItemIntString(3, My.Resources.lang.Jaune))
        listItems.Add(New ComboItemIntString(5, My.Resources.lang.Turquoise))
        listItems.Add(New ComboItemIntString(6, My.Resources.lang.Fuchsia))

        Me.colCouleur.ValueMember = "Id"
        Me.colCouleur.DisplayMember = "Valeur"
        Me.colCouleur.DataSource = listItems.ToArray

        Me.cbCouleurDefaut.ValueMember = "Id"
        Me.cbCouleurDefaut.DisplayMember = "Valeur"
        Me.cbCouleurDefaut.DataSource = listItems.ToArray

        ' Section des boutons
        Me.btOK.Text = My.Resources.lang.OK
        Me.btAnnuler.Text = My.Resources.lang.Annuler
    End Sub

    Private Sub LireDonnees()
        Dim categories() As String
        ' Case-insensitive, so the same category spelt with different case appears only once.
        Dim categoriesUniques As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        ' Positionnement général ou par catégorie
        If _AfficheurEmbarque.PositionGlobale Then Me.rbPositionGlobale.Checked = True Else Me.rbPositionCategorie.Checked = True

        Me.cbLuminosite.SelectedValue = _AfficheurEmbarque.Luminosite
        Me.cbCouleurDefaut.SelectedValue = _AfficheurEmbarque.CouleurDefaut

        ' Récupération des catégories rattachées à l'afficheur en cours
        categories = _AfficheurEmbarque.ObtenirCategories()

        For iCpt As Integer = 0 To categories.Length - 1
            categoriesUniques.Add(categories(iCpt))
        Next iCpt

        ' Ajout des catégories présente dans la liste des concurrents
        If FormMain.IndexFormActive = Constantes.FormActive.Gestion Then
            ' Competitors whose Numero starts with SC are left out. If neither form is active, the
            ' stored categories are added again, and the set ignores the duplicates.
            categories = FormMain.ConcurrentsAfficher.GetChampsDistinct("Categorie", "Numero NOT LIKE 'SC*'")
        ElseIf FormMain.IndexFormActive = Constantes.FormActive.Chronometrage Then
            categories = FormChronometrage.AfficherConcurrentsDossier.GetChampsDistinct("Categorie", "Numero NOT LIKE 'SC*'")
        End If

        For iCpt As Integer = 0 To categories.Length - 1
            categoriesUniques.Add(categories(iCpt))
        Next iCpt

        ' Affectation des catégories à la combobox
        AjouterCategories(categoriesUniques.ToArray)

        ' Affecatation des lignes dans la dataGrid
        Me.dgvAfficheurEmbarque.RowCount = _AfficheurEmbarque.ListeCategorieCouleur.Count + 1
        ' RowCount was set to the entry count plus one, so the last row is the grid's empty new
        ' row. For example, 3 entries give RowCount 4 and fill rows 0 to 2.
        For iCpt As Integer = 0 To Me.dgvAfficheurEmbarque.RowCount - 2
            Me.dgvAfficheurEmbarque.Rows(iCpt).Cells(Me.colCategorie.Index).Value = _AfficheurEmbarque.ListeCategorieCouleur(iCpt).Categorie
            Me.dgvAfficheurEmbarque.Rows(iCpt).Cells(Me.colCouleur.Index).Value = _AfficheurEmbarque.ListeCategorieCouleur(iCpt).Couleur
        Next iCpt

    End Sub

    ' Ajoute des catégories à la liste de la colonne. Sous Mono, la grille garde le contrôle
    ' d'édition de liste créé quand les listes de la fenêtre sont liées, et la synchronisation avec
    ' lui échoue (ArgumentNullException) une fois les éléments ajoutés : elle est ignorée.
    Private Sub AjouterCategories(ByVal Categories() As Object)
        Try
            Me.colCategorie.Items.AddRange(Categories)
        Catch ex As ArgumentNullException
        End Try
    End Sub

    Private Sub EcrireDonnees()
        _AfficheurEmbarque.PositionGlobale = Me.rbPositionGlobale.Checked
        _AfficheurEmbarque.Luminosite = CInt(Me.cbLuminosite.SelectedValue)
        _AfficheurEmbarque.CouleurDefaut = CInt(Me.cbCouleurDefaut.SelectedValue)

        ' The existing pairs are cleared and rebuilt from the grid, so rows deleted in the grid
        ' disappear from the saved settings.
        _AfficheurEmbarque.SupprimerCategorieCouleur()

        ' The last row is the grid's empty new row, so it is not written.
        For iCpt As Integer = 0 To Me.dgvAfficheurEmbarque.RowCount - 2
            If Not Me.dgvAfficheurEmbarque.Rows(iCpt).Cells(Me.colCategorie.Index).Value Is Nothing Then
                Dim categorie As String = Me.dgvAfficheurEmbarque.Rows(iCpt).Cells(Me.colCategorie.Index).Value.ToString
                Dim couleur As Integer = CInt(Me.dgvAfficheurEmbarque.Rows(iCpt).Cells(Me.colCouleur.Index).Value)

                _AfficheurEmbarque.AjouterCategorieCouleur(categorie, couleur)
            End If
        Next iCpt
    End Sub

    Private Sub dgvAfficheurEmbarque_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvAfficheurEmbarque.EditingControlShowing
        ' La combobox des catégories est passée en style DropDown de façon à autoriser la saisie d'une nouvelle catégorie
        ' Les valeurs saisies sont ajoutées à la liste lors de la validation de la cellule
        If dgvAfficheurEmbarque.CurrentCell.ColumnIndex = colCategorie.Index AndAlso e.Control.GetType Is GetType(DataGridViewComboBoxEditingControl) Then
            CType(e.Control, ComboBox).DropDownStyle = ComboBoxStyle.DropDown
        End If
    End Sub

    Private Sub dgvAfficheurEmbarque_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvAfficheurEmbarque.CellValidating
        ' A combo cell only accepts values present in its Items, so typed text is added to the
        ' list before the value is assigned.
        If dgvAfficheurEmbarque.CurrentCell.ColumnIndex = colCategorie.Index AndAlso Not String.IsNullOrEmpty(CStr(e.FormattedValue)) AndAlso Not colCategorie.Items.Contains(e.FormattedValue) Then
            AjouterCategories({e.FormattedValue})
            dgvAfficheurEmbarque.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = e.FormattedValue
        End If
    End Sub

    Private Sub dgvAfficheurEmbarque_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvAfficheurEmbarque.RowValidating
        ' Ajout de la catégorie ou de la couleur par défaut si non précisé
        Dim row As DataGridViewRow = Me.dgvAfficheurEmbarque.Rows(e.RowIndex)
        row.ErrorText = ""

        ' Ne pas vérifier la derniere ligne (nouvelle ligne pour ajouter un éléments)
        If row.IsNewRow Then Return

        If row.Cells(Me.colCategorie.Index).Value Is Nothing AndAlso Me.colCategorie.Items.Count > 0 Then
            ' The column is sorted, so an empty category takes the first name in sorted order.
            row.Cells(Me.colCategorie.Index).Value = Me.colCategorie.Items(0)
        End If

        If row.Cells(Me.colCouleur.Index).Value Is Nothing Then
            ' The default comes from the current default-colour choice, not from the saved value.
            row.Cells(Me.colCouleur.Index).Value = CInt(Me.cbCouleurDefaut.SelectedValue)
        End If
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        ' Settings are written only on OK. Cancel leaves the object unchanged.
        EcrireDonnees()
    End Sub
End Class
