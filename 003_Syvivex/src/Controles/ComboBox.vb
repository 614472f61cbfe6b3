Namespace MyControls
    ''' <summary>
    ''' ComboBox qui, dessinée par le propriétaire, affiche l'image (ImageIndex de l'élément) de
    ''' sa liste d'images devant le texte, dans la couleur de texte choisie.
    ''' </summary>
    Public Class ComboBox
        Inherits System.Windows.Forms.ComboBox

        Public Shadows Property DoubleBuffered As Boolean
            Get
                Return MyBase.DoubleBuffered
            End Get
            Set(ByVal Value As Boolean)
                MyBase.DoubleBuffered = Value
            End Set
        End Property

        ' Le texte est affiché dans la couleur d'information quand aucun élément n'est sélectionné
        Public Property ActiverTexteInformation As Boolean
        Public Property CouleurTexte As Color = SystemColors.WindowText
        Public Property CouleurTexteInformation As Color = Color.Gray
        Public Property ImageList As ImageList

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            e.DrawBackground()
            If (e.Index >= 0) AndAlso (e.Index < Items.Count) Then
                Dim Element As Object = Items(e.Index)
                Dim x As Integer = e.Bounds.X
                If (ImageList IsNot Nothing) Then
                    Dim IndexImage As Integer = -1
                    Try
                        IndexImage = CInt(CallByName(Element, "ImageIndex", CallType.Get))
                    Catch
                    End Try
                    If (IndexImage >= 0) AndAlso (IndexImage < ImageList.Images.Count) Then
                        e.Graphics.DrawImage(ImageList.Images(IndexImage), x, e.Bounds.Y)
                    End If
                    x += ImageList.ImageSize.Width + 2
                End If
                Dim Couleur As Color = If((e.State And DrawItemState.Selected) = DrawItemState.Selected, SystemColors.HighlightText, CouleurTexte)
                If ActiverTexteInformation AndAlso (SelectedIndex = -1) Then
                    Couleur = CouleurTexteInformation
                End If
                TextRenderer.DrawText(e.Graphics, GetItemText(Element), e.Font, New Rectangle(x, e.Bounds.Y, e.Bounds.Right - x, e.Bounds.Height), Couleur, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
            End If
            e.DrawFocusRectangle()
            MyBase.OnDrawItem(e)
        End Sub
    End Class
End Namespace
