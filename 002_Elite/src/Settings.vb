Imports System.IO
Imports System.Globalization

''' <summary>
''' Operator preferences stored in Setting.xml next to the executable. The constructor holds the
''' defaults used when no file is read.
''' </summary>
<Serializable()> _
Public Class Settings
    'Repertoire des donnees
    Public RepertoireDonnees As String

    'Repertoire des modeles de page
    Public RepertoireModeles As String

    'Repertoire des messages
    Public RepertoireMessages As String

    'Permet de cocher le mode tournant sur les messages
    Public MessagesModeEsclave As Boolean

    'Dernier evenement selectionee
    Public DernierEvt(3) As String
    Public CourseEnCours As String

    'Langue
    Public Langue As String

    'Dimension et position des fenetres
    Public MesPanneaux As Panneaux
    Public MesChronometres As Chronometres
    Public MesParametresTV As ParametresTv

    'Taille du spliter menu gauche
    Public TailleSpliterMenuGauche As Integer
    Public TailleSpliterChrono As Integer

    'reduire le menu de gauche lorsque chrono demarre
    Public MenuGaucheReduitEnChrono As Boolean

    'Tri de la database
    Public TriDatabase As String
    Public FiltreDatabase As String
    Public TriDatabaseClick As String
    Public TriGestionClick As String
    Public TriIdentifierTRClick As String
    Public TriHoraireDepart As String
    Public TriDistance As String

    'options d'impression
    Public AfficherPenaliteImpression As Boolean
    Public NePasAfficherTranspondeur0 As Boolean

    'fenetre a cocher par defaut
    Public CocherEnregistrerChangementDossier As Boolean
    Public CocherEnregistrerChangementDatabase As Boolean

    'Saisie semi-automatique
    Public ActiverSaisieSemiAutomatique As Boolean

    'Modele d'impression par default
    Public ModeleImpressionDefaut As ModeleImpression

    'Modele de la grille depart par defaut
    Public ModeleGrilleDepartDefaut As GrilleDepart

    'Config des passages
    Public ChampInfo As DataGridViewConcurrent.PoliceTexte
    Public ChampInfoAlignement As Integer
    Public ImprimerPassageDrapeau As Boolean
    Public ImprimerPageParConcurrent As Boolean
    Public ImprimerPassagesConcurrentMemePage As Boolean
    Public TrierConcurrentOrdrePosition As Boolean
    Public ImprimerPassagesApresDamier As Boolean

    'Moyenne sur X meilleur tours
    Public MoyenneXMeilleursTours As Integer

    'NiveauBas Reception AccuBas BruitHaut BruitTresHaut
    Public NiveauBas As Integer
    Public ReceptionBas As Integer
    Public AccusBas As Integer
    Public BruitHaut As Integer
    Public BruitTresHaut As Integer

    'Activer / Desactiver fichier texte
    Public ActiverFichierTexte As Boolean

    'Chemin du fichier
    Public CheminFichierTexte As String

    'Precision de l'affichage de la database
    Public CHPrecisionAffichage As Integer
    Public CHAfficherPenaliteTpsCumuleSeconde As Boolean
    Public CHAfficherPenaliteMeilleurTourSeconde As Boolean
    Public CHAfficherCopierConcurrentSansPassage As Boolean
    Public AfficherPassageIntermediaire As Boolean
    Public NbColonnesPassages As Integer
    Public ModeTableau As Boolean
    Public PassageNbTour As DataGridViewConcurrent.PoliceTexte
    Public PassageTpsTour As DataGridViewConcurrent.PoliceTexte

    'Nombre de colonnes pour l'ecran d'historique
    Public NbColonnesHistorique As Integer

    'Repertoire reseaux
    Public PathReseau As String

    'Config LiveInternet
    Public ModeleLiveInternet As LiveInternet
    Public ModeleLiveInternetEnduro As LiveInternet

    'Config FTP
    Public ServeurFTP As FTP.ConnexionFTP
    Public ServeurEnduroFTP As FTP.ConnexionFTP

    'Verifier les mises a jour
    Public VerifierMAJ As Boolean

    'Config Oled Messenger
    Public ActiverOledMessenger As Boolean
    Public AdresseIpOledMessenger As String
    Public PortOledMessenger As Integer

    'Config Lynx
    Public ActiverLynxModuleImage As Boolean
    Public LynxPortModuleImage As Integer
    Public LynxAdresseModuleImage As String
    Public LynxRepertoireImage As String
    Public LynxLargeurImage As Integer

    Public ActiverLynxModuleTableau As Boolean
    Public LynxPortModuleTableau As Integer
    Public LynxAdresseModuleTableau As String


    'Configuration Broadcast
    Public BroadCast As Broadcast

    'Lancer la fenetre passage manuel si passage cellule detecte
    Public AfficherFenetrePassageManuelSiCellule As Boolean

    'Lancer la fenetre concurrent si non identifier
    Public AfficherFenetreConcurrentSiNonIdentifier As Boolean

    'Delta passage (temps) pour eviter les doublons
    Public DeltaPassageCellule As Integer
    Public UtiliserTempsCelluleTousLesCanaux As Boolean
    Public UtiliserTempsCelluleCanauxVitesse As Boolean

    'Export XML
    Public ExportXML As String

    'Type d'export XML
    Public TypeExportXML As Integer

    'Repertoire export XML Live
    Public RepertoireExportXML As String

    'Hote pour synchronisation heure
    Public HoteSynchronisationHorloge As String

    'Autosoriser le tracking sur Drapeau Vert (IR)
    Public AutoriserTrackingDrapeauVert As Boolean

    'Delais du compteur de temps tournant (en seconde)
    Public TempoTempsTournant As Integer

    'Conserver le chrono du tour passe
    Public ActiverPourcentageMeilleurTempsDrapeauJaune As Boolean
    Public PourcentageMeilleurTempsDrapeauJaune As Single
    Public MasquerAutomatiquementConcurrentNonIdentifie As Boolean

    'Afficher ou pas le temps statut D N O... quand la ligne est afficher dans l'historique
    Public MasquerTempsConcurrentStatut As Boolean

    'Memoriser la taille et la position de la fenetre systeme chronometrage
    Public FenetreSystemeChronometrageTaille As Size
    Public FenetreSystemeChronometrageCoordonnees As Point

    'Afficher les penalites dans l'ecrant liste de manche
    Public AfficherPointsPenaliteDansManche As Boolean

    'Autoriser les arrivees automatique si transpondeurs non connu
    Public AutoriserArriveeAutomatiqueTranspondeurInconnu As Boolean

    'Gerer le changement d'etat des chronometres
    Public ActiverEtatChronometres As Boolean

    'Message et canal reception defaut
    Public DemarrerCourseReceptionCanal As Integer

    ''' <summary>
    ''' The three folder defaults come from the shared globals as they are at construction time, and
    ''' LireConfig may later overwrite those globals.
    ''' </summary>
    Public Sub New()
        'nouveau settings
        Me.RepertoireDonnees = REPERTOIRE_DATA
        Me.RepertoireModeles = REPERTOIRE_CONFIG
        Me.RepertoireMessages = REPERTOIRE_MESSAGES
        Me.MessagesModeEsclave = False
        ' DernierEvt is declared with upper bound 3, so it holds four entries, 0 to 3.
        For i As Integer = 0 To 3
            Me.DernierEvt(i) = ""
        Next
        Me.CourseEnCours = ""
        'Langue US par defaut
        Me.Langue = "en"
        'Objet Panneaux
        Me.MesPanneaux = New Panneaux
        Me.MesChronometres = New Chronometres
        Me.MesParametresTV = New ParametresTv

        Me.TailleSpliterMenuGauche = 20
        Me.TailleSpliterChrono = 40
        Me.MenuGaucheReduitEnChrono = True

        'Tri database
        Me.TriDatabase = ""
        Me.FiltreDatabase = ""

        'Tri database au click sur les colonnes
        Me.TriDatabaseClick = "Numero"
        Me.TriGestionClick = "Numero"
        Me.TriIdentifierTRClick = "Numero"
        Me.TriHoraireDepart = "Position"
        Me.TriDistance = "Position"

        'Options d'impressions
        Me.AfficherPenaliteImpression = True
        Me.NePasAfficherTranspondeur0 = False

        'fenetre a cocher par defaut
        Me.CocherEnregistrerChangementDossier = True
        Me.CocherEnregistrerChangementDatabase = False

        'saisie semi-auto
        Me.ActiverSaisieSemiAutomatique = True

        'Precision de l'affichage de la database
        Me.CHPrecisionAffichage = 0
        Me.CHAfficherPenaliteTpsCumuleSeconde = True
        Me.CHAfficherPenaliteMeilleurTourSeconde = False
        Me.CHAfficherCopierConcurrentSansPassage = False

        'Modele d'impression par defaut
        Me.ModeleImpressionDefaut = New ModeleImpression

        Me.ModeleGrilleDepartDefaut = New GrilleDepart

        'options de la page
        Me.ChampInfo.NomFont = "Microsoft Sans Serif"
        Me.ChampInfo.TailleFont = 7
        Me.ChampInfo.StyleFont = Drawing.FontStyle.Regular
        Me.ChampInfo.Largeur = 70
        Me.ChampInfo.CouleurFont = "Black"
        Me.ChampInfoAlignement = 0

        'Impression nouvelle page si meme voiture... par default non coche
        Me.ImprimerPassageDrapeau = False
        Me.ImprimerPageParConcurrent = False
        Me.ImprimerPassagesConcurrentMemePage = False

        Me.TrierConcurrentOrdrePosition = False

        Me.ImprimerPassagesApresDamier = False

        'config par default Moyenne sur 1 tour

        Me.MoyenneXMeilleursTours = 1

        'Config par defaut du niveau de la batterie(ne pas corriger)
        Me.NiveauBas = 20
        Me.ReceptionBas = 2
        Me.AccusBas = 25
        Me.BruitHaut = 25
        Me.BruitTresHaut = 30

        'Activer le fichier texte
        Me.ActiverFichierTexte = False

        Me.CheminFichierTexte = ""

        Me.AfficherPassageIntermediaire = True

        '-- Config LiveInternet
        Me.ModeleLiveInternet = New LiveInternet
        Me.ModeleLiveInternetEnduro = New LiveInternet

        'parametre serveur ftp
        Me.ServeurFTP.Hote = ""
        Me.ServeurFTP.Port = 21
        Me.ServeurFTP.UtiliserModePassif = True
        Me.ServeurFTP.Utilisateur = ""
        Me.ServeurFTP.MotDePasse = ""
        Me.ServeurFTP.RepertoireDestination = "/"
        Me.ServeurFTP.TimeOut = 15

        'parametre serveur ftp serveur enduro FTP
        Me.ServeurEnduroFTP.Hote = ""
        Me.ServeurEnduroFTP.Port = 21
        Me.ServeurEnduroFTP.UtiliserModePassif = True
        Me.ServeurEnduroFTP.Utilisateur = ""
        Me.ServeurEnduroFTP.MotDePasse = ""
        Me.ServeurEnduroFTP.RepertoireDestination = "/"
        Me.ServeurEnduroFTP.TimeOut = 15

        'Nb de colonnes sur l'ecran des passages
        Me.NbColonnesPassages = 1
        Me.ModeTableau = False

        'Police d'ecriture
        Me.PassageNbTour = New DataGridViewConcurrent.PoliceTexte
        Me.PassageNbTour.NomColonne = "NbTour"
        Me.PassageNbTour.Largeur = 50
        Me.PassageNbTour.NomFont = "Microsoft Sans Serif"
        Me.PassageNbTour.CouleurFont = "Black"
        Me.PassageNbTour.TailleFont = 9
        Me.PassageNbTour.StyleFont = FontStyle.Regular

        Me.PassageTpsTour = New DataGridViewConcurrent.PoliceTexte
        Me.PassageTpsTour.NomColonne = "TpsTour"
        Me.PassageTpsTour.Largeur = 50
        Me.PassageTpsTour.NomFont = "Microsoft Sans Serif"
        Me.PassageTpsTour.CouleurFont = "Black"
        Me.PassageTpsTour.TailleFont = 9
        Me.PassageTpsTour.StyleFont = FontStyle.Regular

        'Nb de colonnes sur l'ecran des passages
        Me.NbColonnesHistorique = 1
        'Chemin reseau
        Me.PathReseau = ""

        'Verifier si une nouvelle version est disponible
        Me.VerifierMAJ = False

        'Config oled messenger
        Me.ActiverOledMessenger = False
        Me.AdresseIpOledMessenger = "192.168.0.100"
        Me.PortOledMessenger = 10000

        'Configuration Broadcast
        Me.BroadCast = New Broadcast

        'Lancer si cellule
        Me.AfficherFenetrePassageManuelSiCellule = False

        'Lancer la fenetre concurrent si non identifier
        Me.AfficherFenetreConcurrentSiNonIdentifier = True

        'Delta passage (temps) pour eviter les doublons
        Me.DeltaPassageCellule = -1

        'Utiliser les temps cellule pour tous les canaux et pas seulement vitesse
        Me.UtiliserTempsCelluleTousLesCanaux = False
        Me.UtiliserTempsCelluleCanauxVitesse = False

        Me.ExportXML = "C:\"

        'Modele export XML live
        Me.RepertoireExportXML = ""

        'Modele export XML live
        Me.TypeExportXML = 0

        'Hote synchro
        Me.HoteSynchronisationHorloge = ""

        Me.AutoriserTrackingDrapeauVert = False

        'Activer lynx
        Me.ActiverLynxModuleImage = False
        Me.LynxPortModuleImage = 13000
        Me.LynxAdresseModuleImage = "192.168.0.100"
        Me.LynxRepertoireImage = ""
        Me.LynxLargeurImage = 400

        Me.ActiverLynxModuleTableau = False
        Me.LynxPortModuleTableau = 13001
        Me.LynxAdresseModuleTableau = "192.168.0.100"

        Me.TempoTempsTournant = 10

        'Ne pas conserver le chrono du tour passe
        Me.ActiverPourcentageMeilleurTempsDrapeauJaune = False
        Me.PourcentageMeilleurTempsDrapeauJaune = 5

        Me.MasquerAutomatiquementConcurrentNonIdentifie = False

        Me.MasquerTempsConcurrentStatut = False

        Me.DemarrerCourseReceptionCanal = -1

        ' A 0x0 size at 0,0 until a window size and position are stored.
        Me.FenetreSystemeChronometrageTaille = Size.Empty
        Me.FenetreSystemeChronometrageCoordonnees = Point.Empty

        Me.AfficherPointsPenaliteDansManche = False

        Me.AutoriserArriveeAutomatiqueTranspondeurInconnu = True
        Me.ActiverEtatChronometres = True
    End Sub

    ''' <summary>
    ''' Uses the same path as LireConfig, so both must change together.
    ''' </summary>
    Public Sub EcrireConfig()
        'Emplacement de la ou est le .exe pour Setting.xml
        XmlSerialiser.Ecrire(My.Application.Info.DirectoryPath + "\" + "Setting.xml", Me)
    End Sub

    ''' <summary>
    ''' Order matters here. First the file is read, or defaults and a language are built. Then the
    ''' print model is initialised. Last, each folder is checked, which updates either the global or
    ''' the stored value.
    ''' </summary>
    Public Shared Function LireConfig() As Settings
        LireConfig = CType(XmlSerialiser.Lire(My.Application.Info.DirectoryPath + "\" + "Setting.xml", GetType(Settings)), Settings)

        ' Nothing means no settings were read, so defaults apply and the language is chosen from
        ' the installed UI culture.
        If LireConfig Is Nothing Then
            LireConfig = New Settings
            Dim LangueConfig As String = CultureInfo.InstalledUICulture.TwoLetterISOLanguageName
            'Si Langue pas dispo en version US
            If Array.IndexOf(Settings.ObtenirLangues, LangueConfig) = -1 Then
                LangueConfig = "en"
            End If
            LireConfig.Langue = LangueConfig
        End If

        ' Runs for both a read instance and a fresh one.
        LireConfig.ModeleImpressionDefaut.Initialisation()

        ' An existing saved folder replaces the global. A missing one is replaced by the global
        ' default, so the next save stores a folder that exists.
        If Directory.Exists(LireConfig.RepertoireDonnees) Then
            REPERTOIRE_DATA = LireConfig.RepertoireDonnees
        Else
            LireConfig.RepertoireDonnees = REPERTOIRE_DATA
        End If

        If Directory.Exists(LireConfig.RepertoireModeles) Then
            REPERTOIRE_CONFIG = LireConfig.RepertoireModeles
        Else
            LireConfig.RepertoireModeles = REPERTOIRE_CONFIG
        End If

        If Directory.Exists(LireConfig.RepertoireMessages) Then
            REPERTOIRE_MESSAGES = LireConfig.RepertoireMessages
        Else
            LireConfig.RepertoireMessages = REPERTOIRE_MESSAGES
        End If
    End Function

    'Obtenir les dossiers contenant les langues
    Public Shared Function ObtenirLangues() As String()
        ' "en" is always present even without a satellite assembly. Several dlls in one folder add
        ' that folder's name more than once.
        Dim MesLangues As List(Of String) = New List(Of String)()
        MesLangues.Add("en")
        ' AllDirectories also matches dlls in deeper folders, and each one counts under its
        ' immediate parent folder name. For example, fr\Elite.resources.dll gives "fr".
        Dim MesDossiers() As String = Directory.GetFiles(My.Application.Info.DirectoryPath, "*.resources.dll", SearchOption.AllDirectories)
        Dim i As Integer
        For i = 0 To MesDossiers.Length - 1
            MesLangues.Add(System.IO.Path.GetFileName(System.IO.Path.GetDirectoryName(MesDossiers(i))))
        Next
        ' The sorted order is the order that ObtenirNomLangues follows.
        MesLangues.Sort()
        Return MesLangues.ToArray()
    End Function

    ''' <summary>
    ''' Entries line up by index with ObtenirLangues because that list is rebuilt here in the same
    ''' order. A folder name that is not a culture name makes GetCultureInfo throw.
    ''' </summary>
    Public Shared Function ObtenirNomLangues() As String()
        Dim MesLangues As List(Of String) = New List(Of String)()
        Dim MonLangue As String()
        MonLangue = ObtenirLangues()
        Dim i As Integer
        For i = 0 To MonLangue.Length - 1
            ' The invariant title case capitalises each word, so "français" gives "Français".
            MesLangues.Add(System.Globalization.CultureInfo.InvariantCulture.TextInfo.ToTitleCase(System.Globalization.CultureInfo.GetCultureInfo(MonLangue(i)).NativeName))
        Next
        Return MesLangues.ToArray()
    End Function

End Class
