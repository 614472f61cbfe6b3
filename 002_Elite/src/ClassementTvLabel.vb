''' <summary>
''' Serializable record of one label: its text, a ClassementTvPolice and a ClassementTvCouleur
''' setting, an integer alignment, a position and a size.
''' </summary>
<Serializable()> _
Public Class ClassementTvLabel
    Public Texte As String
    Public Police As ClassementTvPolice
    Public Alignement As Integer
    Public Position As Point
    Public Taille As Size
    Public Couleurs As ClassementTvCouleur
End Class
