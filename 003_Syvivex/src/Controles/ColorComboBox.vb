Namespace MyControls
    ''' <summary>
    ''' Liste de couleurs : chaque élément (Id = couleur, Valeur = nom) est dessiné avec un
    ''' échantillon de sa couleur. Couleur lit ou sélectionne la couleur choisie.
    ''' </summary>
    Public Class ColorComboBox
        Inherits System.Windows.Forms.ComboBox

        Public Enum EnumCouleursCharger
            Aucune = 0
            CouleursHtml = 1
        End Enum

        Public Class ElementCouleur
            Public Property Id As Color
            Public Property Valeur As String
        End Class

        Private _CouleursAfficher As EnumCouleursCharger = EnumCouleursCharger.Aucune

        Public Shadows Property DoubleBuffered As Boolean
            Get
                Return MyBase.DoubleBuffered
            End Get
            Set(ByVal Value As Boolean)
                MyBase.DoubleBuffered = Value
            End Set
        End Property

        ' Couleurs chargées dans la liste
        Public Property CouleursAfficher As EnumCouleursCharger
            Get
                Return _CouleursAfficher
            End Get
            Set(ByVal Value As EnumCouleursCharger)
                _CouleursAfficher = Value
                Items.Clear()
                If (Value = EnumCouleursCharger.CouleursHtml) Then
                    ' Couleurs nommées du web, sans les couleurs système
                    For Each Nom As KnownColor In [Enum].GetValues(GetType(KnownColor))
                        Dim MaCouleur As Color = Color.FromKnownColor(Nom)
                        If (MaCouleur.IsSystemColor = False) AndAlso (MaCouleur.A = 255) Then
                            Items.Add(New ElementCouleur With {.Id = MaCouleur, .Valeur = MaCouleur.Name})
                        End If
                    Next
                End If
            End Set
        End Property

        ' Couleur sélectionnée (Color.Empty si aucune), ou sélection de l'élément de cette couleur
        Public Property Couleur As Color
            Get
                If (TypeOf SelectedItem Is ElementCouleur) Then
                    Return CType(SelectedItem, ElementCouleur).Id
                End If
                Return Color.Empty
            End Get
            Set(ByVal Value As Color)
                For i As Integer = 0 To Items.Count - 1
                    If (TypeOf Items(i) Is ElementCouleur) AndAlso (CType(Items(i), ElementCouleur).Id.ToArgb = Value.ToArgb) Then
                        SelectedIndex = i
                        Return
                    End If
                Next
                SelectedIndex = -1
            End Set
        End Property

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            e.DrawBackground()
            If (e.Index >= 0) AndAlso (e.Index < Items.Count) Then
                Dim Element As Object = Items(e.Index)
                Dim Echantillon As New Rectangle(e.Bounds.X + 2, e.Bounds.Y + 2, 20, e.Bounds.Height - 4)
                If (TypeOf Element Is ElementCouleur) Then
                    Using Pinceau As New SolidBrush(CType(Element, ElementCouleur).Id)
                        e.Graphics.FillRectangle(Pinceau, Echantillon)
                    End Using
                    e.Graphics.DrawRectangle(Pens.Black, Echantillon)
                End If
                TextRenderer.DrawText(e.Graphics, GetItemText(Element), e.Font, New Point(Echantillon.Right + 4, e.Bounds.Y + 1), e.ForeColor)
            End If
            e.DrawFocusRectangle()
            MyBase.OnDrawItem(e)
        End Sub
    End Class
End Namespace
