Namespace Fonctions
    ''' <summary>
    ''' Appels Windows (user32). Sous Mono, user32 n'existe pas : l'appel échoue et n'a aucun effet.
    ''' </summary>
    Public Class API
        Private Const WM_SETREDRAW As Integer = 11

        <Runtime.InteropServices.DllImport("user32.dll")>
        Private Shared Function SendMessage(hWnd As IntPtr, Msg As Integer, wParam As Boolean, lParam As Integer) As Integer
        End Function

        <Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="HideCaret")>
        Private Shared Function HideCaretUser32(hWnd As IntPtr) As Boolean
        End Function

        ' Masquer le curseur de saisie du contrôle
        Public Shared Function HideCaret(hWnd As IntPtr) As Boolean
            Try
                Return HideCaretUser32(hWnd)
            Catch
                Return False
            End Try
        End Function

        ' Suspendre le dessin du contrôle (et de ses enfants)
        Public Shared Sub SuspendDrawing(Controle As Control)
            Try
                SendMessage(Controle.Handle, WM_SETREDRAW, False, 0)
            Catch
            End Try
        End Sub

        ' Reprendre le dessin du contrôle et le redessiner
        Public Shared Sub ResumeDrawing(Controle As Control)
            Try
                SendMessage(Controle.Handle, WM_SETREDRAW, True, 0)
            Catch
            End Try
            Controle.Refresh()
        End Sub
    End Class
End Namespace
