''' <summary>
''' Holds the list of track sectors, each defined by two loop numbers and a distance, and
''' deep-copies it in Clone so an edited copy leaves the original sectors untouched.
''' </summary>
Public Class BouclesIntermediaires2

    Public ListeSecteurs As List(Of Secteur)

    Public Sub New()
        ListeSecteurs = New List(Of Secteur)
    End Sub

    Public Function Clone() As BouclesIntermediaires2
        Dim MonBouclesIntermediaires As BouclesIntermediaires2
        MonBouclesIntermediaires = CType(MyBase.MemberwiseClone, BouclesIntermediaires2)
        MonBouclesIntermediaires.ListeSecteurs = New List(Of Secteur)
        Dim i As Integer
        For i = 0 To Me.ListeSecteurs.Count - 1
            MonBouclesIntermediaires.ListeSecteurs.Add(Me.ListeSecteurs(i).Clone)
        Next

        Return MonBouclesIntermediaires
    End Function

End Class

''' <summary>
''' One sector: two loop numbers and a distance. A shallow copy is enough because all three fields
''' are integers.
''' </summary>
Public Class Secteur

    Public Boucle1 As Integer
    Public Boucle2 As Integer
    Public Distance As Integer

    Public Sub New()

    End Sub

    Public Function Clone() As Secteur
        Return CType(MyBase.MemberwiseClone, Secteur)
    End Function

End Class
