Imports Elite

''' <summary>
''' Le contrôle horaire (CH) d'une course d'enduro, par FormControleHoraire ouverte comme le fait le
''' menu Modules de FormMain (la course choisie dans la gestion, ses concurrents affichés et son
''' fichier CH) : règles des pénalités et des statuts, import d'un fichier de pointages.
''' </summary>
Public Class ControleHoraireTests
    Implements IDisposable

    Private ReadOnly Contexte As New ContexteElite
    Private MonDossier As Dossier
    Private ReadOnly MonEvenement As Evenement
    Private MesConcurrents As Concurrents
    Private ReadOnly MaCourse As Course
    Private ReadOnly Jour As Date = Date.Today
    Private ReadOnly FichierSettings As String = Path.Combine(Path.GetDirectoryName(GetType(FormMain).Assembly.Location), "Setting.xml")
    Private ReadOnly SauvegardeSettings As Byte()

    Public Sub New()
        ' OK et Appliquer écrivent la configuration (options du classement) : elle est rendue à la fin.
        SauvegardeSettings = If(File.Exists(FichierSettings), File.ReadAllBytes(FichierSettings), Nothing)
        MonEvenement = Contexte.CreerEpreuve(MonDossier)
        ' Numéros impairs : catégorie A ; départ de tous à 9 h
        MaCourse = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.NT, {"1", "3", "5", "7"}, MesConcurrents)
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Rows
            MonConcurrent.HoraireDepart = Jour.AddHours(9)
        Next
        MesConcurrents.Ecrire()

        ' Catégorie A : CH1 en 30 min, CH2 en 30 min (avance permise), CH3 en 20 min ; retard
        ' maximal 30 min (statut 1), CH manqué (statut 2), spéciale manquée (statut 3)
        Dim MonCH As DataSetCH = DataSetCH.Lire(MaCourse.PathFichier)
        MonCH.ConfigCH.AddConfigCHRow("A", 30, 1, 2, 3)
        MonCH.TempsCH.AddTempsCHRow("A", 1, 30, False, 1)
        MonCH.TempsCH.AddTempsCHRow("A", 2, 30, True, 1)
        MonCH.TempsCH.AddTempsCHRow("A", 3, 20, False, 1)
        MonCH.Ecrire()
    End Sub

    ''' <summary>
    ''' FormMain démarré sur l'épreuve, la course choisie dans la gestion, puis la fenêtre CH
    ''' enduro de cette course.
    ''' </summary>
    Private Function OuvrirCH() As FormControleHoraire
        Dim MaFenetre As FormMain = Contexte.Demarrer(MonEvenement)
        MaFenetre.MenuGauche.tvCourse.SelectedNode = ContexteElite.TrouverNoeud(MaFenetre.MenuGauche.tvCourse.Nodes, MaCourse.PathFichier)
        Application.DoEvents()
        Dim MonCH As New FormControleHoraire(True, MaFenetre.ConcurrentsAfficher, DataSetCH.Lire(Global.Elite.My.MyProject.Forms.FormGestion.MaCourse.PathFichier))
        MonCH.Show(MaFenetre)
        Application.DoEvents()
        Return MonCH
    End Function

    Private Function Concurrent(ByVal Liste As Concurrents, ByVal Numero As String) As DataSetElite.ConcurentsRow
        Return CType(Liste.dtConcurrents.Select("Numero='" & Numero & "'")(0), DataSetElite.ConcurentsRow)
    End Function

    Private Shared Sub AjouterPassageCH(ByVal MonCH As DataSetCH, ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal CH As Integer, ByVal Heure As Date)
        Dim MonPassage As DataSetCH.PassageCHRow = MonCH.PassageCH.NewPassageCHRow
        MonPassage.Id = "0000"
        MonPassage.CH = CH
        MonPassage.HeureReelle = Heure
        MonPassage.IdConcurrent = MonConcurrent.Id
        MonCH.PassageCH.AddPassageCHRow(MonPassage)
    End Sub

    <Fact>
    Public Sub ConfigurationCHDUneCategorieReordonneeEtEnregistree()
        Dim MaFenetreCH As FormControleHoraire = OuvrirCH()
        MaFenetreCH.cbConfigurationCategorie.SelectedIndex = MaFenetreCH.cbConfigurationCategorie.Items.IndexOf("A")
        ' CH3 remonte avant CH2 avec sa boucle, son temps et son pointage en avance
        MaFenetreCH.dgvConfigurationListeCH.ClearSelection()
        MaFenetreCH.dgvConfigurationListeCH.Rows(2).Selected = True
        MaFenetreCH.btConfigurationListeCHHaut.PerformClick()
        MaFenetreCH.btConfigurationSauvegarderCH.PerformClick()
        MaFenetreCH.btAppliquer.PerformClick()
        MaFenetreCH.Close()

        Dim MesTemps() As DataSetCH.TempsCHRow = DataSetCH.Lire(MaCourse.PathFichier).TempsCH.Select("Categorie='A'")
        Assert.Equal({1, 3, 2}, MesTemps.Select(Function(t) t.CH).ToArray)
        Assert.Equal({30, 20, 30}, MesTemps.Select(Function(t) t.TempsMin).ToArray)
        Assert.Equal({False, False, True}, MesTemps.Select(Function(t) t.AutoriserPointageAvance).ToArray)
        Assert.Equal({1, 1, 1}, MesTemps.Select(Function(t) t.BoucleCH).ToArray)
    End Sub

    <Fact>
    Public Sub ClassementCHAppliquePenalitesEtStatutsALaCourse()
        ' Une spéciale au meilleur tour : 1, 3 et 5 y ont un temps, 7 non
        Dim MesConcurrentsSpeciale As Concurrents = Nothing
        Dim MaSpeciale As Course = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.MT, {"1", "3", "5", "7"}, MesConcurrentsSpeciale)
        For Each Numero As String In {"1", "3", "5"}
            Concurrent(MesConcurrentsSpeciale, Numero).TotalMeilleurTour = 60000
        Next
        Concurrent(MesConcurrentsSpeciale, "7").TotalMeilleurTour = Constantes.TEMPS_MAX
        MesConcurrentsSpeciale.Ecrire()

        Dim MonCH As DataSetCH = DataSetCH.Lire(MaCourse.PathFichier)
        MonCH.SpecialesCH.AddSpecialesCHRow("A", Fichiers.ObtenirRepertoireSousChaine(MaSpeciale.PathFichier, "Data"))
        ' 1 : 2 min de retard au CH1, 7 min d'avance permise au CH2, 2 min d'avance interdite au CH3
        AjouterPassageCH(MonCH, Concurrent(MesConcurrents, "1"), 1, Jour.AddHours(9).AddMinutes(32))
        AjouterPassageCH(MonCH, Concurrent(MesConcurrents, "1"), 2, Jour.AddHours(9).AddMinutes(55))
        AjouterPassageCH(MonCH, Concurrent(MesConcurrents, "1"), 3, Jour.AddHours(10).AddMinutes(13))
        ' 3 : CH2 manqué
        AjouterPassageCH(MonCH, Concurrent(MesConcurrents, "3"), 1, Jour.AddHours(9).AddMinutes(30))
        AjouterPassageCH(MonCH, Concurrent(MesConcurrents, "3"), 3, Jour.AddHours(10).AddMinutes(20))
        ' 5 : 35 min de retard au CH1, plus que le retard maximal, puis à l'heure
        AjouterPassageCH(MonCH, Concurrent(MesConcurrents, "5"), 1, Jour.AddHours(10).AddMinutes(5))
        AjouterPassageCH(MonCH, Concurrent(MesConcurrents, "5"), 2, Jour.AddHours(10).AddMinutes(35))
        AjouterPassageCH(MonCH, Concurrent(MesConcurrents, "5"), 3, Jour.AddHours(10).AddMinutes(55))
        ' 7 : tous les CH à l'heure, mais pas la spéciale
        AjouterPassageCH(MonCH, Concurrent(MesConcurrents, "7"), 1, Jour.AddHours(9).AddMinutes(30))
        AjouterPassageCH(MonCH, Concurrent(MesConcurrents, "7"), 2, Jour.AddHours(10))
        AjouterPassageCH(MonCH, Concurrent(MesConcurrents, "7"), 3, Jour.AddHours(10).AddMinutes(20))
        MonCH.Ecrire()

        Dim MaFenetreCH As FormControleHoraire = OuvrirCH()
        MaFenetreCH.rbTraitementUtiliserChampsNumero.Checked = True
        MaFenetreCH.TabControl1.SelectedTab = MaFenetreCH.tpClassement
        MaFenetreCH.btTraitementCalculerClassement.PerformClick()
        Dim Limite As Date = Date.Now.AddSeconds(30)
        Do While Not MaFenetreCH.flpBtEnregistrer.Enabled AndAlso Date.Now < Limite
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        MaFenetreCH.btAppliquer.PerformClick()
        MaFenetreCH.Close()

        ' Une minute CH vaut une minute en enduro ; les statuts sont ceux de la catégorie
        Dim Resultats As New Concurrents(Fichiers.ObtenirFichierConcurrent(MaCourse.PathFichier))
        Assert.Equal(4 * 60000, Concurrent(Resultats, "1").PenaliteTpsCumule)
        Assert.Equal(0S, Concurrent(Resultats, "1").Statut)
        Assert.Equal(2S, Concurrent(Resultats, "3").Statut)
        Assert.Equal(35 * 60000, Concurrent(Resultats, "5").PenaliteTpsCumule)
        Assert.Equal(1S, Concurrent(Resultats, "5").Statut)
        Assert.Equal(3S, Concurrent(Resultats, "7").Statut)
        ' Le classement de la course les place : sans statut, puis par statut
        Assert.Equal({"1", "5", "3", "7"}, Resultats.dtConcurrents.Select("", "Position").Select(Function(r) CStr(r("Numero"))).ToArray)
    End Sub

    <Fact>
    Public Sub PenalitesAfficheesSurLeurLigneApresUnePenaliteSansConcurrent()
        ' La première pénalité est celle d'un concurrent qui n'est plus dans la course
        Dim MonCH As DataSetCH = DataSetCH.Lire(MaCourse.PathFichier)
        MonCH.Penalite.AddPenaliteRow(Guid.NewGuid, 30000, 0, "")
        MonCH.Penalite.AddPenaliteRow(Concurrent(MesConcurrents, "3").Id, 60000, 0, "Retard")
        MonCH.Ecrire()

        Dim MaFenetreCH As FormControleHoraire = OuvrirCH()
        Dim MaLigne As DataGridViewRow = MaFenetreCH.dgvModificationPenalite.Rows.Cast(Of DataGridViewRow).Single
        Assert.Equal(Concurrent(MesConcurrents, "3").Id, MaLigne.Tag)
        Assert.Equal(60000, MaLigne.Cells("ColModificationPenaliteTempsCumule").Tag)
        Assert.Equal("Retard", MaLigne.Cells("ColModificationPenaliteCommentaire").Value)
        MaFenetreCH.Close()
    End Sub

    <Fact>
    Public Sub ImportCHIdentifieALaMainUnPointageSansTranspondeur()
        ' Un pointage du transpondeur de 1, et un sans transpondeur, attribué à 3 dans la fenêtre
        Dim Repertoire As String = Path.Combine(Contexte.Racine, "Pointages")
        Directory.CreateDirectory(Repertoire)
        Dim Fichier As String = Path.Combine(Repertoire, "CH1.txt")
        Dim DateTexte As String = Jour.ToString("dd/MM/yy", Globalization.CultureInfo.InvariantCulture)
        File.WriteAllLines(Fichier, {"0001_" & DateTexte & "_<C00 000001 09:31:00 00 00 0 0000>0000",
                                     "0002_" & DateTexte & "_<C00 000000 09:33:00 00 00 0 0000>0000"})

        Dim MaFenetreCH As FormControleHoraire = OuvrirCH()
        GestionTests.RepondreAuDialogue(Of FormControleHoraireMAN)(Sub(f) f.cbConcurrent.SelectedItem = f.cbConcurrent.Items.Cast(Of ComboItemConcurrent).Single(Function(c) c.Numero = "3"))
        MaFenetreCH.ImportCH({Fichier}, MaFenetreCH.bwImport)
        MaFenetreCH.btAppliquer.PerformClick()
        MaFenetreCH.Close()

        Dim MonCH As DataSetCH = DataSetCH.Lire(MaCourse.PathFichier)
        Dim Passage3 As DataSetCH.PassageCHRow = MonCH.PassageCH.Single(Function(p) p.IdConcurrent = Concurrent(MesConcurrents, "3").Id)
        Assert.Equal(Jour.AddHours(9).AddMinutes(33), Passage3.HeureReelle)
        Assert.Equal(3, MonCH.Resultat.FindByIdConcurrent(Concurrent(MesConcurrents, "3").Id).TotalPenaliteCH)
        Assert.Equal(1, MonCH.Resultat.FindByIdConcurrent(Concurrent(MesConcurrents, "1").Id).TotalPenaliteCH)
        ' Le fichier porte désormais le transpondeur du concurrent choisi
        Assert.Contains("<C00 000003 09:33:00", File.ReadAllLines(Fichier)(1))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Contexte.Dispose()
        If SauvegardeSettings IsNot Nothing Then File.WriteAllBytes(FichierSettings, SauvegardeSettings)
    End Sub
End Class
