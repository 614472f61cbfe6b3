Imports System.IO
Imports System.Xml.Serialization
''' <summary>
''' Copie automatique de concurrents d'un dossier (Copy&lt;N&gt;.xml) : les concurrents des
''' courses sources, classés selon TypeClassement, sont répartis dans les courses destinations.
''' Les courses sont données par leur chemin relatif au répertoire Data.
''' </summary>
<Serializable()> Public Class CopieConcurrent
    Public Id As Guid = Guid.Empty
    Public NomCopie As String = ""
    Public CoursesSource() As String = New String() {}
    Public CoursesDestination() As String = New String() {}
    Public NomsCourses() As String = New String() {}
    ''' <summary>
    ''' 0 ou 1 (intitulés TypeCopie1 et TypeCopie2).
    ''' </summary>
    Public TypeCopie As Integer = 0
    ''' <summary>
    ''' Classement des concurrents copiés : une valeur de WsElite.TypeCopie.
    ''' </summary>
    Public TypeClassement As Integer = WsElite.TypeCopie.MeilleurTour
    Public NumeroDossier As Integer = -1
    <XmlIgnore()> Public PathFichier As String

    ''' <summary>
    ''' Returns Nothing when the file is missing or unreadable; PathFichier is set from the file.
    ''' </summary>
    Public Shared Function LireParamCopieConcurrent(ByVal fichier As String) As CopieConcurrent
        Dim MaCopie As CopieConcurrent = XmlSerialiser.Lire(fichier, GetType(CopieConcurrent))
        If Not MaCopie Is Nothing Then MaCopie.PathFichier = fichier
        Return MaCopie
    End Function

    Public Shared Sub EcrireParamCopieConcurrent(ByVal fichier As String, ByVal MaCopie As CopieConcurrent)
        XmlSerialiser.Ecrire(fichier, MaCopie)
    End Sub

    ''' <summary>
    ''' Writes the copy under the next free Copy number of the event and returns its file.
    ''' </summary>
    Public Shared Function CreerCopieConcurrent(ByVal RepertoireEvenement As String, ByVal MaCopie As CopieConcurrent) As String
        If MaCopie.Id = Guid.Empty Then MaCopie.Id = Guid.NewGuid
        Dim fichier As String = Fichiers.ObtenirFichierSuivant(RepertoireEvenement, Constantes.NOM_FICHIER_COPIECONCURRENT)
        EcrireParamCopieConcurrent(fichier, MaCopie)
        MaCopie.PathFichier = fichier
        Return fichier
    End Function

    ''' <summary>
    ''' Copies of one folder (NumeroDossier -1 for all), by name; Nothing when there is none.
    ''' </summary>
    Public Shared Function ObtenirToutesCopieConcurrents(ByVal RepertoireEvenement As String, ByVal NumeroDossier As Integer) As CopieConcurrent()
        Dim MesCopies As New List(Of CopieConcurrent)
        Dim MaCopie As CopieConcurrent
        For Each fichier As String In Directory.GetFiles(RepertoireEvenement, Constantes.NOM_FICHIER_COPIECONCURRENT & "*.xml")
            MaCopie = LireParamCopieConcurrent(RepertoireEvenement & "\" & Path.GetFileName(fichier))
            If Not MaCopie Is Nothing AndAlso (NumeroDossier = -1 OrElse MaCopie.NumeroDossier = NumeroDossier) Then MesCopies.Add(MaCopie)
        Next
        If MesCopies.Count = 0 Then Return Nothing
        MesCopies.Sort(Function(x, y) String.Compare(x.NomCopie, y.NomCopie, True))
        Return MesCopies.ToArray
    End Function

    ''' <summary>
    ''' Exécute la copie : les concurrents classés des courses sources, triés selon TypeClassement
    ''' (leur meilleur résultat d'une course à l'autre), sont répartis dans les courses
    ''' destinations, dans cet ordre de départ : par blocs consécutifs (TypeCopie 0) ou tour à tour
    ''' (TypeCopie 1). Les concurrents gardent leur Id ; ceux déjà dans une destination y sont mis à
    ''' jour.
    ''' </summary>
    Public Sub ExecuterCopie()
        If CoursesDestination.Length = 0 Then Exit Sub
        Dim Meilleurs As New Dictionary(Of Guid, DataSetElite.ConcurentsRow)
        Dim Colonne As String = ObtenirColonneTri()
        Dim Decroissant As Boolean = (TypeClassement = WsElite.TypeCopie.Tour OrElse TypeClassement = WsElite.TypeCopie.DistanceParcourue)

        For Each FichierSource As String In CoursesSource
            Dim MesConcurrentsSource As New Concurrents(Fichiers.ObtenirFichierConcurrent(Constantes.REPERTOIRE_DATA & "\" & FichierSource))
            For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrentsSource.dtConcurrents.Select("StatutMasquer=False AND Statut=" & Constantes.StatutConcurrent.Normal)
                Dim Precedent As DataSetElite.ConcurentsRow = Nothing
                If Not Meilleurs.TryGetValue(MonConcurrent.Id, Precedent) OrElse EstMeilleur(MonConcurrent, Precedent, Colonne, Decroissant) Then Meilleurs(MonConcurrent.Id) = MonConcurrent
            Next
        Next

        Dim Ordre As List(Of DataSetElite.ConcurentsRow) = Meilleurs.Values.ToList
        Ordre.Sort(Function(x, y) If(EstMeilleur(x, y, Colonne, Decroissant), -1, If(EstMeilleur(y, x, Colonne, Decroissant), 1, 0)))

        Dim NbDestinations As Integer = CoursesDestination.Length
        Dim TailleBloc As Integer = CInt(Math.Ceiling(Ordre.Count / NbDestinations))
        Dim Repartition(NbDestinations - 1) As ConcurrentsCopies
        For d As Integer = 0 To NbDestinations - 1
            Repartition(d) = New ConcurrentsCopies
        Next
        For i As Integer = 0 To Ordre.Count - 1
            Dim Destination As Integer = If(TypeCopie = 0, Math.Min(i \ Math.Max(1, TailleBloc), NbDestinations - 1), i Mod NbDestinations)
            Repartition(Destination).CopierConcurrent(Ordre(i))
        Next
        For d As Integer = 0 To NbDestinations - 1
            Dim MesConcurrentsDestination As New Concurrents(Fichiers.ObtenirFichierConcurrent(Constantes.REPERTOIRE_DATA & "\" & CoursesDestination(d)))
            Repartition(d).CollerConcurrent(MesConcurrentsDestination, True, True, False, False, False, False, ConcurrentsCopies.TypeDestination.Course)
            For Position As Integer = 0 To Repartition(d).Concurrent.Count - 1
                MesConcurrentsDestination.dtConcurrents.FindById(Repartition(d).Concurrent(Position).Id).PositionDepart = Position + 1
            Next
            MesConcurrentsDestination.Ecrire()
        Next
    End Sub

    ' Colonne du résultat qui classe les concurrents copiés
    Private Function ObtenirColonneTri() As String
        Select Case TypeClassement
            Case WsElite.TypeCopie.Tour : Return "TotalNbTour"
            Case WsElite.TypeCopie.MoyenneMeilleurTour : Return "MoyenneMeilleurTour"
            Case WsElite.TypeCopie.DistanceParcourue : Return "DistanceParcourue"
            Case Else : Return "TotalMeilleurTour"
        End Select
    End Function

    ' Vrai si x a un meilleur résultat que y (à égalité de tours, le moindre temps cumulé)
    Private Shared Function EstMeilleur(ByVal x As DataSetElite.ConcurentsRow, ByVal y As DataSetElite.ConcurentsRow, ByVal Colonne As String, ByVal Decroissant As Boolean) As Boolean
        Dim vx As Double = CDbl(x(Colonne)), vy As Double = CDbl(y(Colonne))
        If vx <> vy Then Return If(Decroissant, vx > vy, vx < vy)
        If Colonne = "TotalNbTour" Then Return x.TotalTpsCumule < y.TotalTpsCumule
        Return False
    End Function

    Public Overrides Function ToString() As String
        Return NomCopie
    End Function
End Class
