Option Explicit On
Option Strict On
Option Infer On

Imports System.Net
Imports System.Net.Sockets

Namespace Connexion

    ''' <summary>
    ''' Wraps a System.Net.Sockets.UdpClient that keeps one receive pending at all times. Each
    ''' sender or destination endpoint gets a Client record holding its buffered data and
    ''' timestamps. Every access to the socket, the client table and the buffers happens under
    ''' _SyncObjet, and events are raised after that lock is released.
    ''' </summary>
    Public Class UdpClient

#Region "Evénements"

        ''' <summary>
        ''' Raised only by the ChangementConnexion setter, so it fires on real transitions: once
        ''' when OuvrirConnexion succeeds and once at the end of FermerConnexion.
        ''' </summary>
        Public Event ConnexionChange(ByVal sender As Object, ByVal e As EventArgs)
        ''' <summary>
        ''' Raised the first time an endpoint is seen, either on its first accepted datagram in
        ''' BeginReceiveCallBack or on the first send to it in EnvoyerDonnees; after FermerClient
        ''' the same endpoint raises it again.
        ''' </summary>
        Public Event ClientConnecte(ByVal sender As Object, ByVal e As IpEventArgs)
        Public Event ClientDeconnecte(ByVal sender As Object, ByVal e As IpEventArgs)
        ''' <summary>
        ''' Carries only the sender endpoint; handlers fetch the bytes with ObtenirBufferClient or
        ''' ObtenirBufferPaquetsClient and remove what they consumed with SupprimerBufferClient.
        ''' </summary>
        Public Event DonneesRecues(ByVal sender As Object, ByVal e As IpEventArgs)

#End Region

        ''' <summary>
        ''' Per-endpoint state. Buffer is filled only when TemporisationPaquets is 0, and
        ''' BufferPaquets only when it is above 0; the mode is read at the moment each datagram
        ''' arrives.
        ''' </summary>
        Private Class Client

            Public IpDistanteEndPoint As IPEndPoint
            Public Buffer As List(Of Byte)
            Public BufferPaquets As List(Of Byte())
            Public DateHeureConnexion As Date
            Public DateHeureEnvoi As Date
            Public DateHeureReception As Date

            Sub New(ByVal IpEndPoint As IPEndPoint, ByVal TailleBufferTampon As Integer)

                Me.IpDistanteEndPoint = IpEndPoint
                ' TailleBufferTampon is only the initial capacity; the cap on buffered bytes is
                ' enforced in BeginReceiveCallBack, not by the list.
                Me.Buffer = New List(Of Byte)(TailleBufferTampon)
                Me.BufferPaquets = New List(Of Byte())
                Me.DateHeureConnexion = Date.Now
                ' Nothing gives Date its default value, so both timestamps stay at the minimum
                ' date until a send or announced reception sets them.
                Me.DateHeureEnvoi = Nothing
                Me.DateHeureReception = Nothing

            End Sub

        End Class

        Private _UdpClient As System.Net.Sockets.UdpClient
        Private _Clients As Dictionary(Of IPEndPoint, Client)
        ''' <summary>
        ''' When set, it is both the default destination for overloads without an endpoint and a
        ''' filter: BeginReceiveCallBack drops datagrams from any other endpoint.
        ''' </summary>
        Private _IpDistanteEndPoint As IPEndPoint
        ''' <summary>
        ''' Recorded by OuvrirConnexion, but the public IpLocaleEndPoint property reads the socket's
        ''' bound endpoint instead.
        ''' </summary>
        Private _IpLocaleEndPoint As IPEndPoint
        Private _Connecte As Boolean
        Private _TemporisationPaquets As Integer
        Private _TailleBuffer As Integer
        Private _Encodage As System.Text.Encoding
        Private _SyncObjet As New Object
        ''' <summary>
        ''' Reset while a BeginReceive is pending and set when its callback finishes, so
        ''' FermerConnexion can wait for the last callback; it starts signalled so closing before
        ''' any receive does not block.
        ''' </summary>
        Private _SignalReception As Threading.ManualResetEvent

        ''' <summary>
        ''' The comparison suppresses duplicate ConnexionChange events when the state is assigned
        ''' its current value.
        ''' </summary>
        Private WriteOnly Property ChangementConnexion() As Boolean
            Set(ByVal value As Boolean)
                If value <> _Connecte Then
                    _Connecte = value
                    RaiseEvent ConnexionChange(Me, New EventArgs)
                End If
            End Set
        End Property

        Public ReadOnly Property Connecte() As Boolean
            Get
                Return _Connecte
            End Get
        End Property

        Public ReadOnly Property IpLocaleEndPoint() As IPEndPoint
            Get
                If _UdpClient IsNot Nothing Then
                    ' Reads the endpoint actually bound by the socket, so binding to port 0
                    ' reports the port the system chose.
                    Return CType(_UdpClient.Client.LocalEndPoint, IPEndPoint)
                Else
                    Return Nothing
                End If
            End Get
        End Property

        Public ReadOnly Property IpLocale() As String
            Get
                Dim A As String
                If IpLocaleEndPoint IsNot Nothing Then
                    A = IpLocaleEndPoint.Address.ToString()
                    If A <> "0.0.0.0" Then
                        Return A
                    End If
                End If
                Return ""
            End Get
        End Property

        Public ReadOnly Property PortLocal() As Integer
            Get
                If IpLocaleEndPoint IsNot Nothing Then
                    Return IpLocaleEndPoint.Port
                Else
                    Return 0
                End If
            End Get
        End Property

        ''' <summary>
        ''' Can be changed while open; the change applies from the next received datagram and the
        ''' next send that uses the default destination.
        ''' </summary>
        Public Property IpDistanteEndPoint() As IPEndPoint
            Get
                Return _IpDistanteEndPoint
            End Get
            Set(ByVal value As IPEndPoint)
                _IpDistanteEndPoint = value
            End Set
        End Property

        Public ReadOnly Property IpDistante() As String
            Get
                If _IpDistanteEndPoint IsNot Nothing Then
                    Return _IpDistanteEndPoint.Address.ToString()
                Else
                    Return ""
                End If
            End Get
        End Property

        Public ReadOnly Property PortDistant() As Integer
            Get
                If _IpDistanteEndPoint IsNot Nothing Then
                    Return _IpDistanteEndPoint.Port
                Else
                    Return 0
                End If
            End Get
        End Property

        Public Property Encodage() As System.Text.Encoding
            Get
                Return _Encodage
            End Get
            Set(ByVal value As System.Text.Encoding)
                _Encodage = value
            End Set
        End Property

        Private Const TAILLE_BUFFER As Integer = 65536
        ''' <summary>
        ''' Maximum bytes held per client, in either mode; values below 65536 are raised to it, so
        ''' setting 1000 stores 65536.
        ''' </summary>
        Public Property TailleBuffer() As Integer
            Get
                Return _TailleBuffer
            End Get
            Set(ByVal value As Integer)
                If value >= TAILLE_BUFFER Then
                    _TailleBuffer = value
                Else
                    _TailleBuffer = TAILLE_BUFFER
                End If
            End Set
        End Property

        ''' <summary>
        ''' Clamped to 0..1000 ms, so 1500 becomes 1000 and -5 becomes 0. Zero selects byte-stream
        ''' buffering with an event per datagram; any higher value selects packet buffering, where
        ''' DonneesRecues fires at most once per this interval per client.
        ''' </summary>
        Public Property TemporisationPaquets() As Integer
            Get
                Return _TemporisationPaquets
            End Get
            Set(ByVal value As Integer)
                _TemporisationPaquets = value
                If _TemporisationPaquets < 0 Then _TemporisationPaquets = 0
                If _TemporisationPaquets > 1000 Then _TemporisationPaquets = 1000
            End Set
        End Property

        Sub New()
            Me._Clients = New Dictionary(Of IPEndPoint, Client)
            Me._Encodage = System.Text.Encoding.UTF8
            Me._TailleBuffer = TAILLE_BUFFER
            Me._Connecte = False
            Me._IpDistanteEndPoint = Nothing
            Me._IpLocaleEndPoint = Nothing
            Me._SignalReception = New Threading.ManualResetEvent(True)
            Me._TemporisationPaquets = 0
        End Sub

        Private Sub LogInfo(ByVal TypeMessage As Diagnostics.TraceLevel, ByVal Texte As String)
            ' IpLocaleEndPoint is Nothing once the socket is closed or before it is opened, hence
            ' the "?" form.
            If IpLocaleEndPoint IsNot Nothing Then
                TraceApp.Ecrire(TypeMessage, "Client UDP (" & IpLocaleEndPoint.ToString() & ") : " & Texte)
            Else
                TraceApp.Ecrire(TypeMessage, "Client UDP (?) : " & Texte)
            End If
        End Sub

        ''' <summary>
        ''' An empty local address binds to all interfaces. A remote endpoint is set only when both
        ''' the address and a nonzero port are given. IPAddress.Parse throws on malformed text
        ''' before anything is opened.
        ''' </summary>
        Public Sub OuvrirConnexion(ByVal PortLocal As Integer, Optional ByVal AdresseLocale As String = "", Optional ByVal AdresseDistante As String = "", Optional ByVal PortDistant As Integer = 0)
            Dim IpLocale As IPEndPoint
            Dim IpDistante As IPEndPoint
            If AdresseLocale = "" Then
                IpLocale = New IPEndPoint(IPAddress.Any, PortLocal)
            Else
                IpLocale = New IPEndPoint(IPAddress.Parse(AdresseLocale), PortLocal)
            End If
            If AdresseDistante = "" OrElse PortDistant = 0 Then
                IpDistante = Nothing
            Else
                IpDistante = New IPEndPoint(IPAddress.Parse(AdresseDistante), PortDistant)
            End If
            OuvrirConnexion(IpLocale, IpDistante)
        End Sub

        Public Sub OuvrirConnexion(ByVal IpLocaleEndPoint As IPEndPoint, Optional ByVal IpDistanteEndPoint As IPEndPoint = Nothing)
            Me._IpLocaleEndPoint = IpLocaleEndPoint
            Me._IpDistanteEndPoint = IpDistanteEndPoint
            Try
                SyncLock _SyncObjet
                    ' The constructor binds immediately, so a port already in use throws here; the
                    ' exception is logged and rethrown to the caller.
                    _UdpClient = New System.Net.Sockets.UdpClient(Me._IpLocaleEndPoint)
                    LogInfo(Diagnostics.TraceLevel.Info, "Démarré")
                End SyncLock
                ' The connection state is raised outside the lock so ConnexionChange handlers
                ' cannot hold up the receive path. The signal is set just before
                ' DemarrerLectureAsynchrone resets it again for the first pending read.
                ChangementConnexion = True
                _SignalReception.Set()

                DemarrerLectureAsynchrone()

            Catch ex As Exception
                TraceApp.Ecrire(ex)
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Issues the next read; when the socket has been set to Nothing by FermerConnexion it
        ''' issues nothing, which is how the receive loop ends.
        ''' </summary>
        Private Sub DemarrerLectureAsynchrone()
            SyncLock _SyncObjet
                If _UdpClient IsNot Nothing Then
                    ' Reset happens before BeginReceive under the same lock, so FermerConnexion
                    ' never sees a set signal while a read is outstanding.
                    _SignalReception.Reset()
                    _UdpClient.BeginReceive(AddressOf BeginReceiveCallBack, Nothing)
                End If
            End SyncLock
        End Sub

        ''' <summary>
        ''' Runs on a thread-pool thread for every completed read and always re-arms the next read
        ''' in Finally. Registering a new client, trimming the buffer and deciding which events to
        ''' raise all happen under the lock; the events are raised after it is released.
        ''' </summary>
        Private Sub BeginReceiveCallBack(ByVal ar As IAsyncResult)

            Dim Donnees As Byte() = Nothing
            Dim IpClientEndPoint As New IPEndPoint(IPAddress.Any, 0)

            Dim IpEventArgs As IpEventArgs
            Dim Client As Client
            Dim NbClient As Integer
            Dim TailleBuffer As Integer
            Dim DateHeureReception As Date
            Dim NouveauClient As Boolean = False
            Dim ReceptionDonnees As Boolean = False

            Try
                SyncLock _SyncObjet
                    ' After FermerConnexion has cleared the socket, the completion is ignored and
                    ' only Finally runs, ending the loop.
                    If _UdpClient IsNot Nothing Then
                        ' EndReceive overwrites IpClientEndPoint with the sender's address and
                        ' port.
                        Donnees = _UdpClient.EndReceive(ar, IpClientEndPoint)
                        ' IPEndPoint.Equals compares address and port, so a datagram from the
                        ' right host but another port is dropped without creating a client.
                        If _IpDistanteEndPoint Is Nothing OrElse _IpDistanteEndPoint.Equals(IpClientEndPoint) = True Then
                            DateHeureReception = Date.Now
                            Client = RechercherClient(IpClientEndPoint)
                            If Client Is Nothing Then
                                Client = New Client(IpClientEndPoint, _TailleBuffer)
                                _Clients.Add(IpClientEndPoint, Client)
                                NbClient = _Clients.Count
                                NouveauClient = True
                                Client.DateHeureConnexion = DateHeureReception
                                Client.DateHeureReception = DateHeureReception
                                LogInfo(Diagnostics.TraceLevel.Info, "Nouveau client : " & IpClientEndPoint.ToString() & " (" & NbClient & " clients)")
                            End If
                            LogInfo(Diagnostics.TraceLevel.Verbose, "Reception client : " & IpClientEndPoint.ToString() & " (" & Donnees.Length & " Octets)")
                            If _TemporisationPaquets = 0 Then
                                Client.Buffer.AddRange(Donnees)
                                TailleBuffer = Client.Buffer.Count
                                ' The oldest bytes are dropped to bring the buffer back to the
                                ' cap: with a cap of 65536, 65000 buffered bytes plus a 1000-byte
                                ' datagram gives 66000, and the first 464 bytes are removed.
                                If TailleBuffer > _TailleBuffer Then
                                    LogInfo(Diagnostics.TraceLevel.Warning, "Capacité maximale buffer client : " & IpClientEndPoint.ToString() & " (" & TailleBuffer & " Octets)")
                                    SupprimerBufferClient(Client, TailleBuffer - _TailleBuffer)
                                End If
                                Client.DateHeureReception = DateHeureReception
                                ReceptionDonnees = True
                            Else
                                Client.BufferPaquets.Add(Donnees)
                                TailleBuffer = 0
                                For Each Paquet As Byte() In Client.BufferPaquets
                                    TailleBuffer += Paquet.Length
                                Next
                                If TailleBuffer > _TailleBuffer Then
                                    LogInfo(Diagnostics.TraceLevel.Warning, "Capacité maximale buffer paquets client : " & IpClientEndPoint.ToString() & " (" & TailleBuffer & " Octets)")
                                    ' Whole packets are dropped from the front, but at least one,
                                    ' the newest, is always kept even if it alone exceeds the cap.
                                    Do While TailleBuffer > _TailleBuffer AndAlso Client.BufferPaquets.Count > 1
                                        TailleBuffer -= Client.BufferPaquets(0).Length
                                        Client.BufferPaquets.RemoveAt(0)
                                    Loop
                                End If
                                ' A new client's first packet is announced at once: its reception time was
                                ' only just set.
                                If NouveauClient OrElse DateHeureReception.Subtract(Client.DateHeureReception).TotalMilliseconds >= _TemporisationPaquets Then
                                    ReceptionDonnees = True
                                    Client.DateHeureReception = DateHeureReception
                                End If
                            End If
                        End If
                    End If
                End SyncLock

                ' A new client gets ClientConnecte before DonneesRecues. Handlers run on this
                ' callback thread, and the next read is issued only after they return, so a slow
                ' handler delays reception.
                If ReceptionDonnees = True OrElse NouveauClient = True Then
                    IpEventArgs = New IpEventArgs(IpClientEndPoint)
                    If NouveauClient = True Then
                        RaiseEvent ClientConnecte(Me, IpEventArgs)
                    End If
                    If ReceptionDonnees = True Then
                        RaiseEvent DonneesRecues(Me, IpEventArgs)
                    End If
                End If

            Catch ex As Exception
                TraceApp.Ecrire(ex)
            Finally
                _SignalReception.Set()
                DemarrerLectureAsynchrone()
            End Try
        End Sub

        ''' <summary>
        ''' The text overloads encode with Encodage. Without a default remote endpoint they send
        ''' nothing and report no error.
        ''' </summary>
        Public Sub EnvoyerDonnees(ByVal Texte As String)
            If _IpDistanteEndPoint IsNot Nothing Then
                EnvoyerDonnees(_Encodage.GetBytes(Texte))
            End If
        End Sub

        Public Sub EnvoyerDonnees(ByVal Texte As String, ByVal Adresse As String, ByVal Port As Integer)
            EnvoyerDonnees(_Encodage.GetBytes(Texte), New IPEndPoint(IPAddress.Parse(Adresse), Port))
        End Sub

        Public Sub EnvoyerDonnees(ByVal Texte As String, ByVal IpClientEndPoint As IPEndPoint)
            EnvoyerDonnees(_Encodage.GetBytes(Texte), IpClientEndPoint)
        End Sub

        Public Sub EnvoyerDonnees(ByVal Donnees As Byte())
            If _IpDistanteEndPoint IsNot Nothing Then
                EnvoyerDonnees(Donnees, Donnees.Length, _IpDistanteEndPoint)
            End If
        End Sub

        Public Sub EnvoyerDonnees(ByVal Donnees As Byte(), ByVal Taille As Integer)
            If _IpDistanteEndPoint IsNot Nothing Then
                EnvoyerDonnees(Donnees, Taille, _IpDistanteEndPoint)
            End If
        End Sub

        Public Sub EnvoyerDonnees(ByVal Donnees As Byte(), ByVal IpClientEndPoint As IPEndPoint)
            EnvoyerDonnees(Donnees, Donnees.Length, IpClientEndPoint)
        End Sub

        Public Sub EnvoyerDonnees(ByVal Donnees As Byte(), ByVal Adresse As String, ByVal Port As Integer)
            EnvoyerDonnees(Donnees, Donnees.Length, New IPEndPoint(IPAddress.Parse(Adresse), Port))
        End Sub

        ''' <summary>
        ''' Sends the first Taille bytes of Donnees. This does nothing while not connected. Sending
        ''' to an unknown endpoint registers it as a client and raises ClientConnecte after the lock
        ''' is released. Errors are only logged.
        ''' </summary>
        Public Sub EnvoyerDonnees(ByVal Donnees As Byte(), ByVal Taille As Integer, ByVal IpClientEndPoint As IPEndPoint)
            Dim Client As Client = Nothing
            Dim NouveauClient As Boolean = False
            Try
                SyncLock _SyncObjet
                    If _Connecte = True Then
                        Client = RechercherClient(IpClientEndPoint)
                        If Client Is Nothing Then
                            Client = New Client(IpClientEndPoint, _TailleBuffer)
                            _Clients.Add(IpClientEndPoint, Client)
                            NouveauClient = True
                        End If
                        LogInfo(Diagnostics.TraceLevel.Verbose, "Envoi client : " & IpClientEndPoint.ToString() & " (" & Taille & " Octets)")
                        _UdpClient.BeginSend(Donnees, Taille, IpClientEndPoint, AddressOf BeginSendCallBack, Nothing)
                        ' Records when the send was queued; BeginSend completes later in
                        ' BeginSendCallBack.
                        Client.DateHeureEnvoi = Date.Now
                    End If
                End SyncLock

                If NouveauClient = True Then
                    RaiseEvent ClientConnecte(Me, New IpEventArgs(Client.IpDistanteEndPoint))
                End If
            Catch ex As Exception
                TraceApp.Ecrire(ex)
            End Try
        End Sub

        Private Sub BeginSendCallBack(ByVal ar As IAsyncResult)
            Try
                SyncLock _SyncObjet
                    ' After FermerConnexion, a send that completes late is not ended here.
                    If _Connecte = True AndAlso _UdpClient IsNot Nothing Then
                        _UdpClient.EndSend(ar)
                    End If
                End SyncLock
            Catch ex As Exception
                TraceApp.Ecrire(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Callers must already hold _SyncObjet, since the dictionary is shared with the receive
        ''' callback.
        ''' </summary>
        Private Function RechercherClient(ByVal IpClientEndPoint As IPEndPoint) As Client
            If _Clients.ContainsKey(IpClientEndPoint) = True Then
                Return _Clients(IpClientEndPoint)
            Else
                Return Nothing
            End If
        End Function

        Public Function ObtenirClientsConnectes() As IPEndPoint()
            SyncLock _SyncObjet
                ' Returns a snapshot, so callers can iterate it while clients come and go.
                Return _Clients.Keys.ToArray()
            End SyncLock
        End Function

        ''' <summary>
        ''' Returns a copy and removes nothing, so the caller reads n bytes and then calls
        ''' SupprimerBufferClient(endpoint, n) to consume them. An unknown endpoint gives Nothing.
        ''' </summary>
        Public Function ObtenirBufferClient(ByVal IpClientEndPoint As IPEndPoint) As Byte()
            Dim Client As Client
            Dim DonneesClient As Byte() = Nothing

            SyncLock _SyncObjet
                Client = RechercherClient(IpClientEndPoint)
                If Client IsNot Nothing Then
                    DonneesClient = Client.Buffer.ToArray()
                End If
            End SyncLock

            Return DonneesClient
        End Function

        Public Function ObtenirBufferPaquetsClient(ByVal IpClientEndPoint As IPEndPoint) As Byte()()
            Dim Client As Client
            Dim BufferPaquetsClient As Byte()() = Nothing

            SyncLock _SyncObjet
                Client = RechercherClient(IpClientEndPoint)
                If Client IsNot Nothing Then
                    BufferPaquetsClient = Client.BufferPaquets.ToArray()
                End If
            End SyncLock

            Return BufferPaquetsClient
        End Function

        Public Sub SupprimerBufferClients()
            SyncLock _SyncObjet
                For Each KVP As KeyValuePair(Of IPEndPoint, Client) In _Clients
                    SupprimerBufferClient(KVP.Value)
                Next
            End SyncLock
        End Sub

        ''' <summary>
        ''' Taille counts bytes in byte mode and whole packets in packet mode, following
        ''' TemporisationPaquets at the time of the call.
        ''' </summary>
        Public Sub SupprimerBufferClient(ByVal IpClientEndPoint As IPEndPoint, ByVal Taille As Integer)
            Dim Client As Client
            SyncLock _SyncObjet
                Client = RechercherClient(IpClientEndPoint)
                If Client IsNot Nothing Then
                    SupprimerBufferClient(Client, Taille)
                End If
            End SyncLock
        End Sub

        Public Sub SupprimerBufferClient(ByVal IpClientEndPoint As IPEndPoint)
            Dim Client As Client
            SyncLock _SyncObjet
                Client = RechercherClient(IpClientEndPoint)
                If Client IsNot Nothing Then
                    SupprimerBufferClient(Client)
                End If
            End SyncLock
        End Sub

        Private Sub SupprimerBufferClient(ByVal Client As Client, ByVal Taille As Integer)
            If _TemporisationPaquets = 0 Then
                ' A Taille larger than what is buffered clears everything. A negative Taille makes
                ' RemoveRange throw ArgumentOutOfRangeException.
                If Taille <= Client.Buffer.Count Then
                    Client.Buffer.RemoveRange(0, Taille)
                Else
                    SupprimerBufferClient(Client)
                End If
            Else
                If Taille <= Client.BufferPaquets.Count Then
                    Client.BufferPaquets.RemoveRange(0, Taille)
                Else
                    SupprimerBufferClient(Client)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Clears only the list belonging to the current mode; data left in the other list after a
        ''' mode change stays in place.
        ''' </summary>
        Private Sub SupprimerBufferClient(ByVal Client As Client)
            If _TemporisationPaquets = 0 Then
                Client.Buffer.Clear()
            Else
                Client.BufferPaquets.Clear()
            End If
        End Sub

        ''' <summary>
        ''' Forgets the endpoint and its data. A later datagram from it creates a fresh client and
        ''' raises ClientConnecte again.
        ''' </summary>
        Public Sub FermerClient(ByVal IpClientEndPoint As IPEndPoint)
            Dim Client As Client
            Dim ClientDeconnecte As Boolean
            SyncLock _SyncObjet
                Client = RechercherClient(IpClientEndPoint)
                If Client IsNot Nothing Then
                    SupprimerBufferClient(Client)
                    _Clients.Remove(IpClientEndPoint)
                    ClientDeconnecte = True
                    LogInfo(Diagnostics.TraceLevel.Info, "Déconnexion client : " & IpClientEndPoint.ToString())
                End If
            End SyncLock
            If ClientDeconnecte = True Then
                RaiseEvent ClientDeconnecte(Me, New IpEventArgs(IpClientEndPoint))
            End If
        End Sub

        Public Sub FermerConnexion()
            Try
                SyncLock _SyncObjet
                    ' Logged before the socket is closed so the message still shows the local
                    ' endpoint.
                    LogInfo(Diagnostics.TraceLevel.Info, "Arrêté")
                    If _UdpClient IsNot Nothing Then
                        ' Closing completes the pending read; its callback then finds the socket
                        ' set to Nothing and stops the loop.
                        _UdpClient.Close()
                        _UdpClient = Nothing
                    End If
                    SupprimerBufferClients()
                    _Clients.Clear()
                End SyncLock
                ' Waits up to 3000 ms, outside the lock, for the last callback to finish. It
                ' proceeds anyway after the timeout and leaves the signal set for a later reopen.
                _SignalReception.WaitOne(3000)
                _SignalReception.Set()
                ChangementConnexion = False
            Catch ex As Exception
                TraceApp.Ecrire(ex)
                Throw
            End Try
        End Sub

    End Class

End Namespace
