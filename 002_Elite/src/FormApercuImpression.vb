Imports MyFunctions

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormApercuImpression
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed objects are released only on an explicit Dispose. When called from the finalizer
        ' (disposing False), other objects may already be finalized and must not be touched.
        ' components stays Nothing when the designer adds nothing that needs the container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form must be disposed on both paths so its window handle and controls are
        ' freed.
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These public fields keep the language defaults until a caller sets them: False, 0 copies and
    ''' a zoom of 0. Set before Show, ImpressionRapide prints ImpressionNbCopies copies on the
    ''' default printer and closes the window. ZoomImpression is the print scale (1 = 100 %); the
    ''' window takes 0 as 100 %.
    ''' </summary>
    Public ImpressionRapide As Boolean
    Public ImpressionNbCopies As Integer
    Public ZoomImpression As Single
    Private ResManager As Resources.ResourceManager
    Private MesIntitulesChamps As IntituleChamps
    Private MaCulture As Globalization.CultureInfo
    Private MaCultureDefaut As Globalization.CultureInfo
    Private FichierConcurrent As String
    ''' <summary>
    ''' Each list element is a whole array of rows, not a single row.
    ''' </summary>
    Private ListRowConcurrentTri As List(Of DataSetElite.ConcurentsRow())
    Private ListRowConcurrentTriPage As List(Of DataSetElite.ConcurentsRow())
    Private TypeImpression As Constantes.TypeModeleImpression
    Private MonModeleImpression As ModeleImpression
    Private ListDebutTourTriPage As List(Of Integer())
    Private ListPiloteActif As List(Of Integer)

    ''' <summary>
    ''' A Dictionary allows each Guid only once. Calling Add with a Guid that is already present
    ''' throws, while assigning by index replaces the stored array.
    ''' </summary>
    Private ConcurrentsTempsTotalPiste As Dictionary(Of Guid, Integer())
    Private ConcurrentsTempsTotalStand As Dictionary(Of Guid, Integer())

    Private MaGrilleDepart As GrilleDepart
    Private MonDossier As Dossier
    Private MaCourse As Course
    Private MaFusion As Fusion
    Private MaFusionChampionnat As FusionChampionnat
    Private MaCopieConcurrent As CopieConcurrent
    Private ImprimerChampsInfo2emeLigne As Boolean
    Private ImprimerChampsNom2emeLigne As Boolean
    Private ImprimerChampsInfoTitre2emeLigne As Boolean

    Private DataTablePassageConcurrent As DataTable

    Private DataTableMeilleursClassement As DataTable
    Private InfoNbColonnes As Integer
    Private InfoMeilleurTour As String
    Private InfoMeilleurTourCategorie As String

    Private PageParConcurrent As Boolean
    Private ImprimerStand As Boolean
    Private ImprimerMeilleursSecteurs As Boolean
    Private ImprimerPassageEquipage As Boolean
    Private ImprimerPassageDrapeau As Boolean
    Private ImprimerPassagesConcurrentMemePage As Boolean
    Private ImprimerPassagesApresDamier As Boolean
    ''' <summary>
    ''' This stays Nothing until assigned, which is different from an empty array.
    ''' </summary>
    Private RowConcurrentFiltreId As Guid()

    Private TypeResultatGrilleDepart As Integer
    Private ConcurrentGrilleDepartResultat As Concurrents

    Private Tri1, Tri2, Tri3 As String
    Private SautPageTri As Boolean

    Private NomCoursesCopieConcurrent As String()
    Private ListNomCoursesCopieConcurrentTri As List(Of String)

    Private PosXMin As Single
    Private PosYMin As Single
    Private PosXMax As Single
    Private PosYMax As Single
    Private PosYNumeroPage As Single
    Private PosYTri As Single
    Private LargeurPage As Single
    Private HauteurSignature As Single
    Private Exigence1Afficher As Boolean
    Private Exigence2Afficher As Boolean
    Private HauteurLigne As Single
    Private HauteurLigne2eme As Single
    ''' <summary>
    ''' Fonts held in fields are not released by the Dispose above either.
    ''' </summary>
    Private StatutFont As Font
    Private Const DECALAGE_HORIZONTAL As Single = 10
    Private Const DECALAGE_VERTICAL As Single = 0.5F
    Private LargeurRectangleTexte As Single
    Private DecalageLigne As Single
    Private FontNumero As Font
    Private FontTexte As Font
    Private OffsetGrilleDepart As Single
    Private PositionDepart As Integer
    ''' <summary>
    ''' Page counters start at 0 until they are computed.
    ''' </summary>
    Private NbPagesTotal As Integer
    Private NumeroPage As Integer
    Private DebutNumeroPage As Integer
    Private FinNumeroPage As Integer
    Private DpiX As Single
    Private DpiY As Single

    Private ColonneClique As Integer

    Private AfficherModeleClassement As Boolean

    ''' <summary>
    ''' These are the Win32 values for a vertical scroll message and its page-up and page-down
    ''' codes. They are sent to a control's window to scroll it by a page, so they must stay equal
    ''' to the Windows values.
    ''' </summary>
    Private Const WM_VSCROLL As Long = &H115
    Private Const SB_PAGEUP As Long = 2
    Private Const SB_PAGEDOWN As Long = 3

    Private NomFichierExport As String
    ''' <summary>
    ''' This writer is not in the components container, so the Dispose above never closes it.
    ''' Whatever code opens it must also flush and close it, or the export file may stay locked or
    ''' incomplete.
    ''' </summary>
    Private swFichierExport As IO.StreamWriter
    Private LigneEntete As String
    Private LigneEntete2 As String
    Private LigneCorps As List(Of String)
    Private LignePied As String

    Private ValeurBoucles As Integer
    Private HeureHistoriqueDebut As Integer
    Private HeureHistoriqueFin As Integer
    Friend MesCanauxChronometrage As CanauxChronometrage

    '===================================================================================
    ' Etat ajouté pour la mise en place de l'impression, l'entête et le pied de page
    '===================================================================================

    ''' <summary>
    ''' Layout families. Each TypeModeleImpression belongs to one of them, which picks the page
    ''' calculation and the drawing routine used by PrintPage.
    ''' </summary>
    Private Enum FamilleImpression
        Classement
        GrilleDepart
        Passages
        MeilleursSecteurs
        Historique
        TeteCourse
        LapChart
    End Enum

    Private Famille As FamilleImpression
    Private MonEvenement As Evenement
    Private MonParametre As Object
    ''' <summary>
    ''' Private copy of the rows given by the caller, so that the readers that write into the rows
    ''' (Statut, MeilleurTour...) never touch the live competitor tables.
    ''' </summary>
    Private ConcurrentsImpression As Concurrents
    ''' <summary>
    ''' 0 when the layout has no column grid (start grid, lap chart).
    ''' </summary>
    Private TypeColonnes As DataGridViewConcurrent.TypeModeleColonnes
    ''' <summary>
    ''' Folder of the column templates of this print type, "" when it has none.
    ''' </summary>
    Private RepertoireModeleColonnes As String = ""
    Private ImpressionTabulaire As Boolean
    ''' <summary>
    ''' Last page sent to the printer. DebutNumeroPage and FinImpressionPage bound a page range,
    ''' while FinNumeroPage stays the last page of the document for the drawing routines.
    ''' </summary>
    Private FinImpressionPage As Integer = Integer.MaxValue
    ''' <summary>
    ''' True while PrintDocument.Print runs: the export file is then left as the preview wrote it.
    ''' </summary>
    Private ImpressionVersImprimante As Boolean
    Private ImageEnteteImpression As System.Drawing.Image
    Private ImagePiedPageImpression As System.Drawing.Image
    ''' <summary>
    ''' Start grid time printed on the automatic title line, "" when none.
    ''' </summary>
    Private TitreGrilleDepart As String = ""
    Private GrilleCliquee As DataGridView
    ''' <summary>
    ''' The first row of each sort group: a group heading over any other row is a continuation.
    ''' </summary>
    Private PremiersConcurrentsGroupes As New HashSet(Of DataSetElite.ConcurentsRow)
    ''' <summary>
    ''' Lines of the body taken by a sort heading of the leaders print, whose font is the
    ''' automatic title's.
    ''' </summary>
    Private LignesTitreTri As Integer = 1
    Private ChargementEnCours As Boolean
    ''' <summary>
    ''' The largest height, in hundredths of an inch, given to a header or footer image.
    ''' </summary>
    Private Const HAUTEUR_IMAGE_MAX As Single = 150
    ''' <summary>
    ''' True under Mono, whose printer needs the page in points (PrintDocument_PrintPage).
    ''' </summary>
    Private Shared ReadOnly IMPRESSION_MONO As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
    Private Const ECART_ENTETE As Single = 10

#Region "Mise en place"

    ''' <summary>
    ''' Prepares the preview for one print job; call it before Show or ShowDialog. The rows are
    ''' grouped here on Tri1 to Tri3, so they must come sorted with equal keys next to each
    ''' other (for instance dtConcurrents.Select(filtre, "Categorie, Position")).
    ''' </summary>
    ''' <param name="TypeImpression">Layout of the print.</param>
    ''' <param name="MonEvenement">Event of the titles, or Nothing.</param>
    ''' <param name="MonDossier">Folder: its print model and its channels, or Nothing.</param>
    ''' <param name="MonParametre">Course, Fusion, FusionChampionnat, CopieConcurrent or Nothing.</param>
    ''' <param name="RowConcurrents">Rows to print, in print order.</param>
    ''' <param name="SautPageTri">A new page for each group when Tri1 is set.</param>
    Friend Sub InitialiserImpression(ByVal TypeImpression As Constantes.TypeModeleImpression, ByVal MonEvenement As Evenement, ByVal MonDossier As Dossier, ByVal MonParametre As Object, ByVal RowConcurrents() As DataSetElite.ConcurentsRow, Optional ByVal Tri1 As String = "", Optional ByVal Tri2 As String = "", Optional ByVal Tri3 As String = "", Optional ByVal SautPageTri As Boolean = False)
        InitialiserImpression(TypeImpression, MonEvenement, MonDossier, MonParametre, GrouperConcurrents(RowConcurrents, Tri1, Tri2, Tri3), Nothing, Tri1, Tri2, Tri3, SautPageTri)
    End Sub

    ''' <summary>
    ''' Same as the other overload with groups made by the caller. NomsGroupes gives a title per
    ''' group (the races of a copy of competitors): each group then starts a new page under its
    ''' title.
    ''' </summary>
    Friend Sub InitialiserImpression(ByVal TypeImpression As Constantes.TypeModeleImpression, ByVal MonEvenement As Evenement, ByVal MonDossier As Dossier, ByVal MonParametre As Object, ByVal GroupesConcurrents As List(Of DataSetElite.ConcurentsRow()), Optional ByVal NomsGroupes() As String = Nothing, Optional ByVal Tri1 As String = "", Optional ByVal Tri2 As String = "", Optional ByVal Tri3 As String = "", Optional ByVal SautPageTri As Boolean = False)
        Dim NombreConcurrents As Integer = 0

        Me.TypeImpression = TypeImpression
        Me.MonEvenement = MonEvenement
        Me.MonDossier = MonDossier
        Me.MonParametre = MonParametre
        Me.Tri1 = If(Tri1, "")
        Me.Tri2 = If(Tri2, "")
        Me.Tri3 = If(Tri3, "")
        ' Tri2 and Tri3 only refine Tri1, as in the group headings.
        If Me.Tri1 = "" Then
            Me.Tri2 = ""
            Me.Tri3 = ""
        End If
        Me.SautPageTri = SautPageTri
        Me.NomCoursesCopieConcurrent = NomsGroupes

        Me.MaCourse = Nothing
        Me.MaFusion = Nothing
        Me.MaFusionChampionnat = Nothing
        Me.MaCopieConcurrent = Nothing
        If TypeOf MonParametre Is Course Then
            Me.MaCourse = DirectCast(MonParametre, Course)
        ElseIf TypeOf MonParametre Is Fusion Then
            Me.MaFusion = DirectCast(MonParametre, Fusion)
        ElseIf TypeOf MonParametre Is FusionChampionnat Then
            Me.MaFusionChampionnat = DirectCast(MonParametre, FusionChampionnat)
        ElseIf TypeOf MonParametre Is CopieConcurrent Then
            Me.MaCopieConcurrent = DirectCast(MonParametre, CopieConcurrent)
        End If

        Me.ListRowConcurrentTri = CopierConcurrents(GroupesConcurrents)
        For Each Groupe As DataSetElite.ConcurentsRow() In Me.ListRowConcurrentTri
            NombreConcurrents += Groupe.Length
        Next

        ' A race uses the channels of its folder unless it has its own.
        If Me.MaCourse IsNot Nothing Then
            If Me.MaCourse.UtiliserCanauxChronometrageDossier AndAlso MonDossier IsNot Nothing Then
                Me.MesCanauxChronometrage = MonDossier.MesCanauxChronometrage
            Else
                Me.MesCanauxChronometrage = Me.MaCourse.MesCanauxChronometrage
            End If
        ElseIf MonDossier IsNot Nothing Then
            Me.MesCanauxChronometrage = MonDossier.MesCanauxChronometrage
        End If
        If Me.MesCanauxChronometrage Is Nothing Then Me.MesCanauxChronometrage = New CanauxChronometrage

        With FormDemarrage.MySettings
            Me.ImprimerPassageDrapeau = .ImprimerPassageDrapeau
            Me.PageParConcurrent = .ImprimerPageParConcurrent
            Me.ImprimerPassagesConcurrentMemePage = .ImprimerPassagesConcurrentMemePage
            Me.ImprimerPassagesApresDamier = .ImprimerPassagesApresDamier
            Me.ImpressionTabulaire = .ModeTableau
        End With
        ' A copy of the grid of the options, with at least one competitor per row.
        Me.MaGrilleDepart = New GrilleDepart
        If FormDemarrage.MySettings.ModeleGrilleDepartDefaut IsNot Nothing Then
            With FormDemarrage.MySettings.ModeleGrilleDepartDefaut
                Me.MaGrilleDepart.ChampsInfo1 = If(.ChampsInfo1, "")
                Me.MaGrilleDepart.ChampsInfo2 = If(.ChampsInfo2, "")
                Me.MaGrilleDepart.PolePositionGauche = .PolePositionGauche
                Me.MaGrilleDepart.PolePositionHaut = .PolePositionHaut
                Me.MaGrilleDepart.NbConcurrentLigneImpaire = Math.Max(1, .NbConcurrentLigneImpaire)
                Me.MaGrilleDepart.NbConcurrentLignePaire = Math.Max(1, .NbConcurrentLignePaire)
                Me.MaGrilleDepart.GrilleDepartDecale = .GrilleDepartDecale
                Me.MaGrilleDepart.AjouterInterligneEntreConcurrent = .AjouterInterligneEntreConcurrent
                Me.MaGrilleDepart.EspacementVertical = .EspacementVertical
            End With
        End If
        ' Bits 4 to 7 of a passage's Info hold the driver only with the multi-driver system.
        Me.ImprimerPassageEquipage = Me.MaCourse IsNot Nothing AndAlso Me.MaCourse.MultiPiloteSyvivex
        Me.ImprimerStand = (TypeImpression = Constantes.TypeModeleImpression.PASSAGE_STANDS)

        DefinirFamille()

        Me.MonModeleImpression = ModeleImpression.ObtenirModeleImpression(MonEvenement, MonDossier, MonParametre, ObtenirCategorieImpression(), NombreConcurrents)
        InitialiserLangue()

        ' A requirement already printed in a status heading is not repeated under the ranking.
        Me.Exigence1Afficher = False
        Me.Exigence2Afficher = False
        If Me.MaCourse IsNot Nothing Then
            For Each Groupe As DataSetElite.ConcurentsRow() In Me.ListRowConcurrentTri
                For Each MonConcurrent As DataSetElite.ConcurentsRow In Groupe
                    If Me.MaCourse.Exigence1 AndAlso MonConcurrent.Statut <> 0 AndAlso MonConcurrent.Statut = Me.MaCourse.Statut1 Then Me.Exigence1Afficher = True
                    If Me.MaCourse.Exigence2 <> 0 AndAlso MonConcurrent.Statut <> 0 AndAlso MonConcurrent.Statut = Me.MaCourse.Statut2 Then Me.Exigence2Afficher = True
                Next
            Next
        End If

        DefinirTitreGrilleDepart()
    End Sub

    ''' <summary>
    ''' The time of the start grid on the automatic title line, when the model asks for it.
    ''' </summary>
    Private Sub DefinirTitreGrilleDepart()
        If Famille = FamilleImpression.GrilleDepart AndAlso Me.MaCourse IsNot Nothing AndAlso Me.MonModeleImpression.AfficherHoraireGrilleDepart Then
            Me.TitreGrilleDepart = Me.MesIntitulesChamps("HoraireDepart") & " : " & Me.MaCourse.DateHeureGrille.ToString("g", Me.MaCulture)
        Else
            Me.TitreGrilleDepart = ""
        End If
    End Sub

    ''' <summary>
    ''' Passages of the given competitors only: the others still take part in the lap positions
    ''' and gaps, but are not printed. Used for the lap-by-lap print of the selected competitors.
    ''' </summary>
    Friend Sub DefinirFiltreConcurrents(ByVal IdConcurrents() As Guid)
        Me.RowConcurrentFiltreId = IdConcurrents
    End Sub

    ''' <summary>
    ''' Prints a second line under each ranked competitor: its Info fields (one per race), or its
    ''' Nom1 to Nom9 fields, with their titles when AvecTitres is set. The width and font of the
    ''' cells come from the option ChampInfo.
    ''' </summary>
    Friend Sub DefinirDeuxiemeLigne(ByVal ChampsInfo As Boolean, ByVal ChampsNom As Boolean, ByVal AvecTitres As Boolean)
        Me.ImprimerChampsInfo2emeLigne = ChampsInfo
        Me.ImprimerChampsNom2emeLigne = ChampsNom AndAlso Not ChampsInfo
        Me.ImprimerChampsInfoTitre2emeLigne = AvecTitres
    End Sub

    ''' <summary>
    ''' The ranking layout of a print parameter: a race by its ranking type, a merge by its merge
    ''' type, a championship, a copy of competitors; without parameter the competitors of a folder,
    ''' or of the event's database when EstBaseDonnee is set.
    ''' </summary>
    Friend Shared Function ObtenirTypeClassement(ByVal MonParametre As Object, Optional ByVal EstBaseDonnee As Boolean = False) As Constantes.TypeModeleImpression
        If TypeOf MonParametre Is Course Then
            Select Case DirectCast(MonParametre, Course).TypeClassement
                Case Constantes.TypeClassement.NT
                    Return Constantes.TypeModeleImpression.NT
                Case Constantes.TypeClassement.Moyenne3MT
                    Return Constantes.TypeModeleImpression.MT3
                Case Constantes.TypeClassement.Distance
                    Return Constantes.TypeModeleImpression.DISTANCE
                Case Else
                    Return Constantes.TypeModeleImpression.MT
            End Select
        ElseIf TypeOf MonParametre Is Fusion Then
            Select Case DirectCast(MonParametre, Fusion).TypeFusion
                Case Fusion.TypeFusions.NT
                    Return Constantes.TypeModeleImpression.FUSION_NT
                Case Fusion.TypeFusions.Points
                    Return Constantes.TypeModeleImpression.FUSION_PTS_MAX
                Case Fusion.TypeFusions.PointsInverse
                    Return Constantes.TypeModeleImpression.FUSION_PTS_MIN
                Case Fusion.TypeFusions.StartList, Fusion.TypeFusions.FusionMeilleurTour3
                    Return Constantes.TypeModeleImpression.FUSION_MT3
                Case Fusion.TypeFusions.Distance
                    Return Constantes.TypeModeleImpression.FUSION_DISTANCE
                Case Else
                    Return Constantes.TypeModeleImpression.FUSION_MT
            End Select
        ElseIf TypeOf MonParametre Is FusionChampionnat Then
            Return Constantes.TypeModeleImpression.CHAMPIONNAT
        ElseIf TypeOf MonParametre Is CopieConcurrent Then
            Return Constantes.TypeModeleImpression.COPIE_CONCURRENT
        ElseIf EstBaseDonnee Then
            Return Constantes.TypeModeleImpression.DATABASE
        Else
            Return Constantes.TypeModeleImpression.DOSSIER
        End If
    End Function

    ''' <summary>
    ''' Splits rows sorted on the sort fields into groups of equal keys. Without Tri1 all rows
    ''' make a single group. There is always at least one group, possibly empty.
    ''' </summary>
    Public Shared Function GrouperConcurrents(ByVal RowConcurrents() As DataSetElite.ConcurentsRow, ByVal Tri1 As String, ByVal Tri2 As String, ByVal Tri3 As String) As List(Of DataSetElite.ConcurentsRow())
        Dim Groupes As New List(Of DataSetElite.ConcurentsRow())
        Dim Groupe As New List(Of DataSetElite.ConcurentsRow)
        Dim CleActuelle As String = Nothing
        Dim Cle As String

        If RowConcurrents Is Nothing Then RowConcurrents = New DataSetElite.ConcurentsRow() {}
        If Tri1 Is Nothing OrElse Tri1 = "" Then
            Groupes.Add(RowConcurrents)
            Return Groupes
        End If

        For Each MonConcurrent As DataSetElite.ConcurentsRow In RowConcurrents
            Cle = MonConcurrent(Tri1).ToString
            If Tri2 IsNot Nothing AndAlso Tri2 <> "" Then Cle &= vbTab & MonConcurrent(Tri2).ToString
            If Tri3 IsNot Nothing AndAlso Tri3 <> "" Then Cle &= vbTab & MonConcurrent(Tri3).ToString
            If CleActuelle IsNot Nothing AndAlso Cle <> CleActuelle Then
                Groupes.Add(Groupe.ToArray)
                Groupe.Clear()
            End If
            Groupe.Add(MonConcurrent)
            CleActuelle = Cle
        Next
        If Groupe.Count <> 0 OrElse Groupes.Count = 0 Then Groupes.Add(Groupe.ToArray)
        Return Groupes
    End Function

    ''' <summary>
    ''' Copies the rows into a private table, keeping the groups. Deleted rows and Nothing are
    ''' skipped, and a row met twice is printed once.
    ''' </summary>
    Private Function CopierConcurrents(ByVal Groupes As List(Of DataSetElite.ConcurentsRow())) As List(Of DataSetElite.ConcurentsRow())
        Dim Copie As New List(Of DataSetElite.ConcurentsRow())
        Dim GroupeCopie As List(Of DataSetElite.ConcurentsRow)

        Me.ConcurrentsImpression = New Concurrents("")
        If Groupes Is Nothing OrElse Groupes.Count = 0 Then
            Copie.Add(New DataSetElite.ConcurentsRow() {})
            Return Copie
        End If

        For Each Groupe As DataSetElite.ConcurentsRow() In Groupes
            GroupeCopie = New List(Of DataSetElite.ConcurentsRow)
            If Groupe IsNot Nothing Then
                For Each MonConcurrent As DataSetElite.ConcurentsRow In Groupe
                    If MonConcurrent Is Nothing OrElse MonConcurrent.RowState = DataRowState.Deleted OrElse MonConcurrent.RowState = DataRowState.Detached Then Continue For
                    If Me.ConcurrentsImpression.dtConcurrents.FindById(MonConcurrent.Id) IsNot Nothing Then Continue For
                    ' ImportRow adds the copy at the end of the table.
                    Me.ConcurrentsImpression.dtConcurrents.ImportRow(MonConcurrent)
                    GroupeCopie.Add(CType(Me.ConcurrentsImpression.dtConcurrents.Rows(Me.ConcurrentsImpression.dtConcurrents.Rows.Count - 1), DataSetElite.ConcurentsRow))
                Next
            End If
            Copie.Add(GroupeCopie.ToArray)
        Next
        Return Copie
    End Function

    ''' <summary>
    ''' Picks the layout family, the column view and the folder of the column templates.
    ''' </summary>
    Private Sub DefinirFamille()
        Dim Repertoire As String = Nothing

        Famille = FamilleImpression.Classement
        TypeColonnes = 0
        Select Case TypeImpression
            Case Constantes.TypeModeleImpression.MT
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.ChronometrageMT
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_MT
            Case Constantes.TypeModeleImpression.NT
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.ChronometrageNT
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_NT
            Case Constantes.TypeModeleImpression.MT3
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.ChronometrageMT3
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_MT3
            Case Constantes.TypeModeleImpression.DISTANCE
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.ChronometrageDistance
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_DISTANCE
            Case Constantes.TypeModeleImpression.CH
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.ChronometrageNT
            Case Constantes.TypeModeleImpression.DATABASE
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.BaseDonnee
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_DB
            Case Constantes.TypeModeleImpression.DOSSIER
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.Dossier
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_DOSSIER
            Case Constantes.TypeModeleImpression.FUSION_MT
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.Fusion
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_FUSION_MT
            Case Constantes.TypeModeleImpression.FUSION_NT
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.Fusion
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_FUSION_NT
            Case Constantes.TypeModeleImpression.FUSION_MT3
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.Fusion
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_FUSION_MT3
            Case Constantes.TypeModeleImpression.FUSION_DISTANCE
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.Fusion
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_FUSION_DISTANCE
            Case Constantes.TypeModeleImpression.FUSION_PTS_MAX, Constantes.TypeModeleImpression.FUSION_PTS_MIN
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.Fusion
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_FUSION_PT
            Case Constantes.TypeModeleImpression.CHAMPIONNAT
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.Championnat
            Case Constantes.TypeModeleImpression.COPIE_CONCURRENT
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.CopieConcurrent
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_COPIE_CONCURRENT
            Case Constantes.TypeModeleImpression.CLASSEMENT_SECTEUR
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.ClassementSecteurs
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_CLASSEMENT_SECTEUR
            Case Constantes.TypeModeleImpression.CLASSEMENT_PILOTE
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.ClassementPilotes
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_CLASSEMENT_PILOTE
            Case Constantes.TypeModeleImpression.GRILLE_LIGNE, Constantes.TypeModeleImpression.GRILLE_CIRCUIT
                Famille = FamilleImpression.GrilleDepart
            Case Constantes.TypeModeleImpression.PASSAGE
                Famille = FamilleImpression.Passages
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.TourParTour
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_PASSAGES
            Case Constantes.TypeModeleImpression.PASSAGE_STANDS
                Famille = FamilleImpression.Passages
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.Stands
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_PASSAGES_STANDS
            Case Constantes.TypeModeleImpression.PASSAGE_MEILLEURS_SECTEURS
                Famille = FamilleImpression.MeilleursSecteurs
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.MeilleursSecteurs
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_PASSAGES_MEILLEURS_SECTEURS
            Case Constantes.TypeModeleImpression.HISTORIQUE
                Famille = FamilleImpression.Historique
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.Historique
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_HISTORIQUE
            Case Constantes.TypeModeleImpression.TETE_COURSE
                Famille = FamilleImpression.TeteCourse
                TypeColonnes = DataGridViewConcurrent.TypeModeleColonnes.TeteCourse
                Repertoire = Constantes.REPERTOIRE_MODELE_IMPRESSION_TETE_COURSE
            Case Constantes.TypeModeleImpression.LAPCHART
                Famille = FamilleImpression.LapChart
        End Select
        ' The template folders stay Nothing until the event's discipline is known.
        RepertoireModeleColonnes = If(Repertoire, "")
    End Sub

    ''' <summary>
    ''' The title category that ModeleImpression.MiseEnFormeTitres expects for this print.
    ''' </summary>
    Private Function ObtenirCategorieImpression() As Integer
        Select Case TypeImpression
            Case Constantes.TypeModeleImpression.MT
                Return CategorieImpression.TypeImpression.resultat
            Case Constantes.TypeModeleImpression.MT3
                Return CategorieImpression.TypeImpression.resultatStartList
            Case Constantes.TypeModeleImpression.NT
                Return CategorieImpression.TypeImpression.resultatSansTemps
            Case Constantes.TypeModeleImpression.DISTANCE
                Return CategorieImpression.TypeImpression.resultatDistance
            Case Constantes.TypeModeleImpression.CLASSEMENT_SECTEUR, Constantes.TypeModeleImpression.CLASSEMENT_PILOTE
                Return CategorieImpression.TypeImpression.TypeClassementMeilleursSecteurs
            Case Constantes.TypeModeleImpression.GRILLE_LIGNE, Constantes.TypeModeleImpression.GRILLE_CIRCUIT
                If Tri1 = "Categorie" Then
                    Return CategorieImpression.TypeImpression.GrilleDepartOrdreCategorie
                Else
                    Return CategorieImpression.TypeImpression.GrilleDepart
                End If
            Case Constantes.TypeModeleImpression.PASSAGE
                Return CategorieImpression.TypeImpression.TypeTourParTour
            Case Constantes.TypeModeleImpression.PASSAGE_STANDS
                Return CategorieImpression.TypeImpression.TypeEntreeSortie
            Case Constantes.TypeModeleImpression.PASSAGE_MEILLEURS_SECTEURS
                Return CategorieImpression.TypeImpression.GrilleMeilleursSecteursTours
            Case Constantes.TypeModeleImpression.LAPCHART
                Return CategorieImpression.TypeImpression.typeLapChart
            Case Constantes.TypeModeleImpression.HISTORIQUE
                Return CategorieImpression.TypeImpression.TypeHistoriquePassage
            Case Constantes.TypeModeleImpression.TETE_COURSE
                Return CategorieImpression.TypeImpression.TypeGrilleTeteCourseTours
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Culture, strings and field titles of the print language of the model.
    ''' </summary>
    Private Sub InitialiserLangue()
        If MonModeleImpression.LangueImpression Is Nothing OrElse MonModeleImpression.LangueImpression = "" Then
            MonModeleImpression.LangueImpression = FormDemarrage.MySettings.Langue
        End If
        ResManager = New Resources.ResourceManager("Elite.lang", GetType(FormApercuImpression).Assembly)
        MaCultureDefaut = New Globalization.CultureInfo("en")
        Try
            MaCulture = New Globalization.CultureInfo(MonModeleImpression.LangueImpression)
        Catch ex As ArgumentException
            MaCulture = Globalization.CultureInfo.CurrentUICulture
        End Try

        If FormMain.MesIntitulesChamps IsNot Nothing AndAlso FormMain.MesIntitulesChamps.GetLangue = MonModeleImpression.LangueImpression Then
            MesIntitulesChamps = FormMain.MesIntitulesChamps
        Else
            Try
                MesIntitulesChamps = New IntituleChamps(MonModeleImpression.LangueImpression)
            Catch ex As Exception
                Syvivex.MyTrace.TraceApp.Ecrire(ex)
                MesIntitulesChamps = FormMain.MesIntitulesChamps
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads the data each layout needs: passages of the race, best sectors, best drivers,
    ''' leaders, and the best lap lines under a ranking.
    ''' </summary>
    Private Sub LireDonneesImpression()
        Dim LignesFiltrees As List(Of DataSetElite.ConcurentsRow)

        ConcurrentsTempsTotalPiste = New Dictionary(Of Guid, Integer())
        ConcurrentsTempsTotalStand = New Dictionary(Of Guid, Integer())
        InfoMeilleurTour = ""
        InfoMeilleurTourCategorie = ""
        InfoNbColonnes = 1

        Select Case Famille
            Case FamilleImpression.Classement
                If TypeImpression = Constantes.TypeModeleImpression.CLASSEMENT_SECTEUR AndAlso MaCourse IsNot Nothing Then
                    LireClassementMeilleurSecteur()
                ElseIf TypeImpression = Constantes.TypeModeleImpression.CLASSEMENT_PILOTE AndAlso MaCourse IsNot Nothing Then
                    LireClassementMeilleurPilote()
                ElseIf MaCourse IsNot Nothing Then
                    LireMeilleursTours()
                End If
                ' The sector and driver rankings read their cells from DataTableMeilleursClassement.
                If DataTableMeilleursClassement Is Nothing Then DataTableMeilleursClassement = New DataTable

            Case FamilleImpression.Passages, FamilleImpression.MeilleursSecteurs, FamilleImpression.LapChart
                If MaCourse Is Nothing Then
                    ListRowConcurrentTri = Nothing
                    Return
                End If
                InfoNbColonnes = Math.Max(1, FormDemarrage.MySettings.NbColonnesPassages)
                LirePassagesConcurrents()
                If Famille = FamilleImpression.MeilleursSecteurs Then
                    InfoNbColonnes = 1
                    LirePassagesMeilleursSecteurs()
                End If
                If Famille = FamilleImpression.Passages Then
                    ' Everybody took part in the lap positions; only the chosen ones are printed.
                    LignesFiltrees = New List(Of DataSetElite.ConcurentsRow)
                    For Each Groupe As DataSetElite.ConcurentsRow() In ListRowConcurrentTri
                        For Each MonConcurrent As DataSetElite.ConcurentsRow In Groupe
                            If RowConcurrentFiltreId Is Nothing OrElse Array.IndexOf(RowConcurrentFiltreId, MonConcurrent.Id) <> -1 Then
                                LignesFiltrees.Add(MonConcurrent)
                            End If
                        Next
                    Next
                    If FormDemarrage.MySettings.TrierConcurrentOrdrePosition Then
                        ' A stable sort on the position keeps the caller's order between equals.
                        LignesFiltrees = LignesFiltrees.OrderBy(Function(r As DataSetElite.ConcurentsRow) r.Position).ToList
                    End If
                    ListRowConcurrentTri = New List(Of DataSetElite.ConcurentsRow()) From {LignesFiltrees.ToArray}
                End If

            Case FamilleImpression.Historique
                If MaCourse Is Nothing Then
                    ListRowConcurrentTri = Nothing
                    Return
                End If
                InfoNbColonnes = Math.Max(1, FormDemarrage.MySettings.NbColonnesHistorique)
                LireHistorique()

            Case FamilleImpression.TeteCourse
                If MaCourse Is Nothing Then
                    ListRowConcurrentTri = Nothing
                    Return
                End If
                LireTeteCourse()
        End Select
    End Sub

    ''' <summary>
    ''' The lines under a race ranking: the best lap of the race, and the best lap of each
    ''' category, one per line.
    ''' </summary>
    Private Sub LireMeilleursTours()
        Dim Texte As String
        Dim Lignes As New System.Text.StringBuilder
        Dim ConcurrentsCategorie As Concurrents

        Texte = ConcurrentsImpression.RetourneMeilleurTourConcurrent(MesIntitulesChamps, MaCourse, MonDossier)
        If Texte <> Constantes.VALEUR_NULL Then
            InfoMeilleurTour = MesIntitulesChamps("MeilleurTour") & " : " & Texte
        End If

        For Each Categorie As String In ConcurrentsImpression.GetChampsDistinct("Categorie", "")
            ConcurrentsCategorie = New Concurrents("")
            For Each MonConcurrent As DataRow In ConcurrentsImpression.dtConcurrents.Select("Categorie='" & Categorie.Replace("'", "''") & "'")
                ConcurrentsCategorie.dtConcurrents.ImportRow(MonConcurrent)
            Next
            Texte = ConcurrentsCategorie.RetourneMeilleurTourConcurrent(MesIntitulesChamps, MaCourse, MonDossier)
            If Texte <> Constantes.VALEUR_NULL Then
                If Lignes.Length <> 0 Then Lignes.Append(vbCrLf)
                Lignes.Append(Categorie & " : " & Texte)
            End If
        Next
        InfoMeilleurTourCategorie = Lignes.ToString
    End Sub

    ''' <summary>
    ''' Loads the header and footer images named by the model; a missing or unreadable file
    ''' prints no image.
    ''' </summary>
    Private Sub ChargerImages()
        ImageEnteteImpression = ChargerImage(MonModeleImpression.ImageEnteteAfficher, MonModeleImpression.ImageEntete)
        ImagePiedPageImpression = ChargerImage(MonModeleImpression.ImagePiedPageAfficher, MonModeleImpression.ImagePiedPage)
    End Sub

    Private Shared Function ChargerImage(ByVal Afficher As Boolean, ByVal Fichier As String) As System.Drawing.Image
        If Not Afficher OrElse Fichier Is Nothing OrElse Fichier = "" OrElse Not File.Exists(Fichier) Then Return Nothing
        Try
            ' A copy, so the file is not kept locked while the preview is open.
            Using MonImage As System.Drawing.Image = System.Drawing.Image.FromFile(Fichier)
                Return New Bitmap(MonImage)
            End Using
        Catch ex As Exception
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Orientation and margins of the model. A model whose four margins are 0 keeps the margins
    ''' of the printer. Returns False when no printer is installed.
    ''' </summary>
    Private Function AppliquerMiseEnPage() As Boolean
        Try
            With PrintDocument.DefaultPageSettings
                .Landscape = MonModeleImpression.Paysage
                If MonModeleImpression.MargeGauche <> 0 OrElse MonModeleImpression.MargeDroite <> 0 OrElse MonModeleImpression.MargeHaut <> 0 OrElse MonModeleImpression.MargeBas <> 0 Then
                    .Margins = New Printing.Margins(MonModeleImpression.MargeGauche, MonModeleImpression.MargeDroite, MonModeleImpression.MargeHaut, MonModeleImpression.MargeBas)
                End If
            End With
            Return True
        Catch ex As Printing.InvalidPrinterException
            MessageBox.Show(ex.Message, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region

#Region "Chargement"

    Private Sub FormApercuImpression_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChargementEnCours = True

        ' A preview opened without InitialiserImpression prints an empty page with the titles.
        If MonModeleImpression Is Nothing Then
            InitialiserImpression(Constantes.TypeModeleImpression.DOSSIER, Nothing, Nothing, Nothing, New DataSetElite.ConcurentsRow() {})
        End If
        If ZoomImpression <= 0 Then ZoomImpression = 1

        AfficherTextes()

        ' The grid widths are screen pixels; the drawing turns them into hundredths of an inch.
        Using g As Graphics = Me.CreateGraphics()
            DpiX = g.DpiX
            DpiY = g.DpiY
        End Using

        With FormDemarrage.MySettings.ChampInfo
            If .Largeur > 0 Then colInfo.Width = .Largeur
            If .NomFont IsNot Nothing AndAlso .NomFont <> "" AndAlso .TailleFont > 0 Then
                colInfo.DefaultCellStyle.Font = New Font(.NomFont, .TailleFont, .StyleFont)
            Else
                colInfo.DefaultCellStyle.Font = dgvInfo.RowsDefaultCellStyle.Font
            End If
            colInfo.DefaultCellStyle.ForeColor = If(.CouleurFont Is Nothing OrElse .CouleurFont = "", Color.Black, Color.FromName(.CouleurFont))
        End With
        colInfo.HeaderText = MesIntitulesChamps("Info1")

        If TypeColonnes <> 0 Then
            dgvApercu.AfficherColonnes(TypeColonnes, ObtenirFichierModeleColonnes(My.Resources.lang.ModeleParDefaut), True, MonParametre)
        End If
        ListerModelesColonnes(If(File.Exists(ObtenirFichierModeleColonnes(My.Resources.lang.ModeleParDefaut)), My.Resources.lang.ModeleParDefaut, Nothing))
        tsbModifierColonne.Enabled = (TypeColonnes <> 0)

        tscbZoomImpression.Items.Clear()
        For Each Valeur As Integer In New Integer() {50, 60, 70, 75, 80, 90, 100, 110, 120, 125, 150, 175, 200}
            tscbZoomImpression.Items.Add(Valeur.ToString)
        Next
        tscbZoomImpression.Text = CInt(ZoomImpression * 100).ToString

        LireDonneesImpression()
        ChargerImages()
        NomFichierExport = Path.Combine(Path.GetTempPath(), "Elite_" & Guid.NewGuid.ToString("N") & ".txt")
        PrintDocument.DocumentName = Me.Text

        If Not AppliquerMiseEnPage() Then
            ChargementEnCours = False
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            Return
        End If

        CreerApercu()
        ChargementEnCours = False

        If ImpressionRapide Then
            ' Quick print: the document goes to the default printer and the window closes.
            Try
                PrintDocument.PrinterSettings.Copies = CShort(Math.Max(1, Math.Min(ImpressionNbCopies, Short.MaxValue)))
            Catch ex As Printing.InvalidPrinterException
            End Try
            ImprimerDocument()
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        Else
            MonPrintPreviewControl.Document = PrintDocument
        End If
    End Sub

    Private Sub FormApercuImpression_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FermerFichierExport()
        Try
            If NomFichierExport IsNot Nothing AndAlso File.Exists(NomFichierExport) Then File.Delete(NomFichierExport)
        Catch ex As IOException
        End Try
    End Sub

    Private Sub AfficherTextes()
        Me.Text = My.Resources.lang.Imprimer
        If MonModeleImpression IsNot Nothing Then
            For Each Titre As String In MonModeleImpression.Titre2
                If Titre IsNot Nothing AndAlso Titre <> "" Then
                    Me.Text &= " - " & Titre
                    Exit For
                End If
            Next
        End If
        tslListeModele.Text = My.Resources.lang.ListeModele & " :"
        tsbEnregistrerModeleColonnes.Text = My.Resources.lang.EnregistrerModele
        tsbSupprimerModeleColonnes.Text = My.Resources.lang.SupprimerModele
        tsbPremierePage.Text = My.Resources.lang.PageDebut
        tsbPagePrecedente.Text = My.Resources.lang.Page & " -"
        tsbPageSuivante.Text = My.Resources.lang.Page & " +"
        tsbDernierePage.Text = My.Resources.lang.PageFin
        tsbZoomMoins.Text = My.Resources.lang.FacteurZoom & " -"
        tsbZoomPlus.Text = My.Resources.lang.FacteurZoom & " +"
        tscbZoomImpression.ToolTipText = My.Resources.lang.FacteurZoom
        tsbModifierColonne.Text = My.Resources.lang.Colonnes
        tsbModifierEntetePiedPage.Text = My.Resources.lang.Textes
        tsbMiseEnPage.Text = My.Resources.lang.Marges
        tsbImprimer.Text = My.Resources.lang.Imprimer
        tsddbExporter.Text = My.Resources.lang.Exporter
        tsmiPressePapier.Text = My.Resources.lang.CopierPressePapier
        tsmiFichierTexte.Text = My.Resources.lang.FichierTexte
        tsbFermer.Text = My.Resources.lang.Fermer
        tsmiChangerPolice.Text = My.Resources.lang.Police
        tsmiChangerPoliceToutes.Text = My.Resources.lang.Police & " (" & My.Resources.lang.Colonnes & ")"
        tsmiAjouterSupprimerColonnes.Text = My.Resources.lang.AjoutSuppColonne
    End Sub

    ''' <summary>
    ''' Creates the preview control, one page at a time, between the tool strip and the status
    ''' strip. The column grids stay above it for the column edition.
    ''' </summary>
    Private Sub CreerApercu()
        MonPrintPreviewControl = New PrintPreviewControl
        With MonPrintPreviewControl
            .Name = "MonPrintPreviewControl"
            .Dock = DockStyle.Fill
            .AutoZoom = True
            .Columns = 1
            .Rows = 1
            .UseAntiAlias = True
        End With
        Me.Controls.Add(MonPrintPreviewControl)
        ' The last control docked takes what is left, so the preview goes in front of the strips.
        MonPrintPreviewControl.BringToFront()
        dgvApercu.BringToFront()
        dgvInfo.BringToFront()
    End Sub

    ''' <summary>
    ''' Renders the preview again after a change of columns, fonts, zoom or page setup.
    ''' </summary>
    Private Sub ActualiserApercu()
        If ChargementEnCours OrElse MonPrintPreviewControl Is Nothing Then Return
        MonPrintPreviewControl.InvalidatePreview()
    End Sub

    Private Sub AfficherNumeroPageApercu()
        Dim Page As Integer = 1
        If MonPrintPreviewControl IsNot Nothing Then Page = MonPrintPreviewControl.StartPage + 1
        tsslPage.Text = My.Resources.lang.Page & " : " & Page.ToString & " / " & Math.Max(1, NbPagesTotal).ToString
        If MonPrintPreviewControl IsNot Nothing AndAlso MonPrintPreviewControl.Zoom > 0 Then
            tsslZoom.Text = CInt(MonPrintPreviewControl.Zoom * 100).ToString & " %"
        End If
    End Sub

    Private Sub ImprimerDocument()
        Dim MonPrintController As Printing.PrintController = PrintDocument.PrintController
        ImpressionVersImprimante = True
        Try
            ' Under Mono the preview control leaves its preview controller on the document.
            PrintDocument.PrintController = New Printing.StandardPrintController
            PrintDocument.Print()
        Catch ex As Exception
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
            MessageBox.Show(ex.Message, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            PrintDocument.PrintController = MonPrintController
            ImpressionVersImprimante = False
            DebutNumeroPage = 1
            FinImpressionPage = Integer.MaxValue
        End Try
    End Sub

#End Region

#Region "Impression"

    Private Sub PrintDocument_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument.BeginPrint
        NumeroPage = 1
        If DebutNumeroPage < 1 Then DebutNumeroPage = 1
        If FinImpressionPage < DebutNumeroPage Then FinImpressionPage = Integer.MaxValue
        ' Known once page 1 has computed the layout.
        FinNumeroPage = Integer.MaxValue
        ' The start positions and the grid lines count over the whole document.
        PositionDepart = 1
        LigneEntete = ""
        LigneEntete2 = ""
        LigneCorps = New List(Of String)

        FermerFichierExport()
        If ImpressionVersImprimante Then
            swFichierExport = IO.StreamWriter.Null
        Else
            swFichierExport = New IO.StreamWriter(NomFichierExport, False, System.Text.Encoding.UTF8)
        End If
    End Sub

    Private Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument.PrintPage
        If ImpressionVersImprimante AndAlso IMPRESSION_MONO Then
            ' Under Mono the printer places the texts at one point per unit, and loses the texts
            ' drawn in a rectangle, unless the page counts in points: scaled by 0.72 the unit is
            ' again a hundredth of an inch, and texts, lines and images land where the preview
            ' shows them, the texts kept as texts.
            e.Graphics.PageUnit = GraphicsUnit.Point
            e.Graphics.ScaleTransform(0.72F, 0.72F)
        End If
        ImprimerPage(e)
    End Sub

    ''' <summary>
    ''' Page 1 computes the layout of the whole document. Pages before the first page asked for
    ''' are drawn on a scratch bitmap so that what runs over the pages (start positions, export
    ''' lines) stays right.
    ''' </summary>
    Private Sub ImprimerPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Try
            If NumeroPage = 1 Then
                CalculerMiseEnPage(e)
                FinNumeroPage = Math.Max(1, NbPagesTotal)
            End If

            While NumeroPage < DebutNumeroPage AndAlso NumeroPage < FinNumeroPage
                Using Bmp As New Bitmap(1, 1)
                    Using g As Graphics = Graphics.FromImage(Bmp)
                        g.PageUnit = e.Graphics.PageUnit
                        g.Transform = e.Graphics.Transform
                        DessinerPage(New Printing.PrintPageEventArgs(g, e.MarginBounds, e.PageBounds, e.PageSettings))
                    End Using
                End Using
                NumeroPage += 1
            End While

            DessinerPage(e)
            NumeroPage += 1
            e.HasMorePages = (NumeroPage <= FinNumeroPage AndAlso NumeroPage <= FinImpressionPage)
        Catch ex As Exception
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
            e.HasMorePages = False
        End Try
    End Sub

    Private Sub PrintDocument_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument.EndPrint
        FermerFichierExport()
        If Not ImpressionVersImprimante Then AfficherNumeroPageApercu()
    End Sub

    Private Sub FermerFichierExport()
        If swFichierExport IsNot Nothing AndAlso swFichierExport IsNot IO.StreamWriter.Null Then
            swFichierExport.Close()
        End If
        swFichierExport = Nothing
    End Sub

    ''' <summary>
    ''' Bounds of the body between the header and the footer, then the pages of the layout.
    ''' </summary>
    Private Sub CalculerMiseEnPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        PosXMin = e.MarginBounds.Left
        PosXMax = e.MarginBounds.Right
        LargeurPage = PosXMax - PosXMin
        PosYMin = e.MarginBounds.Top + AfficherEntete(e, False)
        PosYMax = e.MarginBounds.Bottom - AfficherPiedPage(e, False)
        NbPagesTotal = 1

        Select Case Famille
            Case FamilleImpression.Classement
                CalculMiseEnPageClassement(e)
            Case FamilleImpression.GrilleDepart
                CalculMiseEnPageGrilleDepart(e)
            Case FamilleImpression.Passages
                If ListRowConcurrentTri Is Nothing Then
                    CalculMiseEnPageVide(e)
                ElseIf ImpressionTabulaire AndAlso dgvApercu.ColumnCount >= 2 Then
                    ' As many competitors side by side as the lap column leaves room for.
                    InfoNbColonnes = Math.Max(1, CInt(Math.Floor((LargeurPage - (dgvApercu.ColonnesVisibles(0).Largeur + 1) * 100 / DpiX) / ((dgvApercu.ColonnesVisibles(1).Largeur + 1) * 100 / DpiX))))
                    CalculMiseEnPagePassagesTabulaire(e)
                Else
                    ImpressionTabulaire = False
                    CalculMiseEnPagePassagesListe(e)
                End If
            Case FamilleImpression.MeilleursSecteurs
                CalculMiseEnPagePassagesMeilleursSecteurs(e)
            Case FamilleImpression.Historique
                CalculMiseEnPageHistorique(e)
            Case FamilleImpression.TeteCourse
                CalculMiseEnPageTeteCourse(e)
            Case FamilleImpression.LapChart
                If ListRowConcurrentTri Is Nothing OrElse ListRowConcurrentTri.Count = 0 OrElse ListRowConcurrentTri(0).Length = 0 Then
                    ListRowConcurrentTri = Nothing
                    CalculMiseEnPageVide(e)
                Else
                    CalculMiseEnPageLapChart(e)
                End If
        End Select
        If NbPagesTotal < 1 Then NbPagesTotal = 1
    End Sub

    ''' <summary>
    ''' One page holding only the titles and the signature.
    ''' </summary>
    Private Sub CalculMiseEnPageVide(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        HauteurLigne = e.Graphics.MeasureString("Anything", dgvApercu.DefaultCellStyle.Font).Height * ZoomImpression
        StatutFont = New Font(dgvApercu.DefaultCellStyle.Font.Name, dgvApercu.DefaultCellStyle.Font.Size * ZoomImpression, FontStyle.Bold)
        ListRowConcurrentTriPage = New List(Of DataSetElite.ConcurentsRow())
        ListDebutTourTriPage = New List(Of Integer())
        CalculMiseEnPageSignature(e)
        NbPagesTotal = 1
    End Sub

    ''' <summary>
    ''' Header, footer and body of the current page.
    ''' </summary>
    Private Sub DessinerPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        AfficherEntete(e, True)
        AfficherPiedPage(e, True)

        Select Case Famille
            Case FamilleImpression.Classement
                AfficherClassementConcurrents(e)
            Case FamilleImpression.GrilleDepart
                AfficherGrilleDepart(e, MaGrilleDepart.GrilleDepartDecale)
            Case FamilleImpression.Passages
                If ListRowConcurrentTri Is Nothing Then
                    If NumeroPage = FinNumeroPage Then AfficherPiedPageSignature(e, PosYMin)
                ElseIf ImpressionTabulaire Then
                    AfficherPassagesConcurrentTabulaire(e)
                Else
                    AfficherPassagesConcurrent(e)
                End If
            Case FamilleImpression.MeilleursSecteurs
                AfficherPassagesMeilleursSecteurs(e)
            Case FamilleImpression.Historique
                AfficherHistorique(e)
            Case FamilleImpression.TeteCourse
                AfficherTeteCourse(e)
            Case FamilleImpression.LapChart
                AfficherLapChart(e)
        End Select
    End Sub

#End Region

#Region "Barre d'outils"

    Private Sub tsbPremierePage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbPremierePage.Click
        AllerPage(0)
    End Sub

    Private Sub tsbPagePrecedente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbPagePrecedente.Click
        If MonPrintPreviewControl IsNot Nothing Then AllerPage(MonPrintPreviewControl.StartPage - 1)
    End Sub

    Private Sub tsbPageSuivante_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbPageSuivante.Click
        If MonPrintPreviewControl IsNot Nothing Then AllerPage(MonPrintPreviewControl.StartPage + 1)
    End Sub

    Private Sub tsbDernierePage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbDernierePage.Click
        AllerPage(NbPagesTotal - 1)
    End Sub

    ''' <summary>
    ''' Shows a page of the preview; StartPage counts from 0.
    ''' </summary>
    Private Sub AllerPage(ByVal Page As Integer)
        If MonPrintPreviewControl Is Nothing Then Return
        If Page > NbPagesTotal - 1 Then Page = NbPagesTotal - 1
        If Page < 0 Then Page = 0
        MonPrintPreviewControl.StartPage = Page
        AfficherNumeroPageApercu()
    End Sub

    Private Sub MonPrintPreviewControl_StartPageChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonPrintPreviewControl.StartPageChanged
        AfficherNumeroPageApercu()
    End Sub

    ''' <summary>
    ''' Screen zoom of the preview, by steps of a quarter.
    ''' </summary>
    Private Sub tsbZoomMoins_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbZoomMoins.Click, tsbZoomPlus.Click
        Dim Zoom As Double
        If MonPrintPreviewControl Is Nothing Then Return
        ' Mono leaves Zoom at 0 while AutoZoom fits the page; the steps then start from 100 %.
        Zoom = MonPrintPreviewControl.Zoom
        If Zoom <= 0 Then Zoom = 1
        If sender Is tsbZoomPlus Then
            Zoom = Math.Min(Zoom * 1.25, 5)
        Else
            Zoom = Math.Max(Zoom / 1.25, 0.1)
        End If
        MonPrintPreviewControl.AutoZoom = False
        MonPrintPreviewControl.Zoom = Zoom
        AfficherNumeroPageApercu()
    End Sub

    ''' <summary>
    ''' Print scale, in percent: it multiplies every font of the body, so more or fewer lines fit
    ''' on a page.
    ''' </summary>
    Private Sub tscbZoomImpression_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscbZoomImpression.SelectedIndexChanged
        AppliquerZoomImpression(tscbZoomImpression.Text)
    End Sub

    Private Sub tscbZoomImpression_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tscbZoomImpression.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            AppliquerZoomImpression(tscbZoomImpression.Text)
        End If
    End Sub

    Private Sub AppliquerZoomImpression(ByVal Texte As String)
        Dim Valeur As Single
        If ChargementEnCours Then Return
        If Single.TryParse(Texte.Replace("%", "").Trim, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, Valeur) AndAlso Valeur >= 10 AndAlso Valeur <= 500 Then
            ZoomImpression = Valeur / 100
            ActualiserApercu()
        Else
            tscbZoomImpression.Text = CInt(ZoomImpression * 100).ToString
        End If
    End Sub

    Private Sub tsbMiseEnPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbMiseEnPage.Click
        Try
            If PageSetupDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Kept in the model of this print, so the header editor shows the same margins.
                With PrintDocument.DefaultPageSettings
                    MonModeleImpression.Paysage = .Landscape
                    MonModeleImpression.MargeGauche = .Margins.Left
                    MonModeleImpression.MargeDroite = .Margins.Right
                    MonModeleImpression.MargeHaut = .Margins.Top
                    MonModeleImpression.MargeBas = .Margins.Bottom
                End With
                ActualiserApercu()
            End If
        Catch ex As Printing.InvalidPrinterException
            MessageBox.Show(ex.Message, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tsbImprimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbImprimer.Click
        Try
            PrintDialog.PrinterSettings = PrintDocument.PrinterSettings
            With PrintDialog.PrinterSettings
                .MinimumPage = 1
                .MaximumPage = Math.Max(1, NbPagesTotal)
                .FromPage = 1
                .ToPage = Math.Max(1, NbPagesTotal)
                .PrintRange = Printing.PrintRange.AllPages
            End With
            If PrintDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Select Case PrintDialog.PrinterSettings.PrintRange
                    Case Printing.PrintRange.SomePages
                        DebutNumeroPage = Math.Max(1, PrintDialog.PrinterSettings.FromPage)
                        FinImpressionPage = Math.Max(DebutNumeroPage, PrintDialog.PrinterSettings.ToPage)
                    Case Printing.PrintRange.CurrentPage
                        DebutNumeroPage = If(MonPrintPreviewControl Is Nothing, 1, MonPrintPreviewControl.StartPage + 1)
                        FinImpressionPage = DebutNumeroPage
                    Case Else
                        DebutNumeroPage = 1
                        FinImpressionPage = Integer.MaxValue
                End Select
                ImprimerDocument()
            End If
        Catch ex As Printing.InvalidPrinterException
            MessageBox.Show(ex.Message, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tsbFermer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbFermer.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the column grid over the page, where columns can be resized, moved and given a
    ''' font. Hiding it prints the new layout.
    ''' </summary>
    Private Sub tsbModifierColonne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbModifierColonne.Click
        If TypeColonnes = 0 Then Return
        tsbModifierColonne.Checked = Not dgvApercu.Visible
        dgvApercu.Visible = tsbModifierColonne.Checked
        dgvInfo.Visible = dgvApercu.Visible AndAlso (ImprimerChampsInfo2emeLigne OrElse ImprimerChampsNom2emeLigne)
        If dgvApercu.Visible Then
            dgvApercu.BringToFront()
            dgvInfo.Left = dgvApercu.Left
            dgvInfo.Top = dgvApercu.Bottom + 2
            dgvInfo.BringToFront()
        Else
            dgvApercu.UpdateDisplayIndex()
            ActualiserApercu()
        End If
    End Sub

    ''' <summary>
    ''' Edits the titles, texts, images, margins and language of this print.
    ''' </summary>
    Private Sub tsbModifierEntetePiedPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbModifierEntetePiedPage.Click
        Dim frm As New FormApercuImpressionModele(MonModeleImpression)
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            InitialiserLangue()
            MonModeleImpression.MiseEnFormeTitres()
            DefinirTitreGrilleDepart()
            ChargerImages()
            AppliquerMiseEnPage()
            ActualiserApercu()
        End If
        frm.Dispose()
    End Sub

#End Region

#Region "Modèles de colonnes"

    Private Function ObtenirFichierModeleColonnes(ByVal NomModele As String) As String
        If RepertoireModeleColonnes = "" OrElse NomModele Is Nothing Then Return ""
        Return RepertoireModeleColonnes & "\" & NomModele & ".xml"
    End Function

    ''' <summary>
    ''' Column templates of the print type, without their extension, or Nothing when there are
    ''' none.
    ''' </summary>
    Private Function ObtenirListeModelesColonnes() As String()
        Dim Liste As New List(Of String)
        If RepertoireModeleColonnes <> "" AndAlso Directory.Exists(RepertoireModeleColonnes) Then
            For Each Fichier As String In Directory.GetFiles(RepertoireModeleColonnes, "*.xml")
                Liste.Add(Path.GetFileNameWithoutExtension(Fichier))
            Next
        End If
        If Liste.Count = 0 Then Return Nothing
        Return Liste.ToArray
    End Function

    ''' <summary>
    ''' Fills the template list and selects NomSelection without loading it again.
    ''' </summary>
    Private Sub ListerModelesColonnes(Optional ByVal NomSelection As String = Nothing)
        Dim Liste() As String = ObtenirListeModelesColonnes()
        Dim Chargement As Boolean = ChargementEnCours

        ChargementEnCours = True
        tscbModeleColonnes.Items.Clear()
        If Liste IsNot Nothing Then tscbModeleColonnes.Items.AddRange(Liste)
        If NomSelection IsNot Nothing Then tscbModeleColonnes.SelectedItem = NomSelection
        ChargementEnCours = Chargement

        tslListeModele.Enabled = (RepertoireModeleColonnes <> "")
        tscbModeleColonnes.Enabled = (RepertoireModeleColonnes <> "")
        tsbEnregistrerModeleColonnes.Enabled = (RepertoireModeleColonnes <> "")
        tsbSupprimerModeleColonnes.Enabled = (tscbModeleColonnes.SelectedIndex <> -1)
    End Sub

    Private Sub tscbModeleColonnes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscbModeleColonnes.SelectedIndexChanged
        If ChargementEnCours OrElse tscbModeleColonnes.SelectedIndex = -1 Then Return
        dgvApercu.AfficherColonnes(TypeColonnes, ObtenirFichierModeleColonnes(tscbModeleColonnes.Text), True, MonParametre)
        tsbSupprimerModeleColonnes.Enabled = True
        ActualiserApercu()
    End Sub

    Private Sub tsbEnregistrerModeleColonnes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbEnregistrerModeleColonnes.Click
        Dim NomModele As String
        Dim frm As New FormModeles(ObtenirListeModelesColonnes(), My.Resources.lang.MonNouveauModele)

        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            NomModele = frm.cbListeModele.Text
            If NomModele <> "" AndAlso RepertoireModeleColonnes <> "" Then
                Directory.CreateDirectory(RepertoireModeleColonnes)
                dgvApercu.FichierModele = ObtenirFichierModeleColonnes(NomModele)
                dgvApercu.SauvegarderColonnes()
                ListerModelesColonnes(NomModele)
            End If
        End If
        frm.Close()
        frm.Dispose()
    End Sub

    Private Sub tsbSupprimerModeleColonnes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSupprimerModeleColonnes.Click
        If tscbModeleColonnes.SelectedIndex = -1 Then Return
        If MessageBox.Show(My.Resources.lang.MsgSupprimerModele & " " & tscbModeleColonnes.Text, My.Resources.lang.MsgQuestion, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Return
        End If
        If File.Exists(ObtenirFichierModeleColonnes(tscbModeleColonnes.Text)) Then File.Delete(ObtenirFichierModeleColonnes(tscbModeleColonnes.Text))
        ' The columns on screen stay as they are; only the file is gone.
        ListerModelesColonnes()
    End Sub

#End Region

#Region "Colonnes et polices"

    ''' <summary>
    ''' A right click on a column title opens the column menu for that column.
    ''' </summary>
    Private Sub dgvApercu_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvApercu.ColumnHeaderMouseClick, dgvInfo.ColumnHeaderMouseClick
        If e.Button <> MouseButtons.Right Then Return
        GrilleCliquee = DirectCast(sender, DataGridView)
        ColonneClique = e.ColumnIndex
        tsmiAjouterSupprimerColonnes.Enabled = (sender Is dgvApercu)
        cmsApercu.Show(GrilleCliquee, GrilleCliquee.PointToClient(Cursor.Position))
    End Sub

    ''' <summary>
    ''' Font and colour of the clicked column, or of every column of its grid. The drawing reads
    ''' them from the columns' DefaultCellStyle.
    ''' </summary>
    Private Sub tsmiChangerPolice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiChangerPolice.Click, tsmiChangerPoliceToutes.Click
        Dim MaColonne As DataGridViewColumn
        If GrilleCliquee Is Nothing OrElse ColonneClique < 0 OrElse ColonneClique >= GrilleCliquee.ColumnCount Then Return

        MaColonne = GrilleCliquee.Columns(ColonneClique)
        FontDialog.Font = If(MaColonne.DefaultCellStyle.Font, GrilleCliquee.DefaultCellStyle.Font)
        FontDialog.Color = If(MaColonne.DefaultCellStyle.ForeColor.IsEmpty, Color.Black, MaColonne.DefaultCellStyle.ForeColor)
        If FontDialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return

        For Each Colonne As DataGridViewColumn In GrilleCliquee.Columns
            If sender Is tsmiChangerPoliceToutes OrElse Colonne Is MaColonne Then
                Colonne.DefaultCellStyle.Font = FontDialog.Font
                Colonne.DefaultCellStyle.ForeColor = FontDialog.Color
                Colonne.HeaderCell.Style.Font = FontDialog.Font
                Colonne.HeaderCell.Style.ForeColor = FontDialog.Color
            End If
        Next
        If GrilleCliquee Is dgvApercu Then dgvApercu.UpdateDisplayIndex()
        ActualiserApercu()
    End Sub

    ''' <summary>
    ''' Picks the printed columns in the column list of the view; ticked columns are added,
    ''' unticked ones removed.
    ''' </summary>
    Private Sub tsmiAjouterSupprimerColonnes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiAjouterSupprimerColonnes.Click
        Dim MonItem As ComboItemStringString
        Dim frm As New FormModeleColonnes(dgvApercu, 1, FormModeleColonnes.ModeAffichage.Normal, MonParametre)

        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            For i As Integer = 0 To frm.clbColonnes.Items.Count - 1
                MonItem = TryCast(frm.clbColonnes.Items(i), ComboItemStringString)
                If MonItem Is Nothing Then Continue For
                If frm.clbColonnes.GetItemChecked(i) Then
                    If Not dgvApercu.Columns.Contains(MonItem.Id) Then dgvApercu.AjouterColonne(MonItem.Id)
                Else
                    If dgvApercu.Columns.Contains(MonItem.Id) Then dgvApercu.SupprimerColonne(MonItem.Id)
                End If
            Next
            dgvApercu.UpdateDisplayIndex()
            ActualiserApercu()
        End If
        frm.Close()
        frm.Dispose()
    End Sub

#End Region

#Region "Export"

    ''' <summary>
    ''' Saves the text written while drawing the preview: tab-separated cells, one line per row.
    ''' </summary>
    Private Sub tsmiFichierTexte_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiFichierTexte.Click
        FermerFichierExport()
        If NomFichierExport Is Nothing OrElse Not File.Exists(NomFichierExport) Then Return
        SaveFileDialog.Filter = My.Resources.lang.FichierTexte & " (*.txt)|*.txt|" & My.Resources.lang.FichierTexte & " (*.csv)|*.csv"
        SaveFileDialog.FileName = ""
        If SaveFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                File.Copy(NomFichierExport, SaveFileDialog.FileName, True)
            Catch ex As Exception
                MessageBox.Show(ex.Message, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub tsmiPressePapier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPressePapier.Click
        Dim Texte As String = ObtenirTexteExport()
        If Texte IsNot Nothing Then PressePapier.Copier(Texte)
    End Sub

    ''' <summary>
    ''' The text written by the last drawing of the pages, Nothing before any.
    ''' </summary>
    Friend Function ObtenirTexteExport() As String
        FermerFichierExport()
        If NomFichierExport Is Nothing OrElse Not File.Exists(NomFichierExport) Then Return Nothing
        Return File.ReadAllText(NomFichierExport, System.Text.Encoding.UTF8)
    End Function

#End Region

End Class
