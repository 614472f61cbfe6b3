Imports Elite
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text

''' <summary>
''' Les travaux de la vue chronométrage, par FormChronometrage comme le programme s'en sert : les
''' touches de FormMain (F5 vert, F7 rouge, F8 damier, F12 passage manuel), un chronomètre UDP
''' (le test joue le décodeur de stubs/decodeur.py sur 127.0.0.1) et les fenêtres de passage.
''' </summary>
Public Class ChronometrageTests
    Implements IDisposable

    Private ReadOnly Contexte As New ContexteElite
    Private MonDossier As Dossier
    Private ReadOnly MonEvenement As Evenement
    Private MesConcurrents As Concurrents
    Private ReadOnly MaCourse As Course
    Private ReadOnly Decodeur As UdpClient
    Private ReadOnly FichierSettings As String = Path.Combine(Path.GetDirectoryName(GetType(FormMain).Assembly.Location), "Setting.xml")
    Private ReadOnly SauvegardeSettings As Byte()

    Public Sub New()
        ' Le départ écrit la configuration (CourseEnCours) : elle est rendue telle quelle à la fin.
        SauvegardeSettings = If(File.Exists(FichierSettings), File.ReadAllBytes(FichierSettings), Nothing)

        MonEvenement = Contexte.CreerEpreuve(MonDossier)
        MaCourse = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.NT, {"1", "2"}, MesConcurrents)
        ' Les drapeaux ne sont offerts que pour des canaux de type Karts
        MaCourse.UtiliserCanauxChronometrageDossier = False
        MaCourse.MesCanauxChronometrage.Type = CanauxChronometrage.TypeCanauxChronometrage.Karts
        Course.EcrireParamCourse(MaCourse.PathFichier, MaCourse)

        ' Le décodeur du test, et le chronomètre 0 d'Elite qui lui parle en UDP
        Decodeur = New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
        Dim PortElite As Integer
        Using Libre As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            PortElite = CType(Libre.Client.LocalEndPoint, IPEndPoint).Port
        End Using
        With FormDemarrage.MySettings
            .CourseEnCours = ""
            .AfficherFenetreConcurrentSiNonIdentifier = False
            .MesChronometres = New Chronometres
            With .MesChronometres.MonChronometre(0)
                .ActiverChronometre = True
                .UtiliserPortCom = False
                .AdresseIp = "127.0.0.1"
                .PortLocal = PortElite
                .PortDistant = CType(Decodeur.Client.LocalEndPoint, IPEndPoint).Port
            End With
        End With
    End Sub

    Private ReadOnly Property MaFenetre As FormMain
        Get
            Return Global.Elite.My.MyProject.Forms.FormMain
        End Get
    End Property

    Private ReadOnly Property Chrono As FormChronometrage
        Get
            Return Global.Elite.My.MyProject.Forms.FormChronometrage
        End Get
    End Property

    ''' <summary>
    ''' FormMain démarré sur l'épreuve, vue chronométrage, la course choisie dans l'arbre.
    ''' </summary>
    Private Sub OuvrirChronometrage()
        Contexte.Demarrer(MonEvenement)
        MaFenetre.MenuGauche_BoutonClick(Constantes.FormActive.Chronometrage)
        Application.DoEvents()
        MaFenetre.MenuGauche.tvCourse.SelectedNode = ContexteElite.TrouverNoeud(MaFenetre.MenuGauche.tvCourse.Nodes, MaCourse.PathFichier)
        Application.DoEvents()
        Assert.Equal(MaCourse.PathFichier, Chrono.AfficherParamCourse.PathFichier)
    End Sub

    ''' <summary>
    ''' Une touche reçue par FormMain (KeyDown, comme au clavier).
    ''' </summary>
    Private Sub Touche(ByVal Code As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(MaFenetre, {New KeyEventArgs(Code)})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Un passage envoyé par le décodeur (index;canal;transpondeur;temps;niveau;réception;accus;bruit).
    ''' </summary>
    Private Sub EnvoyerPassage(ByVal TR As Integer, ByVal Temps As Integer)
        Dim Octets() As Byte = Encoding.ASCII.GetBytes("0;1;" & TR & ";" & Temps & ";50;100;100;10" & vbCrLf)
        Decodeur.Send(Octets, Octets.Length, New IPEndPoint(IPAddress.Loopback, FormDemarrage.MySettings.MesChronometres.MonChronometre(0).PortLocal))
    End Sub

    Private Function LirePassagesFichier() As List(Of Passage)
        Dim MesPassages As New List(Of Passage)
        Using MonFichier As New FileStream(Fichiers.ObtenirFichierPassage(MaCourse.PathFichier), FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            For i As Integer = 0 To CInt(MonFichier.Length \ Passages.TAILLE_PASSAGE) - 1
                MesPassages.Add(Passages.LirePassage(MonFichier, i))
            Next
        End Using
        Return MesPassages
    End Function

    Private Function Concurrent(ByVal Numero As String) As DataSetElite.ConcurentsRow
        Return CType(MaFenetre.ConcurrentsAfficher.dtConcurrents.Select("Numero='" & Numero & "'")(0), DataSetElite.ConcurentsRow)
    End Function

    Private Sub DonnerDrapeauVert()
        Assert.True(MaFenetre.tsbChronoDrapeauVert.Enabled)
        Touche(Keys.F5)
        Assert.Equal(Course.EnumStatutCourse.EnCours, CType(Chrono.AfficherParamCourse.StatutCourse, Course.EnumStatutCourse))
        Assert.Same(Chrono.AfficherParamCourse, Chrono.ChronoParamCourse)
    End Sub

    <Fact>
    Public Sub PassagesUdpEnregistresEtClassesApresDrapeauVert()
        OuvrirChronometrage()
        DonnerDrapeauVert()

        EnvoyerPassage(2, 60000)
        EnvoyerPassage(1, 65000)

        Dim Id1 As Guid = Concurrent("1").Id
        Dim Id2 As Guid = Concurrent("2").Id
        Assert.True(ContexteElite.Attendre(Function() Concurrent("2").Position = 1 AndAlso Concurrent("1").Position = 2), "classement 2 puis 1 non obtenu")
        Dim MesPassages As List(Of Passage) = LirePassagesFichier()
        Assert.Contains(MesPassages, Function(p) p.IdConcurrent = Id2 AndAlso p.TR = 2 AndAlso p.TpsCumule = 60000)
        Assert.Contains(MesPassages, Function(p) p.IdConcurrent = Id1 AndAlso p.TR = 1 AndAlso p.TpsCumule = 65000)
        Assert.Equal(60000, Concurrent("2").TpsCumule)
    End Sub

    <Fact>
    Public Sub PassageManuelF12AttribueAuConcurrent()
        OuvrirChronometrage()
        DonnerDrapeauVert()

        Touche(Keys.F12)
        Dim Fenetre As FormPassageManuel = Chrono.frmPassageManuel
        Assert.NotNull(Fenetre)
        Assert.Equal(1, Fenetre.IndexPassageManuel.Count)
        Dim IdPassage As Integer = Fenetre.IndexPassageManuel(0).IdPassage

        Fenetre.cbConcurrent.Text = "1"
        Fenetre.btValider.PerformClick()
        Application.DoEvents()

        Dim MonPassage As Passage = Passages.LirePassageFichier(Fichiers.ObtenirFichierPassage(MaCourse.PathFichier), IdPassage)
        Assert.Equal(Concurrent("1").Id, MonPassage.IdConcurrent)
        Assert.Equal(0, CInt(MonPassage.Reception))
        Assert.NotEqual(Constantes.TEMPS_MAX, Concurrent("1").TpsCumule)
        Assert.Equal(Constantes.TEMPS_MAX, Concurrent("2").TpsCumule)
        Assert.Null(Chrono.frmPassageManuel)
    End Sub

    <Fact>
    Public Sub DrapeauxRougeEtDamierChangentLaCourse()
        OuvrirChronometrage()
        DonnerDrapeauVert()

        Touche(Keys.F7)
        Assert.Equal(CByte(Constantes.Drapeaux.Rouge), CByte(Chrono.AfficherParamCourse.DrapeauCourse))
        Assert.Equal(CByte(Constantes.Drapeaux.Rouge), CByte(Course.LireParamCourse(MaCourse.PathFichier).DrapeauCourse))

        Touche(Keys.F8)
        Assert.Equal(CByte(Constantes.Drapeaux.Damier), CByte(Chrono.AfficherParamCourse.DrapeauCourse))
        Assert.Equal(CByte(Constantes.Drapeaux.Damier), CByte(Course.LireParamCourse(MaCourse.PathFichier).DrapeauCourse))

        Dim Drapeaux As Byte() = LirePassagesFichier().Where(Function(p) p.IdConcurrent = Guid.Empty AndAlso p.TR = -1).Select(Function(p) p.Drapeau).ToArray
        Assert.Equal({CByte(Constantes.Drapeaux.Vert), CByte(Constantes.Drapeaux.Rouge), CByte(Constantes.Drapeaux.Damier)}, Drapeaux)
    End Sub

    <Fact>
    Public Sub TranspondeurInconnuNonIdentifiePuisIdentifie()
        OuvrirChronometrage()
        DonnerDrapeauVert()

        EnvoyerPassage(999, 50000)
        Dim Inconnu As DataSetElite.ConcurentsRow = Nothing
        Assert.True(ContexteElite.Attendre(Function()
                                 Inconnu = MaFenetre.ConcurrentsAfficher.dtConcurrents.Cast(Of DataSetElite.ConcurentsRow).FirstOrDefault(Function(c) c.RowState <> DataRowState.Deleted AndAlso c.NonIdentifier)
                                 Return Inconnu IsNot Nothing
                             End Function), "aucun concurrent non identifié")
        Assert.Equal(999, Inconnu.TR1)
        Assert.Equal(Constantes.VALEUR_INCONNUE, Inconnu.Numero)
        Dim IdInconnu As Guid = Inconnu.Id
        Assert.Contains(LirePassagesFichier(), Function(p) p.TR = 999 AndAlso p.IdConcurrent = IdInconnu)

        Dim Pilote2 As DataSetElite.ConcurentsRow = Concurrent("2")
        Chrono.IdentifierConcurrentTRSelect(Inconnu, Pilote2, False, False)

        Assert.DoesNotContain(MaFenetre.ConcurrentsAfficher.dtConcurrents.Cast(Of DataSetElite.ConcurentsRow), Function(c) c.RowState <> DataRowState.Deleted AndAlso c.NonIdentifier)
        Assert.Equal(999, Concurrent("2").TR2)
        Assert.Contains(LirePassagesFichier(), Function(p) p.TR = 999 AndAlso p.IdConcurrent = Pilote2.Id)
        Assert.Equal(50000, Concurrent("2").TpsCumule)
    End Sub

    <Fact>
    Public Sub CourseDemarreeArreteeEtReinitialiseeDepuisLaBarrePuisCourseSuivante()
        Dim Autres As Concurrents = Nothing
        Dim Suivante As Course = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.MT, {"3"}, Autres)
        OuvrirChronometrage()
        MaFenetre.tsbChronoDrapeauVert.PerformClick()
        Assert.Equal(Course.EnumStatutCourse.EnCours, CType(Chrono.AfficherParamCourse.StatutCourse, Course.EnumStatutCourse))
        Assert.Equal(Fichiers.ObtenirRepertoireSousChaine(MaCourse.PathFichier, "Data"), FormDemarrage.MySettings.CourseEnCours)

        MaFenetre.tsbChronoStop.PerformClick()
        Assert.Equal(Course.EnumStatutCourse.Stop, CType(Course.LireParamCourse(MaCourse.PathFichier).StatutCourse, Course.EnumStatutCourse))
        Assert.Equal("", FormDemarrage.MySettings.CourseEnCours)
        Assert.Null(Chrono.ChronoParamCourse)

        Chrono.ReinitialiserCourse()
        Assert.Equal(Course.EnumStatutCourse.Attente, CType(Course.LireParamCourse(MaCourse.PathFichier).StatutCourse, Course.EnumStatutCourse))
        Assert.False(File.Exists(Fichiers.ObtenirFichierPassage(MaCourse.PathFichier)))

        MaFenetre.tsmiChronoCourseProchaine.PerformClick()
        Application.DoEvents()
        Assert.Equal(Suivante.PathFichier, Chrono.AfficherParamCourse.PathFichier)
    End Sub

    <Fact>
    Public Sub CompteurCompteLesPassagesRecus()
        OuvrirChronometrage()
        MaFenetre.tsmiChronoCompteur.PerformClick()
        Assert.NotNull(Chrono.frmCompteur)
        DonnerDrapeauVert()

        EnvoyerPassage(2, 60000)
        Assert.True(ContexteElite.Attendre(Function() Chrono.frmCompteur.lblCompteurPassage.Text = "1"), "passage non compté")
        Assert.Equal("2", Chrono.frmCompteur.lblNumero1.Text)
    End Sub

    <Fact>
    Public Sub ChronometresParametresEtEnregistres()
        OuvrirChronometrage()
        GestionTests.RepondreAuDialogue(Of FormChronometres)(Sub(f)
                                                                 f.dgvChronometres.Rows(1).Cells("Actif").Value = True
                                                                 f.dgvChronometres.Rows(1).Cells("PortDistant").Value = "2100"
                                                                 f.dgvChronometres.Rows(1).Cells("Protocole").Value = Chronometre.ListeProtocole(Chronometre.EnumProtocoleChronometre.AmbTranx)
                                                             End Sub)
        MaFenetre.tsmiChronometres.PerformClick()
        With FormDemarrage.MySettings.MesChronometres.MonChronometre(1)
            Assert.True(.ActiverChronometre)
            Assert.Equal(2100, .PortDistant)
            Assert.Equal(Chronometre.EnumProtocoleChronometre.AmbTranx, .Protocole)
        End With
        Assert.Contains("<PortDistant>2100</PortDistant>", File.ReadAllText(FichierSettings))
    End Sub

    <Fact>
    Public Sub HistoriquesMontrentDrapeauxEtActions()
        OuvrirChronometrage()
        DonnerDrapeauVert()
        Touche(Keys.F6)
        Chrono.dgvClassement.Rows(0).Selected = True
        Chrono.tsmiPenalitePositionDescendre.PerformClick()

        MaFenetre.tsmiHistoriqueSurveillanceDrapeauJaune.PerformClick()
        MaFenetre.tsmiHistoriqueActions.PerformClick()
        MaFenetre.tsmiHistoriqueMessages.PerformClick()
        Dim Historiques() As FormHistorique = Application.OpenForms.OfType(Of FormHistorique).ToArray
        Assert.Equal(2, Historiques(0).txtHistorique.Lines.Length)
        Assert.Contains(Global.Elite.My.Resources.lang.PenalitePosition, Historiques(1).txtHistorique.Text)
        ' Les messages des drapeaux vert et jaune envoyés aux affichages
        Assert.Equal(2, Historiques(2).txtHistorique.Lines.Length)
        For Each Historique As Form In Historiques
            Historique.Close()
        Next
    End Sub

    <Fact>
    Public Sub PassagesDUneCarteImportesPuisExportes()
        OuvrirChronometrage()
        Dim Carte As String = Path.Combine(Contexte.Racine, "Carte.txt")
        File.WriteAllLines(Carte, {"0;1;1;61000;40;90;80;5", "10:00:00" & vbTab & "1" & vbTab & "<" & vbTab & "0;1;2;62000;40;90;80;5", "ETAT;0;0;5;1000", "0;1;x;63000;40;90;80;5"})

        Assert.Equal(2, Chrono.ImporterPassagesFichier(Carte))
        Assert.Equal(61000, Concurrent("1").TpsCumule)
        Assert.Equal(62000, Concurrent("2").TpsCumule)

        ' La grille ne montre que les passages d'un concurrent : l'export garde toute la course
        Chrono.dgvClassement.Rows(0).Selected = True
        Chrono.tsmiConcurrentAfficherPassage.PerformClick()
        Assert.Single(Chrono.ListePassages)
        Dim Export As String = Path.Combine(Contexte.Racine, "Export.txt")
        Chrono.ExporterPassagesFichier(Export)
        Assert.Equal({"0;1;1;61000;40;90;80;5", "0;1;2;62000;40;90;80;5"}, File.ReadAllLines(Export))
    End Sub

    <Fact>
    Public Sub TempsDUnPassageModifieAuClavierEtALaFleche()
        ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "1", 3551)
        OuvrirChronometrage()
        Chrono.dgvPassage.Rows(0).Selected = True
        Dim Affiche As String = Nothing
        ' Touches reçues par la zone de texte du champ, comme au clavier, depuis le premier segment :
        ' heures tapées 5, 7 puis 1, minutes 1 puis 2, secondes montées d'un cran par la flèche
        GestionTests.RepondreAuDialogue(Of FormPassageModifier)(Sub(f)
                                                                    Dim Masque As MasqueHeure = f.mhTpsCumule
                                                                    Affiche = Masque.Text
                                                                    Dim Saisie As TextBox = Masque.Controls.OfType(Of TextBox).Single
                                                                    Dim Evenement = Sub(Methode As String, e As EventArgs) GetType(Control).GetMethod(Methode, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Saisie, {e})
                                                                    For Each Touche As Object In New Object() {"5"c, "7"c, "1"c, Keys.Right, "1"c, "2"c, Keys.Right}
                                                                        If TypeOf Touche Is Keys Then
                                                                            Evenement("OnKeyDown", New KeyEventArgs(CType(Touche, Keys)))
                                                                        Else
                                                                            Evenement("OnKeyPress", New KeyPressEventArgs(CChar(Touche)))
                                                                        End If
                                                                    Next
                                                                    Masque.UpButton()
                                                                End Sub)
        Chrono.tsmiPassagesModifier.PerformClick()
        Assert.Equal("00 : 00 : 03 . 551", Affiche)
        Assert.Equal(71 * 3600000 + 12 * 60000 + 4000 + 551, LirePassagesFichier()(0).TpsCumule)
    End Sub

    <Fact>
    Public Sub HorlogeDesChronometresMiseALHeureDuServeurDeTemps()
        Dim Instant As New Date(2026, 6, 1, 12, 34, 56, 789, DateTimeKind.Utc)
        Using ServeurTemps As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            FormDemarrage.MySettings.HoteSynchronisationHorloge = "127.0.0.1:" & CType(ServeurTemps.Client.LocalEndPoint, IPEndPoint).Port
            OuvrirChronometrage()
            Assert.True(MaFenetre.tsmiSynchronisationHorloge.Available)
            ' Le serveur de temps répond une fois avec l'instant (secondes depuis 1900, fraction sur 32 bits)
            Dim Reponse = Threading.Tasks.Task.Run(Sub()
                                                       Dim Client As IPEndPoint = Nothing
                                                       ServeurTemps.Receive(Client)
                                                       Dim Trame(47) As Byte
                                                       Dim Secondes As UInteger = CUInt(Math.Floor((Instant - New Date(1900, 1, 1, 0, 0, 0, DateTimeKind.Utc)).TotalSeconds))
                                                       Dim Fraction As UInteger = CUInt(0.789 * 4294967296.0)
                                                       BitConverter.GetBytes(Secondes).Reverse.ToArray.CopyTo(Trame, 40)
                                                       BitConverter.GetBytes(Fraction).Reverse.ToArray.CopyTo(Trame, 44)
                                                       ServeurTemps.Send(Trame, Trame.Length, Client)
                                                   End Sub)
            MaFenetre.tsmiSynchronisationHorloge.PerformClick()
            Reponse.Wait()
        End Using

        Decodeur.Client.ReceiveTimeout = 5000
        Dim Trames As String = ""
        Do Until Trames.Contains("HEURE")
            Trames = Encoding.ASCII.GetString(Decodeur.Receive(Nothing))
        Loop
        Assert.Contains("HEURE;" & CInt(Math.Floor(Instant.ToLocalTime.TimeOfDay.TotalMilliseconds)).ToString, Trames)
    End Sub

    <Fact>
    Public Sub HoraireDeDepartIdentifieParLePremierPassage()
        OuvrirChronometrage()
        DonnerDrapeauVert()
        EnvoyerPassage(1, 36000000)
        Assert.True(ContexteElite.Attendre(Function() Concurrent("1").TpsCumule <> Constantes.TEMPS_MAX), "passage non reçu")

        MaFenetre.tsmiChronoIdentificationDepart.PerformClick()
        Assert.Equal(New TimeSpan(10, 0, 0), Concurrent("1").HoraireDepart.TimeOfDay)
        Assert.Equal(1, Concurrent("2").HoraireDepart.Year)
    End Sub

    <Fact>
    Public Sub FenetresDesChronometresEtDesNiveauxDeReception()
        OuvrirChronometrage()
        DonnerDrapeauVert()
        EnvoyerPassage(2, 60000)
        Assert.True(ContexteElite.Attendre(Function() Concurrent("2").TpsCumule = 60000), "passage non reçu")

        MaFenetre.tsmiModuleFourchetteDecodeur.PerformClick()
        Dim Niveaux As FormNiveauDecodeur = Application.OpenForms.OfType(Of FormNiveauDecodeur).Single
        Assert.Equal({"2", "2", "1", "50 - 50"}, {"TR1", "Numero", "NbPassages", "Niveau"}.Select(Function(c) CStr(Niveaux.dgvNiveaux.Rows(0).Cells(c).Value)))
        Niveaux.Close()

        MaFenetre.tsmiFenetreSystemesChronometrage.PerformClick()
        Dim Systemes As FormSystemesChronometrage = Application.OpenForms.OfType(Of FormSystemesChronometrage).Single
        Assert.Equal(1, Systemes.dgvEtats.Rows.Count)
        Systemes.Close()
        Assert.False(FormDemarrage.MySettings.FenetreSystemeChronometrageTaille.IsEmpty)
    End Sub

    <Fact>
    Public Sub TranspondeurLuRemplaceParLaTableDeCorrespondance()
        Dim FichierTR As String = Path.Combine(Path.GetDirectoryName(GetType(FormMain).Assembly.Location), "SettingTR.xml")
        Dim Sauvegarde As Byte() = If(File.Exists(FichierTR), File.ReadAllBytes(FichierTR), Nothing)
        Try
            Dim MaTable As New TableTR
            MaTable.TR.Add(777, 2)
            MaTable.Ecrire()
            OuvrirChronometrage()
            Chrono.MaTableTR = Nothing
            DonnerDrapeauVert()

            EnvoyerPassage(777, 60000)
            Assert.True(ContexteElite.Attendre(Function() Concurrent("2").TpsCumule = 60000), "le transpondeur 777 n'est pas devenu le 2")
            Assert.Contains(LirePassagesFichier(), Function(p) p.TR = 2 AndAlso p.IdConcurrent = Concurrent("2").Id)
        Finally
            Chrono.MaTableTR = Nothing
            If Sauvegarde IsNot Nothing Then File.WriteAllBytes(FichierTR, Sauvegarde) Else File.Delete(FichierTR)
        End Try
    End Sub

    <Fact>
    Public Sub CourseChronometreeSansSuppressionDansLeMenuDeGestion()
        OuvrirChronometrage()
        MaFenetre.tsbChronoDrapeauVert.PerformClick()
        MaFenetre.MenuGauche_BoutonClick(Constantes.FormActive.Gestion)
        MaFenetre.MenuGauche.tvCourse.SelectedNode = ContexteElite.TrouverNoeud(MaFenetre.MenuGauche.tvCourse.Nodes, MaCourse.PathFichier)
        Application.DoEvents()
        MaFenetre.cmsGestion.Show(MaFenetre, Drawing.Point.Empty)
        Assert.False(MaFenetre.tsmiGestionCourseSupprimer.Enabled)
        Assert.True(MaFenetre.tsmiGestionCourseModifier.Enabled)
        MaFenetre.cmsGestion.Close()
        MaFenetre.tsbChronoStop.PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Contexte.Dispose()
        Decodeur.Close()
        FormDemarrage.MySettings.CourseEnCours = ""
        FormDemarrage.MySettings.HoteSynchronisationHorloge = ""
        FormDemarrage.MySettings.MesChronometres = New Chronometres
        If SauvegardeSettings IsNot Nothing Then File.WriteAllBytes(FichierSettings, SauvegardeSettings)
    End Sub
End Class
