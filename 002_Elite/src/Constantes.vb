''' <summary>
''' Constantes de l'application
''' </summary>
Module Constantes
    'Informations sur l'application
    Public Const FICHIER_UPDATE As String = "AutoUpdate.txt"
    ''' <summary>
    ''' The update names are bare file names with no folder part, so any path built from them has to
    ''' add a directory.
    ''' </summary>
    Public Const PROGRAMME_UPDATE As String = "AutoUpdate.exe"

    'Nom des répertoires de l'application
    Public Const NOM_REPERTOIRE_CONFIG As String = "Config"
    ''' <summary>
    ''' These are single folder names; the full paths further down are made by joining them to the
    ''' application's folder with a backslash.
    ''' </summary>
    Public Const NOM_REPERTOIRE_DATA As String = "Data"
    ''' <summary>
    ''' ChampionShip is the same text as NOM_FICHIER_CHAMPIONNAT below, but the two are separate
    ''' constants, so editing one leaves the other unchanged.
    ''' </summary>
    Public Const NOM_REPERTOIRE_CHAMPIONNAT As String = "ChampionShip"
    Public Const NOM_FICHIER_DATABASE As String = "Database.bin"
    Public Const NOM_REPERTOIRE_PASSAGE_TEXTE As String = "Decoder"
    Public Const NOM_REPERTOIRE_LOG As String = "Log"
    Public Const NOM_REPERTOIRE_EVT As String = "Event"

    'Nom des fichiers de l'application
    Public Const NOM_FICHIER_INTERNET As String = "LiveInternet.html"
    ''' <summary>
    ''' Settings file names include their .xml extension but no folder.
    ''' </summary>
    Public Const NOM_FICHIER_SETTINGS As String = "Setting.xml"
    Public Const NOM_FICHIER_SETTINGS_FFM As String = "SettingFFM.xml"
    Public Const NOM_FICHIER_SETTINGS_TR As String = "SettingTR.xml"
    Public Const NOM_FICHIER_TEXTE_ENREGISTRE As String = "TextSaved.xml"
    Public Const NOM_FICHIER_COURSE_EN_COURS As String = "RaceTiming.xml"

    'Livedata
    Public Const LIVE_COURSE As String = "%ELITE_RACE_NAME%"
    ''' <summary>
    ''' Both tokens are literal text wrapped in percent signs; unlike the names around them, they
    ''' are not file or folder names.
    ''' </summary>
    Public Const LIVE_DATE_HEURE As String = "%ELITE_DATE_TIME%"

    'Fichiers Elite
    Public Const NOM_FICHIER_EVENEMENT As String = "Event"
    ''' <summary>
    ''' These are base names without an extension, unlike NOM_FICHIER_ATTRIBUTION_TR_CH and
    ''' NOM_IMAGE_LYNX below, which carry .txt and .jpg.
    ''' </summary>
    Public Const NOM_FICHIER_DOSSIER As String = "Folder"
    Public Const NOM_FICHIER_COURSE As String = "Race"
    Public Const NOM_FICHIER_PASSAGE As String = "Passing"
    Public Const NOM_FICHIER_FUSION As String = "Merge"
    Public Const NOM_FICHIER_COPIECONCURRENT As String = "Copy"
    Public Const NOM_FICHIER_CH As String = "TimeCheck"
    Public Const NOM_FICHIER_TRIATHLON As String = "Triathlon"
    Public Const NOM_FICHIER_CHAMPIONNAT As String = "ChampionShip"
    Public Const NOM_FICHIER_CHAMPIONNAT_MANCHE As String = "ChampionShipRound"
    Public Const NOM_FICHIER_DRAPEAU_JAUNE As String = "YellowFlag"
    Public Const NOM_FICHIER_MESSAGES As String = "Messages"
    Public Const NOM_FICHIER_ACTIONS As String = "Actions"
    ''' <summary>
    ''' "Field" is also written as a literal in ChangementModeleEvenement when it builds
    ''' FICHIER_INTITULE_CHAMPS, so that path does not follow this constant.
    ''' </summary>
    Public Const NOM_FICHIER_CHAMPS As String = "Field"
    Public Const NOM_FICHIER_ATTRIBUTION_TR_CH As String = "AFNUMERO.txt"
    ''' <summary>
    ''' ChangementModeleEvenement joins this folder name to the active config folder to build
    ''' REPERTOIRE_POINTS.
    ''' </summary>
    Public Const NOM_REPERTOIRE_POINTS As String = "Points"
    Public Const NOM_IMAGE_LYNX As String = "ImageForElitev3.jpg"

    '******************************************** REPERTOIRE ********************************************
    Public REPERTOIRE_DATA As String = My.Application.Info.DirectoryPath & "\" & NOM_REPERTOIRE_DATA
    ''' <summary>
    ''' Module field initializers run in declaration order, so REPERTOIRE_DATA must stay above this
    ''' line; if it came later, this path would be built from Nothing and start with a bare
    ''' backslash.
    ''' </summary>
    Public REPERTOIRE_CHAMPIONNAT As String = REPERTOIRE_DATA & "\" & NOM_REPERTOIRE_CHAMPIONNAT

    ''' <summary>
    ''' The database path is fixed when the module starts, for example &lt;app
    ''' folder&gt;\Data\Database.bin, and no code here changes it afterwards.
    ''' </summary>
    Public FICHIER_DATABASE As String = REPERTOIRE_DATA & "\" & NOM_FICHIER_DATABASE

    ''' <summary>
    ''' This starts as &lt;app folder&gt;\Config, but ChangementModeleEvenement replaces it with the
    ''' models folder from the settings, optionally with a discipline subfolder, and then builds
    ''' every model path from the new value.
    ''' </summary>
    Public REPERTOIRE_CONFIG As String = My.Application.Info.DirectoryPath & "\" & NOM_REPERTOIRE_CONFIG
    ''' <summary>
    ''' ChangementModeleEvenement overwrites this start value with the messages folder from the
    ''' settings.
    ''' </summary>
    Public REPERTOIRE_MESSAGES As String = My.Application.Info.DirectoryPath & "\Messages"
    ''' <summary>
    ''' The import and points folders have no initializer and stay Nothing until
    ''' ChangementModeleEvenement has run once.
    ''' </summary>
    Public REPERTOIRE_MODELE_IMPORT As String
    Public REPERTOIRE_POINTS As String

    '--- REPERTOIRE des modeles d'impressions ---'
    Public REPERTOIRE_MODELE_IMPRESSION As String

    ''' <summary>
    ''' Each printing subfolder stays Nothing until ChangementModeleEvenement assigns it as a child
    ''' of REPERTOIRE_MODELE_IMPRESSION and creates it on disk.
    ''' </summary>
    Public REPERTOIRE_MODELE_IMPRESSION_MT As String
    Public REPERTOIRE_MODELE_IMPRESSION_MT3 As String
    Public REPERTOIRE_MODELE_IMPRESSION_NT As String
    Public REPERTOIRE_MODELE_IMPRESSION_DISTANCE As String
    Public REPERTOIRE_MODELE_IMPRESSION_DB As String

    Public REPERTOIRE_MODELE_IMPRESSION_FUSION_MT As String
    Public REPERTOIRE_MODELE_IMPRESSION_FUSION_MT3 As String
    Public REPERTOIRE_MODELE_IMPRESSION_FUSION_NT As String
    Public REPERTOIRE_MODELE_IMPRESSION_FUSION_DISTANCE As String
    Public REPERTOIRE_MODELE_IMPRESSION_FUSION_PT As String

    ''' <summary>
    ''' Subfolder names for these are set in ChangementModeleEvenement, for example Folder, Passing,
    ''' PassingPit and Filter under Printing.
    ''' </summary>
    Public REPERTOIRE_MODELE_IMPRESSION_DOSSIER As String
    Public REPERTOIRE_MODELE_IMPRESSION_PASSAGES As String
    Public REPERTOIRE_MODELE_IMPRESSION_PASSAGES_STANDS As String
    Public REPERTOIRE_MODELE_IMPRESSION_PASSAGES_MEILLEURS_SECTEURS As String
    Public REPERTOIRE_MODELE_IMPRESSION_HISTORIQUE As String
    Public REPERTOIRE_MODELE_IMPRESSION_TETE_COURSE As String
    Public REPERTOIRE_MODELE_IMPRESSION_COPIE_CONCURRENT As String
    Public REPERTOIRE_MODELE_IMPRESSION_FILTRE As String

    Public REPERTOIRE_MODELE_IMPRESSION_CLASSEMENT_SECTEUR As String
    Public REPERTOIRE_MODELE_IMPRESSION_CLASSEMENT_PILOTE As String

    '--- REPERTOIRE des modeles TV ---'
    Public REPERTOIRE_MODELE_TV As String

    ''' <summary>
    ''' TV model folders are Nothing until ChangementModeleEvenement assigns them under
    ''' REPERTOIRE_CONFIG\Tv.
    ''' </summary>
    Public REPERTOIRE_MODELE_TV_MT As String
    Public REPERTOIRE_MODELE_TV_MT3 As String
    Public REPERTOIRE_MODELE_TV_NT As String
    Public REPERTOIRE_MODELE_TV_DISTANCE As String

    Public REPERTOIRE_MODELE_TV_FUSION_MT As String
    Public REPERTOIRE_MODELE_TV_FUSION_MT3 As String
    Public REPERTOIRE_MODELE_TV_FUSION_NT As String

    Public REPERTOIRE_MODELE_TV_FUSION_DISTANCE As String

    Public REPERTOIRE_MODELE_TV_FUSION_PT As String
    ''' <summary>
    ''' The TV championship folder has no printing, internet or display counterpart among these
    ''' paths; the only other one is the broadcasting folder.
    ''' </summary>
    Public REPERTOIRE_MODELE_TV_CHAMPIONNAT As String

    '--- REPERTOIRE des modeles internet ---'
    Public REPERTOIRE_MODELE_INTERNET As String

    ''' <summary>
    ''' Internet models cover only the four base ranking types, with no merge folders.
    ''' </summary>
    Public REPERTOIRE_MODELE_INTERNET_MT As String
    Public REPERTOIRE_MODELE_INTERNET_MT3 As String
    Public REPERTOIRE_MODELE_INTERNET_NT As String
    Public REPERTOIRE_MODELE_INTERNET_DISTANCE As String

    '--- REPERTOIRE des modeles panneau disp ---'
    Public REPERTOIRE_MODELE_PANNEAU As String

    ''' <summary>
    ''' Display panel folders are built under REPERTOIRE_CONFIG\Display, including a TimingOut
    ''' folder that has no counterpart in the other model groups.
    ''' </summary>
    Public REPERTOIRE_MODELE_PANNEAU_MT As String
    Public REPERTOIRE_MODELE_PANNEAU_MT3 As String
    Public REPERTOIRE_MODELE_PANNEAU_NT As String
    Public REPERTOIRE_MODELE_PANNEAU_DISTANCE As String
    Public REPERTOIRE_MODELE_PANNEAU_HORS_CHRONOMETRAGE As String

    '--- REPERTOIRE des modeles broadcasting ---'
    Public REPERTOIRE_MODELE_BROADCASTING As String

    ''' <summary>
    ''' Broadcasting folders add Championship and Passing to the four base ranking types.
    ''' </summary>
    Public REPERTOIRE_MODELE_BROADCASTING_MT As String
    Public REPERTOIRE_MODELE_BROADCASTING_MT3 As String
    Public REPERTOIRE_MODELE_BROADCASTING_NT As String
    Public REPERTOIRE_MODELE_BROADCASTING_DISTANCE As String
    Public REPERTOIRE_MODELE_BROADCASTING_CHAMPIONNAT As String
    Public REPERTOIRE_MODELE_BROADCASTING_PASSAGES As String

    '--- REPERTOIRE des modeles de fichiers ---'
    Public REPERTOIRE_MODELE_DOSSIER As String
    ''' <summary>
    ''' Assigned in ChangementModeleEvenement from the literals Race, Merge and Copy, which match
    ''' NOM_FICHIER_COURSE, NOM_FICHIER_FUSION and NOM_FICHIER_COPIECONCURRENT but do not use them.
    ''' </summary>
    Public REPERTOIRE_MODELE_COURSE As String
    Public REPERTOIRE_MODELE_FUSION As String
    Public REPERTOIRE_MODELE_COPIECONCURRENT As String

    '******************************************** FICHIER ********************************************
    Public FICHIER_TEMPLATE_DATABASE As String
    ''' <summary>
    ''' Template file paths have no initializer; ChangementModeleEvenement sets them, and until then
    ''' they are Nothing.
    ''' </summary>
    Public FICHIER_TEMPLATE_DOSSIER As String
    Public FICHIER_TEMPLATE_CHRONO_MT As String
    Public FICHIER_TEMPLATE_CHRONO_MT3 As String
    Public FICHIER_TEMPLATE_CHRONO_NT As String
    Public FICHIER_TEMPLATE_CHRONO_DISTANCE As String
    Public FICHIER_TEMPLATE_CHAMPIONNAT As String
    Public FICHIER_TEMPLATE_FUSION As String
    Public FICHIER_TEMPLATE_PASSAGES As String
    Public FICHIER_TEMPLATE_HORAIRE As String
    Public FICHIER_TEMPLATE_IDENTIFIER As String
    Public FICHIER_TEMPLATE_POSITION As String
    Public FICHIER_TEMPLATE_RESULTATFUSIONCHAMPIONNAT As String
    Public FICHIER_TEMPLATE_TEMPS_DECALE As String
    Public FICHIER_TEMPLATE_HORAIRE_TOUR_DISTANCE As String
    Public FICHIER_TEMPLATE_DISTANCE As String
    Public FICHIER_INTITULE_CHAMPS As String
    ''' <summary>
    ''' Unlike the FICHIER_TEMPLATE_ paths, this one is built from REPERTOIRE_CONFIG, so it moves
    ''' when the discipline changes.
    ''' </summary>
    Public FICHER_TEMPLATE_MESSAGE_TV As String

    ''' <summary>
    ''' These are unit labels only; nothing in this module converts between them.
    ''' </summary>
    Public Const KM As String = "km"
    Public Const MILES As String = "miles"
    Public Const METRE As String = "m"
    Public Const FOOT As String = "ft"
    Public Const KM_HEURE As String = "km/h"
    Public Const MILES_HEURE As String = "mph"

    'Valeurs
    Public Const VALEUR_NULL As String = "-"        'Valeur nulle pour un champ
    ''' <summary>
    ''' Both placeholders are fixed display strings, so a field showing either one cannot be told
    ''' apart from a field whose real text is the same characters.
    ''' </summary>
    Public Const VALEUR_INCONNUE As String = "???" 'Valeur inconnu pour un champ
    ''' <summary>
    ''' This is a single Char, not a String, so it can be passed directly to Char-based splitting or
    ''' searching.
    ''' </summary>
    Public Const SEPARATEUR_TRI_MULTI As Char = "_"c

    'Mode de fonctionnement
    Public Enum FormActive
        ''' <summary>
        ''' Numbering starts at 1, so a FormActive variable left at its default value 0 matches no
        ''' member.
        ''' </summary>
        Gestion = 1
        Chronometrage = 2
        Championnat = 3
        BaseDonnee = 4
    End Enum

    ''' <summary>
    ''' Other enums below (EStatutCourse, StatutsCourse, StatutFile) give extra names to these same
    ''' values 0 to 2.
    ''' </summary>
    Public Enum StatutCourse
        Pret = 0    'La course est prete à être chronometrée
        EnCours = 1 'La course est en cours de chronometrage
        Terminee = 2 'La course est terminée
    End Enum

    ''' <summary>
    ''' 2,000,000,000 fits in an Integer, whose maximum is 2,147,483,647, so this value does not
    ''' overflow when stored.
    ''' </summary>
    Public Const TEMPS_MAX As Integer = 2000000000

    'Parametre
    Public CHAMPS_GENERAUX() As String = _
        {"Id", "Numero", "Nom", "Licence", "TriMulti", "Categorie", "Groupe", "Classe", "Discipline", "Federation", "Nationalite", _
         "Club", "Vehicule", "Equipe", "RespEquipe", "Sponsors", "Pneus", _
         "Perso1", "Perso2", "Perso3", "Perso4", "Perso5", "Perso6", "OLED", "DisplayRanking", _
         "TR1", "TR2", "TR3", "TR4", "TR5", "TR6", "TR7", "TR8", "TR9", _
         "Nom1", "Nom2", "Nom3", "Nom4", "Nom5", "Nom6", "Nom7", "Nom8", _
         "Licence1", "Licence2", "Licence3", "Licence4", "Licence5", "Licence6", "Licence7", "Licence8", _
         "Nationalite1", "Nationalite2", "Nationalite3", "Nationalite4", "Nationalite5", "Nationalite6", "Nationalite7", "Nationalite8"}

    Public Const NB_CHAMPS_INFO As Integer = 45
    Public Const NB_BOUCLES_INTER As Integer = 32
    ''' <summary>
    ''' NB_CHAMPS_TR equals the count of TR1 to TR9 in CHAMPS_GENERAUX.
    ''' </summary>
    Public Const NB_CHAMPS_TR As Integer = 9
    ''' <summary>
    ''' NB_CHAMPS_INTER equals the ten Inter, MeilleurInter and AuTourMeilleurInter names in
    ''' CHAMPS_PARTIELS.
    ''' </summary>
    Public Const NB_CHAMPS_INTER As Integer = 10
    Public Const NB_CANAUX As Integer = 4
    Public Const NB_PANNEAUX As Integer = 3
    Public Const NB_CARACTERES_MAX_TEXTE As Integer = 50
    Public Const NB_CARACTERES_MAX_NUMERO As Integer = 10
    Public Const NB_DISCIPLINE_FFM As Integer = 5 ' SH = 0, BLC = 1, KART1 = 2, KART2 = 3, CS = 4
    ''' <summary>
    ''' Angle brackets cannot appear in a Windows file name, so this marker cannot match a real race
    ''' file name.
    ''' </summary>
    Public Const FICHIER_COURSE_IMPORT As String = "<Import>"
    ' Liste des noms de champ du stockage des courses.
    Public CHAMPS_COURSES() As String = _
        {"Image", "Position", "Position2", "Position3", "PositionCategorie", "PositionTourPrec", "PositionDepart", "TpsCumule", "NbTour", "TpsCumuleReel", _
        "MeilleurTour", "AuTour", "MeilleurTour2e", "AuTour2e", "MeilleurTour3e", "AuTour3e", "MeilleurTourCoursePrec", "TpsPrecision", "TpsTour", _
        "TpsTour1", "TpsTour2", "TpsTour3", "TpsTour4", "TpsTour5", "TpsTour6", "TpsTour7", "TpsTour8", "TpsTour9", "TpsTour10", "TpsTour11", "TpsTour12", _
        "TempsTournant", "Ecart1er", "EcartPrec", "Ecart", "Ecart1erCategorie", "EcartPrecCategorie", "EcartCategorie", _
        "VitesseMeilleur", "VitesseMoyTour", "VitesseMoyTotal", "DistanceTotal", "Points", "TourDepuisStand", _
        "NbStand", "EntreeStand", "SortieStand", "TpsStand", "TpsPiste", "TpsTotalStand", _
        "SortieStandPiloteActif", "TpsPistePiloteActif", "HoraireDepart", "HoraireTempsDecale", "NbTourFaire", "MoyenneMeilleurTour", "DistanceTotalFaire", _
        "PenaliteTpsCumule", "PenaliteNbTour", "PenaliteMeilleurTour", "PenalitePoints", "PenalitePosition", "Commentaire", "Statut", _
        "DistanceParcourue", "DistanceDepart", "DistanceTour", "DistanceFinale", "TpsCumulePassage", "IndexChronometre", "Canal", "Piste", "PiloteActif", "PenaliteBoucle", "BoucleJoker", _
        "MeilleurTour1", "MeilleurTour2", "MeilleurTour3", "MeilleurTour4", "MeilleurTour5", "MeilleurTour6", "MeilleurTour7", "MeilleurTour8", _
        "AuTourMeilleurTour1", "AuTourMeilleurTour2", "AuTourMeilleurTour3", "AuTourMeilleurTour4", "AuTourMeilleurTour5", "AuTourMeilleurTour6", "AuTourMeilleurTour7", "AuTourMeilleurTour8"}
    ''' <summary>
    ''' There are 34 names: four single fields, then three blocks of ten numbered from 1 to 10.
    ''' </summary>
    Public CHAMPS_PARTIELS() As String = _
        {"PositionInter", "PositionInterPrec", "TempsIdeal", "EcartMeilleurTour", _
        "Inter1", "Inter2", "Inter3", "Inter4", "Inter5", "Inter6", "Inter7", "Inter8", "Inter9", "Inter10", _
        "MeilleurInter1", "MeilleurInter2", "MeilleurInter3", "MeilleurInter4", "MeilleurInter5", "MeilleurInter6", "MeilleurInter7", "MeilleurInter8", "MeilleurInter9", "MeilleurInter10", _
        "AuTourMeilleurInter1", "AuTourMeilleurInter2", "AuTourMeilleurInter3", "AuTourMeilleurInter4", "AuTourMeilleurInter5", "AuTourMeilleurInter6", "AuTourMeilleurInter7", "AuTourMeilleurInter8", "AuTourMeilleurInter9", "AuTourMeilleurInter10"}

    ''' <summary>
    ''' These twelve names line up with StatutConcurrent: Statut1 is at index 0 here but has the
    ''' value 1 in the enum, so index = value − 1.
    ''' </summary>
    Public CHAMPS_STATUTS() As String = _
        {"Statut1", "Statut2", "Statut3", "Statut4", "Statut5", "Statut6", "Statut7", "Statut8", "Statut9", "Statut10", "Statut11", "Statut12"}
    ''' <summary>
    ''' There are ten abbreviation field names, all with the prefix Abreviation.
    ''' </summary>
    Public CHAMPS_ABREVIATION() As String = _
        {"AbreviationPassageEntreeStand", "AbreviationPassageSortieStand", "AbreviationPassageJoker", "AbreviationPenaliteBonus", "AbreviationTour", "AbreviationSpeciale", "AbreviationDernierTour", "AbreviationToursEffectues", "AbreviationMoyenne", "AbreviationRegularite"}

#Region "Enumeration"
    ''' <summary>
    ''' Backed by Short rather than Integer, so the values use two bytes; Normal (0) is the default
    ''' of a new variable.
    ''' </summary>
    Public Enum StatutConcurrent As Short
        Normal = 0
        Statut1 = 1
        Statut2 = 2
        Statut3 = 3
        Statut4 = 4
        Statut5 = 5
        Statut6 = 6
        Statut7 = 7
        Statut8 = 8
        Statut9 = 9
        Statut10 = 10
        Statut11 = 11
        Statut12 = 12
    End Enum


    Public Enum TypeNoeudGestion
        Dossier = 0
        Course = 1
        Fusion = 2
        CopieConcurrent = 3
        ''' <summary>
        ''' Database has no explicit value, so it takes the previous value plus one, which is 4.
        ''' </summary>
        Database
    End Enum

    ''' <summary>
    ''' Values run from 0 to 11 in order, with no gaps or aliases.
    ''' </summary>
    Public Enum Images
        Dossier = 0
        Evenement = 1
        Course = 2
        CourseEnCours = 3
        CourseTerminee = 4
        Fusion = 5
        CopieConcurrent = 6
        Filtre = 7
        TV = 8
        Aucun = 9
        Championnat = 10
        Concurrent = 11
    End Enum

    Public Enum TypeClassement
        MT = 0
        NT = 1
        PtsMax = 2
        PtsMin = 3
        Moyenne3MT = 4
        Distance = 5
        ''' <summary>
        ''' MT2 and MT3 (6 and 7) are separate from Moyenne3MT (4), and the alias MeilleurTour3
        ''' below points to Moyenne3MT, not MT3.
        ''' </summary>
        MT2 = 6
        MT3 = 7
        ' Autres noms des types de classement d'une course
        MeilleurTour = MT
        ''' <summary>
        ''' Aliases share the number of their target, so Enum.ToString or GetName on 4 can return
        ''' either Moyenne3MT or MeilleurTour3.
        ''' </summary>
        MeilleurTour3 = Moyenne3MT
        NbTour = NT
    End Enum

    Public Enum TypeClassementTV
        ''' <summary>
        ''' The numbering differs from TypeClassement (here MT3 is 6 and Distance is 7, there they
        ''' are 7 and 5), so a value must not be cast straight from one enum to the other.
        ''' </summary>
        MT = 0
        NT = 1
        FusionMT = 2
        FusionNT = 3
        FusionPT = 4
        Championnat = 5
        MT3 = 6
        Distance = 7
        FusionMT3 = 8
        FusionDistance = 9
        Fusion2MT = 10
        Fusion3MT = 11
    End Enum

    Public Enum TypeAffichageTV
        Classement = 0
        ClassementEtPassages = 1
        Classement2Colonnes = 2
    End Enum

    Public Enum TypeCalcul
        ''' <summary>
        ''' Values 0 to 7 run in sequence with no aliases.
        ''' </summary>
        SommeResultats = 0
        MeilleurResultat = 1
        SommeXMeilleurResultats = 2
        Regularite = 3
        Moyenne = 4
        RegulariteXMeilleurTours = 5
        ResultatCombineDerniereManche = 6
        MoyenneParPilote = 7
    End Enum

    Public Enum Drapeaux As Byte
        ''' <summary>
        ''' Backed by Byte, so every value must stay between 0 and 255.
        ''' </summary>
        Vert = 0
        Jaune = 1
        Rouge = 2
        Damier = 3
        SecteurJaune = 4
        ZoneLente = 5
        ''' <summary>
        ''' JAUNE_FORCE and PARKING are aliases for 4 and 5, not new flags, so a stored 4 reads the
        ''' same as SecteurJaune.
        ''' </summary>
        JAUNE_FORCE = SecteurJaune
        PARKING = ZoneLente
    End Enum

    Public Enum FlagDivers
        ''' <summary>
        ''' Each member is a separate power of two, so several can be combined in one Integer with
        ''' Or and tested with And; for example, EntreeStand Or PositionPlus gives 24.
        ''' </summary>
        NouveauPassage = 2
        PassagePiste = 4
        EntreeStand = 8
        PositionPlus = 16
        PositionMoins = 32
        SortieStand = 64
        NouveauPassageSecteur = 128
        PassageJoker = 256 'IMP62
    End Enum

    Public Enum ArriveeAuto
        Manuel = 0
        NbTour = 1
        Temps = 2
        ''' <summary>
        ''' TempsEtTours (3) is numerically NbTour Or Temps (1 Or 2).
        ''' </summary>
        TempsEtTours = 3
    End Enum

    Public Enum DepartageClassement
        ''' <summary>
        ''' Only two choices exist, 0 and 1.
        ''' </summary>
        MeilleurTour2MeilleurTour3 = 0
        HeureMeilleurTour = 1
    End Enum

    Public Enum TypeCourse
        ''' <summary>
        ''' Values 1 and 2 are not declared as course modes here; they are reached only through the
        ''' ranking-type aliases below.
        ''' </summary>
        Normal = 0
        ModuleEnduro = 3
        ModuleTriathlon = 4
        ' Types de classement d'une course, sous les noms du broadcasting
        MT = TypeClassement.MT
        ''' <summary>
        ''' NT is 1 and Points is PtsMax, 2, while MT has the same value 0 as Normal and MT3 the
        ''' same value 4 as ModuleTriathlon, so each of those pairs compares as equal.
        ''' </summary>
        NT = TypeClassement.NT
        Points = TypeClassement.PtsMax
        MT3 = TypeClassement.Moyenne3MT
        Distance = TypeClassement.Distance
    End Enum

    '*****************************************'
    Public Enum Impression
        ''' <summary>
        ''' Print kinds are numbered from 0 to 6, separate from TypeModeleImpression, which starts
        ''' at 1.
        ''' </summary>
        Classement = 0
        GrilleDepart = 1
        Passages = 2
        LapChart = 3
        ClassementRapide = 4
        Historique = 5
        TeteCourse = 6
    End Enum
    Public Enum TypeModeleImpression
        ''' <summary>
        ''' Numbering starts at 1, so the default 0 matches no model type.
        ''' </summary>
        MT = 1
        NT = 2
        DATABASE = 3
        FUSION_NT = 4
        GRILLE_LIGNE = 5
        GRILLE_CIRCUIT = 6
        DOSSIER = 7
        CHAMPIONNAT = 8
        PASSAGE = 9
        LAPCHART = 10 ' IMP3KO
        CH = 11
        FUSION_MT = 12
        FUSION_PTS_MAX = 13
        FUSION_PTS_MIN = 14
        COPIE_CONCURRENT = 15
        MT3 = 16
        DISTANCE = 17
        FUSION_MT3 = 18
        FUSION_DISTANCE = 19

        ''' <summary>
        ''' Values 20 to 25 continue the earlier sequence without gaps after DISTANCE-related
        ''' members end at 19.
        ''' </summary>
        HISTORIQUE = 20
        PASSAGE_STANDS = 21
        PASSAGE_MEILLEURS_SECTEURS = 22
        TETE_COURSE = 23

        CLASSEMENT_SECTEUR = 24
        CLASSEMENT_PILOTE = 25

    End Enum

    Public Enum TypeClientDongle
        ''' <summary>
        ''' The values are powers of two, so dongle rights can be combined; for example, FonctionFFM
        ''' Or Tracking gives 9.
        ''' </summary>
        FonctionFFM = 1
        FonctionsCompletes = 2
        DongleEsclave = 4
        Tracking = 8
    End Enum

    Public Enum TypeServerFTP
        ''' <summary>
        ''' Four FTP uses are numbered 0 to 3.
        ''' </summary>
        ImportDataBase = 0
        ImportListeEngage = 1
        ExportResultat = 2
        ExportLettreSport = 3
    End Enum

    Public Enum ModelesDiscipline
        ''' <summary>
        ''' ChangementModeleEvenement turns one of these numbers into a folder name with
        ''' Enum.GetName, so renaming a member renames the models subfolder it looks for.
        ''' </summary>
        Vitesse = 0
        MotoCross = 1
        Enduro = 2
        RallyesRoutiers = 3
        ClassiquesHistoriques = 4
    End Enum

    ' Autres noms des types de fusion (Fusion.TypeFusions)
    Public Enum TypeFusion
        ''' <summary>
        ''' Every value is taken from Fusion.TypeFusions, so these names follow any change to that
        ''' enum; FusionMeilleurTour3 maps to StartList.
        ''' </summary>
        FusionMeilleurTour = Fusion.TypeFusions.MT
        FusionNbTour = Fusion.TypeFusions.NT
        FusionPoint = Fusion.TypeFusions.Points
        FusionMeilleurTour3 = Fusion.TypeFusions.StartList
        FusionDistance = Fusion.TypeFusions.Distance
    End Enum

    ' Autres noms des statuts d'une course (StatutCourse)
    Public Enum EStatutCourse
        ''' <summary>
        ''' SansCourse and AVenir both equal Pret (0), so they compare as equal to each other and to
        ''' Pret.
        ''' </summary>
        SansCourse = StatutCourse.Pret
        AVenir = StatutCourse.Pret
        Active = StatutCourse.EnCours
    End Enum
    Public Enum StatutsCourse
        ''' <summary>
        ''' This is a single alias for Pret (0).
        ''' </summary>
        Aucune = StatutCourse.Pret
    End Enum
    Public Enum StatutFile
        ''' <summary>
        ''' Off and Running are Pret (0) and EnCours (1); Terminee has no name in this enum.
        ''' </summary>
        Off = StatutCourse.Pret
        Running = StatutCourse.EnCours
    End Enum

    ' Autres noms des types de classement d'une course (TypeClassement)
    Public Enum ModeGestionCourse
        ''' <summary>
        ''' MT3 here is Moyenne3MT (4), not TypeClassement.MT3 (7).
        ''' </summary>
        MT = TypeClassement.MT
        MT3 = TypeClassement.Moyenne3MT
    End Enum
    ''' <summary>
    ''' The class holds only a nested enum, so it is used as CourseManche.EnumTypeClassement; its
    ''' four values mirror TypeClassement 0, 1, 4 and 5.
    ''' </summary>
    Public Class CourseManche
        Public Enum EnumTypeClassement
            Classement_MT = TypeClassement.MT
            Classement_NT = TypeClassement.NT
            Classement_MT3 = TypeClassement.Moyenne3MT
            Classement_Distance = TypeClassement.Distance
        End Enum
    End Class

    ' Statut d'un passage compté au classement (Passages.Statut)
    Public Enum EtatConcurrent
        ''' <summary>
        ''' This value follows Passages.Statut.Normal.
        ''' </summary>
        Classe = Passages.Statut.Normal
    End Enum

    ' Noms du service web : statut d'un concurrent et classement d'une copie de concurrents
    Public Class WsElite
        ''' <summary>
        ''' The nested enums are reached as WsElite.Statut and WsElite.TypeCopie; SansStatut is
        ''' StatutConcurrent.Normal (0).
        ''' </summary>
        Public Enum Statut
            SansStatut = StatutConcurrent.Normal
        End Enum
        Public Enum TypeCopie
            ''' <summary>
            ''' These mirror TypeClassement: MeilleurTour 0, Tour 1, MoyenneMeilleurTour 4 and
            ''' DistanceParcourue 5.
            ''' </summary>
            MeilleurTour = TypeClassement.MT
            Tour = TypeClassement.NT
            MoyenneMeilleurTour = TypeClassement.Moyenne3MT
            DistanceParcourue = TypeClassement.Distance
        End Enum
    End Class
#End Region

    ''' <summary>
    ''' changement des chemins des modèles en fonction de la discipline de l'evenement
    ''' </summary>
    ''' <param name="ModeleDiscipline">-1 pour modele standard, sinon enum ModelesDiscipline</param>
    Public Sub ChangementModeleEvenement(ByVal ModeleDiscipline As Integer)

        ' REPERTOIRE_CONFIG is set first because every model folder and FICHIER_INTITULE_CHAMPS
        ' below are built from it, so it must come before them.
        If ModeleDiscipline = -1 Then
            REPERTOIRE_CONFIG = FormDemarrage.MySettings.RepertoireModeles
        Else
            ' Enum.GetName turns the number into the member name, so 2 gives <models
            ' folder>\Enduro; a number outside 0 to 4 gives Nothing, which concatenates as an
            ' empty string and leaves a trailing backslash.
            REPERTOIRE_CONFIG = FormDemarrage.MySettings.RepertoireModeles & "\" & System.Enum.GetName(GetType(ModelesDiscipline), ModeleDiscipline)
        End If

        REPERTOIRE_MESSAGES = FormDemarrage.MySettings.RepertoireMessages
        ' Directory.CreateDirectory does nothing if the folder already exists and throws on an
        ' invalid path, which would stop the sub before any model folder variable is assigned.
        System.IO.Directory.CreateDirectory(REPERTOIRE_MESSAGES)

        ' These literals have the same text as NOM_FICHIER_DOSSIER, NOM_FICHIER_COURSE,
        ' NOM_FICHIER_FUSION and NOM_FICHIER_COPIECONCURRENT, but they are not linked to those
        ' constants.
        REPERTOIRE_MODELE_DOSSIER = REPERTOIRE_CONFIG & "\" & "Folder"
        REPERTOIRE_MODELE_COURSE = REPERTOIRE_CONFIG & "\" & "Race"
        REPERTOIRE_MODELE_FUSION = REPERTOIRE_CONFIG & "\" & "Merge"
        REPERTOIRE_MODELE_COPIECONCURRENT = REPERTOIRE_CONFIG & "\" & "Copy"

        ' The sub runs again on each call, so the folders for the new discipline are created while
        ' earlier ones are left on disk.
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_DOSSIER)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_COURSE)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_FUSION)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_COPIECONCURRENT)

        REPERTOIRE_MODELE_IMPORT = REPERTOIRE_CONFIG & "\" & "Import"
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPORT)

        ' This is the only model folder here built from a constant (NOM_REPERTOIRE_POINTS) rather
        ' than a literal.
        REPERTOIRE_POINTS = REPERTOIRE_CONFIG & "\" & NOM_REPERTOIRE_POINTS
        System.IO.Directory.CreateDirectory(REPERTOIRE_POINTS)

        ' REPERTOIRE_MODELE_IMPRESSION itself is never passed to CreateDirectory; it appears on
        ' disk because CreateDirectory also creates every missing parent of each subfolder.
        REPERTOIRE_MODELE_IMPRESSION = REPERTOIRE_CONFIG & "\" & "Printing"
        REPERTOIRE_MODELE_IMPRESSION_MT = REPERTOIRE_MODELE_IMPRESSION & "\" & "BestLap"
        REPERTOIRE_MODELE_IMPRESSION_MT3 = REPERTOIRE_MODELE_IMPRESSION & "\" & "BestLap3"
        REPERTOIRE_MODELE_IMPRESSION_NT = REPERTOIRE_MODELE_IMPRESSION & "\" & "TotalLap"
        REPERTOIRE_MODELE_IMPRESSION_DISTANCE = REPERTOIRE_MODELE_IMPRESSION & "\" & "Distance"
        REPERTOIRE_MODELE_IMPRESSION_DB = REPERTOIRE_MODELE_IMPRESSION & "\" & "Database"

        REPERTOIRE_MODELE_IMPRESSION_FUSION_MT = REPERTOIRE_MODELE_IMPRESSION & "\" & "MergeBestLap"
        REPERTOIRE_MODELE_IMPRESSION_FUSION_MT3 = REPERTOIRE_MODELE_IMPRESSION & "\" & "MergeBestLap3"
        REPERTOIRE_MODELE_IMPRESSION_FUSION_NT = REPERTOIRE_MODELE_IMPRESSION & "\" & "MergeTotalLap"

        REPERTOIRE_MODELE_IMPRESSION_FUSION_DISTANCE = REPERTOIRE_MODELE_IMPRESSION & "\" & "MergeDistance"
        REPERTOIRE_MODELE_IMPRESSION_FUSION_PT = REPERTOIRE_MODELE_IMPRESSION & "\" & "MergePoint"
        REPERTOIRE_MODELE_IMPRESSION_DOSSIER = REPERTOIRE_MODELE_IMPRESSION & "\" & "Folder"
        REPERTOIRE_MODELE_IMPRESSION_PASSAGES = REPERTOIRE_MODELE_IMPRESSION & "\" & "Passing"
        REPERTOIRE_MODELE_IMPRESSION_PASSAGES_STANDS = REPERTOIRE_MODELE_IMPRESSION & "\" & "PassingPit"
        REPERTOIRE_MODELE_IMPRESSION_PASSAGES_MEILLEURS_SECTEURS = REPERTOIRE_MODELE_IMPRESSION & "\" & "PassingBestsSectors"

        REPERTOIRE_MODELE_IMPRESSION_HISTORIQUE = REPERTOIRE_MODELE_IMPRESSION & "\" & "PassingHistory"

        REPERTOIRE_MODELE_IMPRESSION_TETE_COURSE = REPERTOIRE_MODELE_IMPRESSION & "\" & "PassingLeader"
        REPERTOIRE_MODELE_IMPRESSION_COPIE_CONCURRENT = REPERTOIRE_MODELE_IMPRESSION & "\" & "Copy"
        REPERTOIRE_MODELE_IMPRESSION_FILTRE = REPERTOIRE_MODELE_IMPRESSION & "\" & "Filter"

        REPERTOIRE_MODELE_IMPRESSION_CLASSEMENT_SECTEUR = REPERTOIRE_MODELE_IMPRESSION & "\" & "BestSectors"
        REPERTOIRE_MODELE_IMPRESSION_CLASSEMENT_PILOTE = REPERTOIRE_MODELE_IMPRESSION & "\" & "BestDrivers"

        ' All printing subfolders assigned above are created here; the Tv, Internet, Display and
        ' Broadcasting parents are likewise created only through their subfolders.
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_MT)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_MT3)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_NT)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_DISTANCE)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_DB)

        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_FUSION_NT)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_FUSION_MT)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_FUSION_MT3)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_FUSION_DISTANCE)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_FUSION_PT)

        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_DOSSIER)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_PASSAGES)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_PASSAGES_STANDS)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_PASSAGES_MEILLEURS_SECTEURS)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_HISTORIQUE)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_TETE_COURSE)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_COPIE_CONCURRENT)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_FILTRE)

        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_CLASSEMENT_SECTEUR)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_IMPRESSION_CLASSEMENT_PILOTE)

        ' TV paths reuse the printing subfolder names (BestLap, MergePoint and so on) under Tv,
        ' and add Championship.
        REPERTOIRE_MODELE_TV = REPERTOIRE_CONFIG & "\" & "Tv"
        REPERTOIRE_MODELE_TV_MT = REPERTOIRE_MODELE_TV & "\" & "BestLap"
        REPERTOIRE_MODELE_TV_MT3 = REPERTOIRE_MODELE_TV & "\" & "BestLap3"
        REPERTOIRE_MODELE_TV_NT = REPERTOIRE_MODELE_TV & "\" & "TotalLap"
        REPERTOIRE_MODELE_TV_DISTANCE = REPERTOIRE_MODELE_TV & "\" & "Distance"

        REPERTOIRE_MODELE_TV_FUSION_MT = REPERTOIRE_MODELE_TV & "\" & "MergeBestLap"
        REPERTOIRE_MODELE_TV_FUSION_MT3 = REPERTOIRE_MODELE_TV & "\" & "MergeBestLap3"
        REPERTOIRE_MODELE_TV_FUSION_NT = REPERTOIRE_MODELE_TV & "\" & "MergeTotalLap"

        REPERTOIRE_MODELE_TV_FUSION_DISTANCE = REPERTOIRE_MODELE_TV & "\" & "MergeDistance"

        REPERTOIRE_MODELE_TV_FUSION_PT = REPERTOIRE_MODELE_TV & "\" & "MergePoint"
        REPERTOIRE_MODELE_TV_CHAMPIONNAT = REPERTOIRE_MODELE_TV & "\" & "Championship"
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_TV_MT)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_TV_MT3)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_TV_NT)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_TV_DISTANCE)

        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_TV_FUSION_MT)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_TV_FUSION_MT3)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_TV_FUSION_NT)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_TV_FUSION_DISTANCE)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_TV_FUSION_PT)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_TV_CHAMPIONNAT)

        ' The Internet folders mirror the four base TV names and have no merge variants.
        REPERTOIRE_MODELE_INTERNET = REPERTOIRE_CONFIG & "\" & "Internet"
        REPERTOIRE_MODELE_INTERNET_MT = REPERTOIRE_MODELE_INTERNET & "\" & "BestLap"
        REPERTOIRE_MODELE_INTERNET_MT3 = REPERTOIRE_MODELE_INTERNET & "\" & "BestLap3"
        REPERTOIRE_MODELE_INTERNET_NT = REPERTOIRE_MODELE_INTERNET & "\" & "TotalLap"
        REPERTOIRE_MODELE_INTERNET_DISTANCE = REPERTOIRE_MODELE_INTERNET & "\" & "Distance"

        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_INTERNET_MT)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_INTERNET_MT3)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_INTERNET_NT)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_INTERNET_DISTANCE)

        ' These lines add the backslash inside each literal instead of joining with a separate
        ' "\", which gives the same kind of path as the other groups.
        REPERTOIRE_MODELE_PANNEAU = REPERTOIRE_CONFIG & "\Display"
        REPERTOIRE_MODELE_PANNEAU_MT = REPERTOIRE_MODELE_PANNEAU & "\BestLap"
        REPERTOIRE_MODELE_PANNEAU_MT3 = REPERTOIRE_MODELE_PANNEAU & "\BestLap3"
        REPERTOIRE_MODELE_PANNEAU_NT = REPERTOIRE_MODELE_PANNEAU & "\TotalLap"
        REPERTOIRE_MODELE_PANNEAU_DISTANCE = REPERTOIRE_MODELE_PANNEAU & "\Distance"
        REPERTOIRE_MODELE_PANNEAU_HORS_CHRONOMETRAGE = REPERTOIRE_MODELE_PANNEAU & "\TimingOut"

        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_PANNEAU_MT)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_PANNEAU_MT3)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_PANNEAU_NT)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_PANNEAU_DISTANCE)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_PANNEAU_HORS_CHRONOMETRAGE)

        ' Broadcasting adds a Passing folder next to the ranking folders and Championship.
        REPERTOIRE_MODELE_BROADCASTING = REPERTOIRE_CONFIG & "\" & "Broadcasting"
        REPERTOIRE_MODELE_BROADCASTING_MT = REPERTOIRE_MODELE_BROADCASTING & "\" & "BestLap"
        REPERTOIRE_MODELE_BROADCASTING_MT3 = REPERTOIRE_MODELE_BROADCASTING & "\" & "BestLap3"
        REPERTOIRE_MODELE_BROADCASTING_NT = REPERTOIRE_MODELE_BROADCASTING & "\" & "TotalLap"
        REPERTOIRE_MODELE_BROADCASTING_DISTANCE = REPERTOIRE_MODELE_BROADCASTING & "\" & "Distance"
        REPERTOIRE_MODELE_BROADCASTING_CHAMPIONNAT = REPERTOIRE_MODELE_BROADCASTING & "\" & "Championship"
        REPERTOIRE_MODELE_BROADCASTING_PASSAGES = REPERTOIRE_MODELE_BROADCASTING & "\" & "Passing"

        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_BROADCASTING_MT)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_BROADCASTING_MT3)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_BROADCASTING_NT)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_BROADCASTING_DISTANCE)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_BROADCASTING_CHAMPIONNAT)
        System.IO.Directory.CreateDirectory(REPERTOIRE_MODELE_BROADCASTING_PASSAGES)

        '******************************************** FICHIER ********************************************
        FICHIER_TEMPLATE_DATABASE = My.Application.Info.DirectoryPath & "\Config\Database.xml"
        ' Every FICHIER_TEMPLATE_ path is built from the application's own Config folder, not from
        ' REPERTOIRE_CONFIG, so these stay the same whatever discipline is passed in.
        FICHIER_TEMPLATE_DOSSIER = My.Application.Info.DirectoryPath & "\Config\Folder.xml"
        FICHIER_TEMPLATE_CHRONO_MT = My.Application.Info.DirectoryPath & "\Config\BestLap.xml"
        FICHIER_TEMPLATE_CHRONO_MT3 = My.Application.Info.DirectoryPath & "\Config\BestLap3.xml"
        FICHIER_TEMPLATE_CHRONO_NT = My.Application.Info.DirectoryPath & "\Config\TotalLap.xml"
        FICHIER_TEMPLATE_CHRONO_DISTANCE = My.Application.Info.DirectoryPath & "\Config\Distance.xml"
        FICHIER_TEMPLATE_CHAMPIONNAT = My.Application.Info.DirectoryPath & "\Config\ChampionShip.xml"
        FICHIER_TEMPLATE_FUSION = My.Application.Info.DirectoryPath & "\Config\Merge.xml"
        FICHIER_TEMPLATE_PASSAGES = My.Application.Info.DirectoryPath & "\Config\Passing.xml"
        FICHIER_TEMPLATE_HORAIRE = My.Application.Info.DirectoryPath & "\Config\DateTime.xml"
        FICHIER_TEMPLATE_HORAIRE_TOUR_DISTANCE = My.Application.Info.DirectoryPath & "\Config\DateTimeLapsDistance.xml"
        FICHIER_TEMPLATE_TEMPS_DECALE = My.Application.Info.DirectoryPath & "\Config\StaggeredTime.xml"
        FICHIER_TEMPLATE_IDENTIFIER = My.Application.Info.DirectoryPath & "\Config\Identify.xml"
        FICHIER_TEMPLATE_POSITION = My.Application.Info.DirectoryPath & "\Config\Starting.xml"
        FICHIER_TEMPLATE_RESULTATFUSIONCHAMPIONNAT = My.Application.Info.DirectoryPath & "\Config\MergedResult.xml"
        FICHIER_TEMPLATE_DISTANCE = My.Application.Info.DirectoryPath & "\Config\DistanceSettings.xml"
        ' This path has no extension and is not created as a directory, unlike the REPERTOIRE_
        ' paths above.
        FICHIER_INTITULE_CHAMPS = REPERTOIRE_CONFIG & "\" & "Field"

        ' This one depends on REPERTOIRE_CONFIG, so calling the sub with another discipline
        ' changes which Message.xml is used.
        FICHER_TEMPLATE_MESSAGE_TV = REPERTOIRE_CONFIG & "\" & "Message.xml"

    End Sub


End Module
