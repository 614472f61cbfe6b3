Imports System.Globalization
Imports System.Text
Imports System.Threading
Imports Syvivex.MyTrace

''' <summary>
''' Connexions aux chronomètres (décodeurs) de MySettings.MesChronometres : chaque chronomètre actif
''' est ouvert en série (Syvivex.Connexion.SerialPort, qui lit par BeginRead et reçoit aussi sous
''' Mono) ou en UDP (Syvivex.Connexion.UdpClient). Les commandes (départ, heure du jour, CH, état)
''' leur sont envoyées, les données reçues sont écrites telles quelles dans FichierPassage, et
''' chaque passage et chaque état reçu sont signalés par PassageRecu et EtatRecu.
''' </summary>
''' <remarks>
''' Le projet ne contient le format de trame d'aucun chronomètre : tous les protocoles utilisent
''' ici le même format texte, une ligne par message, terminée par CR et/ou LF, champs séparés par
''' ";" (la "," est aussi acceptée) :
''' - passage : index;canal;transpondeur;temps;niveau;reception;accus;bruit
'''   (index du chronomètre 0..8, canal 1..18, transpondeur 0 = sans transpondeur (cellule), temps
'''   en ms depuis le départ du chronomètre ou depuis minuit après HEURE, niveau/réception/accus/
'''   bruit 0..255) ;
''' - état : ETAT;index;erreur;bruit;temps (erreur 0 = aucune, temps = horloge du chronomètre en ms).
''' Commandes envoyées : START, HEURE;ms depuis minuit, STARTCH, STOPCH, ETAT.
''' Les événements sont déclenchés sur le thread de réception, pas sur celui de l'interface (sauf
''' les passages gardés, signalés par le thread qui active ActiverReception, et les échecs
''' d'ouverture, signalés par celui qui appelle OuvrirConnexions). Un gestionnaire de PassageRecu
''' ne fait que mettre le passage en file (TimerPassage le traite) ; un gestionnaire de EtatRecu
''' passe par BeginInvoke pour toucher un contrôle. Jamais Invoke : PassageRecu part sous un verrou
''' que l'interface peut attendre.
''' </remarks>
Public Class ChronometresConnexions

#Region "Types"

    ''' <summary>
    ''' Commandes envoyées par EnvoyerDonneesChronometres.
    ''' </summary>
    Public Enum EnumCommandeChronometre
        ''' <summary>START : remet l'horloge du chronomètre à 0 (temps de course).</summary>
        DemarrerChronometre
        ''' <summary>HEURE;ms : règle l'horloge du chronomètre sur l'heure du jour du PC.</summary>
        HeureJour
        ''' <summary>STARTCH : démarre le chronométrage du contrôle horaire.</summary>
        DemarrerChronometreCH
        ''' <summary>STOPCH : arrête le chronométrage du contrôle horaire.</summary>
        ArreterChronometreCH
        ''' <summary>ETAT : demande l'état du chronomètre, qui répond par une ligne ETAT.</summary>
        DemanderEtat
    End Enum

    ''' <summary>
    ''' Un passage reçu d'un chronomètre (ou créé à la main par FormChronometrage : Reception 0 =
    ''' passage manuel, 255 = passage logiciel / cellule).
    ''' </summary>
    Public Class PassageChronometre
        Public IndexChronometre As Byte
        Public Canal As Byte
        ''' <summary>Numéro du transpondeur, 0 sans transpondeur.</summary>
        Public TR As Integer
        ''' <summary>Temps du chronomètre en ms.</summary>
        Public Temps As Integer
        Public Niveau As Byte
        Public Reception As Byte
        Public Accus As Byte
        Public Bruit As Byte
        ''' <summary>Heure du PC à la réception.</summary>
        Public HeurePC As Date
    End Class

    ''' <summary>
    ''' Etat d'un chronomètre : réponse à ETAT, ou changement de sa connexion (Connecte).
    ''' </summary>
    Public Class EtatChronometre
        Public IndexChronometre As Byte
        ''' <summary>Faux si la liaison n'a pas pu s'ouvrir ou s'est fermée.</summary>
        Public Connecte As Boolean
        ''' <summary>Code d'erreur carte envoyé par le chronomètre, 0 = aucune erreur.</summary>
        Public Erreur As Integer
        Public Bruit As Byte
        ''' <summary>Horloge du chronomètre (ms) au moment de la réponse.</summary>
        Public Temps As Integer
        ''' <summary>Passages reçus de ce chronomètre depuis l'ouverture ou le dernier départ.</summary>
        Public NbPassages As Integer
        ''' <summary>Heure du PC de la dernière réponse ETAT (Date.MinValue avant la première).</summary>
        Public HeurePC As Date
    End Class

    ''' <summary>
    ''' Une liaison ouverte vers un chronomètre des paramètres.
    ''' </summary>
    Private Class ConnexionChronometre
        Public Index As Byte
        Public WithEvents PortSerie As Syvivex.Connexion.SerialPort
        Public WithEvents ClientUdp As Syvivex.Connexion.UdpClient
        Public Etat As New EtatChronometre
        Public Proprietaire As ChronometresConnexions

        Public ReadOnly Property Connecte As Boolean
            Get
                If PortSerie IsNot Nothing Then Return PortSerie.Connecte
                If ClientUdp IsNot Nothing Then Return ClientUdp.Connecte
                Return False
            End Get
        End Property

        Public Sub Envoyer(ByVal Texte As String)
            If PortSerie IsNot Nothing Then
                If PortSerie.Connecte Then PortSerie.EnvoyerDonnees(Texte)
            ElseIf ClientUdp IsNot Nothing Then
                ClientUdp.EnvoyerDonnees(Texte)
            End If
        End Sub

        Private Sub PortSerie_DonneesRecues(ByVal Sender As Object, ByVal e As EventArgs) Handles PortSerie.DonneesRecues
            If Proprietaire Is Nothing Then Exit Sub
            Dim Octets() As Byte = PortSerie.ObtenirBuffer()
            Dim Utilises As Integer = Proprietaire.TraiterDonnees(Me, Octets, False)
            If Utilises > 0 Then PortSerie.SupprimerBuffer(Utilises)
        End Sub

        Private Sub ClientUdp_DonneesRecues(ByVal sender As Object, ByVal e As Syvivex.Connexion.IpEventArgs) Handles ClientUdp.DonneesRecues
            If Proprietaire Is Nothing Then Exit Sub
            Dim Octets() As Byte = ClientUdp.ObtenirBufferClient(e.IpDistanteEndPoint)
            If Octets Is Nothing Then Exit Sub
            ' Un datagramme est toujours complet : sa dernière ligne compte même sans fin de ligne.
            Dim Utilises As Integer = Proprietaire.TraiterDonnees(Me, Octets, True)
            If Utilises > 0 Then ClientUdp.SupprimerBufferClient(e.IpDistanteEndPoint, Utilises)
        End Sub

        Private Sub Connexion_ConnexionChange(ByVal sender As Object, ByVal e As EventArgs) Handles PortSerie.ConnexionChange, ClientUdp.ConnexionChange
            If Proprietaire Is Nothing Then Exit Sub
            Etat.Connecte = Connecte
            Proprietaire.SignalerEtat(Me)
        End Sub

        Public Sub Fermer()
            Try
                If PortSerie IsNot Nothing Then
                    PortSerie.FermerConnexion()
                    PortSerie.Dispose()
                End If
                If ClientUdp IsNot Nothing Then
                    ClientUdp.FermerConnexion()
                End If
            Catch ex As Exception
                TraceApp.Ecrire(ex)
            End Try
            PortSerie = Nothing
            ClientUdp = Nothing
        End Sub
    End Class

#End Region

#Region "Evénements"

    ''' <summary>
    ''' Un passage reçu, pendant que ActiverReception est vrai. Déclenché sur le thread de réception.
    ''' </summary>
    Public Event PassageRecu(ByVal MonPassageChronometre As PassageChronometre)

    ''' <summary>
    ''' Réponse à ETAT, ou ouverture / fermeture / échec de la liaison d'un chronomètre. Déclenché
    ''' sur le thread de réception (ou sur celui qui appelle OuvrirConnexions).
    ''' </summary>
    Public Event EtatRecu(ByVal MonEtatChronometre As EtatChronometre)

#End Region

#Region "Variables"

    ''' <summary>Vitesse des liaisons série (8 bits, sans parité, 1 bit de stop).</summary>
    Public Const VITESSE_PORT_SERIE As Integer = 9600
    ''' <summary>Période de la demande d'état (ms) une fois le timer activé.</summary>
    Public Const PERIODE_DEMANDE_ETAT As Integer = 1000
    ''' <summary>Passages gardés au plus pendant que la réception n'est pas activée.</summary>
    Private Const NB_PASSAGES_ATTENTE_MAX As Integer = 1000
    ''' <summary>Taille au-delà de laquelle un reste sans fin de ligne est jeté.</summary>
    Private Const TAILLE_LIGNE_MAX As Integer = 1024

    Private ReadOnly _Connexions As New List(Of ConnexionChronometre)
    Private ReadOnly _SyncReception As New Object
    Private ReadOnly _SyncFichier As New Object
    Private ReadOnly _PassagesEnAttente As New List(Of PassageChronometre)
    Private _ActiverReception As Boolean
    Private _FichierPassage As String = ""
    Private _TimerEtat As System.Threading.Timer

#End Region

#Region "Propriétés"

    ''' <summary>
    ''' Faux : les passages reçus sont gardés (au plus 1000) sans être signalés. Vrai : ces passages
    ''' gardés sont signalés dans l'ordre, puis chaque passage dès sa réception. Repasser à Faux
    ''' vide la liste d'attente.
    ''' </summary>
    Public Property ActiverReception As Boolean
        Get
            Return _ActiverReception
        End Get
        Set(ByVal value As Boolean)
            SyncLock _SyncReception
                If value AndAlso Not _ActiverReception Then
                    _ActiverReception = True
                    For Each MonPassage As PassageChronometre In _PassagesEnAttente
                        RaiseEvent PassageRecu(MonPassage)
                    Next
                ElseIf Not value Then
                    _ActiverReception = False
                End If
                _PassagesEnAttente.Clear()
            End SyncLock
        End Set
    End Property

    ''' <summary>
    ''' Fichier texte où sont écrites les données brutes échangées avec les chronomètres (une ligne
    ''' par message, séparée par des tabulations : heure PC, numéro du chronomètre 1..9, "&lt;" reçu /
    ''' "&gt;" envoyé, texte). La demande d'état périodique n'y est pas écrite, ni ses réponses tant
    ''' que le code d'erreur ne change pas. Son répertoire est créé au besoin. Vide : rien n'est écrit.
    ''' </summary>
    Public Property FichierPassage As String
        Get
            Return _FichierPassage
        End Get
        Set(ByVal value As String)
            SyncLock _SyncFichier
                If value Is Nothing Then value = ""
                _FichierPassage = value
                If value <> "" Then
                    Try
                        Dim Position As Integer = Math.Max(value.LastIndexOf("\"c), value.LastIndexOf("/"c))
                        If Position > 0 Then IO.Directory.CreateDirectory(value.Substring(0, Position))
                    Catch ex As Exception
                        TraceApp.Ecrire(ex)
                    End Try
                End If
            End SyncLock
        End Set
    End Property

#End Region

#Region "Ouverture / fermeture"

    Public Sub New()
        _TimerEtat = New System.Threading.Timer(AddressOf TimerEtat_Tick, Nothing, Timeout.Infinite, Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Ouvre une liaison pour chaque chronomètre actif (ActiverChronometre) : port série PortCom, ou
    ''' UDP de PortLocal vers AdresseIp:PortDistant (seuls les datagrammes venant de cette adresse
    ''' et de ce port sont lus). Les liaisons déjà ouvertes sont d'abord fermées. Un chronomètre qui
    ''' ne s'ouvre pas est signalé par EtatRecu (Connecte = Faux) ; les autres s'ouvrent quand même.
    ''' </summary>
    Public Sub OuvrirConnexions(ByVal MesChronometres As Chronometres)
        Dim Echecs As New List(Of ConnexionChronometre)

        FermerConnexions()
        If MesChronometres Is Nothing Then Exit Sub

        For i As Integer = 0 To Math.Min(MesChronometres.MonChronometre.Length, Chronometres.NB_CHRONOMETRES) - 1
            Dim MonChronometre As Chronometre = MesChronometres.MonChronometre(i)
            If MonChronometre Is Nothing OrElse Not MonChronometre.ActiverChronometre Then Continue For

            Dim MaConnexion As New ConnexionChronometre
            MaConnexion.Index = CByte(i)
            MaConnexion.Proprietaire = Me
            MaConnexion.Etat.IndexChronometre = CByte(i)

            Try
                If MonChronometre.UtiliserPortCom Then
                    MaConnexion.PortSerie = New Syvivex.Connexion.SerialPort
                    MaConnexion.PortSerie.OuvrirConnexion(MonChronometre.PortCom, VITESSE_PORT_SERIE, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
                Else
                    MaConnexion.ClientUdp = New Syvivex.Connexion.UdpClient
                    MaConnexion.ClientUdp.Encodage = Encoding.ASCII
                    MaConnexion.ClientUdp.OuvrirConnexion(MonChronometre.PortLocal, "", MonChronometre.AdresseIp, MonChronometre.PortDistant)
                End If
                MaConnexion.Etat.Connecte = True
                SyncLock _Connexions
                    _Connexions.Add(MaConnexion)
                End SyncLock
            Catch ex As Exception
                TraceApp.Ecrire(TraceLevel.Error, "Chronomètre " & (i + 1).ToString & " : " & ex.Message)
                MaConnexion.Fermer()
                MaConnexion.Etat.Connecte = False
                Echecs.Add(MaConnexion)
            End Try
        Next

        For Each MaConnexion As ConnexionChronometre In Echecs
            SignalerEtat(MaConnexion)
        Next
    End Sub

    ''' <summary>
    ''' Arrête la demande d'état et ferme toutes les liaisons, sans déclencher d'événement.
    ''' </summary>
    Public Sub FermerConnexions()
        Dim MesConnexions() As ConnexionChronometre

        _TimerEtat.Change(Timeout.Infinite, Timeout.Infinite)
        SyncLock _Connexions
            MesConnexions = _Connexions.ToArray
            _Connexions.Clear()
        End SyncLock

        For Each MaConnexion As ConnexionChronometre In MesConnexions
            ' Plus aucun événement ne part vers FormChronometrage pendant la fermeture.
            MaConnexion.Proprietaire = Nothing
            MaConnexion.Fermer()
        Next
    End Sub

#End Region

#Region "Envoi"

    ''' <summary>
    ''' Envoie une commande à un chronomètre (IndexChronometre 0..8) ou à tous ceux qui sont
    ''' ouverts (-1). Texte, s'il n'est pas vide, est ajouté à la commande après ";" ; pour
    ''' HeureJour il remplace l'heure du PC (ms depuis minuit). DemarrerChronometre remet aussi à
    ''' zéro le compte des passages, vide les passages en attente et active la demande d'état.
    ''' </summary>
    Public Sub EnvoyerDonneesChronometres(ByVal Commande As EnumCommandeChronometre, ByVal IndexChronometre As Integer, ByVal Texte As String)
        Dim Trame As String
        Dim MesConnexions() As ConnexionChronometre

        If Texte Is Nothing Then Texte = ""

        Select Case Commande
            Case EnumCommandeChronometre.DemarrerChronometre
                Trame = "START"
            Case EnumCommandeChronometre.HeureJour
                Trame = "HEURE"
                If Texte = "" Then Texte = CInt(Math.Floor(Date.Now.TimeOfDay.TotalMilliseconds)).ToString(CultureInfo.InvariantCulture)
            Case EnumCommandeChronometre.DemarrerChronometreCH
                Trame = "STARTCH"
            Case EnumCommandeChronometre.ArreterChronometreCH
                Trame = "STOPCH"
            Case Else
                Trame = "ETAT"
        End Select
        If Texte <> "" Then Trame &= ";" & Texte

        SyncLock _Connexions
            MesConnexions = _Connexions.ToArray
        End SyncLock

        If Commande = EnumCommandeChronometre.DemarrerChronometre Then
            SyncLock _SyncReception
                _PassagesEnAttente.Clear()
            End SyncLock
        End If

        For Each MaConnexion As ConnexionChronometre In MesConnexions
            If IndexChronometre = -1 OrElse MaConnexion.Index = IndexChronometre Then
                If Commande = EnumCommandeChronometre.DemarrerChronometre Then MaConnexion.Etat.NbPassages = 0
                MaConnexion.Envoyer(Trame & vbCrLf)
                ' La demande d'état, envoyée chaque seconde, n'encombre pas le fichier.
                If Commande <> EnumCommandeChronometre.DemanderEtat Then EcrireFichierPassage(MaConnexion.Index, ">", Trame)
            End If
        Next

        If Commande = EnumCommandeChronometre.DemarrerChronometre Then ActiverTimerRFID()
    End Sub

    ''' <summary>
    ''' Active la demande d'état (ETAT toutes les secondes à chaque chronomètre ouvert) : c'est elle
    ''' qui fait vivre l'interface RFID distante et qui ramène l'état et le bruit de chaque
    ''' chronomètre. A appeler quand le chronométrage reprend sans commande de départ.
    ''' </summary>
    Public Sub ActiverTimerRFID()
        _TimerEtat.Change(0, PERIODE_DEMANDE_ETAT)
    End Sub

    Private Sub TimerEtat_Tick(ByVal state As Object)
        Try
            EnvoyerDonneesChronometres(EnumCommandeChronometre.DemanderEtat, -1, "")
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub

#End Region

#Region "Réception"

    ''' <summary>
    ''' Découpe les octets reçus en lignes et traite chaque ligne complète. Retourne le nombre
    ''' d'octets consommés (le reste, une ligne incomplète, reste dans le tampon de la liaison).
    ''' </summary>
    Private Function TraiterDonnees(ByVal MaConnexion As ConnexionChronometre, ByVal Octets() As Byte, ByVal DonneesCompletes As Boolean) As Integer
        Dim Debut As Integer = 0
        Dim Fin As Integer

        If Octets Is Nothing OrElse Octets.Length = 0 Then Return 0

        For Fin = 0 To Octets.Length - 1
            If Octets(Fin) = 10 OrElse Octets(Fin) = 13 Then
                If Fin > Debut Then TraiterLigne(MaConnexion, Encoding.ASCII.GetString(Octets, Debut, Fin - Debut))
                Debut = Fin + 1
            End If
        Next

        If Debut < Octets.Length AndAlso (DonneesCompletes OrElse Octets.Length - Debut > TAILLE_LIGNE_MAX) Then
            If DonneesCompletes Then
                TraiterLigne(MaConnexion, Encoding.ASCII.GetString(Octets, Debut, Octets.Length - Debut))
            Else
                EcrireFichierPassage(MaConnexion.Index, "<", Encoding.ASCII.GetString(Octets, Debut, Octets.Length - Debut))
            End If
            Debut = Octets.Length
        End If

        Return Debut
    End Function

    ''' <summary>
    ''' Une ligne reçue : écrite dans FichierPassage, puis lue comme un état (ETAT;...) ou un
    ''' passage (8 nombres). Toute autre ligne n'est que journalisée.
    ''' </summary>
    Private Sub TraiterLigne(ByVal MaConnexion As ConnexionChronometre, ByVal Ligne As String)
        Dim HeureReception As Date = Date.Now
        Dim Champs() As String
        Dim Valeurs() As Integer

        Ligne = Ligne.Trim
        If Ligne = "" Then Exit Sub

        Champs = Ligne.Split(New Char() {";"c, ","c})

        If String.Equals(Champs(0).Trim, "ETAT", StringComparison.OrdinalIgnoreCase) Then
            Valeurs = LireNombres(Champs, 1)
            If Valeurs Is Nothing OrElse Valeurs.Length < 4 Then
                EcrireFichierPassage(MaConnexion.Index, "<", Ligne)
                TraceApp.Ecrire(TraceLevel.Warning, "Chronomètre " & (MaConnexion.Index + 1).ToString & " : état illisible : " & Ligne)
                Exit Sub
            End If
            ' Une réponse d'état n'est écrite dans le fichier que si le code d'erreur change.
            If Valeurs(1) <> MaConnexion.Etat.Erreur Then EcrireFichierPassage(MaConnexion.Index, "<", Ligne)
            With MaConnexion.Etat
                .Connecte = True
                .Erreur = Valeurs(1)
                .Bruit = VersOctet(Valeurs(2))
                .Temps = Valeurs(3)
                .HeurePC = HeureReception
            End With
            SignalerEtat(MaConnexion)
            Exit Sub
        End If

        EcrireFichierPassage(MaConnexion.Index, "<", Ligne)
        Dim MonPassage As PassageChronometre = LirePassage(Ligne, MaConnexion.Index, HeureReception)
        If MonPassage Is Nothing Then
            TraceApp.Ecrire(TraceLevel.Warning, "Chronomètre " & (MaConnexion.Index + 1).ToString & " : ligne illisible : " & Ligne)
            Exit Sub
        End If
        MaConnexion.Etat.NbPassages += 1

        SyncLock _SyncReception
            If _ActiverReception Then
                RaiseEvent PassageRecu(MonPassage)
            Else
                If _PassagesEnAttente.Count >= NB_PASSAGES_ATTENTE_MAX Then _PassagesEnAttente.RemoveAt(0)
                _PassagesEnAttente.Add(MonPassage)
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Un passage d'une ligne au format des chronomètres (8 nombres) ; Nothing pour une autre
    ''' ligne. IndexDefaut est le chronomètre de la liaison (ou de la carte) qui a donné la ligne.
    ''' </summary>
    Public Shared Function LirePassage(ByVal Ligne As String, ByVal IndexDefaut As Byte, ByVal HeureReception As Date) As PassageChronometre
        Dim Valeurs() As Integer = LireNombres(Ligne.Trim.Split(New Char() {";"c, ","c}), 0)
        If Valeurs Is Nothing OrElse Valeurs.Length < 8 Then Return Nothing

        Dim MonPassage As New PassageChronometre
        With MonPassage
            ' L'index de la ligne est gardé s'il désigne un chronomètre, sinon c'est celui de la liaison.
            If Valeurs(0) >= 0 AndAlso Valeurs(0) < Chronometres.NB_CHRONOMETRES Then
                .IndexChronometre = CByte(Valeurs(0))
            Else
                .IndexChronometre = IndexDefaut
            End If
            .Canal = VersOctet(Valeurs(1))
            .TR = Valeurs(2)
            .Temps = Valeurs(3)
            .Niveau = VersOctet(Valeurs(4))
            ' Réception 0 (passage manuel) et 255 (passage logiciel) sont réservées à Elite.
            .Reception = CByte(Math.Min(254, Math.Max(1, Valeurs(5))))
            .Accus = VersOctet(Valeurs(6))
            .Bruit = VersOctet(Valeurs(7))
            .HeurePC = HeureReception
        End With
        Return MonPassage
    End Function

    ''' <summary>
    ''' Lit les champs à partir de Debut comme des entiers ; Nothing si l'un d'eux n'en est pas un.
    ''' </summary>
    Private Shared Function LireNombres(ByVal Champs() As String, ByVal Debut As Integer) As Integer()
        Dim Valeurs As New List(Of Integer)
        Dim Valeur As Integer

        For i As Integer = Debut To Champs.Length - 1
            If Not Integer.TryParse(Champs(i).Trim, NumberStyles.Integer, CultureInfo.InvariantCulture, Valeur) Then Return Nothing
            Valeurs.Add(Valeur)
        Next
        Return Valeurs.ToArray
    End Function

    Private Shared Function VersOctet(ByVal Valeur As Integer) As Byte
        Return CByte(Math.Min(255, Math.Max(0, Valeur)))
    End Function

    ''' <summary>
    ''' Déclenche EtatRecu avec une copie de l'état de la liaison.
    ''' </summary>
    Private Sub SignalerEtat(ByVal MaConnexion As ConnexionChronometre)
        Dim MonEtat As New EtatChronometre
        With MaConnexion.Etat
            MonEtat.IndexChronometre = MaConnexion.Index
            MonEtat.Connecte = .Connecte
            MonEtat.Erreur = .Erreur
            MonEtat.Bruit = .Bruit
            MonEtat.Temps = .Temps
            MonEtat.NbPassages = .NbPassages
            MonEtat.HeurePC = .HeurePC
        End With
        RaiseEvent EtatRecu(MonEtat)
    End Sub

    ''' <summary>
    ''' Ajoute une ligne au fichier des données brutes (si FichierPassage est renseigné).
    ''' </summary>
    Private Sub EcrireFichierPassage(ByVal IndexChronometre As Byte, ByVal Sens As String, ByVal Texte As String)
        SyncLock _SyncFichier
            If _FichierPassage = "" Then Exit Sub
            Try
                IO.File.AppendAllText(_FichierPassage, Date.Now.ToString("HH:mm:ss.fff") & vbTab & (IndexChronometre + 1).ToString & vbTab & Sens & vbTab & Texte & vbCrLf, Encoding.ASCII)
            Catch ex As Exception
                TraceApp.Ecrire(ex)
            End Try
        End SyncLock
    End Sub

#End Region

End Class
