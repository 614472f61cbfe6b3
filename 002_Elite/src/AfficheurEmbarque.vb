Public Class AfficheurEmbarque
#Region "Enumeration"
    Public Enum EnumCouleur As Integer
        Noir = 0
        Vert = 1
        Rouge = 2
        Jaune = 3
        Bleu = 4
        Turquoise = 5
        Violet = 6
        Blanc = 7

        FullYellow = 48
        SafetyCar = 49
        RedFlag = 32
        GreenFlag = 16

    End Enum
#End Region

#Region "Class"
    Public Class CategorieCouleur
        Public Categorie As String = ""
        Public Couleur As Integer = 1

        Public Sub New()
        End Sub

        Public Sub New(ByVal Categorie As String, ByVal Couleur As Integer)
            Me.Categorie = Categorie
            Me.Couleur = Couleur
        End Sub
    End Class
#End Region

#Region "Variable"
    Private _CategorieCouleur As New Dictionary(Of String, CategorieCouleur)
    Public CouleurDefaut As Integer = 1
    Public Luminosite As Integer = 0
    Public PositionGlobale As Boolean = True
#End Region

#Region "Property"
    Public Property ListeCategorieCouleur() As CategorieCouleur()
        Get
            Dim MyListeCategorieCouleur As New List(Of CategorieCouleur)
            For Each MyKeyValuePair As KeyValuePair(Of String, CategorieCouleur) In _CategorieCouleur
                MyListeCategorieCouleur.Add(MyKeyValuePair.Value)
            Next
            Return MyListeCategorieCouleur.ToArray
        End Get
        Set(ByVal value As CategorieCouleur())
            For i As Integer = 0 To value.Length - 1
                AjouterCategorieCouleur(value(i).Categorie, value(i).Couleur)
            Next
        End Set
    End Property
#End Region

#Region "Methode"
    Public Function ObtenirCategories() As String()
        Return _CategorieCouleur.Keys.ToArray
    End Function

    Public Sub SupprimerCategorieCouleur()
        _CategorieCouleur.Clear()
    End Sub

    Public Sub AjouterCategorieCouleur(ByVal Categorie As String, ByVal Couleur As Integer)
        If Not _CategorieCouleur.ContainsKey(Categorie) Then
            _CategorieCouleur.Add(Categorie, New CategorieCouleur(Categorie, Couleur))
        End If
    End Sub

    ''' <summary>
    ''' Réglages des afficheurs embarqués enregistrés avec les modèles (OnBoardDisplay.xml du
    ''' répertoire de configuration) ; sans fichier, les réglages par défaut.
    ''' </summary>
    Public Shared Function LireFichier() As AfficheurEmbarque
        Return If(DirectCast(XmlSerialiser.Lire(Constantes.REPERTOIRE_CONFIG & "\" & "OnBoardDisplay.xml", GetType(AfficheurEmbarque)), AfficheurEmbarque), New AfficheurEmbarque)
    End Function

    Public Sub EcrireFichier()
        XmlSerialiser.Ecrire(Constantes.REPERTOIRE_CONFIG & "\" & "OnBoardDisplay.xml", Me)
    End Sub

    Public Function ObtenirCouleur(ByVal Categorie As String) As Integer
        If _CategorieCouleur.ContainsKey(Categorie) Then
            Return _CategorieCouleur(Categorie).Couleur
        Else
            Return CouleurDefaut
        End If
    End Function
#End Region

End Class
