Imports System.IO
Imports System.Xml.Serialization
''' <summary>
''' Course d'un dossier (Race&lt;N&gt;.xml dans le répertoire de l'événement) : ses paramètres de
''' classement, d'arrivée et d'exigences, et son état de chronométrage (statut, drapeaux, temps,
''' meilleurs temps), enregistré avec elle pour que les postes en réseau le voient.
''' </summary>
<Serializable()> Public Class Course
    ' Statut d'une course : mêmes valeurs que Constantes.StatutCourse
    Public Enum EnumStatutCourse
        Attente = Constantes.StatutCourse.Pret
        EnCours = Constantes.StatutCourse.EnCours
        [Stop] = Constantes.StatutCourse.Terminee
    End Enum
    ' Types de classement (champ TypeClassement) sous d'autres noms
    Public Enum EnumTypeClassement
        MeilleurTour = Constantes.TypeClassement.MT
        Temps = Constantes.TypeClassement.NT
        ScratchSansDepart = Constantes.TypeClassement.Moyenne3MT
    End Enum
    ' Types de course (champ TypeCourse)
    Public Enum EnumTypeCourse
        EnduranceReelle = Constantes.TypeCourse.ModuleEnduro
    End Enum
    ''' <summary>
    ''' Parcours et Manche sont des valeurs de TypeCourse ; les quatre autres sont les types de
    ''' classement des courses (TypeClassement) qui ont leur modèle de panneau.
    ''' </summary>
    Public Enum ModeCourse
        GrilleDepart = Constantes.TypeClassement.MT
        IndexSlalom = Constantes.TypeClassement.NT
        StartList = Constantes.TypeClassement.Moyenne3MT
        Distance = Constantes.TypeClassement.Distance
        Parcours = 1
        Manche = 2
    End Enum

    ' Résultat affiché par la grille de départ : mêmes valeurs que les types de classement
    Public Const ClassementParMeilleurTour As Integer = 0
    Public Const ClassementParTempsCumule As Integer = 1
    Public Const ClassementParPoint As Integer = 2
    Public Const ClassementCTLR As Integer = 3
    Public Const ClassementParMoyenneMeilleurTout As Integer = 4
    Public Const ClassementParDistanceParcourue As Integer = 5

    'Identification
    Public Id As Guid = Guid.Empty
    Public NomCourse As String = ""
    Public NomsCourses() As String = Nothing
    Public NumeroDossier As Integer = -1
    Public DateHeure As Date = Date.Now
    Public DateHeureGrille As Date = Date.Now
    Public Meteo As Integer = 0
    <XmlIgnore()> Public PathFichier As String

    'Classement
    Public TypeClassement As Integer = Constantes.TypeClassement.MT
    Public TypeCourse As Integer = Constantes.TypeCourse.Normal
    Public PrecisionTemps As ConversionHeure.PrecisionTemps = ConversionHeure.PrecisionTemps.Millieme
    Public MAC3 As Boolean = False
    Public UnSeulTourChronometre As Boolean = False
    Public BoucleJokerAnnuleTour As Boolean = False
    Public Compter1erTourComplet As Boolean = False
    Public CompterInterCommeTour As Boolean = False
    Public MultiPiloteSyvivex As Boolean = False
    Public AutoriserDamierSiBOX As Boolean = False
    Public BoucleDepart As Integer = 1
    Public UtiliserCanauxChronometrageDossier As Boolean = True
    Public MesCanauxChronometrage As New CanauxChronometrage

    'Arrivée et départ
    Public ArriveeAuto As Integer = Constantes.ArriveeAuto.Manuel
    Public ArriveeTours As Integer = 0
    ''' <summary>
    ''' En millisecondes.
    ''' </summary>
    Public ArriveeTemps As Integer = 0
    Public DepartDecale As Boolean = False
    Public ResetTempsCourseStop As Boolean = False
    Public EnvoiHeurePC As Boolean = False
    Public DecompteCourse As New DecompteCourse

    'Exigences, appliquées au classement de la course terminée
    Public Exigence1 As Boolean = False
    Public Statut1 As Short = Constantes.StatutConcurrent.Normal
    ''' <summary>
    ''' 0 aucune, 1 un nombre de tours d'au moins Param1 % de celui du premier (arrondi au-dessus
    ''' avec ArrondirNombreSup), 2 un meilleur tour d'au plus Param1 % de plus que celui du premier,
    ''' 3 un meilleur tour d'au plus MeilleurTourExigence. ResultatEgalExigence refuse un résultat
    ''' égal à la limite.
    ''' </summary>
    Public Exigence2 As Integer = 0
    Public Statut2 As Short = Constantes.StatutConcurrent.Normal
    Public Exigence1erCategorie As Boolean = False
    Public Param1 As Integer = 0
    Public MeilleurTourExigence As Integer = Constantes.TEMPS_MAX
    Public ResultatEgalExigence As Boolean = False
    Public ArrondirNombreSup As Boolean = False

    'Départage et points
    Public DepartageClassement As Integer = Constantes.DepartageClassement.MeilleurTour2MeilleurTour3
    ''' <summary>
    ''' Nom d'une table de points (REPERTOIRE_POINTS), "" pour aucune.
    ''' </summary>
    Public NomTablePoints As String = ""
    Public AjouterPointsPourMT As Boolean = False
    Public PointsBonus As Single = 0

    'Etat du chronométrage
    Public StatutCourse As Integer = Constantes.StatutCourse.Pret
    Public DrapeauCourse As Byte = Constantes.Drapeaux.Vert
    Public DrapeauSecteur(Constantes.NB_CHAMPS_INTER - 1) As Byte
    Public DateHeureDrapeauVert As Date = Nothing
    Public DateHeureDepartPC As Date = Nothing
    ''' <summary>
    ''' Temps de course, temps passé sous drapeau rouge et décompte en cours, en millisecondes.
    ''' </summary>
    Public TempsCourse As Integer = 0
    Public TempsDrapeauRouge As Integer = 0
    Public TempsDecomptePerso As Integer = 0
    Public ToursCourse As Integer = 0
    Public ToursCourseDepuisFinTemps As Integer = 0
    Public MeilleurTour As Integer = Constantes.TEMPS_MAX
    Public MeilleurInter(Constantes.NB_CHAMPS_INTER - 1) As Integer

    'Options de FormCourse
    Public TexteMeteo As String = ""
    ''' <summary>
    ''' Temps minimum d'un tour, temps maximum du suivi (tracking) et temps minimum d'un arrêt au
    ''' stand, en millisecondes ; 0 pour aucun.
    ''' </summary>
    Public TempsMinTour As Integer = 0
    Public TempsMaxTracking As Integer = 0
    Public TempsMinStand As Integer = 0
    Public EnregistrerTpsMin As Boolean = False
    Public AutoriserMT1erTour As Boolean = False
    Public AutoriserMTSiBOX As Boolean = False
    Public NePasComptabiliserTourPassageStand As Boolean = False
    Public ArreterTempsCourseDrapeauRouge As Boolean = False
    Public CalculerClassementTour As Boolean = False
    Public SpecialeCircuit As Boolean = False
    Public DepartMinutePleine As Boolean = False
    Public NePasArreterDecodeur As Boolean = False
    Public OffsetHeurePC As Boolean = False
    ''' <summary>
    ''' En secondes.
    ''' </summary>
    Public EcartMaxPeloton As Single = 0
    ''' <summary>
    ''' Tables de points par valeur d'un champ, en trois listes de même longueur : le champ, sa
    ''' valeur et le nom de la table (REPERTOIRE_POINTS).
    ''' </summary>
    Public TablePointsChamps() As String = New String() {}
    Public TablePointsValeurs() As String = New String() {}
    Public TablePointsNoms() As String = New String() {}

    Public Sub New()
        ResetMeilleurTour()
    End Sub

    ''' <summary>
    ''' Returns Nothing when the file is missing or unreadable; PathFichier is set from the file.
    ''' </summary>
    Public Shared Function LireParamCourse(ByVal fichier As String) As Course
        Dim MaCourse As Course = XmlSerialiser.Lire(fichier, GetType(Course))
        If Not MaCourse Is Nothing Then MaCourse.PathFichier = fichier
        Return MaCourse
    End Function

    Public Shared Sub EcrireParamCourse(ByVal fichier As String, ByVal MaCourse As Course)
        XmlSerialiser.Ecrire(fichier, MaCourse)
    End Sub

    ''' <summary>
    ''' Writes the race under the next free Race number of the event and returns its file.
    ''' </summary>
    Public Shared Function CreerCourse(ByVal RepertoireEvenement As String, ByVal MaCourse As Course) As String
        If MaCourse.Id = Guid.Empty Then MaCourse.Id = Guid.NewGuid
        Dim fichier As String = Fichiers.ObtenirFichierSuivant(RepertoireEvenement, Constantes.NOM_FICHIER_COURSE)
        EcrireParamCourse(fichier, MaCourse)
        MaCourse.PathFichier = fichier
        Return fichier
    End Function

    ''' <summary>
    ''' Races of one folder (NumeroDossier -1 for all), sorted by CourseComparer; Nothing when
    ''' there is none.
    ''' </summary>
    Public Shared Function ObtenirToutesCourses(ByVal RepertoireEvenement As String, ByVal NumeroDossier As Integer) As Course()
        Dim MesCourses As New List(Of Course)
        Dim MaCourse As Course
        For Each fichier As String In Directory.GetFiles(RepertoireEvenement, Constantes.NOM_FICHIER_COURSE & "*.xml")
            MaCourse = LireParamCourse(RepertoireEvenement & "\" & Path.GetFileName(fichier))
            If Not MaCourse Is Nothing AndAlso (NumeroDossier = -1 OrElse MaCourse.NumeroDossier = NumeroDossier) Then MesCourses.Add(MaCourse)
        Next
        If MesCourses.Count = 0 Then Return Nothing
        MesCourses.Sort(New CourseComparer)
        Return MesCourses.ToArray
    End Function

    ''' <summary>
    ''' Remet la course dans l'état d'une course pas encore chronométrée ; ses paramètres restent.
    ''' </summary>
    Public Sub ResetParamCourse()
        StatutCourse = Constantes.StatutCourse.Pret
        DrapeauCourse = Constantes.Drapeaux.Vert
        Array.Clear(DrapeauSecteur, 0, DrapeauSecteur.Length)
        DateHeureDrapeauVert = Nothing
        DateHeureDepartPC = Nothing
        TempsCourse = 0
        TempsDrapeauRouge = 0
        TempsDecomptePerso = 0
        ToursCourse = 0
        ToursCourseDepuisFinTemps = 0
        DecompteCourse.InitDecompteProgramme()
        ResetMeilleurTour()
    End Sub

    Public Sub ResetMeilleurTour()
        MeilleurTour = Constantes.TEMPS_MAX
        For i As Integer = 0 To MeilleurInter.Length - 1
            MeilleurInter(i) = Constantes.TEMPS_MAX
        Next
    End Sub

    ''' <summary>
    ''' Retire les statuts que les exigences ont donnés : un statut mis à la main reste.
    ''' </summary>
    Public Sub AnnulerExigences(ByVal MesConcurrents As Concurrents)
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Rows
            If Not MonConcurrent.StatutManuel AndAlso MonConcurrent.Statut <> Constantes.StatutConcurrent.Normal AndAlso
               ((Exigence1 AndAlso MonConcurrent.Statut = Statut1) OrElse (Exigence2 <> 0 AndAlso MonConcurrent.Statut = Statut2)) Then
                MonConcurrent.Statut = Constantes.StatutConcurrent.Normal
            End If
        Next
    End Sub

    ''' <summary>
    ''' Temps de course sans le temps passé sous drapeau rouge, en millisecondes.
    ''' </summary>
    Public Function ObtenirTempsCourseDrapeauRouge() As Integer
        Return TempsCourse - TempsDrapeauRouge
    End Function

    ''' <summary>
    ''' Temps de course dans l'échelle des chronomètres : le temps depuis le départ, ou l'heure du
    ''' jour quand les chronomètres donnent l'heure (ResetTempsCourseStop).
    ''' </summary>
    Public ReadOnly Property ObtenirTempsCourseFormatDecodeur As Integer
        Get
            If ResetTempsCourseStop Then
                Return CInt(Math.Floor(DateHeureDrapeauVert.TimeOfDay.TotalMilliseconds)) + TempsCourse
            End If
            Return TempsCourse
        End Get
    End Property

    ''' <summary>
    ''' Texte de l'exigence de course (Exigence2), comparée au premier de la catégorie donnée
    ''' quand Exigence1erCategorie est coché.
    ''' </summary>
    Public Function ObtenirExigenceTexte(ByVal Categorie As String) As String
        Dim Premier As String = "1"
        If Exigence1erCategorie AndAlso Categorie <> "" Then Premier &= " " & Categorie
        Select Case Exigence2
            Case 1
                Return FormMain.MesIntitulesChamps("NbTour") & " >= " & Param1 & " % (" & Premier & ")"
            Case 2
                Return FormMain.MesIntitulesChamps("MeilleurTour") & " <= " & (100 + Param1) & " % (" & Premier & ")"
            Case 3
                Return FormMain.MesIntitulesChamps("MeilleurTour") & " <= " & ConversionHeure.FromMillseconde(MeilleurTourExigence, ConversionHeure.AfficherFormat.SansLesZeros, PrecisionTemps)
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Classe les concurrents de la course : totaux avec pénalités, exigences (course terminée),
    ''' positions (concurrents classés, puis avec un statut, puis masqués), pénalités de position,
    ''' écarts au premier et au précédent, positions et écarts par catégorie, points de la table
    ''' de points. EcrireFichier enregistre les concurrents.
    ''' </summary>
    Public Sub CalculClassement(ByVal MesConcurrents As Concurrents, ByVal EcrireFichier As Boolean)
        Dim MesRows() As DataSetElite.ConcurentsRow = CType(MesConcurrents.dtConcurrents.Select(), DataSetElite.ConcurentsRow())

        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesRows
            With MonConcurrent
                .TotalTpsCumule = If(.TpsCumule = Constantes.TEMPS_MAX, Constantes.TEMPS_MAX, .TpsCumule + .PenaliteTpsCumule)
                .TotalNbTour = .NbTour + .PenaliteNbTour
                .TotalMeilleurTour = If(.MeilleurTour = Constantes.TEMPS_MAX, Constantes.TEMPS_MAX, .MeilleurTour + .PenaliteMeilleurTour)
            End With
        Next

        AttribuerPositions(MesConcurrents)
        If StatutCourse = Constantes.StatutCourse.Terminee AndAlso (Exigence1 OrElse Exigence2 <> 0) Then
            AnnulerExigences(MesConcurrents)
            AppliquerExigences(MesConcurrents)
            AttribuerPositions(MesConcurrents)
        End If

        Dim Classement() As DataSetElite.ConcurentsRow = CType(MesConcurrents.dtConcurrents.Select("", "Position"), DataSetElite.ConcurentsRow())
        ' Cyclisme : au plus EcartMaxPeloton (s) derrière le précédent au même tour, le concurrent prend son temps
        Dim TempsPrecedent As Integer = If(Classement.Length > 0, Classement(0).TotalTpsCumule, 0)
        For i As Integer = 1 To Classement.Length - 1
            Dim Temps As Integer = Classement(i).TotalTpsCumule
            If EcartMaxPeloton > 0 AndAlso TypeClassement = Constantes.TypeClassement.NT AndAlso Temps <> Constantes.TEMPS_MAX AndAlso Classement(i).TotalNbTour = Classement(i - 1).TotalNbTour AndAlso Temps - TempsPrecedent <= EcartMaxPeloton * 1000 Then Classement(i).TotalTpsCumule = Classement(i - 1).TotalTpsCumule
            TempsPrecedent = Temps
        Next
        CalculerEcarts(Classement, "")
        For Each Categorie As String In MesConcurrents.GetChampsDistinct("Categorie", "")
            Dim ClassementCategorie() As DataSetElite.ConcurentsRow = CType(MesConcurrents.dtConcurrents.Select("Categorie='" & Categorie.Replace("'", "''") & "'", "Position"), DataSetElite.ConcurentsRow())
            For i As Integer = 0 To ClassementCategorie.Length - 1
                ClassementCategorie(i).PositionCategorie = i + 1
            Next
            CalculerEcarts(ClassementCategorie, "Categorie")
        Next
        AttribuerPoints(Classement)

        MesConcurrents.NouveauPassageTeteCourse = Classement.Length > 0 AndAlso Classement(0).NouveauPassage
        If EcrireFichier Then MesConcurrents.Ecrire()
    End Sub

    ' Ordre du classement selon TypeClassement, départage compris
    Private Function ObtenirTri() As String
        Dim Departage As String = If(DepartageClassement = Constantes.DepartageClassement.HeureMeilleurTour, "HeureMeilleurTour", "TotalMeilleurTour, MeilleurTour2e, MeilleurTour3e")
        Select Case TypeClassement
            Case Constantes.TypeClassement.NT
                Return "TotalNbTour DESC, TotalTpsCumule"
            Case Constantes.TypeClassement.Moyenne3MT
                Return "MoyenneMeilleurTour, " & Departage
            Case Constantes.TypeClassement.Distance
                Return "DistanceParcourue DESC, TotalTpsCumule"
            Case Else
                Return "TotalMeilleurTour, " & Departage
        End Select
    End Function

    ''' <summary>
    ''' Positions : les concurrents visibles sans statut, puis ceux avec un statut (par statut),
    ''' puis les masqués, chaque groupe dans l'ordre du type de classement ; une pénalité de
    ''' position place le concurrent à cette position, les autres se suivent autour.
    ''' </summary>
    Private Sub AttribuerPositions(ByVal MesConcurrents As Concurrents)
        Dim Tri As String = ObtenirTri()
        Dim Liste As New List(Of DataRow)
        Liste.AddRange(MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND Statut=" & Constantes.StatutConcurrent.Normal, Tri))
        Liste.AddRange(MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND Statut<>" & Constantes.StatutConcurrent.Normal, "Statut, " & Tri))
        Liste.AddRange(MesConcurrents.dtConcurrents.Select("StatutMasquer=True", Tri))

        Dim Prises As New List(Of Integer)
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Rows
            If MonConcurrent.PenalitePosition > 0 Then Prises.Add(MonConcurrent.PenalitePosition)
        Next
        Dim Position As Integer = 1
        For Each MonConcurrent As DataSetElite.ConcurentsRow In Liste
            If MonConcurrent.PenalitePosition > 0 Then
                MonConcurrent.Position = MonConcurrent.PenalitePosition
            Else
                While Prises.Contains(Position)
                    Position += 1
                End While
                MonConcurrent.Position = Position
                Position += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Ecart au premier et au précédent des concurrents donnés dans l'ordre du classement :
    ''' l'écart en temps, ou en tours (en distance au classement à la distance) quand ils
    ''' diffèrent ; "-" quand celui de derrière en a fait plus. Champs
    ''' choisit les colonnes (""  pour le général, "Categorie" pour la catégorie).
    ''' </summary>
    Private Sub CalculerEcarts(ByVal Classement() As DataSetElite.ConcurentsRow, ByVal Champs As String)
        For i As Integer = 0 To Classement.Length - 1
            If i = 0 Then
                Classement(i)("Ecart1er" & Champs) = Constantes.VALEUR_NULL
                Classement(i)("EcartPrec" & Champs) = Constantes.VALEUR_NULL
            Else
                Classement(i)("Ecart1er" & Champs) = ObtenirEcart(Classement(0), Classement(i))
                Classement(i)("EcartPrec" & Champs) = ObtenirEcart(Classement(i - 1), Classement(i))
            End If
            Classement(i)("Ecart" & Champs) = Classement(i)("Ecart1er" & Champs)
        Next
    End Sub

    Private Function ObtenirEcart(ByVal Devant As DataSetElite.ConcurentsRow, ByVal Derriere As DataSetElite.ConcurentsRow) As String
        Dim TempsDevant, TempsDerriere As Integer
        Select Case TypeClassement
            Case Constantes.TypeClassement.NT, Constantes.TypeClassement.Distance
                Dim Tours As Single = If(TypeClassement = Constantes.TypeClassement.Distance, Devant.DistanceParcourue - Derriere.DistanceParcourue, Devant.TotalNbTour - Derriere.TotalNbTour)
                If Tours < 0 Then Return Constantes.VALEUR_NULL
                If Tours <> 0 Then Return "+" & Tours.ToString("0.##") & If(TypeClassement = Constantes.TypeClassement.Distance, "", " " & My.Resources.lang.ResourceManager.GetString("AbreviationTour", My.Resources.lang.Culture))
                TempsDevant = Devant.TotalTpsCumule
                TempsDerriere = Derriere.TotalTpsCumule
            Case Constantes.TypeClassement.Moyenne3MT
                TempsDevant = Devant.MoyenneMeilleurTour
                TempsDerriere = Derriere.MoyenneMeilleurTour
            Case Else
                TempsDevant = Devant.TotalMeilleurTour
                TempsDerriere = Derriere.TotalMeilleurTour
        End Select
        If TempsDevant = Constantes.TEMPS_MAX OrElse TempsDerriere = Constantes.TEMPS_MAX OrElse TempsDerriere < TempsDevant Then Return Constantes.VALEUR_NULL
        If TempsDerriere = TempsDevant Then Return "+0"
        Return "+" & ConversionHeure.FromMillseconde(TempsDerriere - TempsDevant, ConversionHeure.AfficherFormat.SansLesZeros, PrecisionTemps)
    End Function

    ''' <summary>
    ''' Donne le statut des exigences aux concurrents classés qui ne les remplissent pas :
    ''' Exigence1 sans le passage de la ligne d'arrivée après le drapeau à damier, Exigence2 par
    ''' rapport au premier (de sa catégorie avec Exigence1erCategorie). Un statut mis à la main
    ''' reste.
    ''' </summary>
    Private Sub AppliquerExigences(ByVal MesConcurrents As Concurrents)
        Dim Classes() As DataSetElite.ConcurentsRow = CType(MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND Statut=" & Constantes.StatutConcurrent.Normal, "Position"), DataSetElite.ConcurentsRow())
        If Classes.Length = 0 Then Exit Sub
        For Each MonConcurrent As DataSetElite.ConcurentsRow In Classes
            If MonConcurrent.StatutManuel Then Continue For
            If Exigence1 AndAlso Not MonConcurrent.DrapeauDamier Then
                MonConcurrent.Statut = Statut1
                Continue For
            End If
            Dim Premier As DataSetElite.ConcurentsRow = Classes(0)
            If Exigence1erCategorie Then Premier = Classes.First(Function(c) c.Categorie = MonConcurrent.Categorie)
            If Not RemplitExigence2(MonConcurrent, Premier) Then MonConcurrent.Statut = Statut2
        Next
    End Sub

    Private Function RemplitExigence2(ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal Premier As DataSetElite.ConcurentsRow) As Boolean
        Select Case Exigence2
            Case 1
                Dim Tours As Double = Premier.TotalNbTour * Param1 / 100
                Tours = If(ArrondirNombreSup, Math.Ceiling(Tours), Math.Floor(Tours))
                Return If(ResultatEgalExigence, MonConcurrent.TotalNbTour > Tours, MonConcurrent.TotalNbTour >= Tours)
            Case 2
                If MonConcurrent.TotalMeilleurTour = Constantes.TEMPS_MAX Then Return False
                Dim Limite As Double = Premier.TotalMeilleurTour * (100 + Param1) / 100
                Return If(ResultatEgalExigence, MonConcurrent.TotalMeilleurTour < Limite, MonConcurrent.TotalMeilleurTour <= Limite)
            Case 3
                Return If(ResultatEgalExigence, MonConcurrent.TotalMeilleurTour < MeilleurTourExigence, MonConcurrent.TotalMeilleurTour <= MeilleurTourExigence)
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Points de la table NomTablePoints, ou de celle de la première ligne de TablePointsChamps dont
    ''' le champ a la valeur du concurrent, selon la position des concurrents classés, ou selon leur
    ''' statut quand la table donne des points à ce statut ; PointsBonus au meilleur tour de la
    ''' course avec AjouterPointsPourMT. Sans table, les points ne changent pas.
    ''' </summary>
    Private Sub AttribuerPoints(ByVal Classement() As DataSetElite.ConcurentsRow)
        Dim TableCourse As TablePoints = Nothing
        If NomTablePoints <> "" Then TableCourse = TablePoints.LireTablePoints(Constantes.REPERTOIRE_POINTS & "\" & NomTablePoints & ".xml")
        Dim TablesChamps As New Dictionary(Of String, TablePoints)
        For Each Nom As String In TablePointsNoms.Distinct
            TablesChamps(Nom) = TablePoints.LireTablePoints(Constantes.REPERTOIRE_POINTS & "\" & Nom & ".xml")
        Next
        Dim MeilleurTourCourse As Integer = Constantes.TEMPS_MAX
        For Each MonConcurrent As DataSetElite.ConcurentsRow In Classement
            If Not MonConcurrent.StatutMasquer AndAlso MonConcurrent.MeilleurTour < MeilleurTourCourse Then MeilleurTourCourse = MonConcurrent.MeilleurTour
        Next

        Dim Rang As Integer = 0
        For Each MonConcurrent As DataSetElite.ConcurentsRow In Classement
            Dim MaTable As TablePoints = TableCourse
            For i As Integer = 0 To TablePointsChamps.Length - 1
                If MonConcurrent(TablePointsChamps(i)).ToString = TablePointsValeurs(i) Then
                    MaTable = TablesChamps(TablePointsNoms(i))
                    Exit For
                End If
            Next
            If MaTable IsNot Nothing AndAlso Not MonConcurrent.StatutMasquer Then
                If MonConcurrent.Statut = Constantes.StatutConcurrent.Normal Then
                    MonConcurrent.Points = MaTable.ObtenirPoints(Rang)
                    Rang += 1
                ElseIf MaTable.Statut(MonConcurrent.Statut - 1) <> TablePoints.POINTS_NORMAUX Then
                    MonConcurrent.Points = MaTable.Statut(MonConcurrent.Statut - 1)
                Else
                    MonConcurrent.Points = MaTable.ObtenirPoints(Rang)
                    Rang += 1
                End If
                If AjouterPointsPourMT AndAlso MonConcurrent.MeilleurTour = MeilleurTourCourse AndAlso MeilleurTourCourse <> Constantes.TEMPS_MAX Then MonConcurrent.Points += PointsBonus
            End If
            MonConcurrent.TotalPoints = MonConcurrent.Points + MonConcurrent.PenalitePoints
        Next
    End Sub

    Public Overrides Function ToString() As String
        Return NomCourse
    End Function
End Class
