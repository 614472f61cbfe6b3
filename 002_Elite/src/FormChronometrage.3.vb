' Runs the timing screen of a race: the passage grid dgvPassage shows ListePassages row for row,
' and the ranking grid dgvClassement holds one row per competitor, tagged with that competitor's
' Guid. New passages, whether typed by hand or sent by a device, pass through AjouterPassageManuel
' and RemplirPassageManuel, which write them to a passage file through Passages. After any change
' the ranking is rebuilt, either fully with RecalculerClassement or in place with
' AjouterPassageConcurrent and CalculerClassement. Two sets of state sit side by side: the
' Afficher* fields describe the race on screen, and the Chrono* fields describe the race being
' timed. Device passages of the timed race go to the Chrono file when that race is not the one
' displayed. Menu handlers act on the selected grid rows, then refresh the grids.
Partial Public Class FormChronometrage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Race, folder, competitors and passage file of the race being timed. RemplirPassageManuel
    ''' writes device passages here when this file differs from AfficherFichierPassage. A
    ''' non-Nothing ChronoParamCourse also turns on vehicle tracking in
    ''' AttribuerPassageManuelConcurrent.
    ''' </summary>
    Friend ChronoParamCourse As Course
    Friend ChronoParamDossier As Dossier
    Friend ChronoConcurrents As Concurrents
    Friend ChronoFichierPassage As String
    ''' <summary>
    ''' Transponder correspondence table (the one read answers the one used), read at the first
    ''' device passage; Nothing makes the next passage read it again.
    ''' </summary>
    Friend MaTableTR As TableTR

    ''' <summary>
    ''' Race, folder and passage file shown in the grids; every menu handler in this class edits
    ''' this race and writes to this file.
    ''' </summary>
    Friend AfficherParamCourse As Course
    Friend AfficherParamDossier As Dossier
    Friend AfficherFichierPassage As String

    ''' <summary>
    ''' Copied to ColorierLigne on each passage that RemplirPassageManuel adds to the displayed
    ''' list.
    ''' </summary>
    Dim ColorierPassage As Boolean

    ''' <summary>
    ''' Its elapsed milliseconds are added to the race time to stamp a manual passage that arrives
    ''' without a time (AjouterPassageManuel with TpsCumule 0).
    ''' </summary>
    Friend TimerStopWatch As Stopwatch

#Region "Tableau Passage"

    ''' <summary>
    ''' Guid.Empty lists every passage. Any other value limits the passage grid to that competitor.
    ''' Two menu items set it, and SupprimerConcurrents clears it when that competitor is deleted.
    ''' </summary>
    Dim IdConcurrentPassageAfficher As Guid

#End Region

    ''' <summary>
    ''' Each window is kept as a single instance. The Fermer* methods set the field back to Nothing,
    ''' so the next Afficher* call builds a fresh window instead of reusing a closed one.
    ''' </summary>
    Friend frmPassageManuel As FormPassageManuel
    Friend frmPassageNonIdentifie As FormPassageNonIdentifie
    ''' <summary>
    ''' Row i of dgvPassage shows ListePassages(i). Handlers check that SelectedRows(0).Index is
    ''' below Count before they index into the list.
    ''' </summary>
    Public ListePassages As List(Of Passage)
    ''' <summary>
    ''' Both are cleared at the start of tsmiPassagesModifier_Click. BroadcastConcurrentTour keeps,
    ''' for each competitor whose passage was edited, the lowest lap number seen. Broadcast data is
    ''' generated only when BroadcastPassages holds entries after the recalculation.
    ''' </summary>
    Public BroadcastPassages As List(Of BroadcastPassage)
    Public BroadcastConcurrentTour As Dictionary(Of Guid, Integer)

    ''' <summary>
    ''' Channel setup of the displayed race and of the timed race. Entry 0 of MonCanalChronometrage
    ''' serves competitors whose Piste is not 2, and entry 2 serves those on Piste 2.
    ''' </summary>
    Friend AfficherCanauxChronometrage As CanauxChronometrage
    Friend ChronoCanauxChronometrage As CanauxChronometrage


#Region "Drapeaux"

    ''' <summary>
    ''' One handler serves the four flag items, and the sender picks the flag. The flag is inserted
    ''' at the selected passage's time minus 1 ms, so it sorts just ahead of that passage: a passage
    ''' at 60000 gets a flag at 59999. TrierPassage then re-sorts the list.
    ''' </summary>
    Private Sub tsmiInsererDrapeauVert_Click(sender As Object, e As EventArgs) Handles tsmiInsererDrapeauVert.Click, tsmiInsererDrapeauJaune.Click, tsmiInsererDrapeauRouge.Click, tsmiInsererDrapeauDamier.Click

        Dim MonDrapeau As Byte

        If sender Is tsmiInsererDrapeauVert Then
            MonDrapeau = Constantes.Drapeaux.Vert
        ElseIf sender Is tsmiInsererDrapeauJaune Then
            MonDrapeau = Constantes.Drapeaux.Jaune
        ElseIf sender Is tsmiInsererDrapeauRouge Then
            MonDrapeau = Constantes.Drapeaux.Rouge
        ElseIf sender Is tsmiInsererDrapeauDamier Then
            MonDrapeau = Constantes.Drapeaux.Damier
        End If

        ' Guard: the selected row must map onto an entry of ListePassages.
        If dgvPassage.SelectedRows(0).Index < ListePassages.Count Then
            Dim MonPassage As Passage = ListePassages(dgvPassage.SelectedRows(0).Index)
            Dim MonDrapeauCourant As Constantes.Drapeaux = AfficherParamCourse.DrapeauCourse
            'Ajout du passage drapeau
            AjouterDrapeau(MonDrapeau, MonPassage.TpsCumule - 1, 0)

            TrierPassage()
        End If

    End Sub

#End Region

#Region "Passage"

    ''' <summary>
    ''' Shared by "identify" and "do not identify". It reads the passage behind the selected row and
    ''' either opens the matching window or undoes an earlier assignment.
    ''' </summary>
    Private Sub tsmiIdentifierConcurrent_Click(sender As Object, e As EventArgs) Handles tsmiIdentifierConcurrent.Click, tsmiNepasIdentifierConcurrent.Click

        Dim MonRow As DataGridViewRow
        Dim MonPassage As Passage
        MonRow = dgvPassage.SelectedRows(0)

        If MonRow.Index < ListePassages.Count Then
            MonPassage = ListePassages(MonRow.Index)

            If sender Is tsmiIdentifierConcurrent Then 'Nous devons identifier le concurrent

                ' A passage with no competitor, or a manual passage that is not flagged
                ' unidentified, goes to the manual window. Otherwise the passage belongs to an
                ' unidentified competitor row, which is merged through the identification dialog.
                If MonPassage.IdConcurrent = Guid.Empty OrElse (MonPassage.PassageManuel AndAlso Not MonPassage.PassageNonIdentifie) Then  'Nous devons identifier le concurrent
                    ' An open window is closed first, so the window that reopens holds only this
                    ' passage.
                    If frmPassageManuel IsNot Nothing Then
                        FermerFormPassageManuel()
                    End If
                    AfficherFormPassageManuel(MonPassage.Id, MonPassage.TpsCumule, MonPassage.IndexChronometre, MonPassage.Canal)
                Else
                    If frmPassageNonIdentifie IsNot Nothing Then
                        FermerFormPassageNonIdentifie()
                    End If
                    IdentifierConcurrentTR(FormMain.ConcurrentsAfficher.dtConcurrents.FindById(MonPassage.IdConcurrent))
                End If
            Else
                ' Undo: a manual passage is released through the passage file, while a transponder
                ' passage has its transponder taken off the competitor.
                If MonPassage.PassageManuel Then
                    NePasAttribuerPassageManuelConcurrent(MonPassage.IdConcurrent, MonRow.Index)
                Else
                    NePasIdentifierConcurrentTR(MonPassage.IdConcurrent, MonPassage.TR)
                End If
            End If

            ' Forces the grid to repaint the changed row.
            dgvPassage.Invalidate()
        End If

    End Sub

    ''' <summary>
    ''' Opens the identification dialog modally. On OK it hands the chosen competitor and the two
    ''' save check boxes to IdentifierConcurrentTRSelect. The dialog is closed and disposed in every
    ''' outcome.
    ''' </summary>
    Private Sub IdentifierConcurrentTR(ByVal MonConcurrentNonIdentifier As DataSetElite.ConcurentsRow)

        Dim frmIdentifierConcurrent As New FormIdentifierConcurrent(FormMain.ConcurrentsAfficher, AfficherParamCourse, False)

        If frmIdentifierConcurrent.ShowDialog() = DialogResult.OK Then
            IdentifierConcurrentTRSelect(MonConcurrentNonIdentifier, frmIdentifierConcurrent.MonConcurrentSelect, frmIdentifierConcurrent.chkEnregistrerDossier.Checked, frmIdentifierConcurrent.chkEnregistrerDatabase.Checked)
        End If

        frmIdentifierConcurrent.Close()
        frmIdentifierConcurrent.Dispose()

    End Sub

    ''' <summary>
    ''' Merges an unidentified competitor row into a chosen competitor. It makes sure the chosen one
    ''' exists in the displayed list, gives it the transponder, moves the passages in the file from
    ''' the placeholder Id to the chosen Id, deletes the placeholder, re-ranks, and saves if asked.
    ''' When nothing is chosen, the placeholder itself becomes a plain competitor and its record
    ''' opens.
    ''' </summary>
    Friend Sub IdentifierConcurrentTRSelect(ByVal MonConcurrentNonIdentifier As DataSetElite.ConcurentsRow, ByVal MonConcurrentSelect As DataSetElite.ConcurentsRow, ByVal EnregistrerDossier As Boolean, ByVal EnregistrerDatabase As Boolean)

        Dim MesChangementsId(1) As Guid
        Dim MesConcurrentCopies As ConcurrentsCopies
        Dim MonConcurentNonIdentifier As DataSetElite.ConcurentsRow
        Dim MonConcurrentSelectRow As DataSetElite.ConcurentsRow
        Dim MonTR As Integer
        Dim MonPilote As Byte

        If MonConcurrentSelect IsNot Nothing Then
            'Recherche d'un concurrent déjà identifié
            MonConcurrentSelectRow = FormMain.ConcurrentsAfficher.dtConcurrents.FindById(MonConcurrentSelect.Id)
            ' The chosen competitor is not in this race yet. A copy is pasted into the displayed
            ' list, then looked up again by the same Id.
            If MonConcurrentSelectRow Is Nothing Then
                MesConcurrentCopies = New ConcurrentsCopies()
                MesConcurrentCopies.CopierConcurrent(MonConcurrentSelect)
                MesConcurrentCopies.CollerConcurrent(FormMain.ConcurrentsAfficher, False, True, False, False, False, True, ConcurrentsCopies.TypeDestination.Course)
                'Il faut récupérer l'id du concurrent (création)
                MonConcurrentSelectRow = FormMain.ConcurrentsAfficher.dtConcurrents.FindById(MonConcurrentSelect.Id)
            End If

            'Récupération du TR
            If AfficherParamCourse.MultiPiloteSyvivex Then
                ' The last digit is split off as the driver: TR1 = 4527 gives MonTR 4520 and
                ' MonPilote 7, so PiloteActif becomes 7. A last digit of 0 leaves PiloteActif
                ' unchanged.
                MonTR = (MonConcurrentNonIdentifier.TR1 \ 10) * 10
                MonPilote = MonConcurrentNonIdentifier.TR1 Mod 10
                If MonPilote <> 0 Then
                    MonConcurrentSelectRow.PiloteActif = MonPilote
                End If
            Else
                MonTR = MonConcurrentNonIdentifier.TR1
            End If

            'Identification du concurrent
            With MonConcurrentSelectRow
                'Ajout du TR de l'ancien concurrent pour la sauvegarde InternetTR
                If MonTR <> 0 Then
                    ' The transponder goes into the first empty slot from TR1 to TR8. When all
                    ' eight are taken, TR9 is overwritten. A MonTR of 0 adds nothing.
                    If .TR1 = 0 Then
                        .TR1 = MonTR
                    ElseIf .TR2 = 0 Then
                        .TR2 = MonTR
                    ElseIf .TR3 = 0 Then
                        .TR3 = MonTR
                    ElseIf .TR4 = 0 Then
                        .TR4 = MonTR
                    ElseIf .TR5 = 0 Then
                        .TR5 = MonTR
                    ElseIf .TR6 = 0 Then
                        .TR6 = MonTR
                    ElseIf .TR7 = 0 Then
                        .TR7 = MonTR
                    ElseIf .TR8 = 0 Then
                        .TR8 = MonTR
                    Else
                        .TR9 = MonTR
                    End If
                End If

            End With

            'Config IdConcurentsSelect
            MesChangementsId(0) = MonConcurrentSelectRow.Id
            ' Next, the file's passages of the placeholder Id are rewritten to the chosen
            ' competitor's Id, so the ranking counts them for that competitor.
            MesChangementsId(1) = MonConcurrentNonIdentifier.Id

            'Config Passages
            Passages.IdentifierConcurrent(AfficherFichierPassage, MonConcurrentNonIdentifier.Id, MonConcurrentSelectRow.Id)

            'Suppression du concurrent non identifié
            MonConcurrentNonIdentifier.Delete()
            ' AcceptChanges removes the deleted placeholder for good before RecalculerClassement
            ' runs, so it no longer shows up in the ranking.
            FormMain.ConcurrentsAfficher.dtConcurrents.AcceptChanges()
            RecalculerClassement()

            'Enregistrement Base Internet TR et Dossier
            MesConcurrentCopies = New ConcurrentsCopies
            ' A fresh copy of the updated row, now holding its new transponder, is the one saved
            ' to the folder and the database.
            MesConcurrentCopies.CopierConcurrent(MonConcurrentSelectRow)

            ' The wait cursor covers the saves to the event file and the database.
            Cursor = Cursors.WaitCursor
            If EnregistrerDossier Then
                MesConcurrentCopies.UpdateConcurrentDansEvenement(FormMain.ConcurrentsAfficher.Fichier)
            End If
            If EnregistrerDatabase Then
                MesConcurrentCopies.UpdateConcurrentDansDatabase()
            End If
            Cursor = Cursors.Default

        Else
            'Récupération de la ligne en cours
            MonConcurentNonIdentifier = MonConcurrentNonIdentifier


            'Suppression du "Non Identifié"
            With MonConcurentNonIdentifier
                ' A "???" number is cleared, the name emptied and the unidentified flag dropped.
                ' The Id stays the same, which is why the passage call maps the Id to itself.
                If MonConcurentNonIdentifier.Numero = "???" Then .Numero = ""
                .Nom = ""
                .NonIdentifier = False
            End With

            'Config Passages
            Passages.IdentifierConcurrent(AfficherFichierPassage, MonConcurentNonIdentifier.Id, MonConcurentNonIdentifier.Id)

            ' Opens the record of the now plain competitor so its details can be filled in.
            AfficherFicheConcurrent(MonConcurentNonIdentifier.Id)

        End If

    End Sub

    ''' <summary>
    ''' Takes a transponder back from a competitor. With MultiPiloteSyvivex the driver digit is
    ''' dropped first (4527 becomes 4520), matching what IdentifierConcurrentTRSelect stored. Then
    ''' RetirerTranspondeurs is called and the ranking is rebuilt.
    ''' </summary>
    Private Sub NePasIdentifierConcurrentTR(ByVal IdAncienConcurrent As Guid, ByVal TR As Integer)

        Dim MonConcurrent As DataSetElite.ConcurentsRow

        MonConcurrent = FormMain.ConcurrentsAfficher.dtConcurrents.FindById(IdAncienConcurrent)
        If AfficherParamCourse.MultiPiloteSyvivex Then
            TR = (TR \ 10) * 10
        End If

        ' Only the first slot equal to TR is cleared. If no slot matches, the slots stay as they
        ' are.
        If MonConcurrent.TR1 = TR Then
            MonConcurrent.TR1 = 0
        ElseIf MonConcurrent.TR2 = TR Then
            MonConcurrent.TR2 = 0
        ElseIf MonConcurrent.TR3 = TR Then
            MonConcurrent.TR3 = 0
        ElseIf MonConcurrent.TR4 = TR Then
            MonConcurrent.TR4 = 0
        ElseIf MonConcurrent.TR5 = TR Then
            MonConcurrent.TR5 = 0
        ElseIf MonConcurrent.TR6 = TR Then
            MonConcurrent.TR6 = 0
        ElseIf MonConcurrent.TR7 = TR Then
            MonConcurrent.TR7 = 0
        ElseIf MonConcurrent.TR8 = TR Then
            MonConcurrent.TR8 = 0
        ElseIf MonConcurrent.TR9 = TR Then
            MonConcurrent.TR9 = 0
        End If

        FormMain.ConcurrentsAfficher.RetirerTranspondeurs(MonConcurrent, New Integer() {TR}, AfficherParamCourse.MultiPiloteSyvivex, False)

        RecalculerClassement()

    End Sub

    ''' <summary>
    ''' Scrolls the ranking to the competitor of the selected passage.
    ''' </summary>
    Private Sub tsmiConcurrentSelect_Click(sender As Object, e As EventArgs) Handles tsmiConcurrentSelect.Click

        If dgvPassage.SelectedRows(0).Index < ListePassages.Count Then
            SelectionnerConcurrent(ListePassages(dgvPassage.SelectedRows(0).Index).IdConcurrent)
        End If

    End Sub

    ''' <summary>
    ''' Scans the ranking rows for the one tagged with the Guid, clears the selection and scrolls
    ''' that row to the top. The scan stops at the first match.
    ''' </summary>
    Private Sub SelectionnerConcurrent(ByVal idConcurrent As Guid)

        For Each MonRow As DataGridViewRow In dgvClassement.Rows
            If CType(MonRow.Tag, Guid) = idConcurrent Then
                dgvClassement.ClearSelection()
                dgvClassement.FirstDisplayedScrollingRowIndex = MonRow.Index
                Exit For
            End If
        Next

    End Sub

#Region "Passage Manuel"

    ''' <summary>
    ''' Only while StatutCourse is not 0. It uses chronometer index 0, channel 1 and time 0, which
    ''' means the current race time.
    ''' </summary>
    Private Sub tsmiPassageManuelAjouter_Click(sender As Object, e As EventArgs) Handles tsmiPassageManuelAjouter.Click

        If AfficherParamCourse.StatutCourse <> 0 Then
            AjouterPassageManuel(0, 1, 0, True)
        End If

    End Sub

    ''' <summary>
    ''' Inserts an unassigned passage just after the selected one.
    ''' </summary>
    Private Sub tsmiPassageManuelInserer_Click(sender As Object, e As EventArgs) Handles tsmiPassageManuelInserer.Click
        InsererPassageManuel()
    End Sub

    ''' <summary>
    ''' Gives the selected passage's time to every visible competitor, in ranking order. It needs a
    ''' race with a status other than 0 and exactly one selected row.
    ''' </summary>
    Private Sub tsmiAttribuerPassageAuxConcurrents_Click(sender As Object, e As EventArgs) Handles tsmiPassageAttribuerPassageAuxConcurrents.Click

        If dgvPassage.SelectedRows(0).Index < ListePassages.Count AndAlso AfficherParamCourse.StatutCourse <> 0 AndAlso dgvPassage.SelectedRows.Count = 1 Then
            Dim MonPassage As Passage = ListePassages(dgvPassage.SelectedRows(0).Index)
            Dim mesconcurrents() As DataSetElite.ConcurentsRow
            Dim x As Integer
            Dim id As Guid = MonPassage.IdConcurrent
            Dim b As Boolean
            ' The passage is reset to a manual passage with no transponder and Statut 1 before it
            ' is written once per competitor.
            MonPassage.HeurePassage = Date.Now
            MonPassage.Reception = 0
            MonPassage.Accus = 0
            MonPassage.Niveau = 0
            MonPassage.TR = 0
            MonPassage.Statut = 1


            mesconcurrents = FormMain.ConcurrentsAfficher.dtConcurrents.Select("StatutMasquer=False", "Position")
            For x = 0 To mesconcurrents.Length - 1
                ' The competitor who already owns the passage is skipped, so that competitor gets
                ' no duplicate.
                If id = mesconcurrents(x).Id Then
                    Continue For
                End If

                ' The channel follows each competitor's track: entry 2 for Piste 2, entry 0 for
                ' any other.
                If mesconcurrents(x).Piste <> 2 Then
                    MonPassage.IndexChronometre = AfficherCanauxChronometrage.MonCanalChronometrage(0).IndexChronometre
                    MonPassage.Canal = AfficherCanauxChronometrage.MonCanalChronometrage(0).Canal
                Else
                    MonPassage.IndexChronometre = AfficherCanauxChronometrage.MonCanalChronometrage(2).IndexChronometre
                    MonPassage.Canal = AfficherCanauxChronometrage.MonCanalChronometrage(2).Canal
                End If
                MonPassage.IdConcurrent = mesconcurrents(x).Id
                ' Each pass of the loop writes the passage with the next competitor's Id; the b
                ' flag is not read.
                Passages.EcrirePassageAjouter(AfficherFichierPassage, MonPassage, b, AfficherParamCourse, AfficherCanauxChronometrage)
            Next

            RecalculerClassement()
        End If

    End Sub

    ''' <summary>
    ''' Adds an unassigned passage 1 ms after the selected one, on the same chronometer and channel.
    ''' A selected passage at 125000 gives a new one at 125001, which TrierPassage places right
    ''' after it.
    ''' </summary>
    Friend Sub InsererPassageManuel()

        If dgvPassage.SelectedRows(0).Index < ListePassages.Count AndAlso AfficherParamCourse.StatutCourse <> 0 AndAlso dgvPassage.SelectedRows.Count = 1 Then
            Dim MonIdPassage As Integer
            Dim Nouveau As Boolean
            Dim monpassagechrono As New ChronometresConnexions.PassageChronometre
            Dim MonPassage As Passage = ListePassages(dgvPassage.SelectedRows(0).Index)

            ' The fields are reset as RemplirPassageManuel does for a new passage: no transponder,
            ' no competitor, Statut 0, Info 1.
            MonPassage.TpsCumule += 1
            MonPassage.TpsCellule = 0
            MonPassage.HeurePassage = Date.Now
            MonPassage.Reception = 0
            MonPassage.Accus = 0
            MonPassage.Niveau = 0
            MonPassage.TR = 0
            MonPassage.IdConcurrent = Guid.Empty
            MonPassage.Statut = 0
            MonPassage.Info = 1

            MonIdPassage = Passages.EcrirePassageAjouter(AfficherFichierPassage, MonPassage, Nouveau, AfficherParamCourse, AfficherCanauxChronometrage)
            TrierPassage()

        End If

    End Sub

    ''' <summary>
    ''' Builds a PassageChronometre as a device would send it and hands it to RemplirPassageManuel.
    ''' With TpsCumule 0, the time is the race time plus the stopwatch: 600000 + 1500 elapsed gives
    ''' 601500.
    ''' </summary>
    Friend Sub AjouterPassageManuel(Optional ByVal IndexChronometre As Byte = 0, Optional ByVal Canal As Byte = 1, Optional ByVal TpsCumule As Integer = 0, Optional ByVal PassageManuel As Boolean = True)


        Dim monpassagechrono As New ChronometresConnexions.PassageChronometre

        monpassagechrono.Canal = Canal
        monpassagechrono.IndexChronometre = IndexChronometre
        If TpsCumule = 0 Then
            monpassagechrono.Temps = AfficherParamCourse.ObtenirTempsCourseFormatDecodeur + CInt(TimerStopWatch.ElapsedMilliseconds)
        Else
            monpassagechrono.Temps = TpsCumule
        End If
        monpassagechrono.HeurePC = Date.Now

        ' Reception 0 marks a manual passage. The value 255 makes RemplirPassageManuel copy the
        ' time into TpsCellule as well.
        If PassageManuel = True Then
            monpassagechrono.Reception = 0
        Else
            monpassagechrono.Reception = 255
        End If

        ' Carries the race's current flag onto the new passage.
        RemplirPassageManuel(AfficherParamCourse.DrapeauCourse, monpassagechrono, PassageManuel)

    End Sub

    ''' <summary>
    ''' Turns a device or manual record into a Passage and writes it to a passage file. For the
    ''' displayed race it also adds the row to the grid and may open the manual window.
    ''' PassageLogiciel True always targets the displayed race.
    ''' </summary>
    Friend Sub RemplirPassageManuel(ByVal Drapeau As Byte, ByVal MonPassageChronometre As ChronometresConnexions.PassageChronometre, ByVal PassageLogiciel As Boolean)

        Dim MonIdPassage As Integer
        Dim NouveauPassage As Boolean
        Dim MonPassage As New Passage()

        ' A flag value of 4 is stored as 0; every other value is kept as it is.
        If Drapeau = 4 Then
            MonPassage.Drapeau = 0
        Else
            MonPassage.Drapeau = Drapeau
        End If

        MonPassage.IndexChronometre = MonPassageChronometre.IndexChronometre
        MonPassage.Canal = MonPassageChronometre.Canal

        ' Reception 255 sets TpsCellule to the same time as TpsCumule; any other reception leaves
        ' TpsCellule at 0.
        If MonPassageChronometre.Reception = 255 Then
            MonPassage.TpsCumule = MonPassageChronometre.Temps
            MonPassage.TpsCellule = MonPassageChronometre.Temps
        Else
            MonPassage.TpsCumule = MonPassageChronometre.Temps
            MonPassage.TpsCellule = 0
        End If
        MonPassage.HeurePassage = MonPassageChronometre.HeurePC
        MonPassage.Reception = MonPassageChronometre.Reception
        MonPassage.Accus = MonPassageChronometre.Accus
        MonPassage.Niveau = MonPassageChronometre.Niveau
        MonPassage.TR = MonPassageChronometre.TR
        ' Only received passages (Reception not 0) go through the transponder table. The table is
        ' read once and kept, and a number missing from the table keeps its own value. Manual
        ' passages keep their TR as given.
        If MonPassageChronometre.Reception <> 0 Then
            If MaTableTR Is Nothing Then MaTableTR = TableTR.Lire()
            If MaTableTR.TR.ContainsKey(MonPassage.TR) Then MonPassage.TR = MaTableTR.TR(MonPassage.TR)
        End If
        MonPassage.Bruit = MonPassageChronometre.Bruit
        ' A new passage starts with no competitor, Statut 0 and Info 1; assigning it to a
        ' competitor happens later.
        MonPassage.IdConcurrent = Guid.Empty
        MonPassage.Statut = 0
        MonPassage.Info = 1
        MonPassage.MonCanalChronometrage = New CanalChronometrage(MonPassage.IndexChronometre, MonPassage.Canal)

        ' A device passage of a timed race that is not on screen goes only to the Chrono file,
        ' with the Chrono race and channels, and the grids are left alone.
        If PassageLogiciel = False AndAlso AfficherFichierPassage <> ChronoFichierPassage Then
            MonIdPassage = Passages.EcrirePassageAjouter(ChronoFichierPassage, MonPassage, NouveauPassage, ChronoParamCourse, ChronoCanauxChronometrage)
        Else
            MonIdPassage = Passages.EcrirePassageAjouter(AfficherFichierPassage, MonPassage, NouveauPassage, AfficherParamCourse, AfficherCanauxChronometrage)
            MonPassage.ColorierLigne = ColorierPassage

            ' The grid is updated only while the timing form is the active one.
            If FormMain.IndexFormActive = Constantes.FormActive.Chronometrage Then
                ' When NouveauPassage comes back False, the single row is appended and the view
                ' scrolls to it. When it is True, the whole grid is reloaded.
                If NouveauPassage = False Then
                    ConvertirPassageVersRow(MonPassage, MonIdPassage, Nothing)
                    ListePassages.Add(MonPassage)
                    dgvPassage.RowCount += 1
                    AfficheDernierPassage()
                Else
                    DataGridViewChargerPassages()
                End If

                If AfficherCanauxChronometrage.EstCanalStandard(MonPassage.MonCanalChronometrage, 1) Then
                    ' A manual passage on standard channel 1 always opens the manual window. A
                    ' cell passage (no transponder) opens it only if the setting asks for it; a
                    ' transponder passage is assigned by IdentifierPassagesTR.
                    If MonPassageChronometre.Reception = 0 OrElse (MonPassageChronometre.TR = 0 AndAlso FormDemarrage.MySettings.AfficherFenetrePassageManuelSiCellule) Then
                        AfficherFormPassageManuel(MonIdPassage, MonPassage.TpsCumule, MonPassage.IndexChronometre, MonPassage.Canal)
                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Creates the window on first use and shows it once with FormMain as owner. It then queues
    ''' this passage and brings the window forward.
    ''' </summary>
    Private Sub AfficherFormPassageManuel(ByVal IdPassage As Integer, ByVal TpsCumule As Integer, ByVal IndexChronometre As Byte, Canal As Byte)

        If frmPassageManuel Is Nothing Then frmPassageManuel = New FormPassageManuel()
        If Not frmPassageManuel.Visible Then
            frmPassageManuel.Visible = True
            frmPassageManuel.Owner = FormMain
        End If
        frmPassageManuel.AjouterPassageManuel(IdPassage, TpsCumule, IndexChronometre, Canal)
        frmPassageManuel.Activate()

    End Sub

    ''' <summary>
    ''' The field is set to Nothing even if Close is skipped, so the next call to
    ''' AfficherFormPassageManuel builds a new window.
    ''' </summary>
    Friend Sub FermerFormPassageManuel()
        If frmPassageManuel IsNot Nothing Then
            frmPassageManuel.Close()
        End If
        frmPassageManuel = Nothing
    End Sub

    ''' <summary>
    ''' Same pattern as AfficherFormPassageManuel, but without Activate, so focus stays where it is.
    ''' </summary>
    Private Sub AfficherFormPassageNonIdentifie(ByVal IdPassage As Integer, ByVal IdConcurrent As Guid)

        If frmPassageNonIdentifie Is Nothing Then frmPassageNonIdentifie = New FormPassageNonIdentifie()
        If Not frmPassageNonIdentifie.Visible Then
            frmPassageNonIdentifie.Visible = True
            frmPassageNonIdentifie.Owner = FormMain
        End If
        frmPassageNonIdentifie.AjouterPassageNonIdentifie(IdPassage, IdConcurrent)

    End Sub

    Friend Sub FermerFormPassageNonIdentifie()
        If frmPassageNonIdentifie IsNot Nothing Then
            frmPassageNonIdentifie.Close()
        End If
        frmPassageNonIdentifie = Nothing
    End Sub

    ''' <summary>
    ''' Linear search of the displayed list by passage Id. It returns -1 when the passage is not
    ''' listed, for example while the grid shows a single competitor.
    ''' </summary>
    Public Function RechercheIdPassage(ByVal idPassage As Integer) As Integer
        For i As Integer = 0 To ListePassages.Count - 1
            If ListePassages(i).Id = idPassage Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Assigns a manual passage to a competitor. It reads the passage from the file, assigns it
    ''' through Passages and works out whether the channel is standard for the competitor's track.
    ''' It then updates the ranking in place or fully, checks for a leader finish, and feeds vehicle
    ''' tracking.
    ''' </summary>
    Public Sub AttribuerPassageManuelConcurrent(ByVal idConcurrent As Guid, ByVal IdPassage As Integer, ByVal IndexChronometre As Byte, Canal As Byte, ByVal TpsCumule As Integer)

        Dim Position As Integer
        Dim IdAncienConcurrent As Guid
        Dim MonConcurrent As DataSetElite.ConcurentsRow
        Dim MonPassage As Passage
        Dim ColorierLigne As Boolean = False

        MonPassage = Passages.LirePassageFichier(AfficherFichierPassage, IdPassage)
        IdAncienConcurrent = MonPassage.IdConcurrent
        MonConcurrent = FormMain.ConcurrentsAfficher.dtConcurrents.FindById(idConcurrent)
        MonPassage = Passages.AttribuerPassageManuel(AfficherFichierPassage, IdPassage, MonConcurrent, IndexChronometre, Canal, TpsCumule, ColorierLigne, AfficherParamCourse, AfficherCanauxChronometrage)

        'Verif passage standard // Secteur
        MonPassage.MonCanalChronometrage = New CanalChronometrage(IndexChronometre, Canal)
        ' Whether the channel is standard depends on the competitor's own track (Piste).
        MonPassage.EstCanalStandard = AfficherCanauxChronometrage.EstCanalStandard(MonPassage.MonCanalChronometrage, MonConcurrent.Piste)
        MonPassage.Id = IdPassage

        'Si canal standard pour la piste // un secteur
        If MonPassage.EstCanalStandard OrElse AfficherCanauxChronometrage.ObtenirNumSecteur(MonPassage.MonCanalChronometrage) <> -1 Then
            If Not MonConcurrent.DrapeauDamier Then
                MonConcurrent.NouveauPassage = True
            End If
        End If

        'Récupération Passage et configuration concurrent
        If MonConcurrent.TpsCumule = Constantes.TEMPS_MAX OrElse MonPassage.TpsCumule > MonConcurrent.TpsCumule Then
            Passages.RemplirPassage(MonPassage, MonConcurrent, AfficherParamCourse, AfficherParamDossier, AfficherCanauxChronometrage)

            Position = RechercheIdPassage(IdPassage)

            ' A passage missing from the displayed list is still counted, through a full
            ' recalculation.
            If Position <> -1 Then
                'Configuration passage dans le fichier
                Passages.EcrirePassageFichier(AfficherFichierPassage, MonPassage, MonPassage.Id, False, AfficherParamCourse, AfficherCanauxChronometrage)
                ListePassages(Position) = MonPassage
                ConvertirPassageVersRow(MonPassage, IdPassage, MonConcurrent)
                AjouterPassageConcurrent(MonPassage, MonConcurrent, AfficherParamCourse, AfficherParamDossier, False)
                CalculerClassement(AfficherParamCourse, FormMain.ConcurrentsAfficher, True)
                dgvPassage.Invalidate()
            Else
                RecalculerClassement()
            End If
        Else
            RecalculerClassement()
        End If

        'Récupération passage arrivé du leader
        If (AfficherCanauxChronometrage.MonCanalChronometrage(0).EstEgal(MonPassage.MonCanalChronometrage) OrElse (AfficherCanauxChronometrage.MonCanalChronometrage(2).EstEgal(MonPassage.MonCanalChronometrage) AndAlso AfficherParamCourse.AutoriserDamierSiBOX)) AndAlso Passages.VerifierArriveeAutomatique(AfficherParamCourse, MonConcurrent, MonPassage) Then

            MonPassage.Drapeau = 3
            If AfficherParamCourse.DepartDecale = False AndAlso AfficherParamCourse.DrapeauCourse <> 3 Then
                DrapeauDamier(TpsCumule - 1)
                AfficherParamCourse.DrapeauCourse = 3
            End If
            TrierPassage()
            If frmPassageManuel IsNot Nothing Then FermerFormPassageManuel()
        End If

        'Si Course Génération TV
        If ChronoParamCourse IsNot Nothing Then
            ' Runs only while a race is being timed. It covers identified competitors that are
            ' visible or whose number starts with "SC". With TypeClassement 1, the vehicle is
            ' marked for a standard passage carrying Info bit 8, or for a non-standard passage by
            ' position 1.
            Dim VehiculeTravelling As Boolean = False
            If Not MonConcurrent.NonIdentifier AndAlso (Not MonConcurrent.StatutMasquer OrElse MonConcurrent.Numero.StartsWith("SC")) Then
                If ChronoParamCourse.TypeClassement = 1 Then
                    If MonPassage.EstCanalStandard AndAlso (MonPassage.Info And 8) = 8 Then
                        VehiculeTravelling = True
                    ElseIf Not MonPassage.EstCanalStandard AndAlso MonConcurrent.Position = 1 Then
                        VehiculeTravelling = True
                    End If
                End If
                MesParametresTvServeur.AjouterVehiculeTracking(MonConcurrent, VehiculeTravelling)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Releases the manual passage shown at this row index in the file, then rebuilds the ranking.
    ''' </summary>
    Public Sub NePasAttribuerPassageManuelConcurrent(ByVal idConcurrent As Guid, ByVal indexRow As Integer)

        If indexRow < ListePassages.Count Then
            Passages.NePasAttribuerPassageManuel(AfficherFichierPassage, ListePassages(indexRow).Id)
            RecalculerClassement()
        End If

    End Sub

#End Region

#End Region

#Region "Tableau"

    ''' <summary>
    ''' Toggle. While all passages are shown and a row is selected, the list narrows to that
    ''' passage's competitor; otherwise it goes back to showing all. The manual and unidentified
    ''' windows are closed when the list narrows.
    ''' </summary>
    Private Sub tsmiAfficherTousLesPassages_Click(sender As Object, e As EventArgs) Handles tsmiPassagesAfficher.Click

        If IdConcurrentPassageAfficher = Guid.Empty AndAlso dgvPassage.SelectedRows.Count <> 0 AndAlso dgvPassage.SelectedRows(0).Index < ListePassages.Count Then
            IdConcurrentPassageAfficher = ListePassages(dgvPassage.SelectedRows(0).Index).IdConcurrent
            lblInfoPassage.Text = My.Resources.lang.ListePassages & " : " & Concurrents.RetourneInfoConcurrent(FormMain.MesIntitulesChamps, FormMain.ConcurrentsAfficher.ObtenirConcurrentParId(New Guid() {IdConcurrentPassageAfficher})(0))
            If frmPassageManuel IsNot Nothing Then FermerFormPassageManuel()
            If frmPassageNonIdentifie IsNot Nothing Then FermerFormPassageNonIdentifie()
        Else
            IdConcurrentPassageAfficher = Guid.Empty
            lblInfoPassage.Text = My.Resources.lang.ListePassages & " :"
        End If

        DataGridViewChargerPassages()

    End Sub

#End Region

    ''' <summary>
    ''' Edits a passage's time, chronometer and channel in a modal dialog. A time change may be
    ''' logged, the passage is rewritten, the ranking rebuilt, and broadcast data sent for edited
    ''' passages.
    ''' </summary>
    Private Sub tsmiPassagesModifier_Click(sender As Object, e As EventArgs) Handles tsmiPassagesModifier.Click

        Dim MonRow As DataGridViewRow
        Dim MonPassage As Passage
        Dim MonConcurrent As DataSetElite.ConcurentsRow
        Dim frmPassageModifier As FormPassageModifier
        Dim Nouveau As Boolean

        MonRow = dgvPassage.SelectedRows(0)
        If MonRow.Index < ListePassages.Count Then

            BroadcastConcurrentTour.Clear()
            BroadcastPassages.Clear()

            MonPassage = ListePassages(MonRow.Index)
            MonConcurrent = FormMain.ConcurrentsAfficher.dtConcurrents.FindById(MonPassage.IdConcurrent)

            frmPassageModifier = New FormPassageModifier(Concurrents.RetourneInfoConcurrent(FormMain.MesIntitulesChamps, MonConcurrent), (MonRow.Index + 1).ToString, MonPassage.TpsCumule, MonPassage.IndexChronometre, MonPassage.Canal)
            If frmPassageModifier.ShowDialog = DialogResult.OK Then


                ' The action line is written only outside slave mode, for a passage with a
                ' competitor whose time actually changed.
                If FormDemarrage.MySettings.MessagesModeEsclave = False Then
                    If MonPassage.IdConcurrent <> Guid.Empty AndAlso MonPassage.TpsCumule <> frmPassageModifier.mhTpsCumule.Valeur Then
                        If Not MonConcurrent Is Nothing Then

                            Dim myMessageAction As New System.Text.StringBuilder()
                            ' The line reads: time of day, number, the lap of the passage, then a
                            ' sign and the absolute difference. Going from 90500 to 90000 writes
                            ' "-" followed by 500 ms in the conversion format.
                            myMessageAction.Append(Date.Now.ToString("HH:mm:ss") & vbTab & FormMain.MesIntitulesChamps("Numero") & " " & MonConcurrent.Numero & vbTab & FormMain.MesIntitulesChamps("TpsCumule") & " " & FormMain.MesIntitulesChamps("AuTour") & " " & MonPassage.NbTour & vbTab)
                            If frmPassageModifier.mhTpsCumule.Valeur > MonPassage.TpsCumule Then
                                myMessageAction.Append("+")
                            Else
                                myMessageAction.Append("-")
                            End If

                            myMessageAction.AppendLine(ConversionHeure.FromMillseconde(Math.Abs(MonPassage.TpsCumule - frmPassageModifier.mhTpsCumule.Valeur), ConversionHeure.AfficherFormat.SansLesZeros, ConversionHeure.PrecisionTemps.Millieme))
                            System.IO.File.AppendAllText(Fichiers.ObtenirFichierActions(AfficherParamCourse.Id), myMessageAction.ToString, System.Text.Encoding.UTF8)
                        End If
                    End If
                End If

                MonPassage.TpsCumule = frmPassageModifier.mhTpsCumule.Valeur
                MonPassage.IndexChronometre = CType(frmPassageModifier.cbChronometre.SelectedValue, Byte)
                MonPassage.Canal = CType(frmPassageModifier.cbCanal.SelectedValue, Byte)

                Passages.EcrirePassageFichier(AfficherFichierPassage, MonPassage, MonPassage.Id, Nouveau, AfficherParamCourse, AfficherCanauxChronometrage)
                If MesParametresTvServeur.MonBroadcast.ActiverPassageModifie AndAlso MonPassage.IdConcurrent <> Guid.Empty Then
                    ' Keeps the lowest edited lap per competitor: editing lap 5 and then lap 3
                    ' leaves 3.
                    If Not BroadcastConcurrentTour.ContainsKey(MonPassage.IdConcurrent) Then
                        BroadcastConcurrentTour.Add(MonPassage.IdConcurrent, MonPassage.NbTour)
                    ElseIf BroadcastConcurrentTour(MonPassage.IdConcurrent) > MonPassage.NbTour Then
                        BroadcastConcurrentTour(MonPassage.IdConcurrent) = MonPassage.NbTour
                    End If
                End If

                RecalculerClassement()


                ' Broadcast data is built for the displayed race. The broadcast competitors are
                ' then set back to the timed race when there is one.
                If BroadcastPassages.Count <> 0 Then
                    MesParametresTvServeur.InitialiserConcurrentsBroadcast(FormMain.ConcurrentsAfficher, AfficherParamDossier, AfficherParamCourse)
                    MesParametresTvServeur.GenererDonneesBroadcastCourse()
                    MesParametresTvServeur.GenererDonneesBroadcastPassagesModifies(BroadcastPassages)

                    If ChronoConcurrents IsNot Nothing Then
                        MesParametresTvServeur.InitialiserConcurrentsBroadcast(ChronoConcurrents, ChronoParamDossier, ChronoParamCourse)
                    End If
                End If

            End If

            ' The dialog is disposed whether or not it returned OK.
            frmPassageModifier.Close()
            frmPassageModifier.Dispose()

        End If

    End Sub

#Region "dgvClassement"

    ''' <summary>
    ''' Does nothing on a network event folder while StatutCourse is 1. Otherwise an unidentified
    ''' competitor opens identification, and any other competitor opens its record.
    ''' </summary>
    Private Sub dgvClassement_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvClassement.CellMouseDoubleClick

        If FormMain.EpreuveRepertoireReseau AndAlso AfficherParamCourse.StatutCourse = 1 Then
            Exit Sub
        End If

        If e.RowIndex <> -1 Then
            Dim MaLigneConcurrent As DataSetElite.ConcurentsRow = FormMain.ConcurrentsAfficher.dtConcurrents.FindById(CType(dgvClassement.Rows(e.RowIndex).Tag, Guid))

            If Not MaLigneConcurrent.NonIdentifier Then
                AfficherFicheConcurrent(MaLigneConcurrent.Id)
            Else
                IdentifierConcurrentTR(MaLigneConcurrent)
            End If
        End If

    End Sub

    Private Sub dgvClassement_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvClassement.CellMouseDown

        ' A right click selects only the clicked row, unless several rows are already selected, so
        ' the context menu can act on a multiple selection.
        If e.RowIndex <> -1 AndAlso e.Button = System.Windows.Forms.MouseButtons.Right AndAlso dgvClassement.SelectedRows.Count <= 1 Then
            dgvClassement.ClearSelection()
            dgvClassement.Rows(e.RowIndex).Selected = True
        End If

    End Sub

    Private Sub dgvClassement_SelectionChanged(sender As Object, e As EventArgs) Handles dgvClassement.SelectionChanged

        ' The main form's Copy item follows whether any ranking row is selected.
        If dgvClassement.SelectedRows.Count >= 1 Then
            FormMain.tsmiCopier.Enabled = True
        Else
            FormMain.tsmiCopier.Enabled = False
        End If

    End Sub

#End Region

#Region "Concurrents"

    ''' <summary>
    ''' Display filter of the ranking (a DataTable.Select expression built from a filter model),
    ''' and the name of that model; empty without a filter.
    ''' </summary>
    Private FiltreConcurrents As String = ""
    Private NomFiltreConcurrents As String = ""

    ''' <summary>
    ''' Fills the ranking grid with the competitors in ranking order: without the hidden ones while
    ''' FormMain's hide button is down, and only those of the active filter. The selected
    ''' competitors and the scrolling are kept.
    ''' </summary>
    Friend Sub AfficherConcurrentsCourse(ByVal MesConcurrents As Concurrents)
        ' Fills the ranking from the filter. With the hide button down, filter A OR B becomes
        ' "StatutMasquer=False AND ((A) OR (B))", and an empty filter becomes
        ' "StatutMasquer=False". Rows are sorted by Position.
        Dim Filtre As String = FiltreConcurrents
        Dim MesSelections() As Guid
        Dim PremiereLigne As Integer
        Dim MesRows() As DataSetElite.ConcurentsRow

        If MesConcurrents Is Nothing Then Exit Sub

        If FormMain.tsbConcurrentMasquer.Checked Then Filtre = If(Filtre = "", "StatutMasquer=False", "StatutMasquer=False AND (" & Filtre & ")")

        ' A filter expression that the table rejects is traced, and every competitor is shown
        ' instead.
        Try
            MesRows = CType(MesConcurrents.dtConcurrents.Select(Filtre, "Position"), DataSetElite.ConcurentsRow())
        Catch ex As Exception
            ' Un modèle de filtre qui ne convient pas à cette course : tous les concurrents
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
            MesRows = CType(MesConcurrents.dtConcurrents.Select("", "Position"), DataSetElite.ConcurentsRow())
        End Try

        ' Selection and scroll are captured before the grid is rebuilt, then restored by Guid. Row
        ' 0 needs no restore, an index past the new row count is skipped, and an
        ' InvalidOperationException when scrolling is ignored.
        MesSelections = dgvClassement.GetIdConcurrentsSelected()
        PremiereLigne = dgvClassement.FirstDisplayedScrollingRowIndex

        dgvClassement.AfficherConcurrents(MesRows, AfficherParamCourse)

        dgvClassement.ClearSelection()
        For Each MaLigne As DataGridViewRow In dgvClassement.Rows
            If Array.IndexOf(MesSelections, CType(MaLigne.Tag, Guid)) <> -1 Then MaLigne.Selected = True
        Next
        If PremiereLigne > 0 AndAlso PremiereLigne < dgvClassement.RowCount Then
            Try
                dgvClassement.FirstDisplayedScrollingRowIndex = PremiereLigne
            Catch ex As InvalidOperationException
            End Try
        End If

        ' The label shows the race name and the number of rows displayed.
        If AfficherParamCourse IsNot Nothing Then lblInfoClassement.Text = My.Resources.lang.Classement & " : " & AfficherParamCourse.NomCourse & " (" & MesRows.Length.ToString & ")"
    End Sub

    ''' <summary>
    ''' Competitors of the selected rows of the ranking.
    ''' </summary>
    Private Function ObtenirConcurrentsSelectionnes() As DataSetElite.ConcurentsRow()
        Dim MesConcurrents As New List(Of DataSetElite.ConcurentsRow)

        ' Selected Ids with no matching row are left out, so the array may be shorter than the
        ' selection.
        If FormMain.ConcurrentsAfficher Is Nothing Then Return MesConcurrents.ToArray
        For Each MonConcurrent As DataSetElite.ConcurentsRow In FormMain.ConcurrentsAfficher.ObtenirConcurrentParId(dgvClassement.GetIdConcurrentsSelected())
            If MonConcurrent IsNot Nothing Then MesConcurrents.Add(MonConcurrent)
        Next
        Return MesConcurrents.ToArray
    End Function

    ''' <summary>
    ''' One line of the action history of the displayed race (menu Historique des actions).
    ''' </summary>
    Private Sub EcrireAction(ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal Texte As String)
        ' Nothing is written in slave mode or without a race. A failed write is traced, not
        ' raised. Line format: time, number, text.
        If FormDemarrage.MySettings.MessagesModeEsclave OrElse AfficherParamCourse Is Nothing Then Exit Sub
        Try
            System.IO.File.AppendAllText(Fichiers.ObtenirFichierActions(AfficherParamCourse.Id), Date.Now.ToString("HH:mm:ss") & vbTab & FormMain.MesIntitulesChamps("Numero") & " " & MonConcurrent.Numero & vbTab & Texte & Environment.NewLine, System.Text.Encoding.UTF8)
        Catch ex As Exception
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Competitor record of the displayed race (double-click, or after an identification without a
    ''' known competitor).
    ''' </summary>
    Friend Sub AfficherFicheConcurrent(ByVal IdConcurrent As Guid)
        Dim MonConcurrent As DataSetElite.ConcurentsRow = FormMain.ConcurrentsAfficher.dtConcurrents.FindById(IdConcurrent)

        ' An unknown Id does nothing.
        If MonConcurrent Is Nothing Then Exit Sub
        ModifierConcurrents(New DataSetElite.ConcurentsRow() {MonConcurrent}, My.Resources.lang.ModifierConcurrent)
    End Sub

    ''' <summary>
    ''' Edits one or several competitors in the record dialog; the changes may also go to the
    ''' folder (the other lists of the event) and to the database. A transponder identifies one
    ''' competitor only.
    ''' </summary>
    Private Sub ModifierConcurrents(ByVal MesConcurrents() As DataSetElite.ConcurentsRow, ByVal Titre As String)
        Using frmFiche As New FormFicheConcurrent(MesConcurrents, Titre)
            ' Exit Sub here leaves the method, so a cancelled dialog also skips
            ' RecalculerClassement.
            If frmFiche.ShowDialog(FormMain) <> DialogResult.OK Then Exit Sub

            For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents
                ' After OK, each edited competitor's transponders go through RetirerTranspondeurs
                ' before anything is saved.
                RetirerTranspondeursAutres(MonConcurrent)
            Next
            EnregistrerConcurrents(MesConcurrents, frmFiche.chkEnregistrerDossier.Checked, frmFiche.chkEnregistrerDatabase.Checked, False)
        End Using

        RecalculerClassement()
    End Sub

    ''' <summary>
    ''' Collects every non-zero transponder slot from TR1 to TR(NB_CHAMPS_TR) and passes them, with
    ''' the competitor, to RetirerTranspondeurs. With no transponders, no call is made.
    ''' </summary>
    Private Sub RetirerTranspondeursAutres(ByVal MonConcurrent As DataSetElite.ConcurentsRow)
        Dim MesTR As New List(Of Integer)

        For i As Integer = 1 To Constantes.NB_CHAMPS_TR
            If CInt(MonConcurrent("TR" & i.ToString)) <> 0 Then MesTR.Add(CInt(MonConcurrent("TR" & i.ToString)))
        Next
        If MesTR.Count > 0 Then FormMain.ConcurrentsAfficher.RetirerTranspondeurs(MonConcurrent, MesTR.ToArray, AfficherParamCourse.MultiPiloteSyvivex, False)
    End Sub

    ''' <summary>
    ''' Carries competitors of the race into the folder (a new competitor is added to it, a known
    ''' one updated in every list of the event) and into the database.
    ''' </summary>
    Private Sub EnregistrerConcurrents(ByVal MesConcurrents() As DataSetElite.ConcurentsRow, ByVal EnregistrerDossier As Boolean, ByVal EnregistrerDatabase As Boolean, ByVal Nouveau As Boolean)
        Dim MesConcurrentCopies As New ConcurrentsCopies

        ' With both boxes unchecked, nothing is copied or saved.
        If Not EnregistrerDossier AndAlso Not EnregistrerDatabase Then Exit Sub
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents
            MesConcurrentCopies.CopierConcurrent(MonConcurrent)
        Next

        Cursor = Cursors.WaitCursor
        Try
            If EnregistrerDossier Then
                ' A new competitor is pasted into the folder's competitor list when one is loaded.
                ' Otherwise it is updated in the event file. Errors are traced, and the cursor is
                ' restored in every case.
                If Nouveau AndAlso AfficherConcurrentsDossier IsNot Nothing Then
                    MesConcurrentCopies.CollerConcurrent(AfficherConcurrentsDossier, True, True, False, False, False, True, ConcurrentsCopies.TypeDestination.Dossier)
                Else
                    MesConcurrentCopies.UpdateConcurrentDansEvenement(FormMain.ConcurrentsAfficher.Fichier)
                End If
            End If
            If EnregistrerDatabase Then MesConcurrentCopies.UpdateConcurrentDansDatabase()
        Catch ex As Exception
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
        End Try
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes competitors of the displayed race after confirmation (menu, Delete key). Their
    ''' passages stay in the file, without a competitor to count them.
    ''' </summary>
    Friend Sub SupprimerConcurrents(ByVal IdsConcurrents() As Guid)
        ' Exits on an empty selection or a missing race, then asks for confirmation, showing the
        ' count.
        If IdsConcurrents Is Nothing OrElse IdsConcurrents.Length = 0 OrElse FormMain.ConcurrentsAfficher Is Nothing OrElse AfficherParamCourse Is Nothing Then Exit Sub
        If MessageBox.Show(My.Resources.lang.SupprimerConcurrent & " (" & IdsConcurrents.Length.ToString & ") ?", My.Resources.lang.MsgQuestion, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

        For Each MonConcurrent As DataSetElite.ConcurentsRow In FormMain.ConcurrentsAfficher.ObtenirConcurrentParId(IdsConcurrents)
            If MonConcurrent Is Nothing Then Continue For
            ' The action is logged before Delete, since a deleted row can no longer be read.
            ' AcceptChanges then runs once for all the deletions.
            EcrireAction(MonConcurrent, My.Resources.lang.SupprimerConcurrent)
            MonConcurrent.Delete()
        Next
        FormMain.ConcurrentsAfficher.dtConcurrents.AcceptChanges()

        ' When the passage grid was limited to a deleted competitor, it goes back to showing all
        ' passages.
        If Array.IndexOf(IdsConcurrents, IdConcurrentPassageAfficher) <> -1 Then
            IdConcurrentPassageAfficher = Guid.Empty
            lblInfoPassage.Text = My.Resources.lang.ListePassages & " :"
        End If

        CalculerClassement(AfficherParamCourse, FormMain.ConcurrentsAfficher, True)
        DataGridViewChargerPassages()
    End Sub

    ''' <summary>
    ''' Opens (or brings back) the passage counter window, FormMain's Compteur menu.
    ''' </summary>
    Friend Sub AfficherFormCompteur()
        ' A window that has been closed and disposed is rebuilt; a hidden one is shown with
        ' FormMain as owner.
        If frmCompteur Is Nothing OrElse frmCompteur.IsDisposed Then frmCompteur = New FormCompteur
        If Not frmCompteur.Visible Then frmCompteur.Show(FormMain)
        frmCompteur.Activate()
    End Sub

    ''' <summary>
    ''' Setting the field to Nothing makes AfficherFormCompteur build a new window next time.
    ''' </summary>
    Friend Sub FermerFormCompteur()
        If frmCompteur IsNot Nothing Then
            frmCompteur.Close()
        End If
        frmCompteur = Nothing
    End Sub

#End Region

#Region "Menu concurrents"

    Private Sub cmsChrono_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsChrono.Opening
        Dim NbSelection As Integer = dgvClassement.SelectedRows.Count
        Dim MesStatuts() As ToolStripMenuItem = {tsmiConcurrentStatut1, tsmiConcurrentStatut2, tsmiConcurrentStatut3, tsmiConcurrentStatut4, tsmiConcurrentStatut5, tsmiConcurrentStatut6, tsmiConcurrentStatut7, tsmiConcurrentStatut8, tsmiConcurrentStatut9, tsmiConcurrentStatut10, tsmiConcurrentStatut11, tsmiConcurrentStatut12}
        Dim MesPilotes() As ToolStripMenuItem = {tsmiConcurrentActifEquipageAucun, tsmiConcurrentActifEquipageNom1, tsmiConcurrentActifEquipageNom2, tsmiConcurrentActifEquipageNom3, tsmiConcurrentActifEquipageNom4, tsmiConcurrentActifEquipageNom5, tsmiConcurrentActifEquipageNom6, tsmiConcurrentActifEquipageNom7, tsmiConcurrentActifEquipageNom8}
        Dim MonConcurrent As DataSetElite.ConcurentsRow = Nothing

        ' No menu without a race, or on a network event folder while the race is running.
        If AfficherParamCourse Is Nothing OrElse (FormMain.EpreuveRepertoireReseau AndAlso AfficherParamCourse.StatutCourse = Constantes.StatutCourse.EnCours) Then
            e.Cancel = True
            Exit Sub
        End If

        ' One row: its own items; several rows: the bulk items; no row: add, filter and columns.
        tsmiConcurrentModifier.Visible = (NbSelection = 1)
        tsmiConcurrentModifierPlusieurs.Visible = (NbSelection > 1)
        tsmiConcurrentSep1.Visible = (NbSelection >= 1)
        tsmiConcurrentPenalite.Visible = (NbSelection = 1)
        tsmiConcurrentPenalitePlusieurs.Visible = (NbSelection > 1)
        tsmiPenalitePosition.Visible = (NbSelection >= 1)
        tsmiConcurrentSep2.Visible = (NbSelection >= 1)
        tsmiConcurrentMasquer.Visible = (NbSelection >= 1)
        tsmiConcurrentStatut.Visible = (NbSelection >= 1)
        tsmiConcurrentSep3.Visible = (NbSelection >= 1)
        tsmiHoraireDepart.Visible = (NbSelection >= 1)
        tsmiPisteParallele.Visible = (NbSelection >= 1)
        tsmiConcurrentSep4.Visible = (NbSelection = 1)
        tsmiConcurrentAfficherPassage.Visible = (NbSelection = 1)
        tsmiConcurrentImprimerTourParTour.Visible = (NbSelection = 1)
        tsmiConcurrentSep5.Visible = (NbSelection >= 1) AndAlso FormDemarrage.FonctionsCompletes
        tsmiConcurrentActifEquipage.Visible = (NbSelection >= 1) AndAlso FormDemarrage.FonctionsCompletes
        tsmiConcurrentSupprimer.Visible = (NbSelection >= 1)

        ' Les coches montrent l'état du concurrent choisi
        If NbSelection = 1 Then MonConcurrent = FormMain.ConcurrentsAfficher.dtConcurrents.FindById(CType(dgvClassement.SelectedRows(0).Tag, Guid))
        tsmiConcurrentStatutAucun.Checked = MonConcurrent IsNot Nothing AndAlso MonConcurrent.Statut = Constantes.StatutConcurrent.Normal
        For i As Integer = 0 To MesStatuts.Length - 1
            ' Status item i checks status i + 1, and "none" checks Normal. With several rows
            ' selected, MonConcurrent stays Nothing and no item is checked.
            MesStatuts(i).Checked = MonConcurrent IsNot Nothing AndAlso MonConcurrent.Statut = i + 1
        Next
        For i As Integer = 0 To MesPilotes.Length - 1
            ' Item 0 is "none" and matches PiloteActif 0; item i matches driver i.
            MesPilotes(i).Checked = MonConcurrent IsNot Nothing AndAlso MonConcurrent.PiloteActif = i
        Next
        tsmiConcurrentMasquer.Checked = MonConcurrent IsNot Nothing AndAlso MonConcurrent.StatutMasquer
        ' Any track other than 2 counts as track 1.
        tsmiPiste1.Checked = MonConcurrent IsNot Nothing AndAlso MonConcurrent.Piste <> 2
        tsmiPiste2.Checked = MonConcurrent IsNot Nothing AndAlso MonConcurrent.Piste = 2
    End Sub

    ''' <summary>
    ''' A single unidentified competitor goes to identification. Any other selection opens the
    ''' record dialog, with a singular or plural title.
    ''' </summary>
    Private Sub tsmiConcurrentModifier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiConcurrentModifier.Click, tsmiConcurrentModifierPlusieurs.Click
        Dim MesConcurrents() As DataSetElite.ConcurentsRow = ObtenirConcurrentsSelectionnes()

        If MesConcurrents.Length = 0 Then Exit Sub
        If MesConcurrents.Length = 1 AndAlso MesConcurrents(0).NonIdentifier Then
            ' Un concurrent non identifié s'identifie
            IdentifierConcurrentTR(MesConcurrents(0))
        Else
            ModifierConcurrents(MesConcurrents, If(MesConcurrents.Length = 1, My.Resources.lang.ModifierConcurrent, My.Resources.lang.ModifierConcurrentPlusieurs))
        End If
    End Sub

    Private Sub tsmiConcurrentAjouter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiConcurrentAjouter.Click
        ' The new row gets a new Guid and the next start position: 20 competitors give 21. It is
        ' added to the table only after OK.
        Dim MonConcurrent As DataSetElite.ConcurentsRow = FormMain.ConcurrentsAfficher.dtConcurrents.NewConcurentsRow

        MonConcurrent.Id = Guid.NewGuid
        MonConcurrent.PositionDepart = FormMain.ConcurrentsAfficher.dtConcurrents.Count + 1

        Using frmFiche As New FormFicheConcurrent(New DataSetElite.ConcurentsRow() {MonConcurrent}, My.Resources.lang.AjouterConcurrent)
            If frmFiche.ShowDialog(FormMain) <> DialogResult.OK Then Exit Sub

            FormMain.ConcurrentsAfficher.dtConcurrents.AddConcurentsRow(MonConcurrent)
            RetirerTranspondeursAutres(MonConcurrent)
            EcrireAction(MonConcurrent, My.Resources.lang.AjouterConcurrent)
            EnregistrerConcurrents(New DataSetElite.ConcurentsRow() {MonConcurrent}, frmFiche.chkEnregistrerDossier.Checked, frmFiche.chkEnregistrerDatabase.Checked, True)
        End Using

        RecalculerClassement()
    End Sub

    Private Sub tsmiConcurrentSupprimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiConcurrentSupprimer.Click
        SupprimerConcurrents(dgvClassement.GetIdConcurrentsSelected())
    End Sub

    ''' <summary>
    ''' One handler for the thirteen status items: the item sets the status, given by hand (so the
    ''' requirements of the race do not change it), or none.
    ''' </summary>
    Private Sub tsmiConcurrentStatutAucun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiConcurrentStatutAucun.Click, tsmiConcurrentStatut1.Click, tsmiConcurrentStatut2.Click, tsmiConcurrentStatut3.Click, tsmiConcurrentStatut4.Click, tsmiConcurrentStatut5.Click, tsmiConcurrentStatut6.Click, tsmiConcurrentStatut7.Click, tsmiConcurrentStatut8.Click, tsmiConcurrentStatut9.Click, tsmiConcurrentStatut10.Click, tsmiConcurrentStatut11.Click, tsmiConcurrentStatut12.Click
        Dim MesStatuts() As ToolStripMenuItem = {tsmiConcurrentStatut1, tsmiConcurrentStatut2, tsmiConcurrentStatut3, tsmiConcurrentStatut4, tsmiConcurrentStatut5, tsmiConcurrentStatut6, tsmiConcurrentStatut7, tsmiConcurrentStatut8, tsmiConcurrentStatut9, tsmiConcurrentStatut10, tsmiConcurrentStatut11, tsmiConcurrentStatut12}
        ' "Aucun" is not in the list: -1 + 1 gives Normal (0)
        Dim NouveauStatut As Short = CShort(Array.IndexOf(MesStatuts, sender) + 1)

        For Each MonConcurrent As DataSetElite.ConcurentsRow In ObtenirConcurrentsSelectionnes()
            ' StatutManuel is True for any status other than Normal.
            MonConcurrent.Statut = NouveauStatut
            MonConcurrent.StatutManuel = (NouveauStatut <> Constantes.StatutConcurrent.Normal)
            EcrireAction(MonConcurrent, My.Resources.lang.Statut & vbTab & If(NouveauStatut = Constantes.StatutConcurrent.Normal, My.Resources.lang.Aucun, FormMain.MesIntitulesChamps("Statut" & NouveauStatut.ToString)))
        Next

        CalculerClassement(AfficherParamCourse, FormMain.ConcurrentsAfficher, True)
    End Sub

    ''' <summary>
    ''' One competitor opens the dialog prefilled with its values. Several open it empty, and all of
    ''' them receive the same four values, overwriting their own.
    ''' </summary>
    Private Sub tsmiConcurrentPenalite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiConcurrentPenalite.Click, tsmiConcurrentPenalitePlusieurs.Click
        Dim MesConcurrents() As DataSetElite.ConcurentsRow = ObtenirConcurrentsSelectionnes()
        Dim Titre As String

        If MesConcurrents.Length = 0 Then Exit Sub
        If MesConcurrents.Length = 1 Then
            Titre = My.Resources.lang.PenaliteBonus & " - " & Concurrents.RetourneInfoConcurrent(FormMain.MesIntitulesChamps, MesConcurrents(0))
        Else
            Titre = My.Resources.lang.PenaliteBonusPlusieurs & " (" & MesConcurrents.Length.ToString & ")"
        End If

        Using frmPenalite As New FormPenalite(Titre, If(MesConcurrents.Length = 1, MesConcurrents(0), Nothing), AfficherParamCourse.PrecisionTemps)
            If frmPenalite.ShowDialog(FormMain) <> DialogResult.OK Then Exit Sub

            For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents
                MonConcurrent.PenaliteTpsCumule = frmPenalite.PenaliteTpsCumule
                MonConcurrent.PenaliteNbTour = frmPenalite.PenaliteNbTour
                MonConcurrent.PenaliteMeilleurTour = frmPenalite.PenaliteMeilleurTour
                MonConcurrent.PenalitePoints = frmPenalite.PenalitePoints
                EcrireAction(MonConcurrent, My.Resources.lang.PenaliteBonus & vbTab & frmPenalite.ToString)
            Next
        End Using

        CalculerClassement(AfficherParamCourse, FormMain.ConcurrentsAfficher, True)
    End Sub

    ''' <summary>
    ''' Moves the selected competitors one place up or down: the position penalty puts a
    ''' competitor at that position (Course.CalculClassement).
    ''' </summary>
    Private Sub tsmiPenalitePositionMonter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPenalitePositionMonter.Click, tsmiPenalitePositionDescendre.Click
        ' "Up" subtracts 1 and "down" adds 1. The start is the current position penalty, or the
        ' position when there is none. The result is clamped to 1..NbConcurrents, so position 1
        ' moved up stays 1.
        Dim Decalage As Integer = If(sender Is tsmiPenalitePositionMonter, -1, 1)
        Dim NbConcurrents As Integer = FormMain.ConcurrentsAfficher.dtConcurrents.Count
        Dim Position As Integer

        For Each MonConcurrent As DataSetElite.ConcurentsRow In ObtenirConcurrentsSelectionnes()
            Position = If(MonConcurrent.PenalitePosition > 0, MonConcurrent.PenalitePosition, MonConcurrent.Position)
            MonConcurrent.PenalitePosition = Math.Max(1, Math.Min(NbConcurrents, Position + Decalage))
            EcrireAction(MonConcurrent, My.Resources.lang.PenalitePosition & vbTab & MonConcurrent.PenalitePosition.ToString)
        Next

        CalculerClassement(AfficherParamCourse, FormMain.ConcurrentsAfficher, True)
    End Sub

    ''' <summary>
    ''' Hides the selected competitors, or shows them again when all of them are hidden.
    ''' </summary>
    Private Sub tsmiConcurrentMasquer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiConcurrentMasquer.Click
        Dim MesConcurrents() As DataSetElite.ConcurentsRow = ObtenirConcurrentsSelectionnes()

        If MesConcurrents.Length = 0 Then Exit Sub
        ' If any selected competitor is visible, all of them are hidden. Only when all are hidden
        ' are they shown again.
        FormMain.ConcurrentsAfficher.MasquerConcurrents(MesConcurrents, MesConcurrents.Any(Function(c) Not c.StatutMasquer))
        CalculerClassement(AfficherParamCourse, FormMain.ConcurrentsAfficher, True)
    End Sub

    Private Sub tsmiConcurrentFiltrer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiConcurrentFiltrer.Click
        ' The dialog opens on the current model name, and OK applies the model it returns.
        Using frmFiltre As New FormFiltreConcurrent(NomFiltreConcurrents)
            If frmFiltre.ShowDialog(FormMain) = DialogResult.OK Then AppliquerFiltreConcurrents(frmFiltre.NomModele)
        End Using
    End Sub

    ''' <summary>
    ''' Shows only the competitors of a filter model (one of its filters at least), "" for all.
    ''' </summary>
    Friend Sub AppliquerFiltreConcurrents(ByVal NomModele As String)
        Dim MonModele As ModeleFiltre = Nothing

        ' The model is read from the filter template folder. A missing model, or one with no
        ' filter, clears the filter. Filters A and B become "(A) OR (B)".
        If NomModele <> "" Then MonModele = ModeleFiltre.LireModeleFiltre(Constantes.REPERTOIRE_MODELE_IMPRESSION_FILTRE & "\" & NomModele & ".xml")
        If MonModele Is Nothing OrElse MonModele.Filtre Is Nothing OrElse MonModele.Filtre.Length = 0 Then
            NomFiltreConcurrents = ""
            FiltreConcurrents = ""
            lblFiltreActif.Text = ""
        Else
            NomFiltreConcurrents = NomModele
            FiltreConcurrents = "(" & String.Join(") OR (", MonModele.Filtre) & ")"
            lblFiltreActif.Text = My.Resources.lang.FiltreConcurrent & " : " & NomModele
        End If

        AfficherConcurrentsCourse(FormMain.ConcurrentsAfficher)
    End Sub

    ''' <summary>
    ''' Active driver of the selected crews: 0 none, 1 to 8 the name fields Nom1 to Nom8.
    ''' </summary>
    Private Sub tsmiConcurrentActifEquipageAucun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiConcurrentActifEquipageAucun.Click, tsmiConcurrentActifEquipageNom1.Click, tsmiConcurrentActifEquipageNom2.Click, tsmiConcurrentActifEquipageNom3.Click, tsmiConcurrentActifEquipageNom4.Click, tsmiConcurrentActifEquipageNom5.Click, tsmiConcurrentActifEquipageNom6.Click, tsmiConcurrentActifEquipageNom7.Click, tsmiConcurrentActifEquipageNom8.Click
        Dim MesPilotes() As ToolStripMenuItem = {tsmiConcurrentActifEquipageNom1, tsmiConcurrentActifEquipageNom2, tsmiConcurrentActifEquipageNom3, tsmiConcurrentActifEquipageNom4, tsmiConcurrentActifEquipageNom5, tsmiConcurrentActifEquipageNom6, tsmiConcurrentActifEquipageNom7, tsmiConcurrentActifEquipageNom8}
        ' "None" is not in the list: -1 + 1 gives 0; driver item k gives k.
        Dim Pilote As Byte = CByte(Array.IndexOf(MesPilotes, sender) + 1)

        For Each MonConcurrent As DataSetElite.ConcurentsRow In ObtenirConcurrentsSelectionnes()
            MonConcurrent.PiloteActif = Pilote
        Next

        CalculerClassement(AfficherParamCourse, FormMain.ConcurrentsAfficher, True)
    End Sub

    ''' <summary>
    ''' Track of the selected competitors on a parallel track: the finish line of track 2 is
    ''' channel 2, so the passages are counted again.
    ''' </summary>
    Private Sub tsmiPiste1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPiste1.Click, tsmiPiste2.Click
        ' The track change is followed by a full recalculation.
        Dim Piste As Integer = If(sender Is tsmiPiste2, 2, 1)

        For Each MonConcurrent As DataSetElite.ConcurentsRow In ObtenirConcurrentsSelectionnes()
            MonConcurrent.Piste = Piste
        Next

        RecalculerClassement()
    End Sub

    ''' <summary>
    ''' Start time of the selected competitors (staggered starts count their passages from it).
    ''' </summary>
    Private Sub tsmiHoraireDepart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiHoraireDepart.Click
        Dim MesConcurrents() As DataSetElite.ConcurentsRow = ObtenirConcurrentsSelectionnes()
        Dim Titre As String

        If MesConcurrents.Length = 0 Then Exit Sub
        Titre = My.Resources.lang.HoraireDepart & If(MesConcurrents.Length = 1, " - " & Concurrents.RetourneInfoConcurrent(FormMain.MesIntitulesChamps, MesConcurrents(0)), " (" & MesConcurrents.Length.ToString & ")")

        ' The dialog opens on the first selected competitor's start time, and every selected
        ' competitor receives the value entered.
        Using frmHoraire As New FormHoraireDepart(Titre, MesConcurrents(0).HoraireDepart)
            If frmHoraire.ShowDialog(FormMain) <> DialogResult.OK Then Exit Sub
            For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents
                MonConcurrent.HoraireDepart = frmHoraire.HoraireDepart
            Next
        End Using

        RecalculerClassement()
    End Sub

    ''' <summary>
    ''' Lists the passages of the selected competitor only (the passage menu shows them all again).
    ''' </summary>
    Private Sub tsmiConcurrentAfficherPassage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiConcurrentAfficherPassage.Click
        If dgvClassement.SelectedRows.Count = 0 Then Exit Sub

        ' Takes the first selected row, closes the passage windows, and reloads the grid for that
        ' competitor.
        IdConcurrentPassageAfficher = CType(dgvClassement.SelectedRows(0).Tag, Guid)
        lblInfoPassage.Text = My.Resources.lang.ListePassages & " : " & Concurrents.RetourneInfoConcurrent(FormMain.MesIntitulesChamps, FormMain.ConcurrentsAfficher.dtConcurrents.FindById(IdConcurrentPassageAfficher))
        If frmPassageManuel IsNot Nothing Then FermerFormPassageManuel()
        If frmPassageNonIdentifie IsNot Nothing Then FermerFormPassageNonIdentifie()

        DataGridViewChargerPassages()
    End Sub

    ''' <summary>
    ''' Lap by lap print of the selected competitor.
    ''' </summary>
    Private Sub tsmiConcurrentImprimerTourParTour_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiConcurrentImprimerTourParTour.Click
        Dim MesConcurrents() As DataSetElite.ConcurentsRow = ObtenirConcurrentsSelectionnes()
        Dim frmApercu As FormApercuImpression

        If MesConcurrents.Length = 0 Then Exit Sub
        frmApercu = New FormApercuImpression
        Try
            ' The whole ranking is passed in Position order, then the print is limited to the
            ' selected Ids.
            frmApercu.InitialiserImpression(Constantes.TypeModeleImpression.PASSAGE, FormMain.MonEvenementOuvert, AfficherParamDossier, AfficherParamCourse, CType(FormMain.ConcurrentsAfficher.dtConcurrents.Select("", "Position"), DataSetElite.ConcurentsRow()))
            frmApercu.DefinirFiltreConcurrents(MesConcurrents.Select(Function(c) c.Id).ToArray)
            frmApercu.ShowDialog(FormMain)
        Finally
            frmApercu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Column chooser of the ranking grid; the layout is saved in the template of the ranking type.
    ''' </summary>
    Private Sub tsmiAjouterSupprimerColonnes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiAjouterSupprimerColonnes.Click
        Dim MonItem As ComboItemStringString

        Using frmColonnes As New FormModeleColonnes(dgvClassement, 1, FormModeleColonnes.ModeAffichage.Normal, AfficherParamCourse)
            If frmColonnes.ShowDialog(FormMain) <> DialogResult.OK Then Exit Sub

            ' Each checked column is added if missing, and each unchecked one removed if present.
            ' The layout is saved, then the grid is refilled.
            For i As Integer = 0 To frmColonnes.clbColonnes.Items.Count - 1
                MonItem = TryCast(frmColonnes.clbColonnes.Items(i), ComboItemStringString)
                If MonItem Is Nothing Then Continue For
                If frmColonnes.clbColonnes.GetItemChecked(i) Then
                    If Not dgvClassement.Columns.Contains(MonItem.Id) Then dgvClassement.AjouterColonne(MonItem.Id)
                Else
                    If dgvClassement.Columns.Contains(MonItem.Id) Then dgvClassement.SupprimerColonne(MonItem.Id)
                End If
            Next
            dgvClassement.SauvegarderColonnes()
        End Using

        AfficherConcurrentsCourse(FormMain.ConcurrentsAfficher)
    End Sub

#End Region

End Class
