Imports Syvivex.Fonctions
Imports Syvivex.MyControls
Imports Syvivex.MyConnections
Partial Public Class FormParametreTvDossier
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so their event handlers can be attached with Handles clauses.
    ''' </summary>
    Friend WithEvents pPolicesCouleurs As System.Windows.Forms.Panel
    Friend WithEvents pOptions As System.Windows.Forms.Panel
    Friend WithEvents cbTypeClassementElementGrillePremierPlan As Syvivex.MyControls.ColorComboBox
    Friend WithEvents cbTypeClassementElementGrilleArrierePlan As Syvivex.MyControls.ColorComboBox
    Friend WithEvents chkActiverMessages As System.Windows.Forms.CheckBox
    Friend WithEvents numNombreMessages As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblNombreMessages As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numDureeMessage As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDureeMessage As System.Windows.Forms.Label
    Friend WithEvents cbAfficherResultatsCalcules As Syvivex.MyControls.ComboBox
    Friend WithEvents rbFusion As System.Windows.Forms.RadioButton
    Friend WithEvents lblAfficherResultatCalcule As System.Windows.Forms.Label
    Friend WithEvents flpResultat As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents rbChampionnat As System.Windows.Forms.RadioButton
    Friend WithEvents chkAfficherResultatCalcule As System.Windows.Forms.CheckBox
    Friend WithEvents flpAfficherPassages As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkNom As System.Windows.Forms.CheckBox
    Friend WithEvents chkTpsTour As System.Windows.Forms.CheckBox
    Friend WithEvents chkNbTour As System.Windows.Forms.CheckBox
    Friend WithEvents lblAlignementMessages As System.Windows.Forms.Label
    Friend WithEvents cbAlignementMessages As Syvivex.MyControls.ComboBox
    Friend WithEvents btCollerCanal As System.Windows.Forms.Button
    Friend WithEvents btCopierCanal As System.Windows.Forms.Button
    Friend WithEvents chkAfficherTempsSeconde As System.Windows.Forms.CheckBox
    Friend WithEvents chkAfficherPassageTour As System.Windows.Forms.CheckBox
    Friend WithEvents numTour As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbFiltreCategorie As System.Windows.Forms.ComboBox
    Friend WithEvents chkFiltreConcurrent As System.Windows.Forms.CheckBox
    Friend WithEvents lblCategorie As System.Windows.Forms.Label
    Friend WithEvents chkAfficherCouleursCategories As System.Windows.Forms.CheckBox
    Friend WithEvents lblTailleMessagesPagePourcentage As System.Windows.Forms.Label
    Friend WithEvents numTailleMessagesPage As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkActiverMessagesPage As System.Windows.Forms.CheckBox
    Friend WithEvents lblTailleMessagesPage As System.Windows.Forms.Label
    Friend WithEvents lblImagePersoLargeurMax As System.Windows.Forms.Label
    Friend WithEvents lblSelectionnerImage As System.Windows.Forms.Label
    Friend WithEvents numImagePersoLargeurMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents btSelectionImage As System.Windows.Forms.Button
    Friend WithEvents btSupprimerImage As System.Windows.Forms.Button
    Friend WithEvents txtSelectionnerImage As System.Windows.Forms.TextBox
    Friend WithEvents numDureeAffichage As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDureeAffichage As System.Windows.Forms.Label
    Friend WithEvents lblCheminImage As System.Windows.Forms.Label
    Friend WithEvents cbSelectionnerImage As System.Windows.Forms.ComboBox
    Friend WithEvents lblDureeAffichageUnite As System.Windows.Forms.Label
    Friend WithEvents lblImagePersoLargeurMaxUnite As System.Windows.Forms.Label
    Friend WithEvents gbImagesPerso As System.Windows.Forms.GroupBox

#Region "Déclaration des variables"
    ''' <summary>
    ''' The settings being edited. The form works on the caller's object in place: each page is
    ''' written back into it when another page is selected, and on OK or Apply.
    ''' </summary>
    Friend MonParametreTvDossier As ParametresTvDossier
    ' Image des paramètres à l'ouverture (ou au dernier Appliquer), remise en place si la fenêtre
    ' est fermée sans OK
    Private _CopieParametreTvDossier As ParametresTvDossier
    ' Noeud dont la page est affichée (ses contrôles sont écrits avant d'en quitter la page)
    Private _NoeudPrecedent As TreeNode
    ' Canal copié par btCopierCanal, collé par btCollerCanal
    Private _CopieCanalClassement As CanalClassement
    ' Type de classement affiché (index dans MesTypesClassement) et son objet
    Private _TypeClassement As Integer
    Private _MonTypeClassement As TvTypeClassement
    ' Nom et type du résultat calculé du type affiché (-1 : aucun)
    Private _NomResultatCalcule As String
    Private _TypeResultatCalcule As Integer
    ' Canal affiché (0 à 9)
    Private _IndexCanalEnCours As Integer
    ' Image perso affichée (0 à 2)
    Private _IndexImage As Integer
    ' Id de l'élément de grille affiché dans la page Polices et couleurs (0 à 30)
    Private _IdElementGrille As Integer
#End Region

#Region "Héritage"
    ''' <summary>
    ''' Builds the settings window around the given parameter structure and opens it on the default
    ''' ranking type's first page.
    ''' </summary>
    Public Sub New(ByVal MonParametreTvDossier As ParametresTvDossier, ByVal TypeClassementDefaut As Integer)
        'Sub New
        ' - Création du formulaire
        ' - Déclaration des Variables

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        'Ajout de la structure de paramètres
        Me.MonParametreTvDossier = MonParametreTvDossier
        ' A folder created in code or read from an older file may lack ranking types, channel
        ' columns or grid elements: they are completed here, so that every page has its data.
        Me.MonParametreTvDossier.Initialisation()
        ' Image de départ, remise en place si la fenêtre est fermée sans OK
        _CopieParametreTvDossier = Me.MonParametreTvDossier.Clone
        'Ajout de la liste d'images
        Me.tvMenu.ImageList = Image.GetImageList
        'Ajout de la liste d'images du comboBox Résultats calculés
        Me.cbAfficherResultatsCalcules.ImageList = Image.GetImageList

        'Affichage du texte du formulaire selon la langue d'affichage
        AfficherTexteCulture()

        'Déclaration des Variables Publiques du Sub
        _NoeudPrecedent = Nothing
        ' The key is built as "TypeClassement" plus the number, so a default type of 2 looks for
        ' the node "TypeClassement2". Every ranking type (MT, MT3, NT, Distance) has its node; a
        ' value outside them opens on the first node instead of throwing on Nodes(-1).
        Dim Index As Integer = Me.tvMenu.Nodes.IndexOfKey("TypeClassement" & TypeClassementDefaut)
        If Index = -1 Then Index = 0
        ' Opens on the first child page of that type's node; the node must have at least one child
        ' or Nodes(0) throws.
        Me.tvMenu.SelectedNode = Me.tvMenu.Nodes(Index).Nodes(0)

        ' Starts with no copied channel held for this window.
        _CopieCanalClassement = Nothing

        'Sélection de la tvMenu
        Me.ActiveControl = Me.tvMenu
    End Sub
#End Region

End Class
