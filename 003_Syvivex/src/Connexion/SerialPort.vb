Namespace Connexion
''' <summary> SerialPort </summary>
Public Class SerialPort
  Inherits System.IO.Ports.SerialPort

#Region " Events "
  ''' <summary>
  ''' Modification état de la connexion
  ''' </summary>
  ''' <param name="Sender">Objet</param>
  ''' <param name="e">(Vide)</param>
  Public Event ConnexionChange(Sender As Object, e As EventArgs)

  ''' <summary>
  ''' Réception nouvelles données
  ''' </summary>
  ''' <param name="Sender">Objet</param>
  ''' <param name="e">(Vide)</param>
  Public Event DonneesRecues(Sender As Object, e As EventArgs)
#End Region

#Region " Constantes "
  ''' <summary> TAILLE_BUFFER </summary>
  Const TAILLE_BUFFER As Integer = 8192

  ''' <summary> TAILLE_BUFFER_LECTURE </summary>
  Const TAILLE_BUFFER_LECTURE As Integer = 1024
#End Region

#Region " Variables "
  ''' <summary>
  ''' Buffer
  ''' </summary>
  Private _Buffer As Collections.Generic.List(Of Byte)

  ''' <summary>
  ''' Buffer lecture
  ''' </summary>
  Private _BufferLecture() As Byte

  ''' <summary>
  ''' Taille du buffer
  ''' </summary>
  Private _TailleBuffer As Integer

  ''' <summary>
  ''' Taille du buffer lecture
  ''' </summary>
  Private _TailleBufferLecture As Integer

  ''' <summary>
  ''' Une fermeture de connexion a été demandée
  ''' </summary>
  Private _FermetureEnCours As Boolean

  ''' <summary> Objet de synchronisation lecture asynchrone </summary>
  Private _SyncObjet As Object = New Object()

  ''' <summary>
  ''' Signals that the asynchronous operation (reading) has completed
  ''' </summary>
  Private _SignalReception As Threading.ManualResetEvent

  ''' <summary>
  ''' Mémorise l'état de la connexion
  ''' </summary>
  Private _Connecte As Boolean

  ''' <summary>
  ''' Mode effectuant la lecture par récupération des données toutes les X ms
  ''' </summary>
  Private _ModeSequentiel As Boolean

#End Region

#Region " Propriétés "

  ''' <summary> Taille du buffer de réception </summary>
  Public Property TailleBuffer As Integer
    Get
      Return _TailleBuffer
    End Get
    Set
      ' Values below 8192 are raised to 8192; for example, setting 4000 stores 8192, so the buffer
      ' limit can never be smaller than TAILLE_BUFFER.
      If (Value >= TAILLE_BUFFER) Then
        _TailleBuffer = Value
      Else
        _TailleBuffer = TAILLE_BUFFER
      End If
    End Set
  End Property

  ''' <summary> Taille du buffer de lecture de chaque cycle de données </summary>
  Public Property TailleBufferLecture As Integer
    Get
      Return _TailleBufferLecture
    End Get
    Set
      ' Values below 1024 are raised to 1024. The read array is resized only when the next read
      ' starts, so a change here does not affect a read already running.
      If (Value >= TAILLE_BUFFER_LECTURE) Then
        _TailleBufferLecture = Value
      Else
        _TailleBufferLecture = TAILLE_BUFFER_LECTURE
      End If
    End Set
  End Property

  ''' <summary> Modification information connexion </summary>
  Private WriteOnly Property ChangementConnexion As Boolean
    Set(Value As Boolean)
      If (_Connecte <> Value) Then
        _Connecte = Value
        RaiseEvent ConnexionChange(Me, New EventArgs)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Retourne le statut de la connexion (OUVERT OU FERME)
  ''' </summary>
  Public ReadOnly Property Connecte As Boolean
    Get
      ' Reflects the port itself, not _Connecte, so it can read False before ConnexionChange has
      ' been raised.
      Return IsOpen
    End Get
  End Property

  ''' <summary>
  ''' Mode de fonctionnement du port série en séquentiel, c'est le système qui va à la prise des données sur le buffer
  ''' </summary>
  Public Property ModeSequentiel As Boolean
    Get
      Return _ModeSequentiel
    End Get
    Set(value As Boolean)
      _ModeSequentiel = value
    End Set
  End Property

#End Region

#Region " Fonctions/Sub "

  ''' <summary> Création du port série </summary>
  Public Sub New()
    MyBase.New()
    ' Code page 1252 is single-byte, so each character of Texte becomes one byte on the wire.
    Encoding = System.Text.Encoding.GetEncoding(1252)
    _Buffer = New Generic.List(Of Byte)(TAILLE_BUFFER)
    _TailleBuffer = TAILLE_BUFFER
    ReDim _BufferLecture(TAILLE_BUFFER_LECTURE - 1)
    _TailleBufferLecture = TAILLE_BUFFER_LECTURE
    _FermetureEnCours = False
    ' Starts signalled, so FermerConnexion on a port that never opened does not wait 3 s.
    _SignalReception = New Threading.ManualResetEvent(True)
    _Connecte = False
    _ModeSequentiel = False
  End Sub

  ''' <summary> Log Information </summary>
  ''' <param name="TypeMessage">Niveau de trace</param>
  ''' <param name="Texte">Message à tracer</param>
  Private Sub LogInfo(TypeMessage As TraceLevel, Texte As String)
    TraceApp.Ecrire(TypeMessage, "Port Série (" & PortName & ") : " & Texte)
  End Sub

#Region " OuvrirConnexion "

  ''' <summary>
  ''' Ouverture d'une connexion sur un port série avec les paramètres par défaut
  ''' </summary>
  ''' <param name="PortSerie">Nom port série</param>
  Public Sub OuvrirConnexion(PortSerie As String)
    PortName = PortSerie
    OuvrirConnexion()
  End Sub

  ''' <summary>
  ''' Ouverture d'une connexion sur un port série
  ''' </summary>
  ''' <param name="PortSerie">Nom port série</param>
  ''' <param name="VitesseTransmission">Vitesse du port (2400, 4800, 9600, 19200, 38400, 57600)</param>
  Public Sub OuvrirConnexion(PortSerie As String, VitesseTransmission As Integer)
    PortName = PortSerie
    BaudRate = VitesseTransmission
    OuvrirConnexion()
  End Sub

  ''' <summary>
  ''' Ouverture d'une connexion sur un port série
  ''' </summary>
  ''' <param name="PortSerie">Nom port série</param>
  ''' <param name="VitesseTransmission">Vitesse du port (2400, 4800, 9600, 19200, 38400, 57600)</param>
  ''' <param name="Parite">IO.Ports.Parity</param>
  Public Sub OuvrirConnexion(PortSerie As String, VitesseTransmission As Integer, Parite As System.IO.Ports.Parity)
    PortName = PortSerie
    BaudRate = VitesseTransmission
    Parity = Parite
    OuvrirConnexion()
  End Sub

  ''' <summary>
  ''' Ouverture d'une connexion sur un port série
  ''' </summary>
  ''' <param name="PortSerie">Nom port série</param>
  ''' <param name="VitesseTransmission">Vitesse du port (2400, 4800, 9600, 19200, 38400, 57600)</param>
  ''' <param name="Parite">IO.Ports.Parity</param>
  ''' <param name="BitDonnees">Nombre de bit (7, 8)</param>
  Public Sub OuvrirConnexion(PortSerie As String, VitesseTransmission As Integer, Parite As System.IO.Ports.Parity, BitDonnees As Integer)
    PortName = PortSerie
    BaudRate = VitesseTransmission
    Parity = Parite
    DataBits = BitDonnees
    OuvrirConnexion()
  End Sub

  ''' <summary>
  ''' Ouverture d'une connexion sur un port série
  ''' </summary>
  ''' <param name="PortSerie">Nom port série</param>
  ''' <param name="VitesseTransmission">Vitesse du port (2400, 4800, 9600, 19200, 38400, 57600)</param>
  ''' <param name="Parite">IO.Ports.Parity</param>
  ''' <param name="BitDonnees">Nombre de bit (7, 8)</param>
  ''' <param name="BitStop">Nombre de bit (1, 2)</param>
  Public Sub OuvrirConnexion(PortSerie As String, VitesseTransmission As Integer, Parite As System.IO.Ports.Parity, BitDonnees As Integer, BitStop As System.IO.Ports.StopBits)
    PortName = PortSerie
    BaudRate = VitesseTransmission
    Parity = Parite
    DataBits = BitDonnees
    StopBits = BitStop
    OuvrirConnexion()
  End Sub

  ''' <summary>
  ''' Ouverture d'une connexion sur un port série
  ''' </summary>
  Public Sub OuvrirConnexion()
    Try
      Open()
      ' Drops bytes left in the driver from before this open.
      DiscardInBuffer()
      DiscardOutBuffer()

      LogInfo(TraceLevel.Info, "Démarré")
      ChangementConnexion = True

      ' In sequential mode no background read is started. The signal is set so that closing does
      ' not wait for a read loop that does not exist.
      If (Not _ModeSequentiel) Then
        ' Reset before the read starts; the read callback sets it again when the loop ends.
        _SignalReception.Reset()
        DemarrerLectureAsynchrone()
      Else
        _SignalReception.Set()
      End If
    Catch ex As Exception
      TraceApp.Ecrire(ex)
      Throw
    End Try
  End Sub

  ''' <summary> Démarrage de la lecture des données sur le port série </summary>
  Private Sub DemarrerLectureAsynchrone()
    Try
      SyncLock _SyncObjet
        ' The array is resized under the lock, so a read callback copying from the previous array
        ' cannot overlap the swap.
        If _BufferLecture.Length <> _TailleBufferLecture Then
          ReDim _BufferLecture(_TailleBufferLecture - 1)
        End If

        ' Démarrage lecture asynchrone des données
        If BaseStream IsNot Nothing Then
          ' Only one read is ever pending. The callback starts the next read from its Finally
          ' block, so the loop continues until a read fails or returns zero bytes.
          BaseStream.BeginRead(_BufferLecture, 0, _BufferLecture.Length, AddressOf BeginReadCallBack, Nothing)
        End If
      End SyncLock
    Catch ex As Exception
      TraceApp.Ecrire(ex)
      _SignalReception.Set()
      If Not _FermetureEnCours Then
        FermerConnexion()
      End If
    End Try
  End Sub

  ''' <summary> Traitement à la lecture d'une séquence de données </summary>
  ''' <param name="ar"></param>
  Private Sub BeginReadCallBack(ar As IAsyncResult)
    Dim Octets As Integer
    Dim TailleBufferLecture As Integer
    Dim i As Integer
    Dim EnErreur As Boolean = False

    Try
      If IsOpen Then
        TailleBufferLecture = BaseStream.EndRead(ar)
        ' A read of zero bytes is treated like a failure: the loop stops and the connection is
        ' closed.
        If TailleBufferLecture > 0 Then
          ' Ajout des données dans le buffer
          SyncLock _SyncObjet
            For i = 0 To TailleBufferLecture - 1
              _Buffer.Add(_BufferLecture(i))
            Next
            LogInfo(TraceLevel.Verbose, "Réception données (" & TailleBufferLecture & " Octets)")

            Octets = _Buffer.Count
            ' Keeps only the newest _TailleBuffer bytes. For example, with a limit of 8192, 8000
            ' bytes held and 1024 received gives 9024, so the 832 oldest bytes are removed.
            If (Octets > _TailleBuffer) Then
              LogInfo(TraceLevel.Warning, "Capacité maximale buffer (" & Octets & " Octets)")
              ' SupprimerBuffer takes _SyncObjet again. This is allowed because the same thread
              ' already holds the lock.
              SupprimerBuffer(Octets - _TailleBuffer)
            End If
          End SyncLock

          ' Raised on the read thread after the lock is released. The next read starts only after
          ' every handler returns, so a slow handler delays reception.
          RaiseEvent DonneesRecues(Me, New EventArgs)
        Else
          EnErreur = True
        End If
      Else
        EnErreur = True
      End If
    Catch ex As Exception
      TraceApp.Ecrire(TraceLevel.Info, ex)
      EnErreur = True
    Finally
      If Not EnErreur Then
        DemarrerLectureAsynchrone()
      Else
        ' Releases the wait in FermerConnexion as soon as the read loop has ended.
        _SignalReception.Set()
        ' When the failure comes from a close already in progress, calling FermerConnexion again
        ' would repeat the close.
        If Not _FermetureEnCours Then
          FermerConnexion()
        End If
      End If
    End Try
  End Sub

#End Region

#Region " EnvoyerDonnées "

  ''' <summary>
  ''' Envoi des données
  ''' </summary>
  ''' <param name="Texte">Données texte à envoyer</param>
  Public Sub EnvoyerDonnees(Texte As String)
    EnvoyerDonnees(Encoding.GetBytes(Texte))
  End Sub

  ''' <summary>
  ''' Envoi des données
  ''' </summary>
  ''' <param name="Octets">Données en mode binaire à transmettre</param>
  Public Sub EnvoyerDonnees(Octets() As Byte)
    EnvoyerDonnees(Octets, 0, Octets.Length)
  End Sub

  ''' <summary>
  ''' Envoi des données
  ''' </summary>
  ''' <param name="Octets">Données à transmettre</param>
  ''' <param name="Index">Position de la première donnée à transmettre</param>
  ''' <param name="Taille">Nombre d'informations à transmettre</param>
  Public Sub EnvoyerDonnees(Octets As Byte(), Index As Integer, Taille As Integer)
    Try
      SyncLock _SyncObjet
        If BaseStream IsNot Nothing Then
          LogInfo(TraceLevel.Verbose, "Envoi données (" & Taille & " Octets)")
          ' Returns at once. A failed write is only seen in BeginWriteCallBack, which then closes
          ' the connection.
          BaseStream.BeginWrite(Octets, Index, Taille, AddressOf BeginWriteCallBack, Nothing)
        End If
      End SyncLock
    Catch ex As Exception
      ' Failures are logged only; the caller gets no exception.
      TraceApp.Ecrire(TraceLevel.Info, ex)
    End Try
  End Sub

  ''' <summary> Traiter l'envoi des données </summary>
  Private Sub BeginWriteCallBack(ar As IAsyncResult)
    Try
      BaseStream.EndWrite(ar)
    Catch ex As Exception
      TraceApp.Ecrire(TraceLevel.Info, ex)
      If Not _FermetureEnCours Then
        FermerConnexion()
      End If
    End Try
  End Sub

#End Region

#Region " ObtenirBuffer "

  ''' <summary>
  ''' Obtenir uniquement les données disponible à la suite de celles déjà lues
  ''' </summary>
  Public Function ObtenirBuffer() As Byte()
    SyncLock _SyncObjet
      ' Returns a copy and leaves the data in place. A caller consumes bytes by passing the count
      ' it used to SupprimerBuffer.
      Return _Buffer.ToArray
    End SyncLock
  End Function

#End Region

#Region " SupprimerBuffer "

  ''' <summary>
  ''' Suppression des premières données de la queue du buffer
  ''' </summary>
  ''' <param name="Taille">Taille à supprimer de la queue</param>
  Public Sub SupprimerBuffer(Taille As Integer)
    SyncLock _SyncObjet
      ' A Taille larger than the content empties the buffer. A negative Taille reaches
      ' RemoveRange, which throws ArgumentOutOfRangeException.
      If Taille <= _Buffer.Count Then
        _Buffer.RemoveRange(0, Taille)
      Else
        _Buffer.Clear()
      End If
    End SyncLock
  End Sub

  ''' <summary>
  ''' Vider le buffer
  ''' </summary>
  Public Sub SupprimerBuffer()
    SyncLock _SyncObjet
      _Buffer.Clear()
    End SyncLock
  End Sub

#End Region

#Region " FermerConnexion "

  ''' <summary>
  ''' Fermer le port série courant
  ''' </summary>
  Public Sub FermerConnexion()
    ' Set before Close so that the read and write callbacks, which fail once the port closes, do
    ' not start a second close.
    _FermetureEnCours = True
    Try
      SyncLock _SyncObjet
        If IsOpen Then
          LogInfo(TraceLevel.Info, "Arrêté")
          Close()
          Threading.Thread.Sleep(250)
        End If
        SupprimerBuffer()
      End SyncLock

      ' Waits at most 3 s for the read loop to end, then continues anyway. Set leaves the signal
      ' open so a later close does not wait.
      _SignalReception.WaitOne(3000)
      _SignalReception.Set()

      ' ConnexionChange is raised outside the lock, and only when the state actually changes.
      ChangementConnexion = False
      _FermetureEnCours = False
    Catch ex As Exception
      TraceApp.Ecrire(TraceLevel.Error, ex)
      Throw
    End Try
  End Sub

#End Region

#Region " Tests "

  Protected Overrides Sub Dispose(disposing As Boolean)
    ' Reads the private field internalSerialStream of System.IO.Ports.SerialPort by reflection, so
    ' this depends on the framework's internal layout (Mono names it stream, and it is no Stream
    ' there). Errors from its Dispose are ignored so the base Dispose still runs.
    Dim champ = GetType(System.IO.Ports.SerialPort).GetField("internalSerialStream", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
    If champ Is Nothing Then champ = GetType(System.IO.Ports.SerialPort).GetField("stream", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
    Dim stream = If(champ Is Nothing, Nothing, champ.GetValue(Me))
    If stream IsNot Nothing Then
      Try
        CType(stream, IDisposable).Dispose()
      Catch
      End Try
    End If
    MyBase.Dispose(disposing)
  End Sub

  ''' <summary> Liste des ports disponibles et testables </summary>
  ''' <param name="TesterOuverture">Tester l'ouverture de chaque port pour les vérifier</param>
  ''' <returns>Tableau des ports disponibles sur la machine</returns>
  ''' <remarks>Eviter les appels consécutifs à cette fonction sans laisser le temps au système de libérer les ressources</remarks>
  Public Shared Function PortsDisponibles(TesterOuverture As Boolean) As String()
    Dim ListePortDisponible As New List(Of String)
    Dim IndexPort As Integer
    Dim Port As SerialPort

    ListePortDisponible.AddRange(System.IO.Ports.SerialPort.GetPortNames)
    If TesterOuverture Then
      ' One instance is reused, and it is closed before each new PortName because the name cannot
      ' change while the port is open.
      Port = New SerialPort
      ' Walks backwards so that RemoveAt does not shift entries not yet tested.
      For IndexPort = ListePortDisponible.Count - 1 To 0 Step -1
        If Port.IsOpen Then
          Port.Close()
        End If
        Port.PortName = ListePortDisponible(IndexPort)
        Try
          Port.Open()
        Catch
          ListePortDisponible.RemoveAt(IndexPort)
        End Try
      Next
      If Port.IsOpen Then
        Port.Close()
      End If
    End If
    ' Plain string order, so "COM10" sorts before "COM2".
    ListePortDisponible.Sort()
    Return ListePortDisponible.ToArray
  End Function

#End Region

#End Region

#Region " Async "

  ''' <summary> Envoi des données </summary>
  ''' <param name="Texte">Données texte à envoyer</param>
  Public Async Function EnvoyerDonneesAsync(Texte As String) As Task
    Await EnvoyerDonneesAsync(Encoding.GetBytes(Texte)).ConfigureAwait(False)
  End Function

  ''' <summary> Envoi des données </summary>
  ''' <param name="Octets">Données en mode binaire à transmettre</param>
  Public Async Function EnvoyerDonneesAsync(Octets() As Byte) As Task
    Await EnvoyerDonneesAsync(Octets, 0, Octets.Length).ConfigureAwait(False)
  End Function

  ''' <summary> Envoi des données </summary>
  ''' <param name="Octets">Données à transmettre</param>
  ''' <param name="Index">Position de la première donnée à transmettre</param>
  ''' <param name="Taille">Nombre d'informations à transmettre</param>
  Public Async Function EnvoyerDonneesAsync(Octets() As Byte, Index As Integer, Taille As Integer) As Task

    ' Unlike EnvoyerDonnees, this path takes no lock, and errors are logged without faulting the
    ' returned task.
    Try
      If BaseStream IsNot Nothing Then
        LogInfo(TraceLevel.Verbose, "Envoi données (" & Taille & " Octets)")
        Await BaseStream.WriteAsync(Octets, Index, Taille).ConfigureAwait(False)
      End If
    Catch ex As Exception
      TraceApp.Ecrire(TraceLevel.Info, ex)
    End Try
  End Function

  ''' <summary> Lecture octet par octets </summary>
  ''' <param name="NbOctets">Nombre d'octets à lire</param>
  Public Async Function RecevoirDonneesAsync(NbOctets As Integer, Optional TimeOut As Integer = 500) As Task(Of Byte())

    ' On timeout the array keeps its full length; bytes after those actually read stay zero.
    Dim Flow() As Byte = New Byte(NbOctets - 1) {}
    ' The token's countdown starts here, once for the whole call, while Task.Delay restarts on
    ' every pass.
    Using TokenSource As New Threading.CancellationTokenSource(TimeOut)
      Dim ReadTask As Task(Of Integer)

      Dim TotalBytesRead As Integer = 0

      Do 'loop until all NbBytes are read or timeout
        ReadTask = Me.BaseStream.ReadAsync(Flow, TotalBytesRead, Flow.Length - TotalBytesRead, TokenSource.Token)
        Dim TacheTerminee As Task = Await Task.WhenAny(ReadTask, Task.Delay(TimeOut))
        If TacheTerminee Is ReadTask Then
          TotalBytesRead += ReadTask.Result
        Else
          TokenSource.Cancel()
          ' The port's stream ignores the token once its read has started. Clearing the input
          ' buffer aborts that read, so it cannot later take bytes into the array returned here.
          DiscardInBuffer()
          ' Setting NbOctets to the count read so far ends the loop.
          NbOctets = TotalBytesRead
        End If
      Loop While NbOctets <> TotalBytesRead 'nbread determines whether a timeout occurred.
    End Using

    Return Flow
  End Function

#End Region

End Class
End Namespace
