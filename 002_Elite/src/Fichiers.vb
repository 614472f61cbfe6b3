Imports System.IO
Imports Elite

Namespace Global.MyFunctions
    ''' <summary>
    ''' Chemins des fichiers d'un événement. Les objets sont rangés à plat dans le répertoire de
    ''' l'événement (REPERTOIRE_DATA\Event&lt;guid&gt;) : Folder&lt;N&gt;.xml, Race&lt;N&gt;.xml,
    ''' Merge&lt;N&gt;.xml, Copy&lt;N&gt;.xml. Les concurrents d'un objet sont dans le même nom
    ''' avec l'extension .bin, ses passages dans Passing&lt;N&gt;.bin.
    ''' </summary>
    Public Module Fichiers
        Private Const EXTENSION_CONCURRENTS As String = ".bin"
        Private Const EXTENSION_PARAMETRES As String = ".xml"

        ' Fichier des concurrents d'un fichier de paramètres (Race3.xml donne Race3.bin)
        Public Function ObtenirFichierConcurrent(ByVal FichierParametre As String) As String
            Return Path.ChangeExtension(FichierParametre, EXTENSION_CONCURRENTS)
        End Function

        ' Fichier de paramètres d'un fichier de concurrents (inverse de ObtenirFichierConcurrent)
        Public Function ObtenirFichierParametre(ByVal FichierConcurrent As String) As String
            Return Path.ChangeExtension(FichierConcurrent, EXTENSION_PARAMETRES)
        End Function

        ' Fichier des passages d'une course (Race3.xml donne Passing3.bin)
        Public Function ObtenirFichierPassage(ByVal FichierCourse As String) As String
            Dim Nom As String = Path.GetFileNameWithoutExtension(FichierCourse)
            If Nom.StartsWith(Constantes.NOM_FICHIER_COURSE) Then Nom = Nom.Substring(Constantes.NOM_FICHIER_COURSE.Length)
            Return Repertoire(FichierCourse) & "\" & Constantes.NOM_FICHIER_PASSAGE & Nom & EXTENSION_CONCURRENTS
        End Function

        ' Fichier du dossier NumeroDossier, dans le répertoire d'une course ou d'une fusion
        Public Function ObtenirFichierParametreDossier(ByVal FichierObjet As String, ByVal NumeroDossier As String) As String
            Return Repertoire(FichierObjet) & "\" & Constantes.NOM_FICHIER_DOSSIER & NumeroDossier & EXTENSION_PARAMETRES
        End Function

        ' Fichier des manches d'un championnat (ChampionShip<guid>.xml donne ChampionShipRound<guid>.bin)
        Public Function ObtenirFichierChampionnatManche(ByVal FichierChampionnat As String) As String
            Dim Nom As String = Path.GetFileNameWithoutExtension(FichierChampionnat)
            If Nom.StartsWith(Constantes.NOM_FICHIER_CHAMPIONNAT) Then Nom = Nom.Substring(Constantes.NOM_FICHIER_CHAMPIONNAT.Length)
            Return Repertoire(FichierChampionnat) & "\" & Constantes.NOM_FICHIER_CHAMPIONNAT_MANCHE & Nom & EXTENSION_CONCURRENTS
        End Function

        ' Historique des actions d'une course
        Public Function ObtenirFichierActions(ByVal IdCourse As Guid) As String
            Return Constantes.REPERTOIRE_DATA & "\" & Constantes.NOM_FICHIER_ACTIONS & IdCourse.ToString & ".txt"
        End Function

        ' Historique des messages envoyés aux affichages pendant une course
        Public Function ObtenirFichierMessages(ByVal IdCourse As Guid) As String
            Return Constantes.REPERTOIRE_DATA & "\" & Constantes.NOM_FICHIER_MESSAGES & IdCourse.ToString & ".txt"
        End Function

        ' Fichier d'aide de l'application
        Public Function ObtenirFichierAide() As String
            Return My.Application.Info.DirectoryPath & "\Elite.chm"
        End Function

        ' Numéro d'un dossier, lu dans le nom de son fichier (Folder12.xml donne 12), -1 sinon
        Public Function ObtenirNumeroDossier(ByVal FichierDossier As String) As Integer
            Dim Numero As Integer
            Dim Nom As String = Path.GetFileNameWithoutExtension(FichierDossier)
            If Nom.StartsWith(Constantes.NOM_FICHIER_DOSSIER) AndAlso Integer.TryParse(Nom.Substring(Constantes.NOM_FICHIER_DOSSIER.Length), Numero) Then
                Return Numero
            End If
            Return -1
        End Function

        ''' <summary>
        ''' Partie d'un chemin qui suit le répertoire SousRepertoire, sans séparateur au début :
        ''' ...\Data\Event1\Race2.xml et "Data" donnent Event1\Race2.xml. Le chemin est retourné tel
        ''' quel s'il ne contient pas ce répertoire.
        ''' </summary>
        Public Function ObtenirRepertoireSousChaine(ByVal Chemin As String, ByVal SousRepertoire As String) As String
            Dim CheminNormalise As String = Chemin.Replace("/"c, "\"c)
            Dim Index As Integer = CheminNormalise.LastIndexOf("\" & SousRepertoire & "\", StringComparison.OrdinalIgnoreCase)
            If Index = -1 Then Return Chemin
            Return CheminNormalise.Substring(Index + SousRepertoire.Length + 2)
        End Function

        ' Chemin d'un fichier relatif au répertoire des données
        Public Function ObtenirCheminRelatifFichierData(ByVal Fichier As String) As String
            Return ObtenirRepertoireSousChaine(Fichier, Constantes.NOM_REPERTOIRE_DATA)
        End Function

        ' Répertoire de l'événement qui contient un fichier
        Public Function ObtenirRepertoireEvenement(ByVal Fichier As String) As String
            Return Repertoire(Fichier)
        End Function

        ''' <summary>
        ''' Prochain fichier libre Prefixe&lt;N&gt;.xml du répertoire de l'événement : N suit le plus
        ''' grand numéro déjà pris, ce qui garde le numéro d'un objet supprimé hors d'usage.
        ''' </summary>
        Friend Function ObtenirFichierSuivant(ByVal RepertoireEvenement As String, ByVal Prefixe As String) As String
            Dim Numero, NumeroMax As Integer
            For Each Fichier As String In Directory.GetFiles(RepertoireEvenement, Prefixe & "*" & EXTENSION_PARAMETRES)
                If Integer.TryParse(Path.GetFileNameWithoutExtension(Fichier).Substring(Prefixe.Length), Numero) AndAlso Numero > NumeroMax Then NumeroMax = Numero
            Next
            Return RepertoireEvenement & "\" & Prefixe & (NumeroMax + 1).ToString & EXTENSION_PARAMETRES
        End Function

        ' Répertoire d'un fichier, écrit avec les séparateurs du chemin donné
        Private Function Repertoire(ByVal Fichier As String) As String
            Return Fichier.Substring(0, Math.Max(Fichier.LastIndexOf("\"c), Fichier.LastIndexOf("/"c)))
        End Function

        ' Vrai pour un chemin UNC ou sur un lecteur réseau
        Public Function RepertoireEstCheminReseau(ByVal Repertoire As String) As Boolean
            Try
                If Repertoire.StartsWith("\\") Then Return True
                Return New DriveInfo(Path.GetPathRoot(Repertoire)).DriveType = DriveType.Network
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Module
End Namespace
