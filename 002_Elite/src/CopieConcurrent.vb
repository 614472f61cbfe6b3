Imports System.IO
Imports System.Xml.Serialization
''' <summary>
''' Copie automatique de concurrents d'un dossier (Copy&lt;N&gt;.xml) : les concurrents des
''' courses sources, classés selon TypeClassement, sont répartis dans les courses destinations.
''' Les courses sont données par leur chemin relatif au répertoire Data.
''' </summary>
<Serializable()> Public Class CopieConcurrent
    Public Id As Guid = Guid.Empty
    Public NomCopie As String = ""
    Public CoursesSource() As String = New String() {}
    Public CoursesDestination() As String = New String() {}
    Public NomsCourses() As String = New String() {}
    ''' <summary>
    ''' 0 ou 1 (intitulés TypeCopie1 et TypeCopie2).
    ''' </summary>
    Public TypeCopie As Integer = 0
    ''' <summary>
    ''' Classement des concurrents copiés : une valeur de WsElite.TypeCopie.
    ''' </summary>
    Public TypeClassement As Integer = WsElite.TypeCopie.MeilleurTour
    Public NumeroDossier As Integer = -1
    <XmlIgnore()> Public PathFichier As String

    ''' <summary>
    ''' Returns Nothing when the file is missing or unreadable; PathFichier is set from the file.
    ''' </summary>
    Public Shared Function LireParamCopieConcurrent(ByVal fichier As String) As CopieConcurrent
        Dim MaCopie As CopieConcurrent = XmlSerialiser.Lire(fichier, GetType(CopieConcurrent))
        If Not MaCopie Is Nothing Then MaCopie.PathFichier = fichier
        Return MaCopie
    End Function

    Public Shared Sub EcrireParamCopieConcurrent(ByVal fichier As String, ByVal MaCopie As CopieConcurrent)
        XmlSerialiser.Ecrire(fichier, MaCopie)
    End Sub

    ''' <summary>
    ''' Writes the copy under the next free Copy number of the event and returns its file.
    ''' </summary>
    Public Shared Function CreerCopieConcurrent(ByVal RepertoireEvenement As String, ByVal MaCopie As CopieConcurrent) As String
        If MaCopie.Id = Guid.Empty Then MaCopie.Id = Guid.NewGuid
        Dim fichier As String = Fichiers.ObtenirFichierSuivant(RepertoireEvenement, Constantes.NOM_FICHIER_COPIECONCURRENT)
        EcrireParamCopieConcurrent(fichier, MaCopie)
        MaCopie.PathFichier = fichier
        Return fichier
    End Function

    ''' <summary>
    ''' Copies of one folder (NumeroDossier -1 for all), by name; Nothing when there is none.
    ''' </summary>
    Public Shared Function ObtenirToutesCopieConcurrents(ByVal RepertoireEvenement As String, ByVal NumeroDossier As Integer) As CopieConcurrent()
        Dim MesCopies As New List(Of CopieConcurrent)
        Dim MaCopie As CopieConcurrent
        For Each fichier As String In Directory.GetFiles(RepertoireEvenement, Constantes.NOM_FICHIER_COPIECONCURRENT & "*.xml")
            MaCopie = LireParamCopieConcurrent(fichier)
            If Not MaCopie Is Nothing AndAlso (NumeroDossier = -1 OrElse MaCopie.NumeroDossier = NumeroDossier) Then MesCopies.Add(MaCopie)
        Next
        If MesCopies.Count = 0 Then Return Nothing
        MesCopies.Sort(Function(x, y) String.Compare(x.NomCopie, y.NomCopie, True))
        Return MesCopies.ToArray
    End Function

    Public Overrides Function ToString() As String
        Return NomCopie
    End Function
End Class
