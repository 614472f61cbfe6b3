' Holds the styling (font, size, style, foreground and background colour) of each part of a
' ranking grid as a list of ElementGrille entries. An entry is found by its TypeElement through
' ObtenirIndexElementGrille, not by position, because the list order need not follow the enum.
' Clone copies every entry so the copy can be edited on its own.
Imports System.Drawing

Namespace AffichageTV

    Public Class ElementsGrille

        Public ListeElementsGrille As List(Of ElementGrille)

        Public Sub New()
            ListeElementsGrille = New List(Of ElementGrille)
        End Sub

        ''' <summary>
        ''' Each entry is cloned into the new list, so changing a style in the copy does not change
        ''' the original.
        ''' </summary>
        Public Function Clone() As ElementsGrille
            Dim MonElementsGrille As New ElementsGrille
            Dim i As Integer
            For i = 0 To Me.ListeElementsGrille.Count - 1
                MonElementsGrille.ListeElementsGrille.Add(Me.ListeElementsGrille(i).Clone)
            Next

            Return MonElementsGrille
        End Function

        ''' <summary>
        ''' Linear search that returns the index of the first entry with the given TypeElement, or
        ''' -1 when no entry matches, including on an empty list.
        ''' </summary>
        Public Function ObtenirIndexElementGrille(TypeElement As Integer) As Integer

            For i As Integer = 0 To Me.ListeElementsGrille.Count - 1
                If Me.ListeElementsGrille(i).TypeElement = TypeElement Then
                    Return i
                End If
            Next

            Return -1
        End Function

    End Class

    Public Class ElementGrille

        Enum EnumTypeElement
            PanneauHaut         ' Accessible
            HeureJour           ' Accessible
            TempsCourse         ' Accessible
            TempsCourseRestant  ' Accessible
            NomCourse           ' Accessible
            EnteteColonne       ' Accessible
            LigneImpaire        ' Accessible
            LignePaire          ' Accessible
            Grille              ' Accessible
            ColonnePosition     ' Accessible
            ColonneNumero       ' Accessible
            PanneauBas          ' Accessible
            MeilleurTour
        End Enum

        Public TypeElement As EnumTypeElement
        Public Police As String
        Public Taille As Integer
        Public Style As FontStyle
        ''' <summary>
        ''' PremierPlan and ArrierePlan hold colours as ARGB integers, as produced by Color.ToArgb
        ''' in TypeClassement.
        ''' </summary>
        Public PremierPlan As Integer
        Public ArrierePlan As Integer

        ''' <summary>
        ''' A shallow copy is enough here because every field is a value type or an immutable
        ''' string.
        ''' </summary>
        Public Function Clone() As ElementGrille
            Return CType(MyBase.MemberwiseClone, ElementGrille)
        End Function

    End Class

End Namespace
