Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports Elite

''' <summary>
''' Affichages du classement : serveur TV (TCP), afficheurs embarqués OLED (UDP) et panneaux,
''' créés et appelés comme le fait FormChronometrage.
''' </summary>
Public Class AffichageTests
    Implements IDisposable

    Private ReadOnly Contexte As New ContexteElite
    Private MonDossier As Dossier
    Private ReadOnly MonEvenement As Evenement
    Private MesConcurrents As Concurrents
    Private ReadOnly MaCourse As Course

    ' Course aux tours : le 2 fait deux tours, le 1 un seul
    Public Sub New()
        MonEvenement = Contexte.CreerEpreuve(MonDossier)
        MaCourse = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.NT, {"1", "2"}, MesConcurrents)
        ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "2", 50000)
        ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "1", 60000)
        ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "2", 100000)
        Assert.Equal({"2", "1"}, ContexteElite.Classer(MaCourse, MesConcurrents))
    End Sub

    ' Lit le flux jusqu'à ce que le texte reçu contienne Attendu (5 s au plus)
    Private Shared Function LireJusqua(ByVal MonFlux As NetworkStream, ByVal Attendu As String) As String
        Dim Recu As New StringBuilder
        Dim Buffer(65535) As Byte
        Dim Limite As Date = Date.Now.AddSeconds(5)
        While Not Recu.ToString.Contains(Attendu) AndAlso Date.Now < Limite
            If MonFlux.DataAvailable Then
                Recu.Append(Encoding.UTF8.GetString(Buffer, 0, MonFlux.Read(Buffer, 0, Buffer.Length)))
            Else
                Threading.Thread.Sleep(20)
            End If
        End While
        Return Recu.ToString
    End Function

    <Fact>
    Public Sub ServeurTvEnvoieLeClassementEtLesMessagesAuClientTcp()
        Global.Elite.My.MyProject.Forms.FormMain.MesIntitulesChamps = New IntituleChamps("en")
        ' Le dossier neuf, relu comme le fait le chronométrage : ses réglages TV sont complétés
        MonDossier = Dossier.LireParamDossier(MonDossier.PathFichier)
        MonDossier.MesParametresTvDossier.MesTypesClassement(ParametresTvDossier.ObtenirIndexType(MaCourse)).ActiverMessages = True
        FormDemarrage.MySettings.MesParametresTV.PortLocal = ContexteElite.PortLibre()
        Dim MonServeur As New ParametresTvServeur(FormDemarrage.MySettings.MesParametresTV, FormDemarrage.MySettings.BroadCast)
        Try
            Assert.True(MonServeur.OuvrirConnexion())
            MonServeur.InitialiserConcurrentsCourse(MesConcurrents, MaCourse, MonDossier)
            Using MonClient As New TcpClient("127.0.0.1", FormDemarrage.MySettings.MesParametresTV.PortLocal)
                Dim MonFlux As NetworkStream = MonClient.GetStream
                ' L'initialisation complète arrive à la connexion ; elle se termine par le dernier canal
                Dim FinClassement As String = Chr(2) & "FIN" & vbTab & "9" & Chr(3)
                Assert.Contains(FinClassement, LireJusqua(MonFlux, FinClassement))

                ' Le 1 passe devant : seul MajClassement le fait voir au client
                ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "1", 110000)
                ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "1", 160000)
                Assert.Equal({"1", "2"}, ContexteElite.Classer(MaCourse, MesConcurrents))
                MonServeur.MajClassement()
                MonServeur.EnvoyerDonnees(ParametresTvServeur.EnumTypeTrame.RafraichirDonnees)
                Dim Trames As String() = LireJusqua(MonFlux, FinClassement).Split(Chr(2), Chr(3))
                ' Lignes du canal 0 : LIGNE, canal, rang, puis Image, Position, Numero, Nom...
                Dim Lignes As String()() = Trames.Where(Function(t) t.StartsWith("LIGNE" & vbTab & "0" & vbTab)).Select(Function(t) t.Split(vbTab(0))).ToArray
                Assert.Equal(2, Lignes.Length)
                Assert.Equal({"0:1", "0:1", "0:Pilote 1"}, Lignes(0).Skip(4).Take(3).ToArray)
                Assert.Equal({"0:2", "0:2", "0:Pilote 2"}, Lignes(1).Skip(4).Take(3).ToArray)

                MonServeur.AjouterMessage("PIT LANE OPEN FOR 30 s", "NORMAL")
                Dim Message As String = Chr(2) & "MESSAGE" & vbTab & "NORMAL" & vbTab & "10" & vbTab & "0" & vbTab & "PIT LANE OPEN FOR 30 s" & Chr(3)
                Assert.Contains(Message, LireJusqua(MonFlux, Message))
            End Using
        Finally
            MonServeur.FermerConnexion()
        End Try
    End Sub

    <Fact>
    Public Sub OledMessengerEnvoieLaPositionDeChaqueConcurrentEnUdp()
        Using MonEcoute As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            MonEcoute.Client.ReceiveTimeout = 5000
            With FormDemarrage.MySettings
                .ActiverOledMessenger = True
                .AdresseIpOledMessenger = "127.0.0.1"
                .PortOledMessenger = CType(MonEcoute.Client.LocalEndPoint, IPEndPoint).Port
                Dim MonOled As New ClassementOledMessenger(.AdresseIpOledMessenger, .PortOledMessenger)
                Try
                    MonOled.EnvoiClassement(MesConcurrents, MaCourse, MonDossier, True)
                Finally
                    MonOled.FermerConnexion()
                End Try
            End With
            ' STX type TAB adresse TAB code TAB luminosité TAB position TAB tours ETX, dans l'ordre du classement (le premier passage ne compte pas de tour)
            For Each Attendu As String() In {New String() {"P", "2", "1", "1"}, New String() {"P", "1", "2", "0"}}
                Dim Expediteur As New IPEndPoint(IPAddress.Any, 0)
                Dim Trame As String = Encoding.ASCII.GetString(MonEcoute.Receive(Expediteur))
                Assert.StartsWith(Chr(2), Trame)
                Assert.EndsWith(Chr(3), Trame)
                Dim Champs As String() = Trame.Trim(Chr(2), Chr(3)).Split(vbTab(0))
                Assert.Equal(6, Champs.Length)
                Assert.Equal(Attendu, {Champs(0), Champs(1), Champs(4), Champs(5)})
            Next
        End Using
    End Sub

    <Fact>
    Public Sub PanneauAfficheLesNumerosDansLOrdreDuClassement()
        ActiverPanneau(0, PanneauConfigurationLigne.TypeChampsPanneau.Classement, 2)
        ' Le panneau à 4 caractères : le premier du classement sur la ligne 1, le second sur la ligne 2
        Assert.Contains("Panneau 1 :" & vbCrLf & "Ligne 1=2   " & vbCrLf & "Ligne 2=1   ", SortiePanneaux("Ligne 2="))
    End Sub

    <Fact>
    Public Sub DeuxPanneauxAffichentLesDepartsDuStand()
        ' Chronométrage kart, les deux pilotes au stand : chaque panneau affiche le dernier sorti
        MonDossier.MesCanauxChronometrage.Type = CanauxChronometrage.TypeCanauxChronometrage.Karts
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Rows
            MonConcurrent.NbStand = 1
        Next
        ActiverPanneau(0, PanneauConfigurationLigne.TypeChampsPanneau.PassageDepart, 1)
        ActiverPanneau(1, PanneauConfigurationLigne.TypeChampsPanneau.PassageDepart, 1)
        Dim Sortie As String = SortiePanneaux("Panneau 2 :" & vbCrLf & "Ligne 1=1")
        Assert.Contains("Panneau 1 :" & vbCrLf & "Ligne 1=1   ", Sortie)
        Assert.Contains("Panneau 2 :" & vbCrLf & "Ligne 1=1   ", Sortie)
    End Sub

    ' Le panneau Index, de 4 caractères sans port COM : ses lignes 1 à NbLignes montrent le numéro du rang de même numéro
    Private Sub ActiverPanneau(ByVal Index As Integer, ByVal Champs As PanneauConfigurationLigne.TypeChampsPanneau, ByVal NbLignes As Integer)
        With FormDemarrage.MySettings.MesPanneaux.MonPanneau(Index)
            .ActiverPanneau = True
            .UtiliserPortCom = False
            .Protocole = Panneau.EnumProtocolePanneau.SyvivexAN
            .CaracteresLigne = 4
            For Rang As Integer = 1 To NbLignes
                .Configuration.ModelePanneau(ModelesPanneau.ObtenirIndexModele(MaCourse.TypeClassement)).Lignes.Add(New PanneauConfigurationLigne With {
                    .NumeroLigne = Rang, .CaractereDebut = 1, .CaractereFin = 3, .Champs = Champs, .Index = Rang, .Valeur = "Numero"})
            Next
        End With
    End Sub

    ' Les panneaux ouverts sur la course comme FormChronometrage les ouvre ; leurs lignes écrites sur la console, jusqu'à Attendu (5 s au plus)
    Private Function SortiePanneaux(ByVal Attendu As String) As String
        Global.Elite.My.MyProject.Forms.FormMain.MesIntitulesChamps = New IntituleChamps("en")
        Dim Sortie As New StringWriter
        Dim SortieOrigine As TextWriter = Console.Out
        Dim MesPanneauxConnexion As New PanneauxConnexions With {.MesPanneaux = FormDemarrage.MySettings.MesPanneaux}
        Try
            Console.SetOut(TextWriter.Synchronized(Sortie))
            MesPanneauxConnexion.OuvrirConnexions()
            MesPanneauxConnexion.InitialiserConcurrentsCourse(MesConcurrents, MaCourse, MonDossier)
            MesPanneauxConnexion.MajClassement()
            Dim Limite As Date = Date.Now.AddSeconds(5)
            While Not Sortie.ToString.Contains(Attendu) AndAlso Date.Now < Limite
                Threading.Thread.Sleep(50)
            End While
        Finally
            MesPanneauxConnexion.FermerConnexion()
            Console.SetOut(SortieOrigine)
        End Try
        Return Sortie.ToString
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Contexte.Dispose()
        ' La fenêtre principale créée sans être ouverte est libérée pour les tests suivants
        Global.Elite.My.MyProject.Forms.FormMain = Nothing
    End Sub
End Class
