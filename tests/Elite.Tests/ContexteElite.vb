Imports Elite

' Les chemins de données d'Elite sont partagés (Constantes) : les tests passent l'un après l'autre.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Démarrage d'Elite pour les tests, derrière la vérification de licence : la configuration est
''' lue comme au démarrage, puis les répertoires de données et de modèles pointent dans un
''' dossier temporaire propre au test.
''' </summary>
Public Class ContexteElite
    Implements IDisposable

    Public ReadOnly Racine As String = Path.Combine(Path.GetTempPath, "EliteTests-" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        FormDemarrage.LireConfiguration()
        Constantes.REPERTOIRE_DATA = Path.Combine(Racine, "Data")
        Constantes.REPERTOIRE_CHAMPIONNAT = Path.Combine(Racine, "Data", "ChampionShip")
        Constantes.FICHIER_DATABASE = Path.Combine(Racine, "Data", "Database.bin")
        FormDemarrage.MySettings.RepertoireModeles = Path.Combine(Racine, "Config")
        FormDemarrage.MySettings.RepertoireMessages = Path.Combine(Racine, "Messages")
        Directory.CreateDirectory(Constantes.REPERTOIRE_DATA)
        Directory.CreateDirectory(Constantes.REPERTOIRE_CHAMPIONNAT)
        Constantes.ChangementModeleEvenement(-1)
    End Sub

    ''' <summary>
    ''' Une épreuve avec un dossier, enregistrés dans les données du test.
    ''' </summary>
    Public Function CreerEpreuve(ByRef MonDossier As Dossier) As Evenement
        Dim MonEvenement As New Evenement With {.NomEvenement = "Epreuve", .DateDebutEvenement = Date.Today, .DateFinEvenement = Date.Today, .ModeleDiscipline = -1}
        MonEvenement.CreerEvenement()
        Evenement.EcrireParamEvenement(MonEvenement.Path, MonEvenement)
        MonDossier = New Dossier With {.NomDossier = "Dossier"}
        Dossier.CreerDossier(MonEvenement.Path, MonDossier)
        Return MonEvenement
    End Function

    ''' <summary>
    ''' Une course du dossier, avec des concurrents numérotés (transpondeur = numéro).
    ''' </summary>
    Public Function CreerCourse(ByVal MonEvenement As Evenement, ByVal MonDossier As Dossier, ByVal TypeClassement As Integer, ByVal Numeros() As String, ByRef MesConcurrents As Concurrents) As Course
        Dim MaCourse As New Course With {.NomCourse = "Course " & TypeClassement, .TypeClassement = TypeClassement, .NumeroDossier = Fichiers.ObtenirNumeroDossier(MonDossier.PathFichier)}
        Course.CreerCourse(MonEvenement.Path, MaCourse)
        MesConcurrents = New Concurrents(Fichiers.ObtenirFichierConcurrent(MaCourse.PathFichier))
        For Each Numero As String In Numeros
            Dim MonConcurrent As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.NewConcurentsRow
            MonConcurrent.Id = Guid.NewGuid
            MonConcurrent.Numero = Numero
            MonConcurrent.Nom = "Pilote " & Numero
            MonConcurrent.Categorie = If(CInt(Numero) Mod 2 = 0, "B", "A")
            MonConcurrent.TR1 = CInt(Numero)
            MesConcurrents.dtConcurrents.AddConcurentsRow(MonConcurrent)
        Next
        MesConcurrents.Ecrire()
        Return MaCourse
    End Function

    ''' <summary>
    ''' Ajoute au fichier de la course un passage sur la ligne d'arrivée (chronomètre 0, canal 1).
    ''' </summary>
    Public Shared Sub AjouterPassage(ByVal MaCourse As Course, ByVal MesConcurrents As Concurrents, ByVal Numero As String, ByVal TpsCumule As Integer, Optional ByVal Canal As Byte = 1)
        Dim MonPassage As New Passage With {.IdConcurrent = MesConcurrents.dtConcurrents.Select("Numero='" & Numero & "'")(0)("Id"), .IndexChronometre = 0, .Canal = Canal, .TpsCumule = TpsCumule, .Statut = Passages.Statut.Normal, .HeurePassage = Date.Now}
        Passages.EcrirePassageAjouter(Fichiers.ObtenirFichierPassage(MaCourse.PathFichier), MonPassage, False, MaCourse, MaCourse.MesCanauxChronometrage)
    End Sub

    ''' <summary>
    ''' Rejoue les passages de la course et la classe ; rend les numéros dans l'ordre des positions.
    ''' </summary>
    Public Shared Function Classer(ByVal MaCourse As Course, ByVal MesConcurrents As Concurrents) As String()
        Dim Ids As Guid() = MesConcurrents.dtConcurrents.Rows.Cast(Of DataSetElite.ConcurentsRow).Select(Function(c) c.Id).ToArray
        Passages.RemplirTousLesPassages(Fichiers.ObtenirFichierPassage(MaCourse.PathFichier), MesConcurrents, Ids, MaCourse, Nothing, 0, Integer.MaxValue)
        MaCourse.CalculClassement(MesConcurrents, True)
        Return MesConcurrents.dtConcurrents.Select("", "Position").Select(Function(r) CStr(r("Numero"))).ToArray
    End Function

    Private MaFenetre As FormMain

    ''' <summary>
    ''' Le démarrage qui suit une licence valide, sur l'épreuve donnée comme dernière ouverte.
    ''' </summary>
    Public Function Demarrer(ByVal MonEvenement As Evenement) As FormMain
        FormDemarrage.MySettings.DernierEvt(0) = Path.GetFileName(MonEvenement.Path)
        FormDemarrage.Demarrer()
        MaFenetre = Global.Elite.My.MyProject.Forms.FormMain
        Application.DoEvents()
        Return MaFenetre
    End Function

    ''' <summary>
    ''' Fait tourner la boucle de messages (minuteries, transferts) jusqu'à la condition, Secondes au plus.
    ''' </summary>
    Public Shared Function Attendre(ByVal Condition As Func(Of Boolean), Optional ByVal Secondes As Integer = 10) As Boolean
        Dim Limite As Date = Date.Now.AddSeconds(Secondes)
        Do
            Application.DoEvents()
            If Condition() Then Return True
            Threading.Thread.Sleep(20)
        Loop While Date.Now < Limite
        Return Condition()
    End Function

    ' Le noeud de l'arbre dont le Tag est ce fichier, à toute profondeur
    Public Shared Function TrouverNoeud(ByVal Noeuds As TreeNodeCollection, ByVal Fichier As String) As TreeNode
        For Each Noeud As TreeNode In Noeuds
            If CStr(Noeud.Tag) = Fichier Then Return Noeud
            Dim Trouve As TreeNode = TrouverNoeud(Noeud.Nodes, Fichier)
            If Trouve IsNot Nothing Then Return Trouve
        Next
        Return Nothing
    End Function

    ' Un port TCP libre sur 127.0.0.1
    Public Shared Function PortLibre() As Integer
        Dim MonEcoute As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        MonEcoute.Start()
        Dim Port As Integer = CType(MonEcoute.LocalEndpoint, Net.IPEndPoint).Port
        MonEcoute.Stop()
        Return Port
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If MaFenetre IsNot Nothing Then MaFenetre.Close()
        Try
            Directory.Delete(Racine, True)
        Catch
        End Try
    End Sub
End Class
