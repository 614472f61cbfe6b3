''' <summary>
''' Horaire de départ d'un ou de plusieurs concurrents (date et heure), ou aucun horaire
''' (HoraireDepart vaut alors Date.MinValue, l'année 1 qui marque un horaire non donné).
''' </summary>
Public Class FormHoraireDepart
    Inherits Form

    Private ReadOnly dtpHoraireDepart As New DateTimePicker
    Private WithEvents chkAucun As New CheckBox
    Private ReadOnly btOK As New Button
    Private ReadOnly btAnnuler As New Button

    Public Sub New(ByVal Titre As String, ByVal HoraireDepart As Date)
        Me.Text = Titre
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(340, 110)

        dtpHoraireDepart.Format = DateTimePickerFormat.Custom
        dtpHoraireDepart.CustomFormat = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern & " HH:mm:ss"
        dtpHoraireDepart.Location = New Point(10, 12)
        dtpHoraireDepart.Width = 320
        chkAucun.Text = My.Resources.lang.Aucun
        chkAucun.AutoSize = True
        chkAucun.Location = New Point(10, 44)

        If HoraireDepart.Year = 1 Then
            dtpHoraireDepart.Value = Date.Now
            chkAucun.Checked = True
        Else
            dtpHoraireDepart.Value = HoraireDepart
        End If

        btOK.Text = My.Resources.lang.OK
        btOK.Location = New Point(ClientSize.Width - 170, ClientSize.Height - 34)
        btOK.DialogResult = DialogResult.OK
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.Location = New Point(ClientSize.Width - 85, ClientSize.Height - 34)
        btAnnuler.DialogResult = DialogResult.Cancel

        Me.Controls.Add(dtpHoraireDepart)
        Me.Controls.Add(chkAucun)
        Me.Controls.Add(btOK)
        Me.Controls.Add(btAnnuler)
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler
    End Sub

    Private Sub chkAucun_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAucun.CheckedChanged
        dtpHoraireDepart.Enabled = Not chkAucun.Checked
    End Sub

    ''' <summary>
    ''' The start time, to the second; Date.MinValue for none.
    ''' </summary>
    Public ReadOnly Property HoraireDepart As Date
        Get
            If chkAucun.Checked Then Return Date.MinValue
            Dim MonHoraire As Date = dtpHoraireDepart.Value
            Return New Date(MonHoraire.Year, MonHoraire.Month, MonHoraire.Day, MonHoraire.Hour, MonHoraire.Minute, MonHoraire.Second)
        End Get
    End Property

End Class
