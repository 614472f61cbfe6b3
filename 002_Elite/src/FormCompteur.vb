' Counts passages in a small window that shows the total and the last five numbers, and can play a
' beep for each passage on a background thread so that Console.Beep never blocks the UI thread.
' Load starts the beep thread. CompterPassage updates the labels and then either queues a beep or
' clears the queue. The worker drains a shared counter guarded by _VerrouBip and sleeps on an
' AutoResetEvent when the counter is empty. On closing, the counter is set to -1 as a stop signal
' and the thread is woken so it can exit.
Imports System.Threading

Public Class FormCompteur
    Private _VerrouBip As Object = New Object
    ''' <summary>
    ''' Pending beep count, read and written only under _VerrouBip; -1 means stop.
    ''' </summary>
    Private _TotalBip As Integer
    Private _ThreadBip As Thread
    Private _AutoResetEvent As System.Threading.AutoResetEvent

    Private Sub FormCompteur_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Resources.lang.CompteurPassage
        btReset.Text = My.Resources.lang.RemiseAZero
        chkBip.Text = My.Resources.lang.Bip
        _TotalBip = 0
        ' Starts unsignaled, so the worker sleeps until the first Bip or the stop request.
        _AutoResetEvent = New System.Threading.AutoResetEvent(False)
        _ThreadBip = New Thread(AddressOf ThreadBip)
        _ThreadBip.Start()

        ' An alignment of 0 means left; any other value aligns right.
        If FormMain.MesIntitulesChamps.GetAlignement("Numero") = 0 Then
            lblNumero5.TextAlign = ContentAlignment.MiddleLeft
            lblNumero4.TextAlign = ContentAlignment.MiddleLeft
            lblNumero3.TextAlign = ContentAlignment.MiddleLeft
            lblNumero2.TextAlign = ContentAlignment.MiddleLeft
            lblNumero1.TextAlign = ContentAlignment.MiddleLeft
        Else
            lblNumero5.TextAlign = ContentAlignment.MiddleRight
            lblNumero4.TextAlign = ContentAlignment.MiddleRight
            lblNumero3.TextAlign = ContentAlignment.MiddleRight
            lblNumero2.TextAlign = ContentAlignment.MiddleRight
            lblNumero1.TextAlign = ContentAlignment.MiddleRight
        End If
    End Sub

    Private Sub FormCompteur_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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
                ResetPassage()
                e.Handled = True
            Case Keys.F12
                ' A manual passage is added only while the race status is not Aucune.
                If FormChronometrage.AfficherParamCourse.StatutCourse <> StatutsCourse.Aucune Then
                    FormChronometrage.AjouterPassageManuel(0, 1, 0, True)
                End If
                e.Handled = True
        End Select
    End Sub

    Private Sub btReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btReset.Click
        ResetPassage()
    End Sub

    Friend Sub ResetPassage()
        lblCompteurPassage.Text = "0"
        lblNumero5.Text = "-"
        lblNumero4.Text = "-"
        lblNumero3.Text = "-"
        lblNumero2.Text = "-"
        lblNumero1.Text = "-"
    End Sub

    Friend Sub CompterPassage(ByVal Numero As String)
        ' Relies on the label holding an integer, for example "4" becomes "5".
        lblCompteurPassage.Text = (CInt(lblCompteurPassage.Text) + 1).ToString
        ' Copies run from oldest to newest, so each label is read before it is overwritten; the
        ' number in slot 5 is dropped.
        lblNumero5.Text = lblNumero4.Text
        lblNumero4.Text = lblNumero3.Text
        lblNumero3.Text = lblNumero2.Text
        lblNumero2.Text = lblNumero1.Text
        lblNumero1.Text = Numero

        If chkBip.Checked Then
            Bip()
        Else
            ' Unchecking the box discards any backlog of queued beeps.
            BipStop()
        End If
    End Sub

    Private Sub FormCompteur_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ArreterThreadBip()
        FormChronometrage.frmCompteur = Nothing
    End Sub

    Private Sub FormCompteur_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width - 100, 5)
        End If
    End Sub


#Region "Gestion du bip"
    Private Sub Bip()
        If chkBip.Checked Then
            SyncLock _VerrouBip
                _TotalBip += 1
            End SyncLock
            ' Several Sets before the worker wakes count as one signal, but the counter keeps the
            ' total, so three quick passages still give three beeps.
            _AutoResetEvent.Set()
        End If
    End Sub

    Private Sub BipStop()
        SyncLock _VerrouBip
            _TotalBip = 0
        End SyncLock
    End Sub

    Private Sub ThreadBip()
        Do
            Dim BeepMaintenant As Boolean = False

            SyncLock _VerrouBip
                ' Tested before the count, so a stop request ends the loop even with beeps
                ' pending.
                If _TotalBip = -1 Then Exit Do
                If _TotalBip > 0 Then
                    _TotalBip -= 1
                    BeepMaintenant = True
                End If
            End SyncLock

            If BeepMaintenant Then
                Console.Beep(1000, 100)
            Else
                ' A Set made after the lock is released leaves the event signaled, so this wait
                ' returns at once.
                _AutoResetEvent.WaitOne()
            End If
        Loop
    End Sub

    Private Sub ArreterThreadBip()
        SyncLock _VerrouBip
            _TotalBip = -1
        End SyncLock
        _AutoResetEvent.Set()
        ' Waits up to two seconds; the event is closed only if the thread has finished.
        If _ThreadBip.Join(2000) Then _AutoResetEvent.Close()
    End Sub
#End Region

End Class
