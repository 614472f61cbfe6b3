Imports Elite

Public Class DataSetEliteTests
    <Fact>
    Public Sub TableConcurrentsSurvitEcritureBinaireEtFindByIdTrouveLaLigne()
        Dim Table As New DataSetElite.ConcurentsDataTable
        Dim Ids As New List(Of Guid)
        For i As Integer = 1 To 3
            Dim Ligne As DataSetElite.ConcurentsRow = Table.NewConcurentsRow
            Ligne.Id = Guid.NewGuid
            Ligne.Numero = i.ToString
            Ligne.Nom = "Pilote " & i
            Ligne.Categorie = "MX1"
            Table.AddConcurentsRow(Ligne)
            Ids.Add(Ligne.Id)
        Next

        Dim Fichier As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".bin")
        Try
            BinSerialiser.Ecrire(Fichier, Table)
            Dim Relue As DataSetElite.ConcurentsDataTable = CType(BinSerialiser.Lire(Fichier), DataSetElite.ConcurentsDataTable)

            Assert.Equal(3, Relue.Count)
            Dim Trouve As DataSetElite.ConcurentsRow = Relue.FindById(Ids(1))
            Assert.Equal("Pilote 2", Trouve.Nom)
            Assert.Equal("MX1", Trouve.Categorie)
            ' Les valeurs par défaut des colonnes voyagent avec la table
            Assert.Equal(Table.FindById(Ids(1)).TpsCumule, Trouve.TpsCumule)
            Assert.Null(Relue.FindById(Guid.NewGuid))
        Finally
            File.Delete(Fichier)
        End Try
    End Sub
End Class
