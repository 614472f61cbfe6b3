' Serializable data classes for a TV grid display: ElementGrille holds one element's font and
' colours, DonneeGrille and PassageGrille pair text with a flag, ImagePerso describes a custom
' image, and ElementsGrille keeps one ElementGrille per Id. ElementsGrille.Clone copies each
' element through ElementGrille.Clone, so changing the copy leaves the source list alone. Call
' InitialisationElementGrille on a loaded list before indexing it, so that all 31 Ids exist.
#Region "Imports"

Imports System.Xml.Serialization
Imports System.Security.Cryptography

#End Region

#Region "Grille"

<Serializable()> _
Public Class ElementGrille

#Region "Declaration des variables"

    Public Police As String = "Microsoft Sans Serif"
    Public Taille As Integer = 14
    Public Style As FontStyle = FontStyle.Regular
    ''' <summary>
    ''' Colours are stored as ARGB integers; Color.FromArgb turns them back into colours.
    ''' </summary>
    Public PremierPlan As Integer = Color.White.ToArgb
    Public ArrierePlan As Integer = Color.Black.ToArgb

#End Region

#Region "Constructeurs"

    Public Sub New()
    End Sub

    Public Sub New(ByVal PremierPlan As Integer, ByVal ArrierePlan As Integer)
        ' Runs the parameterless constructor, so the font defaults stay and only the two colours
        ' are replaced.
        MyClass.New()
        Me.PremierPlan = PremierPlan
        Me.ArrierePlan = ArrierePlan
    End Sub

#End Region

#Region "Clone"

    Public Function Clone() As ElementGrille
        ' A shallow copy gives an independent element here, because every field is a value type or
        ' an immutable string.
        Clone = CType(Me.MemberwiseClone, ElementGrille)
    End Function

#End Region

#Region "ToString"

    ''' <summary>Renvoie la chaine de formatage</summary>
    Public Overrides Function ToString() As String
        ' Fields are joined in declaration order, with the enum and colours as numbers; the
        ' defaults give "Microsoft Sans Serif;14;0;-1;-16777216".
        Return Police & ";" & Taille & ";" & Style & ";" & PremierPlan & ";" & ArrierePlan
    End Function

#End Region

End Class

<Serializable()> _
Public Class DonneeGrille

#Region "Enumérations"

    Public Enum EnumFlag
        Aucun = 0
        Categorie1 = 1
        Categorie2 = 2
        Categorie3 = 3
        Categorie4 = 4
        Categorie5 = 5
        Categorie6 = 6
        Categorie7 = 7
        Categorie8 = 8
        Categorie9 = 9
        ''' <summary>
        ''' Values after Categorie9 carry on implicitly, from 10 for MeilleurTourAbsolu to 14 for
        ''' BoucleJoker.
        ''' </summary>
        MeilleurTourAbsolu
        MeilleurTourPersonnel
        EntreeStand
        SortieStand
        BoucleJoker
    End Enum

#End Region

#Region "Declaration des variables"

    Public Texte As String
    Public Flag As DonneeGrille.EnumFlag

#End Region

End Class

<Serializable()> _
Public Class PassageGrille

#Region "Enumérations"

    ''' <summary>
    ''' Each value is a distinct power of two, so flags combine in one value: DrapeauJaune Or
    ''' EntreeStand gives 130.
    ''' </summary>
    Public Enum EnumFlag
        DrapeauVert = 1
        DrapeauJaune = 2
        DrapeauRouge = 4
        DrapeauDamier = 8
        PassageTeteCourse = 16
        MeilleurTourAbsolu = 32
        MeilleurTourPersonnel = 64
        EntreeStand = 128
        SortieStand = 256
        Drapeau = 512
        TempsTourSupprime = 1024
        BoucleJoker = 2048
        PassageSafetyCar = 4096
    End Enum

#End Region

#Region "Declaration des variables"

    ''' <summary>
    ''' Declares three strings, indices 0 to 2.
    ''' </summary>
    Public Texte(2) As String
    Public Flag As PassageGrille.EnumFlag

#End Region

End Class

#End Region

#Region "ImagePerso"

<Serializable()> _
Public Class ImagePerso

#Region "Declaration des variables"

    Public Fichier As String = ""
    Public DureeAffichage As Integer = 10
    Public LargeurMax As Integer = 200

#End Region

End Class

#End Region

''' <summary>
''' Présentation des éléments de la grille TV d'un type de classement : un ElementGrille par
''' élément, rangé à son Id (0 panneau haut ... 30 passage de la voiture de sécurité).
''' </summary>
<Serializable()> _
Public Class ElementsGrille

    Public Const NOMBRE_ELEMENTS As Integer = 31
    Public ListeElementsGrille As New List(Of ElementGrille)

    ''' <summary>
    ''' Complète la liste jusqu'à NOMBRE_ELEMENTS éléments, ceux qui manquent prenant la
    ''' présentation par défaut, pour qu'un fichier plus ancien garde ses réglages.
    ''' </summary>
    Public Sub InitialisationElementGrille()
        ' Only appends defaults; existing entries are kept, and a list already at 31 or more is
        ' left as it is.
        While ListeElementsGrille.Count < NOMBRE_ELEMENTS
            ListeElementsGrille.Add(New ElementGrille)
        End While
    End Sub

    Public Function Clone() As ElementsGrille
        Dim MesElements As New ElementsGrille
        ' Copies exactly the entries present, without padding to NOMBRE_ELEMENTS.
        For Each MonElement As ElementGrille In ListeElementsGrille
            MesElements.ListeElementsGrille.Add(MonElement.Clone)
        Next
        Return MesElements
    End Function

End Class
