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
    ''' a zoom of 0.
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


End Class
