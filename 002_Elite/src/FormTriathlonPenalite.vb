''' <summary>
''' Pénalité (+) ou bonus (-) en temps d'une zone du module triathlon.
''' </summary>
Public Class FormTriathlonPenalite
    Inherits Form

    Private ReadOnly cbSigne As New ComboBox
    Private ReadOnly mhPenalite As New MasqueHeure
    Private ReadOnly btOK As New Button
    Private ReadOnly btAnnuler As New Button

    ''' <param name="Penalite">Current penalty of the zone, in milliseconds (negative for a bonus).</param>
    Public Sub New(ByVal Titre As String, ByVal Penalite As Integer)
        Me.Text = Titre
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(400, 80)

        Dim lblPenalite As New Label With {.Text = My.Resources.lang.PenaliteBonus, .AutoSize = False, .Location = New Point(10, 15), .Size = New Size(190, 20)}
        cbSigne.DropDownStyle = ComboBoxStyle.DropDownList
        cbSigne.Items.AddRange(New Object() {"+", "-"})
        cbSigne.SelectedIndex = If(Penalite < 0, 1, 0)
        cbSigne.Location = New Point(205, 12)
        cbSigne.Width = 40
        mhPenalite.Masque = MasqueHeure.FormatMasque.Heure2AvecMillieme
        mhPenalite.Valeur = Math.Abs(Penalite)
        mhPenalite.Location = New Point(250, 12)
        mhPenalite.Width = 140
        Me.Controls.AddRange(New Control() {lblPenalite, cbSigne, mhPenalite})

        btOK.Text = My.Resources.lang.OK
        btOK.Location = New Point(ClientSize.Width - 170, ClientSize.Height - 34)
        btOK.DialogResult = DialogResult.OK
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.Location = New Point(ClientSize.Width - 85, ClientSize.Height - 34)
        btAnnuler.DialogResult = DialogResult.Cancel
        Me.Controls.Add(btOK)
        Me.Controls.Add(btAnnuler)
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler
    End Sub

    ''' <summary>Milliseconds added to the zone time (negative for a bonus).</summary>
    Public ReadOnly Property Penalite As Integer
        Get
            Return If(cbSigne.SelectedIndex = 1, -1, 1) * mhPenalite.Valeur
        End Get
    End Property

End Class
