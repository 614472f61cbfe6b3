Imports System.IO
''' <summary>
''' Fichier des passages d'une course (Passing&lt;N&gt;.bin) : des enregistrements fixes de 52
''' octets, un par passage, rangés dans l'ordre des temps. L'Id d'un passage est son rang dans le
''' fichier. Les temps sont en millisecondes.
''' </summary>
Public Class Passages
    Public Const TAILLE_PASSAGE As Integer = 52

    ''' <summary>
    ''' Statut d'un passage : 0 non attribué, Normal compté, AuxStands passage aux stands, Supprimer
    ''' ignoré, ValiderSansMT compté sans que son temps au tour puisse être un meilleur tour.
    ''' Valider remet un passage à Normal.
    ''' </summary>
    Public Enum Statut As Byte
        Normal = 1
        Valider = 1
        AuxStands = 2
        Supprimer = 3
        ValiderSansMT = 4
    End Enum
    ' Autres noms des statuts d'un passage
    Public Enum EtatPassage As Byte
        Memo = Statut.Normal
        Jouker = Statut.ValiderSansMT
    End Enum
    ' Boucles des décodeurs : la boucle Bnn a l'octet nn + 3
    Public Enum TypeBoucles As Byte
        STA = 2
        BOX = 3
        B01 = 4
        B02 = 5
        B03 = 6
        B04 = 7
        B05 = 8
        B06 = 9
        B07 = 10
        B08 = 11
        B09 = 12
        B10 = 13
        B11 = 14
        B12 = 15
        B13 = 16
        B14 = 17
        B15 = 18
        B16 = 19
        B17 = 20
        B18 = 21
        B19 = 22
        B20 = 23
        B21 = 24
        B22 = 25
        B23 = 26
        B24 = 27
        B25 = 28
        B26 = 29
        B27 = 30
        B28 = 31
        B29 = 32
        B30 = 33
        B31 = 34
        B32 = 35
        B33 = 36
        B34 = 37
        B35 = 38
        B36 = 39
        B37 = 40
        B38 = 41
        B39 = 42
        B40 = 43
        B41 = 44
        B42 = 45
        B43 = 46
        B44 = 47
        B45 = 48
    End Enum

    ''' <summary>
    ''' Lit le passage de rang Index ; son Id est ce rang.
    ''' </summary>
    Public Shared Function LirePassage(ByVal MonFichier As FileStream, ByVal Index As Integer) As Passage
        Dim Octets(TAILLE_PASSAGE - 1) As Byte
        MonFichier.Seek(CLng(Index) * TAILLE_PASSAGE, SeekOrigin.Begin)
        MonFichier.Read(Octets, 0, TAILLE_PASSAGE)

        Dim MonPassage As New Passage
        Dim GuidOctets(15) As Byte
        Array.Copy(Octets, 0, GuidOctets, 0, 16)
        With MonPassage
            .IdConcurrent = New Guid(GuidOctets)
            .IndexChronometre = Octets(16)
            .Canal = Octets(17)
            .Drapeau = Octets(18)
            .Statut = Octets(19)
            .Info = Octets(20)
            .Niveau = Octets(21)
            .Reception = Octets(22)
            .Accus = Octets(23)
            .Bruit = Octets(24)
            .TR = BitConverter.ToInt32(Octets, 25)
            .TpsCumule = BitConverter.ToInt32(Octets, 29)
            .TpsTour = BitConverter.ToInt32(Octets, 33)
            .TpsCellule = BitConverter.ToInt32(Octets, 37)
            .NbTour = BitConverter.ToInt16(Octets, 41)
            .HeurePassage = Date.FromBinary(BitConverter.ToInt64(Octets, 43))
            .Id = Index
            .MonCanalChronometrage = New CanalChronometrage(.IndexChronometre, .Canal)
        End With
        Return MonPassage
    End Function

    Private Shared Sub EcrirePassage(ByVal MonFichier As FileStream, ByVal Index As Integer, ByVal MonPassage As Passage)
        Dim Octets(TAILLE_PASSAGE - 1) As Byte
        With MonPassage
            Array.Copy(.IdConcurrent.ToByteArray, 0, Octets, 0, 16)
            Octets(16) = .IndexChronometre
            Octets(17) = .Canal
            Octets(18) = .Drapeau
            Octets(19) = .Statut
            Octets(20) = .Info
            Octets(21) = .Niveau
            Octets(22) = .Reception
            Octets(23) = .Accus
            Octets(24) = .Bruit
            Array.Copy(BitConverter.GetBytes(.TR), 0, Octets, 25, 4)
            Array.Copy(BitConverter.GetBytes(.TpsCumule), 0, Octets, 29, 4)
            Array.Copy(BitConverter.GetBytes(.TpsTour), 0, Octets, 33, 4)
            Array.Copy(BitConverter.GetBytes(.TpsCellule), 0, Octets, 37, 4)
            Array.Copy(BitConverter.GetBytes(CShort(Math.Max(Short.MinValue, Math.Min(Short.MaxValue, .NbTour)))), 0, Octets, 41, 2)
            Array.Copy(BitConverter.GetBytes(.HeurePassage.ToBinary), 0, Octets, 43, 8)
        End With
        MonFichier.Seek(CLng(Index) * TAILLE_PASSAGE, SeekOrigin.Begin)
        MonFichier.Write(Octets, 0, TAILLE_PASSAGE)
    End Sub

    Private Shared Function OuvrirFichier(ByVal Fichier As String, ByVal Ecrire As Boolean) As FileStream
        If Ecrire Then Return New FileStream(Fichier, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite)
        Return New FileStream(Fichier, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
    End Function

    ' Tous les passages du fichier, dans l'ordre du fichier
    Friend Shared Function LireTousLesPassages(ByVal MonFichier As FileStream) As List(Of Passage)
        Dim MesPassages As New List(Of Passage)
        For i As Integer = 0 To CInt(MonFichier.Length \ TAILLE_PASSAGE) - 1
            MesPassages.Add(LirePassage(MonFichier, i))
        Next
        Return MesPassages
    End Function

    Public Shared Function LirePassageFichier(ByVal Fichier As String, ByVal IdPassage As Integer) As Passage
        Using MonFichier As FileStream = OuvrirFichier(Fichier, False)
            Return LirePassage(MonFichier, IdPassage)
        End Using
    End Function

    ''' <summary>
    ''' Dernier passage du fichier, ou un passage vide (temps 0) quand il n'y en a pas.
    ''' </summary>
    Public Shared Function LireDernierPassageFichier(ByVal Fichier As String) As Passage
        If File.Exists(Fichier) Then
            Using MonFichier As FileStream = OuvrirFichier(Fichier, False)
                Dim NbPassages As Integer = CInt(MonFichier.Length \ TAILLE_PASSAGE)
                If NbPassages > 0 Then Return LirePassage(MonFichier, NbPassages - 1)
            End Using
        End If
        Return New Passage
    End Function

    ''' <summary>
    ''' Ajoute un passage à sa place dans l'ordre des temps (PassageComparer de la course) et
    ''' retourne son Id, -1 en cas d'erreur. Insere est vrai quand le passage n'a pas été ajouté à
    ''' la fin : les Id des passages suivants ont changé.
    ''' </summary>
    Public Shared Function EcrirePassageAjouter(ByVal Fichier As String, ByVal MonPassage As Passage, ByRef Insere As Boolean, ByVal MaCourse As Course, ByVal MesCanaux As CanauxChronometrage) As Integer
        Insere = False
        Try
            Directory.CreateDirectory(Path.GetDirectoryName(Fichier))
            Using MonFichier As FileStream = OuvrirFichier(Fichier, True)
                Dim Comparateur As New PassageComparer(MaCourse.ObtenirTempsCourseFormatDecodeur, MaCourse.ResetTempsCourseStop)
                Dim Index As Integer = CInt(MonFichier.Length \ TAILLE_PASSAGE)
                ' Les passages plus tardifs sont décalés d'un rang vers la fin
                While Index > 0
                    Dim Precedent As Passage = LirePassage(MonFichier, Index - 1)
                    If Comparateur.Compare(Precedent, MonPassage) <= 0 Then Exit While
                    EcrirePassage(MonFichier, Index, Precedent)
                    Index -= 1
                    Insere = True
                End While
                EcrirePassage(MonFichier, Index, MonPassage)
                MonPassage.Id = Index
                Return Index
            End Using
        Catch ex As Exception
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Réécrit le passage IdPassage, puis remet le fichier dans l'ordre des temps si Trier.
    ''' </summary>
    Public Shared Sub EcrirePassageFichier(ByVal Fichier As String, ByVal MonPassage As Passage, ByVal IdPassage As Integer, ByVal Trier As Boolean, ByVal MaCourse As Course, ByVal MesCanaux As CanauxChronometrage)
        Using MonFichier As FileStream = OuvrirFichier(Fichier, True)
            EcrirePassage(MonFichier, IdPassage, MonPassage)
            If Trier Then TrierFichier(MonFichier, MaCourse)
        End Using
    End Sub

    ' Remet tous les passages du fichier dans l'ordre des temps
    Private Shared Sub TrierFichier(ByVal MonFichier As FileStream, ByVal MaCourse As Course)
        Dim MesPassages As List(Of Passage) = LireTousLesPassages(MonFichier)
        ' Tri stable : des passages égaux gardent leur ordre
        Dim Tries As List(Of Passage) = MesPassages.OrderBy(Function(p) p, New PassageComparer(MaCourse.ObtenirTempsCourseFormatDecodeur, MaCourse.ResetTempsCourseStop)).ToList
        For i As Integer = 0 To Tries.Count - 1
            EcrirePassage(MonFichier, i, Tries(i))
        Next
    End Sub

    ''' <summary>
    ''' Change le statut des passages donnés et retourne les Id des concurrents concernés.
    ''' </summary>
    Public Shared Function ModifierStatutPassages(ByVal Fichier As String, ByVal NouveauStatut As Statut, ByVal IdsPassage() As Integer, ByVal MaCourse As Course, ByVal MesCanaux As CanauxChronometrage) As Guid()
        Return ModifierPassages(Fichier, IdsPassage, Sub(p) p.Statut = NouveauStatut)
    End Function

    ''' <summary>
    ''' Met le pilote actif (numéro × 16, 0 pour aucun) dans les bits hauts de l'Info des
    ''' passages donnés et retourne les Id des concurrents concernés.
    ''' </summary>
    Public Shared Function ModifierPiloteActif(ByVal Fichier As String, ByVal PiloteActif As Byte, ByVal IdsPassage() As Integer, ByVal MaCourse As Course, ByVal MonDossier As Dossier) As Guid()
        Return ModifierPassages(Fichier, IdsPassage, Sub(p) p.Info = CByte((p.Info And &HF) Or (PiloteActif And &HF0)))
    End Function

    Private Shared Function ModifierPassages(ByVal Fichier As String, ByVal IdsPassage() As Integer, ByVal Modification As Action(Of Passage)) As Guid()
        Dim IdsConcurrents As New List(Of Guid)
        Using MonFichier As FileStream = OuvrirFichier(Fichier, True)
            Dim NbPassages As Integer = CInt(MonFichier.Length \ TAILLE_PASSAGE)
            For Each IdPassage As Integer In IdsPassage
                If IdPassage < 0 OrElse IdPassage >= NbPassages Then Continue For
                Dim MonPassage As Passage = LirePassage(MonFichier, IdPassage)
                Modification(MonPassage)
                EcrirePassage(MonFichier, IdPassage, MonPassage)
                If MonPassage.IdConcurrent <> Guid.Empty AndAlso Not IdsConcurrents.Contains(MonPassage.IdConcurrent) Then IdsConcurrents.Add(MonPassage.IdConcurrent)
            Next
        End Using
        Return IdsConcurrents.ToArray
    End Function

    ''' <summary>
    ''' Donne au concurrent IdNouveau tous les passages du concurrent IdAncien ; ceux qui
    ''' n'étaient pas attribués deviennent comptés.
    ''' </summary>
    Public Shared Sub IdentifierConcurrent(ByVal Fichier As String, ByVal IdAncien As Guid, ByVal IdNouveau As Guid)
        Using MonFichier As FileStream = OuvrirFichier(Fichier, True)
            For Each MonPassage As Passage In LireTousLesPassages(MonFichier)
                If MonPassage.IdConcurrent = IdAncien Then
                    MonPassage.IdConcurrent = IdNouveau
                    If MonPassage.Statut = 0 Then MonPassage.Statut = Statut.Normal
                    EcrirePassage(MonFichier, MonPassage.Id, MonPassage)
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Attribue un passage manuel à un concurrent, avec le canal et le temps saisis, et retourne
    ''' le passage. ColorierLigne est vrai quand le passage était attribué à un autre concurrent.
    ''' </summary>
    Public Shared Function AttribuerPassageManuel(ByVal Fichier As String, ByVal IdPassage As Integer, ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal IndexChronometre As Byte, ByVal Canal As Byte, ByVal TpsCumule As Integer, ByRef ColorierLigne As Boolean, ByVal MaCourse As Course, ByVal MesCanaux As CanauxChronometrage) As Passage
        Using MonFichier As FileStream = OuvrirFichier(Fichier, True)
            Dim MonPassage As Passage = LirePassage(MonFichier, IdPassage)
            ColorierLigne = MonPassage.IdConcurrent <> Guid.Empty AndAlso MonPassage.IdConcurrent <> MonConcurrent.Id
            MonPassage.IdConcurrent = MonConcurrent.Id
            MonPassage.IndexChronometre = IndexChronometre
            MonPassage.Canal = Canal
            MonPassage.TpsCumule = TpsCumule
            MonPassage.Statut = Statut.Normal
            MonPassage.MonCanalChronometrage = New CanalChronometrage(IndexChronometre, Canal)
            EcrirePassage(MonFichier, IdPassage, MonPassage)
            Return MonPassage
        End Using
    End Function

    ''' <summary>
    ''' Un passage manuel laissé sans concurrent est ignoré.
    ''' </summary>
    Public Shared Sub NePasAttribuerPassageManuel(ByVal Fichier As String, ByVal IdPassage As Integer)
        ModifierPassages(Fichier, New Integer() {IdPassage}, Sub(p)
                                                                  p.IdConcurrent = Guid.Empty
                                                                  p.Statut = Statut.Supprimer
                                                              End Sub)
    End Sub

    ''' <summary>
    ''' Temps cumulé d'un passage pour le concurrent : avec un horaire de départ, le temps du
    ''' passage (une heure du jour) moins celle du départ, un passage après minuit comptant pour le
    ''' lendemain.
    ''' </summary>
    Public Shared Function ObtenirTempsCumule(ByVal MonPassage As Passage, ByVal MesCanaux As CanauxChronometrage, ByVal HoraireDepart As Date) As Integer
        If HoraireDepart.Year = 1 Then Return MonPassage.TpsCumule
        Dim Temps As Integer = MonPassage.TpsCumule - CInt(Math.Floor(HoraireDepart.TimeOfDay.TotalMilliseconds))
        If Temps < 0 Then Temps += 86400000
        Return Temps
    End Function

    ' Colonnes d'un concurrent que le rejeu des passages ne remet pas à zéro : son identité et ce
    ' qui est saisi à la main
    Private Shared ReadOnly ColonnesConservees() As String = {"PenaliteTpsCumule", "PenaliteNbTour", "PenaliteMeilleurTour", "PenalitePoints", "PenalitePosition",
        "Statut", "StatutMasquer", "StatutManuel", "NonIdentifier", "AjoutAutomatique", "Commentaire", "PositionDepart", "HoraireDepart", "HoraireTempsDecale",
        "TpsDepartDecale", "Piste", "PiloteActif", "DistanceDepart", "DistanceTour", "DistanceFinale", "NbTourFaire", "DistanceTotalFaire", "Points"}

    ''' <summary>
    ''' Canaux qui valent pour la course : les siens, ou ceux de son dossier.
    ''' </summary>
    Private Shared Function ObtenirCanaux(ByVal MaCourse As Course, ByVal MonDossier As Dossier) As CanauxChronometrage
        If MaCourse.UtiliserCanauxChronometrageDossier AndAlso MonDossier IsNot Nothing Then Return MonDossier.MesCanauxChronometrage
        Return MaCourse.MesCanauxChronometrage
    End Function

    ''' <summary>
    ''' Remet à zéro les résultats des concurrents donnés, puis rejoue les passages IndexDebut à
    ''' IndexFin du fichier qui sont à eux ; le numéro de tour et le temps au tour calculés sont
    ''' réécrits dans chaque passage. Un drapeau à damier marque l'arrivée des concurrents qui
    ''' passent la ligne après lui (ou entrent aux stands, avec AutoriserDamierSiBOX).
    ''' </summary>
    Public Shared Sub RemplirTousLesPassages(ByVal Fichier As String, ByVal MesConcurrents As Concurrents, ByVal IdsConcurrents() As Guid, ByVal MaCourse As Course, ByVal MonDossier As Dossier, ByVal IndexDebut As Integer, ByVal IndexFin As Integer)
        Dim MesCanaux As CanauxChronometrage = ObtenirCanaux(MaCourse, MonDossier)
        Dim Ids As New HashSet(Of Guid)(IdsConcurrents)

        For Each Id As Guid In Ids
            Dim MonConcurrent As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.FindById(Id)
            If MonConcurrent Is Nothing Then Continue For
            For Each MaColonne As DataColumn In MesConcurrents.dtConcurrents.Columns
                If Array.IndexOf(Constantes.CHAMPS_GENERAUX, MaColonne.ColumnName) = -1 AndAlso Array.IndexOf(ColonnesConservees, MaColonne.ColumnName) = -1 AndAlso
                   Not MaColonne.ColumnName.StartsWith("Info") AndAlso MaColonne.DefaultValue IsNot DBNull.Value Then
                    MonConcurrent(MaColonne) = MaColonne.DefaultValue
                End If
            Next
        Next
        If Not File.Exists(Fichier) Then Exit Sub

        MesCanaux.CreerCacheCanaux()
        Dim TempsDamier As Integer = Constantes.TEMPS_MAX
        Using MonFichier As FileStream = OuvrirFichier(Fichier, True)
            Dim NbPassages As Integer = CInt(MonFichier.Length \ TAILLE_PASSAGE)
            For Index As Integer = Math.Max(0, IndexDebut) To Math.Min(IndexFin, NbPassages - 1)
                Dim MonPassage As Passage = LirePassage(MonFichier, Index)
                If MonPassage.IdConcurrent = Guid.Empty Then
                    ' Drapeau de la course : le damier arrête la course pour ceux qui passent après
                    If MonPassage.Drapeau = Constantes.Drapeaux.Damier AndAlso MonPassage.TpsCumule < TempsDamier Then TempsDamier = MonPassage.TpsCumule
                    Continue For
                End If
                If Not Ids.Contains(MonPassage.IdConcurrent) Then Continue For
                Dim MonConcurrent As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.FindById(MonPassage.IdConcurrent)
                If MonConcurrent Is Nothing Then Continue For
                If MonConcurrent.DrapeauDamier Then Continue For

                Dim NbTour As Integer = MonPassage.NbTour
                Dim TpsTour As Integer = MonPassage.TpsTour
                RemplirPassage(MonPassage, MonConcurrent, MaCourse, MonDossier, MesCanaux)
                If MonPassage.TpsCumule >= TempsDamier AndAlso (MonPassage.EstCanalStandard OrElse (MaCourse.AutoriserDamierSiBOX AndAlso MonPassage.Statut = Statut.AuxStands)) Then MonConcurrent.DrapeauDamier = True
                If MonPassage.NbTour <> NbTour OrElse MonPassage.TpsTour <> TpsTour Then EcrirePassage(MonFichier, Index, MonPassage)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Applique un passage à son concurrent. Sur la ligne d'arrivée de sa piste : un tour de plus
    ''' (le premier passage ne compte pour un tour qu'avec Compter1erTourComplet), le temps cumulé
    ''' et au tour, les trois meilleurs tours (pas pour un passage ValiderSansMT, ni pour un tour
    ''' passé par les stands sans AutoriserMTSiBOX) et la moyenne des meilleurs tours ; sur la fin
    ''' d'un secteur : le temps intermédiaire et son meilleur ; sur l'entrée et la sortie des
    ''' stands : les passages aux stands. Un tour passé par les stands ne compte pas avec
    ''' NePasComptabiliserTourPassageStand. Un passage supprimé ou non attribué est ignoré.
    ''' </summary>
    Public Shared Sub RemplirPassage(ByVal MonPassage As Passage, ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal MaCourse As Course, ByVal MonDossier As Dossier, ByVal MesCanaux As CanauxChronometrage)
        If MonPassage.Statut = Statut.Supprimer OrElse MonPassage.Statut = 0 Then Exit Sub
        Dim MonCanal As New CanalChronometrage(MonPassage.IndexChronometre, MonPassage.Canal)
        MonPassage.MonCanalChronometrage = MonCanal

        ' Temps depuis le départ de la course, ou depuis le départ du concurrent en départ décalé
        Dim TpsCumule As Integer = MonPassage.TpsCumule
        If MaCourse.DepartDecale Then
            TpsCumule = ObtenirTempsCumule(MonPassage, MesCanaux, MonConcurrent.HoraireDepart)
        ElseIf MaCourse.ResetTempsCourseStop AndAlso MaCourse.DateHeureDrapeauVert <> Nothing Then
            TpsCumule -= CInt(Math.Floor(MaCourse.DateHeureDrapeauVert.TimeOfDay.TotalMilliseconds))
            If TpsCumule < 0 Then TpsCumule += 86400000
        End If

        MonConcurrent.IndexChronometre = MonPassage.IndexChronometre
        MonConcurrent.Canal = MonPassage.Canal
        MonConcurrent.TpsCumulePassage = TpsCumule
        MonConcurrent.FlagDivers = Constantes.FlagDivers.NouveauPassage
        MonPassage.EstCanalStandard = MesCanaux.EstCanalStandard(MonCanal, MonConcurrent.Piste)
        Dim NumSecteur As Integer = MesCanaux.ObtenirNumSecteur(MonCanal)
        Dim NumInfo As Integer = MesCanaux.ObtenirNumInfo(MonCanal)
        If NumInfo > 0 Then MonConcurrent("Info" & NumInfo) = TpsCumule.ToString

        If MonPassage.EstCanalStandard OrElse (MaCourse.CompterInterCommeTour AndAlso NumSecteur <> -1) Then
            ' Un passage moins de TempsMinTour après le précédent sur la ligne ne fait pas un tour
            If MonConcurrent.TpsCumule <> Constantes.TEMPS_MAX AndAlso TpsCumule - MonConcurrent.TpsCumule < MaCourse.TempsMinTour Then Exit Sub
            MonConcurrent.FlagDivers = MonConcurrent.FlagDivers Or Constantes.FlagDivers.PassagePiste
            ' Tour passé par les stands : une entrée des stands depuis le dernier passage sur la ligne
            Dim TourStand As Boolean = MonConcurrent.NbStand > 0 AndAlso MonConcurrent.TourDepuisStand = 0
            Dim TpsTour As Integer
            If MonConcurrent.TpsCumule = Constantes.TEMPS_MAX Then
                TpsTour = TpsCumule
                MonConcurrent.NbTour = If(MaCourse.Compter1erTourComplet, 1, 0)
            Else
                TpsTour = TpsCumule - MonConcurrent.TpsCumule
                If Not (TourStand AndAlso MaCourse.NePasComptabiliserTourPassageStand) Then MonConcurrent.NbTour += 1
            End If
            MonConcurrent.TpsCumule = TpsCumule
            MonConcurrent.TpsCumuleReel = TpsCumule
            MonConcurrent.TourDepuisStand += 1
            MonPassage.NbTour = CInt(MonConcurrent.NbTour)
            MonPassage.TpsTour = TpsTour

            If MonConcurrent.NbTour >= 1 Then
                MonConcurrent.TpsTour = TpsTour
                For i As Integer = 12 To 2 Step -1
                    MonConcurrent("TpsTour" & i) = MonConcurrent("TpsTour" & (i - 1))
                Next
                MonConcurrent.TpsTour1 = TpsTour
                If MonPassage.Statut <> Statut.ValiderSansMT AndAlso (MaCourse.AutoriserMTSiBOX OrElse Not TourStand) Then EnregistrerMeilleurTour(MonConcurrent, MaCourse, TpsTour, TpsCumule)
                Dim Longueur As Single = If(MonDossier Is Nothing, 0, MonDossier.MonCircuit.LongueurCircuit)
                If Longueur > 0 AndAlso TpsTour > 0 Then
                    MonPassage.Vitesse = Longueur * 3600000 / TpsTour
                    MonConcurrent.VitesseMoyTour = MonPassage.Vitesse
                    MonConcurrent.VitesseMoyTotal = CSng(Longueur * MonConcurrent.NbTour * 3600000 / Math.Max(1, TpsCumule))
                    If MonConcurrent.MeilleurTour <> Constantes.TEMPS_MAX Then MonConcurrent.VitesseMeilleur = Longueur * 3600000 / MonConcurrent.MeilleurTour
                End If
            End If
            MonConcurrent.DistanceParcourue = MonConcurrent.DistanceDepart + Math.Max(0, MonConcurrent.NbTour) * MonConcurrent.DistanceTour
            MonConcurrent.ResetInter = True
        ElseIf NumSecteur <> -1 Then
            ' Temps du secteur depuis le dernier passage sur la ligne
            Dim NumInter As Integer = NumSecteur + 1
            Dim Depart As Integer = If(MonConcurrent.TpsCumule = Constantes.TEMPS_MAX, 0, MonConcurrent.TpsCumule)
            Dim TpsInter As Integer = TpsCumule - Depart
            MonConcurrent("Inter" & NumInter) = TpsInter
            MonConcurrent.TpsCumuleInter = TpsCumule
            MonConcurrent.ResetInter = False
            If TpsInter > 0 AndAlso TpsInter < CInt(MonConcurrent("MeilleurInter" & NumInter)) Then
                MonConcurrent("MeilleurInter" & NumInter) = TpsInter
                MonConcurrent("AuTourMeilleurInter" & NumInter) = CInt(MonConcurrent.NbTour) + 1
                If TpsInter < MaCourse.MeilleurInter(NumSecteur) Then MaCourse.MeilleurInter(NumSecteur) = TpsInter
            End If
        ElseIf MesCanaux.MonCanalChronometrage(2).EstEgal(MonCanal) Then
            ' Entrée des stands
            MonPassage.Statut = Statut.AuxStands
            MonConcurrent.NbStand += 1
            MonConcurrent.EntreeStand = TpsCumule
            MonConcurrent.TourDepuisStand = 0
            MonConcurrent.FlagDivers = MonConcurrent.FlagDivers Or Constantes.FlagDivers.EntreeStand
        ElseIf MesCanaux.MonCanalChronometrage(3).EstEgal(MonCanal) Then
            ' Sortie des stands
            MonConcurrent.SortieStand = TpsCumule
            If MonConcurrent.EntreeStand <> 0 AndAlso TpsCumule > MonConcurrent.EntreeStand Then
                MonConcurrent.TpsStand = TpsCumule - MonConcurrent.EntreeStand
                MonConcurrent.TpsTotalStand += MonConcurrent.TpsStand
            End If
            MonConcurrent.FlagDivers = MonConcurrent.FlagDivers Or Constantes.FlagDivers.SortieStand
        End If
    End Sub

    ' Classe un temps au tour parmi les trois meilleurs tours du concurrent, et le meilleur tour de
    ' la course ; la moyenne porte sur les meilleurs tours connus (trois au plus). Le premier passage
    ' compté comme un tour (Compter1erTourComplet) n'est un meilleur tour qu'avec AutoriserMT1erTour.
    Private Shared Sub EnregistrerMeilleurTour(ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal MaCourse As Course, ByVal TpsTour As Integer, ByVal TpsCumule As Integer)
        If TpsTour <= 0 Then Exit Sub
        Dim Tour As Integer = CInt(MonConcurrent.NbTour)
        If Tour = 1 AndAlso MaCourse.Compter1erTourComplet AndAlso Not MaCourse.AutoriserMT1erTour Then Exit Sub
        With MonConcurrent
            If TpsTour < .MeilleurTour Then
                .MeilleurTour3e = .MeilleurTour2e : .AuTour3e = .AuTour2e : .HeureMeilleurTour3e = .HeureMeilleurTour2e
                .MeilleurTour2e = .MeilleurTour : .AuTour2e = .AuTour : .HeureMeilleurTour2e = .HeureMeilleurTour
                .MeilleurTour = TpsTour : .AuTour = Tour : .HeureMeilleurTour = TpsCumule
                .PiloteMeilleurTour = .PiloteActif
            ElseIf TpsTour < .MeilleurTour2e Then
                .MeilleurTour3e = .MeilleurTour2e : .AuTour3e = .AuTour2e : .HeureMeilleurTour3e = .HeureMeilleurTour2e
                .MeilleurTour2e = TpsTour : .AuTour2e = Tour : .HeureMeilleurTour2e = TpsCumule
            ElseIf TpsTour < .MeilleurTour3e Then
                .MeilleurTour3e = TpsTour : .AuTour3e = Tour : .HeureMeilleurTour3e = TpsCumule
            End If
            Dim Meilleurs As Integer() = New Integer() {.MeilleurTour, .MeilleurTour2e, .MeilleurTour3e}.Where(Function(t) t <> Constantes.TEMPS_MAX).ToArray
            .NbMeilleurTour = Meilleurs.Length
            .MoyenneMeilleurTour = If(Meilleurs.Length = 0, Constantes.TEMPS_MAX, CInt(Meilleurs.Average))
        End With
        If TpsTour < MaCourse.MeilleurTour Then MaCourse.MeilleurTour = TpsTour
    End Sub

    ''' <summary>
    ''' Vrai quand ce passage termine la course : pour le premier du classement (ou pour chaque
    ''' concurrent en départ décalé), le nombre de tours d'arrivée atteint (ArriveeAuto 1), le
    ''' temps de course atteint (2), ou après ce temps, le nombre de tours fait depuis (3).
    ''' </summary>
    Public Shared Function VerifierArriveeAutomatique(ByVal MaCourse As Course, ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal MonPassage As Passage) As Boolean
        If Not MaCourse.DepartDecale AndAlso (MonConcurrent.Position <> 1 OrElse MaCourse.DrapeauCourse = Constantes.Drapeaux.Damier) Then Return False
        Dim TempsCourse As Integer = If(MaCourse.DepartDecale, MonConcurrent.TpsCumule, MonPassage.TpsCumule - MaCourse.TempsDrapeauRouge)
        Select Case MaCourse.ArriveeAuto
            Case Constantes.ArriveeAuto.NbTour
                Return MonConcurrent.NbTour >= MaCourse.ArriveeTours
            Case Constantes.ArriveeAuto.Temps
                Return TempsCourse >= MaCourse.ArriveeTemps
            Case Constantes.ArriveeAuto.TempsEtTours
                Return TempsCourse >= MaCourse.ArriveeTemps AndAlso MaCourse.ToursCourse - MaCourse.ToursCourseDepuisFinTemps >= MaCourse.ArriveeTours
            Case Else
                Return False
        End Select
    End Function
End Class
