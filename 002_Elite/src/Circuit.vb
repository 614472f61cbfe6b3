''' <summary>
''' Stores a track's name, length and unit flag, and formats them as "name (length km)" or "name
''' (length miles)". ObtenirListeCircuit walks every event read from the data directory, keeps those
''' matching the requested discipline, and reads each event's Dossier entries. Each named circuit it
''' finds goes through AjouterCircuit, so the returned array holds each circuit only once, in the
''' order it first appears.
''' </summary>
<Serializable()>
Public Class Circuit

       ' --------------------------------
       ' ------- Attributs publique -------
       ' --------------------------------
       Public NomCircuit As String
       Public LongueurCircuit As Single
       ''' <summary>
       ''' True means the length is in kilometres and False means miles; the parameterless
       ''' constructor defaults to True.
       ''' </summary>
       Public UniteKmCircuit As Boolean

       ' --------------------------------
       ' ------- Constructeur     -------
       ' --------------------------------
       Public Sub New()
           NomCircuit = ""
           LongueurCircuit = 0
           UniteKmCircuit = True
       End Sub

       Public Sub New(ByVal Nom As String, ByVal Longueur As Single, ByVal UniteKm As Boolean)
           NomCircuit = Nom
           LongueurCircuit = Longueur
           UniteKmCircuit = UniteKm
       End Sub

       ' --------------------------------
       ' ------- Public Overrides  -------
       ' --------------------------------
       Public Overrides Function ToString() As String
           ' An empty name gives an empty string whatever the length, so a default-constructed
           ' circuit displays as blank.
           If NomCircuit <> "" Then
               If UniteKmCircuit Then
                   Return NomCircuit & " (" & LongueurCircuit.ToString & " km)"
               Else
                   Return NomCircuit & " (" & LongueurCircuit.ToString & " miles)"
               End If
           Else
               Return ""
           End If
       End Function

       ' --------------------------------
       ' ------- Méthode Statique  -------
       ' --------------------------------
       Public Shared Function ObtenirListeCircuit(ByVal Discipline As Integer) As Circuit()
           Dim i, j As Integer
           Dim ListeCircuit As List(Of Circuit)
           Dim TabEvent() As Evenement
           Dim TabDoss() As Dossier

           TabEvent = Evenement.ObtenirTousEvenements(Constantes.REPERTOIRE_DATA)

           If Not TabEvent Is Nothing Then

               ListeCircuit = New List(Of Circuit)

               For i = 0 To TabEvent.Length - 1
                   ' A value of -1 acts as a wildcard and accepts events of every discipline.
                   If Discipline = -1 OrElse Discipline = TabEvent(i).ModeleDiscipline Then

                       TabDoss = Dossier.ObtenirTousDossier(TabEvent(i).Path)
                       If Not TabDoss Is Nothing Then

                           For j = 0 To TabDoss.Length - 1
                               ' Dossiers whose circuit has no name are skipped, so blank entries
                               ' never reach the list.
                               If TabDoss(j).MonCircuit.NomCircuit <> "" Then
                                   AjouterCircuit(ListeCircuit, TabDoss(j).MonCircuit)
                               End If
                           Next

                       End If
                   End If
               Next
               Return ListeCircuit.ToArray

           End If

           ' Nothing is returned only when ObtenirTousEvenements gives Nothing; events that match
           ' nothing give an empty array instead.
           Return Nothing
       End Function

       Private Shared Sub AjouterCircuit(ByVal MesCircuits As List(Of Circuit), ByVal NouveauCircuit As Circuit)
           Dim PresentDeja As Boolean = False
           Dim i As Integer

           For i = 0 To MesCircuits.Count - 1
               With MesCircuits(i)
                   ' All three fields must match to count as a duplicate, so "Spa" at 7 km and
                   ' "Spa" at 7 miles are kept as two entries.
                   If .NomCircuit = NouveauCircuit.NomCircuit AndAlso _
                      .LongueurCircuit = NouveauCircuit.LongueurCircuit AndAlso _
                      .UniteKmCircuit = NouveauCircuit.UniteKmCircuit Then
                       PresentDeja = True
                   End If
               End With
           Next

           If Not PresentDeja Then
               MesCircuits.Add(NouveauCircuit)
           End If
       End Sub


   End Class
