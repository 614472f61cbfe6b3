Imports Elite

''' <summary>
''' Le modèle de données : épreuve, dossier, course, fusion et copie dans leurs fichiers ;
''' concurrents ; passages ; copier-coller de concurrents.
''' </summary>
Public Class ModeleDonneesTests
    Implements IDisposable

    Private ReadOnly Contexte As New ContexteElite

    <Fact>
    Public Sub EpreuveEcriteReluEtAfficheeDansLArbre()
        Dim MonDossier As Dossier = Nothing
        Dim MonEvenement As Evenement = Contexte.CreerEpreuve(MonDossier)
        Dim NumeroDossier As Integer = Fichiers.ObtenirNumeroDossier(MonDossier.PathFichier)
        Course.CreerCourse(MonEvenement.Path, New Course With {.NomCourse = "Manche 1", .NumeroDossier = NumeroDossier})
        Fusion.CreerFusion(MonEvenement.Path, New Fusion With {.NomFusion = "Cumul", .NumeroDossier = NumeroDossier})
        CopieConcurrent.CreerCopieConcurrent(MonEvenement.Path, New CopieConcurrent With {.NomCopie = "Finales", .NumeroDossier = NumeroDossier})

        Assert.Equal("Epreuve", Evenement.LireParamEvenement(MonEvenement.Path).NomEvenement)
        Assert.Equal("Manche 1", Course.ObtenirToutesCourses(MonEvenement.Path, NumeroDossier)(0).NomCourse)
        Dim Noeuds() As TreeNode = Evenement.AfficherNoeudDossiers(MonEvenement.Path, True, True, True, True, True)
        Assert.Equal(2, Noeuds.Length)
        Assert.Equal("Dossier", Noeuds(1).Text)
        Assert.Equal({"Manche 1", "Cumul", "Finales"}, Noeuds(1).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray)
        Assert.Equal({2, 5, 6}, Noeuds(1).Nodes.Cast(Of TreeNode).Select(Function(n) n.ImageIndex).ToArray)
    End Sub

    <Fact>
    Public Sub ConcurrentsEnregistresEtRelus()
        Dim MonDossier As Dossier = Nothing
        Dim MesConcurrents As Concurrents = Nothing
        Dim MaCourse As Course = Contexte.CreerCourse(Contexte.CreerEpreuve(MonDossier), MonDossier, 0, {"7", "12"}, MesConcurrents)

        Dim Relus As New Concurrents(Fichiers.ObtenirFichierConcurrent(MaCourse.PathFichier))
        Assert.Equal(2, Relus.dtConcurrents.Count)
        Assert.Equal(MesConcurrents.RechercheIdConcurrentParTR(12), Relus.RechercheIdConcurrentParTR(12))
        Assert.Equal("Pilote 12", Relus.dtConcurrents.FindById(Relus.RechercheIdConcurrentParTR(12)).Nom)
        Assert.Equal({"A", "B"}, Relus.GetChampsDistinct("Categorie", ""))
    End Sub

    <Fact>
    Public Sub PassagesAjoutesDansLOrdreModifiesEtIdentifies()
        Dim MonDossier As Dossier = Nothing
        Dim MesConcurrents As Concurrents = Nothing
        Dim MaCourse As Course = Contexte.CreerCourse(Contexte.CreerEpreuve(MonDossier), MonDossier, 0, {"1", "2"}, MesConcurrents)
        Dim Fichier As String = Fichiers.ObtenirFichierPassage(MaCourse.PathFichier)
        ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "1", 60000)
        ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "2", 90000)

        ' Un passage plus ancien que le dernier prend sa place dans l'ordre des temps
        Dim Insere As Boolean
        Dim Inconnu As New Passage With {.TpsCumule = 75000, .Statut = 0, .HeurePassage = Date.Now}
        Assert.Equal(1, Passages.EcrirePassageAjouter(Fichier, Inconnu, Insere, MaCourse, MaCourse.MesCanauxChronometrage))
        Assert.True(Insere)
        Assert.Equal(90000, Passages.LireDernierPassageFichier(Fichier).TpsCumule)
        Assert.Equal(52 * 3, New FileInfo(Fichier).Length)

        Dim Ids() As Guid = Passages.ModifierStatutPassages(Fichier, Passages.Statut.Supprimer, {2}, MaCourse, MaCourse.MesCanauxChronometrage)
        Assert.Equal({MesConcurrents.RechercheIdConcurrentParTR(2)}, Ids)
        Assert.Equal(CByte(Passages.Statut.Supprimer), Passages.LirePassageFichier(Fichier, 2).Statut)

        Passages.IdentifierConcurrent(Fichier, Guid.Empty, MesConcurrents.RechercheIdConcurrentParTR(1))
        Dim Identifie As Passage = Passages.LirePassageFichier(Fichier, 1)
        Assert.Equal(MesConcurrents.RechercheIdConcurrentParTR(1), Identifie.IdConcurrent)
        Assert.Equal(CByte(Passages.Statut.Normal), Identifie.Statut)
        Assert.Equal(75000, Identifie.TpsCumule)
    End Sub

    <Fact>
    Public Sub ConcurrentsCollesDansUneAutreListeGardentLeurId()
        Dim MonDossier As Dossier = Nothing
        Dim MesConcurrents As Concurrents = Nothing
        Dim MonEvenement As Evenement = Contexte.CreerEpreuve(MonDossier)
        Contexte.CreerCourse(MonEvenement, MonDossier, 0, {"3", "4"}, MesConcurrents)
        Dim Destination As New Concurrents(Fichiers.ObtenirFichierConcurrent(MonDossier.PathFichier))

        Dim MesCopies As New ConcurrentsCopies
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Rows
            MesCopies.CopierConcurrent(MonConcurrent)
        Next
        MesCopies.CollerConcurrent(Destination, False, True, False, False, False, True, ConcurrentsCopies.TypeDestination.Dossier)

        Dim Relus As New Concurrents(Destination.Fichier)
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Rows
            Assert.Equal(MonConcurrent.Numero, Relus.dtConcurrents.FindById(MonConcurrent.Id).Numero)
        Next
        Assert.Equal(2, Relus.dtConcurrents.Count)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Contexte.Dispose()
    End Sub
End Class
