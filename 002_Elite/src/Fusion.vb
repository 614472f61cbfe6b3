Imports System.IO
Imports System.Xml.Serialization
''' <summary>
''' Fusion de courses d'un dossier (Merge&lt;N&gt;.xml) : les résultats de FichiersCourses
''' (chemins relatifs au répertoire Data), classés selon TypeFusion et MethodeCalcul.
''' </summary>
<Serializable()> Public Class Fusion
    ''' <summary>
    ''' Valeurs de TypeFusion.
    ''' </summary>
    Public Enum TypeFusions
        MT = 0
        NT = 1
        Points = 2
        PointsInverse = 3
        StartList = 4
        Distance = 5
        FusionMeilleurTour = 6
        FusionMeilleurTour3 = 7
    End Enum
    Public Enum TypeFusionsExtra
        Aucune = 0
    End Enum

    Public Id As Guid = Guid.Empty
    Public NomFusion As String = ""
    Public TypeFusion As Integer = TypeFusions.MT
    Public TypeFusionExtra As Integer = TypeFusionsExtra.Aucune
    ''' <summary>
    ''' Constantes.TypeCalcul.
    ''' </summary>
    Public MethodeCalcul As Integer = Constantes.TypeCalcul.SommeResultats
    Public NbResultatsObligatoire As Integer = 1
    Public FichiersCourses() As String = New String() {}
    Public NomsCourses() As String = New String() {}
    Public NumeroDossier As Integer = -1
    Public PrecisionTemps As ConversionHeure.PrecisionTemps = ConversionHeure.PrecisionTemps.Millieme
    <XmlIgnore()> Public PathFichier As String

    ''' <summary>
    ''' Returns Nothing when the file is missing or unreadable; PathFichier is set from the file.
    ''' </summary>
    Public Shared Function LireParamFusion(ByVal fichier As String) As Fusion
        Dim MaFusion As Fusion = XmlSerialiser.Lire(fichier, GetType(Fusion))
        If Not MaFusion Is Nothing Then MaFusion.PathFichier = fichier
        Return MaFusion
    End Function

    Public Shared Sub EcrireParamFusion(ByVal fichier As String, ByVal MaFusion As Fusion)
        XmlSerialiser.Ecrire(fichier, MaFusion)
    End Sub

    ''' <summary>
    ''' Writes the merge under the next free Merge number of the event, with a new Id when it has
    ''' none, and returns its file.
    ''' </summary>
    Public Shared Function CreerFusion(ByVal RepertoireEvenement As String, ByVal MaFusion As Fusion) As String
        If MaFusion.Id = Guid.Empty Then MaFusion.Id = Guid.NewGuid
        Dim fichier As String = Fichiers.ObtenirFichierSuivant(RepertoireEvenement, Constantes.NOM_FICHIER_FUSION)
        EcrireParamFusion(fichier, MaFusion)
        MaFusion.PathFichier = fichier
        Return fichier
    End Function

    ''' <summary>
    ''' Merges of one folder (NumeroDossier -1 for all), by name; Nothing when there is none.
    ''' </summary>
    Public Shared Function ObtenirToutesFusions(ByVal RepertoireEvenement As String, ByVal NumeroDossier As Integer) As Fusion()
        Dim MesFusions As New List(Of Fusion)
        Dim MaFusion As Fusion
        For Each fichier As String In Directory.GetFiles(RepertoireEvenement, Constantes.NOM_FICHIER_FUSION & "*.xml")
            MaFusion = LireParamFusion(fichier)
            If Not MaFusion Is Nothing AndAlso (NumeroDossier = -1 OrElse MaFusion.NumeroDossier = NumeroDossier) Then MesFusions.Add(MaFusion)
        Next
        If MesFusions.Count = 0 Then Return Nothing
        MesFusions.Sort(Function(x, y) String.Compare(x.NomFusion, y.NomFusion, True))
        Return MesFusions.ToArray
    End Function

    Public Overrides Function ToString() As String
        Return NomFusion
    End Function
End Class
