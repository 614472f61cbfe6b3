' Holds the print templates and the display panel settings, with deep copies and XML load and save
' helpers. ObtenirModeleImpression picks a stored print template (folder first, then championship,
' then the default from the settings, then built-in defaults). It clones that template, attaches
' the event, folder, parameter and print type, and calls MiseEnFormeTitres, which fills each
' non-free title slot through ObtenirTexteModele. The panel settings nest Panneaux, Panneau,
' ModelesPanneau, PanneauConfiguration and PanneauConfigurationLigne, and each Clone clones the
' level below it, so a copy shares no array or list with its source. Message templates are read
' and written as one array in a fixed file.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Globalization
Imports System.Resources
Imports System.Reflection
''' <summary>
''' Print template: which header image, title blocks, free texts, signature and footer to print,
''' with their fonts, margins and orientation. The fields without XmlIgnore form the saved template,
''' and those with it carry the context of one print job.
''' </summary>
<Serializable()> Public Class ModeleImpression
    Public ImageEnteteAfficher As Boolean = False
    Public ImageEntete As String = ""
    Public Titre1Afficher As Boolean = True
    Public Titre1ApresImageEntete As Boolean = True
    ''' <summary>
    ''' Title slots of the first block. Titre1, Titre1Police and Titre1Type are parallel arrays, so
    ''' index i in each describes the same slot, and Clone and MiseEnFormeTitres rely on that.
    ''' </summary>
    Public Titre1() As String
    Public Titre1Police() As DataGridViewConcurrent.PoliceTexte
    ''' <summary>
    ''' Holds one TypeChamps value per slot, kept as Integer. Only slots set to TexteLibre keep the
    ''' text stored in Titre1; MiseEnFormeTitres rewrites all the others.
    ''' </summary>
    Public Titre1Type() As Integer
    Public Titre1TraitSeparation As Boolean = True
    Public Titre2Afficher As Boolean = True
    ''' <summary>
    ''' Second title block, with six parallel slots built the same way as the first block.
    ''' </summary>
    Public Titre2() As String
    Public Titre2Police() As DataGridViewConcurrent.PoliceTexte
    Public Titre2Type() As Integer
    Public Titre2TraitSeparation As Boolean = True
    Public TitreAutomatiquePolice As DataGridViewConcurrent.PoliceTexte
    Public AfficherHoraireGrilleDepart As Boolean = True
    Public TitreAutomatiqueTraitSeparation As Boolean = True
    Public TexteLibre1Afficher As Boolean = False
    Public TexteLibre1 As String = ""
    Public TexteLibre1Alignement As Integer = 0
    Public TexteLibre1Police As DataGridViewConcurrent.PoliceTexte
    Public TexteLibre1TraitSeparation As Boolean = False
    Public SignatureAfficher As Boolean = True
    ''' <summary>
    ''' Holds twelve signature lines after construction. Initialisation brings a loaded template
    ''' with any other count back to twelve.
    ''' </summary>
    Public Signature() As String
    Public SignaturePolice As DataGridViewConcurrent.PoliceTexte
    Public SignatureCadreSeparation As Boolean = False
    Public ImagePiedPageAfficher As Boolean = False
    Public ImagePiedPage As String = ""
    Public TexteLibre2Afficher As Boolean = False
    Public TexteLibre2 As String = ""
    Public TexteLibre2Alignement As Integer = 0
    Public TexteLibre2Police As DataGridViewConcurrent.PoliceTexte
    Public PublicitePersonelle As String
    Public LangueImpression As String = ""
    Public AfficherQuadrillage As Boolean = False
    Public LigneImpaireGrisee As Boolean = False
    Public AfficherMeilleurTour As Boolean = True
    Public AfficherMeilleurTourCategorie As Boolean = False
    Public TexteLibrePage As String = ""
    Public MargeGauche As Integer = 0
    Public MargeDroite As Integer = 0
    Public MargeHaut As Integer = 0
    Public MargeBas As Integer = 0
    Public Paysage As Boolean = False
    ''' <summary>
    ''' Context of the current print job, set by ObtenirModeleImpression and read by
    ''' ObtenirTexteModele. An XmlSerializer leaves these fields out when the template is written.
    ''' </summary>
    <XmlIgnore()> Public MonEvenement As Evenement = Nothing
    <XmlIgnore()> Public MonDossier As Dossier = Nothing
    ''' <summary>
    ''' Its exact runtime type (Course, Fusion, CopieConcurrent or FusionChampionnat) decides which
    ''' name and which report label the titles show.
    ''' </summary>
    <XmlIgnore()> Public MonParametre As Object = Nothing
    <XmlIgnore()> Public TypeImpression As Integer = 0  'Type impression des MDI frmAffichageImp et frmParamImp
    ''' <summary>
    ''' Count shown in parentheses after the entry-list and competitor-list labels.
    ''' </summary>
    <XmlIgnore()> Public NombreConcurrents As Integer = 0

    ''' <summary>
    ''' Builds the built-in defaults. The first block shows the folder description, event name and
    ''' event date. The second block shows the folder name, circuit, race, report type and two
    ''' free-text slots. The automatic title, free texts and signature each get their own font size.
    ''' </summary>
    Public Sub New()
        Titre1Type = New Integer() {TypeChamps.DescriptionDossier, TypeChamps.NomEvenement, TypeChamps.DateEvenement}
        Titre1 = New String() {"", "", ""}
        ' ReDim with upper bound 2 gives three font entries, matching the three entries of Titre1
        ' and Titre1Type.
        ReDim Titre1Police(2)
        With Titre1Police(0)
            .NomFont = "Microsoft Sans Serif"
            .TailleFont = 14
            .StyleFont = FontStyle.Regular
            .CouleurFont = "Black"
        End With
        With Titre1Police(1)
            .NomFont = "Microsoft Sans Serif"
            .TailleFont = 14
            .StyleFont = FontStyle.Regular
            .CouleurFont = "Black"
        End With
        With Titre1Police(2)
            .NomFont = "Microsoft Sans Serif"
            .TailleFont = 12
            .StyleFont = FontStyle.Regular
            .CouleurFont = "Black"
        End With

        Titre2Type = New Integer() {TypeChamps.NomDossier, TypeChamps.NomCircuit, TypeChamps.NomCourse, TypeChamps.TypeImpression, TypeChamps.TexteLibre, TypeChamps.TexteLibre}
        Titre2 = New String() {"", "", "", "", "", ""}
        ' ReDim with upper bound 5 gives six font entries for the six Titre2 slots.
        ReDim Titre2Police(5)
        With Titre2Police(0)
            .NomFont = "Microsoft Sans Serif"
            .TailleFont = 12
            .StyleFont = FontStyle.Regular
            .CouleurFont = "Black"
        End With
        With Titre2Police(1)
            .NomFont = "Microsoft Sans Serif"
            .TailleFont = 12
            .StyleFont = FontStyle.Regular
            .CouleurFont = "Black"
        End With
        With Titre2Police(2)
            .NomFont = "Microsoft Sans Serif"
            .TailleFont = 12
            .StyleFont = FontStyle.Regular
            .CouleurFont = "Black"
        End With
        With Titre2Police(3)
            .NomFont = "Microsoft Sans Serif"
            .TailleFont = 12
            .StyleFont = FontStyle.Regular
            .CouleurFont = "Black"
        End With
        With Titre2Police(4)
            .NomFont = "Microsoft Sans Serif"
            .TailleFont = 12
            .StyleFont = FontStyle.Regular
            .CouleurFont = "Black"
        End With
        With Titre2Police(5)
            .NomFont = "Microsoft Sans Serif"
            .TailleFont = 12
            .StyleFont = FontStyle.Regular
            .CouleurFont = "Black"
        End With

        With TitreAutomatiquePolice
            .NomFont = "Microsoft Sans Serif"
            .TailleFont = 12
            .StyleFont = FontStyle.Regular
            .CouleurFont = "Black"
        End With
        With TexteLibre1Police
            .NomFont = "Microsoft Sans Serif"
            .TailleFont = 10
            .StyleFont = FontStyle.Regular
            .CouleurFont = "Black"
        End With

        ' Twelve empty lines, the count that Initialisation enforces on loaded templates.
        Signature = New String() {"", "", "", "", "", "", "", "", "", "", "", ""}
        With SignaturePolice
            .NomFont = "Microsoft Sans Serif"
            .TailleFont = 10
            .StyleFont = FontStyle.Regular
            .CouleurFont = "Black"
        End With
        With TexteLibre2Police
            .NomFont = "Microsoft Sans Serif"
            .TailleFont = 10
            .StyleFont = FontStyle.Regular
            .CouleurFont = "Black"
        End With
    End Sub

    ''' <summary>
    ''' Returns a copy whose title, font, type and signature arrays are new arrays.
    ''' MiseEnFormeTitres can then write title text into the copy without changing the source
    ''' template. Every other field is copied by MemberwiseClone.
    ''' </summary>
    Public Function Clone() As ModeleImpression
        Dim MonModele As ModeleImpression = DirectCast(Me.MemberwiseClone(), ModeleImpression)
        Dim i As Integer

        ' All three arrays take the length of Titre1, so Titre1Police and Titre1Type must have at
        ' least that many elements or the copy loop throws; Titre2 below follows the same rule.
        ReDim MonModele.Titre1(Me.Titre1.Length - 1)
        ReDim MonModele.Titre1Police(Me.Titre1.Length - 1)
        ReDim MonModele.Titre1Type(Me.Titre1.Length - 1)
        For i = 0 To Me.Titre1.Length - 1
            MonModele.Titre1(i) = Me.Titre1(i)
            MonModele.Titre1Police(i) = Me.Titre1Police(i)
            MonModele.Titre1Type(i) = Me.Titre1Type(i)
        Next

        ReDim MonModele.Titre2(Me.Titre2.Length - 1)
        ReDim MonModele.Titre2Police(Me.Titre2.Length - 1)
        ReDim MonModele.Titre2Type(Me.Titre2.Length - 1)
        For i = 0 To Me.Titre2.Length - 1
            MonModele.Titre2(i) = Me.Titre2(i)
            MonModele.Titre2Police(i) = Me.Titre2Police(i)
            MonModele.Titre2Type(i) = Me.Titre2Type(i)
        Next

        ReDim MonModele.Signature(Me.Signature.Length - 1)
        For i = 0 To Me.Signature.Length - 1
            MonModele.Signature(i) = Me.Signature(i)
        Next

        ' The clone keeps the same event, folder and parameter objects as the source; only the
        ' arrays above are separate.
        MonModele.MonEvenement = Me.MonEvenement
        MonModele.MonDossier = Me.MonDossier
        MonModele.MonParametre = Me.MonParametre
        MonModele.TypeImpression = Me.TypeImpression
        MonModele.NombreConcurrents = Me.NombreConcurrents
        Return MonModele
    End Function
    ''' <summary>
    ''' Forces Signature to twelve entries. ReDim Preserve keeps existing lines, then indices 8 to
    ''' 11 are blanked. A template with eight lines gains four blank ones, while a longer array is
    ''' cut to twelve and loses its entries 8 to 11 as well.
    ''' </summary>
    Sub Initialisation()
        If Me.Signature.Length <> 12 Then   'Ajout des signature à la version 2.5.25
            ReDim Preserve Me.Signature(11)
            Me.Signature(8) = ""
            Me.Signature(9) = ""
            Me.Signature(10) = ""
            Me.Signature(11) = ""
        End If
    End Sub
    ''' <summary>
    ''' These values are stored as integers in Titre1Type and Titre2Type, and so in saved templates.
    ''' Reordering the members changes what existing templates print.
    ''' </summary>
    Public Enum TypeChamps
        NomEvenement
        DateEvenement
        NomEvenementDate
        NomDossier
        DescriptionDossier
        NomCircuit
        NomCourse
        DateHeureCourse
        NomCourseDateHeure
        TypeImpression
        TexteLibre
    End Enum

    ''' <summary>
    ''' Returns a fresh template for one print job. The source is the first available of: the folder
    ''' template, the template of a parameter whose type is exactly FusionChampionnat, the default
    ''' template from the settings, or built-in defaults. Stored templates are cloned, so this job's
    ''' title text stays out of them.
    ''' </summary>
    Public Shared Function ObtenirModeleImpression(ByVal MonEvenement As Evenement, ByVal MonDossier As Dossier, ByVal MonParametre As Object, ByVal TypeImpression As Integer, Optional ByVal NombreConcurrents As Integer = 0) As ModeleImpression
        Dim MonModeleImpression As ModeleImpression

        If Not MonDossier Is Nothing AndAlso Not MonDossier.MonModeleImpression Is Nothing Then
            MonModeleImpression = MonDossier.MonModeleImpression.Clone
        ElseIf Not MonParametre Is Nothing AndAlso MonParametre.GetType Is GetType(FusionChampionnat) AndAlso Not CType(MonParametre, FusionChampionnat).MonModeleImpression Is Nothing Then
            MonModeleImpression = CType(MonParametre, FusionChampionnat).MonModeleImpression.Clone
        ElseIf FormDemarrage.MySettings IsNot Nothing AndAlso FormDemarrage.MySettings.ModeleImpressionDefaut IsNot Nothing Then
            ' Without a folder or championship model, the default model of the options.
            MonModeleImpression = FormDemarrage.MySettings.ModeleImpressionDefaut.Clone
        Else
            MonModeleImpression = New ModeleImpression
        End If
        ' An empty language falls back to the application language. This must run before
        ' MiseEnFormeTitres, which builds its culture from LangueImpression.
        If MonModeleImpression.LangueImpression = "" Then MonModeleImpression.LangueImpression = FormDemarrage.MySettings.Langue
        MonModeleImpression.MonEvenement = MonEvenement
        MonModeleImpression.MonDossier = MonDossier
        MonModeleImpression.MonParametre = MonParametre
        MonModeleImpression.TypeImpression = TypeImpression
        MonModeleImpression.NombreConcurrents = NombreConcurrents
        ' Runs last because the title texts depend on the event, folder, parameter, print type and
        ' count assigned just above.
        MonModeleImpression.MiseEnFormeTitres()
        Return MonModeleImpression
    End Function
    ''' <summary>
    ''' Rewrites each title slot whose type is not TexteLibre with text from ObtenirTexteModele in
    ''' the template language; free-text slots keep their stored text. The fixed loops need at least
    ''' three Titre1 entries and six Titre2 entries.
    ''' </summary>
    Public Sub MiseEnFormeTitres()
        ' The CultureInfo constructor throws if LangueImpression is not a known culture name.
        Dim MaCulture As New CultureInfo(Me.LangueImpression)

        For i As Integer = 0 To 2
            If Titre1Type(i) <> TypeChamps.TexteLibre Then Titre1(i) = ObtenirTexteModele(MaCulture, Titre1Type(i))
        Next
        For i As Integer = 0 To 5
            If Titre2Type(i) <> TypeChamps.TexteLibre Then Titre2(i) = ObtenirTexteModele(MaCulture, Titre2Type(i))
        Next
    End Sub
    ''' <summary>
    ''' Returns the text for one slot type. The result is empty when the needed context is missing
    ''' or nothing matches, because each Case that does not return falls through to the final
    ''' Return. Labels come from resources looked up in MaCulture; dates are formatted with a
    ''' specific culture derived from it.
    ''' </summary>
    Private Function ObtenirTexteModele(ByVal MaCulture As CultureInfo, ByVal TypeTexte As Integer) As String
        Dim MonText As String
        Dim MonCulture As CultureInfo
        Dim maFusion As Fusion, uneCourse As Course, maCopie As CopieConcurrent
        Dim LangueString As New Resources.ResourceManager("Elite.lang", Assembly.GetExecutingAssembly)

        ' CreateSpecificCulture turns a neutral culture such as "fr" into a specific one such as
        ' "fr-FR". The date cases below use it for month names and the short date and time
        ' patterns.
        MonCulture = System.Globalization.CultureInfo.CreateSpecificCulture(MaCulture.Name)
        uneCourse = Nothing
        maFusion = Nothing
        maCopie = Nothing
        ' This is an exact type test. A subclass of Course, Fusion or CopieConcurrent, or any
        ' other object, leaves all three variables Nothing. Race-based slots then come out empty,
        ' and the report-type slot uses the folder or competitor list label.
        If Not Me.MonParametre Is Nothing Then
            If Me.MonParametre.GetType Is GetType(Course) Then
                uneCourse = CType(Me.MonParametre, Course)
            ElseIf Me.MonParametre.GetType Is GetType(Fusion) Then
                maFusion = CType(Me.MonParametre, Fusion)
            ElseIf Me.MonParametre.GetType Is GetType(CopieConcurrent) Then
                maCopie = CType(Me.MonParametre, CopieConcurrent)
            End If
        End If
        Select Case TypeTexte
            Case TypeChamps.NomEvenement : If Not Me.MonEvenement Is Nothing Then Return MonEvenement.NomEvenement
            ' Shortens the event span. The same day gives one full date. The same month and year
            ' gives the start day, a dash and the full end date, so the 3rd to the 5th gives "03 -
            ' 05" followed by the end month and year. Any other span prints both full dates joined
            ' by " - ".
            Case TypeChamps.DateEvenement
                If Not Me.MonEvenement Is Nothing Then
                    If Me.MonEvenement.DateDebutEvenement.Year = Me.MonEvenement.DateFinEvenement.Year Then
                        If Me.MonEvenement.DateDebutEvenement.Month = Me.MonEvenement.DateFinEvenement.Month Then
                            If Me.MonEvenement.DateDebutEvenement.Day = Me.MonEvenement.DateFinEvenement.Day Then
                                MonText = Me.MonEvenement.DateDebutEvenement.ToString("dd MMMM yyyy", MonCulture)
                            Else
                                MonText = Me.MonEvenement.DateDebutEvenement.ToString("dd", MonCulture) & " - " & Me.MonEvenement.DateFinEvenement.ToString("dd MMMM yyyy", MonCulture)
                            End If
                        Else : MonText = Me.MonEvenement.DateDebutEvenement.ToString("dd MMMM yyyy", MonCulture) & " - " & Me.MonEvenement.DateFinEvenement.ToString("dd MMMM yyyy", MonCulture)
                        End If
                    Else : MonText = Me.MonEvenement.DateDebutEvenement.ToString("dd MMMM yyyy", MonCulture) & " - " & Me.MonEvenement.DateFinEvenement.ToString("dd MMMM yyyy", MonCulture)
                    End If
                    Return MonText
                End If
            ' Same date rule as DateEvenement, with the event name and a comma in front.
            Case TypeChamps.NomEvenementDate
                If Not Me.MonEvenement Is Nothing Then
                    If Me.MonEvenement.DateDebutEvenement.Year = Me.MonEvenement.DateFinEvenement.Year Then
                        If Me.MonEvenement.DateDebutEvenement.Month = Me.MonEvenement.DateFinEvenement.Month Then
                            If Me.MonEvenement.DateDebutEvenement.Day = Me.MonEvenement.DateFinEvenement.Day Then
                                MonText = Me.MonEvenement.DateDebutEvenement.ToString("dd MMMM yyyy", MonCulture)
                            Else
                                MonText = Me.MonEvenement.DateDebutEvenement.ToString("dd", MonCulture) & " - " & Me.MonEvenement.DateFinEvenement.ToString("dd MMMM yyyy", MonCulture)
                            End If
                        Else : MonText = Me.MonEvenement.DateDebutEvenement.ToString("dd MMMM yyyy", MonCulture) & " - " & Me.MonEvenement.DateFinEvenement.ToString("dd MMMM yyyy", MonCulture)
                        End If
                    Else : MonText = Me.MonEvenement.DateDebutEvenement.ToString("dd MMMM yyyy", MonCulture) & " - " & Me.MonEvenement.DateFinEvenement.ToString("dd MMMM yyyy", MonCulture)
                    End If
                    Return MonEvenement.NomEvenement & ", " & MonText
                End If
            Case TypeChamps.NomDossier : If Not Me.MonDossier Is Nothing Then Return MonDossier.NomDossier
            Case TypeChamps.DescriptionDossier : If Not Me.MonDossier Is Nothing Then Return MonDossier.DescriptionDossier
            ' Needs MonCircuit to be set on the folder; its ToString text is printed.
            Case TypeChamps.NomCircuit : If Not Me.MonDossier Is Nothing Then Return MonDossier.MonCircuit.ToString
            ' A course, a merge or a copy each supply their own name; any other parameter gives
            ' empty text.
            Case TypeChamps.NomCourse
                If Not uneCourse Is Nothing Then
                    Return uneCourse.NomCourse
                ElseIf Not maFusion Is Nothing Then
                    Return maFusion.NomFusion
                ElseIf Not maCopie Is Nothing Then
                    Return maCopie.NomCopie
                End If
            ' Short date then short time of the course in the print culture; only a Course fills
            ' this slot.
            Case TypeChamps.DateHeureCourse : If Not uneCourse Is Nothing Then Return uneCourse.DateHeure.ToString("d", MonCulture) & " " & uneCourse.DateHeure.ToString("t", MonCulture)
            ' Only a Course adds its date and time; a merge or a copy shows just its name.
            Case TypeChamps.NomCourseDateHeure
                If Not uneCourse Is Nothing Then
                    Return uneCourse.NomCourse & ", " & uneCourse.DateHeure.ToString("d", MonCulture) & " " & uneCourse.DateHeure.ToString("t", MonCulture)
                ElseIf Not maFusion Is Nothing Then
                    Return maFusion.NomFusion
                ElseIf Not maCopie Is Nothing Then
                    Return maCopie.NomCopie
                End If
            ' Picks the report label. For a Course it follows TypeImpression, and the ranking
            ' labels are empty when the course mode is Parcours or Manche. For a merge it follows
            ' TypeFusion. Without a course, merge or copy, it is a list label with the count.
            Case TypeChamps.TypeImpression
                If Not uneCourse Is Nothing Then
                    'Dans quel cas j'affiche la formule
                    If Me.TypeImpression = CategorieImpression.TypeImpression.resultat Then 'Résultats exportés dans un seul fichier ou dans un fichier par catégorie
                        ' A TypeImpression that matches none of these branches falls through to
                        ' empty text.
                        If uneCourse.TypeCourse <> Course.ModeCourse.Parcours AndAlso uneCourse.TypeCourse <> Course.ModeCourse.Manche Then
                            Return LangueString.GetString("TypeClassementMT", MaCulture)
                        Else : Return ""
                        End If
                    ElseIf Me.TypeImpression = CategorieImpression.TypeImpression.resultatStartList Then
                        If uneCourse.TypeCourse <> Course.ModeCourse.Parcours AndAlso uneCourse.TypeCourse <> Course.ModeCourse.Manche Then
                            Return LangueString.GetString("TypeClassementMT3", MaCulture)
                        Else : Return ""
                        End If

                    ElseIf Me.TypeImpression = CategorieImpression.TypeImpression.resultatSansTemps Then
                        If uneCourse.TypeCourse <> Course.ModeCourse.Parcours AndAlso uneCourse.TypeCourse <> Course.ModeCourse.Manche Then
                            Return LangueString.GetString("TypeClassementNT", MaCulture)
                        Else : Return ""
                        End If
                    ElseIf Me.TypeImpression = CategorieImpression.TypeImpression.resultatDistance Then
                        If uneCourse.TypeCourse <> Course.ModeCourse.Parcours AndAlso uneCourse.TypeCourse <> Course.ModeCourse.Manche Then
                            Return LangueString.GetString("TypeClassementDistance", MaCulture)
                        Else : Return ""
                        End If
                    ElseIf Me.TypeImpression = CategorieImpression.TypeImpression.GrilleDepart OrElse Me.TypeImpression = CategorieImpression.TypeImpression.GrilleDepartOrdreCategorie Then  'Liste de départ
                        ' These report types return their label whatever the course mode.
                        Return LangueString.GetString("GrilleDepart", MaCulture)
                    ElseIf Me.TypeImpression = CategorieImpression.TypeImpression.TypeTourParTour Then
                        Return LangueString.GetString("TourParTour", MaCulture)
                    ElseIf Me.TypeImpression = CategorieImpression.TypeImpression.TypeEntreeSortie Then
                        Return LangueString.GetString("EntreeSortiesStands", MaCulture)
                    ElseIf Me.TypeImpression = CategorieImpression.TypeImpression.GrilleMeilleursSecteursTours Then
                        Return LangueString.GetString("MeilleursSecteursTours", MaCulture)
                    ElseIf Me.TypeImpression = CategorieImpression.TypeImpression.typeLapChart Then
                        Return LangueString.GetString("LapChart", MaCulture)
                    ElseIf Me.TypeImpression = CategorieImpression.TypeImpression.TypeHistoriquePassage Then
                        Return LangueString.GetString("HistoriquePassages", MaCulture)
                    ElseIf Me.TypeImpression = CategorieImpression.TypeImpression.TypeGrilleTeteCourseTours Then
                        Return LangueString.GetString("TeteCourseTours", MaCulture)
                    ElseIf Me.TypeImpression = CategorieImpression.TypeImpression.TypeClassementMeilleursSecteurs Then
                        If uneCourse.TypeCourse <> Course.ModeCourse.Parcours AndAlso uneCourse.TypeCourse <> Course.ModeCourse.Manche Then
                            Return LangueString.GetString("ClassementMeilleursSecteurs", MaCulture)
                        Else : Return ""
                        End If
                    End If
                ElseIf Not maFusion Is Nothing Then
                    ' Each listed merge type returns its label only when TypeFusionExtra is
                    ' Aucune. A merge with an extra type, or a type not listed, prints nothing.
                    Select Case maFusion.TypeFusion
                        Case Fusion.TypeFusions.MT
                            If maFusion.TypeFusionExtra = Fusion.TypeFusionsExtra.Aucune Then
                                Return LangueString.GetString("TypeClassementMT", MaCulture)
                            Else : Return ""
                            End If
                        Case Fusion.TypeFusions.FusionMeilleurTour
                            If maFusion.TypeFusionExtra = Fusion.TypeFusionsExtra.Aucune Then
                                Return LangueString.GetString("Fusion2eMeilTour", MaCulture)
                            Else
                                Return ""
                            End If
                        Case Fusion.TypeFusions.FusionMeilleurTour3
                            If maFusion.TypeFusionExtra = Fusion.TypeFusionsExtra.Aucune Then
                                Return LangueString.GetString("Fusion3eMeilTour", MaCulture)
                            Else
                                Return ""
                            End If
                        Case Fusion.TypeFusions.NT
                            If maFusion.TypeFusionExtra = Fusion.TypeFusionsExtra.Aucune Then
                                Return LangueString.GetString("TypeClassementNT", MaCulture)
                            Else : Return ""
                            End If
                        Case Fusion.TypeFusions.StartList
                            If maFusion.TypeFusionExtra = Fusion.TypeFusionsExtra.Aucune Then
                                Return LangueString.GetString("TypeClassementMT3", MaCulture)
                            Else : Return ""
                            End If
                        Case Fusion.TypeFusions.Distance
                            If maFusion.TypeFusionExtra = Fusion.TypeFusionsExtra.Aucune Then
                                Return LangueString.GetString("TypeClassementDistance", MaCulture)
                            Else : Return ""
                            End If
                        Case Fusion.TypeFusions.Points
                            If maFusion.TypeFusionExtra = Fusion.TypeFusionsExtra.Aucune Then
                                Return LangueString.GetString("TypeClassementPtsMax", MaCulture)
                            Else : Return ""
                            End If
                        Case Fusion.TypeFusions.PointsInverse
                            If maFusion.TypeFusionExtra = Fusion.TypeFusionsExtra.Aucune Then
                                Return LangueString.GetString("TypeClassementPtsMin", MaCulture)
                            Else : Return ""
                            End If
                        Case Else
                    End Select
                ElseIf Not maCopie Is Nothing Then
                    ' A copy always shows the RepartitionConcurrents label, without a count.
                    Return LangueString.GetString("RepartitionConcurrents", MaCulture)
                ElseIf Not Me.MonDossier Is Nothing Then
                    ' With NombreConcurrents = 25 this gives the ListeEngager text followed by "
                    ' (25)". This branch is reached for a folder whenever the parameter is none of
                    ' the three handled types, a FusionChampionnat included.
                    Return LangueString.GetString("ListeEngager", MaCulture) & " (" & CStr(Me.NombreConcurrents) & ")"
                Else
                    ' Used when there is neither a handled parameter nor a folder; the count is 0
                    ' when the caller of ObtenirModeleImpression gives none.
                    Return LangueString.GetString("ListeConcurrent", MaCulture) & " (" & CStr(Me.NombreConcurrents) & ")"
                End If
            Case Else
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' DirectCast throws if the file holds another type, and returns Nothing if the reader returns
    ''' Nothing.
    ''' </summary>
    Public Shared Function LireModeleImpression(ByVal fichier As String) As ModeleImpression
        Return DirectCast(XmlSerialiser.Lire(fichier, GetType(ModeleImpression)), ModeleImpression)
    End Function
    Public Shared Sub EcrireModeleImpression(ByVal fichier As String, ByVal MonModeleImpression As ModeleImpression)
        XmlSerialiser.Ecrire(fichier, MonModeleImpression)
    End Sub
    ''' <summary>
    ''' Returns the names of the template files in the template folder, without folder or .xml
    ''' extension. It returns Nothing rather than an empty array when the folder is missing or holds
    ''' no XML file, so callers must test for Nothing.
    ''' </summary>
    Public Shared Function GetListeModele() As String()
        Dim Files() As String
        Dim Liste() As String
        Dim index As Integer

        If Directory.Exists(Constantes.REPERTOIRE_MODELE_IMPRESSION) Then
            Files = Directory.GetFiles(Constantes.REPERTOIRE_MODELE_IMPRESSION, "*.xml")
            If Files.Length <> 0 Then
                ReDim Liste(Files.Length - 1)
                For index = 0 To UBound(Files)
                    Liste(index) = Path.GetFileNameWithoutExtension(Files(index))
                Next
                Return Liste
            Else : Return Nothing
            End If
        Else : Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Builds the path from the template folder and the given name, then deletes the file only if
    ''' it exists; an unknown name does nothing. Passing an entry of GetListeModele removes that
    ''' template.
    ''' </summary>
    Public Shared Sub SupprimerModele(ByVal nomModele As String)
        Dim Fichier As String = Constantes.REPERTOIRE_MODELE_IMPRESSION & "\" & nomModele & ".xml"
        If File.Exists(Fichier) Then File.Delete(Fichier)
    End Sub
End Class

''' <summary>
''' Named message template with text, colours, font and a Tempo value; the whole set of them is kept
''' as one array in one file.
''' </summary>
Public Class ModeleMessage
    Public Nom As String = ""
    Public Message As String = ""
    ''' <summary>
    ''' Colours are kept as ARGB integers; Color.FromArgb turns them back into colours.
    ''' </summary>
    Public CouleurTexte As Integer = Color.Black.ToArgb
    Public CouleurFond As Integer = Color.White.ToArgb
    Public Police As DataGridViewConcurrent.PoliceTexte
    Public Tempo As Integer = 10

    ''' <summary>
    ''' Sets only the font name, size and style; unlike the print template fonts, the colour member
    ''' of Police is left at its default.
    ''' </summary>
    Public Sub New()
        With Police
            .NomFont = "Microsoft Sans Serif"
            .TailleFont = 12
            .StyleFont = FontStyle.Regular
        End With
    End Sub
    ''' <summary>
    ''' Reads the whole message list as an array from the fixed template file; EcrireModelesMessages
    ''' rewrites that file in one go.
    ''' </summary>
    Public Shared Function LireModelesMessages() As ModeleMessage()
        Return DirectCast(XmlSerialiser.Lire(Constantes.FICHER_TEMPLATE_MESSAGE_TV, GetType(ModeleMessage())), ModeleMessage())
    End Function
    Public Shared Sub EcrireModelesMessages(ByVal MesModelesMessages() As ModeleMessage)
        XmlSerialiser.Ecrire(Constantes.FICHER_TEMPLATE_MESSAGE_TV, MesModelesMessages)
    End Sub
    ''' <summary>
    ''' List controls that display items through ToString show the template name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Nom
    End Function
End Class

''' <summary>
''' Fixed set of NB_PANNEAUX display panels, each created with its defaults.
''' </summary>
Public Class Panneaux
    Public MonPanneau() As Panneau
    Public Const NB_PANNEAUX As Integer = 3
    Public Sub New()
        ReDim MonPanneau(NB_PANNEAUX - 1)
        For i As Integer = 0 To MonPanneau.Length - 1
            MonPanneau(i) = New Panneau
        Next
    End Sub
    ''' <summary>
    ''' Gives the copy its own Panneau array and clones each panel, so editing a copied panel leaves
    ''' the source unchanged. Every element must be set, or the loop throws.
    ''' </summary>
    Public Function Clone() As Panneaux
        Dim clonePanneaux As Panneaux = DirectCast(Me.MemberwiseClone(), Panneaux)

        clonePanneaux.MonPanneau = New Panneau(Me.MonPanneau.Length - 1) {}
        For i As Integer = 0 To Me.MonPanneau.Length - 1
            clonePanneaux.MonPanneau(i) = Me.MonPanneau(i).Clone
        Next
        Return clonePanneaux
    End Function
End Class

''' <summary>
''' Settings of one display panel: activation, serial port, protocol, brightness, CaracteresLigne
''' and its five content configurations.
''' </summary>
Public Class Panneau
    Public ActiverPanneau As Boolean
    Public UtiliserPortCom As Boolean
    Public PortCom As String
    Public Protocole As EnumProtocolePanneau
    Public Luminosite As EnumLuminositePanneau
    Public CaracteresLigne As Integer
    Public Configuration As ModelesPanneau

    Public Sub New()
        ActiverPanneau = False
        UtiliserPortCom = True
        PortCom = "COM1"
        Protocole = EnumProtocolePanneau.SyvivexAN
        Luminosite = EnumLuminositePanneau.Haute
        CaracteresLigne = 1
        Configuration = New ModelesPanneau
    End Sub
    ''' <summary>
    ''' The other members are strings, booleans, enums and integers, so only Configuration needs its
    ''' own clone.
    ''' </summary>
    Public Function Clone() As Panneau
        Dim clonePanneau As Panneau = DirectCast(Me.MemberwiseClone(), Panneau)

        clonePanneau.Configuration = Me.Configuration.Clone()
        Return clonePanneau
    End Function
    Public Enum EnumLuminositePanneau
        Faible = 0
        Moyenne
        Haute
    End Enum
    Public Enum EnumProtocolePanneau
        SyvivexN = 0
        SyvivexAN
        TagHeuerHL970_HL975
        TagHeuerHL980_HL985
        EridanDumbMode
        TagHeuerHL960
        TagHeuerHL990
        SreiN
        SyvivexGraphic
    End Enum
    ''' <summary>
    ''' Holds one display name per EnumProtocolePanneau member, in the same order, so the enum's
    ''' integer value indexes it. A new protocol needs both lists extended together. The field is
    ''' Shared, so it is not part of a saved panel.
    ''' </summary>
    <XmlIgnore()> Public Shared ListeProtocole() As String = New String() {"Syvivex Numeric", _
                                                            "Syvivex AlphaNumeric", _
                                                            "TAG Heuer HL 970 / HL 975", _
                                                            "TAG Heuer HL 980 / HL 985", _
                                                            "Eridan Dumb Mode", _
                                                            "TAG Heuer HL 960", _
                                                            "TAG Heuer HL 990", _
                                                            "Srei Numeric", _
                                                            "Syvivex Graphic"}
End Class

''' <summary>
''' Five content configurations per panel, one for each IndexModelePanneau slot.
''' </summary>
Public Class ModelesPanneau
    Public ModelePanneau() As PanneauConfiguration

    Public Sub New()
        ReDim ModelePanneau(4)
        For i As Integer = 0 To ModelePanneau.Length - 1
            ModelePanneau(i) = New PanneauConfiguration
        Next
    End Sub
    ''' <summary>
    ''' Maps a course mode to a configuration slot, and -1 gives the last slot. Any other value
    ''' reaches End Function without a Return, so the function yields 0, the same slot as
    ''' GrilleDepart.
    ''' </summary>
    Public Shared Function ObtenirIndexModele(ByVal TypeClassementCourse As Integer) As Integer
        Select Case TypeClassementCourse
            Case Course.ModeCourse.GrilleDepart : Return 0 'Grille de départ => Classement MT
            Case Course.ModeCourse.StartList : Return 1 'Star list => Classement MT3
            Case Course.ModeCourse.IndexSlalom : Return 2 'Slalom =>  Classement NT
            Case Course.ModeCourse.Distance : Return 3 'Distance =>  Classement Distance
            Case -1
                Return 4 'Hors chronométrage
        End Select
    End Function
    ''' <summary>
    ''' Builds a new array of cloned configurations, so the copy shares no line list with the
    ''' source.
    ''' </summary>
    Public Function Clone() As ModelesPanneau
        Dim cloneModele As ModelesPanneau = DirectCast(Me.MemberwiseClone(), ModelesPanneau)
        cloneModele.ModelePanneau = New PanneauConfiguration(Me.ModelePanneau.Length - 1) {}
        For i As Integer = 0 To Me.ModelePanneau.Length - 1
            cloneModele.ModelePanneau(i) = Me.ModelePanneau(i).Clone()
        Next
        Return cloneModele
    End Function
    ''' <summary>
    ''' Slot numbers that match the five-element array built in the constructor and the values
    ''' returned by ObtenirIndexModele.
    ''' </summary>
    Public Enum IndexModelePanneau
        MT = 0
        MT3
        NT
        Distance
        HorsChronometrage
    End Enum

End Class

''' <summary>
''' Content of one panel slot: the lines to draw, a page range with its timing values, and passage
''' options. It can also be saved and loaded alone as a file.
''' </summary>
Public Class PanneauConfiguration

    Public Lignes As New List(Of PanneauConfigurationLigne)
    Public PageDebut As Integer = 1
    Public PageFin As Integer = 1
    Public TempoPage1 As Integer = 20
    Public TempoPageAutre As Integer = 15
    Public MasquerConcurrentSansPassage As Boolean = True
    Public AfficherPassageTour As Boolean = False
    Public PassageTour As Integer = 1

    ''' <summary>
    ''' Rebuilds Lignes as a new list of cloned lines, so edits to the copy never reach the source.
    ''' </summary>
    Public Function Clone() As PanneauConfiguration
        Dim PanneauConfig As PanneauConfiguration = DirectCast(Me.MemberwiseClone(), PanneauConfiguration)
        PanneauConfig.Lignes = New List(Of PanneauConfigurationLigne)
        For i As Integer = 0 To Me.Lignes.Count - 1
            PanneauConfig.Lignes.Add(Me.Lignes(i).Clone)
        Next
        Return PanneauConfig
    End Function
    Public Sub EcrireFichier(ByVal Fichier As String)
        XmlSerialiser.Ecrire(Fichier, Me)
    End Sub
    ''' <summary>
    ''' DirectCast throws if the file holds an object of another type.
    ''' </summary>
    Public Shared Function LireFichier(ByVal Fichier As String) As PanneauConfiguration
        Return DirectCast(XmlSerialiser.Lire(Fichier, GetType(PanneauConfiguration)), PanneauConfiguration)
    End Function

End Class

''' <summary>
''' One field drawn on a panel line between CaractereDebut and CaractereFin, with its content type,
''' alignment, colour and fixed text.
''' </summary>
Public Class PanneauConfigurationLigne
    Public NumeroLigne As Integer = 1
    Public CaractereDebut As Integer = 1
    Public CaractereFin As Integer = 8
    Public Champs As TypeChampsPanneau = TypeChampsPanneau.TempsCourse
    Public Alignement As AlignementLigne = AlignementLigne.Gauche
    Public Couleur As CouleurLigne = CouleurLigne.Rouge
    Public Valeur As String = ""
    Public CaractereDebutTexte As Integer = 1
    Public Index As Integer = 0
    ''' <summary>
    ''' Scroll position and limit used while the panel is displayed. An XmlSerializer does not save
    ''' them, and Clone copies their current values.
    ''' </summary>
    <XmlIgnore()> Public Defilement As Integer = 0
    <XmlIgnore()> Public DefilementMax As Integer = 0

    ''' <summary>
    ''' MemberwiseClone is a full copy here because every field is a number, an enum or a string.
    ''' </summary>
    Public Function Clone() As PanneauConfigurationLigne
        Dim ligneConfiguration As PanneauConfigurationLigne = DirectCast(Me.MemberwiseClone(), PanneauConfigurationLigne)
        Return ligneConfiguration
    End Function
    Public Enum TypeChampsPanneau
        TempsCourse
        TourCourse
        TempsOuToursRestant
        HeureJour
        DateJour
        TexteFixe
        DrapeauJaune
        DrapeauRouge
        DrapeauDamier
        Classement
        PassageArrivee
        Classement1erCategorie
        PassageDepart
        Publicite
    End Enum
    Public Enum AlignementLigne
        Gauche
        Droite
        Defilement
    End Enum
    ''' <summary>
    ''' The members carry explicit, non-consecutive numbers, and casting this enum to an integer
    ''' gives exactly these values. Renumbering a member changes every such integer.
    ''' </summary>
    Public Enum CouleurLigne
        Rouge = 1
        Vert = 4
        Bleu = 16
        Jaune = 5
        Blanc = 21
        Magenta = 17
        Turquoise = 20
        Noir = 128
    End Enum
End Class
