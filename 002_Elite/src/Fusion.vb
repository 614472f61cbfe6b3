Imports System.IO
Imports System.Xml.Serialization
''' <summary>
''' Fusion de courses d'un dossier (Merge&lt;N&gt;.xml) : les résultats de FichiersCourses
''' (chemins relatifs au répertoire Data), classés selon TypeFusion et MethodeCalcul.
''' </summary>
<Serializable()> Public Class Fusion
    ''' <summary>
    ''' Valeurs de TypeFusion.
    ''' </summary>
    Public Enum TypeFusions
        MT = 0
        NT = 1
        Points = 2
        PointsInverse = 3
        StartList = 4
        Distance = 5
        FusionMeilleurTour = 6
        FusionMeilleurTour3 = 7
    End Enum
    Public Enum TypeFusionsExtra
        Aucune = 0
    End Enum

    Public Id As Guid = Guid.Empty
    Public NomFusion As String = ""
    Public TypeFusion As Integer = TypeFusions.MT
    Public TypeFusionExtra As Integer = TypeFusionsExtra.Aucune
    ''' <summary>
    ''' Constantes.TypeCalcul.
    ''' </summary>
    Public MethodeCalcul As Integer = Constantes.TypeCalcul.SommeResultats
    Public NbResultatsObligatoire As Integer = 1
    Public FichiersCourses() As String = New String() {}
    Public NomsCourses() As String = New String() {}
    Public NumeroDossier As Integer = -1
    Public PrecisionTemps As ConversionHeure.PrecisionTemps = ConversionHeure.PrecisionTemps.Millieme
    <XmlIgnore()> Public PathFichier As String

    ''' <summary>
    ''' Returns Nothing when the file is missing or unreadable; PathFichier is set from the file.
    ''' </summary>
    Public Shared Function LireParamFusion(ByVal fichier As String) As Fusion
        Dim MaFusion As Fusion = XmlSerialiser.Lire(fichier, GetType(Fusion))
        If Not MaFusion Is Nothing Then MaFusion.PathFichier = fichier
        Return MaFusion
    End Function

    Public Shared Sub EcrireParamFusion(ByVal fichier As String, ByVal MaFusion As Fusion)
        XmlSerialiser.Ecrire(fichier, MaFusion)
    End Sub

    ''' <summary>
    ''' Writes the merge under the next free Merge number of the event, with a new Id when it has
    ''' none, and returns its file.
    ''' </summary>
    Public Shared Function CreerFusion(ByVal RepertoireEvenement As String, ByVal MaFusion As Fusion) As String
        If MaFusion.Id = Guid.Empty Then MaFusion.Id = Guid.NewGuid
        Dim fichier As String = Fichiers.ObtenirFichierSuivant(RepertoireEvenement, Constantes.NOM_FICHIER_FUSION)
        EcrireParamFusion(fichier, MaFusion)
        MaFusion.PathFichier = fichier
        Return fichier
    End Function

    ''' <summary>
    ''' Merges of one folder (NumeroDossier -1 for all), by name; Nothing when there is none.
    ''' </summary>
    Public Shared Function ObtenirToutesFusions(ByVal RepertoireEvenement As String, ByVal NumeroDossier As Integer) As Fusion()
        Dim MesFusions As New List(Of Fusion)
        Dim MaFusion As Fusion
        For Each fichier As String In Directory.GetFiles(RepertoireEvenement, Constantes.NOM_FICHIER_FUSION & "*.xml")
            MaFusion = LireParamFusion(RepertoireEvenement & "\" & Path.GetFileName(fichier))
            If Not MaFusion Is Nothing AndAlso (NumeroDossier = -1 OrElse MaFusion.NumeroDossier = NumeroDossier) Then MesFusions.Add(MaFusion)
        Next
        If MesFusions.Count = 0 Then Return Nothing
        MesFusions.Sort(Function(x, y) String.Compare(x.NomFusion, y.NomFusion, True))
        Return MesFusions.ToArray
    End Function

    ''' <summary>
    ''' Recalcule la fusion depuis ses courses : pour chaque concurrent classé (même Id d'une
    ''' course à l'autre), son résultat dans chaque course (colonne Info de la course), combiné
    ''' selon MethodeCalcul dans la colonne du type de fusion, le nombre de résultats dans NbStand,
    ''' puis les positions (ceux qui ont au moins NbResultatsObligatoire résultats d'abord) et les
    ''' écarts. Le résultat est enregistré dans le fichier des concurrents de la fusion.
    ''' </summary>
    Public Sub CalculClassement()
        Dim MesConcurrentsFusion As New Concurrents(Fichiers.ObtenirFichierConcurrent(PathFichier))
        Dim Resultats As New Dictionary(Of Guid, List(Of Double()))
        MesConcurrentsFusion.dtConcurrents.Clear()

        For i As Integer = 0 To FichiersCourses.Length - 1
            Dim MesConcurrentsCourse As New Concurrents(Fichiers.ObtenirFichierConcurrent(Constantes.REPERTOIRE_DATA & "\" & FichiersCourses(i)))
            For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrentsCourse.dtConcurrents.Select("StatutMasquer=False AND Statut=" & Constantes.StatutConcurrent.Normal)
                Dim Valeur() As Double = ObtenirResultat(MonConcurrent)
                If Valeur Is Nothing Then Continue For
                Dim MonConcurrentFusion As DataSetElite.ConcurentsRow = MesConcurrentsFusion.dtConcurrents.FindById(MonConcurrent.Id)
                If MonConcurrentFusion Is Nothing Then
                    Dim MaCopie As New ConcurrentsCopies
                    MaCopie.CopierConcurrent(MonConcurrent)
                    MaCopie.CollerConcurrent(MesConcurrentsFusion, False, True, False, False, False, False, ConcurrentsCopies.TypeDestination.Course)
                    MonConcurrentFusion = MesConcurrentsFusion.dtConcurrents.FindById(MonConcurrent.Id)
                    Resultats.Add(MonConcurrent.Id, New List(Of Double()))
                End If
                MonConcurrentFusion("Info" & (i + 1)) = Concurrents.GetChampsConcurrents(Nothing, MonConcurrent, ObtenirColonneResultat(), PrecisionTemps, True, False, True).ToString
                Resultats(MonConcurrent.Id).Add(Valeur)
            Next
        Next

        For Each Resultat As KeyValuePair(Of Guid, List(Of Double())) In Resultats
            Dim MonConcurrentFusion As DataSetElite.ConcurentsRow = MesConcurrentsFusion.dtConcurrents.FindById(Resultat.Key)
            Dim Total() As Double = Combiner(Resultat.Value)
            MonConcurrentFusion.NbStand = Resultat.Value.Count
            Select Case TypeFusion
                Case TypeFusions.NT
                    MonConcurrentFusion.NbTour = CSng(Total(0))
                    MonConcurrentFusion.TpsCumule = CInt(Total(1))
                Case TypeFusions.Points, TypeFusions.PointsInverse
                    MonConcurrentFusion.Points = CSng(Total(0))
                Case TypeFusions.StartList
                    MonConcurrentFusion.MoyenneMeilleurTour = CInt(Total(0))
                Case TypeFusions.Distance
                    MonConcurrentFusion.DistanceParcourue = CSng(Total(0))
                Case Else
                    MonConcurrentFusion.MeilleurTour = CInt(Total(0))
            End Select
            MonConcurrentFusion.TotalNbTour = MonConcurrentFusion.NbTour
            MonConcurrentFusion.TotalTpsCumule = MonConcurrentFusion.TpsCumule
            MonConcurrentFusion.TotalMeilleurTour = MonConcurrentFusion.MeilleurTour
            MonConcurrentFusion.TotalPoints = MonConcurrentFusion.Points
        Next

        Dim Tri As String = ObtenirTri()
        Dim Classement As New List(Of DataSetElite.ConcurentsRow)
        Classement.AddRange(MesConcurrentsFusion.dtConcurrents.Select("NbStand>=" & NbResultatsObligatoire, Tri))
        Classement.AddRange(MesConcurrentsFusion.dtConcurrents.Select("NbStand<" & NbResultatsObligatoire, "NbStand DESC, " & Tri))
        For i As Integer = 0 To Classement.Count - 1
            Classement(i).Position = i + 1
            Classement(i).Ecart1er = If(i = 0, Constantes.VALEUR_NULL, ObtenirEcart(Classement(0), Classement(i)))
            Classement(i).EcartPrec = If(i = 0, Constantes.VALEUR_NULL, ObtenirEcart(Classement(i - 1), Classement(i)))
            Classement(i).Ecart = Classement(i).Ecart1er
        Next
        MesConcurrentsFusion.Ecrire()
    End Sub

    ' Colonne du résultat d'une course que la fusion reprend
    Private Function ObtenirColonneResultat() As String
        Select Case TypeFusion
            Case TypeFusions.NT : Return "TpsCumule"
            Case TypeFusions.Points, TypeFusions.PointsInverse : Return "TotalPoints"
            Case TypeFusions.StartList : Return "MoyenneMeilleurTour"
            Case TypeFusions.Distance : Return "DistanceParcourue"
            Case TypeFusions.FusionMeilleurTour : Return "MeilleurTour2e"
            Case TypeFusions.FusionMeilleurTour3 : Return "MeilleurTour3e"
            Case Else : Return "TotalMeilleurTour"
        End Select
    End Function

    ''' <summary>
    ''' Résultat d'un concurrent dans une course (tours et temps pour NT), Nothing sans résultat.
    ''' </summary>
    Private Function ObtenirResultat(ByVal MonConcurrent As DataSetElite.ConcurentsRow) As Double()
        Select Case TypeFusion
            Case TypeFusions.NT
                If MonConcurrent.TotalTpsCumule = Constantes.TEMPS_MAX Then Return Nothing
                Return New Double() {MonConcurrent.TotalNbTour, MonConcurrent.TotalTpsCumule}
            Case TypeFusions.Points, TypeFusions.PointsInverse
                Return New Double() {MonConcurrent.TotalPoints}
            Case TypeFusions.Distance
                Return New Double() {MonConcurrent.DistanceParcourue}
            Case Else
                Dim Temps As Integer = CInt(MonConcurrent(ObtenirColonneResultat()))
                If Temps = Constantes.TEMPS_MAX Then Return Nothing
                Return New Double() {Temps}
        End Select
    End Function

    ' Le plus grand est le meilleur pour les tours, les points et la distance
    Private Function PlusGrandMeilleur() As Boolean
        Return TypeFusion = TypeFusions.NT OrElse TypeFusion = TypeFusions.Points OrElse TypeFusion = TypeFusions.Distance
    End Function

    ''' <summary>
    ''' Combine les résultats d'un concurrent selon MethodeCalcul (Constantes.TypeCalcul) :
    ''' somme, meilleur, régularité (écart entre le meilleur et le moins bon), moyenne, ou
    ''' résultat de la dernière course. SommeXMeilleurResultats et RegulariteXMeilleurTours, qui
    ''' n'ont pas de nombre X dans une fusion, se calculent comme la somme et la régularité.
    ''' </summary>
    Private Function Combiner(ByVal Valeurs As List(Of Double())) As Double()
        Dim NbValeurs As Integer = Valeurs(0).Length
        Dim Total(NbValeurs - 1) As Double
        For k As Integer = 0 To NbValeurs - 1
            Dim Liste As List(Of Double) = Valeurs.Select(Function(v) v(k)).ToList
            Select Case MethodeCalcul
                Case Constantes.TypeCalcul.MeilleurResultat
                    Total(k) = Valeurs.OrderBy(Function(v) If(PlusGrandMeilleur(), -v(0), v(0))).ThenBy(Function(v) v(v.Length - 1)).First()(k)
                Case Constantes.TypeCalcul.Regularite, Constantes.TypeCalcul.RegulariteXMeilleurTours
                    Total(k) = Liste.Max - Liste.Min
                Case Constantes.TypeCalcul.Moyenne, Constantes.TypeCalcul.MoyenneParPilote
                    Total(k) = Liste.Average
                Case Constantes.TypeCalcul.ResultatCombineDerniereManche
                    Total(k) = Liste(Liste.Count - 1)
                Case Else
                    Total(k) = Liste.Sum
            End Select
        Next
        Return Total
    End Function

    Private Function ObtenirTri() As String
        If MethodeCalcul = Constantes.TypeCalcul.Regularite OrElse MethodeCalcul = Constantes.TypeCalcul.RegulariteXMeilleurTours Then
            Return If(TypeFusion = TypeFusions.NT, "NbTour, TpsCumule", ObtenirColonneTri())
        End If
        Select Case TypeFusion
            Case TypeFusions.NT : Return "NbTour DESC, TpsCumule"
            Case TypeFusions.Points, TypeFusions.Distance : Return ObtenirColonneTri() & " DESC"
            Case Else : Return ObtenirColonneTri()
        End Select
    End Function

    Private Function ObtenirColonneTri() As String
        Select Case TypeFusion
            Case TypeFusions.Points, TypeFusions.PointsInverse : Return "Points"
            Case TypeFusions.StartList : Return "MoyenneMeilleurTour"
            Case TypeFusions.Distance : Return "DistanceParcourue"
            Case Else : Return "MeilleurTour"
        End Select
    End Function

    Private Function ObtenirEcart(ByVal Devant As DataSetElite.ConcurentsRow, ByVal Derriere As DataSetElite.ConcurentsRow) As String
        Select Case TypeFusion
            Case TypeFusions.NT
                If Devant.NbTour <> Derriere.NbTour Then Return (Devant.NbTour - Derriere.NbTour).ToString("0.##")
                Return "+" & ConversionHeure.FromMillseconde(Math.Abs(Derriere.TpsCumule - Devant.TpsCumule), ConversionHeure.AfficherFormat.SansLesZeros, PrecisionTemps)
            Case TypeFusions.Points, TypeFusions.PointsInverse, TypeFusions.Distance
                Return Math.Abs(CDbl(Devant(ObtenirColonneTri())) - CDbl(Derriere(ObtenirColonneTri()))).ToString("0.##")
            Case Else
                Return "+" & ConversionHeure.FromMillseconde(Math.Abs(CInt(Derriere(ObtenirColonneTri())) - CInt(Devant(ObtenirColonneTri()))), ConversionHeure.AfficherFormat.SansLesZeros, PrecisionTemps)
        End Select
    End Function

    Public Overrides Function ToString() As String
        Return NomFusion
    End Function
End Class
