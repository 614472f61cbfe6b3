''' <summary>
''' Holds the settings for sending rankings and lap passages over the network, each with an on/off
''' flag, a destination IP address and a port, plus the default column template for each ranking
''' kind and for passages. LireModeleColonneBroadcasting reads a column template from an XML file
''' and, when the read gives Nothing, builds a built-in default chosen by the folder named in the
''' file's path. EcrireModeleColonneBroadcasting writes a template back. The private
''' GetDefaultModele functions build those defaults from parallel arrays of field names and pixel
''' widths with the same white regular 12-point text.
''' </summary>
Public Class Broadcasting
    ''' <summary>
    ''' The ranking stream and the passage stream each have their own flag, address and port, so
    ''' they can be enabled separately.
    ''' </summary>
    Public ActiverBroadcastingClassement As Boolean
    Public AdresseIpBroadcastingClassement As String
    Public PortDestinationBroadcastingClassement As Integer
    Public ActiverBroadcastingPassage As Boolean
    Public AdresseIpBroadcastingPassage As String
    Public PortDestinationBroadcastingPassage As Integer
    ''' <summary>
    ''' Default template selection for each ranking kind (MT, MT3, NT, distance, championship) and
    ''' for passages; all start empty.
    ''' </summary>
    Public ModelesBroadcastingMTParDefaut As String
    Public ModelesBroadcastingMT3ParDefaut As String
    Public ModelesBroadcastingNTParDefaut As String
    Public ModelesBroadcastingDistanceParDefaut As String
    Public ModelesBroadcastingChampionshipParDefaut As String
    Public ModelesBroadcastingPassageParDefaut As String

    ''' <summary>
    ''' Both streams start disabled, with the same address and ports 11000 and 12000.
    ''' </summary>
    Public Sub New()
        ' Classement
        ActiverBroadcastingClassement = False
        AdresseIpBroadcastingClassement = "192.168.0.100"
        PortDestinationBroadcastingClassement = 11000

        ' Passages
        ActiverBroadcastingPassage = False
        AdresseIpBroadcastingPassage = "192.168.0.100"
        PortDestinationBroadcastingPassage = 12000

        'Classement
        ModelesBroadcastingMTParDefaut = ""
        ModelesBroadcastingMT3ParDefaut = ""
        ModelesBroadcastingNTParDefaut = ""
        ModelesBroadcastingDistanceParDefaut = ""
        ModelesBroadcastingChampionshipParDefaut = ""
        ' Passages
        ModelesBroadcastingPassageParDefaut = ""


    End Sub

    ''' <summary>
    ''' The relative path is tested against each template folder in turn, and the first folder name
    ''' found picks the default, so a path that contains two of these folder names gets the one
    ''' tested earlier. A path that matches none gets the passage default. Nothing is written to
    ''' disk here.
    ''' </summary>
    Public Shared Function LireModeleColonneBroadcasting(fichier As String) As DataGridViewConcurrent.PoliceTexte()
        Dim MonModeleColonne() As DataGridViewConcurrent.PoliceTexte = CType(XmlSerialiser.Lire(fichier, GetType(DataGridViewConcurrent.PoliceTexte())), DataGridViewConcurrent.PoliceTexte())
        If MonModeleColonne Is Nothing Then
            If Fichiers.ObtenirCheminRelatifFichierData(fichier).IndexOf(Constantes.REPERTOIRE_MODELE_BROADCASTING_MT) <> -1 Then
                MonModeleColonne = GetDefaultModeleMT()
            ElseIf Fichiers.ObtenirCheminRelatifFichierData(fichier).IndexOf(Constantes.REPERTOIRE_MODELE_BROADCASTING_MT3) <> -1 Then
                MonModeleColonne = GetDefaultModeleMT3()
            ElseIf Fichiers.ObtenirCheminRelatifFichierData(fichier).IndexOf(Constantes.REPERTOIRE_MODELE_BROADCASTING_NT) <> -1 Then
                MonModeleColonne = GetDefaultModeleNT()
            ElseIf Fichiers.ObtenirCheminRelatifFichierData(fichier).IndexOf(Constantes.REPERTOIRE_MODELE_BROADCASTING_DISTANCE) <> -1 Then
                MonModeleColonne = GetDefaultModeleDistance()
            ElseIf Fichiers.ObtenirCheminRelatifFichierData(fichier).IndexOf(Constantes.REPERTOIRE_MODELE_BROADCASTING_CHAMPIONNAT) <> -1 Then
                MonModeleColonne = GetDefaultModeleChampionnat()
            Else
                MonModeleColonne = GetDefaultModelePassage()
            End If
        End If
        Return MonModeleColonne
    End Function

    ''' <summary>
    ''' Writes the template array as XML; it can be read back with LireModeleColonneBroadcasting.
    ''' </summary>
    Public Shared Sub EcrireModeleColonneBroadcasting(fichier As String, MonModeleColonnes() As DataGridViewConcurrent.PoliceTexte)
        XmlSerialiser.Ecrire(fichier, MonModeleColonnes)
    End Sub

    ''' <summary>
    ''' Champs and Largeurs are parallel arrays, and the loop runs over Champs, so both must have
    ''' the same length. The MT default is 6 columns, 50+50+300+140+100+140 = 780 pixels wide.
    ''' </summary>
    Private Shared Function GetDefaultModeleMT() As DataGridViewConcurrent.PoliceTexte()
        Dim Champs As String() = {"Position", "Numero", "Nom", "MeilleurTour", "Ecart1er", "TpsTour"}
        Dim Largeurs As Integer() = {50, 50, 300, 140, 100, 140}
        Dim MonModeleColonne As DataGridViewConcurrent.PoliceTexte
        Dim ListModeleColonnes As New List(Of DataGridViewConcurrent.PoliceTexte)
        Dim i As Integer
        For i = 0 To Champs.Length - 1
            ' The variable is filled field by field without New, so PoliceTexte is used as a
            ' structure here, and each Add stores a separate copy, which keeps one variable
            ' reusable across iterations.
            MonModeleColonne.NomColonne = Champs(i)
            MonModeleColonne.Largeur = Largeurs(i)
            MonModeleColonne.NomFont = ""
            ' The colour is stored by name, here "White", not as an ARGB integer.
            MonModeleColonne.CouleurFont = Color.White.Name
            MonModeleColonne.TailleFont = 12.0F
            MonModeleColonne.StyleFont = FontStyle.Regular
            ListModeleColonnes.Add(MonModeleColonne)
        Next
        Return ListModeleColonnes.ToArray
    End Function

    ''' <summary>
    ''' MT3 shows the best-lap average and the three best laps: 7 columns, 50+50+300+4×140 = 960
    ''' pixels.
    ''' </summary>
    Private Shared Function GetDefaultModeleMT3() As DataGridViewConcurrent.PoliceTexte()
        Dim Champs As String() = {"Position", "Numero", "Nom", "MoyenneMeilleurTour", "MeilleurTour", "MeilleurTour2e", "MeilleurTour3e"}
        Dim Largeurs As Integer() = {50, 50, 300, 140, 140, 140, 140}
        Dim MonModeleColonne As DataGridViewConcurrent.PoliceTexte
        Dim ListModeleColonnes As New List(Of DataGridViewConcurrent.PoliceTexte)
        Dim i As Integer
        For i = 0 To Champs.Length - 1
            MonModeleColonne.NomColonne = Champs(i)
            MonModeleColonne.Largeur = Largeurs(i)
            MonModeleColonne.NomFont = ""
            MonModeleColonne.CouleurFont = Color.White.Name
            MonModeleColonne.TailleFont = 12.0F
            MonModeleColonne.StyleFont = FontStyle.Regular
            ListModeleColonnes.Add(MonModeleColonne)
        Next
        Return ListModeleColonnes.ToArray
    End Function

    ''' <summary>
    ''' NT adds the lap count: 7 columns totalling 780 pixels.
    ''' </summary>
    Private Shared Function GetDefaultModeleNT() As DataGridViewConcurrent.PoliceTexte()
        Dim Champs As String() = {"Position", "Numero", "Nom", "NbTour", "Ecart1er", "TpsTour", "MeilleurTour"}
        Dim Largeurs As Integer() = {50, 50, 250, 50, 100, 140, 140}
        Dim MonModeleColonne As DataGridViewConcurrent.PoliceTexte
        Dim ListModeleColonnes As New List(Of DataGridViewConcurrent.PoliceTexte)
        Dim i As Integer
        For i = 0 To Champs.Length - 1
            MonModeleColonne.NomColonne = Champs(i)
            MonModeleColonne.Largeur = Largeurs(i)
            MonModeleColonne.NomFont = ""
            MonModeleColonne.CouleurFont = Color.White.Name
            MonModeleColonne.TailleFont = 12.0F
            MonModeleColonne.StyleFont = FontStyle.Regular
            ListModeleColonnes.Add(MonModeleColonne)
        Next
        Return ListModeleColonnes.ToArray
    End Function

    ''' <summary>
    ''' Distance replaces the lap count with distance covered: 7 columns totalling 810 pixels.
    ''' </summary>
    Private Shared Function GetDefaultModeleDistance() As DataGridViewConcurrent.PoliceTexte()
        Dim Champs As String() = {"Position", "Numero", "Nom", "DistanceParcourue", "Ecart1er", "TpsTour", "MeilleurTour"}
        Dim Largeurs As Integer() = {50, 50, 250, 80, 100, 140, 140}
        Dim MonModeleColonne As DataGridViewConcurrent.PoliceTexte
        Dim ListModeleColonnes As New List(Of DataGridViewConcurrent.PoliceTexte)
        Dim i As Integer
        For i = 0 To Champs.Length - 1
            MonModeleColonne.NomColonne = Champs(i)
            MonModeleColonne.Largeur = Largeurs(i)
            MonModeleColonne.NomFont = ""
            MonModeleColonne.CouleurFont = Color.White.Name
            MonModeleColonne.TailleFont = 12.0F
            MonModeleColonne.StyleFont = FontStyle.Regular
            ListModeleColonnes.Add(MonModeleColonne)
        Next
        Return ListModeleColonnes.ToArray
    End Function

    ''' <summary>
    ''' Championship adds the team column: 4 columns totalling 450 pixels.
    ''' </summary>
    Private Shared Function GetDefaultModeleChampionnat() As DataGridViewConcurrent.PoliceTexte()
        Dim Champs As String() = {"Position", "Numero", "Nom", "Equipe"}
        Dim Largeurs As Integer() = {50, 50, 250, 100}
        Dim MonModeleColonne As DataGridViewConcurrent.PoliceTexte
        Dim ListModeleColonnes As New List(Of DataGridViewConcurrent.PoliceTexte)
        Dim i As Integer
        For i = 0 To Champs.Length - 1
            MonModeleColonne.NomColonne = Champs(i)
            MonModeleColonne.Largeur = Largeurs(i)
            MonModeleColonne.NomFont = ""
            MonModeleColonne.CouleurFont = Color.White.Name
            MonModeleColonne.TailleFont = 12.0F
            MonModeleColonne.StyleFont = FontStyle.Regular
            ListModeleColonnes.Add(MonModeleColonne)
        Next
        Return ListModeleColonnes.ToArray
    End Function

    ''' <summary>
    ''' The passage default, also used for paths matching no ranking folder: 4 columns totalling 450
    ''' pixels.
    ''' </summary>
    Private Shared Function GetDefaultModelePassage() As DataGridViewConcurrent.PoliceTexte()
        Dim Champs As String() = {"Position", "Numero", "Nom", "TpsTour"}
        Dim Largeurs As Integer() = {50, 50, 250, 100}
        Dim MonModeleColonne As DataGridViewConcurrent.PoliceTexte
        Dim ListModeleColonnes As New List(Of DataGridViewConcurrent.PoliceTexte)
        Dim i As Integer
        For i = 0 To Champs.Length - 1
            MonModeleColonne.NomColonne = Champs(i)
            MonModeleColonne.Largeur = Largeurs(i)
            MonModeleColonne.NomFont = ""
            MonModeleColonne.CouleurFont = Color.White.Name
            MonModeleColonne.TailleFont = 12.0F
            MonModeleColonne.StyleFont = FontStyle.Regular
            ListModeleColonnes.Add(MonModeleColonne)
        Next
        Return ListModeleColonnes.ToArray
    End Function

End Class
