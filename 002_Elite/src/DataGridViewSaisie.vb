''' <summary>
''' A DataGridView for data entry that adds keyboard row operations: Ctrl+C copies the selected
''' rows' cell values and tags into an internal buffer, Ctrl+V appends them, Ctrl+Up and Ctrl+Down
''' move the selected rows one step, and Delete removes them, each gated by its Autoriser flag. A
''' move copies the selection into its own RowsCopie, deletes the original rows, then pastes the
''' copies back at computed indexes and reselects them. While the copy, paste and delete helpers
''' write to cells, each of them sets _OperationLigneEnCours, which keeps CellValueChanged and
''' RowValidating from reaching handlers. Alternate-row striping is recomputed from scratch whenever
''' rows are added or removed.
''' </summary>
Public Class DataGridViewSaisie
    Inherits DataGridView

    ''' <summary>
    ''' Clipboard for the public CopierLignes and CollerLignes; row moves use their own RowsCopie,
    ''' so moving rows leaves this buffer untouched.
    ''' </summary>
    Private _MesRowsCopie As RowsCopie
    Private _AutoriserCopierColler As Boolean
    Private _AutoriserSupprimer As Boolean
    Private _ColorierLignes As Boolean
    Private _AutoriserMonter As Boolean
    Private _AutoriserDescendre As Boolean
    ''' <summary>
    ''' While True, OnCellValueChanged and OnRowValidating skip the base call, so cell writes made
    ''' by copy, paste, delete and move raise no CellValueChanged or RowValidating events.
    ''' </summary>
    Private _OperationLigneEnCours As Boolean
    ''' <summary>
    ''' When True, a combo box cell is committed as soon as it turns dirty, so its new value is
    ''' reported without leaving the cell.
    ''' </summary>
    Private _ForcerRafraichissementComboBox As Boolean

    Public Property AutoriserCopierColler() As Boolean
        Get
            Return _AutoriserCopierColler
        End Get
        Set(ByVal value As Boolean)
            _AutoriserCopierColler = value
        End Set
    End Property

    Public Property AutoriserSupprimer() As Boolean
        Get
            Return _AutoriserSupprimer
        End Get
        Set(ByVal value As Boolean)
            _AutoriserSupprimer = value
        End Set
    End Property

    Public Property ColorierLignes() As Boolean
        Get
            Return _ColorierLignes
        End Get
        Set(ByVal value As Boolean)
            _ColorierLignes = value

            ' The stripes are repainted immediately; with False, odd rows are painted white, which
            ' removes existing stripes.
            ColorierLignesGrille()

        End Set
    End Property

    Public Property AutoriserMonter() As Boolean
        Get
            Return _AutoriserMonter
        End Get
        Set(ByVal value As Boolean)
            _AutoriserMonter = value
        End Set
    End Property

    Public Property AutoriserDescendre() As Boolean
        Get
            Return _AutoriserDescendre
        End Get
        Set(ByVal value As Boolean)
            _AutoriserDescendre = value
        End Set
    End Property


    Public Property ForcerRafraichissementComboBox() As Boolean
        Get
            Return _ForcerRafraichissementComboBox
        End Get
        Set(ByVal value As Boolean)
            _ForcerRafraichissementComboBox = value
        End Set
    End Property

    Sub New()
        Me.DoubleBuffered = True
        Me.AllowUserToAddRows = True
        Me.AllowUserToDeleteRows = True
        Me.AllowUserToOrderColumns = False
        Me.AllowUserToResizeColumns = False
        Me.AllowUserToResizeRows = False
        Me.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        Me.EditMode = DataGridViewEditMode.EditOnEnter
        Me.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        ' The buffer must exist before any copy or paste key arrives; it starts empty, so Ctrl+V
        ' before any Ctrl+C adds nothing.
        _MesRowsCopie = New RowsCopie
        AutoriserCopierColler = True
        AutoriserSupprimer = True
        ColorierLignes = True
        AutoriserMonter = True
        AutoriserDescendre = True
        ForcerRafraichissementComboBox = False
        _OperationLigneEnCours = False
    End Sub

    Protected Overrides Sub OnCellMouseDown(ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        ' ColumnIndex -1 is the row header: edit mode is dropped to keystroke/F2 and any edit is
        ' ended so the click selects the row instead of opening a cell, while a click on a cell
        ' restores EditOnEnter. The mode is set before the base handler runs.
        If e.ColumnIndex = -1 Then
            'selection d'une ligne
            Me.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            Me.EndEdit()
        Else
            Me.EditMode = DataGridViewEditMode.EditOnEnter
        End If
        MyBase.OnCellMouseDown(e)
    End Sub

    Protected Overrides Sub OnDataError(ByVal displayErrorDialogIfNoHandler As Boolean, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs)
        ' The check compares exact types, so errors from combo box columns, or from classes
        ' derived from DataGridViewTextBoxColumn, are dropped without raising DataError.
        If (Me.Columns(e.ColumnIndex).GetType Is GetType(DataGridViewTextBoxColumn)) Then
            MyBase.OnDataError(displayErrorDialogIfNoHandler, e)
        End If
    End Sub

    Protected Overrides Sub OnCurrentCellDirtyStateChanged(ByVal e As System.EventArgs)
        ' Only an exact DataGridViewComboBoxCell qualifies; committing here makes CellValueChanged
        ' fire right after the user picks an item.
        If Me.ForcerRafraichissementComboBox AndAlso Me.CurrentCell IsNot Nothing AndAlso Me.IsCurrentCellDirty AndAlso (Me.CurrentCell.GetType Is GetType(DataGridViewComboBoxCell)) Then
            Me.CommitEdit(DataGridViewDataErrorContexts.Commit)

        End If
        MyBase.OnCurrentCellDirtyStateChanged(e)
    End Sub

    Protected Overrides Sub OnEditingControlShowing(ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        'afficher la combobox lors d'un click
        MyBase.OnEditingControlShowing(e)
        If (e.Control.GetType Is GetType(DataGridViewComboBoxEditingControl)) Then
            ' F4 is queued through SendKeys only for non-editable lists, so the list opens on the
            ' first click.
            If (CType(e.Control, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList) Then
                SendKeys.Send("{F4}")  'so the dropDown opens immediately
            End If
        End If
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Each recognised shortcut is marked handled even when its flag is off; Ctrl with any
        ' other key and Ctrl+Delete fall through unhandled.
        If e.Control Then
            If e.KeyCode = Keys.C Then
                If AutoriserCopierColler Then
                    CopierLignes()
                End If
                e.Handled = True
            ElseIf e.KeyCode = Keys.V Then
                'coller en fin de tableau
                If AutoriserCopierColler Then
                    CollerLignes()
                End If
                e.Handled = True
            ElseIf e.KeyCode = Keys.Up Then
                If AutoriserMonter Then
                    MonterLignes()
                End If
                e.Handled = True
            ElseIf e.KeyCode = Keys.Down Then
                If AutoriserDescendre Then
                    DescendreLignes()
                End If
                e.Handled = True
            End If
        Else
            If e.KeyCode = Keys.Delete Then
                If AutoriserSupprimer Then
                    SupprimerLignes()
                End If
                e.Handled = True
            End If
        End If
        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnRowsAdded(ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs)
        If ColorierLignes Then
            ' The whole grid is recoloured on every add, so pasting n rows recolours the grid n
            ' times.
            ColorierLignesGrille()
        End If
        MyBase.OnRowsAdded(e)
    End Sub

    Protected Overrides Sub OnRowsRemoved(ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs)
        If ColorierLignes Then
            ColorierLignesGrille()
        End If
        MyBase.OnRowsRemoved(e)
    End Sub


    Protected Overrides Sub OnCellValueChanged(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If Not _OperationLigneEnCours Then MyBase.OnCellValueChanged(e)
    End Sub
    Protected Overrides Sub OnRowValidating(ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs)
        If Not _OperationLigneEnCours Then MyBase.OnRowValidating(e)
    End Sub

    ''' <summary>
    ''' Distinct row indexes of the selected cells, without the new row, sorted ascending; e.g.
    ''' selected cells in rows 3, 1, 3 and 5 with RowCount 6 and AllowUserToAddRows give {1, 3}.
    ''' Remove is a no-op if the new row was not selected.
    ''' </summary>
    Private Function ObtenirIndexLignesSelectionnees() As Integer()
        Dim ListIndexsLigneSelectionnees As New List(Of Integer)

        For i As Integer = 0 To Me.SelectedCells.Count - 1
            If Not ListIndexsLigneSelectionnees.Contains(Me.SelectedCells(i).RowIndex) Then ListIndexsLigneSelectionnees.Add(Me.SelectedCells(i).RowIndex)
        Next

        'ligne NEW
        If Me.AllowUserToAddRows Then
            ListIndexsLigneSelectionnees.Remove(Me.RowCount - 1)
        End If
        ListIndexsLigneSelectionnees.Sort()
        Return ListIndexsLigneSelectionnees.ToArray
    End Function

    Public Sub CopierLignes()
        CopierLignes(_MesRowsCopie)
    End Sub

    ''' <summary>
    ''' The previous buffer contents are replaced only when something is selected; an empty
    ''' selection leaves the old copy intact. Rows are stored in ascending index order, one
    ''' CellCopie per column.
    ''' </summary>
    Private Sub CopierLignes(ByVal MesRowsCopie As RowsCopie)
        'on ne colore pas la grille sinon le copier/coller ne fonctionne pas car utilise Tag pour connaitre l'état de la ligne ("NEW" et "UPDATE")
        Me._OperationLigneEnCours = True

        Dim IndexLigneSelectionnees As Integer() = ObtenirIndexLignesSelectionnees()
        If IndexLigneSelectionnees.Length <> 0 Then
            MesRowsCopie.ListRowCopie.Clear()
            For y As Integer = 0 To IndexLigneSelectionnees.Length - 1

                With Me.Rows(IndexLigneSelectionnees(y))
                    ' on transfere chaque case de la ligne dans un tableau
                    Dim MesCellsCopie(ColumnCount - 1) As CellCopie

                    For x As Integer = 0 To ColumnCount - 1
                        MesCellsCopie(x) = New CellCopie(.Cells(x).Value, .Cells(x).Tag)
                    Next

                    'on ajoute le tableau à une liste d'éléments
                    MesRowsCopie.ListRowCopie.Add(MesCellsCopie)
                End With

            Next
        End If
        'on reprendre la coloration propres aux lignes
        Me._OperationLigneEnCours = False

    End Sub
    Public Sub CollerLignes(Optional ByVal InsertionIndexLigne As Integer = -1)
        ' -1 means append; otherwise the buffered rows get consecutive targets, e.g. 3 rows pasted
        ' at 2 go to 2, 3 and 4, each insert landing after the previous one.
        If InsertionIndexLigne = -1 Then
            'coller en fin de tableau
            CollerLignes(_MesRowsCopie, Nothing)
        Else
            ' An empty buffer gives a zero-length array, and nothing is pasted.
            Dim IndexLigne(_MesRowsCopie.ListRowCopie.Count - 1) As Integer
            For i As Integer = 0 To _MesRowsCopie.ListRowCopie.Count - 1
                IndexLigne(i) = InsertionIndexLigne
                InsertionIndexLigne += 1
            Next
            CollerLignes(_MesRowsCopie, IndexLigne)
        End If
    End Sub

    ''' <summary>
    ''' IndexLignes must hold at least one target per buffered row and be ascending; rows are
    ''' inserted one at a time, so each index refers to the grid as already modified by earlier
    ''' inserts. Nothing appends through Rows.Add.
    ''' </summary>
    Private Sub CollerLignes(ByVal MesRowsCopie As RowsCopie, ByVal IndexLignes As Integer())
        'on ne colore pas la grille sinon le copier/coller ne fonctionne pas car utilise Tag pour connaitre l'état de la ligne ("NEW" et "UPDATE")

        Me._OperationLigneEnCours = True

        'coller 
        For y As Integer = 0 To MesRowsCopie.ListRowCopie.Count - 1
            Dim IndexLigne As Integer
            If IndexLignes Is Nothing Then
                'ajoute une ligne en fin de liste
                IndexLigne = Rows.Add()
            Else
                'insere a la ligne donnée
                Rows.Insert(IndexLignes(y), 1)
                IndexLigne = IndexLignes(y)
            End If


            For x As Integer = 0 To ColumnCount - 1


                With Me.Rows(IndexLigne).Cells(x)
                    ' on va chercher chaque case dans le tableau
                    If x <= MesRowsCopie.ListRowCopie(y).Length - 1 Then
                        .Value = MesRowsCopie.ListRowCopie(y)(x).Valeur
                        .Tag = MesRowsCopie.ListRowCopie(y)(x).Tag
                    Else
                        .Value = Nothing
                        .Tag = Nothing
                    End If
                End With

            Next
        Next
        'on reprendre la coloration propres aux lignes
        Me._OperationLigneEnCours = False
    End Sub

    Public Sub SupprimerLignes()
        'on ne colore pas la grille sinon le copier/coller ne fonctionne pas car utilise Tag pour connaitre l'état de la ligne ("NEW" et "UPDATE")
        Me._OperationLigneEnCours = True
        'La suppressions s'effectue en partant du bas. Si la selection contient une ligne 3 et une ligne 1
        Dim IndexLigneSelectionnees As Integer() = ObtenirIndexLignesSelectionnees()
        If IndexLigneSelectionnees.Length <> 0 Then

            ' Removal runs from the highest index down so lower indexes stay valid: with {1, 3},
            ' removing row 1 first would shift old row 3 to index 2.
            For y As Integer = IndexLigneSelectionnees.Length - 1 To 0 Step -1
                Me.Rows.RemoveAt(IndexLigneSelectionnees(y))
            Next

        End If

        'on reprendre la coloration propres aux lignes
        Me._OperationLigneEnCours = False

    End Sub
    ''' <summary>
    ''' Each selected row moves up one place unless it is blocked at index 0 or by a selected row
    ''' above it that cannot move.
    ''' </summary>
    Public Sub MonterLignes()
        Dim indexNew As Integer

        ' SupprimerLignes rereads the selection later; it still matches because copying does not
        ' change it.
        Dim IndexLigneSelectionnees As Integer() = ObtenirIndexLignesSelectionnees()
        Me._OperationLigneEnCours = True
        If IndexLigneSelectionnees.Length <> 0 Then
            Dim MesRowsCopie As New RowsCopie

            ' copier les lignes courantes
            CopierLignes(MesRowsCopie)

            ' Targets are computed top-down, searching entries already processed, so a row follows
            ' a neighbour that moved. Example {2, 3}: 2 becomes 1, then 3 becomes 2 because 2 is
            ' no longer taken. {0, 1, 4} gives {0, 1, 3}.
            For y As Integer = 0 To IndexLigneSelectionnees.Length - 1
                indexNew = IndexLigneSelectionnees(y) - 1
                If indexNew < 0 Then
                    indexNew = 0
                End If
                'attention si la ligne est sélectionnée, alors ne faire monter la ligne
                If Array.IndexOf(IndexLigneSelectionnees, indexNew, 0, y + 1) = -1 Then
                    IndexLigneSelectionnees(y) = indexNew
                End If
            Next

            ' recréer la ligne à l'index demandé
            SupprimerLignes()
            ' Deleting and then inserting at ascending targets rebuilds the order: A B C D E with
            ' C, D selected gives A C D B E.
            CollerLignes(MesRowsCopie, IndexLigneSelectionnees)
            ' on selectionne les lignes remontées 
            Me.ClearSelection()
            For y As Integer = 0 To IndexLigneSelectionnees.Length - 1
                Me.Rows(IndexLigneSelectionnees(y)).Selected = True
            Next
        End If
        'on reprendre la coloration propres aux lignes
        Me._OperationLigneEnCours = False
    End Sub
    ''' <summary>
    ''' Mirror of MonterLignes, processed bottom-up, with the lower bound being the last real row
    ''' (RowCount - 2 when the new row exists).
    ''' </summary>
    Public Sub DescendreLignes()
        Dim indexNew As Integer

        Dim IndexLigneSelectionnees As Integer() = ObtenirIndexLignesSelectionnees()
        Me._OperationLigneEnCours = True
        If IndexLigneSelectionnees.Length <> 0 Then
            Dim MesRowsCopie As New RowsCopie


            ' copier les lignes courantes
            CopierLignes(MesRowsCopie)

            For y As Integer = IndexLigneSelectionnees.Length - 1 To 0 Step -1
                indexNew = IndexLigneSelectionnees(y) + 1
                ' Rows(RowCount - 1) assumes at least one row; the selection being non-empty
                ' guarantees that.
                If Me.Rows(Me.RowCount - 1).IsNewRow Then
                    If indexNew > Me.RowCount - 2 Then indexNew = Me.RowCount - 2

                Else
                    If indexNew > Me.RowCount - 1 Then indexNew = Me.RowCount - 1

                End If

                ' The search covers this entry and the ones below, already processed; e.g. {1, 3}
                ' in five rows becomes {2, 4}, while {3, 4} stays unchanged.
                If Array.IndexOf(IndexLigneSelectionnees, indexNew, y, IndexLigneSelectionnees.Length - y) = -1 Then
                    IndexLigneSelectionnees(y) = indexNew

                End If

            Next

            ' recréer la ligne à l'index demandé
            SupprimerLignes()
            ' Example: A B C D E with B, D selected becomes A C B E D.
            CollerLignes(MesRowsCopie, IndexLigneSelectionnees)
            ' on selectionne les lignes descendues
            Me.ClearSelection()
            For y As Integer = 0 To IndexLigneSelectionnees.Length - 1
                Me.Rows(IndexLigneSelectionnees(y)).Selected = True
            Next
        End If
        'on reprendre la coloration propres aux lignes
        Me._OperationLigneEnCours = False
    End Sub

    ''' <summary>
    ''' Stripes follow the current row index, so they must be recomputed after every add or remove.
    ''' Odd rows get Gainsboro when enabled, even rows always white, and the new row keeps its own
    ''' style.
    ''' </summary>
    Private Sub ColorierLignesGrille()
        Dim ColorierBackColor As Color
        If Me.ColorierLignes Then
            ColorierBackColor = Color.Gainsboro
        Else
            ColorierBackColor = Color.White
        End If
        'on reprendre la coloration propres aux lignes
        'gerer la coloraiton des lignes
        For y As Integer = 0 To Me.RowCount - 1
            If Not Me.Rows(y).IsNewRow Then
                If y Mod 2 <> 0 Then
                    Me.Rows(y).DefaultCellStyle.BackColor = ColorierBackColor
                Else
                    Me.Rows(y).DefaultCellStyle.BackColor = Color.White
                End If
            End If

        Next

    End Sub


End Class

''' <summary>
''' One CellCopie array per copied row, in ascending row order.
''' </summary>
Public Class RowsCopie
    Public ListRowCopie As List(Of CellCopie())
    Sub New()
        ListRowCopie = New List(Of CellCopie())
    End Sub
End Class
''' <summary>
''' The cell value is kept together with its Tag, so pasted rows carry the same Tag as the rows they
''' came from.
''' </summary>
Public Class CellCopie
    Public Valeur As Object
    Public Tag As Object

    Sub New(ByVal Valeur As Object, ByVal Tag As Object)
        Me.Valeur = Valeur
        Me.Tag = Tag
    End Sub
End Class
