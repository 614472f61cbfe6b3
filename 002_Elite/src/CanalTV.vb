' Holds the settings of one TV channel: on/off flag, default template names for each ranking and
' merge kind, row counts, page range and delays, panel, header, row and grid colours, text fonts,
' margins, language and a custom image and text. Panel and grid colours are stored as ARGB
' integers, while text colours in PoliceTexte are colour names. The channel is read and written as
' XML through XmlSerialiser, and the shared helpers list the template files in the TV template
' folder or delete one by name.
Imports System.IO
<Serializable()> _
Public Class CanalTV

    Public ActiverCanal As Boolean
    Public ModelesMTParDefaut As String
    Public ModelesMT3ParDefaut As String
    Public ModelesNTParDefaut As String
    Public ModelesDistanceParDefaut As String
    Public ModelesFusionMTParDefaut As String
    Public ModelesFusionMT3ParDefaut As String
    Public ModelesFusionNTParDefaut As String
    Public ModelesFusionDistanceParDefaut As String
    Public ModelesFusionPTParDefaut As String
    Public ModelesChampionnatParDefaut As String

    ''' <summary>
    ''' NbLignesClassement starts at 20 ranking rows and NbLignesDepart at 0.
    ''' </summary>
    Public NbLignesClassement As Integer
    Public NbLignesDepart As Integer
    ''' <summary>
    ''' Pages 1 to 2 by default, the first shown for 20 and the others for 15.
    ''' </summary>
    Public PageDebut As Integer
    Public PageFin As Integer
    Public TempoPage1 As Integer
    Public TempoPageAutre As Integer
    Public MasquerConcurrentSansPassage As Boolean
    ''' <summary>
    ''' Panel, header, row and grid colours are stored as ARGB integers from Color.ToArgb.
    ''' </summary>
    Public CouleurPanneauHaut As Integer
    Public PanneauHautTexte As DataGridViewConcurrent.PoliceTexte
    Public CouleurEnteteGrille As Integer
    Public CouleurLigneImpaireGrille As Integer
    Public CouleurLignePaireGrille As Integer
    Public CouleurPanneauBas As Integer
    Public PanneauBasTexte As DataGridViewConcurrent.PoliceTexte
    Public AmeliorationTempsTexte As DataGridViewConcurrent.PoliceTexte
    Public AmeliorationTempsTexteGlobal As DataGridViewConcurrent.PoliceTexte
    Public CouleurGrille As Integer
    Public AfficherGrille As Boolean
    Public MargeGauche As Integer
    Public MargeDroite As Integer
    Public MargeHaut As Integer
    Public MargeBas As Integer
    Public Langue As String
    Public ImagePerso As String
    Public TextePerso As String

    Public Sub New()
        ' Paramètres de base
        ActiverCanal = False
        ModelesMTParDefaut = ""
        ModelesMT3ParDefaut = ""
        ModelesNTParDefaut = ""
        ModelesDistanceParDefaut = ""
        ModelesFusionMTParDefaut = ""
        ModelesFusionMT3ParDefaut = ""
        ModelesFusionNTParDefaut = ""
        ModelesFusionDistanceParDefaut = ""
        ModelesFusionPTParDefaut = ""
        ModelesChampionnatParDefaut = ""

        ' Paramètres généraux
        NbLignesClassement = 20
        NbLignesDepart = 0
        PageDebut = 1
        PageFin = 2
        TempoPage1 = 20
        TempoPageAutre = 15
        MasquerConcurrentSansPassage = False
        CouleurPanneauHaut = Color.Black.ToArgb
        ' Opaque dark blue header; the odd and even rows use two dark greys, 30,30,30 and
        ' 10,10,10, so the rows differ slightly.
        CouleurEnteteGrille = Color.FromArgb(255, 0, 0, 125).ToArgb
        CouleurLigneImpaireGrille = Color.FromArgb(255, 30, 30, 30).ToArgb
        CouleurLignePaireGrille = Color.FromArgb(255, 10, 10, 10).ToArgb
        CouleurPanneauBas = Color.Black.ToArgb
        CouleurGrille = Color.Black.ToArgb
        AfficherGrille = False

        ' The PoliceTexte fields are set directly on the field, without New, as for a structure.
        PanneauHautTexte.NomFont = "Microsoft Sans Serif"
        PanneauHautTexte.StyleFont = FontStyle.Regular
        PanneauHautTexte.TailleFont = 20.0F
        PanneauHautTexte.CouleurFont = Color.White.Name
        PanneauBasTexte.NomFont = "Microsoft Sans Serif"
        PanneauBasTexte.StyleFont = FontStyle.Bold
        PanneauBasTexte.TailleFont = 12.0F
        PanneauBasTexte.CouleurFont = Color.White.Name

        ' Improved times use green text, and the overall improvement uses purple text, to tell
        ' them apart.
        AmeliorationTempsTexte.NomFont = "Microsoft Sans Serif"
        AmeliorationTempsTexte.StyleFont = FontStyle.Bold
        AmeliorationTempsTexte.TailleFont = 12.0F
        AmeliorationTempsTexte.CouleurFont = Color.Green.Name

        AmeliorationTempsTexteGlobal.NomFont = "Microsoft Sans Serif"
        AmeliorationTempsTexteGlobal.StyleFont = FontStyle.Bold
        AmeliorationTempsTexteGlobal.TailleFont = 12.0F
        AmeliorationTempsTexteGlobal.CouleurFont = Color.Purple.Name

        MargeGauche = 0
        MargeDroite = 0
        MargeHaut = 0
        MargeBas = 0

        Langue = ""
        TextePerso = ""
        ImagePerso = ""


    End Sub

    Public Shared Function LireCanalTV(fichier As String) As CanalTV
        Return CType(XmlSerialiser.Lire(fichier, GetType(CanalTV)), CanalTV)
    End Function

    Public Shared Sub EcrireCanalTV(fichier As String, MonCanalTV As CanalTV)
        XmlSerialiser.Ecrire(fichier, MonCanalTV)
    End Sub

    ''' <summary>
    ''' Returns the names of the .xml files in the TV template folder without path or extension, for
    ''' example "Course.xml" gives "Course". It returns Nothing, not an empty array, when the folder
    ''' is missing or holds no such file, so callers must check for Nothing.
    ''' </summary>
    Public Shared Function GetListeModele() As String()
        If Directory.Exists(Constantes.REPERTOIRE_MODELE_TV) Then
            Dim ListeFichierModele() As String = Directory.GetFiles(Constantes.REPERTOIRE_MODELE_TV, "*.xml")
            ' A nonzero length converts to True, so this branch runs only when at least one file
            ' was found.
            If ListeFichierModele.Length Then
                Dim ListeModele(ListeFichierModele.Length - 1) As String
                Dim i As Integer
                For i = 0 To UBound(ListeFichierModele)
                    ListeModele(i) = Path.GetFileNameWithoutExtension(ListeFichierModele(i))
                Next
                Return ListeModele
            End If
            Return Nothing
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Builds the file name the same way GetListeModele strips it, folder, backslash, name and
    ''' ".xml", and does nothing when that file does not exist.
    ''' </summary>
    Public Shared Sub SupprimerModele(nomModele As String)
        Dim fichier As String = Constantes.REPERTOIRE_MODELE_TV & "\" & nomModele & ".xml"
        If File.Exists(fichier) Then
            File.Delete(fichier)
        End If
    End Sub

End Class
