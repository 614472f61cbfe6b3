Partial Public Class FormChronometrage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chrono* fields describe the race being timed, and Afficher* fields describe the race on
    ''' screen. The two can differ.
    ''' </summary>
    Friend ChronoParamCourse As Course
    Friend ChronoParamDossier As Dossier
    Friend ChronoConcurrents As Concurrents
    Friend ChronoFichierPassage As String

    ''' <summary>
    ''' These fields drive the grids and every edit made from this screen.
    ''' </summary>
    Friend AfficherParamCourse As Course
    Friend AfficherParamDossier As Dossier
    Friend AfficherFichierPassage As String

    Dim ColorierPassage As Boolean

    Friend TimerStopWatch As Stopwatch

#Region "Tableau Passage"

    ''' <summary>
    ''' Guid.Empty means all passages are listed; otherwise only this competitor's passages are
    ''' shown.
    ''' </summary>
    Dim IdConcurrentPassageAfficher As Guid

#End Region

    Friend frmPassageManuel As FormPassageManuel
    Friend frmPassageNonIdentifie As FormPassageNonIdentifie
    Public ListePassages As List(Of Passage)
    Public BroadcastPassages As List(Of BroadcastPassage)
    ''' <summary>
    ''' This maps each competitor to the lowest lap changed in the current edit.
    ''' </summary>
    Public BroadcastConcurrentTour As Dictionary(Of Guid, Integer)

    Friend AfficherCanauxChronometrage As CanauxChronometrage
    Friend ChronoCanauxChronometrage As CanauxChronometrage


#Region "Drapeaux"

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

        ' Grid rows past the end of ListePassages have no passage and are ignored.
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

    Private Sub tsmiIdentifierConcurrent_Click(sender As Object, e As EventArgs) Handles tsmiIdentifierConcurrent.Click, tsmiNepasIdentifierConcurrent.Click

        Dim MonRow As DataGridViewRow
        Dim MonPassage As Passage
        MonRow = dgvPassage.SelectedRows(0)

        If MonRow.Index < ListePassages.Count Then
            MonPassage = ListePassages(MonRow.Index)

            If sender Is tsmiIdentifierConcurrent Then 'Nous devons identifier le concurrent

                ' A passage with no competitor, or a manual passage not marked unidentified, opens
                ' the manual window. Otherwise the unidentified transponder competitor goes to the
                ' identification dialog.
                If MonPassage.IdConcurrent = Guid.Empty OrElse (MonPassage.PassageManuel AndAlso Not MonPassage.PassageNonIdentifie) Then  'Nous devons identifier le concurrent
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
                ' Undo depends on the passage kind: a manual passage is unassigned, and a
                ' transponder passage has its transponder removed.
                If MonPassage.PassageManuel Then
                    NePasAttribuerPassageManuelConcurrent(MonPassage.IdConcurrent, MonRow.Index)
                Else
                    NePasIdentifierConcurrentTR(MonPassage.IdConcurrent, MonPassage.TR)
                End If
            End If

            dgvPassage.Invalidate()
        End If

    End Sub

    Private Sub IdentifierConcurrentTR(ByVal MonConcurrentNonIdentifier As DataSetElite.ConcurentsRow)

        Dim frmIdentifierConcurrent As New FormIdentifierConcurrent(FormMain.ConcurrentsAfficher, AfficherParamCourse, False)

        If frmIdentifierConcurrent.ShowDialog() = DialogResult.OK Then
            IdentifierConcurrentTRSelect(MonConcurrentNonIdentifier, frmIdentifierConcurrent.MonConcurrentSelect, frmIdentifierConcurrent.chkEnregistrerDossier.Checked, frmIdentifierConcurrent.chkEnregistrerDatabase.Checked)
        End If

        ' The dialog is disposed whatever the result.
        frmIdentifierConcurrent.Close()
        frmIdentifierConcurrent.Dispose()

    End Sub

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
            ' The competitor is not in the displayed race yet. It is pasted in, then looked up
            ' again by the same Id.
            If MonConcurrentSelectRow Is Nothing Then
                MesConcurrentCopies = New ConcurrentsCopies()
                MesConcurrentCopies.CopierConcurrent(MonConcurrentSelect)
                MesConcurrentCopies.CollerConcurrent(FormMain.ConcurrentsAfficher, False, True, False, False, False, True, ConcurrentsCopies.TypeDestination.Course)
                'Il faut récupérer l'id du concurrent (création)
                MonConcurrentSelectRow = FormMain.ConcurrentsAfficher.dtConcurrents.FindById(MonConcurrentSelect.Id)
            End If

            'Récupération du TR
            If AfficherParamCourse.MultiPiloteSyvivex Then
                ' In multi-driver mode the last digit of the transponder is the driver, and the
                ' rest is the car. For example 12345 gives car transponder 12340 and driver 5. A
                ' driver digit of 0 leaves PiloteActif unchanged.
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
                    ' Zero marks a free slot, so the car transponder goes into the first empty
                    ' slot of TR1 to TR8. When all eight are taken, TR9 is overwritten.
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
            MesChangementsId(1) = MonConcurrentNonIdentifier.Id

            'Config Passages
            Passages.IdentifierConcurrent(AfficherFichierPassage, MonConcurrentNonIdentifier.Id, MonConcurrentSelectRow.Id)

            'Suppression du concurrent non identifié
            MonConcurrentNonIdentifier.Delete()
            ' The delete is committed here, so FindById no longer returns the unidentified row.
            FormMain.ConcurrentsAfficher.dtConcurrents.AcceptChanges()
            RecalculerClassement()

            'Enregistrement Base Internet TR et Dossier
            MesConcurrentCopies = New ConcurrentsCopies
            MesConcurrentCopies.CopierConcurrent(MonConcurrentSelectRow)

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
                ' Only the placeholder number is cleared. A real number stays.
                If MonConcurentNonIdentifier.Numero = "???" Then .Numero = ""
                .Nom = ""
                .NonIdentifier = False
            End With

            'Config Passages
            Passages.IdentifierConcurrent(AfficherFichierPassage, MonConcurentNonIdentifier.Id, MonConcurentNonIdentifier.Id)

            AfficherFicheConcurrent(MonConcurentNonIdentifier.Id)

        End If

    End Sub

    Private Sub NePasIdentifierConcurrentTR(ByVal IdAncienConcurrent As Guid, ByVal TR As Integer)

        Dim MonConcurrent As DataSetElite.ConcurentsRow

        MonConcurrent = FormMain.ConcurrentsAfficher.dtConcurrents.FindById(IdAncienConcurrent)
        If AfficherParamCourse.MultiPiloteSyvivex Then
            ' The digit is stripped the same way as when the transponder was stored, so 12345
            ' matches a slot holding 12340. Only the first matching slot is cleared.
            TR = (TR \ 10) * 10
        End If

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

    Private Sub tsmiConcurrentSelect_Click(sender As Object, e As EventArgs) Handles tsmiConcurrentSelect.Click

        If dgvPassage.SelectedRows(0).Index < ListePassages.Count Then
            SelectionnerConcurrent(ListePassages(dgvPassage.SelectedRows(0).Index).IdConcurrent)
        End If

    End Sub

    Private Sub SelectionnerConcurrent(ByVal idConcurrent As Guid)

        For Each MonRow As DataGridViewRow In dgvClassement.Rows
            ' The row Tag holds the competitor Id. Selection is cleared and the row is scrolled
            ' into view, not selected.
            If CType(MonRow.Tag, Guid) = idConcurrent Then
                dgvClassement.ClearSelection()
                dgvClassement.FirstDisplayedScrollingRowIndex = MonRow.Index
                Exit For
            End If
        Next

    End Sub

#Region "Passage Manuel"

    Private Sub tsmiPassageManuelAjouter_Click(sender As Object, e As EventArgs) Handles tsmiPassageManuelAjouter.Click

        ' Manual passages are refused while StatutCourse is 0.
        If AfficherParamCourse.StatutCourse <> 0 Then
            ' This uses chronometer 0, channel 1 and time 0, which means the current race time.
            AjouterPassageManuel(0, 1, 0, True)
        End If

    End Sub

    Private Sub tsmiPassageManuelInserer_Click(sender As Object, e As EventArgs) Handles tsmiPassageManuelInserer.Click
        InsererPassageManuel()
    End Sub

    Private Sub tsmiAttribuerPassageAuxConcurrents_Click(sender As Object, e As EventArgs) Handles tsmiPassageAttribuerPassageAuxConcurrents.Click

        ' One passage is copied to every visible competitor in position order, except the
        ' competitor who already owns it. The same object is rewritten and saved for each one.
        If dgvPassage.SelectedRows(0).Index < ListePassages.Count AndAlso AfficherParamCourse.StatutCourse <> 0 AndAlso dgvPassage.SelectedRows.Count = 1 Then
            Dim MonPassage As Passage = ListePassages(dgvPassage.SelectedRows(0).Index)
            Dim mesconcurrents() As DataSetElite.ConcurentsRow
            Dim x As Integer
            Dim id As Guid = MonPassage.IdConcurrent
            Dim b As Boolean
            MonPassage.HeurePassage = Date.Now
            MonPassage.Reception = 0
            MonPassage.Accus = 0
            MonPassage.Niveau = 0
            MonPassage.TR = 0
            MonPassage.Statut = 1


            mesconcurrents = FormMain.ConcurrentsAfficher.dtConcurrents.Select("StatutMasquer=False", "Position")
            For x = 0 To mesconcurrents.Length - 1
                If id = mesconcurrents(x).Id Then
                    Continue For
                End If

                ' Track 2 uses channel index 2 and every other track uses channel index 0.
                If mesconcurrents(x).Piste <> 2 Then
                    MonPassage.IndexChronometre = AfficherCanauxChronometrage.MonCanalChronometrage(0).IndexChronometre
                    MonPassage.Canal = AfficherCanauxChronometrage.MonCanalChronometrage(0).Canal
                Else
                    MonPassage.IndexChronometre = AfficherCanauxChronometrage.MonCanalChronometrage(2).IndexChronometre
                    MonPassage.Canal = AfficherCanauxChronometrage.MonCanalChronometrage(2).Canal
                End If
                MonPassage.IdConcurrent = mesconcurrents(x).Id
                Passages.EcrirePassageAjouter(AfficherFichierPassage, MonPassage, b, AfficherParamCourse, AfficherCanauxChronometrage)
            Next

            RecalculerClassement()
        End If

    End Sub

    Friend Sub InsererPassageManuel()

        If dgvPassage.SelectedRows(0).Index < ListePassages.Count AndAlso AfficherParamCourse.StatutCourse <> 0 AndAlso dgvPassage.SelectedRows.Count = 1 Then
            Dim MonIdPassage As Integer
            Dim Nouveau As Boolean
            Dim monpassagechrono As New ChronometresConnexions.PassageChronometre
            Dim MonPassage As Passage = ListePassages(dgvPassage.SelectedRows(0).Index)

            ' The passage is inserted 1 ms after the selected one so it sorts right behind it. For
            ' example, 125000 becomes 125001. It is unassigned (Guid.Empty) with Statut 0.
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

    Friend Sub AjouterPassageManuel(Optional ByVal IndexChronometre As Byte = 0, Optional ByVal Canal As Byte = 1, Optional ByVal TpsCumule As Integer = 0, Optional ByVal PassageManuel As Boolean = True)


        Dim monpassagechrono As New ChronometresConnexions.PassageChronometre

        monpassagechrono.Canal = Canal
        monpassagechrono.IndexChronometre = IndexChronometre
        If TpsCumule = 0 Then
            ' Time 0 means now, which is the race time plus the stopwatch. CInt throws an
            ' OverflowException once the stopwatch passes Integer.MaxValue milliseconds (about
            ' 24.8 days).
            monpassagechrono.Temps = AfficherParamCourse.ObtenirTempsCourseFormatDecodeur + CInt(TimerStopWatch.ElapsedMilliseconds)
        Else
            monpassagechrono.Temps = TpsCumule
        End If
        monpassagechrono.HeurePC = Date.Now

        ' Reception 0 marks a manual passage and 255 a software one. RemplirPassageManuel relies
        ' on these values to set TpsCellule and to decide whether the manual window opens.
        If PassageManuel = True Then
            monpassagechrono.Reception = 0
        Else
            monpassagechrono.Reception = 255
        End If

        ' The manual flag is passed on as PassageLogiciel. Only hardware passages (False) can be
        ' routed to the timed race instead of the displayed one.
        RemplirPassageManuel(AfficherParamCourse.DrapeauCourse, monpassagechrono, PassageManuel)

    End Sub

    Friend Sub RemplirPassageManuel(ByVal Drapeau As Byte, ByVal MonPassageChronometre As ChronometresConnexions.PassageChronometre, ByVal PassageLogiciel As Boolean)

        Dim MonIdPassage As Integer
        Dim NouveauPassage As Boolean
        Dim MonPassage As New Passage()

        ' Race flag 4 is not copied onto the passage; it is stored as 0.
        If Drapeau = 4 Then
            MonPassage.Drapeau = 0
        Else
            MonPassage.Drapeau = Drapeau
        End If

        MonPassage.IndexChronometre = MonPassageChronometre.IndexChronometre
        MonPassage.Canal = MonPassageChronometre.Canal

        ' Only software passages (Reception 255) keep the time as cell time; other passages get 0.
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
        MonPassage.Bruit = MonPassageChronometre.Bruit
        MonPassage.IdConcurrent = Guid.Empty
        MonPassage.Statut = 0
        MonPassage.Info = 1
        MonPassage.MonCanalChronometrage = New CanalChronometrage(MonPassage.IndexChronometre, MonPassage.Canal)

        ' The displayed race can differ from the race being timed. In that case a passage from the
        ' timing equipment goes to the timed race file with its own settings, and the grid on
        ' screen is left alone.
        If PassageLogiciel = False AndAlso AfficherFichierPassage <> ChronoFichierPassage Then
            MonIdPassage = Passages.EcrirePassageAjouter(ChronoFichierPassage, MonPassage, NouveauPassage, ChronoParamCourse, ChronoCanauxChronometrage)
        Else
            MonIdPassage = Passages.EcrirePassageAjouter(AfficherFichierPassage, MonPassage, NouveauPassage, AfficherParamCourse, AfficherCanauxChronometrage)
            MonPassage.ColorierLigne = ColorierPassage

            ' The grid is updated only while this screen is active. When NouveauPassage comes back
            ' True the grid is reloaded; otherwise the single row is appended.
            If FormMain.IndexFormActive = Constantes.FormActive.Chronometrage Then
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
                    ' cell passage opens it only if the setting asks for it.
                    If MonPassageChronometre.Reception = 0 OrElse FormDemarrage.MySettings.AfficherFenetrePassageManuelSiCellule Then
                        AfficherFormPassageManuel(MonIdPassage, MonPassage.TpsCumule, MonPassage.IndexChronometre, MonPassage.Canal)
                    End If
                End If
            End If

        End If

    End Sub

    Private Sub AfficherFormPassageManuel(ByVal IdPassage As Integer, ByVal TpsCumule As Integer, ByVal IndexChronometre As Byte, Canal As Byte)

        ' The window is reused between passages. Owner is set only when it becomes visible.
        If frmPassageManuel Is Nothing Then frmPassageManuel = New FormPassageManuel()
        If Not frmPassageManuel.Visible Then
            frmPassageManuel.Visible = True
            frmPassageManuel.Owner = FormMain
        End If
        frmPassageManuel.AjouterPassageManuel(IdPassage, TpsCumule, IndexChronometre, Canal)
        frmPassageManuel.Activate()

    End Sub

    Friend Sub FermerFormPassageManuel()
        If frmPassageManuel IsNot Nothing Then
            frmPassageManuel.Close()
        End If
        ' The field is cleared so the next call builds a new window.
        frmPassageManuel = Nothing
    End Sub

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
    ''' This is a linear search that returns -1 when the Id is absent.
    ''' </summary>
    Public Function RechercheIdPassage(ByVal idPassage As Integer) As Integer
        For i As Integer = 0 To ListePassages.Count - 1
            If ListePassages(i).Id = idPassage Then
                Return i
            End If
        Next
        Return -1
    End Function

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
        ' Whether the channel is standard depends on the competitor's own track.
        MonPassage.EstCanalStandard = AfficherCanauxChronometrage.EstCanalStandard(MonPassage.MonCanalChronometrage, MonConcurrent.Piste)
        MonPassage.Id = IdPassage

        'Si canal standard pour la piste // un secteur
        If MonPassage.EstCanalStandard OrElse AfficherCanauxChronometrage.ObtenirNumSecteur(MonPassage.MonCanalChronometrage) <> -1 Then
            If Not MonConcurrent.DrapeauDamier Then
                MonConcurrent.NouveauPassage = True
            End If
        End If

        'Récupération Passage et configuration concurrent
        If MonConcurrent.TpsCumule = 2000000000 OrElse MonPassage.TpsCumule > MonConcurrent.TpsCumule Then
            Passages.RemplirPassage(MonPassage, MonConcurrent, AfficherParamCourse, AfficherParamDossier, AfficherCanauxChronometrage)

            Position = RechercheIdPassage(IdPassage)

            ' The passage is missing from ListePassages when the grid is filtered to another
            ' competitor. The full recalculation then replaces the row update.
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
            ' DrapeauCourse is set to 3 right after, so the race checkered flag is inserted only
            ' once. With a staggered start no race flag is inserted.
            If AfficherParamCourse.DepartDecale = False AndAlso AfficherParamCourse.DrapeauCourse <> 3 Then
                ' The flag time is 1 ms before the passage so that sorting puts the flag just
                ' ahead of it.
                DrapeauDamier(TpsCumule - 1)
                AfficherParamCourse.DrapeauCourse = 3
            End If
            TrierPassage()
            If frmPassageManuel IsNot Nothing Then FermerFormPassageManuel()
        End If

        'Si Course Génération TV
        If ChronoParamCourse IsNot Nothing Then
            Dim VehiculeTravelling As Boolean = False
            ' Hidden competitors are sent to TV tracking only when their number starts with "SC".
            If Not MonConcurrent.NonIdentifier AndAlso (Not MonConcurrent.StatutMasquer OrElse MonConcurrent.Numero.StartsWith("SC")) Then
                ' With TypeClassement 1, travelling is set by info bit 8 on a standard channel, or
                ' by first position on any other channel.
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

    Public Sub NePasAttribuerPassageManuelConcurrent(ByVal idConcurrent As Guid, ByVal indexRow As Integer)

        ' A row index beyond the list refers to no passage.
        If indexRow < ListePassages.Count Then
            Passages.NePasAttribuerPassageManuel(AfficherFichierPassage, ListePassages(indexRow).Id)
            RecalculerClassement()
        End If

    End Sub

#End Region

#End Region

#Region "Tableau"

    Private Sub tsmiAfficherTousLesPassages_Click(sender As Object, e As EventArgs) Handles tsmiPassagesAfficher.Click

        ' The command toggles the view. The first use filters to the selected passage's
        ' competitor, and the next use shows all passages again.
        If IdConcurrentPassageAfficher = Guid.Empty AndAlso dgvPassage.SelectedRows.Count <> 0 AndAlso dgvPassage.SelectedRows(0).Index < ListePassages.Count Then
            IdConcurrentPassageAfficher = ListePassages(dgvPassage.SelectedRows(0).Index).IdConcurrent
            lblInfoPassage.Text = My.Resources.lang.ListePassages & " : " & Concurrents.RetourneInfoConcurrent(FormMain.MesIntitulesChamps, FormMain.ConcurrentsAfficher.ObtenirConcurrentParId(New Guid() {IdConcurrentPassageAfficher})(0))
            ' Manual windows are closed while the list is filtered.
            If frmPassageManuel IsNot Nothing Then FermerFormPassageManuel()
            If frmPassageNonIdentifie IsNot Nothing Then FermerFormPassageNonIdentifie()
        Else
            IdConcurrentPassageAfficher = Guid.Empty
            lblInfoPassage.Text = My.Resources.lang.ListePassages & " :"
        End If

        DataGridViewChargerPassages()

    End Sub

#End Region

    Private Sub tsmiPassagesModifier_Click(sender As Object, e As EventArgs) Handles tsmiPassagesModifier.Click

        Dim MonRow As DataGridViewRow
        Dim MonPassage As Passage
        Dim MonConcurrent As DataSetElite.ConcurentsRow
        Dim frmPassageModifier As FormPassageModifier
        Dim Nouveau As Boolean

        MonRow = dgvPassage.SelectedRows(0)
        If MonRow.Index < ListePassages.Count Then

            ' Both broadcast lists start empty for each edit. The modified-passage broadcast is
            ' sent only if RecalculerClassement filled BroadcastPassages.
            BroadcastConcurrentTour.Clear()
            BroadcastPassages.Clear()

            MonPassage = ListePassages(MonRow.Index)
            MonConcurrent = FormMain.ConcurrentsAfficher.dtConcurrents.FindById(MonPassage.IdConcurrent)

            frmPassageModifier = New FormPassageModifier(Concurrents.RetourneInfoConcurrent(FormMain.MesIntitulesChamps, MonConcurrent), (MonRow.Index + 1).ToString, MonPassage.TpsCumule, MonPassage.IndexChronometre, MonPassage.Canal)
            If frmPassageModifier.ShowDialog = DialogResult.OK Then


                ' The log is written before the new time is applied, because the signed difference
                ' needs the old value. For example, 65000 changed to 64500 logs "-" and then 500
                ' ms.
                If FormDemarrage.MySettings.MessagesModeEsclave = False Then
                    If MonPassage.IdConcurrent <> Guid.Empty AndAlso MonPassage.TpsCumule <> frmPassageModifier.mhTpsCumule.Valeur Then
                        If Not MonConcurrent Is Nothing Then

                            Dim myMessageAction As New System.Text.StringBuilder()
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
                    ' The lowest modified lap is kept for each competitor. For example, an entry
                    ' of 5 followed by an edit at lap 3 keeps 3.
                    If Not BroadcastConcurrentTour.ContainsKey(MonPassage.IdConcurrent) Then
                        BroadcastConcurrentTour.Add(MonPassage.IdConcurrent, MonPassage.NbTour)
                    ElseIf BroadcastConcurrentTour(MonPassage.IdConcurrent) > MonPassage.NbTour Then
                        BroadcastConcurrentTour(MonPassage.IdConcurrent) = MonPassage.NbTour
                    End If
                End If

                RecalculerClassement()


                If BroadcastPassages.Count <> 0 Then
                    MesParametresTvServeur.InitialiserConcurrentsBroadcast(FormMain.ConcurrentsAfficher, AfficherParamDossier, AfficherParamCourse)
                    MesParametresTvServeur.GenererDonneesBroadcastCourse()
                    MesParametresTvServeur.GenererDonneesBroadcastPassagesModifies(BroadcastPassages)

                    ' After the displayed race is broadcast, the broadcast competitors are set
                    ' back to the timed race.
                    If ChronoConcurrents IsNot Nothing Then
                        MesParametresTvServeur.InitialiserConcurrentsBroadcast(ChronoConcurrents, ChronoParamDossier, ChronoParamCourse)
                    End If
                End If

            End If

            frmPassageModifier.Close()
            frmPassageModifier.Dispose()

        End If

    End Sub

#Region "dgvClassement"

    Private Sub dgvClassement_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvClassement.CellMouseDoubleClick

        ' Double-click is disabled for a race in a network folder while StatutCourse is 1.
        If FormMain.EpreuveRepertoireReseau AndAlso AfficherParamCourse.StatutCourse = 1 Then
            Exit Sub
        End If

        If e.RowIndex <> -1 Then
            Dim MaLigneConcurrent As DataSetElite.ConcurentsRow = FormMain.ConcurrentsAfficher.dtConcurrents.FindById(CType(dgvClassement.Rows(e.RowIndex).Tag, Guid))

            ' An unidentified row opens the identification dialog instead of the competitor
            ' record.
            If Not MaLigneConcurrent.NonIdentifier Then
                AfficherFicheConcurrent(MaLigneConcurrent.Id)
            Else
                IdentifierConcurrentTR(MaLigneConcurrent)
            End If
        End If

    End Sub

    Private Sub dgvClassement_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvClassement.CellMouseDown

        ' Right-click selects the row only when at most one row is selected, so a multi-selection
        ' survives for the context menu.
        If e.RowIndex <> -1 AndAlso e.Button = System.Windows.Forms.MouseButtons.Right AndAlso dgvClassement.SelectedRows.Count <= 1 Then
            dgvClassement.ClearSelection()
            dgvClassement.Rows(e.RowIndex).Selected = True
        End If

    End Sub

    Private Sub dgvClassement_SelectionChanged(sender As Object, e As EventArgs) Handles dgvClassement.SelectionChanged

        If dgvClassement.SelectedRows.Count >= 1 Then
            FormMain.tsmiCopier.Enabled = True
        Else
            FormMain.tsmiCopier.Enabled = False
        End If

    End Sub

#End Region

End Class
