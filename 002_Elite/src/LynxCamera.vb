Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Syvivex.MyTrace

''' <summary>
''' Liaison avec une caméra de photo-finish (réglages Lynx* de Settings). La caméra a deux
''' modules réseau auxquels Elite se connecte en client TCP : le module image
''' (LynxAdresseModuleImage:LynxPortModuleImage) envoie l'image de chaque arrivée, enregistrée
''' dans LynxRepertoireImage sous le nom NOM_IMAGE_LYNX à la largeur LynxLargeurImage ; le module
''' tableau (LynxAdresseModuleTableau:LynxPortModuleTableau) envoie les temps des arrivées. L'état
''' des connexions est remis par l'évènement ChangementConnexion. Une connexion perdue est reprise
''' toutes les 5 secondes jusqu'à FermerConnexion.
''' </summary>
''' <remarks>
''' Trames reçues (format propre à Elite ; une caméra réelle doit passer par un module qui le
''' produit) : un en-tête texte ASCII entre STX (02) et ETX (03), champs séparés par TAB (09).
'''   STX "IMAGE" TAB numéro TAB temps (ms) TAB taille ETX   suivi de taille octets d'image
'''                                                          (JPEG, PNG ou BMP)
'''   STX "TEMPS" TAB numéro TAB temps (ms) ETX
''' Le temps est celui que donne la caméra (heure du jour ou temps de course, en millisecondes).
''' Seule l'image est gardée ; tout octet hors d'une trame et toute autre trame sont ignorés.
''' </remarks>
Public Class LynxCamera

#Region "Constantes et variables"

    Private Const STX As Byte = 2
    Private Const ETX As Byte = 3
    Private Const SEPARATEUR As Char = Chr(9)
    Private Const DELAI_RECONNEXION As Integer = 5000
    Private Const TAILLE_ENTETE_MAX As Integer = 1024
    Private Const TAILLE_IMAGE_MAX As Integer = 32 * 1024 * 1024

    Private _AdresseModuleImage As String
    Private _PortModuleImage As Integer
    Private _RepertoireImage As String
    Private _LargeurImage As Integer
    Private _AdresseModuleTableau As String
    Private _PortModuleTableau As Integer

    Private _Contexte As SynchronizationContext
    Private _MonObjetLock As New Object
    Private _Arret As New ManualResetEvent(False)
    Private _Actif As Boolean
    Private _MesThreads As New List(Of Thread)
    Private _MesClients As New List(Of TcpClient)
    Private _ModuleImageConnecte As Boolean
    Private _ModuleTableauConnecte As Boolean

#End Region

#Region "Evènements"

    ''' <summary>
    ''' Raised when the link changes: Connecte is True while every module in use is connected (for
    ''' FormMain.tsslLynxCamera).
    ''' </summary>
    Public Event ChangementConnexion(ByVal Connecte As Boolean)

#End Region

#Region "Propriétés"

    Public ReadOnly Property Connecte As Boolean
        Get
            SyncLock _MonObjetLock
                Return (_ModuleImageConnecte OrElse Not ModuleImageUtilise) AndAlso (_ModuleTableauConnecte OrElse Not ModuleTableauUtilise) AndAlso
                       (ModuleImageUtilise OrElse ModuleTableauUtilise)
            End SyncLock
        End Get
    End Property

    Private ReadOnly Property ModuleImageUtilise As Boolean
        Get
            Return _AdresseModuleImage <> "" AndAlso _PortModuleImage > 0
        End Get
    End Property

    Private ReadOnly Property ModuleTableauUtilise As Boolean
        Get
            Return _AdresseModuleTableau <> "" AndAlso _PortModuleTableau > 0
        End Get
    End Property

#End Region

#Region "Constructeur et connexion"

    ''' <summary>
    ''' A module whose address is empty (or port 0) is not used. RepertoireImage empty means the
    ''' program folder; LargeurImage 0 keeps the width of the received images.
    ''' </summary>
    Public Sub New(ByVal AdresseModuleImage As String, ByVal PortModuleImage As Integer, ByVal RepertoireImage As String, ByVal LargeurImage As Integer,
                   ByVal AdresseModuleTableau As String, ByVal PortModuleTableau As Integer)
        _AdresseModuleImage = If(AdresseModuleImage, "")
        _PortModuleImage = PortModuleImage
        _RepertoireImage = If(String.IsNullOrEmpty(RepertoireImage), My.Application.Info.DirectoryPath, RepertoireImage)
        _LargeurImage = LargeurImage
        _AdresseModuleTableau = If(AdresseModuleTableau, "")
        _PortModuleTableau = PortModuleTableau
        _Contexte = SynchronizationContext.Current
    End Sub

    ''' <summary>
    ''' Connects to the modules in use, in the background; each lost connection is tried again
    ''' until FermerConnexion.
    ''' </summary>
    Public Sub OuvrirConnexion()
        FermerConnexion()
        SyncLock _MonObjetLock
            _Actif = True
            _Arret.Reset()
            If ModuleImageUtilise Then DemarrerModule(True)
            If ModuleTableauUtilise Then DemarrerModule(False)
        End SyncLock
    End Sub

    Public Sub FermerConnexion()
        Dim MesThreads As Thread()
        SyncLock _MonObjetLock
            _Actif = False
            _Arret.Set()
            For Each MonClient As TcpClient In _MesClients
                MonClient.Close()
            Next
            _MesClients.Clear()
            MesThreads = _MesThreads.ToArray
            _MesThreads.Clear()
        End SyncLock
        For Each MonThread As Thread In MesThreads
            MonThread.Join(2000)
        Next
    End Sub

    Private Sub DemarrerModule(ByVal ModuleImage As Boolean)
        Dim MonThread As New Thread(Sub() BoucleModule(ModuleImage))
        MonThread.IsBackground = True
        MonThread.Name = If(ModuleImage, "LynxModuleImage", "LynxModuleTableau")
        _MesThreads.Add(MonThread)
        MonThread.Start()
    End Sub

    ' Connexion à un module, lecture de ses trames, puis nouvel essai après DELAI_RECONNEXION
    Private Sub BoucleModule(ByVal ModuleImage As Boolean)
        Dim Adresse As String = If(ModuleImage, _AdresseModuleImage, _AdresseModuleTableau)
        Dim Port As Integer = If(ModuleImage, _PortModuleImage, _PortModuleTableau)

        While _Actif
            Dim MonClient As New TcpClient()
            Try
                SyncLock _MonObjetLock
                    If Not _Actif Then Exit While
                    _MesClients.Add(MonClient)
                End SyncLock
                MonClient.Connect(Adresse, Port)
                ChangerEtat(ModuleImage, True)
                LireTrames(MonClient.GetStream())
            Catch ex As Exception
                If _Actif Then TraceApp.Ecrire(TraceLevel.Warning, "Lynx " & Adresse & ":" & Port & " : " & ex.Message)
            Finally
                SyncLock _MonObjetLock
                    _MesClients.Remove(MonClient)
                End SyncLock
                MonClient.Close()
            End Try
            ChangerEtat(ModuleImage, False)
            _Arret.WaitOne(DELAI_RECONNEXION)
        End While
    End Sub

#End Region

#Region "Réception"

    ' Lit les trames d'un module jusqu'à la fin de la connexion
    Private Sub LireTrames(ByVal MonFlux As Stream)
        Do
            Dim Entete As String = LireEntete(MonFlux)
            If Entete Is Nothing Then Exit Do
            Dim Champs As String() = Entete.Split(SEPARATEUR)

            Select Case Champs(0)
                Case "IMAGE"
                    Dim Taille As Integer
                    If Champs.Length < 4 OrElse Not Integer.TryParse(Champs(3), Taille) OrElse Taille < 0 OrElse Taille > TAILLE_IMAGE_MAX Then Continue Do
                    Dim Donnees As Byte() = LireOctets(MonFlux, Taille)
                    If Donnees Is Nothing Then Exit Do
                    EnregistrerImage(Donnees)
            End Select
        Loop
    End Sub

    ' En-tête entre STX et ETX ; Nothing à la fin de la connexion
    Private Shared Function LireEntete(ByVal MonFlux As Stream) As String
        Dim Octet As Integer
        Do
            Octet = MonFlux.ReadByte()
            If Octet = -1 Then Return Nothing
        Loop Until Octet = STX

        Dim Entete As New List(Of Byte)
        Do
            Octet = MonFlux.ReadByte()
            If Octet = -1 Then Return Nothing
            If Octet = STX Then
                Entete.Clear()
            ElseIf Octet <> ETX Then
                If Entete.Count < TAILLE_ENTETE_MAX Then Entete.Add(CByte(Octet))
            End If
        Loop Until Octet = ETX
        Return Encoding.ASCII.GetString(Entete.ToArray)
    End Function

    Private Shared Function LireOctets(ByVal MonFlux As Stream, ByVal Taille As Integer) As Byte()
        Dim Donnees(Taille - 1) As Byte
        Dim Lus As Integer = 0
        While Lus < Taille
            Dim Nombre As Integer = MonFlux.Read(Donnees, Lus, Taille - Lus)
            If Nombre <= 0 Then Return Nothing
            Lus += Nombre
        End While
        Return Donnees
    End Function

    ' Enregistre l'image à la largeur voulue ; une image illisible est tracée
    Private Sub EnregistrerImage(ByVal Donnees As Byte())
        Try
            Directory.CreateDirectory(_RepertoireImage)
            Dim Fichier As String = Path.Combine(_RepertoireImage, Constantes.NOM_IMAGE_LYNX)
            Using MonFluxImage As New MemoryStream(Donnees), MonImage As System.Drawing.Image = System.Drawing.Image.FromStream(MonFluxImage)
                Dim Largeur As Integer = MonImage.Width, Hauteur As Integer = MonImage.Height
                If _LargeurImage > 0 AndAlso Largeur > _LargeurImage Then
                    Hauteur = Math.Max(1, CInt(Hauteur * _LargeurImage / Largeur))
                    Largeur = _LargeurImage
                End If
                Using MonBitmap As New Bitmap(Largeur, Hauteur), MonGraphique As Graphics = Graphics.FromImage(MonBitmap)
                    MonGraphique.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
                    MonGraphique.DrawImage(MonImage, 0, 0, Largeur, Hauteur)
                    MonBitmap.Save(Fichier, System.Drawing.Imaging.ImageFormat.Jpeg)
                End Using
            End Using
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub

    Private Sub ChangerEtat(ByVal ModuleImage As Boolean, ByVal EtatConnecte As Boolean)
        Dim Avant, Apres As Boolean
        SyncLock _MonObjetLock
            Avant = Connecte
            If ModuleImage Then _ModuleImageConnecte = EtatConnecte Else _ModuleTableauConnecte = EtatConnecte
            Apres = Connecte
        End SyncLock
        If Avant <> Apres Then Signaler(Sub() RaiseEvent ChangementConnexion(Apres))
    End Sub

    ' Les évènements sont renvoyés sur le thread qui a créé l'objet (l'interface)
    Private Sub Signaler(ByVal MonEvenement As Action)
        If _Contexte IsNot Nothing Then
            _Contexte.Post(Sub(Etat As Object) MonEvenement(), Nothing)
        Else
            MonEvenement()
        End If
    End Sub

#End Region

End Class
