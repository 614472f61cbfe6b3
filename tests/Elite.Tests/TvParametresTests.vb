Imports Elite
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Les réglages des affichages par leurs fenêtres, comme FormMain et FormDossier les ouvrent :
''' les canaux TV d'un dossier, le port TV et un message reçu par un client TCP sur 127.0.0.1, le
''' mode test des panneaux, l'OLED Messenger reçu par une écoute UDP et le broadcast.
''' </summary>
Public Class TvParametresTests
    Implements IDisposable

    Private ReadOnly Contexte As New ContexteElite
    Private MonDossier As Dossier
    Private ReadOnly MonEvenement As Evenement
    Private MesConcurrents As Concurrents
    Private ReadOnly MaCourse As Course
    Private ReadOnly FichierSettings As String = Path.Combine(Path.GetDirectoryName(GetType(FormMain).Assembly.Location), "Setting.xml")
    Private ReadOnly SauvegardeSettings As Byte()

    Public Sub New()
        ' Les fenêtres écrivent la configuration : elle est rendue telle quelle à la fin.
        SauvegardeSettings = If(File.Exists(FichierSettings), File.ReadAllBytes(FichierSettings), Nothing)
        MonEvenement = Contexte.CreerEpreuve(MonDossier)
        MaCourse = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.NT, {"1", "2"}, MesConcurrents)
        FormDemarrage.MySettings.CourseEnCours = ""
    End Sub

    Private ReadOnly Property MaFenetre As FormMain
        Get
            Return Global.Elite.My.MyProject.Forms.FormMain
        End Get
    End Property

    <Fact>
    Public Sub CanauxTvDuDossierModifiesPuisEnregistres()
        Contexte.Demarrer(MonEvenement)
        MaFenetre.MenuGauche.tvCourse.SelectedNode = MaFenetre.MenuGauche.tvCourse.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Dossier")
        Application.DoEvents()

        ' La fenêtre s'ouvre sur le canal 1 du classement au meilleur tour ; la page Options du
        ' classement à la distance est ensuite choisie (le canal est écrit en la quittant)
        GestionTests.RepondreAuDialogue(Of FormParametreTvDossier)(Sub(f)
                                                                      f.chkActiverCanal.Checked = True
                                                                      f.numNbLignes.Value = 12
                                                                      f.tvMenu.SelectedNode = f.tvMenu.Nodes("TypeClassement3").Nodes.Cast(Of TreeNode).Single(Function(n) CStr(n.Tag) = "Options")
                                                                      f.chkActiverMessages.Checked = True
                                                                      f.numDureeMessage.Value = 7
                                                                  End Sub)
        GestionTests.RepondreAuDialogue(Of FormDossier)(Sub(f) f.Controls.OfType(Of Button).Single(Function(b) b.Text = Global.Elite.My.Resources.lang.AffichageTV).PerformClick())
        MaFenetre.tsmiGestionDossierModifier.PerformClick()

        Dim MesParametres As ParametresTvDossier = Dossier.LireParamDossier(MonDossier.PathFichier).MesParametresTvDossier
        With MesParametres.MesTypesClassement(ParametresTvDossier.EnumTypeClassement.MT).MesCanauxClassement(0)
            Assert.True(.Activer)
            Assert.Equal(12, .NombreLignes)
        End With
        Assert.True(MesParametres.MesTypesClassement(ParametresTvDossier.EnumTypeClassement.Distance).ActiverMessages)
        Assert.Equal(7, MesParametres.MesTypesClassement(ParametresTvDossier.EnumTypeClassement.Distance).DureeMessage)
        Assert.False(MesParametres.MesTypesClassement(ParametresTvDossier.EnumTypeClassement.NT).ActiverMessages)
    End Sub

    ' Lit le flux (en faisant tourner la boucle de messages) jusqu'au texte attendu, 10 s au plus
    Private Shared Function LireJusqua(ByVal MonFlux As NetworkStream, ByVal Attendu As String) As String
        Dim Recu As New StringBuilder
        Dim Buffer(65535) As Byte
        Dim Limite As Date = Date.Now.AddSeconds(10)
        While Not Recu.ToString.Contains(Attendu) AndAlso Date.Now < Limite
            Application.DoEvents()
            If MonFlux.DataAvailable Then
                Recu.Append(Encoding.UTF8.GetString(Buffer, 0, MonFlux.Read(Buffer, 0, Buffer.Length)))
            Else
                Threading.Thread.Sleep(20)
            End If
        End While
        Return Recu.ToString
    End Function

    <Fact>
    Public Sub PortTvChangePuisMessageDUnModeleRecuParLeClientTcp()
        ' Les messages sont affichés par les TV du classement aux tours de ce dossier
        MonDossier.MesParametresTvDossier.Initialisation()
        MonDossier.MesParametresTvDossier.MesTypesClassement(ParametresTvDossier.EnumTypeClassement.NT).ActiverMessages = True
        Dossier.EcrireParamDossier(MonDossier.PathFichier, MonDossier)
        FormDemarrage.MySettings.MesParametresTV.PortLocal = ContexteElite.PortLibre()

        ' Le chronométrage ouvre le serveur TV ; la course choisie y est affichée
        Contexte.Demarrer(MonEvenement)
        MaFenetre.MenuGauche_BoutonClick(Constantes.FormActive.Chronometrage)
        Application.DoEvents()
        MaFenetre.MenuGauche.tvCourse.SelectedNode = MaFenetre.MenuGauche.tvCourse.Nodes.Cast(Of TreeNode).Single(Function(n) CStr(n.Tag) = MaCourse.PathFichier)
        Application.DoEvents()

        ' Paramètres › TV : le serveur passe sur un autre port
        Dim NouveauPort As Integer = ContexteElite.PortLibre()
        GestionTests.RepondreAuDialogue(Of FormParametresTv)(Sub(f) f.numPortLocal.Value = NouveauPort)
        Assert.True(FormParametresTv.Modifier(MaFenetre))
        Assert.Equal(NouveauPort, FormDemarrage.MySettings.MesParametresTV.PortLocal)

        Using MonClient As New TcpClient("127.0.0.1", NouveauPort)
            Dim MonFlux As NetworkStream = MonClient.GetStream
            Dim FinInitialisation As String = Chr(2) & "FIN" & vbTab & "9" & Chr(3)
            Assert.Contains(FinInitialisation, LireJusqua(MonFlux, FinInitialisation))

            ' Le texte tapé devient un modèle ; le modèle choisi redonne le texte, qui part
            GestionTests.RepondreAuDialogue(Of FormMessageTv)(Sub(f)
                                                                  f.cbModeles.Text = "Stands"
                                                                  f.txtMessage.Text = "PIT LANE OPEN"
                                                                  f.btEnregistrerModele.PerformClick()
                                                                  f.cbModeles.SelectedIndex = -1
                                                                  f.txtMessage.Text = ""
                                                                  f.cbModeles.SelectedIndex = 0
                                                              End Sub)
            FormMessageTv.AfficherMessage(MaFenetre)
            Dim Message As String = Chr(2) & "MESSAGE" & vbTab & "NORMAL" & vbTab & "10" & vbTab & "0" & vbTab & "PIT LANE OPEN" & Chr(3)
            Assert.Contains(Message, LireJusqua(MonFlux, Message))
        End Using
        Assert.Equal("PIT LANE OPEN", ModeleMessage.LireModelesMessages().Single(Function(m) m.Nom = "Stands").Message)
    End Sub

    <Fact>
    Public Sub PanneauModifieEtSonModeTestAfficheLesLignes()
        Global.Elite.My.MyProject.Forms.FormMain.MesIntitulesChamps = New IntituleChamps("en")
        Dim Sortie As New StringWriter
        Dim SortieOrigine As TextWriter = Console.Out
        Console.SetOut(TextWriter.Synchronized(Sortie))
        Try
            ' Le mode test tourne tant que la fenêtre est ouverte : elle est validée une fois les
            ' seize lignes affichées
            GestionTests.RepondreAuDialogue(Of FormPanneaux)(Sub(f)
                                                                 f.chkActiverPanneau.Checked = True
                                                                 f.chkUtiliserPortCom.Checked = False
                                                                 f.numCaracteresLigne.Value = 4
                                                                 f.chkModeTest.Checked = True
                                                                 Dim Limite As Date = Date.Now.AddSeconds(10)
                                                                 While Not Sortie.ToString.Contains("Ligne 16=16  ") AndAlso Date.Now < Limite
                                                                     Application.DoEvents()
                                                                     Threading.Thread.Sleep(50)
                                                                 End While
                                                             End Sub)
            FormPanneaux.Modifier(Nothing)
        Finally
            Console.SetOut(SortieOrigine)
        End Try
        Assert.Contains("Panneau 1 :" & vbCrLf & "Ligne 1=01  " & vbCrLf & "Ligne 2=02  ", Sortie.ToString)
        Assert.Contains("Ligne 16=16  ", Sortie.ToString)

        Dim Relu As Settings = CType(XmlSerialiser.Lire(FichierSettings, GetType(Settings)), Settings)
        Assert.True(Relu.MesPanneaux.MonPanneau(0).ActiverPanneau)
        Assert.False(Relu.MesPanneaux.MonPanneau(0).UtiliserPortCom)
        Assert.Equal(4, Relu.MesPanneaux.MonPanneau(0).CaracteresLigne)
    End Sub

    <Fact>
    Public Sub OledRegleDansLeChronometragePuisTrameRecueParLEcouteUdp()
        Using MonEcoute As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            MonEcoute.Client.ReceiveTimeout = 5000
            Contexte.Demarrer(MonEvenement)
            MaFenetre.MenuGauche_BoutonClick(Constantes.FormActive.Chronometrage)
            Application.DoEvents()
            MaFenetre.MenuGauche.tvCourse.SelectedNode = MaFenetre.MenuGauche.tvCourse.Nodes.Cast(Of TreeNode).Single(Function(n) CStr(n.Tag) = MaCourse.PathFichier)
            Application.DoEvents()

            ' Paramètres › OLED Messenger, et la luminosité des afficheurs embarqués
            GestionTests.RepondreAuDialogue(Of FormAfficheurEmbarque)(Sub(f) f.cbLuminosite.SelectedValue = 5)
            GestionTests.RepondreAuDialogue(Of FormOledMessenger)(Sub(f)
                                                                      f.chkActiverOledMessenger.Checked = True
                                                                      f.mipAdresseIp.Valeur = "127.0.0.1"
                                                                      f.numPort.Value = CType(MonEcoute.Client.LocalEndPoint, IPEndPoint).Port
                                                                      f.btAfficheursEmbarques.PerformClick()
                                                                  End Sub)
            FormOledMessenger.Modifier(MaFenetre)
            Assert.Equal(5, AfficheurEmbarque.LireFichier().Luminosite)

            ' La course affichée par le chronométrage est partie vers le nouveau récepteur
            Dim Expediteur As New IPEndPoint(IPAddress.Any, 0)
            Dim Champs As String() = Encoding.ASCII.GetString(MonEcoute.Receive(Expediteur)).Trim(Chr(2), Chr(3)).Split(vbTab(0))
            Assert.Equal({"P", "5"}, {Champs(0), Champs(3)})
        End Using
        Dim Relu As Settings = CType(XmlSerialiser.Lire(FichierSettings, GetType(Settings)), Settings)
        Assert.True(Relu.ActiverOledMessenger)
        Assert.Equal("127.0.0.1", Relu.AdresseIpOledMessenger)
    End Sub

    <Fact>
    Public Sub BroadcastActiveEtModeleIntegreDuTypeChoisi()
        Global.Elite.My.MyProject.Forms.FormMain.MesIntitulesChamps = New IntituleChamps("en")
        Dim Colonnes() As DataGridViewConcurrent.PoliceTexte = Nothing
        ' Sans modèle enregistré, le type (moyenne des 3 meilleurs tours) montre ses colonnes intégrées
        GestionTests.RepondreAuDialogue(Of FormBroadcast)(Sub(f)
                                                              f.chkActiverClassement.Checked = True
                                                              f.cbTypeModele.SelectedIndex = 1
                                                              Colonnes = f.ObtenirColonnes()
                                                          End Sub)
        FormBroadcast.Modifier(Nothing)
        Assert.Equal({"Position", "Numero", "Nom", "MoyenneMeilleurTour"}, Colonnes.Take(4).Select(Function(c) c.NomColonne))
        Assert.True(CType(XmlSerialiser.Lire(FichierSettings, GetType(Settings)), Settings).BroadCast.ActiverClassement)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Contexte.Dispose()
        If SauvegardeSettings IsNot Nothing Then File.WriteAllBytes(FichierSettings, SauvegardeSettings) Else File.Delete(FichierSettings)
    End Sub
End Class
