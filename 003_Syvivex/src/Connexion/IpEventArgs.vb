Option Explicit On
Option Strict On
Option Infer On

Imports System.Net

Namespace Connexion

    Public Class IpEventArgs
        Inherits EventArgs

        Public IpDistanteEndPoint As IPEndPoint

        Sub New(ByVal IpDistanteEndPoint As IPEndPoint)
            MyBase.New()
            Me.IpDistanteEndPoint = IpDistanteEndPoint
        End Sub

    End Class

End Namespace
