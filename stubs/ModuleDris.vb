' Stand-in for the second licence protection (the "Dris" dongle library), which is not available
' here. It always refuses: Verifier returns a non-zero code and no feature is granted. It is
' compiled into Elite (002_Elite/src/Elite.vbproj links this file).

''' <summary>
''' Fonctions accordées par la seconde protection : aucune sans sa bibliothèque.
''' </summary>
Public Module Dris
    Public features As Integer = 0
End Module

Public Module ModuleDris
    ' Nom du dongle de la seconde protection
    Public NomDongle As String = ""

    ' Code de refus : la bibliothèque de cette protection n'est pas disponible
    Private Const CODE_BIBLIOTHEQUE_ABSENTE As Integer = -2

    Public Function Verifier(ByVal Avertir As Boolean) As Integer
        Return CODE_BIBLIOTHEQUE_ABSENTE
    End Function
End Module
