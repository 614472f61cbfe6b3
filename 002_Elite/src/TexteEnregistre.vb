' Saves the list of signature strings as TextSaved.xml in the configuration directory through
' XmlSerialiser.
Imports System.Collections.Generic

Public Class TexteEnregistre
    Public Signatures As New List(Of String)

    Public Sub EcrireTexteEnregistre()
        XmlSerialiser.Ecrire(Constantes.REPERTOIRE_CONFIG & "\TextSaved.xml", Me)
    End Sub

    Public Shared Function LireTexteEnregistre() As TexteEnregistre
        Dim MonTexteEnregistre As TexteEnregistre = XmlSerialiser.Lire(Constantes.REPERTOIRE_CONFIG & "\TextSaved.xml", GetType(TexteEnregistre))

        ' A missing or unreadable file yields an empty list rather than Nothing.
        If MonTexteEnregistre Is Nothing Then
            MonTexteEnregistre = New TexteEnregistre()
        End If
        Return MonTexteEnregistre
    End Function
End Class
