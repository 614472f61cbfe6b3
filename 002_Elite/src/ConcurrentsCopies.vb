''' <summary>
''' Concurrent copié : les valeurs de sa ligne, par nom de colonne.
''' </summary>
<Serializable()> Public Class ConcurrentCopie
    Public Id As Guid
    Public Valeurs As New Dictionary(Of String, Object)

    Public Sub New(ByVal MonConcurrent As DataSetElite.ConcurentsRow)
        Id = MonConcurrent.Id
        For Each MaColonne As DataColumn In MonConcurrent.Table.Columns
            Valeurs.Add(MaColonne.ColumnName, MonConcurrent(MaColonne))
        Next
    End Sub
End Class

''' <summary>
''' Presse-papiers de concurrents : copiés d'une liste, collés dans une autre en gardant leur Id,
''' ou reportés dans les listes de l'événement et dans la base de données.
''' </summary>
Public Class ConcurrentsCopies
    Public Enum TypeDestination
        Course = 0
        Dossier = 1
        Database = 2
    End Enum

    Public Concurrent As New List(Of ConcurrentCopie)

    Public Sub CopierConcurrent(ByVal MonConcurrent As DataSetElite.ConcurentsRow)
        Concurrent.Add(New ConcurrentCopie(MonConcurrent))
    End Sub

    Public Sub CopierConcurrent(ByVal MaCopie As ConcurrentCopie)
        Concurrent.Add(MaCopie)
    End Sub

    ''' <summary>
    ''' Colle les concurrents copiés dans MesConcurrents. Un concurrent déjà présent (même Id)
    ''' n'est mis à jour que si RemplacerExistant. Seuls les champs généraux (identité,
    ''' transpondeurs) sont repris, plus les résultats avec CopierResultats, les pénalités avec
    ''' CopierPenalites et le statut avec CopierStatut ; un concurrent nouveau garde son Id si
    ''' ConserverId. EcrireFichier enregistre la liste ensuite. Dans une course ou un dossier, un
    ''' nouveau concurrent prend la position de départ suivante.
    ''' </summary>
    Public Sub CollerConcurrent(ByVal MesConcurrents As Concurrents, ByVal RemplacerExistant As Boolean, ByVal ConserverId As Boolean, ByVal CopierResultats As Boolean, ByVal CopierPenalites As Boolean, ByVal CopierStatut As Boolean, ByVal EcrireFichier As Boolean, ByVal Destination As TypeDestination)
        For Each MaCopie As ConcurrentCopie In Concurrent
            Dim MonConcurrent As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.FindById(MaCopie.Id)
            Dim Nouveau As Boolean = MonConcurrent Is Nothing
            If Not Nouveau AndAlso Not RemplacerExistant Then Continue For
            If Nouveau Then
                MonConcurrent = MesConcurrents.dtConcurrents.NewConcurentsRow
                MonConcurrent.Id = If(ConserverId, MaCopie.Id, Guid.NewGuid)
            End If

            For Each Champ As KeyValuePair(Of String, Object) In MaCopie.Valeurs
                If Champ.Key = "Id" OrElse Not MesConcurrents.dtConcurrents.Columns.Contains(Champ.Key) Then Continue For
                If Array.IndexOf(Constantes.CHAMPS_GENERAUX, Champ.Key) <> -1 OrElse
                   (CopierPenalites AndAlso Champ.Key.StartsWith("Penalite")) OrElse
                   (CopierStatut AndAlso Champ.Key = "Statut") OrElse
                   (CopierResultats AndAlso Champ.Key <> "Statut" AndAlso Not Champ.Key.StartsWith("Penalite")) Then
                    MonConcurrent(Champ.Key) = Champ.Value
                End If
            Next

            If Nouveau Then
                If Destination <> TypeDestination.Database AndAlso Not CopierResultats Then
                    MonConcurrent.PositionDepart = MesConcurrents.dtConcurrents.Count + 1
                End If
                MesConcurrents.dtConcurrents.AddConcurentsRow(MonConcurrent)
            End If
        Next
        If EcrireFichier Then MesConcurrents.Ecrire()
    End Sub

    ''' <summary>
    ''' Reporte les champs généraux des concurrents copiés dans toutes les listes de concurrents
    ''' de l'événement du fichier donné (dossiers, courses, fusions) qui les contiennent.
    ''' </summary>
    Public Sub UpdateConcurrentDansEvenement(ByVal FichierConcurrents As String)
        For Each Fichier As String In IO.Directory.GetFiles(Fichiers.ObtenirRepertoireEvenement(FichierConcurrents), "*.bin")
            If IO.Path.GetFileName(Fichier).StartsWith(Constantes.NOM_FICHIER_PASSAGE) Then Continue For
            Dim MesConcurrents As New Concurrents(Fichier)
            Dim Modifie As Boolean = False
            For Each MaCopie As ConcurrentCopie In Concurrent
                If MesConcurrents.dtConcurrents.FindById(MaCopie.Id) IsNot Nothing Then Modifie = True
            Next
            If Modifie Then
                Dim MiseAJour As New ConcurrentsCopies
                MiseAJour.Concurrent = Concurrent
                MiseAJour.CollerConcurrent(MesConcurrents, True, True, False, False, False, True, TypeDestination.Course)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Ajoute les concurrents copiés à la base de données, ou y met à jour leurs champs généraux.
    ''' </summary>
    Public Sub UpdateConcurrentDansDatabase()
        CollerConcurrent(New Concurrents(Constantes.FICHIER_DATABASE), True, True, False, False, False, True, TypeDestination.Database)
    End Sub
End Class
