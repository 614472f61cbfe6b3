Imports Elite
Imports System.Net
Imports System.Xml

''' <summary>
''' Les travaux réseau et fédération : courses échangées par FTP et par le répertoire réseau,
''' base des licences, engagés et résultats FFM, export XML. Le serveur FTP de remplacement est
''' pyftpdlib de Debian (/usr/bin/python3 -m pyftpdlib) sur 127.0.0.1, son dossier dans celui du test.
''' </summary>
Public Class ReseauTests
    Implements IDisposable

    Private ReadOnly Contexte As New ContexteElite
    Private MonDossier As Dossier
    Private ReadOnly MonEvenement As Evenement
    Private MesConcurrents As Concurrents
    Private ReadOnly MaCourse As Course
    Private ReadOnly RepertoireFTP As String = Path.Combine(Contexte.Racine, "ftp")
    Private ReadOnly ProcessFTP As Process
    Private ReadOnly Serveur As FTP.ConnexionFTP

    Public Sub New()
        MonEvenement = Contexte.CreerEpreuve(MonDossier)
        MaCourse = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.NT, {"1", "2"}, MesConcurrents)
        ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "2", 60000)
        ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "1", 65000)
        ContexteElite.Classer(MaCourse, MesConcurrents)

        ' Le serveur FTP de remplacement, sur un port libre de cette machine
        Directory.CreateDirectory(RepertoireFTP)
        Dim Ecoute As New Sockets.TcpListener(IPAddress.Loopback, 0)
        Ecoute.Start()
        Dim Port As Integer = CType(Ecoute.LocalEndpoint, IPEndPoint).Port
        Ecoute.Stop()
        ProcessFTP = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " & Port & " -w -u elite -P secret -d " & RepertoireFTP) With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
        ProcessFTP.BeginErrorReadLine()
        ProcessFTP.BeginOutputReadLine()
        For i As Integer = 1 To 100
            Try
                Using Client As New Sockets.TcpClient("127.0.0.1", Port)
                End Using
                Exit For
            Catch ex As Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Serveur = New FTP.ConnexionFTP With {.Hote = "127.0.0.1", .Port = Port, .Utilisateur = "elite", .MotDePasse = "secret", .RepertoireDestination = "/", .UtiliserModePassif = True, .TimeOut = 15}
    End Sub

    ''' <summary>
    ''' Les transferts en attente, comme FormMain les fait par MonFTP (TransfertFTPSuivant et
    ''' MonFTP_TransfertTerminer).
    ''' </summary>
    Private Shared Sub FaireTransferts()
        Do
            Dim MonFTP As FTP = TransfertsFTP.ConnexionSuivante()
            If MonFTP Is Nothing Then Exit Do
            Dim Fin As New Threading.ManualResetEvent(False)
            AddHandler MonFTP.TransfertTerminer, Sub() Fin.Set()
            TransfertsFTP.DemarrerTransfert(MonFTP)
            Assert.True(Fin.WaitOne(30000))
            TransfertsFTP.TerminerTransfert(MonFTP)
        Loop
    End Sub

    Private Function ServeurDans(ByVal Repertoire As String) As FTP.ConnexionFTP
        Directory.CreateDirectory(Path.Combine(RepertoireFTP, Repertoire))
        Dim MonServeur As FTP.ConnexionFTP = Serveur
        MonServeur.RepertoireDestination = "/" & Repertoire & "/"
        Return MonServeur
    End Function

    <Fact>
    Public Sub CourseEnvoyeeParFTPPuisImporteeDansUneAutreEpreuve()
        FormDemarrage.MySettings.ServeurEnduroFTP = Serveur
        Assert.True(TransfertsFTP.ExporterCourseFTP(MaCourse))
        FaireTransferts()
        Dim FichierServeur As String = Path.Combine(RepertoireFTP, MaCourse.NomCourse & ".gz")
        Assert.True(File.Exists(FichierServeur))

        ' Le dossier du serveur tient lieu de répertoire réseau d'un autre poste
        Dim AutreDossier As Dossier = Nothing
        Dim AutreEvenement As Evenement = Contexte.CreerEpreuve(AutreDossier)
        Dim Importee As String = TransfertsFTP.ImporterCourse(FichierServeur, AutreEvenement.Path, TransfertsFTP.ObtenirDossierImport(AutreEvenement.Path, ""))
        Dim CourseImportee As Course = Course.ObtenirToutesCourses(AutreEvenement.Path, Fichiers.ObtenirNumeroDossier(AutreDossier.PathFichier)).Single
        Assert.Equal(MaCourse.NomCourse, CourseImportee.NomCourse)
        Assert.NotEqual(MaCourse.Id, CourseImportee.Id)
        Assert.Equal({"2", "1"}, ContexteElite.Classer(CourseImportee, New Concurrents(Fichiers.ObtenirFichierConcurrent(Importee))))
    End Sub

    <Fact>
    Public Sub CourseExporteeSansServeurNEnvoieRien()
        FormDemarrage.MySettings.ServeurEnduroFTP = New FTP.ConnexionFTP With {.Hote = ""}
        Assert.False(TransfertsFTP.ExporterCourseFTP(MaCourse))
        Assert.Null(TransfertsFTP.ConnexionSuivante())
    End Sub

    <Fact>
    Public Sub BaseDesLicencesPuisEngagesFFMImportesAvecLeursLicences()
        Dim Encodage As Text.Encoding = Text.Encoding.Default
        With FormDemarrage.MySettingsFFM
            .ServeurFTP(Constantes.TypeServerFTP.ImportDataBase) = ServeurDans("base")
            .ServeurFTP(Constantes.TypeServerFTP.ImportListeEngage) = ServeurDans("engages")
            .CheminDatabase = Path.Combine(Contexte.Racine, "DBCHRONO.999")
        End With
        File.WriteAllLines(Path.Combine(RepertoireFTP, "base", "DBCHRONO.999"), {"123;DUPONT;Jean;MC Paris;FRA", "456;MARTIN;Léa;MC Lyon;BEL"}, Encodage)
        File.WriteAllLines(Path.Combine(RepertoireFTP, "engages", "engages.txt"), {"456;""MARTIN"";""Léa"";""12""", "", "789;""DURAND"";""Paul"";""13"""}, Encodage)
        File.WriteAllText(FormDemarrage.MySettingsFFM.CheminDatabase, "ancienne base")

        Assert.True(FFM.ImporterDatabase())
        FaireTransferts()
        Assert.Equal(File.ReadAllBytes(Path.Combine(RepertoireFTP, "base", "DBCHRONO.999")), File.ReadAllBytes(FormDemarrage.MySettingsFFM.CheminDatabase))

        ' Les engagés : MARTIN a sa licence dans la base, DURAND non
        Dim MaFenetre As FormMain = Contexte.Demarrer(MonEvenement)
        MaFenetre.MenuGauche.tvCourse.SelectedNode = MaFenetre.MenuGauche.tvCourse.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Dossier")
        Application.DoEvents()
        Assert.Equal({"engages.txt"}, FFM.ListerEngages())
        Dim Lignes() As String = Nothing
        GestionTests.RepondreAuDialogue(Of FormImportConcurrent)(Sub(f)
                                                                     f.cbSeparateur.SelectedIndex = 1
                                                                     For i As Integer = 0 To 6
                                                                         f.dgvColonnes.Rows(i).Cells(1).Value = {"Licence", "Nom", "Numero", "", "", "Equipe", "Nationalite"}(i)
                                                                     Next
                                                                 End Sub)
        Assert.True(FFM.ImporterListeEngages("engages.txt", Sub(Fichier)
                                                                Lignes = File.ReadAllLines(Fichier, Encodage)
                                                                MaFenetre.ImporterConcurrentsFichier(Fichier)
                                                            End Sub))
        FaireTransferts()
        Assert.Equal({"456;MARTIN Léa;12;MARTIN;Léa;MC Lyon;BEL", "789;DURAND Paul;13;;;;"}, Lignes)
        Dim Engages() As DataSetElite.ConcurentsRow = New Concurrents(Fichiers.ObtenirFichierConcurrent(MonDossier.PathFichier)).dtConcurrents.Select("", "Numero").Cast(Of DataSetElite.ConcurentsRow).ToArray
        Assert.Equal({"MARTIN Léa", "DURAND Paul"}, Engages.Select(Function(c) c.Nom))
        Assert.Equal({"MC Lyon", ""}, Engages.Select(Function(c) c.Equipe))
    End Sub

    <Fact>
    Public Sub BaseDesLicencesGardeeQuandLeTelechargementEchoue()
        With FormDemarrage.MySettingsFFM
            .ServeurFTP(Constantes.TypeServerFTP.ImportDataBase) = ServeurDans("vide")
            .CheminDatabase = Path.Combine(Contexte.Racine, "DBCHRONO.999")
        End With
        File.WriteAllText(FormDemarrage.MySettingsFFM.CheminDatabase, "ancienne base")
        Assert.True(FFM.ImporterDatabase())
        FaireTransferts()
        Assert.Equal("ancienne base", File.ReadAllText(FormDemarrage.MySettingsFFM.CheminDatabase))
        Assert.False(File.Exists(FormDemarrage.MySettingsFFM.CheminDatabase & ".tmp"))
    End Sub

    <Fact>
    Public Sub ResultatsFFMEnvoyesAuxServeursDesResultatsEtDeLaLettre()
        With FormDemarrage.MySettingsFFM
            .ServeurFTP(Constantes.TypeServerFTP.ExportResultat) = ServeurDans("resultats")
            .ServeurFTP(Constantes.TypeServerFTP.ExportLettreSport) = ServeurDans("lettre")
            .EmailExportFTP = "chrono@club.example"
        End With
        Dim NomFichier As String = "SH1_M01_" & Date.Today.ToString("yyyyMMdd") & ".txt"
        Assert.True(FFM.ExporterResultats(MaCourse.PathFichier, "M01", "SH1"))
        FaireTransferts()
        Dim Lignes() As String = File.ReadAllLines(Path.Combine(RepertoireFTP, "resultats", NomFichier), Text.Encoding.Default)
        Assert.Equal("SH1;M01;Epreuve;" & Date.Today.ToString("yyyyMMdd") & ";chrono@club.example", Lignes(0))
        Assert.Equal({"1;2", "2;1"}, Lignes.Skip(1).Select(Function(l) String.Join(";", l.Split(";"c).Take(2))))
        Assert.Equal(Lignes, File.ReadAllLines(Path.Combine(RepertoireFTP, "lettre", NomFichier), Text.Encoding.Default))

        ' La lettre sports info seule (YYY), et rien sans session
        Assert.True(FFM.ExporterResultats(MaCourse.PathFichier, "M01", "YYY"))
        FaireTransferts()
        Assert.True(File.Exists(Path.Combine(RepertoireFTP, "lettre", "YYY_M01_" & Date.Today.ToString("yyyyMMdd") & ".txt")))
        Assert.False(File.Exists(Path.Combine(RepertoireFTP, "resultats", "YYY_M01_" & Date.Today.ToString("yyyyMMdd") & ".txt")))
        Assert.False(FFM.ExporterResultats(MaCourse.PathFichier, "", "SH1"))
    End Sub

    <Fact>
    Public Sub CodesCategorieFFMModifiesParDisciplineEtEnregistres()
        Dim FichierFFM As String = Path.Combine(Path.GetDirectoryName(GetType(FormMain).Assembly.Location), "SettingFFM.xml")
        Dim Sauvegarde As Byte() = If(File.Exists(FichierFFM), File.ReadAllBytes(FichierFFM), Nothing)
        Try
            GestionTests.RepondreAuDialogue(Of FormCodeCategorieFFM)(Sub(f)
                                                                         f.cbDiscipline.SelectedIndex = 1
                                                                         f.dgvCodes.Rows.Add("MX1", "Elite")
                                                                         f.cbDiscipline.SelectedIndex = 0
                                                                     End Sub)
            Using frm As New FormCodeCategorieFFM
                frm.ShowDialog()
            End Using
            Dim Relue As SettingsFFM = SettingsFFM.LireConfig()
            Assert.Equal("MX1", Relue.CodeCategorie(1).Single.Code)
            Assert.Null(Relue.CodeCategorie(0))
            Assert.Contains(FFM.RetourneChampsCodeCategorieFFM(1), Function(c) c.Id = "MX1" AndAlso c.Valeur = "Elite")
        Finally
            If Sauvegarde IsNot Nothing Then File.WriteAllBytes(FichierFFM, Sauvegarde) Else File.Delete(FichierFFM)
        End Try
    End Sub

    <Fact>
    Public Sub ExportXMLFFSAEcritLesFichiersDeLaCourse()
        Contexte.Demarrer(MonEvenement)
        FormDemarrage.MySettings.RepertoireExportXML = Path.Combine(Contexte.Racine, "xml")
        Directory.CreateDirectory(FormDemarrage.MySettings.RepertoireExportXML)
        Using frm As New FormExportXML
            ' Les dossiers seuls : l'index est écrit, sans jour de course
            For Each Noeud As TreeNode In frm.tvListeCourse.Nodes
                Noeud.Checked = True
            Next
            frm.GenererFichiersFFSA(False)
            Assert.True(File.Exists(Path.Combine(FormDemarrage.MySettings.RepertoireExportXML, "HORAIRES.XML")))

            ' Un répertoire d'export absent : l'échec est dit
            Dim Repertoire As String = FormDemarrage.MySettings.RepertoireExportXML
            FormDemarrage.MySettings.RepertoireExportXML = Path.Combine(Contexte.Racine, "absent")
            Dim Message As String = Nothing
            Dim Minuterie As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler Minuterie.Tick, Sub()
                                           Dim Boite As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Text = Global.Elite.My.Resources.lang.MsgErreur)
                                           If Boite Is Nothing Then Exit Sub
                                           Minuterie.Stop()
                                           Message = Boite.Text
                                           Boite.Close()
                                       End Sub
            Minuterie.Start()
            frm.GenererFichiersFFSA(False)
            Assert.NotNull(Message)
            FormDemarrage.MySettings.RepertoireExportXML = Repertoire

            For Each Noeud As TreeNode In frm.tvListeCourse.Nodes
                For Each NoeudCourse As TreeNode In Noeud.Nodes
                    NoeudCourse.Checked = True
                Next
            Next
            frm.GenererFichiersFFSA(False)
        End Using

        Dim Horaires As New XmlDocument
        Horaires.Load(Path.Combine(FormDemarrage.MySettings.RepertoireExportXML, "HORAIRES.XML"))
        Assert.Equal("Dossier", Horaires.SelectSingleNode("/horaires/listeEngages[@id='1']/categorie").InnerText)
        Assert.Equal("ENGAGES1.XML", Horaires.SelectSingleNode("/horaires/listeEngages/nomFichier").InnerText)
        Dim Heure As XmlNode = Horaires.SelectSingleNode("/horaires/jourEpreuve/heure")
        Assert.Equal({"Dossier", MaCourse.NomCourse, "COURSE1_01.XML"}, {"categorie", "natureCourse", "nomFichier"}.Select(Function(n) Heure.SelectSingleNode(n).InnerText))

        Dim Engages As New XmlDocument
        Engages.Load(Path.Combine(FormDemarrage.MySettings.RepertoireExportXML, "ENGAGES1.XML"))
        Assert.Equal("engages", Engages.DocumentElement.Name)
        Dim Resultats As New XmlDocument
        Resultats.Load(Path.Combine(FormDemarrage.MySettings.RepertoireExportXML, "COURSE1_01.XML"))
        Assert.Equal({"2", "1"}, Resultats.SelectNodes("/resultats/pilote/numeroPilote").Cast(Of XmlNode).Select(Function(n) n.InnerText))
        Assert.Equal({"1", "2"}, Resultats.SelectNodes("/resultats/pilote/numeroClassement").Cast(Of XmlNode).Select(Function(n) n.InnerText))
    End Sub

    <Fact>
    Public Sub ExportXMLFIMDeLaCourseEtDeSaFusion()
        ' Une fusion de la course, et un second dossier coché après elles
        Dim MaFusion As New Fusion With {.NomFusion = "Fusion", .TypeFusion = Fusion.TypeFusions.Points, .NumeroDossier = Fichiers.ObtenirNumeroDossier(MonDossier.PathFichier),
            .FichiersCourses = {Fichiers.ObtenirRepertoireSousChaine(MaCourse.PathFichier, "Data")}, .NomsCourses = {"M1"}}
        Fusion.CreerFusion(MonEvenement.Path, MaFusion)
        MaFusion.CalculClassement()
        Dossier.CreerDossier(MonEvenement.Path, New Dossier With {.NomDossier = "Dossier 2"})
        Contexte.Demarrer(MonEvenement)
        Using frm As New FormExportXML
            For Each Noeud As TreeNode In frm.tvListeCourse.Nodes
                Noeud.Checked = Noeud.Text = "Dossier 2"
                For Each NoeudCourse As TreeNode In Noeud.Nodes
                    NoeudCourse.Checked = True
                Next
            Next
            frm.GenererFichiersFIM(Path.Combine(Contexte.Racine, "fim.xml"))
        End Using

        ' Un fichier pour la course, un pour la fusion, lue avec sa course ; aucun pour le dossier
        Dim Exportes() As String = Directory.GetFiles(Contexte.Racine, "fim*.xml")
        Assert.Equal(2, Exportes.Length)
        For Each Fichier As String In Exportes
            Dim Document As New XmlDocument
            Document.Load(Fichier)
            Assert.Equal(2, Document.SelectNodes("/XML_DOCUMENT/body/classification_info/classification").Count)
        Next
    End Sub

    <Fact>
    Public Sub PageLiveAvecLeModeleDuTypeDeCourse()
        ' Le modèle Distance choisi ne tient que le véhicule ; la course aux tours, sans modèle, prend les colonnes des tours
        Dim Pilotes As Concurrents = Nothing
        Dim CourseDistance As Course = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.Distance, {"3"}, Pilotes)
        LiveInternet.EcrireModeleColonneInternet(Constantes.REPERTOIRE_MODELE_INTERNET_DISTANCE & "\Vehicule.xml", {New DataGridViewConcurrent.PoliceTexte With {.NomColonne = "Vehicule", .Largeur = 100, .NomFont = "", .CouleurFont = "White", .TailleFont = 12}})
        Dim Live As New LiveInternet With {.ModelesDistanceParDefaut = "Vehicule"}
        Dim PageLive As String = Path.Combine(Path.GetDirectoryName(GetType(FormMain).Assembly.Location), "p1.html")
        Try
            Live.GenererPageHTML(Pilotes.dtConcurrents.Select(), Nothing, CourseDistance, MonDossier)
            Assert.Equal({"Id_Vehicule"}, Text.RegularExpressions.Regex.Matches(File.ReadAllText(PageLive), "id=""(Id_\w+)""").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value))
            Live.GenererPageHTML(MesConcurrents.dtConcurrents.Select(), Nothing, MaCourse, MonDossier)
            Assert.Contains("id=""Id_NbTour""", File.ReadAllText(PageLive))
        Finally
            File.Delete(PageLive)
        End Try
    End Sub

    <Fact>
    Public Sub PagesLiveDeLaCourseEtDeLEnduroEnvoyees()
        Dim Pilotes As Concurrents = Nothing
        Dim CourseLive As Course = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.NT, {"3", "4"}, Pilotes)
        CourseLive.UtiliserCanauxChronometrageDossier = False
        CourseLive.MesCanauxChronometrage.Type = CanauxChronometrage.TypeCanauxChronometrage.Karts
        Course.EcrireParamCourse(CourseLive.PathFichier, CourseLive)

        ' Le départ écrit la configuration : elle est rendue telle quelle à la fin, sans les pages écrites dans le dossier du programme
        Dim FichierSettings As String = Path.Combine(Path.GetDirectoryName(GetType(FormMain).Assembly.Location), "Setting.xml")
        Dim SauvegardeSettings As Byte() = If(File.Exists(FichierSettings), File.ReadAllBytes(FichierSettings), Nothing)
        Dim Decodeur As New Sockets.UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
        Try
            Dim PortElite As Integer
            Using Libre As New Sockets.UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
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
                .ServeurFTP = ServeurDans("live")
                .ModeleLiveInternet.FrequenceEnvoi = 1000
            End With
            ' Le décodeur du test : index;canal;transpondeur;temps;niveau;réception;accus;bruit
            Dim Envoyer = Sub(TR As Integer, Temps As Integer)
                              Dim Octets() As Byte = Text.Encoding.ASCII.GetBytes("0;1;" & TR & ";" & Temps & ";50;100;100;10" & vbCrLf)
                              Decodeur.Send(Octets, Octets.Length, New IPEndPoint(IPAddress.Loopback, PortElite))
                          End Sub
            Dim PageLive As String = Path.Combine(RepertoireFTP, "live", "p1.html")
            Dim Ordre = Function(Premier As String, Second As String)
                            If Not File.Exists(PageLive) Then Return False
                            Dim Page As String = File.ReadAllText(PageLive)
                            Return Page.IndexOf(Premier) <> -1 AndAlso Page.IndexOf(Premier) < Page.IndexOf(Second)
                        End Function

            Dim MaFenetre As FormMain = Contexte.Demarrer(MonEvenement)
            ' L'ouverture de l'épreuve coupe le live internet de ses dossiers : celui de la course le demande
            MaFenetre.MenuGauche_BoutonClick(Constantes.FormActive.Gestion)
            MaFenetre.MenuGauche.tvCourse.SelectedNode = MaFenetre.MenuGauche.tvCourse.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = MonDossier.NomDossier)
            GestionTests.RepondreAuDialogue(Of FormDossier)(Sub(f) f.chkActiverLiveInternet.Checked = True)
            MaFenetre.tsmiGestionDossierModifier.PerformClick()
            MaFenetre.MenuGauche_BoutonClick(Constantes.FormActive.Chronometrage)
            Application.DoEvents()
            MaFenetre.MenuGauche.tvCourse.SelectedNode = MaFenetre.MenuGauche.tvCourse.Nodes.Cast(Of TreeNode).Single(Function(n) CStr(n.Tag) = CourseLive.PathFichier)
            Application.DoEvents()
            ' F5, le drapeau vert reçu par FormMain
            GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(MaFenetre, {New KeyEventArgs(Keys.F5)})
            Assert.True(ContexteElite.Attendre(Function() File.Exists(Path.Combine(RepertoireFTP, "live", "live.html")), 20), "page d'index absente")

            Envoyer(4, 60000)
            Envoyer(3, 65000)
            Assert.True(ContexteElite.Attendre(Function() Ordre("Pilote 4", "Pilote 3"), 20), "page live : 4 puis 3")
            Envoyer(3, 125000)
            Assert.True(ContexteElite.Attendre(Function() Ordre("Pilote 3", "Pilote 4"), 20), "page live : 3 puis 4")

            ' L'enduro : la spéciale exportée par son poste est prise sur le serveur, classée, et une page par catégorie y est mise
            FormDemarrage.MySettings.ServeurEnduroFTP = ServeurDans("enduro")
            Assert.True(TransfertsFTP.ExporterCourseFTP(MaCourse))
            FaireTransferts()
            With FormDemarrage.MySettings.ModeleLiveInternetEnduro
                .ActiverLiveInternetEnduro = True
                .FichierConcurrent = MaCourse.PathFichier
                .ListeImportCourseFTP = {New LiveInternet.ParamImportCourseFTP With {.FichierFTP = TransfertsFTP.ObtenirNomFichierExportCourse(MaCourse), .NumeroTour = 0, .NomManche = "ES1"}}
                .FichierDestination = "enduro.html"
            End With
            Dim Chrono As FormChronometrage = Global.Elite.My.MyProject.Forms.FormChronometrage
            Chrono.LireParametreFTPLiveInternetEnduro()
            Chrono.TimerLiveInternetEnduro.Interval = 500
            Dim PagesEnduro() As String = {"enduro.html", "p1.html", "p2.html"}.Select(Function(p) Path.Combine(RepertoireFTP, "enduro", p)).ToArray
            Assert.True(ContexteElite.Attendre(Function() PagesEnduro.All(Function(p) File.Exists(p)), 20), "pages de l'enduro absentes")
            Assert.Contains("Pilote 1</", File.ReadAllText(PagesEnduro(1)))
            Assert.Contains("1:05.000 (1)", File.ReadAllText(PagesEnduro(1)))
            Assert.Contains("1:00.000 (1)", File.ReadAllText(PagesEnduro(2)))
        Finally
            Contexte.Dispose()
            Decodeur.Close()
            FormDemarrage.MySettings.CourseEnCours = ""
            FormDemarrage.MySettings.MesChronometres = New Chronometres
            If SauvegardeSettings IsNot Nothing Then File.WriteAllBytes(FichierSettings, SauvegardeSettings)
            For Each Page As String In {"live.html", "enduro.html", "p1.html", "p2.html"}
                File.Delete(Path.Combine(Path.GetDirectoryName(FichierSettings), Page))
            Next
            If Directory.Exists(Path.Combine(Path.GetDirectoryName(FichierSettings), "LiveEnduro")) Then Directory.Delete(Path.Combine(Path.GetDirectoryName(FichierSettings), "LiveEnduro"), True)
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not ProcessFTP.HasExited Then ProcessFTP.Kill()
        ProcessFTP.WaitForExit()
        Contexte.Dispose()
    End Sub
End Class
