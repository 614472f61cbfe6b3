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

    <Fact>
    Public Sub PremierPaquetDUnNouveauClientUdpAnnonce()
        ' Les paquets regroupés toutes les 100 ms : le premier d'un client est annoncé aussitôt
        Dim Serveur As New Connexion.UdpClient With {.TemporisationPaquets = 100}
        Dim Recus As Integer = 0
        AddHandler Serveur.DonneesRecues, Sub() Threading.Interlocked.Increment(Recus)
        Using Client As New Net.Sockets.UdpClient(New Net.IPEndPoint(Net.IPAddress.Loopback, 0))
            Dim Port As Integer
            Using Libre As New Net.Sockets.UdpClient(New Net.IPEndPoint(Net.IPAddress.Loopback, 0))
                Port = CType(Libre.Client.LocalEndPoint, Net.IPEndPoint).Port
            End Using
            Serveur.OuvrirConnexion(New Net.IPEndPoint(Net.IPAddress.Loopback, Port))
            Try
                Client.Send({1, 2, 3}, 3, New Net.IPEndPoint(Net.IPAddress.Loopback, Port))
                Assert.True(ContexteElite.Attendre(Function() Recus = 1, 5))
                Assert.Equal({1, 2, 3}, Serveur.ObtenirBufferPaquetsClient(CType(Client.Client.LocalEndPoint, Net.IPEndPoint)).Single.Select(Function(o) CInt(o)))
            Finally
                Serveur.FermerConnexion()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DureeDeCentHeuresAfficheeEtSigneChangeSignale()
        Using Duree As New Global.Syvivex.MyControls.TimeSpanControl With {.AutoriserValeurNegatif = True, .Value = New TimeSpan(132, 45, 0)}
            ' Les heures prennent trois chiffres sous le motif hh
            Assert.Equal(" 132 : 45 : 00 . 000", Duree.Text)

            ' Le premier champ, le signe, basculé : la valeur change de signe et le dit
            Dim Signale As Boolean = False
            AddHandler Duree.ValueChanged, Sub() Signale = True
            Duree.UpButton()
            Assert.Equal(New TimeSpan(-132, -45, 0), Duree.Value)
            Assert.True(Signale)
        End Using
    End Sub
End Class
