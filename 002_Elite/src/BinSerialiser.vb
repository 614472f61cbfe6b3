Imports System.IO
Imports System.Xml.Serialization
Imports System.IO.Compression
Imports System.Runtime.Serialization.Formatters.Binary
Imports Syvivex.MyTrace

Public Class BinSerialiser
    Public Shared Sub Ecrire(ByVal fichier As String, ByVal objet As Object)
        Dim bin As New BinaryFormatter
        Dim fluxBin As FileStream = Nothing

        Try
            fluxBin = New FileStream(fichier, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)
            bin.Serialize(fluxBin, objet)

        Catch ex As Exception
            TraceApp.Ecrire(ex)
        Finally
            If fluxBin IsNot Nothing Then fluxBin.Close()
        End Try
    End Sub

    Public Shared Function Lire(ByVal fichier As String) As Object
        Dim objet As Object = Nothing
        If IO.File.Exists(fichier) Then
            Dim bin As New BinaryFormatter
            Dim fluxBin As FileStream = Nothing

            Try
                fluxBin = New FileStream(fichier, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                objet = bin.Deserialize(fluxBin)

            Catch ex As Exception
                TraceApp.Ecrire(ex)
            Finally
                If fluxBin IsNot Nothing Then fluxBin.Close()
            End Try
        End If

        Return objet
    End Function

End Class
