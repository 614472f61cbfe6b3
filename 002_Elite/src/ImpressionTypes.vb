''' <summary>
''' Catégories de titre d'une impression : ModeleImpression.TypeImpression en garde une, et
''' MiseEnFormeTitres en tire le titre automatique (TypeChamps.TypeImpression) d'une course.
''' </summary>
''' <remarks>
''' These values are not those of Constantes.TypeModeleImpression, which picks the layout of the
''' preview. FormApercuImpression maps one to the other (ObtenirCategorieImpression). The values
''' start at 1, so the default 0 of a template that never went through the preview names no
''' category and gives no title.
''' </remarks>
Public Class CategorieImpression
    Public Enum TypeImpression
        resultat = 1
        resultatStartList = 2
        resultatSansTemps = 3
        resultatDistance = 4
        GrilleDepart = 5
        GrilleDepartOrdreCategorie = 6
        TypeTourParTour = 7
        TypeEntreeSortie = 8
        GrilleMeilleursSecteursTours = 9
        typeLapChart = 10
        TypeHistoriquePassage = 11
        TypeGrilleTeteCourseTours = 12
        TypeClassementMeilleursSecteurs = 13
    End Enum
End Class

''' <summary>
''' Etats de drapeau lus dans l'octet Drapeau d'un passage (Passage.Drapeau).
''' </summary>
''' <remarks>
''' The values are those the timing form writes into a passage (Constantes.Drapeaux and the
''' Drapeau names of FormChronometrage.4.vb): 0 green, 1 yellow, 2 red, 3 chequered, 4 sector
''' yellow, 5 slow zone. A sector yellow is written by AjouterDrapeau as the race flag JAUNE_FORCE
''' (= SecteurJaune, 4) with the sector number as IndexChronometre, which is what
''' DrapeauJauneChrono prints ("yellow S2"). DrapeauMemoChrono marks a lap time that the decoder
''' kept in memory and that the print recomputes from the cumulative times; no flag of the race
''' uses 6, so it cannot be mistaken for one.
''' </remarks>
Public Class IconesManager
    Public Enum EtatDrapeau As Byte
        DrapeauVert = 0
        DrapeauJaune = 1
        DrapeauRouge = 2
        DrapeauDam = 3
        DrapeauJauneChrono = 4
        DrapeauZoneLente = 5
        DrapeauMemoChrono = 6
    End Enum
End Class

''' <summary>
''' Rangs des canaux standards dans CanauxChronometrage.MonCanalChronometrage.
''' </summary>
Public Class NumCanal
    ''' <summary>
    ''' Canal du stand (ou de l'arrivée de la piste 2), rang 2 de MonCanalChronometrage.
    ''' </summary>
    Public Const Stand As Integer = 2
End Class

''' <summary>
''' Types de jeux de canaux avec double saisie sur les boucles (valeurs de
''' CanauxChronometrage.Type). Les valeurs 0 à 3 sont déjà prises par Standard, Karts, CHRONO1 et
''' CHRONO4.
''' </summary>
Public Class ClassAutoCanalRadio
    ''' <summary>
    ''' Un canal, deux boucles : la fin d'un secteur de MesCanauxSecteur2 compte comme la fin du
    ''' secteur de même rang.
    ''' </summary>
    Public Const Type1Canal2Bouches As Integer = 4
    ''' <summary>
    ''' Un canal, trois boucles : le canal 2 agit comme le canal 1 en fin de secteur, le canal 0
    ''' comme un début.
    ''' </summary>
    Public Const Type1Canal3Bouches As Integer = 5
    ''' <summary>
    ''' Deux canaux, trois boucles : le canal 1 agit comme le canal 0 en fin de secteur, et le
    ''' compteur de boucle va sur le tour en cours.
    ''' </summary>
    Public Const Type2Canaux3Boucles As Integer = 6
End Class
