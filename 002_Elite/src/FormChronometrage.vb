Imports System.Collections.Concurrent
Imports Syvivex.MyTrace

Partial Public Class FormChronometrage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' There are eight crew name entries, one for each name field from Nom1 to Nom8, matching the
    ''' competitor menu.
    ''' </summary>
    Friend WithEvents tsmiPassageActifEquipageNom1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPassageActifEquipageNom2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPassageActifEquipageNom3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPassageActifEquipageNom4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPassageActifEquipageNom5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPassageActifEquipageNom6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPassageActifEquipageNom7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPassageActifEquipageNom8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPassageSep6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiPassageAttribuerPassageAuxConcurrents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPisteParallele As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPiste1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPiste2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerEtatChrono As System.Windows.Forms.Timer
    Friend WithEvents lblHeureJour As System.Windows.Forms.Label
    Friend WithEvents FileSystemWatcher As System.IO.FileSystemWatcher
    Friend WithEvents TimerPassage As System.Windows.Forms.Timer
    Friend WithEvents MonFTP As Elite.FTP
    Friend WithEvents MonFTPEnduro As Elite.FTP

    Public WithEvents MesPanneauxConnexion As PanneauxConnexions
    Public WithEvents MesParametresTvServeur As ParametresTvServeur

    Public WithEvents MesChronometresConnexions As ChronometresConnexions
    Public WithEvents LynxCamera As LynxCamera

    ''' <summary>
    ''' Competitors of the folder of the timed race (Chrono*) and of the displayed race (Afficher*):
    ''' the list the unidentified-passage window and the on-board display choose from.
    ''' </summary>
    Friend ChronoConcurrentsDossier As Concurrents
    Friend AfficherConcurrentsDossier As Concurrents

    ''' <summary>
    ''' Counter window of the passages (F10 resets it); Nothing while it is closed.
    ''' </summary>
    Friend frmCompteur As FormCompteur

    ''' <summary>
    ''' Milliseconds left before a device error is shown: the start command gives the devices 5 s.
    ''' </summary>
    Private CompteurEtatChrono As Integer
    ''' <summary>
    ''' Race time and red-flag time (ms) of the timed race at the last ObtenirTempsEcoule.
    ''' </summary>
    Private CompteurTempsCourse As Integer
    Private CompteurDrapeauRouge As Integer

    ''' <summary>
    ''' Column names of dgvPassage in column order: item i names the column of index i, which
    ''' CellValueNeeded maps to a field of the passage.
    ''' </summary>
    Private IndexColonnesNom As New List(Of String)

    ''' <summary>
    ''' Language of the TV output (InitialiserLangueTv), which may differ from the screen's.
    ''' </summary>
    Private ResManager As System.Resources.ResourceManager
    Private MaCulture As System.Globalization.CultureInfo

    ''' <summary>
    ''' Passages and states raised by the devices on their own threads; TimerPassage and
    ''' TimerEtatChrono empty them on the interface thread.
    ''' </summary>
    Private FilePassagesRecus As New ConcurrentQueue(Of ChronometresConnexions.PassageChronometre)
    Private FileEtatsRecus As New ConcurrentQueue(Of ChronometresConnexions.EtatChronometre)
    ''' <summary>
    ''' Last state of each device, Nothing until it sends one.
    ''' </summary>
    Friend MesEtatsChronometres(Chronometres.NB_CHRONOMETRES - 1) As ChronometresConnexions.EtatChronometre
    ''' <summary>
    ''' Milliseconds since the timed race was last written to its file.
    ''' </summary>
    Private CompteurSauvegardeCourse As Integer
    Private ConnexionsOuvertes As Boolean

    ''' <summary>
    ''' Live internet: files waiting for MonFTP (one transfer at a time), and the time of the last
    ''' ranking page.
    ''' </summary>
    Private FichiersLiveInternet As New Queue(Of String)
    Private DateDernierEnvoiLiveInternet As Date = Date.MinValue
    ''' <summary>
    ''' Live internet enduro: stage files still to download, then pages still to upload, through
    ''' MonFTPEnduro.
    ''' </summary>
    Private FichiersEnduroATelecharger As New Queue(Of String)
    Private FichiersEnduroAEnvoyer As New Queue(Of String)

    ''' <summary>
    ''' Builds the controls and the objects the screen uses from the start. The display
    ''' connections are opened by Load (PanneauxConnexions reads this default instance).
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        TimerStopWatch = New Stopwatch
        ListePassages = New List(Of Passage)
        BroadcastPassages = New List(Of BroadcastPassage)
        BroadcastConcurrentTour = New Dictionary(Of Guid, Integer)
        MesChronometresConnexions = New ChronometresConnexions

        lblFiltreActif.Text = ""
        lblInfoClassement.Text = ""
    End Sub

    ''' <summary>
    ''' The view is disposed with FormMain: the connections are closed and the timed race saved
    ''' first.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                FermerConnexions()
                If components IsNot Nothing Then components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub FormChronometrage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' While the event uses the network folder and the race status is 1, every key is swallowed
        ' here, so none of the shortcuts below run and no key reaches anything else.
        If FormMain.EpreuveRepertoireReseau AndAlso AfficherParamCourse.StatutCourse = 1 Then
            e.Handled = True
            Exit Sub
        End If

        ' Only the keys listed here are marked handled; any other key passes on unchanged.
        Select Case e.KeyCode
            Case Keys.F5
                DrapeauVert(0, "")
                e.Handled = True
            Case Keys.F6
                DrapeauJaune(0, "")
                e.Handled = True
            Case Keys.F7
                DrapeauRouge()
                e.Handled = True
            Case Keys.F8
                DrapeauDamier(-1)
                e.Handled = True
            Case Keys.F10
                ' F10 is consumed even when no counter window is open.
                If Not frmCompteur Is Nothing Then frmCompteur.ResetPassage()
                e.Handled = True
            Case Keys.F11
                InsererPassageManuel()
                e.Handled = True
            Case Keys.F12
                ' F12 is consumed even when the race status is 0 and no passing is added.
                If Not AfficherParamCourse.StatutCourse = 0 Then AjouterPassageManuel(0, 1, 0, True)
                e.Handled = True
            Case Keys.Delete
                ' Delete is consumed even with no selected row, so it does nothing else in that
                ' case.
                If dgvClassement.SelectedRows.Count >= 1 Then SupprimerConcurrents(dgvClassement.GetIdConcurrentsSelected())
                e.Handled = True
        End Select
    End Sub

    Private Sub FormChronometrage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' InitialiserCourse runs this itself when a race is selected before the view is first
        ' shown; the Load that follows then does nothing.
        If ChargementOk Then Exit Sub

        ' The menu texts are set before the passings grid is laid out.
        AfficheTexteCulture()

        ' Affichage des colonnes de la grille de passage depuis template
        dgvPassage.AfficherColonnes(DataGridViewConcurrent.TypeModeleColonnes.Passage, Constantes.FICHIER_TEMPLATE_PASSAGES, False, Nothing)
        ' Charger index des colonnes
        For i As Integer = 0 To dgvPassage.ColumnCount - 1
            ' The names are added in grid order, so a position in IndexColonnesNom matches the
            ' column index, but only once the template columns above are in place.
            IndexColonnesNom.Add(dgvPassage.Columns(i).Name)
        Next
        ' This flag is only set after the columns and their name index exist.
        ChargementOk = True

        ' Redimensionnement fenêtre
        ' Before the view is docked in FormMain the container may still be narrower than the
        ' saved distance, which the splitter refuses; the saved width then applies at the next
        ' move.
        Try
            SplitContainer1.SplitterDistance = FormDemarrage.MySettings.TailleSpliterChrono * Screen.PrimaryScreen.WorkingArea.Width \ 100
        Catch ex As ArgumentException
        End Try

        ' Setting a WithEvents field to Nothing unhooks its handlers until a new instance is
        ' assigned.
        MonFTP = Nothing

        OuvrirConnexions()
    End Sub

    Private Sub FormChronometrage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FermerConnexions()
    End Sub

    ''' <summary>
    ''' Sets the fixed menu texts from the language resources, then the texts that depend on field
    ''' titles.
    ''' </summary>
    Public Sub AfficheTexteCulture()
        ' Le Menu
        Me.tsmiConcurrentModifier.Text = My.Resources.lang.ModifierConcurrent
        Me.tsmiConcurrentModifierPlusieurs.Text = My.Resources.lang.ModifierConcurrentPlusieurs
        Me.tsmiConcurrentPenalite.Text = My.Resources.lang.PenaliteBonus
        Me.tsmiConcurrentPenalitePlusieurs.Text = My.Resources.lang.PenaliteBonusPlusieurs
        Me.tsmiConcurrentMasquer.Text = My.Resources.lang.MasquerConcurrent
        Me.tsmiConcurrentStatut.Text = My.Resources.lang.StatutConcurrent
        Me.tsmiConcurrentStatutAucun.Text = My.Resources.lang.Aucun
        Me.tsmiConcurrentFiltrer.Text = My.Resources.lang.FiltreConcurrent
        Me.tsmiConcurrentActifEquipage.Text = My.Resources.lang.ConcurrentActifEquipage
        Me.tsmiConcurrentActifEquipageAucun.Text = My.Resources.lang.Aucun

        Me.tsmiHoraireDepart.Text = My.Resources.lang.HoraireDepart
        Me.tsmiPisteParallele.Text = My.Resources.lang.AttribuerNumeroPiste
        ' The track number is added after the translated word, so "Piste" in the resources gives
        ' "Piste 1".
        Me.tsmiPiste1.Text = My.Resources.lang.Piste & " 1"
        Me.tsmiPiste2.Text = My.Resources.lang.Piste & " 2"

        Me.tsmiConcurrentAfficherPassage.Text = My.Resources.lang.AfficherPassageConcurrent
        Me.tsmiConcurrentImprimerTourParTour.Text = My.Resources.lang.ImprimerTourParTour

        Me.tsmiConcurrentAjouter.Text = My.Resources.lang.AjouterConcurrent
        Me.tsmiConcurrentSupprimer.Text = My.Resources.lang.SupprimerConcurrent

        Me.tsmiAjouterSupprimerColonnes.Text = My.Resources.lang.AjoutSuppColonne
        Me.tsmiPenalitePosition.Text = My.Resources.lang.PenalitePosition
        Me.tsmiPenalitePositionMonter.Text = My.Resources.lang.Monter
        Me.tsmiPenalitePositionDescendre.Text = My.Resources.lang.Descendre


        Me.tsmiPassageValider.Text = My.Resources.lang.PassageValider
        Me.tsmiPassageSupprimer.Text = My.Resources.lang.PassageSupprimer
        Me.tsmiTempsTourValider.Text = My.Resources.lang.TempsTourValider
        Me.tsmiTempsTourSupprimer.Text = My.Resources.lang.TempsTourSupprimer
        Me.tsmiConcurrentSelect.Text = My.Resources.lang.SelectConcurrent
        Me.tsmiPassageActifEquipage.Text = My.Resources.lang.ConcurrentActifEquipage
        Me.tsmiPassageActifEquipageAucun.Text = My.Resources.lang.Aucun

        Me.tsmiIdentifierConcurrent.Text = My.Resources.lang.IdentifierConcurrent
        Me.tsmiNepasIdentifierConcurrent.Text = My.Resources.lang.NePasIdentifierConcurrent

        Me.tsmiPassagesAfficher.Text = My.Resources.lang.AfficherPassageConcurrent
        Me.tsmiPassagesModifier.Text = My.Resources.lang.PassageModifier
        Me.tsmiInsererDrapeau.Text = My.Resources.lang.InsererDrapeau
        Me.tsmiInsererDrapeauVert.Text = My.Resources.lang.DrapeauVert
        Me.tsmiInsererDrapeauJaune.Text = My.Resources.lang.DrapeauJaune
        Me.tsmiInsererDrapeauRouge.Text = My.Resources.lang.DrapeauRouge
        Me.tsmiInsererDrapeauDamier.Text = My.Resources.lang.DrapeauDamier
        Me.tsmiPassageManuel.Text = My.Resources.lang.PassageManuel
        Me.tsmiPassageManuelAjouter.Text = My.Resources.lang.PassageManuelAjouter
        Me.tsmiPassageManuelInserer.Text = My.Resources.lang.PassageManuelInserer
        Me.tsmiPassageAttribuerPassageAuxConcurrents.Text = My.Resources.lang.AttribuerPassageAuxConcurrents

        ' The texts taken from field titles are set last and kept in a separate public method, so
        ' they can be refreshed without reloading the fixed resource texts.
        AfficheTexteCultureRecharge()
    End Sub

    ''' <summary>
    ''' Sets the status and crew name entries from the field titles, which do not come from the
    ''' language resources.
    ''' </summary>
    Public Sub AfficheTexteCultureRecharge()
        Me.tsmiConcurrentStatut1.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Statut1)
        Me.tsmiConcurrentStatut2.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Statut2)
        Me.tsmiConcurrentStatut3.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Statut3)
        Me.tsmiConcurrentStatut4.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Statut4)
        Me.tsmiConcurrentStatut5.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Statut5)
        Me.tsmiConcurrentStatut6.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Statut6)
        Me.tsmiConcurrentStatut7.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Statut7)
        Me.tsmiConcurrentStatut8.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Statut8)
        Me.tsmiConcurrentStatut9.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Statut9)
        Me.tsmiConcurrentStatut10.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Statut10)
        Me.tsmiConcurrentStatut11.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Statut11)
        Me.tsmiConcurrentStatut12.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Statut12)

        Me.tsmiConcurrentActifEquipageNom1.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Nom1)
        Me.tsmiConcurrentActifEquipageNom2.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Nom2)
        Me.tsmiConcurrentActifEquipageNom3.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Nom3)
        Me.tsmiConcurrentActifEquipageNom4.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Nom4)
        Me.tsmiConcurrentActifEquipageNom5.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Nom5)
        Me.tsmiConcurrentActifEquipageNom6.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Nom6)
        Me.tsmiConcurrentActifEquipageNom7.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Nom7)
        Me.tsmiConcurrentActifEquipageNom8.Text = FormMain.MesIntitulesChamps.ItemObtenir(IntituleChamps.ElementIntitulesChamp.Nom8)

        ' These copy the texts just set on the competitor menu, so they must stay after those
        ' lines; both menus then show the same eight names.
        Me.tsmiPassageActifEquipageNom1.Text = tsmiConcurrentActifEquipageNom1.Text
        Me.tsmiPassageActifEquipageNom2.Text = tsmiConcurrentActifEquipageNom2.Text
        Me.tsmiPassageActifEquipageNom3.Text = tsmiConcurrentActifEquipageNom3.Text
        Me.tsmiPassageActifEquipageNom4.Text = tsmiConcurrentActifEquipageNom4.Text
        Me.tsmiPassageActifEquipageNom5.Text = tsmiConcurrentActifEquipageNom5.Text
        Me.tsmiPassageActifEquipageNom6.Text = tsmiConcurrentActifEquipageNom6.Text
        Me.tsmiPassageActifEquipageNom7.Text = tsmiConcurrentActifEquipageNom7.Text
        Me.tsmiPassageActifEquipageNom8.Text = tsmiConcurrentActifEquipageNom8.Text
    End Sub

    ''' <summary>
    ''' Prepares the resources, field titles and culture used for the TV output in the given
    ''' language, separate from the language of this window.
    ''' </summary>
    Public Sub InitialiserLangueTv(Langue As String)
        ResManager = New System.Resources.ResourceManager("Elite.lang", System.Reflection.Assembly.GetExecutingAssembly())
        MesIntituleChampsTv = New IntituleChamps(Langue)
        ' An unknown culture name makes this constructor throw, and by then the resource manager
        ' and field titles above have already been replaced.
        MaCulture = New System.Globalization.CultureInfo(Langue)
    End Sub

#Region "Connexions"

    ''' <summary>
    ''' Creates and opens, from the settings, what the timing screen talks to: the TV field titles,
    ''' the display panels, the TV server, the OLED messenger, the photo-finish camera and the
    ''' timing devices. Load calls it once; FermerConnexions undoes it.
    ''' </summary>
    Private Sub OuvrirConnexions()
        If ConnexionsOuvertes Then Exit Sub
        ConnexionsOuvertes = True

        With FormDemarrage.MySettings
            Try
                InitialiserLangueTv(If(.MesParametresTV Is Nothing, .Langue, .MesParametresTV.Langue))
            Catch ex As Exception
                ' Une langue TV inconnue : les messages TV partent dans la langue de l'écran
                TraceApp.Ecrire(ex)
                MesIntituleChampsTv = FormMain.MesIntitulesChamps
            End Try

            ' Panneaux d'affichage
            MesPanneauxConnexion = New PanneauxConnexions
            MesPanneauxConnexion.MesPanneaux = .MesPanneaux
            If .TempoTempsTournant > 0 Then MesPanneauxConnexion.TempoTempsTournant = .TempoTempsTournant * 1000
            MesPanneauxConnexion.OuvrirConnexions()

            ' Serveur des affichages TV, du tracking et du broadcast
            MesParametresTvServeur = New ParametresTvServeur(.MesParametresTV, .BroadCast)
            If Not MesParametresTvServeur.OuvrirConnexion() Then
                TraceApp.Ecrire(TraceLevel.Warning, "Serveur TV : port indisponible")
            End If
            FormMain.tsslClientsConnectesValeur.Text = "0"

            ' Afficheurs embarqués
            If .ActiverOledMessenger Then
                ClassementUdpOled = New ClassementOledMessenger(.AdresseIpOledMessenger, .PortOledMessenger, AfficheurEmbarque.LireFichier())
            End If

            ' Caméra de photo-finish : seuls les modules activés sont utilisés
            If .ActiverLynxModuleImage OrElse .ActiverLynxModuleTableau Then
                LynxCamera = New LynxCamera(If(.ActiverLynxModuleImage, .LynxAdresseModuleImage, ""), .LynxPortModuleImage, .LynxRepertoireImage, .LynxLargeurImage,
                                            If(.ActiverLynxModuleTableau, .LynxAdresseModuleTableau, ""), .LynxPortModuleTableau)
                FormMain.tsslLynxCamera.Visible = True
                FormMain.tsslLynxCamera.ForeColor = Color.Red
                LynxCamera.OuvrirConnexion()
            End If

            ' Chronomètres : leurs passages restent en attente jusqu'au départ du chronométrage
            MesChronometresConnexions.OuvrirConnexions(.MesChronometres)
        End With
    End Sub

    ''' <summary>
    ''' Saves the timed race with the passages already received, then closes every connection and
    ''' the windows that belong to the screen. FormMain calls it when the program ends (it also
    ''' runs when this view closes or is disposed).
    ''' </summary>
    Friend Sub FermerConnexions()
        If Not ConnexionsOuvertes Then Exit Sub
        ConnexionsOuvertes = False

        TimerClassement.Stop()
        TimerPassage.Stop()
        TimerLiveInternetEnduro.Stop()
        TimerEtatChrono.Stop()
        FileSystemWatcher.EnableRaisingEvents = False

        Try
            If ChronoParamCourse IsNot Nothing Then
                MesChronometresConnexions.ActiverReception = False
                TraiterPassagesRecus()
                ObtenirTempsEcoule()
                Course.EcrireParamCourse(ChronoParamCourse.PathFichier, ChronoParamCourse)
                ChronoConcurrents.Ecrire()
            End If
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try

        MesChronometresConnexions.FermerConnexions()

        FermerFormCompteur()
        FermerFormPassageManuel()
        FermerFormPassageNonIdentifie()

        If MesPanneauxConnexion IsNot Nothing Then MesPanneauxConnexion.FermerConnexion()
        If MesParametresTvServeur IsNot Nothing Then MesParametresTvServeur.FermerConnexion()
        If ClassementUdpOled IsNot Nothing Then ClassementUdpOled.FermerConnexion()
        If LynxCamera IsNot Nothing Then LynxCamera.FermerConnexion()
        If MonFTP IsNot Nothing Then MonFTP.AnnulerTransfert = True
        If MonFTPEnduro IsNot Nothing Then MonFTPEnduro.AnnulerTransfert = True
        ClassementUdpOled = Nothing
        LynxCamera = Nothing
        MonFTP = Nothing
        MonFTPEnduro = Nothing
    End Sub

    ''' <summary>
    ''' Raised on the reception thread: the passage only joins the queue that TimerPassage empties.
    ''' </summary>
    Private Sub MesChronometresConnexions_PassageRecu(ByVal MonPassageChronometre As ChronometresConnexions.PassageChronometre) Handles MesChronometresConnexions.PassageRecu
        FilePassagesRecus.Enqueue(MonPassageChronometre)
    End Sub

    ''' <summary>
    ''' Raised on the reception thread: the state only joins the queue that TimerEtatChrono empties.
    ''' </summary>
    Private Sub MesChronometresConnexions_EtatRecu(ByVal MonEtatChronometre As ChronometresConnexions.EtatChronometre) Handles MesChronometresConnexions.EtatRecu
        FileEtatsRecus.Enqueue(MonEtatChronometre)
    End Sub

    ''' <summary>
    ''' tsbTVAfficherResultat : Afficher, la TV montre la course affichée dans la vue et la garde quand
    ''' une autre course est choisie ; sinon elle revient à la course chronométrée (ou affichée).
    ''' </summary>
    Friend Sub AfficherResultatTv(ByVal Afficher As Boolean)
        If MesParametresTvServeur Is Nothing OrElse AfficherParamCourse Is Nothing Then Exit Sub
        If Afficher OrElse ChronoParamCourse Is Nothing Then
            MesParametresTvServeur.InitialiserConcurrentsCourse(FormMain.ConcurrentsAfficher, AfficherParamCourse, AfficherParamDossier)
        Else
            MesParametresTvServeur.InitialiserConcurrentsCourse(ChronoConcurrents, ChronoParamCourse, ChronoParamDossier)
        End If
        MesParametresTvServeur.EnvoyerDonnees(ParametresTvServeur.EnumTypeTrame.InitialisationComplet)
    End Sub

    Private Sub MesParametresTvServeur_ChangementNombreClients(ByVal NombreClients As Integer) Handles MesParametresTvServeur.ChangementNombreClients
        FormMain.tsslClientsConnectesValeur.Text = NombreClients.ToString
    End Sub

    Private Sub LynxCamera_ChangementConnexion(ByVal Connecte As Boolean) Handles LynxCamera.ChangementConnexion
        FormMain.tsslLynxCamera.ForeColor = If(Connecte, SystemColors.ControlText, Color.Red)
    End Sub

#End Region

#Region "Timers"

    ''' <summary>
    ''' Every second: the time of day, the states received from the devices and their status
    ''' labels in FormMain.
    ''' </summary>
    Private Sub TimerEtatChrono_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerEtatChrono.Tick
        Dim MonEtat As ChronometresConnexions.EtatChronometre = Nothing

        lblHeureJour.Text = Date.Now.ToString("HH:mm:ss")

        Do While FileEtatsRecus.TryDequeue(MonEtat)
            If MonEtat.IndexChronometre < MesEtatsChronometres.Length Then MesEtatsChronometres(MonEtat.IndexChronometre) = MonEtat
        Loop

        If CompteurEtatChrono > 0 Then CompteurEtatChrono = Math.Max(0, CompteurEtatChrono - TimerEtatChrono.Interval)

        If ChargementOk Then AfficherEtatChronometres()
    End Sub

    ''' <summary>
    ''' One label per active device (with ActiverEtatChronometres): "passages - noise", red when
    ''' its link is down or, while a race is timed, when it reports an error or has not answered
    ''' for 5 s; orange or red background for a high or very high noise.
    ''' </summary>
    Private Sub AfficherEtatChronometres()
        Dim MesLabels() As ToolStripStatusLabel = {FormMain.tsslBruit1, FormMain.tsslBruit2, FormMain.tsslBruit3, FormMain.tsslBruit4, FormMain.tsslBruit5, FormMain.tsslBruit6, FormMain.tsslBruit7, FormMain.tsslBruit8, FormMain.tsslBruit9}
        Dim MesChronometres As Chronometres = FormDemarrage.MySettings.MesChronometres
        Dim AuMoinsUn As Boolean = False
        Dim ErreurChronometre As Boolean = False

        For i As Integer = 0 To MesLabels.Length - 1
            Dim Actif As Boolean = FormDemarrage.MySettings.ActiverEtatChronometres AndAlso MesChronometres IsNot Nothing AndAlso i < MesChronometres.MonChronometre.Length AndAlso
                                   MesChronometres.MonChronometre(i) IsNot Nothing AndAlso MesChronometres.MonChronometre(i).ActiverChronometre
            MesLabels(i).Visible = Actif
            If Not Actif Then Continue For
            AuMoinsUn = True

            Dim MonEtat As ChronometresConnexions.EtatChronometre = MesEtatsChronometres(i)
            Dim Erreur As Boolean = False
            If MonEtat Is Nothing Then
                MesLabels(i).Text = "0 - 0"
                MesLabels(i).BackColor = SystemColors.Control
            Else
                MesLabels(i).Text = MonEtat.NbPassages.ToString & " - " & MonEtat.Bruit.ToString
                Erreur = Not MonEtat.Connecte
                If ChronoParamCourse IsNot Nothing AndAlso CompteurEtatChrono = 0 Then
                    If MonEtat.Erreur <> 0 OrElse (MonEtat.HeurePC <> Date.MinValue AndAlso Date.Now.Subtract(MonEtat.HeurePC).TotalMilliseconds > 5000) Then Erreur = True
                End If
                If MonEtat.Bruit >= FormDemarrage.MySettings.BruitTresHaut Then
                    MesLabels(i).BackColor = Color.Red
                ElseIf MonEtat.Bruit >= FormDemarrage.MySettings.BruitHaut Then
                    MesLabels(i).BackColor = Color.Orange
                Else
                    MesLabels(i).BackColor = SystemColors.Control
                End If
            End If
            MesLabels(i).ForeColor = If(Erreur, Color.Red, SystemColors.ControlText)
            MesLabels(i).ToolTipText = My.Resources.lang.Decodeur & " " & (i + 1).ToString & " : " & FormMain.MesIntitulesChamps("NbPassages") & " - " & FormMain.MesIntitulesChamps("Bruit")
            If Erreur Then ErreurChronometre = True
        Next

        FormMain.tsslChronometre.Visible = AuMoinsUn
        FormMain.tsslChronometre.Text = My.Resources.lang.Decodeur
        FormMain.tsslChronometre.ForeColor = If(ErreurChronometre, Color.Red, SystemColors.ControlText)
    End Sub

    ''' <summary>
    ''' Every 500 ms: the passages received from the devices.
    ''' </summary>
    Private Sub TimerPassage_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerPassage.Tick
        TraiterPassagesRecus()
    End Sub

    ''' <summary>
    ''' Writes the queued device passages into the file of the timed race (RemplirPassageManuel),
    ''' then gives their transponders to the competitors. Without a timed race they are dropped.
    ''' </summary>
    Private Sub TraiterPassagesRecus()
        Dim MonPassageChronometre As ChronometresConnexions.PassageChronometre = Nothing
        Dim Recu As Boolean = False

        If ChronoParamCourse Is Nothing Then
            Do While FilePassagesRecus.TryDequeue(MonPassageChronometre)
            Loop
            Exit Sub
        End If

        Do While FilePassagesRecus.TryDequeue(MonPassageChronometre)
            Try
                RemplirPassageManuel(ChronoParamCourse.DrapeauCourse, MonPassageChronometre, False)
                Recu = True
            Catch ex As Exception
                TraceApp.Ecrire(ex)
            End Try
        Loop

        If Recu Then IdentifierPassagesTR(ChronoFichierPassage, True)
    End Sub

    ''' <summary>
    ''' Every second while a race is timed: race clock and countdown, rolling times, ranking of the
    ''' new passages, race time to the TV, state of the race in its file, live internet page.
    ''' </summary>
    Private Sub TimerClassement_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerClassement.Tick
        Dim Ecoule As Integer

        If ChronoParamCourse Is Nothing Then
            TimerClassement.Stop()
            Exit Sub
        End If

        Try
            Ecoule = ObtenirTempsEcoule()

            ' Décompte personnalisé (ouverture de la voie des stands)
            If ChronoParamCourse.StatutCourse = Course.EnumStatutCourse.EnCours AndAlso ChronoParamCourse.TempsDecomptePerso > 0 Then
                ChronoParamCourse.TempsDecomptePerso = Math.Max(0, ChronoParamCourse.TempsDecomptePerso - Ecoule)
                CompteurEnvoiTempsCourse = Math.Max(CompteurEnvoiTempsCourse, TimerClassement.Interval)
            End If

            MettreAJourTempsTournant()

            If AfficherParamCourse Is ChronoParamCourse Then
                AfficherTempsCourse()
                ArrangerCompteurDrapeauRouge()
            End If

            ' AfficherTempsCourse may have ended the race with the chequered flag
            If ChronoParamCourse Is Nothing Then Exit Sub

            If ChronoConcurrents.dtConcurrents.Select("NouveauPassage=True").Length > 0 Then
                CalculerClassement(ChronoParamCourse, ChronoConcurrents, True)
            ElseIf AfficherParamCourse Is ChronoParamCourse AndAlso dgvClassement.RowCount > 0 Then
                dgvClassement.AfficherTempsTournant()
            End If

            ' Temps de course forcé vers les TV et les panneaux (décompte, messages)
            If CompteurEnvoiTempsCourse > 0 Then
                MesPanneauxConnexion.MajClassement()
                MesParametresTvServeur.EnvoyerDonnees(ParametresTvServeur.EnumTypeTrame.RafraichirDonnees)
                CompteurEnvoiTempsCourse = Math.Max(0, CompteurEnvoiTempsCourse - TimerClassement.Interval)
            End If

            ' L'état de la course est enregistré toutes les 5 s pour les postes en réseau
            CompteurSauvegardeCourse += Ecoule
            If CompteurSauvegardeCourse >= 5000 Then
                CompteurSauvegardeCourse = 0
                Course.EcrireParamCourse(ChronoParamCourse.PathFichier, ChronoParamCourse)
            End If

            EnvoyerLiveInternet()
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rolling time of each competitor of the timed race: the race time since his last crossing
    ''' of the line, until his chequered flag.
    ''' </summary>
    Private Sub MettreAJourTempsTournant()
        Dim TempsCourse As Integer = ChronoParamCourse.TempsCourse

        If ChronoParamCourse.DepartDecale Then Exit Sub
        For Each MonConcurrent As DataSetElite.ConcurentsRow In ChronoConcurrents.dtConcurrents.Rows
            If MonConcurrent.RowState = DataRowState.Deleted Then Continue For
            If MonConcurrent.TpsCumule = Constantes.TEMPS_MAX OrElse MonConcurrent.DrapeauDamier OrElse TempsCourse < MonConcurrent.TpsCumule Then
                If MonConcurrent.TempsTournant <> 0 Then MonConcurrent.TempsTournant = 0
            Else
                MonConcurrent.TempsTournant = TempsCourse - MonConcurrent.TpsCumule
            End If
        Next
    End Sub

    ''' <summary>
    ''' Every minute while the enduro live page is active: downloads the stage files, then ranks
    ''' and uploads the pages (MonFTPEnduro_TransfertTerminer goes on from one file to the next).
    ''' </summary>
    Private Sub TimerLiveInternetEnduro_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerLiveInternetEnduro.Tick
        If MonFTPEnduro Is Nothing Then
            TimerLiveInternetEnduro.Stop()
            Exit Sub
        End If
        If MonFTPEnduro.TransfertEnCours OrElse FichiersEnduroATelecharger.Count > 0 OrElse FichiersEnduroAEnvoyer.Count > 0 Then Exit Sub

        Try
            IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\LiveEnduro")
            For Each FichierFTP As String In FormDemarrage.MySettings.ModeleLiveInternetEnduro.GetListeImportCourseFTP()
                FichiersEnduroATelecharger.Enqueue(FichierFTP)
            Next
            SuiteLiveInternetEnduro()
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub

#End Region

#Region "Live Internet"

    ''' <summary>
    ''' Live internet page of the race: active when the folder of the race asks for it and the
    ''' FTP server of the settings is given. The index page is sent at once, the ranking page at
    ''' the frequency of the model (TimerClassement).
    ''' </summary>
    Friend Sub LireParametreFTPLiveInternet()
        Dim MonDossier As Dossier = If(ChronoParamDossier, AfficherParamDossier)

        With FormDemarrage.MySettings
            If MonDossier IsNot Nothing AndAlso MonDossier.ActiverLiveInternet AndAlso .ServeurFTP.Hote <> "" AndAlso .ModeleLiveInternet IsNot Nothing Then
                .ModeleLiveInternet.ActiverLiveInternet = True
                If MonFTP Is Nothing Then MonFTP = New FTP(.ServeurFTP)
                FormMain.tsslLiveInternet.Visible = True
                FormMain.tspbLiveInternet.Visible = True
                FormMain.tspbLiveInternet.Value = 0

                If LiveInternet.htCaractereSpeciauxHTML Is Nothing Then LiveInternet.ObtenirCaractereSpeciauxHTML()
                .ModeleLiveInternet.GenererPageIndex()
                EnvoyerFichierLiveInternet(.ModeleLiveInternet.FichierDestination)
                DateDernierEnvoiLiveInternet = Date.MinValue
            Else
                If .ModeleLiveInternet IsNot Nothing Then .ModeleLiveInternet.ActiverLiveInternet = False
                If MonFTP IsNot Nothing Then MonFTP.AnnulerTransfert = True
                MonFTP = Nothing
                FichiersLiveInternet.Clear()
                FormMain.tsslLiveInternet.Visible = False
                FormMain.tspbLiveInternet.Visible = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Live internet page of an enduro: the stage files listed in the enduro model are fetched
    ''' from the enduro FTP server, ranked together (LiveInternet.CalculerClassementEnduro), and
    ''' the pages are put back on that server every minute.
    ''' </summary>
    Friend Sub LireParametreFTPLiveInternetEnduro()
        With FormDemarrage.MySettings
            If .ModeleLiveInternetEnduro IsNot Nothing AndAlso .ModeleLiveInternetEnduro.ActiverLiveInternetEnduro AndAlso .ServeurEnduroFTP.Hote <> "" AndAlso
               .ModeleLiveInternetEnduro.ListeImportCourseFTP IsNot Nothing AndAlso .ModeleLiveInternetEnduro.ListeImportCourseFTP.Length > 0 Then
                If MonFTPEnduro Is Nothing Then MonFTPEnduro = New FTP(.ServeurEnduroFTP)
                FormMain.tsslLiveInternetEnduro.Visible = True
                FormMain.tspbLiveInternetEnduro.Visible = True
                FormMain.tspbLiveInternetEnduro.Value = 0
                TimerLiveInternetEnduro.Start()
            Else
                TimerLiveInternetEnduro.Stop()
                If MonFTPEnduro IsNot Nothing Then MonFTPEnduro.AnnulerTransfert = True
                MonFTPEnduro = Nothing
                FichiersEnduroATelecharger.Clear()
                FichiersEnduroAEnvoyer.Clear()
                FormMain.tsslLiveInternetEnduro.Visible = False
                FormMain.tspbLiveInternetEnduro.Visible = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Ranking page of the timed race, written and sent at the frequency of the live model.
    ''' </summary>
    Private Sub EnvoyerLiveInternet()
        Dim MonModele As LiveInternet = FormDemarrage.MySettings.ModeleLiveInternet

        If MonFTP Is Nothing OrElse ChronoParamCourse Is Nothing OrElse MonModele Is Nothing OrElse Not MonModele.ActiverLiveInternet Then Exit Sub
        If MonFTP.TransfertEnCours OrElse FichiersLiveInternet.Count > 0 Then Exit Sub
        If Date.Now.Subtract(DateDernierEnvoiLiveInternet).TotalMilliseconds < Math.Max(1000, MonModele.FrequenceEnvoi) Then Exit Sub

        DateDernierEnvoiLiveInternet = Date.Now
        If LiveInternet.htCaractereSpeciauxHTML Is Nothing Then LiveInternet.ObtenirCaractereSpeciauxHTML()
        MonModele.GenererPageHTML(CType(ChronoConcurrents.dtConcurrents.Select("StatutMasquer=False", "Position"), DataSetElite.ConcurentsRow()), ChronoConcurrents.GetChampsDistinct("Categorie", "StatutMasquer=False"), ChronoParamCourse, ChronoParamDossier)
        EnvoyerFichierLiveInternet("p1.html")
    End Sub

    ''' <summary>
    ''' Sends a file of the program folder to the live FTP server, after the transfer in progress.
    ''' </summary>
    Private Sub EnvoyerFichierLiveInternet(ByVal NomFichier As String)
        If MonFTP Is Nothing Then Exit Sub
        If MonFTP.TransfertEnCours OrElse FichiersLiveInternet.Count > 0 Then
            If Not FichiersLiveInternet.Contains(NomFichier) Then FichiersLiveInternet.Enqueue(NomFichier)
        Else
            MonFTP.UploadFichierFTP(My.Application.Info.DirectoryPath & "\" & NomFichier, NomFichier, False)
        End If
    End Sub

    ''' <summary>
    ''' Next step of the enduro cycle: the next stage file to download, else (once) the ranking
    ''' pages, then the next page to upload.
    ''' </summary>
    Private Sub SuiteLiveInternetEnduro()
        Dim RepertoireEnduro As String = My.Application.Info.DirectoryPath & "\LiveEnduro"

        If MonFTPEnduro Is Nothing OrElse MonFTPEnduro.TransfertEnCours Then Exit Sub

        If FichiersEnduroATelecharger.Count > 0 Then
            Dim FichierFTP As String = FichiersEnduroATelecharger.Dequeue()
            MonFTPEnduro.DownloadFichierFTP(FichierFTP, RepertoireEnduro & "\" & FichierFTP & ".tmp", False)
            If FichiersEnduroATelecharger.Count = 0 Then FichiersEnduroAEnvoyer.Enqueue("")
        ElseIf FichiersEnduroAEnvoyer.Count > 0 Then
            Dim NomFichier As String = FichiersEnduroAEnvoyer.Dequeue()
            If NomFichier = "" Then
                ' Tous les fichiers des spéciales sont là : classement et pages
                GenererPagesLiveInternetEnduro()
                SuiteLiveInternetEnduro()
            Else
                MonFTPEnduro.UploadFichierFTP(My.Application.Info.DirectoryPath & "\" & NomFichier, NomFichier, False)
            End If
        End If
    End Sub

    Private Sub GenererPagesLiveInternetEnduro()
        Dim MonModele As LiveInternet = FormDemarrage.MySettings.ModeleLiveInternetEnduro
        Dim NbPages As Integer

        Try
            If LiveInternet.htCaractereSpeciauxHTML Is Nothing Then LiveInternet.ObtenirCaractereSpeciauxHTML()
            MonModele.GenererPageHTML(MonModele.CalculerClassementEnduro(), Nothing, Nothing, Nothing)
            MonModele.GenererPageIndex()
            ' Une page par catégorie, comme la page d'index les numérote
            NbPages = Math.Max(1, New Concurrents(Fichiers.ObtenirFichierConcurrent(MonModele.FichierConcurrent)).GetChampsDistinct("Categorie", "").Length)
            FichiersEnduroAEnvoyer.Enqueue(MonModele.FichierDestination)
            For i As Integer = 1 To NbPages
                FichiersEnduroAEnvoyer.Enqueue("p" & i.ToString & ".html")
            Next
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub

    ' Les évènements FTP arrivent sur le thread du transfert : tout passe par le thread de l'interface
    Private Sub MonFTP_ProgressionTransfert(ByVal Pourcentage As Integer) Handles MonFTP.ProgressionTransfert
        InvoquerInterface(Sub() AfficherProgression(FormMain.tspbLiveInternet, Pourcentage))
    End Sub

    Private Sub MonFTP_TransfertTerminer() Handles MonFTP.TransfertTerminer
        InvoquerInterface(Sub()
                              AfficherProgression(FormMain.tspbLiveInternet, 0)
                              If MonFTP IsNot Nothing AndAlso FichiersLiveInternet.Count > 0 Then
                                  Dim NomFichier As String = FichiersLiveInternet.Dequeue()
                                  MonFTP.UploadFichierFTP(My.Application.Info.DirectoryPath & "\" & NomFichier, NomFichier, False)
                              End If
                          End Sub)
    End Sub

    Private Sub MonFTPEnduro_ProgressionTransfert(ByVal Pourcentage As Integer) Handles MonFTPEnduro.ProgressionTransfert
        InvoquerInterface(Sub() AfficherProgression(FormMain.tspbLiveInternetEnduro, Pourcentage))
    End Sub

    Private Sub MonFTPEnduro_TransfertTerminer() Handles MonFTPEnduro.TransfertTerminer
        InvoquerInterface(Sub()
                              AfficherProgression(FormMain.tspbLiveInternetEnduro, 0)
                              SuiteLiveInternetEnduro()
                          End Sub)
    End Sub

    Private Sub AfficherProgression(ByVal MaBarre As ToolStripProgressBar, ByVal Pourcentage As Integer)
        MaBarre.Value = Math.Max(MaBarre.Minimum, Math.Min(MaBarre.Maximum, Pourcentage))
    End Sub

    ''' <summary>
    ''' Runs an action on the interface thread without waiting for it; dropped once the view is
    ''' closed.
    ''' </summary>
    Private Sub InvoquerInterface(ByVal MonAction As Action)
        Try
            If Me.IsDisposed OrElse Not Me.IsHandleCreated Then Exit Sub
            If Me.InvokeRequired Then
                Me.BeginInvoke(MonAction)
            Else
                MonAction()
            End If
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub

#End Region

#Region "Fichiers"

    ''' <summary>
    ''' Ranking of the timed race in the text file of the settings (CheminFichierTexte), read by
    ''' other programs: a title line, then one line per visible competitor in ranking order, tab
    ''' separated.
    ''' </summary>
    Private Sub EcrireClassementTexte()
        Dim MesChamps() As String
        Dim Texte As New System.Text.StringBuilder

        If ChronoParamCourse Is Nothing OrElse ChronoConcurrents Is Nothing Then Exit Sub

        Select Case ChronoParamCourse.TypeClassement
            Case Constantes.TypeClassement.NT
                MesChamps = New String() {"Position", "Numero", "Nom", "Categorie", "NbTour", "TpsCumule", "Ecart1er", "TpsTour", "MeilleurTour"}
            Case Constantes.TypeClassement.Distance
                MesChamps = New String() {"Position", "Numero", "Nom", "Categorie", "DistanceParcourue", "TpsCumule", "Ecart1er", "MeilleurTour"}
            Case Constantes.TypeClassement.Moyenne3MT
                MesChamps = New String() {"Position", "Numero", "Nom", "Categorie", "MoyenneMeilleurTour", "Ecart1er", "NbTour", "MeilleurTour"}
            Case Else
                MesChamps = New String() {"Position", "Numero", "Nom", "Categorie", "MeilleurTour", "Ecart1er", "AuTour", "NbTour", "TpsTour"}
        End Select

        For i As Integer = 0 To MesChamps.Length - 1
            If i > 0 Then Texte.Append(vbTab)
            Texte.Append(FormMain.MesIntitulesChamps(MesChamps(i)))
        Next
        Texte.AppendLine()

        For Each MonConcurrent As DataSetElite.ConcurentsRow In ChronoConcurrents.dtConcurrents.Select("StatutMasquer=False", "Position")
            For i As Integer = 0 To MesChamps.Length - 1
                If i > 0 Then Texte.Append(vbTab)
                Texte.Append(Concurrents.GetChampsConcurrents(FormMain.MesIntitulesChamps, MonConcurrent, MesChamps(i), ChronoParamCourse.PrecisionTemps, True, False, True))
            Next
            Texte.AppendLine()
        Next

        Try
            IO.File.WriteAllText(FormDemarrage.MySettings.CheminFichierTexte, Texte.ToString, System.Text.Encoding.UTF8)
        Catch ex As Exception
            ' Le fichier peut être ouvert par le programme qui le lit : il sera écrit au prochain calcul
            TraceApp.Ecrire(TraceLevel.Warning, "Fichier texte : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A race of a network event that another station is timing is shown read-only: the
    ''' competitor file of the race is watched, and each change reloads the display.
    ''' </summary>
    Private Sub ConfigurerSurveillanceReseau()
        FileSystemWatcher.EnableRaisingEvents = False
        If Not FormMain.EpreuveRepertoireReseau OrElse ChronoParamCourse IsNot Nothing OrElse AfficherParamCourse.StatutCourse <> Constantes.StatutCourse.EnCours Then Exit Sub

        Try
            Dim FichierConcurrents As String = Fichiers.ObtenirFichierConcurrent(AfficherParamCourse.PathFichier)
            FileSystemWatcher.Path = Fichiers.ObtenirRepertoireEvenement(FichierConcurrents)
            FileSystemWatcher.Filter = IO.Path.GetFileName(FichierConcurrents.Replace("\"c, IO.Path.DirectorySeparatorChar))
            FileSystemWatcher.NotifyFilter = IO.NotifyFilters.LastWrite Or IO.NotifyFilters.Size
            FileSystemWatcher.EnableRaisingEvents = True
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The timing station has written the competitors of the race shown here: race, ranking and
    ''' passages are read again, nothing is written.
    ''' </summary>
    Private Sub FileSystemWatcher_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher.Changed
        Dim MaCourse As Course

        If AfficherParamCourse Is Nothing OrElse ChronoParamCourse IsNot Nothing Then Exit Sub
        Try
            MaCourse = Course.LireParamCourse(AfficherParamCourse.PathFichier)
            If MaCourse Is Nothing Then Exit Sub
            AfficherParamCourse = MaCourse
            FormMain.ConcurrentsAfficher = New Concurrents(Fichiers.ObtenirFichierConcurrent(AfficherParamCourse.PathFichier))

            AfficherConcurrentsCourse(FormMain.ConcurrentsAfficher)
            AfficherTempsCourse()
            AfficherToursCourse()
            AfficherMeilleurTourCourse()
            DataGridViewChargerPassages()
            ArrangerCompteurDrapeauRouge()

            If AfficherParamCourse.StatutCourse <> Constantes.StatutCourse.EnCours Then FileSystemWatcher.EnableRaisingEvents = False
        Catch ex As IOException
            ' Fichier en cours d'écriture : le changement suivant le relira
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub

#End Region

End Class
