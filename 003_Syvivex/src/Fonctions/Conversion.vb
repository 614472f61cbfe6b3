Namespace Fonctions
    Public Class Conversion
        ' Tronque la valeur au nombre de décimales indiqué, sans arrondir (1.29 à 1 décimale donne 1.2)
        Public Shared Function Tronquer(Valeur As Double, NombreDecimales As Integer) As Double
            Dim Facteur As Double = Math.Pow(10, NombreDecimales)
            Return Math.Truncate(Valeur * Facteur) / Facteur
        End Function
    End Class
End Namespace
