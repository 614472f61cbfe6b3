' Holds the application's settings: four FTP server connections, a database path and file name, an
' export email address and category codes. They are saved to and loaded from SettingFFM.xml in the
' application directory through XmlSerialiser. The constructor sets the defaults, so fields
' missing from the saved file keep these values after loading.
Imports Tools

<Serializable()> _
Public Class SettingsFFM
    ''' <summary>
    ''' Upper bound 3, so four servers at indices 0 to 3, each given the same defaults below.
    ''' </summary>
    Public ServeurFTP(3) As FTP.ConnexionFTP
    Public CheminDatabase As String
    Public EmailExportFTP As String
    Public NomFichierDatabase As String
    ''' <summary>
    ''' Five outer slots, 0 to 4, whose inner arrays the constructor leaves as Nothing.
    ''' </summary>
    Public CodeCategorie(4)() As CodesCategories

    Public Sub New()
        ServeurFTP(0).Hote = ""
        ServeurFTP(0).Port = 21
        ServeurFTP(0).UtiliserModePassif = True
        ServeurFTP(0).Utilisateur = ""
        ServeurFTP(0).MotDePasse = ""
        ServeurFTP(0).RepertoireDestination = "/"
        ServeurFTP(0).TimeOut = 15

        ServeurFTP(1).Hote = ""
        ServeurFTP(1).Port = 21
        ServeurFTP(1).UtiliserModePassif = True
        ServeurFTP(1).Utilisateur = ""
        ServeurFTP(1).MotDePasse = ""
        ServeurFTP(1).RepertoireDestination = "/"
        ServeurFTP(1).TimeOut = 15

        ServeurFTP(2).Hote = ""
        ServeurFTP(2).Port = 21
        ServeurFTP(2).UtiliserModePassif = True
        ServeurFTP(2).Utilisateur = ""
        ServeurFTP(2).MotDePasse = ""
        ServeurFTP(2).RepertoireDestination = "/"
        ServeurFTP(2).TimeOut = 15

        ServeurFTP(3).Hote = ""
        ServeurFTP(3).Port = 21
        ServeurFTP(3).UtiliserModePassif = True
        ServeurFTP(3).Utilisateur = ""
        ServeurFTP(3).MotDePasse = ""
        ServeurFTP(3).RepertoireDestination = "/"
        ServeurFTP(3).TimeOut = 15

        CheminDatabase = ""
        EmailExportFTP = ""
        NomFichierDatabase = "DBCHRONO.999"
    End Sub

    Public Sub EcrireConfig()
        XmlSerialiser.Ecrire(My.Application.Info.DirectoryPath & "\SettingFFM.xml", Me)
    End Sub

    Public Shared Function LireConfig() As SettingsFFM
        ' Nothing here means the file was absent or failed to load; XmlSerialiser has already
        ' logged any error.
        Dim Setting As SettingsFFM = XmlSerialiser.Lire(My.Application.Info.DirectoryPath & "\SettingFFM.xml", GetType(SettingsFFM))
        If Setting Is Nothing Then
            Setting = New SettingsFFM()
        End If
        Return Setting
    End Function

    <Serializable()> _
    Public Structure CodesCategories
        Public Code As String
        Public Description As String
    End Structure

End Class
