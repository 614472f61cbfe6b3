Imports System.IO
Imports System.Xml.Serialization
''' <summary>
''' Dossier d'un événement (Folder&lt;N&gt;.xml) : ses paramètres, son circuit, son modèle
''' d'impression, ses réglages TV et ses canaux de chronométrage. Les courses, fusions et copies
''' s'y rattachent par leur NumeroDossier.
''' </summary>
<Serializable()> Public Class Dossier
    Public Id As Guid = Guid.Empty
    Public NomDossier As String = ""
    Public DescriptionDossier As String = ""
    Public ActiverLiveInternet As Boolean = False
    Public MonCircuit As New Circuit
    Public MonModeleImpression As New ModeleImpression
    Public MesParametresTvDossier As New ParametresTvDossier
    Public MesCanauxChronometrage As New CanauxChronometrage
    <XmlIgnore()> Public PathFichier As String

    ''' <summary>
    ''' Returns Nothing when the file is missing or unreadable; PathFichier is set from the file.
    ''' </summary>
    Public Shared Function LireParamDossier(ByVal fichier As String) As Dossier
        Dim MonDossier As Dossier = XmlSerialiser.Lire(fichier, GetType(Dossier))
        If Not MonDossier Is Nothing Then
            MonDossier.PathFichier = fichier
            MonDossier.MonModeleImpression.Initialisation()
            MonDossier.MesParametresTvDossier.Initialisation()
        End If
        Return MonDossier
    End Function

    Public Shared Sub EcrireParamDossier(ByVal fichier As String, ByVal MonDossier As Dossier)
        XmlSerialiser.Ecrire(fichier, MonDossier)
    End Sub

    ''' <summary>
    ''' Writes the folder under the next free Folder number of the event and returns its file.
    ''' </summary>
    Public Shared Function CreerDossier(ByVal RepertoireEvenement As String, ByVal MonDossier As Dossier) As String
        If MonDossier.Id = Guid.Empty Then MonDossier.Id = Guid.NewGuid
        Dim fichier As String = Fichiers.ObtenirFichierSuivant(RepertoireEvenement, Constantes.NOM_FICHIER_DOSSIER)
        EcrireParamDossier(fichier, MonDossier)
        MonDossier.PathFichier = fichier
        Return fichier
    End Function

    ''' <summary>
    ''' Returns Nothing, not an empty array, when the event has no folder. Sorted by DossierComparer.
    ''' </summary>
    Public Shared Function ObtenirTousDossier(ByVal RepertoireEvenement As String) As Dossier()
        Dim MesDossiers As New List(Of Dossier)
        Dim MonDossier As Dossier
        For Each fichier As String In Directory.GetFiles(RepertoireEvenement, Constantes.NOM_FICHIER_DOSSIER & "*.xml")
            MonDossier = LireParamDossier(RepertoireEvenement & "\" & Path.GetFileName(fichier))
            If Not MonDossier Is Nothing Then MesDossiers.Add(MonDossier)
        Next
        If MesDossiers.Count = 0 Then Return Nothing
        MesDossiers.Sort(New DossierComparer)
        Return MesDossiers.ToArray
    End Function

    Public Overrides Function ToString() As String
        Return NomDossier
    End Function
End Class
