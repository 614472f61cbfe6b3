' A TreeView that can keep only one root node expanded, move a selection off parent nodes onto
' their first child, block expanding or collapsing on a double click, and keep the selected node
' painted in highlight colours after validation. The mouse-down and mouse-up handlers set and
' clear a double-click flag, which the before-expand and before-collapse handlers read. Validating
' paints the selected node and records it. The next selection then restores that recorded node to
' the control's own colours.
Imports System.ComponentModel

Namespace MyControls
    Public Class TreeView
        Inherits System.Windows.Forms.TreeView

        Private _DevelopperNoeudReduireAutresNoeuds As Boolean
        Private _EmpecherSelectionNoeudParent As Boolean
        Private _EmpecherDevelopperReduireDoubleClic As Boolean
        Private _DoubleClic As Boolean
        Private _NoeudPrecedentSelectionne As TreeNode

        ''' <summary>
        ''' Active le double buffering. ATTENTION mettre cette propriété à True ralenti énormement le scrolling du controle.
        ''' Cette propriété doit être mis à True seulement si le controle est transparent.
        ''' </summary>
        Public Shadows Property DoubleBuffered As Boolean
            Get
                Return MyBase.DoubleBuffered
            End Get
            Set(ByVal Value As Boolean)
                MyBase.DoubleBuffered = Value
            End Set
        End Property

        ''' <summary>
        ''' Développer un noeud réduit angtomatiquement les autres
        ''' </summary>
        Public Property DevelopperNoeudReduireAutresNoeuds As Boolean
            Get
                Return _DevelopperNoeudReduireAutresNoeuds
            End Get
            Set(ByVal Value As Boolean)
                ' Turning the mode on or off collapses every node and clears the selection, so no
                ' earlier state leaves several roots open under the new rule.
                _DevelopperNoeudReduireAutresNoeuds = Value
                CollapseAll()
                SelectedNode = Nothing
            End Set
        End Property

        ''' <summary>
        ''' Empêche le develeppement ou la réduction d'un noeud en cas de double clic
        ''' </summary>
        Public Property EmpecherDevelopperReduireDoubleClic As Boolean
            Get
                Return _EmpecherDevelopperReduireDoubleClic
            End Get
            Set(ByVal Value As Boolean)
                _EmpecherDevelopperReduireDoubleClic = Value
            End Set
        End Property

        ''' <summary>
        ''' Empêche la sélection des noeuds parents, seule les noeuds enfants sont sélectionnables
        ''' </summary>
        Public Property EmpecherSelectionNoeudParent As Boolean
            Get
                Return _EmpecherSelectionNoeudParent
            End Get
            Set(ByVal Value As Boolean)
                _EmpecherSelectionNoeudParent = Value
            End Set
        End Property

        Public Sub New()
            MyBase.DoubleBuffered = False
            _DevelopperNoeudReduireAutresNoeuds = False
            _EmpecherDevelopperReduireDoubleClic = False
            _EmpecherSelectionNoeudParent = False
            Font = New Font("Segoe UI", 8.25F, FontStyle.Regular)
        End Sub

        Protected Overrides Sub OnBeforeSelect(e As TreeViewCancelEventArgs)
            MyBase.OnBeforeSelect(e)

            ' Applies only when the node about to be selected is a root. The root holding the
            ' current selection is collapsed: that is the selected node itself if it is a root,
            ' otherwise its direct parent. Nodes are compared by GetHashCode.
            If _DevelopperNoeudReduireAutresNoeuds AndAlso e.Node.Parent Is Nothing Then
                If SelectedNode IsNot Nothing Then
                    If SelectedNode.Parent Is Nothing Then
                        If SelectedNode.GetHashCode <> e.Node.GetHashCode Then
                            SelectedNode.Collapse()
                        End If
                    Else
                        If SelectedNode.Parent.GetHashCode <> e.Node.GetHashCode Then
                            SelectedNode.Parent.Collapse()
                        End If
                    End If
                End If

                If Not e.Node.IsExpanded Then
                    e.Node.Expand()
                End If
            End If

            ' Cancels the selection of a node that has children and selects its first child
            ' instead. That assignment runs this handler again for the child, so the selection
            ' keeps moving down. For example, choosing A, whose first child B has a child C, ends
            ' with C selected.
            If _EmpecherSelectionNoeudParent AndAlso e.Node.Nodes.Count > 0 Then
                e.Cancel = True
                SelectedNode = e.Node.Nodes(0)
            End If
        End Sub

        Protected Overrides Sub OnAfterSelect(e As TreeViewEventArgs)
            ' Undoes the highlight painted in OnValidating, giving the previously recorded node
            ' the control's BackColor and ForeColor again before the base raises AfterSelect.
            If _NoeudPrecedentSelectionne IsNot Nothing Then
                _NoeudPrecedentSelectionne.BackColor = BackColor
                _NoeudPrecedentSelectionne.ForeColor = ForeColor
            End If

            MyBase.OnAfterSelect(e)
        End Sub

        Protected Overrides Sub OnBeforeCollapse(e As TreeViewCancelEventArgs)
            ' _DoubleClic stays set until the mouse button is released.
            If _DoubleClic AndAlso _EmpecherDevelopperReduireDoubleClic Then
                e.Cancel = True
            End If
            MyBase.OnBeforeCollapse(e)
        End Sub

        Protected Overrides Sub OnBeforeExpand(e As TreeViewCancelEventArgs)
            ' The flag is set by OnMouseDown on a double click, so the expansion that
            ' double-clicking triggers is refused while the flag is set.
            If _DoubleClic AndAlso _EmpecherDevelopperReduireDoubleClic Then
                e.Cancel = True
            End If

            ' Checking e.Cancel means an expansion refused above does not collapse the other
            ' roots. Otherwise every other expanded root is collapsed, so only this root stays
            ' open.
            If _DevelopperNoeudReduireAutresNoeuds AndAlso e.Node.Parent Is Nothing AndAlso Not e.Cancel Then
                For i As Integer = 0 To Nodes.Count - 1
                    If Nodes(i).GetHashCode <> e.Node.GetHashCode AndAlso Nodes(i).IsExpanded Then Nodes(i).Collapse()
                Next
            End If

            MyBase.OnBeforeExpand(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            ' Clicks is 2 or more on a double click. The flag stays set until OnMouseUp clears it,
            ' covering any expand or collapse raised in between.
            If e.Clicks >= 2 Then
                _DoubleClic = True
            Else
                _DoubleClic = False
            End If

            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            _DoubleClic = False
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnNodeMouseClick(e As TreeNodeMouseClickEventArgs)
            ' A right click also selects the node, so code handling the click afterwards sees that
            ' node as SelectedNode.
            If e.Button = System.Windows.Forms.MouseButtons.Right Then
                SelectedNode = e.Node
            End If
            MyBase.OnNodeMouseClick(e)
        End Sub

        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            If SelectedNode IsNot Nothing Then
                ' Paints the selected node in the system highlight colours and records it, so it
                ' stays visibly marked after validation; OnAfterSelect clears these colours when
                ' another node is selected.
                SelectedNode.BackColor = Color.FromKnownColor(KnownColor.Highlight)
                SelectedNode.ForeColor = Color.FromKnownColor(KnownColor.HighlightText)
                _NoeudPrecedentSelectionne = SelectedNode
            End If

            MyBase.OnValidating(e)
        End Sub
    End Class

End Namespace
