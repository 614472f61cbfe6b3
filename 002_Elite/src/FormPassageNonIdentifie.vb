''' <summary>
''' A dialog that queues timing passages not yet matched to a competitor and lets the operator deal
''' with them one at a time, oldest first. AjouterPassageNonIdentifie appends to the queue and shows
''' the head entry when it is the first one. Enter or Valider identifies the head entry and Escape
''' or Passer discards it; either way the next entry is shown, or FormChronometrage is asked to
''' close the form once the queue is empty. On load, the competitor combo is filled from the
''' folder's competitor table, and function keys call race-flag and manual-passage actions on
''' FormChronometrage from here.
''' </summary>
Public Class FormPassageNonIdentifie

    ''' <summary>
    ''' One queued passage: its passage id and the Guid of the displayed competitor row it was
    ''' recorded against.
    ''' </summary>
    Public Structure PassageNonIdentifie
        Public IdPassage As Integer
        Public IdConcurrent As Guid
    End Structure
    ''' <summary>
    ''' FIFO queue whose index 0 is the entry on screen; it stays Nothing until the first
    ''' AjouterPassageNonIdentifie, and the validate, skip and find handlers read it directly.
    ''' </summary>
    Friend IndexPassageNonIdentifie As List(Of PassageNonIdentifie)

    Private Sub FormIdentifierConcurrentManuel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clears FormChronometrage's shared reference so it no longer points at this closed
        ' instance.
        FormChronometrage.frmPassageNonIdentifie = Nothing
    End Sub

    Private Sub FormIdentifierConcurrentManuel_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Each handled key sets e.Handled so the key is not processed further; unlisted keys pass
        ' through untouched.
        Select Case e.KeyCode
            Case Keys.F5
                FormChronometrage.DrapeauVert(0, "")
                e.Handled = True
            Case Keys.F6
                FormChronometrage.DrapeauJaune(0, "")
                e.Handled = True
            Case Keys.F7
                FormChronometrage.DrapeauRouge()
                e.Handled = True
            Case Keys.F8
                FormChronometrage.DrapeauDamier(-1)
                e.Handled = True
            Case Keys.F10
                If FormChronometrage.frmCompteur IsNot Nothing Then
                    FormChronometrage.frmCompteur.ResetPassage()
                End If
                e.Handled = True
            Case Keys.F12
                ' F12 adds a manual passage only while the race status is something other than
                ' SansCourse.
                If Not FormChronometrage.AfficherParamCourse.StatutCourse = eStatutCourse.SansCourse Then
                    FormChronometrage.AjouterPassageManuel(0, 1, 0, True)
                End If
                e.Handled = True
            Case Keys.Enter
                ValiderPassageNonIdentifie()
                e.Handled = True
            Case Keys.Escape
                PasserPassageNonIdentifie()
                e.Handled = True
            Case Else

        End Select
    End Sub

    Private Sub FormIdentifierConcurrentManuel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        AfficheTexteCulture()
        RafraichirListeConcurrent()
        ' The semi-automatic entry setting decides whether typing in the combo suggests and
        ' completes competitor items.
        If FormDemarrage.MySettings.ActiverSaisieSemiAutomatique = True Then
            cbConcurrent.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Else
            cbConcurrent.AutoCompleteMode = AutoCompleteMode.None
        End If

        chkEnregistrerDossier.Checked = FormDemarrage.MySettings.CocherEnregistrerChangementDossier
        chkEnregistrerDatabase.Checked = FormDemarrage.MySettings.CocherEnregistrerChangementDatabase

    End Sub

    Private Sub AfficheTexteCulture()

        Me.Text = My.Resources.lang.IdentifierConcurrent
        Me.gbBuffer.Text = My.Resources.lang.NbPassages & " :"
        Me.lblPassageId.Text = My.Resources.lang.Id
        Me.lblAttribuerConcurrent.Text = My.Resources.lang.IdentifierConcurrent & " :"
        Me.chkEnregistrerDossier.Text = My.Resources.lang.EnregistrerChangementDossier
        Me.chkEnregistrerDatabase.Text = My.Resources.lang.EnregistrerChangementDatabase

        Me.btValider.Text = My.Resources.lang.Valider
        Me.btPasser.Text = My.Resources.lang.Passer

        ErrorProvider1.SetIconAlignment(cbConcurrent, ErrorIconAlignment.MiddleLeft)

    End Sub

    Friend Sub RafraichirListeConcurrent()

        ' Items carry Id, Numero and Nom and are sorted with ItemConcurrentComparer; AddRange
        ' appends to whatever Items already holds.
        Dim Concurrents As New List(Of ComboItemConcurrent)
        For Each cRow As DataSetElite.ConcurentsRow In FormChronometrage.ChronoConcurrentsDossier.dtConcurrents.Rows
            Concurrents.Add(New ComboItemConcurrent(cRow.Id, cRow.Numero, cRow.Nom))
        Next
        Concurrents.Sort(New ItemConcurrentComparer)

        cbConcurrent.Items.AddRange(Concurrents.ToArray)

    End Sub

    Friend Sub AjouterPassageNonIdentifie(ByVal IdPassage As Integer, ByVal IdConcurrent As Guid)

        If IndexPassageNonIdentifie Is Nothing Then
            IndexPassageNonIdentifie = New List(Of PassageNonIdentifie)
        End If
        Dim Tmp As New PassageNonIdentifie
        Tmp.IdPassage = IdPassage
        Tmp.IdConcurrent = IdConcurrent
        IndexPassageNonIdentifie.Add(Tmp)

        ' Only an entry arriving in an empty queue is displayed and given focus; later arrivals
        ' just update the count, so the entry being edited is not replaced.
        If IndexPassageNonIdentifie.Count = 1 Then
            AfficherTrameEnAttente()
            cbConcurrent.Select()
        Else
            gbBuffer.Text = My.Resources.lang.NbPassages & " : " & IndexPassageNonIdentifie.Count.ToString
        End If

    End Sub

    Private Sub PasserPassageNonIdentifie()

        ' Drops the head entry without identifying anyone.
        IndexPassageNonIdentifie.RemoveAt(0)

        If IndexPassageNonIdentifie.Count > 0 Then
            AfficherTrameEnAttente()
        Else
            FormChronometrage.FermerFormPassageNonIdentifie()
        End If

    End Sub

    ''' <summary>
    ''' Closing the dropdown and leaving the combo both resolve the typed text to a list item.
    ''' </summary>
    Private Sub cbConcurrent_DropDownClosed(ByVal sender As Object, ByVal e As EventArgs) Handles cbConcurrent.DropDownClosed, cbConcurrent.LostFocus
        ComboItemConcurrent.SelectionnerIndexConcurrent(cbConcurrent)
    End Sub

    Private Sub ValiderPassageNonIdentifie()

        ' Resolved again here because Enter can be pressed without the combo losing focus.
        ComboItemConcurrent.SelectionnerIndexConcurrent(cbConcurrent)

        ' Empty text shows an error and leaves the queue unchanged.
        If cbConcurrent.Text <> "" Then

            ErrorProvider1.SetError(cbConcurrent, "")

            Dim dtConcurrentADossier As DataSetElite.ConcurentsRow
            ' Text matching no item leaves SelectedIndex at -1, so there is no folder row and the
            ' typed text is later written as the competitor's number.
            If cbConcurrent.SelectedIndex = -1 Then
                dtConcurrentADossier = Nothing
            Else
                dtConcurrentADossier = FormChronometrage.ChronoConcurrentsDossier.dtConcurrents.FindById(CType(cbConcurrent.SelectedItem, ComboItemConcurrent).Id)
            End If

            Dim dtConcurrentAfficher As DataSetElite.ConcurentsRow
            ' The displayed row is found by the queued Guid; if it is missing, nothing is
            ' identified but the entry is still removed below.
            dtConcurrentAfficher = FormMain.ConcurrentsAfficher.dtConcurrents.FindById(IndexPassageNonIdentifie.Item(0).IdConcurrent)

            If dtConcurrentAfficher IsNot Nothing Then
                FormChronometrage.IdentifierConcurrentTRSelect(dtConcurrentAfficher, dtConcurrentADossier, chkEnregistrerDossier.Checked, chkEnregistrerDatabase.Checked)
                If dtConcurrentADossier Is Nothing Then
                    dtConcurrentAfficher.Numero = cbConcurrent.Text
                End If
            End If

            ' One identification covers every queued passage of the same competitor. Counting down
            ' keeps indices valid while removing and stops at 1, leaving the head for RemoveAt(0).
            ' Example: [A,B,A,C] with head A: i=3 keeps C, i=2 removes A, i=1 keeps B, then the
            ' head goes, leaving [B,C].
            For i As Integer = IndexPassageNonIdentifie.Count - 1 To 1 Step -1
                If IndexPassageNonIdentifie(i).IdConcurrent = IndexPassageNonIdentifie(0).IdConcurrent Then
                    IndexPassageNonIdentifie.RemoveAt(i)
                End If
            Next
            IndexPassageNonIdentifie.RemoveAt(0)

            If IndexPassageNonIdentifie.Count > 0 Then
                AfficherTrameEnAttente()
            Else
                FormChronometrage.FermerFormPassageNonIdentifie()
            End If

        Else
            ErrorProvider1.SetError(cbConcurrent, My.Resources.lang.MsgSelectionnerConcurrent)
        End If

    End Sub

    Private Sub AfficherTrameEnAttente()

        gbBuffer.Text = My.Resources.lang.NbPassages & " : " & IndexPassageNonIdentifie.Count.ToString

        ' Passage ids are shown one-based, so IdPassage 0 displays as 1.
        lblId.Text = (IndexPassageNonIdentifie.Item(0).IdPassage + 1).ToString

        ' Clears the combo so the next entry starts empty.
        cbConcurrent.Text = ""

    End Sub


    ''' <summary>
    ''' Places the form 10 pixels above the manual-passage form, or above the clock panel when that
    ''' form is absent.
    ''' </summary>
    Private Sub FormIdentifierConcurrentManuel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible = True Then
            Dim Emplacement As Point

            If FormChronometrage.frmPassageManuel IsNot Nothing Then
                Emplacement = FormChronometrage.frmPassageManuel.Location
            Else
                ' PointToScreen turns the panel-relative location of PanelHorloge into screen
                ' coordinates, which Me.Location needs.
                Emplacement = FormChronometrage.SplitContainer1.Panel2.PointToScreen(FormChronometrage.PanelHorloge.Location)
            End If

            Me.Location = New Point(Emplacement.X, Emplacement.Y - Me.Height - 10)
        End If
    End Sub

    Private Sub btTrouverMAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTrouverMAN.Click

        ' Selects the head passage's row in the grid; when RechercheIdPassage returns -1 the grid
        ' is left with nothing selected.
        FormChronometrage.dgvPassage.ClearSelection()

        lblId.Text = (IndexPassageNonIdentifie.Item(0).IdPassage + 1).ToString

        Dim IndexPassage As Integer = FormChronometrage.RechercheIdPassage(IndexPassageNonIdentifie.Item(0).IdPassage)
        If Not IndexPassage = -1 Then
            FormChronometrage.dgvPassage.Rows(IndexPassage).Selected = True
            FormChronometrage.dgvPassage.CurrentCell = FormChronometrage.dgvPassage.Rows(IndexPassage).Cells(0)
        End If

        ' Returns focus to the combo so the operator can type right away.
        cbConcurrent.Select()

    End Sub

    Private Sub btValider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btValider.Click

        ValiderPassageNonIdentifie()

    End Sub

    Private Sub btPasser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPasser.Click

        PasserPassageNonIdentifie()

    End Sub

End Class
