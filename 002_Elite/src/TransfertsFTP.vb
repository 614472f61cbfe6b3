Imports System.IO
Imports Syvivex.MyTrace

''' <summary>
''' Transferts FTP de la fenêtre principale, faits l'un après l'autre par son FTP (FormMain.MonFTP) :
''' chaque étape envoie ou reçoit un fichier sur un serveur, puis sa suite s'exécute sur le fil de
''' l'interface. Ce module tient aussi l'échange des courses entre postes : une course exportée est
''' une archive (Archive.Creer) de ses paramètres, de ses concurrents et de ses passages, compressée
''' (Archive.Compresser).
''' </summary>
Friend Module TransfertsFTP

    ''' <summary>
    ''' Un transfert : Envoi pour un upload de FichierLocal vers FichierDistant, sinon un download
    ''' de FichierDistant vers FichierLocal. Suite reçoit la réussite du transfert.
    ''' </summary>
    Friend Class Etape
        Friend Serveur As FTP.ConnexionFTP
        Friend Envoi As Boolean
        Friend FichierLocal As String
        Friend FichierDistant As String
        Friend Suite As Action(Of Boolean)
    End Class

    Private ReadOnly EtapesEnAttente As New Queue(Of Etape)
    Private EtapeEnCours As Etape

    Friend Sub AjouterEtape(ByVal Serveur As FTP.ConnexionFTP, ByVal Envoi As Boolean, ByVal FichierLocal As String, ByVal FichierDistant As String, ByVal Suite As Action(Of Boolean))
        EtapesEnAttente.Enqueue(New Etape With {.Serveur = Serveur, .Envoi = Envoi, .FichierLocal = FichierLocal, .FichierDistant = FichierDistant, .Suite = Suite})
    End Sub

    ''' <summary>
    ''' Vrai d'une étape démarrée jusqu'à sa suite.
    ''' </summary>
    Friend ReadOnly Property EnCours As Boolean
        Get
            Return EtapeEnCours IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Nom sur le serveur du fichier transféré, "" sans transfert.
    ''' </summary>
    Friend ReadOnly Property FichierEnCours As String
        Get
            Return If(EtapeEnCours Is Nothing, "", EtapeEnCours.FichierDistant)
        End Get
    End Property

    ''' <summary>
    ''' La connexion de l'étape suivante, qui devient l'étape en cours ; Nothing quand un transfert
    ''' est en cours ou que rien n'attend. L'appelant la garde (ses évènements) avant
    ''' DemarrerTransfert.
    ''' </summary>
    Friend Function ConnexionSuivante() As FTP
        If EtapeEnCours IsNot Nothing OrElse EtapesEnAttente.Count = 0 Then Return Nothing
        EtapeEnCours = EtapesEnAttente.Dequeue()
        Return New FTP(EtapeEnCours.Serveur)
    End Function

    Friend Sub DemarrerTransfert(ByVal MonFTP As FTP)
        If EtapeEnCours.Envoi Then
            MonFTP.UploadFichierFTP(EtapeEnCours.FichierLocal, EtapeEnCours.FichierDistant, False)
        Else
            MonFTP.DownloadFichierFTP(EtapeEnCours.FichierDistant, EtapeEnCours.FichierLocal, False)
        End If
    End Sub

    ''' <summary>
    ''' Fin du transfert en cours (TransfertTerminer, sur le fil de l'interface) : sa suite.
    ''' </summary>
    Friend Sub TerminerTransfert(ByVal MonFTP As FTP)
        Dim MonEtape As Etape = EtapeEnCours
        EtapeEnCours = Nothing
        If MonEtape Is Nothing OrElse MonEtape.Suite Is Nothing Then Exit Sub
        Try
            MonEtape.Suite(MonFTP IsNot Nothing AndAlso MonFTP.TransfertReussi)
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Les évènements FTP arrivent sur le fil du transfert : l'action passe au fil de la fenêtre,
    ''' et rien n'est fait pour une fenêtre fermée.
    ''' </summary>
    Friend Sub Invoquer(ByVal MaFenetre As Control, ByVal MonAction As Action)
        Try
            If MaFenetre.IsDisposed OrElse Not MaFenetre.IsHandleCreated Then Exit Sub
            If MaFenetre.InvokeRequired Then
                MaFenetre.BeginInvoke(MonAction)
            Else
                MonAction()
            End If
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub

#Region "Courses"

    ''' <summary>
    ''' Nom d'une course exportée : le nom de la course, sans les caractères qu'un nom de fichier
    ''' n'admet pas.
    ''' </summary>
    Friend Function ObtenirNomFichierExportCourse(ByVal MaCourse As Course) As String
        Dim Nom As String = MaCourse.NomCourse
        For Each Caractere As Char In "\/:*?""<>|"
            Nom = Nom.Replace(Caractere, "_"c)
        Next
        Return Nom & ".gz"
    End Function

    ''' <summary>
    ''' Écrit dans Fichier la course, ses concurrents et ses passages, archivés puis compressés.
    ''' </summary>
    Friend Function ExporterCourseFichier(ByVal MaCourse As Course, ByVal Fichier As String) As Boolean
        Dim FichierArchive As String = Path.GetTempFileName
        Try
            Dim MesFichiers() As String = New String() {MaCourse.PathFichier, Fichiers.ObtenirFichierConcurrent(MaCourse.PathFichier), Fichiers.ObtenirFichierPassage(MaCourse.PathFichier)}.Where(Function(f) File.Exists(f)).ToArray
            Archive.Creer(FichierArchive, MesFichiers)
            Return Archive.Compresser(FichierArchive, Fichier)
        Finally
            File.Delete(FichierArchive)
        End Try
    End Function

    ''' <summary>
    ''' Envoie la course exportée sur le serveur FTP des courses (Settings.ServeurEnduroFTP, où le
    ''' live internet enduro prend les fichiers des spéciales), sous ObtenirNomFichierExportCourse.
    ''' Faux quand aucun serveur n'est donné.
    ''' </summary>
    Friend Function ExporterCourseFTP(ByVal MaCourse As Course) As Boolean
        Dim Serveur As FTP.ConnexionFTP = FormDemarrage.MySettings.ServeurEnduroFTP
        If Serveur.Hote = "" Then Return False

        Dim FichierExport As String = Path.GetTempFileName
        If Not ExporterCourseFichier(MaCourse, FichierExport) Then
            File.Delete(FichierExport)
            Return False
        End If
        AjouterEtape(Serveur, True, FichierExport, ObtenirNomFichierExportCourse(MaCourse), Sub(Reussi) File.Delete(FichierExport))
        Return True
    End Function

    ''' <summary>
    ''' Décompresse et extrait une course exportée dans Repertoire (vidé avant) ; rend le fichier
    ''' de ses paramètres, "" si l'archive n'en contient pas.
    ''' </summary>
    Friend Function ExtraireCourse(ByVal FichierExport As String, ByVal Repertoire As String) As String
        If Directory.Exists(Repertoire) Then Directory.Delete(Repertoire, True)
        Directory.CreateDirectory(Repertoire)
        Dim FichierArchive As String = Repertoire & "\" & "Archive"
        If Not Archive.Decompresser(FichierExport, FichierArchive) Then Return ""
        Archive.Extraire(FichierArchive, Repertoire)
        Dim MesCourses() As String = Directory.GetFiles(Repertoire, Constantes.NOM_FICHIER_COURSE & "*.xml", SearchOption.AllDirectories)
        Return If(MesCourses.Length = 0, "", MesCourses(0))
    End Function

    ''' <summary>
    ''' Importe dans l'épreuve une course exportée : elle prend le numéro de course libre suivant,
    ''' un nouvel identifiant et le dossier NumeroDossier ; ses concurrents et ses passages la
    ''' suivent. Rend le fichier de la nouvelle course, "" quand l'archive n'en contient pas.
    ''' </summary>
    Friend Function ImporterCourse(ByVal FichierExport As String, ByVal RepertoireEvenement As String, ByVal NumeroDossier As Integer) As String
        Dim RepertoireTemp As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString)
        Try
            Dim FichierCourse As String = ExtraireCourse(FichierExport, RepertoireTemp)
            Dim MaCourse As Course = If(FichierCourse = "", Nothing, Course.LireParamCourse(FichierCourse))
            If MaCourse Is Nothing Then Return ""

            MaCourse.Id = Guid.Empty
            MaCourse.NumeroDossier = NumeroDossier
            Dim Destination As String = Course.CreerCourse(RepertoireEvenement, MaCourse)
            If File.Exists(Fichiers.ObtenirFichierConcurrent(FichierCourse)) Then File.Copy(Fichiers.ObtenirFichierConcurrent(FichierCourse), Fichiers.ObtenirFichierConcurrent(Destination), True)
            If File.Exists(Fichiers.ObtenirFichierPassage(FichierCourse)) Then File.Copy(Fichiers.ObtenirFichierPassage(FichierCourse), Fichiers.ObtenirFichierPassage(Destination), True)
            Return Destination
        Finally
            Try
                Directory.Delete(RepertoireTemp, True)
            Catch ex As Exception
                TraceApp.Ecrire(ex)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Dossier de l'épreuve qui reçoit une course importée : celui du noeud choisi (un dossier ou
    ''' une course), sinon le premier de l'épreuve ; -1 pour une épreuve sans dossier.
    ''' </summary>
    Friend Function ObtenirDossierImport(ByVal RepertoireEvenement As String, ByVal FichierNoeud As String) As Integer
        Dim Numero As Integer = Fichiers.ObtenirNumeroDossier(FichierNoeud)
        If Numero <> -1 Then Return Numero
        If Path.GetFileName(FichierNoeud).StartsWith(Constantes.NOM_FICHIER_COURSE) AndAlso File.Exists(FichierNoeud) Then
            Dim MaCourse As Course = Course.LireParamCourse(FichierNoeud)
            If MaCourse IsNot Nothing Then Return MaCourse.NumeroDossier
        End If
        Dim MesDossiers() As Dossier = Dossier.ObtenirTousDossier(RepertoireEvenement)
        If MesDossiers Is Nothing Then Return -1
        Return Fichiers.ObtenirNumeroDossier(MesDossiers(0).PathFichier)
    End Function

#End Region

End Module
