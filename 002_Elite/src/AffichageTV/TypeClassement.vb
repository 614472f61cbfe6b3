' Holds the settings of one ranking display: its columns, row count, page scrolling range and
' delays, grid element styles, images and their maximum size, language and top and bottom panel
' texts. The constructor fills in defaults, including one styled ElementGrille for each of the
' thirteen grid parts, and picks the language from the system when that language is in the
' application's list. Clone replaces every list and the grid styles with fresh copies so the clone
' shares no mutable object with the original. CanalClassement keeps four of these, one per ranking
' kind.
Imports System.Drawing

Namespace AffichageTV

    Public Class TypeClassement

        ''' <summary>
        ''' Column definitions for the grid; the list starts empty and Clone copies each column.
        ''' </summary>
        Public ListeColonnes As List(Of ColonnesClassement)
        ' Paramètres grille
        Public NbLignes As Integer
        ' Page(s) de défilement
        Public PageDebut As Integer
        ''' <summary>
        ''' With PageDebut, bounds the pages that are scrolled through; the defaults 1 and 1 give a
        ''' single page.
        ''' </summary>
        Public PageFin As Integer
        ''' <summary>
        ''' Delay for the first page, default 20; TempoPageAutre, default 15, applies to the other
        ''' pages.
        ''' </summary>
        Public TempoPage1 As Integer
        Public TempoPageAutre As Integer
        ''' <summary>
        ''' Defaults to True here, while CanalTV defaults the field of the same name to False.
        ''' </summary>
        Public MasquerConcurrentSansPassage As Boolean

        ''' <summary>
        ''' One ElementGrille per grid part, filled by the constructor in its own order, which
        ''' differs from the enum order.
        ''' </summary>
        Public MesElementsGrille As ElementsGrille

        ''' <summary>
        ''' Image entries as strings; Clone copies them into a new list.
        ''' </summary>
        Public ListeImages As List(Of String)
        Public AfficherToutesLesImages As Boolean
        Public TempoAffichageImage As Integer
        ''' <summary>
        ''' With HauteurMaximumImage, the maximum image size, 250 by 50 by default.
        ''' </summary>
        Public LargeurMaximumImage As Integer
        Public HauteurMaximumImage As Integer
        ''' <summary>
        ''' Two-letter ISO language code; the constructor sets it from the system or falls back to
        ''' "en".
        ''' </summary>
        Public Langue As String
        Public TextePanneauHaut As String
        Public TextePanneauBas As String

        Public Sub New()
            ListeColonnes = New List(Of ColonnesClassement)
            ' Default of 20 rows in the grid.
            NbLignes = 20

            ' Page(s) de défilement
            PageDebut = 1
            PageFin = 1
            TempoPage1 = 20
            TempoPageAutre = 15
            MasquerConcurrentSansPassage = True

            ' Par défaut propriétés de toutes les parties de la grille.

            MesElementsGrille = New ElementsGrille

            ' One variable is reused for every entry, so each block must start with New
            ' ElementGrille; otherwise the list would hold the same object several times and the
            ' last settings would win for all of them.
            Dim MonElementGrille As ElementGrille

            ' Panneau haut
            MonElementGrille = New ElementGrille
            ' The top panel starts with black text on a black background.
            MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.PanneauHaut
            MonElementGrille.Police = "Microsoft Sans Serif"
            MonElementGrille.Taille = 14
            MonElementGrille.Style = System.Drawing.FontStyle.Regular
            MonElementGrille.PremierPlan = Color.Black.ToArgb
            MonElementGrille.ArrierePlan = Color.Black.ToArgb
            MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)
            ' Courbes / Heure du jour
            MonElementGrille = New ElementGrille
            MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.HeureJour
            MonElementGrille.Police = "Microsoft Sans Serif"
            MonElementGrille.Taille = 14
            MonElementGrille.Style = System.Drawing.FontStyle.Regular
            MonElementGrille.PremierPlan = Color.Yellow.ToArgb
            MonElementGrille.ArrierePlan = Color.Transparent.ToArgb
            MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)
            ' Courbes / Nom course
            MonElementGrille = New ElementGrille
            ' NomCourse is added before TempsCourse although its enum value is larger, so
            ' NomCourse, enum value 4, sits at list index 2; lookups must use
            ' ObtenirIndexElementGrille.
            MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.NomCourse
            MonElementGrille.Police = "Microsoft Sans Serif"
            MonElementGrille.Taille = 14
            MonElementGrille.Style = System.Drawing.FontStyle.Regular
            MonElementGrille.PremierPlan = Color.White.ToArgb
            MonElementGrille.ArrierePlan = Color.Transparent.ToArgb
            MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)
            ' Courbes / Temps course
            MonElementGrille = New ElementGrille
            MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.TempsCourse
            MonElementGrille.Police = "Microsoft Sans Serif"
            MonElementGrille.Taille = 14
            MonElementGrille.Style = System.Drawing.FontStyle.Regular
            MonElementGrille.PremierPlan = Color.Lime.ToArgb
            MonElementGrille.ArrierePlan = Color.Transparent.ToArgb
            MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)
            ' Courbes / Temps course restant
            MonElementGrille = New ElementGrille
            MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.TempsCourseRestant
            MonElementGrille.Police = "Microsoft Sans Serif"
            MonElementGrille.Taille = 14
            MonElementGrille.Style = System.Drawing.FontStyle.Regular
            MonElementGrille.PremierPlan = Color.Red.ToArgb
            MonElementGrille.ArrierePlan = Color.Transparent.ToArgb
            MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)

            ' Entête colonne / grille
            MonElementGrille = New ElementGrille
            ' Column headers start as white text on blue.
            MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.EnteteColonne
            MonElementGrille.Police = "Microsoft Sans Serif"
            MonElementGrille.Taille = 14
            MonElementGrille.Style = System.Drawing.FontStyle.Regular
            MonElementGrille.PremierPlan = Color.White.ToArgb
            MonElementGrille.ArrierePlan = Color.Blue.ToArgb
            MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)
            ' Ligne impaire / grille
            MonElementGrille = New ElementGrille
            ' Odd and even rows start with the same colours, white on black.
            MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.LigneImpaire
            MonElementGrille.Police = "Microsoft Sans Serif"
            MonElementGrille.Taille = 14
            MonElementGrille.Style = System.Drawing.FontStyle.Regular
            MonElementGrille.PremierPlan = Color.White.ToArgb
            MonElementGrille.ArrierePlan = Color.Black.ToArgb
            MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)
            ' Ligne paire / grille
            MonElementGrille = New ElementGrille
            MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.LignePaire
            MonElementGrille.Police = "Microsoft Sans Serif"
            MonElementGrille.Taille = 14
            MonElementGrille.Style = System.Drawing.FontStyle.Regular
            MonElementGrille.PremierPlan = Color.White.ToArgb
            MonElementGrille.ArrierePlan = Color.Black.ToArgb
            MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)
            ' Colonne position / grille
            MonElementGrille = New ElementGrille
            MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.ColonnePosition
            MonElementGrille.Police = "Microsoft Sans Serif"
            MonElementGrille.Taille = 14
            MonElementGrille.Style = System.Drawing.FontStyle.Regular
            MonElementGrille.PremierPlan = Color.White.ToArgb
            MonElementGrille.ArrierePlan = Color.Blue.ToArgb
            MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)
            ' Colonne numéro / grille
            MonElementGrille = New ElementGrille
            MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.ColonneNumero
            MonElementGrille.Police = "Microsoft Sans Serif"
            MonElementGrille.Taille = 14
            MonElementGrille.Style = System.Drawing.FontStyle.Regular
            MonElementGrille.PremierPlan = Color.Black.ToArgb
            MonElementGrille.ArrierePlan = Color.White.ToArgb
            MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)
            ' Quadrillage / grille
            MonElementGrille = New ElementGrille
            ' The grid lines entry comes after the two column entries even though Grille precedes
            ' them in the enum.
            MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.Grille
            MonElementGrille.Police = "Microsoft Sans Serif"
            MonElementGrille.Taille = 14
            MonElementGrille.Style = System.Drawing.FontStyle.Regular
            MonElementGrille.PremierPlan = Color.Blue.ToArgb
            MonElementGrille.ArrierePlan = Color.Transparent.ToArgb
            MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)

            ' Panneau bas
            MonElementGrille = New ElementGrille
            ' The bottom panel, like the top one, starts black on black.
            MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.PanneauBas
            MonElementGrille.Police = "Microsoft Sans Serif"
            MonElementGrille.Taille = 14
            MonElementGrille.Style = System.Drawing.FontStyle.Regular
            MonElementGrille.PremierPlan = Color.Black.ToArgb
            MonElementGrille.ArrierePlan = Color.Black.ToArgb
            MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)

            ' Meilleur tour
            MonElementGrille = New ElementGrille
            ' Last of the thirteen entries, so every EnumTypeElement value has exactly one default
            ' entry.
            MonElementGrille.TypeElement = ElementGrille.EnumTypeElement.MeilleurTour
            MonElementGrille.Police = "Microsoft Sans Serif"
            MonElementGrille.Taille = 14
            MonElementGrille.Style = System.Drawing.FontStyle.Regular
            MonElementGrille.PremierPlan = Color.White.ToArgb
            MonElementGrille.ArrierePlan = Color.Transparent.ToArgb
            MesElementsGrille.ListeElementsGrille.Add(MonElementGrille)

            ' Images start empty, shown for 10 by default through TempoAffichageImage.
            ListeImages = New List(Of String)
            TempoAffichageImage = 10
            LargeurMaximumImage = 250
            HauteurMaximumImage = 50

            ' Récupération de la langue système.
            Langue = System.Globalization.CultureInfo.InstalledUICulture.TwoLetterISOLanguageName
            ' Array.IndexOf returns -1 when the system language is not among the languages from
            ' Settings.ObtenirLangues; for example, a system code missing from that list gives
            ' "en".
            If Array.IndexOf(Settings.ObtenirLangues, Langue) = -1 Then
                Langue = "en"
            End If
            ' Both panel texts start empty rather than Nothing.
            TextePanneauHaut = ""
            TextePanneauBas = ""
        End Sub

        ''' <summary>
        ''' MemberwiseClone copies the numbers, flags and strings, then the three reference fields
        ''' are replaced by new objects. Without this the columns, grid styles and image list would
        ''' stay shared, and an edit to the clone would change the original.
        ''' </summary>
        Public Function Clone() As TypeClassement
            Dim MonTypeClassement As TypeClassement
            MonTypeClassement = CType(MyBase.MemberwiseClone, TypeClassement)
            MonTypeClassement.ListeColonnes = New List(Of ColonnesClassement)
            Dim i As Integer
            For i = 0 To Me.ListeColonnes.Count - 1
                MonTypeClassement.ListeColonnes.Add(Me.ListeColonnes(i).Clone)
            Next

            MonTypeClassement.MesElementsGrille = Me.MesElementsGrille.Clone

            ' A new list is made, and the strings are copied into it one by one; sharing the
            ' strings is harmless because strings are immutable.
            MonTypeClassement.ListeImages = New List(Of String)

            For i = 0 To Me.ListeImages.Count - 1
                MonTypeClassement.ListeImages.Add(Me.ListeImages(i))
            Next

            Return MonTypeClassement
        End Function


    End Class

    ''' <summary>
    ''' One grid column: its name, its width and its text alignment.
    ''' </summary>
    Public Class ColonnesClassement

        Public Enum EnumAlignement
            Gauche
            Centre
            Droite
        End Enum

        Public Nom As String
        Public Largeur As Integer
        Public Alignement As EnumAlignement

        Public Function Clone() As ColonnesClassement
            ' A shallow copy is enough because the fields are a string, an integer and an enum.
            Return CType(MyBase.MemberwiseClone, ColonnesClassement)
        End Function

    End Class

End Namespace
