''' <summary>
''' Keeps an integer-to-integer map saved in the application directory through BinSerialiser; Lire
''' falls back to an empty table whenever BinSerialiser returns Nothing.
''' </summary>
<Serializable()> _
Public Class TableTR
    Public TR As New Dictionary(Of Integer, Integer)

    Public Sub Ecrire()
        BinSerialiser.Ecrire(My.Application.Info.DirectoryPath & "\SettingTR.xml", Me)
    End Sub

    Public Shared Function Lire() As TableTR
        Dim Setting As TableTR = BinSerialiser.Lire(My.Application.Info.DirectoryPath & "\SettingTR.xml")
        If Setting Is Nothing Then
            Setting = New TableTR()
        End If
        Return Setting
    End Function
End Class
