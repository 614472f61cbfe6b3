''' <summary>
''' Places a string on the Windows clipboard as text, clearing it first. Any exception causes a 200
''' ms pause and a retry, up to NombreEssai attempts (at least one), after which it gives up
''' silently.
''' </summary>
Public Class PressePapier

    Public Shared Sub Copier(ByVal Chaine As String, Optional ByVal NombreEssai As Integer = 3)
        Dim Succes As Boolean
        Dim i As Integer = 0
        Do
            Succes = False
            Try
                System.Windows.Forms.Clipboard.Clear()

                System.Windows.Forms.Clipboard.SetData(System.Windows.Forms.DataFormats.Text, Chaine)

                Succes = True
            Catch ex As Exception
                System.Threading.Thread.Sleep(200)
            End Try
            i = i + 1
        Loop While Succes = False And i < NombreEssai
    End Sub

End Class
