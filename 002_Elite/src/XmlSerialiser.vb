' Writes any object to an XML file and reads one back by type, logging errors through TraceApp
' instead of raising them.
Imports System.Xml.Serialization
Imports System.IO
Imports Syvivex.MyTrace

Public Class XmlSerialiser
    Public Shared Sub Ecrire(ByVal fichier As String, ByVal objet As Object)
        Dim Serializer As XmlSerializer
        Dim fluxXML As FileStream = Nothing

        Try
            Serializer = New XmlSerializer(objet.GetType())
            ' FileMode.Create truncates an existing file, so a failed serialization can leave it
            ' partly written.
            fluxXML = New FileStream(fichier, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)
            Serializer.Serialize(fluxXML, objet)
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        Finally
            If Not fluxXML Is Nothing Then fluxXML.Close()
        End Try
    End Sub

    Public Shared Function Lire(ByVal fichier As String, ByVal type As Type) As Object
        Dim Objet As Object = Nothing

        ' A missing file returns Nothing without logging anything.
        If File.Exists(fichier) Then
            Dim Serializer As XmlSerializer
            Dim fluxXML As FileStream = Nothing

            Try
                Serializer = New XmlSerializer(type)
                fluxXML = New FileStream(fichier, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Objet = Serializer.Deserialize(fluxXML)
            Catch ex As Exception
                TraceApp.Ecrire(ex)
            Finally
                If Not fluxXML Is Nothing Then fluxXML.Close()
            End Try
        End If
        Return Objet
    End Function
End Class
