Imports Syvivex

Public Class SyvivexTests
    <Fact>
    Public Sub TraceAppEcritDansSonJournal()
        Dim Marque As String = Guid.NewGuid.ToString
        MyTrace.TraceApp.Ecrire(TraceLevel.Info, "message " & Marque)
        MyTrace.TraceApp.Ecrire(New InvalidOperationException("erreur " & Marque))

        Dim Journal As String = Fonctions.Fichier.LireTexte(MyTrace.TraceApp.ObtenirFichierLog(), Text.Encoding.UTF8)
        Assert.Contains("Info" & vbTab & "message " & Marque, Journal)
        Assert.Contains("Error" & vbTab & "erreur " & Marque, Journal)
    End Sub

    <Fact>
    Public Sub PortSerieSeFermeSansErreur()
        ' Dispose lit un champ privé du SerialPort du framework, dont le nom change sous Mono
        Dim Port As New Connexion.SerialPort
        Port.Dispose()
    End Sub
End Class
