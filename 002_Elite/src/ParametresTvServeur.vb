Imports System.Net
Imports System.Text
Imports System.Threading
Imports Syvivex.MyTrace

''' <summary>
''' Serveur TCP des affichages TV, du tracking et du broadcast. Les programmes d'affichage se
''' connectent au port ParametresTv.PortLocal (14000 par défaut) ; le serveur leur envoie, selon les
''' paramètres TV du dossier de la course (ParametresTvDossier : canaux, types de classement,
''' colonnes) et les paramètres Broadcast, le classement, les messages, les drapeaux, les passages
''' et les positions des véhicules pour le tracking.
''' </summary>
''' <remarks>
''' Trames (format propre à Elite) : chaque trame est un texte UTF-8 entre STX (02) et ETX (03),
''' les champs sont séparés par TAB (09). Aucune valeur ne contient TAB, STX, ETX, CR ou LF (ils
''' sont remplacés par un espace). Booléens : 0/1. Temps : texte formaté comme dans les grilles.
'''
''' Serveur vers client, initialisation complète (EnvoyerDonnees(InitialisationComplet), et à
''' chaque nouveau client) :
'''   INIT      TAB type (0 MT, 1 MT3, 2 NT, 3 Distance) TAB langue TAB nom de la course TAB nombre de canaux
'''   OPTIONS   TAB messages actifs TAB nombre de messages TAB durée d'un message (s) TAB alignement
'''             des messages (TvTypeClassement.EnumAlignementMessage) TAB couleurs des catégories
'''   TEXTE     TAB HAUT|BAS TAB texte                      (panneaux haut et bas activés)
'''   STYLE     TAB id de l'élément (0..30) TAB Police;Taille;Style;PremierPlan;ArrierePlan
'''   IMAGE     TAB index TAB fichier TAB durée (s) TAB largeur maxi   (images perso renseignées)
'''   CIRCUIT   TAB chemin du fichier circuit du tracking
'''   CANAL     TAB canal (0..9) TAB actif TAB lignes par page TAB deux colonnes TAB passages
'''             TAB meilleurs secteurs TAB page début TAB page fin TAB tempo page 1 (s)
'''             TAB tempo autres pages (s) TAB résultat calculé TAB tracking TAB largeur circuit
'''             TAB zoom TAB page messages TAB largeur messages
'''   puis l'historique : HISTORIQUE TAB texte (les derniers messages), PASSAGE (derniers passages),
'''   DRAPEAU (état de chaque secteur), TRACKING (dernière position de chaque véhicule), puis les
'''   trames d'une mise à jour.
''' Mise à jour (EnvoyerDonnees(RafraichirDonnees)) :
'''   COURSE    TAB statut TAB drapeau (Constantes.Drapeaux) TAB temps de course (ms)
'''             TAB temps écoulé TAB tours ou temps restant TAB meilleur tour TAB heure du jour
'''             TAB décompte (s, vide sans décompte)
'''   SECTEURS  TAB meilleur secteur 1 ... TAB meilleur secteur 10   (si un canal les affiche)
'''   PASSAGE   TAB drapeaux (PassageGrille.EnumFlag, somme) TAB numéro TAB nom TAB temps du tour
'''             TAB nombre de tours                           (nouveaux passages)
'''   CLASSEMENT TAB canal TAB nombre de lignes TAB titre     (pour chaque canal actif, suivi de)
'''   COLONNE   TAB canal TAB index TAB champ TAB intitulé TAB largeur TAB alignement (0 gauche,
'''             1 centre, 2 droite) TAB image   (les champs "Passage>X" décrivent la liste des passages)
'''   LIGNE     TAB canal TAB rang (0..) TAB cellule ... (une par colonne hors "Passage>") ;
'''             cellule = drapeau (DonneeGrille.EnumFlag) ":" texte
'''   FIN       TAB canal
''' Trames isolées :
'''   MESSAGE   TAB style TAB durée (s) TAB alignement TAB texte          (AjouterMessage)
'''   DRAPEAU   TAB drapeau (Constantes.Drapeaux) TAB secteur (0 course, 1..10, 254 zone lente)
'''   TRACKING  TAB numéro TAB nom TAB catégorie TAB chronomètre TAB canal TAB secteur (-1 aucun,
'''             0 ligne, 1..10) TAB temps cumulé (ms) TAB tours TAB position TAB travelling
''' Broadcast (selon Broadcast : ActiverClassement, ActiverPassage, ActiverPassageInstantanee,
''' ActiverPassageModifie, PositionMax) :
'''   BCOURSE   TAB nom TAB type de classement de la course TAB statut TAB drapeau TAB temps écoulé
'''             TAB tours de course TAB meilleur tour
'''   BENTETE   TAB C (classement) ou P (passage) TAB colonne ... ; colonne =
'''             champ;intitulé;largeur;police;taille;style;couleur  (modèle de colonnes Broadcast)
'''   BRESULTAT TAB position TAB valeur ...       (colonnes du modèle C)
'''   BPASSAGE  TAB valeur ...                    (colonnes du modèle P)
'''   BPASSAGEMODIFIE TAB numéro TAB tour TAB temps cumulé TAB temps du tour
'''             TAB temps cumulé secteur 1..10 (10 champs) TAB temps secteur 1..10 (10 champs)
'''
''' Client vers serveur : CANAL TAB n (0..9) ne garde pour ce client que les trames du canal n
''' (-1 : tous les canaux, valeur de départ) et lui renvoie l'initialisation complète.
'''
''' Les évènements du serveur TCP arrivent sur ses threads : les trames qu'ils envoient sont
''' construites d'avance sur le thread appelant, et ChangementNombreClients est renvoyé sur le
''' contexte de synchronisation du thread qui a créé l'objet (le thread de l'interface).
''' </remarks>
Public Class ParametresTvServeur

#Region "Enumérations et constantes"

    Public Enum EnumTypeTrame
        RafraichirDonnees
        InitialisationComplet
    End Enum

    Private Const STX As Char = Chr(2)
    Private Const ETX As Char = Chr(3)
    Private Const SEPARATEUR As Char = Chr(9)
    Private Const TOUS_LES_CANAUX As Integer = -1
    Private Const NOMBRE_MESSAGES_MAX As Integer = 100
    Private Const NOMBRE_PASSAGES_MAX As Integer = 50
    Private Const SECTEUR_ZONE_LENTE As Integer = 254

#End Region

#Region "Variables"

    Private WithEvents _MonServeurTcp As Global.MyConnections.ServeurTcp
    Private _MesParametresTv As ParametresTv
    Private _MonBroadcast As Broadcast
    Private _MonObjetLock As New Object
    Private _Contexte As SynchronizationContext

    ' Course affichée sur les TV
    Private _MesConcurrents As Concurrents
    Private _MaCourse As Course
    Private _MonDossier As Dossier
    Private _MonTypeClassement As TvTypeClassement
    Private _IndexTypeClassement As Integer

    ' Course envoyée en broadcast
    Private _MesConcurrentsBroadcast As Concurrents
    Private _MaCourseBroadcast As Course
    Private _MonDossierBroadcast As Dossier
    Private _ModeleClassementBroadcast As DataGridViewConcurrent.PoliceTexte()
    Private _ModelePassageBroadcast As DataGridViewConcurrent.PoliceTexte()
    Private _LignesBroadcast As New Dictionary(Of Guid, String)

    ' Trames construites d'avance pour les clients qui se connectent
    Private _TramesConfiguration As New List(Of String)
    Private _TramesCanaux(TvTypeClassement.NOMBRE_CANAUX_CLASSEMENT - 1) As String
    Private _TramesClassement(TvTypeClassement.NOMBRE_CANAUX_CLASSEMENT - 1) As List(Of String)
    Private _TramesCourse As New List(Of String)
    Private _TramesPassagesNouveaux As New List(Of String)
    Private _TramesPassages As New List(Of String)
    Private _TramesVehicules As New Dictionary(Of Guid, String)
    Private _DrapeauxSecteurs As New SortedDictionary(Of Integer, Byte)

    Private _MesMessages As New List(Of String)
    Private _AffichageBloque As Boolean
    Private _CanalClients As New Dictionary(Of IPEndPoint, Integer)
    Private _MesIntitules As New Dictionary(Of String, IntituleChamps)

    ' Résultat calculé (fusion ou championnat) relu quand son fichier change
    Private _FichierResultatCalcule As String = ""
    Private _DateResultatCalcule As Date
    Private _ResultatCalcule As Concurrents

#End Region

#Region "Evènements"

    ''' <summary>
    ''' Raised when a display client connects or disconnects, with the number of connected clients
    ''' (for FormMain.tsslClientsConnectesValeur).
    ''' </summary>
    Public Event ChangementNombreClients(ByVal NombreClients As Integer)

#End Region

#Region "Propriétés"

    ''' <summary>
    ''' Broadcast settings in use (flags and column templates); FormChronometrage reads
    ''' ActiverPassageModifie from it.
    ''' </summary>
    Public Property MonBroadcast As Broadcast
        Get
            Return _MonBroadcast
        End Get
        Set(ByVal value As Broadcast)
            _MonBroadcast = If(value, New Broadcast)
        End Set
    End Property

    ''' <summary>
    ''' TV display locked (tsbTVBloquerAffichage): the displays keep the screen they show, EnvoyerDonnees
    ''' sends nothing (messages, flags and tracking still go out). Unlocked, the displays get the
    ''' complete initialisation, with the passings that came meanwhile.
    ''' </summary>
    Public Property AffichageBloque As Boolean
        Get
            Return _AffichageBloque
        End Get
        Set(ByVal value As Boolean)
            Dim Debloque As Boolean = _AffichageBloque AndAlso Not value
            _AffichageBloque = value
            If Debloque Then EnvoyerDonnees(EnumTypeTrame.InitialisationComplet)
        End Set
    End Property

    ''' <summary>
    ''' File where each message is also written, with its time (the messages history of the timed
    ''' race); "" for none.
    ''' </summary>
    Public Property FichierMessages As String = ""

    ''' <summary>
    ''' Messages added since the server was created, oldest first (never Nothing).
    ''' </summary>
    Public ReadOnly Property Messages As String()
        Get
            SyncLock _MonObjetLock
                Return _MesMessages.ToArray
            End SyncLock
        End Get
    End Property

#End Region

#Region "Constructeur et connexion"

    Public Sub New(ByVal MesParametresTv As ParametresTv, ByVal MonBroadcast As Broadcast)
        _MesParametresTv = If(MesParametresTv, New ParametresTv)
        Me.MonBroadcast = MonBroadcast
        _Contexte = SynchronizationContext.Current
        For Canal As Integer = 0 To _TramesClassement.Length - 1
            _TramesClassement(Canal) = New List(Of String)
        Next
    End Sub

    ''' <summary>
    ''' Starts listening on ParametresTv.PortLocal, on every local address. Returns False when the
    ''' port cannot be opened (already used, invalid).
    ''' </summary>
    Public Function OuvrirConnexion() As Boolean
        FermerConnexion()

        ' Le serveur de MyConnections ouvre le port sur son propre thread, où une erreur ne peut
        ' être rattrapée : le port est donc essayé ici d'abord.
        Try
            Dim MonEssai As New Sockets.TcpListener(IPAddress.Any, _MesParametresTv.PortLocal)
            MonEssai.Start()
            MonEssai.Stop()
        Catch ex As Exception
            TraceApp.Ecrire(ex)
            Return False
        End Try

        _MonServeurTcp = New Global.MyConnections.ServeurTcp()
        _MonServeurTcp.MonEncoding = Encoding.UTF8
        _MonServeurTcp.EcouterConnexions(_MesParametresTv.PortLocal)
        Return True
    End Function

    ''' <summary>
    ''' Stops listening and closes every client connection.
    ''' </summary>
    Public Sub FermerConnexion()
        If _MonServeurTcp IsNot Nothing Then
            _MonServeurTcp.FermerConnexion()
            _MonServeurTcp = Nothing
            SyncLock _MonObjetLock
                _CanalClients.Clear()
            End SyncLock
            SignalerNombreClients(0)
        End If
    End Sub

#End Region

#Region "Course affichée"

    ''' <summary>
    ''' Sets the race shown on the TV displays: its competitors, its settings and the TV settings of
    ''' its folder for its ranking type. The ranking is rebuilt; nothing is sent until EnvoyerDonnees.
    ''' </summary>
    Public Sub InitialiserConcurrentsCourse(ByVal MesConcurrents As Concurrents, ByVal MaCourse As Course, ByVal MonDossier As Dossier)
        SyncLock _MonObjetLock
            _MesConcurrents = MesConcurrents
            _MaCourse = MaCourse
            _MonDossier = MonDossier
            _TramesPassages.Clear()
            _TramesPassagesNouveaux.Clear()
            _TramesVehicules.Clear()
            _FichierResultatCalcule = ""
            _ResultatCalcule = Nothing

            ' Etat des drapeaux repris de la course
            _DrapeauxSecteurs.Clear()
            If MaCourse IsNot Nothing Then
                _DrapeauxSecteurs(0) = MaCourse.DrapeauCourse
                For Secteur As Integer = 0 To MaCourse.DrapeauSecteur.Length - 1
                    If MaCourse.DrapeauSecteur(Secteur) <> Constantes.Drapeaux.Vert Then _DrapeauxSecteurs(Secteur + 1) = MaCourse.DrapeauSecteur(Secteur)
                Next
            End If

            ChoisirTypeClassement()
            ConstruireConfiguration()
            ConstruireClassements(False)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Rebuilds, from the competitors of the displayed race, the ranking of every active channel,
    ''' the race information and the passings of the competitors that have just crossed
    ''' (NouveauPassage). EnvoyerDonnees sends them.
    ''' </summary>
    Public Sub MajClassement()
        SyncLock _MonObjetLock
            ConstruireClassements(True)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Sends to every client either a refresh (race information, new passings, rankings, without
    ''' restarting the page scrolling) or the complete initialisation (layout of the channels,
    ''' styles, history, then the refresh).
    ''' </summary>
    Public Sub EnvoyerDonnees(ByVal TypeTrame As EnumTypeTrame)
        Dim Trames As List(Of String)
        If _AffichageBloque Then Exit Sub
        SyncLock _MonObjetLock
            If TypeTrame = EnumTypeTrame.InitialisationComplet Then
                ' Les paramètres TV du dossier ont pu être modifiés depuis l'initialisation
                ChoisirTypeClassement()
                ConstruireConfiguration()
                ConstruireClassements(False)
                _TramesPassages.AddRange(_TramesPassagesNouveaux)
                _TramesPassagesNouveaux.Clear()
                LimiterListe(_TramesPassages, NOMBRE_PASSAGES_MAX)
                Trames = TramesInitialisation()
            Else
                Trames = New List(Of String)
                Trames.AddRange(_TramesCourse)
                Trames.AddRange(_TramesPassagesNouveaux)
                _TramesPassages.AddRange(_TramesPassagesNouveaux)
                _TramesPassagesNouveaux.Clear()
                LimiterListe(_TramesPassages, NOMBRE_PASSAGES_MAX)
                For Canal As Integer = 0 To _TramesClassement.Length - 1
                    Trames.AddRange(_TramesClassement(Canal))
                Next
            End If
        End SyncLock
        EnvoyerTrames(Trames, Nothing)
    End Sub

    ''' <summary>
    ''' Adds a message (oldest first in Messages) and sends it to the displays when the TV settings
    ''' of the race show messages. Style is passed on as given ("NORMAL").
    ''' </summary>
    Public Sub AjouterMessage(ByVal Texte As String, ByVal Style As String)
        Dim Trame As String = Nothing
        SyncLock _MonObjetLock
            _MesMessages.Add(Texte)
            If FichierMessages <> "" Then
                Try
                    IO.File.AppendAllText(FichierMessages, Date.Now.ToString("HH:mm:ss") & vbTab & Texte & Environment.NewLine, System.Text.Encoding.UTF8)
                Catch ex As Exception
                    Syvivex.MyTrace.TraceApp.Ecrire(ex)
                End Try
            End If
            LimiterListe(_MesMessages, NOMBRE_MESSAGES_MAX)
            If _MonTypeClassement IsNot Nothing AndAlso (_MonTypeClassement.ActiverMessages OrElse ListeCanauxActifs().Exists(Function(c) c.ActiverMessagesPage)) Then
                Trame = CreerTrame("MESSAGE", Style, _MonTypeClassement.DureeMessage, _MonTypeClassement.AlignementMessage, Texte)
            End If
        End SyncLock
        If Trame IsNot Nothing Then EnvoyerTrames(New List(Of String) From {Trame}, Nothing)
    End Sub

    ''' <summary>
    ''' Sends the flag of a sector: Secteur 0 is the whole race (a green one also turns every sector
    ''' green), 1 to 10 a sector, 254 the slow zone. The flag code is that of Constantes.Drapeaux.
    ''' </summary>
    Public Sub DrapeauSecteur(ByVal CodeDrapeau As Byte, ByVal Secteur As Integer)
        Dim Trame As String
        SyncLock _MonObjetLock
            If Secteur = 0 Then
                _DrapeauxSecteurs.Remove(SECTEUR_ZONE_LENTE)
                If CodeDrapeau = Constantes.Drapeaux.Vert Then _DrapeauxSecteurs.Clear()
            End If
            _DrapeauxSecteurs(Secteur) = CodeDrapeau
            Trame = CreerTrame("DRAPEAU", CodeDrapeau, Secteur)
        End SyncLock
        EnvoyerTrames(New List(Of String) From {Trame}, Nothing)
    End Sub

    ''' <summary>
    ''' Sends to the tracking displays the last passing of a competitor (its timing channel and
    ''' sector), with Travelling set for the vehicle the camera follows. With broadcast of passings
    ''' set to instantaneous, the passing also goes out on the broadcast at once.
    ''' </summary>
    Public Sub AjouterVehiculeTracking(ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal VehiculeTravelling As Boolean)
        Dim Trames As New List(Of String)
        SyncLock _MonObjetLock
            Try
                Dim Secteur As Integer = -1
                Dim MesCanaux As CanauxChronometrage = ObtenirCanauxChronometrage(_MaCourse, _MonDossier)
                If MesCanaux IsNot Nothing Then
                    Dim MonCanal As New CanalChronometrage(MonConcurrent.IndexChronometre, MonConcurrent.Canal)
                    If MesCanaux.EstCanalStandard(MonCanal, MonConcurrent.Piste) Then
                        Secteur = 0
                    ElseIf MesCanaux.ObtenirNumSecteur(MonCanal) <> -1 Then
                        Secteur = MesCanaux.ObtenirNumSecteur(MonCanal) + 1
                    End If
                End If
                Dim Trame As String = CreerTrame("TRACKING", MonConcurrent.Numero, MonConcurrent.Nom, MonConcurrent.Categorie, MonConcurrent.IndexChronometre, MonConcurrent.Canal, Secteur,
                                             MonConcurrent.TpsCumulePassage, MonConcurrent.NbTour, MonConcurrent.Position, VehiculeTravelling)
                _TramesVehicules(MonConcurrent.Id) = Trame
                Trames.Add(Trame)

                If MonBroadcast.ActiverPassage AndAlso MonBroadcast.ActiverPassageInstantanee AndAlso _ModelePassageBroadcast IsNot Nothing Then
                    Trames.Add(TrameBroadcastPassage(MonConcurrent))
                End If
            Catch ex As Exception
                TraceApp.Ecrire(ex)
            End Try
        End SyncLock
        EnvoyerTrames(Trames, Nothing)
    End Sub

#End Region

#Region "Broadcast"

    ''' <summary>
    ''' Sets the race sent on the broadcast and reads the column templates of its ranking type and
    ''' of the passings (Broadcast.Modeles*ParDefaut).
    ''' </summary>
    Public Sub InitialiserConcurrentsBroadcast(ByVal MesConcurrents As Concurrents, ByVal MonDossier As Dossier, ByVal MaCourse As Course)
        SyncLock _MonObjetLock
            Try
                If MesConcurrents IsNot _MesConcurrentsBroadcast Then _LignesBroadcast.Clear()
                _MesConcurrentsBroadcast = MesConcurrents
                _MonDossierBroadcast = MonDossier
                _MaCourseBroadcast = MaCourse

                Dim Repertoire As String, Modele As String
                Select Case If(MaCourse Is Nothing, ParametresTvDossier.EnumTypeClassement.MT, ParametresTvDossier.ObtenirIndexType(MaCourse))
                    Case ParametresTvDossier.EnumTypeClassement.MT3
                        Repertoire = Constantes.REPERTOIRE_MODELE_BROADCASTING_MT3 : Modele = MonBroadcast.ModelesBroadcastingMT3ParDefaut
                    Case ParametresTvDossier.EnumTypeClassement.NT
                        Repertoire = Constantes.REPERTOIRE_MODELE_BROADCASTING_NT : Modele = MonBroadcast.ModelesBroadcastingNTParDefaut
                    Case ParametresTvDossier.EnumTypeClassement.Distance
                        Repertoire = Constantes.REPERTOIRE_MODELE_BROADCASTING_DISTANCE : Modele = MonBroadcast.ModelesBroadcastingDistanceParDefaut
                    Case Else
                        Repertoire = Constantes.REPERTOIRE_MODELE_BROADCASTING_MT : Modele = MonBroadcast.ModelesBroadcastingMTParDefaut
                End Select
                _ModeleClassementBroadcast = Broadcast.LireModeleColonneBroadcasting(Repertoire & "\" & Modele & ".xml")
                _ModelePassageBroadcast = Broadcast.LireModeleColonneBroadcasting(Constantes.REPERTOIRE_MODELE_BROADCASTING_PASSAGES & "\" & MonBroadcast.ModelesBroadcastingPassageParDefaut & ".xml")
            Catch ex As Exception
                TraceApp.Ecrire(ex)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Sends the information of the broadcast race (name, status, flag, elapsed time, laps, best
    ''' lap) when any broadcast is active.
    ''' </summary>
    Public Sub GenererDonneesBroadcastCourse()
        Dim Trame As String = Nothing
        SyncLock _MonObjetLock
            Try
                If BroadcastActif() AndAlso _MaCourseBroadcast IsNot Nothing AndAlso _MesConcurrentsBroadcast IsNot Nothing Then
                    Dim Intitules As IntituleChamps = ObtenirIntitules("")
                    With _MaCourseBroadcast
                        Trame = CreerTrame("BCOURSE", .NomCourse, .TypeClassement, .StatutCourse, .DrapeauCourse,
                                       FormaterTemps(.TempsCourse, ConversionHeure.PrecisionTemps.Seconde), .ToursCourse,
                                       _MesConcurrentsBroadcast.RetourneMeilleurTourConcurrent(Intitules, _MaCourseBroadcast, _MonDossierBroadcast))
                    End With
                End If
            Catch ex As Exception
                TraceApp.Ecrire(ex)
            End Try
        End SyncLock
        If Trame IsNot Nothing Then EnvoyerTrames(New List(Of String) From {Trame}, Nothing)
    End Sub

    ''' <summary>
    ''' Sends the broadcast ranking (with ActiverClassement) down to PositionMaxi (-1: the
    ''' PositionMax of the settings): every line with Complet, otherwise only the lines that changed
    ''' since the last sending. With ActiverPassage (and not instantaneous), the passings of the
    ''' competitors that have just crossed follow.
    ''' </summary>
    Public Sub GenererDonneesBroadcastResultat(ByVal Complet As Boolean, ByVal PositionMaxi As Integer)
        Dim Trames As New List(Of String)
        SyncLock _MonObjetLock
            Try
                If _MesConcurrentsBroadcast Is Nothing Then Exit Try
                Dim Intitules As IntituleChamps = ObtenirIntitules("")

                If MonBroadcast.ActiverClassement AndAlso _ModeleClassementBroadcast IsNot Nothing Then
                    If PositionMaxi < 0 Then PositionMaxi = MonBroadcast.PositionMax
                    If Complet OrElse _LignesBroadcast.Count = 0 Then
                        _LignesBroadcast.Clear()
                        Trames.Add(TrameEnteteBroadcast("C", _ModeleClassementBroadcast, Intitules))
                    End If
                    For Each MonConcurrent As DataSetElite.ConcurentsRow In _MesConcurrentsBroadcast.dtConcurrents.Select("StatutMasquer=False AND Position>0 AND Position<=" & PositionMaxi, "Position")
                        Dim Valeurs As New List(Of Object) From {MonConcurrent.Position}
                        For Each MaColonne As DataGridViewConcurrent.PoliceTexte In _ModeleClassementBroadcast
                            Valeurs.Add(ValeurChamps(Intitules, MonConcurrent, MaColonne.NomColonne, PrecisionBroadcast))
                        Next
                        Dim Trame As String = CreerTrame("BRESULTAT", Valeurs.ToArray)
                        Dim Precedente As String = Nothing
                        If Not _LignesBroadcast.TryGetValue(MonConcurrent.Id, Precedente) OrElse Precedente <> Trame Then
                            _LignesBroadcast(MonConcurrent.Id) = Trame
                            Trames.Add(Trame)
                        End If
                    Next
                End If

                If MonBroadcast.ActiverPassage AndAlso Not MonBroadcast.ActiverPassageInstantanee AndAlso _ModelePassageBroadcast IsNot Nothing Then
                    For Each MonConcurrent As DataSetElite.ConcurentsRow In _MesConcurrentsBroadcast.dtConcurrents.Select("NouveauPassage=True AND StatutMasquer=False", "TpsCumulePassage")
                        Trames.Add(TrameBroadcastPassage(MonConcurrent))
                    Next
                End If
            Catch ex As Exception
                TraceApp.Ecrire(ex)
            End Try
        End SyncLock
        EnvoyerTrames(Trames, Nothing)
    End Sub

    ''' <summary>
    ''' Sends the passings changed by hand (time edited, validated, deleted) with ActiverPassageModifie.
    ''' </summary>
    Public Sub GenererDonneesBroadcastPassagesModifies(ByVal MesPassages As List(Of BroadcastPassage))
        Dim Trames As New List(Of String)
        If MesPassages Is Nothing OrElse Not MonBroadcast.ActiverPassageModifie Then Exit Sub
        For Each MonPassage As BroadcastPassage In MesPassages
            Dim Valeurs As New List(Of Object) From {MonPassage.Numero, MonPassage.Tour, FormaterTemps(MonPassage.TpsCumule, PrecisionBroadcast), FormaterTemps(MonPassage.TpsTour, PrecisionBroadcast)}
            For Each Temps As Integer In MonPassage.TpsCumuleSecteur
                Valeurs.Add(FormaterTemps(Temps, PrecisionBroadcast))
            Next
            For Each Temps As Integer In MonPassage.TpsSecteur
                Valeurs.Add(FormaterTemps(Temps, PrecisionBroadcast))
            Next
            Trames.Add(CreerTrame("BPASSAGEMODIFIE", Valeurs.ToArray))
        Next
        EnvoyerTrames(Trames, Nothing)
    End Sub

    Private Function BroadcastActif() As Boolean
        Return MonBroadcast.ActiverClassement OrElse MonBroadcast.ActiverPassage OrElse MonBroadcast.ActiverPassageModifie
    End Function

    Private ReadOnly Property PrecisionBroadcast As ConversionHeure.PrecisionTemps
        Get
            If _MaCourseBroadcast Is Nothing Then Return ConversionHeure.PrecisionTemps.Millieme
            Return _MaCourseBroadcast.PrecisionTemps
        End Get
    End Property

    Private Function TrameEnteteBroadcast(ByVal Type As String, ByVal Modele As DataGridViewConcurrent.PoliceTexte(), ByVal Intitules As IntituleChamps) As String
        Dim Valeurs As New List(Of Object) From {Type}
        For Each MaColonne As DataGridViewConcurrent.PoliceTexte In Modele
            Valeurs.Add(String.Join(";", {MaColonne.NomColonne, Intitules(MaColonne.NomColonne), MaColonne.Largeur.ToString, MaColonne.NomFont,
                                          MaColonne.TailleFont.ToString(Globalization.CultureInfo.InvariantCulture), CInt(MaColonne.StyleFont).ToString, MaColonne.CouleurFont}))
        Next
        Return CreerTrame("BENTETE", Valeurs.ToArray)
    End Function

    Private Function TrameBroadcastPassage(ByVal MonConcurrent As DataSetElite.ConcurentsRow) As String
        Dim Intitules As IntituleChamps = ObtenirIntitules("")
        Dim Valeurs As New List(Of Object)
        For Each MaColonne As DataGridViewConcurrent.PoliceTexte In _ModelePassageBroadcast
            Valeurs.Add(ValeurChamps(Intitules, MonConcurrent, MaColonne.NomColonne, PrecisionBroadcast))
        Next
        Return CreerTrame("BPASSAGE", Valeurs.ToArray)
    End Function

#End Region

#Region "Construction des trames TV"

    ' Classements des canaux actifs et informations de la course ; avec NouveauxPassages, les
    ' passages des concurrents qui viennent de passer sont ajoutés à la prochaine mise à jour
    Private Sub ConstruireClassements(ByVal NouveauxPassages As Boolean)
        Try
            For Canal As Integer = 0 To _TramesClassement.Length - 1
                _TramesClassement(Canal).Clear()
            Next
            _TramesCourse.Clear()
            If _MesConcurrents Is Nothing OrElse _MaCourse Is Nothing OrElse _MonTypeClassement Is Nothing Then Exit Sub

            Dim Intitules As IntituleChamps = ObtenirIntitules(_MonTypeClassement.Langue)
            Dim MeilleurTourCourse As Integer = ObtenirMeilleurTour(_MesConcurrents)
            Dim Categories As String() = _MesConcurrents.GetChampsDistinct("Categorie", "Numero NOT LIKE 'SC*'")

            _TramesCourse.Add(TrameCourse(Intitules))
            If ListeCanauxActifs().Exists(Function(c) c.AfficherMeilleursSecteurs) Then _TramesCourse.Add(TrameSecteurs())

            ' Passages des concurrents qui viennent de passer, dans l'ordre des passages
            If NouveauxPassages Then
                For Each MonConcurrent As DataSetElite.ConcurentsRow In _MesConcurrents.dtConcurrents.Select("NouveauPassage=True", "TpsCumulePassage")
                    If Not MonConcurrent.NonIdentifier AndAlso (Not MonConcurrent.StatutMasquer OrElse MonConcurrent.Numero.StartsWith("SC")) Then
                        _TramesPassagesNouveaux.Add(TramePassage(Intitules, MonConcurrent, MeilleurTourCourse))
                    End If
                Next
            End If

            For Canal As Integer = 0 To Math.Min(_MonTypeClassement.MesCanauxClassement.Length, _TramesClassement.Length) - 1
                Dim MonCanal As CanalClassement = _MonTypeClassement.MesCanauxClassement(Canal)
                If MonCanal IsNot Nothing AndAlso MonCanal.Activer Then
                    ConstruireClassementCanal(Canal, MonCanal, Intitules, MeilleurTourCourse, Categories)
                End If
            Next
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub

    ' Type de classement TV (MT, MT3, NT, Distance) de la course, dans les paramètres TV de son dossier
    Private Sub ChoisirTypeClassement()
        _MonTypeClassement = Nothing
        If _MaCourse Is Nothing OrElse _MonDossier Is Nothing OrElse _MonDossier.MesParametresTvDossier Is Nothing Then Exit Sub
        _IndexTypeClassement = ParametresTvDossier.ObtenirIndexType(_MaCourse)
        If _IndexTypeClassement < _MonDossier.MesParametresTvDossier.MesTypesClassement.Length Then
            _MonTypeClassement = _MonDossier.MesParametresTvDossier.MesTypesClassement(_IndexTypeClassement)
        End If
    End Sub

    Private Function ListeCanauxActifs() As List(Of CanalClassement)
        Dim Liste As New List(Of CanalClassement)
        If _MonTypeClassement IsNot Nothing Then
            For Each MonCanal As CanalClassement In _MonTypeClassement.MesCanauxClassement
                If MonCanal IsNot Nothing AndAlso MonCanal.Activer Then Liste.Add(MonCanal)
            Next
        End If
        Return Liste
    End Function

    ' Trames de présentation : options, textes, styles, images, circuit et disposition des canaux
    Private Sub ConstruireConfiguration()
        _TramesConfiguration.Clear()
        For Canal As Integer = 0 To _TramesCanaux.Length - 1
            _TramesCanaux(Canal) = Nothing
        Next
        If _MonTypeClassement Is Nothing Then Exit Sub

        With _MonTypeClassement
            _TramesConfiguration.Add(CreerTrame("INIT", _IndexTypeClassement, LangueTv(.Langue), _MaCourse.NomCourse, .MesCanauxClassement.Length))
            _TramesConfiguration.Add(CreerTrame("OPTIONS", .ActiverMessages, .NombreMessages, .DureeMessage, .AlignementMessage, .AfficherCouleursCategorie))
            If .ActiverTextePanneauHaut Then _TramesConfiguration.Add(CreerTrame("TEXTE", "HAUT", .TextePanneauHaut))
            If .ActiverTextePanneauBas Then _TramesConfiguration.Add(CreerTrame("TEXTE", "BAS", .TextePanneauBas))
            If .MesElementsGrille IsNot Nothing Then
                For Id As Integer = 0 To .MesElementsGrille.ListeElementsGrille.Count - 1
                    _TramesConfiguration.Add(CreerTrame("STYLE", Id, .MesElementsGrille.ListeElementsGrille(Id).ToString))
                Next
            End If
            For Index As Integer = 0 To .ImagesPerso.Length - 1
                If .ImagesPerso(Index) IsNot Nothing AndAlso .ImagesPerso(Index).Fichier <> "" Then
                    _TramesConfiguration.Add(CreerTrame("IMAGE", Index, .ImagesPerso(Index).Fichier, .ImagesPerso(Index).DureeAffichage, .ImagesPerso(Index).LargeurMax))
                End If
            Next
            If _MesParametresTv.FichierCircuit <> "" Then
                _TramesConfiguration.Add(CreerTrame("CIRCUIT", _MesParametresTv.RepertoireCircuit & "\" & _MesParametresTv.FichierCircuit))
            End If
            For Canal As Integer = 0 To Math.Min(.MesCanauxClassement.Length, _TramesCanaux.Length) - 1
                Dim MonCanal As CanalClassement = .MesCanauxClassement(Canal)
                If MonCanal IsNot Nothing Then
                    _TramesCanaux(Canal) = CreerTrame("CANAL", Canal, MonCanal.Activer, MonCanal.NombreLignes, MonCanal.AfficherClassementDeuxColonnes, MonCanal.AfficherPassages,
                                                 MonCanal.AfficherMeilleursSecteurs, MonCanal.PageDebut, MonCanal.PageFin, MonCanal.TempoPage1, MonCanal.TempoPageAutre,
                                                 MonCanal.AfficherResultatCalcule, MonCanal.ActiverTracking, MonCanal.LargeurCircuit, MonCanal.Zoom,
                                                 MonCanal.ActiverMessagesPage, MonCanal.LargeurMessagesPage)
                End If
            Next
        End With
    End Sub

    ' Initialisation complète : présentation, historique puis mise à jour
    Private Function TramesInitialisation() As List(Of String)
        Dim Trames As New List(Of String)
        If _MonTypeClassement Is Nothing Then Return Trames
        Trames.AddRange(_TramesConfiguration)
        For Each Trame As String In _TramesCanaux
            If Trame IsNot Nothing Then Trames.Add(Trame)
        Next
        Dim Premier As Integer = Math.Max(0, _MesMessages.Count - _MonTypeClassement.NombreMessages)
        For Index As Integer = Premier To _MesMessages.Count - 1
            Trames.Add(CreerTrame("HISTORIQUE", _MesMessages(Index)))
        Next
        Trames.AddRange(_TramesPassages)
        For Each MonDrapeau As KeyValuePair(Of Integer, Byte) In _DrapeauxSecteurs
            Trames.Add(CreerTrame("DRAPEAU", MonDrapeau.Value, MonDrapeau.Key))
        Next
        Trames.AddRange(_TramesVehicules.Values)
        Trames.AddRange(_TramesCourse)
        For Canal As Integer = 0 To _TramesClassement.Length - 1
            Trames.AddRange(_TramesClassement(Canal))
        Next
        If MonBroadcast.ActiverClassement AndAlso _ModeleClassementBroadcast IsNot Nothing AndAlso _LignesBroadcast.Count > 0 Then
            Trames.Add(TrameEnteteBroadcast("C", _ModeleClassementBroadcast, ObtenirIntitules("")))
            Trames.AddRange(_LignesBroadcast.Values)
        End If
        Return Trames
    End Function

    Private Function TrameCourse(ByVal Intitules As IntituleChamps) As String
        Dim Restant As String = ""
        Dim Decompte As String = ""
        With _MaCourse
            Select Case .ArriveeAuto
                Case Constantes.ArriveeAuto.NbTour
                    Restant = Math.Max(0, .ArriveeTours - .ToursCourse).ToString
                Case Constantes.ArriveeAuto.Temps, Constantes.ArriveeAuto.TempsEtTours
                    Restant = FormaterTemps(Math.Max(0, .ArriveeTemps - .TempsCourse), ConversionHeure.PrecisionTemps.Seconde)
            End Select
            If .DecompteCourse IsNot Nothing AndAlso .DecompteCourse.ActiverDecomptePerso AndAlso .TempsDecomptePerso > 0 Then Decompte = (.TempsDecomptePerso \ 1000).ToString
            Return CreerTrame("COURSE", .StatutCourse, .DrapeauCourse, .TempsCourse, FormaterTemps(.TempsCourse, ConversionHeure.PrecisionTemps.Seconde), Restant,
                          _MesConcurrents.RetourneMeilleurTourConcurrent(Intitules, _MaCourse, _MonDossier), Date.Now.ToString("HH:mm:ss"), Decompte)
        End With
    End Function

    Private Function TrameSecteurs() As String
        Dim Valeurs As New List(Of Object)
        For Each Temps As Integer In _MaCourse.MeilleurInter
            Valeurs.Add(FormaterTemps(Temps, _MaCourse.PrecisionTemps))
        Next
        Return CreerTrame("SECTEURS", Valeurs.ToArray)
    End Function

    Private Function TramePassage(ByVal Intitules As IntituleChamps, ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal MeilleurTourCourse As Integer) As String
        Dim Flag As PassageGrille.EnumFlag = 0
        With MonConcurrent
            If .DrapeauDamier Then
                Flag = Flag Or PassageGrille.EnumFlag.DrapeauDamier
            Else
                Select Case _MaCourse.DrapeauCourse
                    Case Constantes.Drapeaux.Vert
                        Flag = Flag Or PassageGrille.EnumFlag.DrapeauVert
                    Case Constantes.Drapeaux.Rouge
                        Flag = Flag Or PassageGrille.EnumFlag.DrapeauRouge
                    Case Constantes.Drapeaux.Damier
                        Flag = Flag Or PassageGrille.EnumFlag.DrapeauDamier
                    Case Else
                        Flag = Flag Or PassageGrille.EnumFlag.DrapeauJaune
                End Select
            End If
            If .Position = 1 Then Flag = Flag Or PassageGrille.EnumFlag.PassageTeteCourse
            If .TpsTour > 0 AndAlso .TpsTour <> Constantes.TEMPS_MAX Then
                If .TpsTour = MeilleurTourCourse Then
                    Flag = Flag Or PassageGrille.EnumFlag.MeilleurTourAbsolu
                ElseIf .TpsTour = .MeilleurTour Then
                    Flag = Flag Or PassageGrille.EnumFlag.MeilleurTourPersonnel
                End If
            End If
            If (.FlagDivers And Constantes.FlagDivers.EntreeStand) <> 0 Then Flag = Flag Or PassageGrille.EnumFlag.EntreeStand
            If (.FlagDivers And Constantes.FlagDivers.SortieStand) <> 0 Then Flag = Flag Or PassageGrille.EnumFlag.SortieStand
            If (.FlagDivers And Constantes.FlagDivers.PassageJoker) <> 0 Then Flag = Flag Or PassageGrille.EnumFlag.BoucleJoker
            If .Numero.StartsWith("SC") Then Flag = Flag Or PassageGrille.EnumFlag.PassageSafetyCar

            Return CreerTrame("PASSAGE", CInt(Flag), .Numero, .Nom, ValeurChamps(Intitules, MonConcurrent, "TpsTour", _MaCourse.PrecisionTemps), ValeurChamps(Intitules, MonConcurrent, "NbTour", _MaCourse.PrecisionTemps))
        End With
    End Function

    ' Bloc CLASSEMENT, COLONNE..., LIGNE..., FIN d'un canal
    Private Sub ConstruireClassementCanal(ByVal Canal As Integer, ByVal MonCanal As CanalClassement, ByVal Intitules As IntituleChamps, ByVal MeilleurTourCourse As Integer, ByVal Categories As String())
        Dim MesColonnes As List(Of ColonnesClassement) = MonCanal.Colonnes
        Dim MesLignes As DataSetElite.ConcurentsRow()
        Dim Titre As String = _MaCourse.NomCourse
        Dim Precision As ConversionHeure.PrecisionTemps = If(MonCanal.AfficherTempsSeconde, ConversionHeure.PrecisionTemps.Seconde, _MaCourse.PrecisionTemps)
        Dim Trames As List(Of String) = _TramesClassement(Canal)

        Dim MonResultat As Concurrents = Nothing
        Dim TypeResultat As Integer = -1
        If MonCanal.AfficherResultatCalcule AndAlso _MonTypeClassement.ResultatCalcule <> "" Then
            _MonTypeClassement.ObtenirInformationsResultatCalcule(Titre, TypeResultat)
            If TypeResultat <> -1 Then MonResultat = LireResultatCalcule()
        End If

        If MonResultat IsNot Nothing Then
            MesColonnes = _MonTypeClassement.LireColonnesResultatCalcule(TypeResultat)
            MesLignes = CType(MonResultat.dtConcurrents.Select("StatutMasquer=False" & FiltreCategorie(MonCanal), "Position"), DataSetElite.ConcurentsRow())
        Else
            Titre = _MaCourse.NomCourse
            Dim Filtre As String = "StatutMasquer=False" & FiltreCategorie(MonCanal)
            If _MonTypeClassement.MasquerConcurrentSansPassage Then Filtre &= " AND TpsCumule<>" & Constantes.TEMPS_MAX
            If MonCanal.AfficherPassageTour Then Filtre &= " AND TotalNbTour=" & MonCanal.PassageTour
            MesLignes = CType(_MesConcurrents.dtConcurrents.Select(Filtre, "Position"), DataSetElite.ConcurentsRow())
        End If

        ' Lignes que montrent les pages du canal
        Dim LignesParPage As Integer = Math.Max(1, MonCanal.NombreLignes) * If(MonCanal.AfficherClassementDeuxColonnes, 2, 1)
        Dim NombreLignes As Integer = Math.Min(MesLignes.Length, LignesParPage * Math.Max(1, MonCanal.PageFin))

        Trames.Add(CreerTrame("CLASSEMENT", Canal, NombreLignes, Titre))
        For Index As Integer = 0 To MesColonnes.Count - 1
            With MesColonnes(Index)
                Dim Champ As String = If(.Nom.StartsWith("Passage>"), .Nom.Substring(8), .Nom)
                Trames.Add(CreerTrame("COLONNE", Canal, Index, .Nom, If(Intitules.ChampsExiste(Champ), Intitules(Champ), Champ), .Largeur, CInt(.Alignement), .ModeImage))
            End With
        Next
        For Rang As Integer = 0 To NombreLignes - 1
            Dim MonConcurrent As DataSetElite.ConcurentsRow = MesLignes(Rang)
            Dim Valeurs As New List(Of Object) From {Canal, Rang}
            Dim FlagCategorie As DonneeGrille.EnumFlag = DonneeGrille.EnumFlag.Aucun
            If _MonTypeClassement.AfficherCouleursCategorie Then
                Dim IndexCategorie As Integer = Array.IndexOf(Categories, MonConcurrent.Categorie)
                If IndexCategorie >= 0 AndAlso IndexCategorie < 9 Then FlagCategorie = CType(IndexCategorie + 1, DonneeGrille.EnumFlag)
            End If
            For Each MaColonne As ColonnesClassement In MesColonnes
                If MaColonne.Nom.StartsWith("Passage>") Then Continue For
                Valeurs.Add(Cellule(Intitules, MonConcurrent, MaColonne, Precision, MeilleurTourCourse, FlagCategorie, MonResultat Is Nothing))
            Next
            Trames.Add(CreerTrame("LIGNE", Valeurs.ToArray))
        Next
        Trames.Add(CreerTrame("FIN", Canal))
    End Sub

    ' Cellule "drapeau:texte" d'une ligne de classement
    Private Function Cellule(ByVal Intitules As IntituleChamps, ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal MaColonne As ColonnesClassement,
                             ByVal Precision As ConversionHeure.PrecisionTemps, ByVal MeilleurTourCourse As Integer, ByVal FlagCategorie As DonneeGrille.EnumFlag,
                             ByVal ClassementCourse As Boolean) As String
        Dim Flag As DonneeGrille.EnumFlag = FlagCategorie
        Dim Texte As String
        With MonConcurrent
            If MaColonne.ModeImage OrElse MaColonne.Nom = "Image" Then
                Texte = CodeImage(MonConcurrent)
                If (.FlagDivers And Constantes.FlagDivers.EntreeStand) <> 0 Then
                    Flag = DonneeGrille.EnumFlag.EntreeStand
                ElseIf (.FlagDivers And Constantes.FlagDivers.SortieStand) <> 0 Then
                    Flag = DonneeGrille.EnumFlag.SortieStand
                ElseIf (.FlagDivers And Constantes.FlagDivers.PassageJoker) <> 0 Then
                    Flag = DonneeGrille.EnumFlag.BoucleJoker
                End If
            Else
                Texte = ValeurChamps(Intitules, MonConcurrent, MaColonne.Nom, Precision)
                If ClassementCourse Then
                    Select Case MaColonne.Nom
                        Case "TpsTour"
                            If .TpsTour > 0 AndAlso .TpsTour <> Constantes.TEMPS_MAX Then
                                If .TpsTour = MeilleurTourCourse Then
                                    Flag = DonneeGrille.EnumFlag.MeilleurTourAbsolu
                                ElseIf .TpsTour = .MeilleurTour Then
                                    Flag = DonneeGrille.EnumFlag.MeilleurTourPersonnel
                                End If
                            End If
                        Case "MeilleurTour"
                            If .MeilleurTour <> Constantes.TEMPS_MAX AndAlso .MeilleurTour = MeilleurTourCourse Then Flag = DonneeGrille.EnumFlag.MeilleurTourAbsolu
                    End Select
                End If
            End If
        End With
        Return CInt(Flag).ToString & ":" & Texte
    End Function

    ' Nom de l'icône du dernier évènement du concurrent, dans l'ordre des icônes des grilles
    Private Shared Function CodeImage(ByVal MonConcurrent As DataSetElite.ConcurentsRow) As String
        With MonConcurrent
            If .DrapeauDamier Then Return "Damier"
            If (.FlagDivers And Constantes.FlagDivers.EntreeStand) <> 0 Then Return "EntreeStand"
            If (.FlagDivers And Constantes.FlagDivers.SortieStand) <> 0 Then Return "SortieStand"
            If (.FlagDivers And Constantes.FlagDivers.PositionPlus) <> 0 Then Return "PositionPlus"
            If (.FlagDivers And Constantes.FlagDivers.PositionMoins) <> 0 Then Return "PositionMoins"
            If (.FlagDivers And Constantes.FlagDivers.PassagePiste) <> 0 Then Return "PassagePiste"
            If .Statut <> Constantes.StatutConcurrent.Normal Then Return "Statut"
        End With
        Return ""
    End Function

    Private Shared Function FiltreCategorie(ByVal MonCanal As CanalClassement) As String
        If MonCanal.ActiverFiltreCategorie AndAlso MonCanal.FiltreCategorie <> "" Then
            Return " AND Categorie='" & MonCanal.FiltreCategorie.Replace("'", "''") & "'"
        End If
        Return ""
    End Function

    ' Concurrents du résultat calculé (fusion ou championnat), relus quand le fichier change
    Private Function LireResultatCalcule() As Concurrents
        Dim Repertoire As String = If(_MonTypeClassement.ResultatCalculeFusion, Constantes.REPERTOIRE_DATA, Constantes.REPERTOIRE_CHAMPIONNAT)
        Dim Fichier As String = Fichiers.ObtenirFichierConcurrent(Repertoire & "\" & _MonTypeClassement.ResultatCalcule)
        If Not IO.File.Exists(Fichier) Then Return Nothing
        Dim DateFichier As Date = IO.File.GetLastWriteTime(Fichier)
        If _ResultatCalcule Is Nothing OrElse Fichier <> _FichierResultatCalcule OrElse DateFichier <> _DateResultatCalcule Then
            _ResultatCalcule = New Concurrents(Fichier)
            _FichierResultatCalcule = Fichier
            _DateResultatCalcule = DateFichier
        End If
        Return _ResultatCalcule
    End Function

    Private Shared Function ObtenirMeilleurTour(ByVal MesConcurrents As Concurrents) As Integer
        Dim Minimum As Object = MesConcurrents.dtConcurrents.Compute("Min(MeilleurTour)", "StatutMasquer=False AND MeilleurTour>0")
        If Minimum Is DBNull.Value OrElse Minimum Is Nothing Then Return Constantes.TEMPS_MAX
        Return CInt(Minimum)
    End Function

    Private Shared Function ObtenirCanauxChronometrage(ByVal MaCourse As Course, ByVal MonDossier As Dossier) As CanauxChronometrage
        If MaCourse Is Nothing Then Return Nothing
        If MaCourse.UtiliserCanauxChronometrageDossier AndAlso MonDossier IsNot Nothing Then Return MonDossier.MesCanauxChronometrage
        Return MaCourse.MesCanauxChronometrage
    End Function

#End Region

#Region "Outils"

    Private Function LangueTv(ByVal Langue As String) As String
        If Langue <> "" Then Return Langue
        Return _MesParametresTv.Langue
    End Function

    ' Intitulés des champs dans la langue des TV (celle du type de classement, sinon celle des paramètres TV)
    Private Function ObtenirIntitules(ByVal Langue As String) As IntituleChamps
        Langue = LangueTv(Langue)
        If Not _MesIntitules.ContainsKey(Langue) Then _MesIntitules(Langue) = New IntituleChamps(Langue)
        Return _MesIntitules(Langue)
    End Function

    Private Shared Function ValeurChamps(ByVal Intitules As IntituleChamps, ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal NomChamps As String, ByVal Precision As ConversionHeure.PrecisionTemps) As String
        Dim Valeur As Object = Concurrents.GetChampsConcurrents(Intitules, MonConcurrent, NomChamps, CInt(Precision), True, False, True)
        If Valeur Is Nothing Then Return ""
        Return Valeur.ToString
    End Function

    Private Shared Function FormaterTemps(ByVal Temps As Integer, ByVal Precision As ConversionHeure.PrecisionTemps) As String
        If Temps <= 0 OrElse Temps = Constantes.TEMPS_MAX Then Return ""
        Return ConversionHeure.FromMillseconde(Temps, ConversionHeure.AfficherFormat.SansLesZeros, Precision)
    End Function

    ' Trame "TYPE TAB valeur TAB ..." (sans STX/ETX) ; les booléens valent 0/1
    Private Shared Function CreerTrame(ByVal Type As String, ByVal ParamArray Valeurs() As Object) As String
        Dim MaTrame As New StringBuilder(Type)
        For Each Valeur As Object In Valeurs
            MaTrame.Append(SEPARATEUR)
            If TypeOf Valeur Is Boolean Then
                MaTrame.Append(If(CBool(Valeur), "1", "0"))
            ElseIf Valeur IsNot Nothing Then
                MaTrame.Append(Nettoyer(Convert.ToString(Valeur, Globalization.CultureInfo.InvariantCulture)))
            End If
        Next
        Return MaTrame.ToString
    End Function

    Private Shared Function Nettoyer(ByVal Texte As String) As String
        Return Texte.Replace(SEPARATEUR, " "c).Replace(STX, " "c).Replace(ETX, " "c).Replace(vbCr, " ").Replace(vbLf, " ")
    End Function

    Private Shared Sub LimiterListe(ByVal Liste As List(Of String), ByVal Maximum As Integer)
        If Liste.Count > Maximum Then Liste.RemoveRange(0, Liste.Count - Maximum)
    End Sub

    ' Canal d'une trame (second champ des trames propres à un canal), -1 sinon
    Private Shared Function CanalTrame(ByVal Trame As String) As Integer
        Dim Champs As String() = Trame.Split(SEPARATEUR)
        Select Case Champs(0)
            Case "CANAL", "CLASSEMENT", "COLONNE", "LIGNE", "FIN"
                Dim Canal As Integer
                If Champs.Length > 1 AndAlso Integer.TryParse(Champs(1), Canal) Then Return Canal
        End Select
        Return TOUS_LES_CANAUX
    End Function

#End Region

#Region "Envoi et clients"

    ' Envoie les trames (entre STX et ETX) aux clients donnés, ou à tous ; chaque client ne reçoit
    ' que les trames du canal qu'il a demandé
    Private Sub EnvoyerTrames(ByVal Trames As List(Of String), ByVal Clients As IPEndPoint())
        Dim MonServeur As Global.MyConnections.ServeurTcp = _MonServeurTcp
        If MonServeur Is Nothing OrElse Trames.Count = 0 Then Exit Sub
        If Clients Is Nothing Then Clients = MonServeur.ObtenirListeClients()

        For Each MonClient As IPEndPoint In Clients
            Dim CanalClient As Integer = TOUS_LES_CANAUX
            SyncLock _MonObjetLock
                If Not _CanalClients.TryGetValue(MonClient, CanalClient) Then CanalClient = TOUS_LES_CANAUX
            End SyncLock
            Dim Donnees As New StringBuilder
            For Each Trame As String In Trames
                If CanalClient = TOUS_LES_CANAUX OrElse CanalTrame(Trame) = TOUS_LES_CANAUX OrElse CanalTrame(Trame) = CanalClient Then
                    Donnees.Append(STX).Append(Trame).Append(ETX)
                End If
            Next
            If Donnees.Length > 0 Then MonServeur.EnvoyerDonnees(Donnees.ToString, MonClient)
        Next
    End Sub

    ' Un client s'est connecté ou déconnecté : les nouveaux reçoivent l'initialisation complète
    Private Sub _MonServeurTcp_ChangementListeClients(ByVal sender As Object) Handles _MonServeurTcp.ChangementListeClients
        Dim MonServeur As Global.MyConnections.ServeurTcp = _MonServeurTcp
        If MonServeur Is Nothing Then Exit Sub
        Dim MesClients As IPEndPoint() = MonServeur.ObtenirListeClients()
        Dim NouveauxClients As New List(Of IPEndPoint)
        Dim Trames As List(Of String)

        SyncLock _MonObjetLock
            For Each MonClient As IPEndPoint In _CanalClients.Keys.ToArray
                If Array.IndexOf(MesClients, MonClient) = -1 Then _CanalClients.Remove(MonClient)
            Next
            For Each MonClient As IPEndPoint In MesClients
                If Not _CanalClients.ContainsKey(MonClient) Then
                    _CanalClients.Add(MonClient, TOUS_LES_CANAUX)
                    NouveauxClients.Add(MonClient)
                End If
            Next
            Trames = TramesInitialisation()
        End SyncLock

        If NouveauxClients.Count > 0 Then EnvoyerTrames(Trames, NouveauxClients.ToArray)
        SignalerNombreClients(MesClients.Length)
    End Sub

    ' Demandes des clients : "CANAL TAB n"
    Private Sub _MonServeurTcp_DonneesRecues(ByVal sender As Object, ByVal AdressesClients As IPEndPoint()) Handles _MonServeurTcp.DonneesRecues
        Dim MonServeur As Global.MyConnections.ServeurTcp = _MonServeurTcp
        If MonServeur Is Nothing Then Exit Sub

        For Each MonClient As IPEndPoint In AdressesClients
            Dim Buffer As String = MonServeur.ObtenirBufferClient(MonClient)
            Dim FinTrame As Integer = Buffer.LastIndexOf(ETX)
            If FinTrame = -1 Then Continue For
            MonServeur.SupprimerBufferClient(MonClient, 0, FinTrame + 1)

            For Each Morceau As String In Buffer.Substring(0, FinTrame).Split(ETX)
                Dim DebutTrame As Integer = Morceau.LastIndexOf(STX)
                If DebutTrame = -1 Then Continue For
                Dim Champs As String() = Morceau.Substring(DebutTrame + 1).Split(SEPARATEUR)
                Dim Canal As Integer
                If Champs(0) = "CANAL" AndAlso Champs.Length > 1 AndAlso Integer.TryParse(Champs(1), Canal) Then
                    Dim Trames As List(Of String)
                    SyncLock _MonObjetLock
                        _CanalClients(MonClient) = If(Canal < 0, TOUS_LES_CANAUX, Canal)
                        Trames = TramesInitialisation()
                    End SyncLock
                    EnvoyerTrames(Trames, {MonClient})
                End If
            Next
        Next
    End Sub

    ' Nombre de clients renvoyé sur le thread qui a créé le serveur
    Private Sub SignalerNombreClients(ByVal NombreClients As Integer)
        If _Contexte IsNot Nothing Then
            _Contexte.Post(Sub(Etat As Object) RaiseEvent ChangementNombreClients(NombreClients), Nothing)
        Else
            RaiseEvent ChangementNombreClients(NombreClients)
        End If
    End Sub

#End Region

End Class
