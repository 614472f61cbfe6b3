' Holds settings objects for display channels, which are saved to and read back from XML files,
' and a TCP server that exchanges text frames with any number of clients; each frame is wrapped in
' the control characters 2 and 3. Once EcouterConnexions succeeds, one thread accepts connections
' and appends them to a shared client list. A second thread polls that list every 100 ms, decodes
' each client's UTF-8 bytes and passes them to DonneesRecu, which cuts out complete frames and
' raises TrameRecu. A timer, running from construction, drops peers that have closed every 10
' seconds. Within this file the client list is touched only while _MonObjetSync is held, and
' FermerConnexion aborts both threads, stops the listener and closes every client.
Imports Elite.My.Resources
Imports Syvivex.MyTrace
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' Column layout for a display, stored as one XML file through the shared XmlSerialiser helper; all
''' fields are public so the serializer can write and restore them.
''' </summary>
Public Class ModeleColonnesTV
    Public ColonnesClassement As New List(Of DataGridViewConcurrent.PoliceTexte)
    Public ColonnesPassages As List(Of DataGridViewConcurrent.PoliceTexte) = New List(Of DataGridViewConcurrent.PoliceTexte)
    Public Afficher2Colonnes As Boolean = False
    Public AfficherPassages As Boolean = False
    Public AfficherPassagesNom As Boolean = False
    Public AfficherPassagesNbTour As Boolean = False
    Public AfficherPassagesTpsCumule As Boolean = False
    Public AfficherDepart As Boolean = False
   
    Public Shared Function LireModeleColonneTV(ByVal fichier As String) As ModeleColonnesTV
        Dim monModeleColonnesTV As ModeleColonnesTV = CType(XmlSerialiser.Lire(fichier, GetType(ModeleColonnesTV)), ModeleColonnesTV)
        ' When the reader yields Nothing, a default instance is returned instead, so callers never
        ' have to test the result for Nothing.
        If monModeleColonnesTV Is Nothing Then monModeleColonnesTV = New ModeleColonnesTV
        Return monModeleColonnesTV
    End Function

    Public Shared Sub EcrireModeleColonneTV(ByVal fichier As String, ByVal MonModeleColonnesTV As ModeleColonnesTV)
        XmlSerialiser.Ecrire(fichier, MonModeleColonnesTV)
    End Sub
End Class

''' <summary>
''' The XmlInclude attribute lets the serializer write and read a CanalClassement through the
''' abstract Canal type, so LireConfiguration and EcrireConfiguration work on the base type alone.
''' </summary>
<XmlInclude(GetType(CanalClassement))> _
Public MustInherit Class Canal
#Region "Propriétés"
    Public Activer As Boolean = True
#End Region

#Region "Constructeur"
    Public Shared Function LireConfiguration(ByVal Fichier As String) As Canal
        ' The result is cast straight to Canal, so the file must hold a Canal-derived type known
        ' to the serializer, such as the included CanalClassement.
        Return CType(XmlSerialiser.Lire(Fichier, GetType(Canal)), Canal)
    End Function
#End Region

#Region "Méthode"
    Public Shared Sub EcrireConfiguration(ByVal Fichier As String, ByVal MonCanalTV As Canal)
        XmlSerialiser.Ecrire(Fichier, MonCanalTV)
    End Sub
#End Region

End Class

''' <summary>
''' Settings for a ranking channel: paging of rows, timing, image display, panel texts and
''' per-element fonts and colours. The constructor fills in defaults that a saved file can then
''' override.
''' </summary>
Public Class CanalTypeClassement
    Public ListeColonnes As New List(Of ColonnesClassement)
    Public AfficherClassementDeuxColonnes As Boolean = False
    Public NombreLignes As Integer = 20
    Public PageDebut As Integer = 1
    Public PageFin As Integer = 1
    ''' <summary>
    ''' Paging timings: TempoPage1 applies to the first page and TempoPageAutre to every following
    ''' page.
    ''' </summary>
    Public TempoPage1 As Integer = 20
    Public TempoPageAutre As Integer = 15
    Public MasquerConcurrentSansPassage As Boolean = True
    ''' <summary>
    ''' Filled with one style entry per grid element by the constructor.
    ''' </summary>
    Public MesElementsGrille As ElementsGrille = New ElementsGrille
    Public ListeImages As New List(Of String)
    Public AfficherToutesLesImages As Boolean
    Public TempoAffichageImage As Integer = 10
    Public LargeurMaximumImage As Integer = 250
    Public HauteurMaximumImage As Integer = 50
    Public Langue As String
    Public TextePanneauHaut As String = ""
    Public TextePanneauBas As String = ""

    ''' <summary>
    ''' Seeds thirteen grid element styles, one for each element type used below, all 14-point
    ''' regular Microsoft Sans Serif and differing only in colours.
    ''' </summary>
    Public Sub New()
        Dim MonElementGrille As ElementGrille
        
        MonElementGrille = New ElementGrille
        MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.PanneauHaut
        MonElementGrille.Police = "Microsoft Sans Serif"
        MonElementGrille.Taille = 14
        MonElementGrille.Style = FontStyle.Regular
        ' Colours are stored as ARGB integers so they round-trip through the XML file as plain
        ' numbers.
        MonElementGrille.PremierPlan = Color.Black.ToArgb
        MonElementGrille.ArrierePlan = Color.Black.ToArgb
        MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)

        MonElementGrille = New ElementGrille
        MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.HeureJour
        MonElementGrille.Police = "Microsoft Sans Serif"
        MonElementGrille.Taille = 14
        MonElementGrille.Style = FontStyle.Regular
        MonElementGrille.PremierPlan = Color.Yellow.ToArgb
        MonElementGrille.ArrierePlan = Color.Transparent.ToArgb
        MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)

        MonElementGrille = New ElementGrille
        MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.NomCourse
        MonElementGrille.Police = "Microsoft Sans Serif"
        MonElementGrille.Taille = 14
        MonElementGrille.Style = FontStyle.Regular
        MonElementGrille.PremierPlan = Color.White.ToArgb
        MonElementGrille.ArrierePlan = Color.Transparent.ToArgb
        MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)

        MonElementGrille = New ElementGrille
        MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.TempsCourse
        MonElementGrille.Police = "Microsoft Sans Serif"
        MonElementGrille.Taille = 14
        MonElementGrille.Style = FontStyle.Regular
        MonElementGrille.PremierPlan = Color.Lime.ToArgb
        MonElementGrille.ArrierePlan = Color.Transparent.ToArgb
        MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)

        MonElementGrille = New ElementGrille
        MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.TempsCourseRestant
        MonElementGrille.Police = "Microsoft Sans Serif"
        MonElementGrille.Taille = 14
        MonElementGrille.Style = FontStyle.Regular
        MonElementGrille.PremierPlan = Color.Red.ToArgb
        MonElementGrille.ArrierePlan = Color.Transparent.ToArgb
        MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)

        MonElementGrille = New ElementGrille
        MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.EnteteColonne
        MonElementGrille.Police = "Microsoft Sans Serif"
        MonElementGrille.Taille = 14
        MonElementGrille.Style = FontStyle.Regular
        MonElementGrille.PremierPlan = Color.White.ToArgb
        MonElementGrille.ArrierePlan = Color.Blue.ToArgb
        MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)

        MonElementGrille = New ElementGrille
        MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.LigneImpaire
        MonElementGrille.Police = "Microsoft Sans Serif"
        MonElementGrille.Taille = 14
        MonElementGrille.Style = FontStyle.Regular
        MonElementGrille.PremierPlan = Color.White.ToArgb
        MonElementGrille.ArrierePlan = Color.Black.ToArgb
        MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)

        MonElementGrille = New ElementGrille
        MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.LignePaire
        MonElementGrille.Police = "Microsoft Sans Serif"
        MonElementGrille.Taille = 14
        MonElementGrille.Style = FontStyle.Regular
        MonElementGrille.PremierPlan = Color.White.ToArgb
        MonElementGrille.ArrierePlan = Color.Black.ToArgb
        MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)

        MonElementGrille = New ElementGrille
        MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.ColonnePosition
        MonElementGrille.Police = "Microsoft Sans Serif"
        MonElementGrille.Taille = 14
        MonElementGrille.Style = FontStyle.Regular
        MonElementGrille.PremierPlan = Color.White.ToArgb
        MonElementGrille.ArrierePlan = Color.Blue.ToArgb
        MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)

        MonElementGrille = New ElementGrille
        MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.ColonneNumero
        MonElementGrille.Police = "Microsoft Sans Serif"
        MonElementGrille.Taille = 14
        MonElementGrille.Style = FontStyle.Regular
        MonElementGrille.PremierPlan = Color.Black.ToArgb
        MonElementGrille.ArrierePlan = Color.White.ToArgb
        MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)

        MonElementGrille = New ElementGrille
        MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.Grille
        MonElementGrille.Police = "Microsoft Sans Serif"
        MonElementGrille.Taille = 14
        MonElementGrille.Style = FontStyle.Regular
        MonElementGrille.PremierPlan = Color.Blue.ToArgb
        MonElementGrille.ArrierePlan = Color.Transparent.ToArgb
        MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)

        MonElementGrille = New ElementGrille
        MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.PanneauBas
        MonElementGrille.Police = "Microsoft Sans Serif"
        MonElementGrille.Taille = 14
        MonElementGrille.Style = FontStyle.Regular
        MonElementGrille.PremierPlan = Color.Black.ToArgb
        MonElementGrille.ArrierePlan = Color.Black.ToArgb
        MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)

        MonElementGrille = New ElementGrille
        MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.MeilleurTour
        MonElementGrille.Police = "Microsoft Sans Serif"
        MonElementGrille.Taille = 14
        MonElementGrille.Style = FontStyle.Regular
        MonElementGrille.PremierPlan = Color.White.ToArgb
        MonElementGrille.ArrierePlan = Color.Transparent.ToArgb
        MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)

        ' Starts from the two-letter code of the installed UI culture. The next line falls back to
        ' "en" when that code is not among the languages returned by Settings.ObtenirLangues: "fr"
        ' is kept if listed, while an unlisted "de" becomes "en".
        Langue = Global.System.Globalization.CultureInfo.InstalledUICulture.TwoLetterISOLanguageName
        If Array.IndexOf(Settings.ObtenirLangues(), Langue) = -1 Then Langue = "en"

    End Sub

    ''' <summary>
    ''' MemberwiseClone copies the value fields and string references. Both lists and the grid
    ''' elements are then rebuilt, so editing the clone's columns, images or styles never changes
    ''' the original.
    ''' </summary>
    Public Function Clone() As CanalTypeClassement
        Dim cln As CanalTypeClassement = DirectCast(Me.MemberwiseClone, CanalTypeClassement)
        cln.ListeColonnes = New List(Of ColonnesClassement)()
        Dim i As Integer
        For i = 0 To Me.ListeColonnes.Count - 1
            ' Each column is cloned through its own Clone, so the two instances share no column
            ' objects.
            cln.ListeColonnes.Add(Me.ListeColonnes(i).Clone)
        Next
        cln.MesElementsGrille = Me.MesElementsGrille.Clone
        cln.ListeImages = New List(Of String)()
        ' Image entries are strings, which are immutable, so copying the references into a fresh
        ' list is enough to keep the lists independent.
        For i = 0 To Me.ListeImages.Count - 1
            cln.ListeImages.Add(Me.ListeImages(i))
        Next
        Return cln
    End Function

End Class


''' <summary>
''' Pairs a channel type with the network endpoint of the client that uses it.
''' </summary>
Public Class ClientConnecte
    Public TypeCanal As ParametresTv.TypeCanalTV
    Public ClientIPEndPoint As IPEndPoint

    Public Sub New(ByVal TypeCanal As ParametresTv.TypeCanalTV, ByVal ClientIPEndPoint As IPEndPoint)
        Me.TypeCanal = TypeCanal
        Me.ClientIPEndPoint = ClientIPEndPoint
    End Sub
End Class

''' <summary>
''' Strucure contenant les informations d'un passage
''' </summary>
Public Class PassageConcurrentTV
    Public Drapeau As Byte
    Public PassageDrapeau As Boolean
    Public TeteCourse As Boolean
    Public Numero As String
    Public Nom As String
    Public Temps As String
    Public Tour As Integer
    Public MeilleurTempsAbsolu As Boolean
    Public MeilleurTemps As Boolean
End Class

''' <summary>
''' Multi-client TCP server. Background threads and a timer all share _MesClientsConnectes, so any
''' change to that list must be made while _MonObjetSync is held.
''' </summary>
Public Class ServeurTcp

    ''' <summary>
    ''' The timer is declared WithEvents so _MonTimer_Elapsed is wired through its Handles clause.
    ''' </summary>
    Private WithEvents _MonTimer As Timers.Timer

    Private _MonTcpListener As TcpListener
    ''' <summary>
    ''' Shared by the accept thread, the data thread, the timer callback and public callers; it is
    ''' guarded by _MonObjetSync.
    ''' </summary>
    Private _MesClientsConnectes As New List(Of ClientsConnectes)
    Private _MonThreadEcouterConnexionsClients As Thread
    Private _MonThreadEcouterDonneesClients As Thread

    Private _MonObjetSync As Object = New Object

    ''' <summary>
    ''' Each frame starts with Chr(2) and ends with Chr(3); EnvoyerDonnees adds both and DonneesRecu
    ''' strips them.
    ''' </summary>
    Private Const CARACTERE_DEBUT_TRAME As Char = Chr(2) : Private Const CARACTERE_FIN_TRAME As Char = Chr(3)
    ''' <summary>
    ''' Used as the upper bound of the read array, so each read takes up to 256 bytes.
    ''' </summary>
    Private Const TAILLE_BUFFER As Integer = 255

    ''' <summary>
    ''' Evènement déclenché lorsqu'une trame est recue
    ''' </summary>
    ''' <param name="Trame">Trame recue</param>
    ''' <param name="MonClientIPEndPoint">Objet IPEndPoint du client</param>
    Public Event TrameRecu(ByVal Trame As String, ByVal MonClientIPEndPoint As IPEndPoint)
    ''' <summary>
    ''' Evènement déclenché lorsque la liste des clients connectés est modifiée (connexion, déconnexion, etc.)
    ''' </summary>
    Public Event ChangementListeClients()

    ''' <summary>
    ''' Retourne ou détermine l'intervalle de la boucle de vérification de la connexion des clients
    ''' </summary>
    Public Property TimerVerifierConnexionsClients() As Double
        Get
            Return _MonTimer.Interval
        End Get
        Set(ByVal value As Double)
            _MonTimer.Interval = value
        End Set
    End Property

    ''' <summary>
    ''' Constructeur de la classe ServeurTcp
    ''' </summary>
    Public Sub New()
        ' Activation du Timer de vérification des connexions clients
        _MonTimer = New Timers.Timer(10000)
        ' AutoReset is False and _MonTimer_Elapsed restarts the timer only after a check ends, so
        ' two checks never overlap. The 10-second period starts at construction, before any
        ' listener exists, and an empty list makes the early checks do nothing.
        _MonTimer.AutoReset = False
        _MonTimer.Start()

    End Sub

    ''' <summary>
    ''' Récupère la liste des clients connectés
    ''' </summary>
    ''' <returns>Liste des clients connectés</returns>
    Public Function ObtenirListeClientsConnectes() As IPEndPoint()
        Dim i As Integer
        Dim MesClientIPEndPoint As New List(Of IPEndPoint)
        SyncLock _MonObjetSync
            For i = 0 To _MesClientsConnectes.Count - 1
                ' Returns a snapshot array; later connections or disconnections do not change an
                ' array a caller already holds.
                MesClientIPEndPoint.Add(CType(_MesClientsConnectes(i).MonTcpClient.Client.RemoteEndPoint, IPEndPoint))
            Next
        End SyncLock
        Return MesClientIPEndPoint.ToArray
    End Function

    ''' <summary>
    ''' Ecoute des connexions
    ''' </summary>
    ''' <param name="Adresse">Adresse IP locale</param>
    ''' <param name="Port">Port d'écoute</param>
    Public Sub EcouterConnexions(ByVal Adresse As String, ByVal Port As Integer)
        Try
            ' An empty address listens on every local interface; any other text must parse as an
            ' IP address.
            If Adresse = "" Then
                _MonTcpListener = New TcpListener(IPAddress.Any, Port)
            Else
                ' IPAddress.Parse throws on bad input before either thread is created. The Catch
                ' then leaves _MonTcpListener at Nothing and no thread running.
                _MonTcpListener = New TcpListener(IPAddress.Parse(Adresse), Port)
            End If

            ' The listener is started on the accept thread itself. If Start fails there, that
            ' thread logs the error and returns, but the data thread started next keeps polling
            ' the list.
            _MonThreadEcouterConnexionsClients = New Thread(AddressOf EcouterConnexionsClients)
            _MonThreadEcouterConnexionsClients.Start()

            _MonThreadEcouterDonneesClients = New Thread(AddressOf EcouterDonneesClients)
            _MonThreadEcouterDonneesClients.Start()

        Catch ex As Exception
            TraceApp.Ecrire(ex)
            _MonTcpListener = Nothing
        End Try
    End Sub

    ' Ecoute des connexions des clients
    Private Sub EcouterConnexionsClients()
        Dim MonTcpClient As TcpClient

        Try
            _MonTcpListener.Start()
            TraceApp.Ecrire(TraceLevel.Info, "Ecoute : " & _MonTcpListener.LocalEndpoint.ToString)
        Catch ex As Exception
            TraceApp.Ecrire(ex)
            Return
        End Try

        Do ' Ajout des nouvelles connexions dans la liste des clients connectés
            Try
                ' AcceptTcpClient blocks until a client connects. Any exception is logged and the
                ' loop goes on, so the thread ends only through FermerConnexion's Abort.
                MonTcpClient = _MonTcpListener.AcceptTcpClient()

                ' The new client is appended under the lock, but the event is raised after the
                ' lock is released.
                SyncLock _MonObjetSync
                    _MesClientsConnectes.Add(New ClientsConnectes(MonTcpClient))
                End SyncLock

                RaiseEvent ChangementListeClients()

            Catch ex As Exception
                TraceApp.Ecrire(ex)
            End Try
        Loop
    End Sub

    ' Ecoute des données des clients
    Private Sub EcouterDonneesClients()
        ' Upper bound TAILLE_BUFFER gives 256 bytes. The character array is sized from UTF-8's
        ' worst case for that many bytes, so a full read always fits.
        Dim MonBuffer(TAILLE_BUFFER) As Byte
        Dim MesCaracteres(Encoding.UTF8.GetMaxCharCount(MonBuffer.Length)) As Char
        Dim Taille, NbCaracteres As Integer, Modification As Boolean

        Do
            Modification = False ' Aucune modification

            SyncLock _MonObjetSync
                ' The loop walks backwards, so FermerClient removing entry i does not shift the
                ' clients still to be visited.
                For i As Integer = _MesClientsConnectes.Count - 1 To 0 Step -1 ' Parcours la liste des clients connectés         
                    Try
                        ' DataAvailable lets the loop skip idle clients without blocking, so one
                        ' silent client does not stall the others.
                        If _MesClientsConnectes(i).MonNetworkStream.DataAvailable Then
                            ' Nouvelles données à traiter

                            Taille = _MesClientsConnectes(i).MonNetworkStream.Read(MonBuffer, 0, MonBuffer.Length) ' Lecture des données

                            ' A read of zero bytes means the peer has shut the connection, so the
                            ' client is closed and removed.
                            If Taille > 0 Then ' Si le client envoie une taille supérieur à zéro
                                ' A separate decoder is kept for each client so a multi-byte UTF-8
                                ' character split across two reads is joined, not lost.
                                NbCaracteres = _MesClientsConnectes(i).MonDecoder.GetChars(MonBuffer, 0, Taille, MesCaracteres, 0)
                                ' DonneesRecu, and so every TrameRecu handler, runs on this thread
                                ' while the lock is held. A slow handler therefore delays reads
                                ' from every client and blocks the accept thread, the timer and
                                ' senders. SyncLock is reentrant, so a handler on this thread can
                                ' still call EnvoyerDonnees.
                                DonneesRecu(i, New String(MesCaracteres, 0, NbCaracteres)) ' Gestion des données
                            Else ' Fermeture du client
                                FermerClient(i)
                                Modification = True ' Modification
                            End If
                        End If
                    Catch ex As Exception
                        TraceApp.Ecrire(ex)
                        FermerClient(i)
                        Modification = True ' Modification
                    End Try
                Next
            End SyncLock

            ' The event is raised once per pass, outside the lock, however many clients were
            ' dropped.
            If Modification Then RaiseEvent ChangementListeClients()

            ' Sleeping 100 ms between passes gives the polling rate; incoming data waits up to
            ' that long before it is read.
            Thread.Sleep(100) ' Temps d'attente avant nouvelle vérification
        Loop
    End Sub

    ' Vérifie les connexions clients (lorsque le timer est déclenché)
    Private Sub VerifierConnexionsClients()
        
        Dim Modification As Boolean = False ' Aucune modification

        SyncLock _MonObjetSync ' Synchronize l'accès à la liste des clients connectés
            For i As Integer = _MesClientsConnectes.Count - 1 To 0 Step -1 ' Parcours la liste des clients connectés  
                Try
                    ' A socket that reports readable while holding no bytes has been closed by its
                    ' peer, so the client is dropped. Poll waits only 1 microsecond, so the check
                    ' does not hold the lock for long.
                    If (_MesClientsConnectes(i).MonTcpClient.Client.Poll(1, SelectMode.SelectRead) AndAlso _MesClientsConnectes(i).MonTcpClient.Client.Available = 0) Then ' Test la connexion
                        ' Fermeture du client
                        FermerClient(i)
                        Modification = True ' Modification
                    End If
                Catch ex As Exception
                    TraceApp.Ecrire(ex)
                    FermerClient(i)
                    Modification = True ' Modification
                End Try
            Next
        End SyncLock

        If Modification Then RaiseEvent ChangementListeClients()

    End Sub

    ' Gestion des données recu par un client
    Private Sub DonneesRecu(ByVal IndexClient As Integer, ByVal Data As String)
        ' Called from EcouterDonneesClients with the lock held and IndexClient valid. It adds the
        ' decoded text to the client's buffer, raises one TrameRecu per complete frame and trims
        ' what has been used.
        Dim IndexDebutTrame, IndexFinTrame As Integer, Trame As String

        Try
            _MesClientsConnectes(IndexClient).MonBuffer.Append(Data)

            IndexDebutTrame = -1
            IndexFinTrame = -1

            ' Each end-of-frame character raises one frame holding the text between it and the
            ' last start character seen since the previous frame. For example, with the buffer
            ' STX "AB" ETX STX "C", the frame "AB" is raised and the trailing STX "C" is kept for
            ' the next read.
            For j As Integer = 0 To _MesClientsConnectes(IndexClient).MonBuffer.Length - 1 ' Recherche le caractère de debut de trame et de fin de trame
                If _MesClientsConnectes(IndexClient).MonBuffer(j) = CARACTERE_DEBUT_TRAME Then
                    ' A second start character before an end character restarts the frame: Chr(2)
                    ' "A" Chr(2) "B" Chr(3) yields only "B".
                    IndexDebutTrame = j
                ElseIf _MesClientsConnectes(IndexClient).MonBuffer(j) = CARACTERE_FIN_TRAME Then
                    ' An end character with no start before it still moves IndexFinTrame, so the
                    ' text up to it is discarded later without raising a frame.
                    IndexFinTrame = j
                    ' Déclenche l'evènement trame recu
                    If IndexDebutTrame <> -1 Then
                        ' Takes the text strictly between the markers: start at 0 and end at 3
                        ' gives ToString(1, 2), the two characters in between.
                        Trame = _MesClientsConnectes(IndexClient).MonBuffer.ToString(IndexDebutTrame + 1, IndexFinTrame - IndexDebutTrame - 1)
                        RaiseEvent TrameRecu(Trame, CType(_MesClientsConnectes(IndexClient).MonTcpClient.Client.RemoteEndPoint, IPEndPoint))
                        IndexDebutTrame = -1
                    End If
                End If
            Next

            If IndexFinTrame <> -1 Then ' Si une trame est trouvée dans le buffer --> suppréssion
                ' Everything through the last end character is removed, including unframed text
                ' before it: "xy" Chr(3) Chr(2) "AB" leaves Chr(2) "AB".
                _MesClientsConnectes(IndexClient).MonBuffer.Remove(0, IndexFinTrame + 1)
            ElseIf _MesClientsConnectes(IndexClient).MonBuffer.Length > 1024 Then
                ' With no end character and more than 1024 characters buffered, the first 64 are
                ' dropped each time: 1030 characters become 966. This keeps a peer that never
                ' closes a frame from growing the buffer without limit.
                _MesClientsConnectes(IndexClient).MonBuffer.Remove(0, 64)
            End If

        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Envoie des données à un client spécifié
    ''' </summary>
    ''' <param name="Chaine">Chaine à envoyer</param>
    ''' <param name="MonClientIPEndPoint">Objet IPEndPoint du client destinataire</param>
    Public Sub EnvoyerDonnees(ByVal Chaine As String, ByVal MonClientIPEndPoint As IPEndPoint)
        Dim MonBuffer As Byte(), index As Integer

        ' Framing and encoding happen before the lock is taken, so the lock covers only the lookup
        ' and the write.
        MonBuffer = Encoding.UTF8.GetBytes(CARACTERE_DEBUT_TRAME & Chaine & CARACTERE_FIN_TRAME) ' Encodage des données

        SyncLock _MonObjetSync ' Synchronize l'accès à la liste des clients connectés
            index = RechercherIndexClient(MonClientIPEndPoint)

            ' An endpoint that matches no connected client is ignored, and nothing is sent or
            ' reported.
            If index <> -1 Then
                Try
                    _MesClientsConnectes(index).MonNetworkStream.Write(MonBuffer, 0, MonBuffer.Length)

                Catch ex As Exception
                    TraceApp.Ecrire(ex)

                    ' A failed write closes that client by endpoint and announces the change while
                    ' the lock is still held.
                    FermerClient(MonClientIPEndPoint)

                    RaiseEvent ChangementListeClients()
                End Try
            End If
        End SyncLock

    End Sub

    ' Recherche l'index dun client à partir de son point de terminaison IP
    Private Function RechercherIndexClient(ByVal MonClientIPEndPoint As IPEndPoint) As Integer
        ' Callers in this file hold _MonObjetSync. The first client whose remote endpoint equals
        ' the argument wins, and -1 means no match.
        RechercherIndexClient = -1

        For i As Integer = 0 To _MesClientsConnectes.Count - 1
            If MonClientIPEndPoint.Equals(_MesClientsConnectes(i).MonTcpClient.Client.RemoteEndPoint) Then
                RechercherIndexClient = i
                Exit For
            End If
        Next

        Return RechercherIndexClient
    End Function

    ''' <summary>
    ''' Ferme la connexion avec un client spécifié
    ''' </summary>
    ''' <param name="MonClientIPEndPoint">Objet IPEndPoint du client</param>
    Public Sub FermerClient(ByVal MonClientIPEndPoint As IPEndPoint)
        ' An unknown endpoint resolves to -1, which the index overload ignores.
        FermerClient(RechercherIndexClient(MonClientIPEndPoint))
    End Sub

    ' Ferme la connexion avec un client par son index
    Public Sub FermerClient(ByVal IndexClient As Integer)
        ' Every caller in this file holds _MonObjetSync. An index outside 0 to Count - 1,
        ' including -1, makes this a no-op.
        If IndexClient > -1 AndAlso IndexClient <= _MesClientsConnectes.Count - 1 Then ' Vérifie si l'index du client est correct
            ' The connection is closed before the entry is removed, so no socket is left open once
            ' it leaves the list.
            _MesClientsConnectes(IndexClient).FermerConnexion()
            _MesClientsConnectes.RemoveAt(IndexClient)
        End If
    End Sub

    ''' <summary>
    ''' Ferme toutes les connexions
    ''' </summary>
    Public Sub FermerConnexion()
        Dim MonClientIPEndPoint As IPEndPoint

        Try
            ' Both threads are aborted before the clients are closed, so the accept loop cannot
            ' add entries while the list is being emptied.
            If _MonThreadEcouterConnexionsClients IsNot Nothing Then
                _MonThreadEcouterConnexionsClients.Abort()
                _MonThreadEcouterConnexionsClients = Nothing
            End If

            If _MonThreadEcouterDonneesClients IsNot Nothing Then
                _MonThreadEcouterDonneesClients.Abort()
                _MonThreadEcouterDonneesClients = Nothing
            End If

            If _MonTcpListener IsNot Nothing Then
                _MonTcpListener.Stop()
                _MonTcpListener = Nothing
            End If

            SyncLock _MonObjetSync ' Synchronize l'accès à la liste des clients connectés
                For i As Integer = _MesClientsConnectes.Count - 1 To 0 Step -1 ' Parcours la liste des clients connectés 
                    ' Each client is closed through its endpoint, which finds the first matching
                    ' entry, and no ChangementListeClients event is raised here.
                    MonClientIPEndPoint = CType(_MesClientsConnectes(i).MonTcpClient.Client.RemoteEndPoint, IPEndPoint)
                    FermerClient(MonClientIPEndPoint)
                Next

                ' Clear empties the list afterwards in case any entry was not removed by the loop.
                _MesClientsConnectes.Clear()
            End SyncLock

        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub

    ' Déclenche la vérification des connexions clients
    Private Sub _MonTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _MonTimer.Elapsed
        ' Runs on a timer thread and waits on _MonObjetSync like the other threads. The restart
        ' that follows sets the next check one full interval after this one ends.
        VerifierConnexionsClients()
        _MonTimer.Start()
    End Sub

End Class

''' <summary>
''' State for one accepted connection, owned by the ServeurTcp list and removed from it by
''' FermerClient.
''' </summary>
Public Class ClientsConnectes
    '----------------------------------------------------------------------------------------------------------------
    ' Contient les informations relatives à un client connecté
    '----------------------------------------------------------------------------------------------------------------

    Public MonTcpClient As TcpClient
    Public MonNetworkStream As NetworkStream
    ''' <summary>
    ''' Holds decoded text that has not yet formed a complete frame, between calls to DonneesRecu.
    ''' </summary>
    Public MonBuffer As StringBuilder
    ''' <summary>
    ''' Keeps partial UTF-8 sequences between reads, so it must stay with this one connection.
    ''' </summary>
    Public MonDecoder As Decoder = Encoding.UTF8.GetDecoder

    Public Sub New(ByVal MonTcpClient As TcpClient)
        Me.MonTcpClient = MonTcpClient
        ' The stream is taken once here and reused for every read and write on this connection.
        MonNetworkStream = Me.MonTcpClient.GetStream
        MonBuffer = New StringBuilder
    End Sub

    ''' <summary>
    ''' Closes the stream first and then the TcpClient, releasing both the stream and the socket.
    ''' </summary>
    Public Sub FermerConnexion()
        MonNetworkStream.Close()
        MonTcpClient.Close()
    End Sub
End Class
