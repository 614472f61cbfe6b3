Namespace Global.MyControls

    ''' <summary>
    ''' Liste déroulante (sans saisie) qui dessine devant le texte de chaque élément l'image
    ''' ImageIndex de sa liste d'images. Les éléments sont des ComboBoxIconItem ; un autre objet est
    ''' affiché par son texte seul. Après un changement d'ImageIndex d'un élément, Refresh redessine
    ''' la liste.
    ''' </summary>
    Public Class ComboBoxIcon
        Inherits System.Windows.Forms.ComboBox

        Private _ImageList As ImageList

        Public Sub New()
            MyBase.New()
            Me.DrawMode = DrawMode.OwnerDrawFixed
            Me.DropDownStyle = ComboBoxStyle.DropDownList
            AjusterHauteurElement()
        End Sub

        ''' <summary>
        ''' Images des éléments, désignées par ComboBoxIconItem.ImageIndex.
        ''' </summary>
        Public Property ImageList() As ImageList
            Get
                Return _ImageList
            End Get
            Set(ByVal value As ImageList)
                _ImageList = value
                AjusterHauteurElement()
                Invalidate()
            End Set
        End Property

        ' La hauteur d'un élément contient l'image et le texte
        Private Sub AjusterHauteurElement()
            Dim Hauteur As Integer = Font.Height
            If _ImageList IsNot Nothing Then Hauteur = Math.Max(Hauteur, _ImageList.ImageSize.Height)
            Me.ItemHeight = Hauteur + 2
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As System.EventArgs)
            MyBase.OnFontChanged(e)
            AjusterHauteurElement()
        End Sub

        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            e.DrawBackground()

            If e.Index >= 0 AndAlso e.Index < Items.Count Then
                Dim Element As Object = Items(e.Index)
                Dim x As Integer = e.Bounds.X + 1

                'Image de l'élément
                If _ImageList IsNot Nothing Then
                    Dim ElementIcone As ComboBoxIconItem = TryCast(Element, ComboBoxIconItem)
                    If ElementIcone IsNot Nothing AndAlso ElementIcone.ImageIndex >= 0 AndAlso ElementIcone.ImageIndex < _ImageList.Images.Count Then
                        Dim y As Integer = e.Bounds.Y + (e.Bounds.Height - _ImageList.ImageSize.Height) \ 2
                        If Enabled Then
                            _ImageList.Draw(e.Graphics, x, y, ElementIcone.ImageIndex)
                        Else
                            ControlPaint.DrawImageDisabled(e.Graphics, _ImageList.Images(ElementIcone.ImageIndex), x, y, BackColor)
                        End If
                    End If
                    ' le texte reste aligné, que l'élément ait une image ou non
                    x += _ImageList.ImageSize.Width + 3
                End If

                'Texte de l'élément
                Dim Couleur As Color
                If Not Enabled Then
                    Couleur = SystemColors.GrayText
                ElseIf (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                    Couleur = SystemColors.HighlightText
                Else
                    Couleur = ForeColor
                End If
                Dim Zone As New Rectangle(x, e.Bounds.Y, Math.Max(0, e.Bounds.Right - x), e.Bounds.Height)
                TextRenderer.DrawText(e.Graphics, GetItemText(Element), e.Font, Zone, Couleur, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
            End If

            e.DrawFocusRectangle()
            MyBase.OnDrawItem(e)
        End Sub

    End Class

    ''' <summary>
    ''' Elément d'une ComboBoxIcon : le texte affiché (ToString), l'index de son image et un objet
    ''' associé (par exemple le chemin du fichier de la course, comme le Tag du noeud de tvCourse).
    ''' </summary>
    Public Class ComboBoxIconItem
        Private _Texte As String
        Private _ImageIndex As Integer
        Private _Tag As Object

        Public Sub New(ByVal Texte As String, ByVal ImageIndex As Integer)
            Me.New(Texte, ImageIndex, Nothing)
        End Sub

        Public Sub New(ByVal Texte As String, ByVal ImageIndex As Integer, ByVal Tag As Object)
            _Texte = Texte
            _ImageIndex = ImageIndex
            _Tag = Tag
        End Sub

        Public Property Texte() As String
            Get
                Return _Texte
            End Get
            Set(ByVal value As String)
                _Texte = value
            End Set
        End Property

        ''' <summary>
        ''' Index de l'image dans ComboBoxIcon.ImageList ; -1 : pas d'image.
        ''' </summary>
        Public Property ImageIndex() As Integer
            Get
                Return _ImageIndex
            End Get
            Set(ByVal value As Integer)
                _ImageIndex = value
            End Set
        End Property

        Public Property Tag() As Object
            Get
                Return _Tag
            End Get
            Set(ByVal value As Object)
                _Tag = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return _Texte
        End Function
    End Class

End Namespace
