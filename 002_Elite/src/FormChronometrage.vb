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

    Private Sub FormChronometrage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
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

    Private Sub FormChronometrage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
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
        SplitContainer1.SplitterDistance = FormDemarrage.MySettings.TailleSpliterChrono * Screen.PrimaryScreen.WorkingArea.Width \ 100

        ' Setting a WithEvents field to Nothing unhooks its handlers until a new instance is
        ' assigned.
        MonFTP = Nothing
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

End Class
