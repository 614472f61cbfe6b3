Imports Elite
Imports System.Globalization

''' <summary>
''' Les commandes de FormMain sur le programme et les modules de résultats : langue de
''' l'interface, information, réparation de l'épreuve, écarts et pourcentages.
''' </summary>
Public Class ModulesTests
    Implements IDisposable

    Private ReadOnly Contexte As New ContexteElite
    Private MonDossier As Dossier
    Private ReadOnly MonEvenement As Evenement
    Private MesConcurrents As Concurrents
    Private ReadOnly MaCourse As Course
    Private ReadOnly FichierSettings As String = Path.Combine(Path.GetDirectoryName(GetType(FormMain).Assembly.Location), "Setting.xml")
    Private ReadOnly SauvegardeSettings As Byte()

    Public Sub New()
        SauvegardeSettings = If(File.Exists(FichierSettings), File.ReadAllBytes(FichierSettings), Nothing)
        MonEvenement = Contexte.CreerEpreuve(MonDossier)
        ' 1 et 2 font deux tours, 3 un seul
        MaCourse = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.NT, {"1", "2", "3"}, MesConcurrents)
        For Each Passage As Tuple(Of String, Integer) In {Tuple.Create("1", 60000), Tuple.Create("3", 61000), Tuple.Create("2", 62000), Tuple.Create("1", 120000), Tuple.Create("2", 125000)}
            ContexteElite.AjouterPassage(MaCourse, MesConcurrents, Passage.Item1, Passage.Item2)
        Next
        ContexteElite.Classer(MaCourse, MesConcurrents)
    End Sub

    <Fact>
    Public Sub LangueChangeLesTextesDuChronometrage()
        Dim MaFenetre As FormMain = Contexte.Demarrer(MonEvenement)
        Dim Chrono As FormChronometrage = Global.Elite.My.MyProject.Forms.FormChronometrage
        MaFenetre.ChangerLangue("fr")
        Assert.Equal(Global.Elite.My.Resources.lang.ResourceManager.GetString("ModifierConcurrent", New CultureInfo("fr")), Chrono.tsmiConcurrentModifier.Text)
        Assert.Contains("<Langue>fr</Langue>", File.ReadAllText(FichierSettings))

        MaFenetre.ChangerLangue("en")
        Assert.Equal(Global.Elite.My.Resources.lang.ResourceManager.GetString("ModifierConcurrent", CultureInfo.InvariantCulture), Chrono.tsmiConcurrentModifier.Text)
        Assert.NotEqual(Global.Elite.My.Resources.lang.ResourceManager.GetString("ModifierConcurrent", New CultureInfo("fr")), Chrono.tsmiConcurrentModifier.Text)
        Assert.Contains(GetType(FormMain).Assembly.GetName().Version.ToString, MaFenetre.TexteInformation())
    End Sub

    <Fact>
    Public Sub EcartsEtPourcentagesDuClassement()
        Contexte.Demarrer(MonEvenement)
        Dim Ecarts As List(Of String) = FormMain.CalculerResultatsModule(MaCourse, MesConcurrents, False)
        Dim Pourcentages As List(Of String) = FormMain.CalculerResultatsModule(MaCourse, MesConcurrents, True)

        Assert.Equal({"1", "2", "3"}, Ecarts.Select(Function(l) l.Split(CChar(vbTab))(1)))
        Assert.Equal("-", Ecarts(0).Split(CChar(vbTab))(4))
        Assert.Equal("+" & ConversionHeure.FromMillseconde(5000, ConversionHeure.AfficherFormat.SansLesZeros, CType(MaCourse.PrecisionTemps, ConversionHeure.PrecisionTemps)), Ecarts(1).Split(CChar(vbTab))(4))
        Assert.Equal((125000 * 100 / 120000).ToString("0.00") & " %", Pourcentages(1).Split(CChar(vbTab))(4))
        Assert.StartsWith("-1 ", Ecarts(2).Split(CChar(vbTab))(4))
    End Sub

    <Fact>
    Public Sub EpreuveRepareeRefaitLesResultatsDesPassages()
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Rows
            MonConcurrent.TpsCumule = Constantes.TEMPS_MAX
            MonConcurrent.NbTour = 0
        Next
        MesConcurrents.Ecrire()

        Dim MaFenetre As FormMain = Contexte.Demarrer(MonEvenement)
        Assert.Equal(1, MaFenetre.ReparerEvenement())
        Dim Repares As New Concurrents(Fichiers.ObtenirFichierConcurrent(MaCourse.PathFichier))
        Assert.Equal({"1", "2", "3"}, Repares.dtConcurrents.Select("", "Position").Select(Function(r) CStr(r("Numero"))))
        Assert.Equal(120000, CType(Repares.dtConcurrents.Select("Numero='1'")(0), DataSetElite.ConcurentsRow).TpsCumule)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Contexte.Dispose()
        FormDemarrage.MySettings.Langue = "en"
        FormDemarrage.AppliquerLangue()
        If SauvegardeSettings IsNot Nothing Then File.WriteAllBytes(FichierSettings, SauvegardeSettings)
    End Sub
End Class
