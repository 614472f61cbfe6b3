''' <summary>
''' Paramètres des chronomètres (décodeurs) : une ligne par chronomètre, actif ou non, sa liaison
''' (port série, ou UDP de son port local vers une adresse et un port distant) et son protocole.
''' Les paramètres donnés ne changent qu'à la validation (OK), une fois les ports vérifiés.
''' </summary>
Public Class FormChronometres
    Inherits Form

    Friend ReadOnly dgvChronometres As New DataGridView
    Private WithEvents btOK As New Button
    Private ReadOnly btAnnuler As New Button
    Private ReadOnly MesChronometres As Chronometres

    Public Sub New(ByVal MesChronometres As Chronometres)
        Dim PanelBas As New Panel
        Dim ColProtocole As New DataGridViewComboBoxColumn

        Me.MesChronometres = MesChronometres
        Me.Text = My.Resources.lang.Decodeur
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.Size = New Size(820, 330)

        With dgvChronometres
            .Dock = DockStyle.Fill
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeRows = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "Actif", .HeaderText = My.Resources.lang.Decodeur})
            .Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "UtiliserPortCom", .HeaderText = My.Resources.lang.UtiliserPortCom})
            .Columns.Add(New DataGridViewTextBoxColumn With {.Name = "PortCom", .HeaderText = My.Resources.lang.PortCom})
            .Columns.Add(New DataGridViewTextBoxColumn With {.Name = "AdresseIp", .HeaderText = My.Resources.lang.AdresseIP})
            .Columns.Add(New DataGridViewTextBoxColumn With {.Name = "PortLocal", .HeaderText = My.Resources.lang.PortLocal})
            .Columns.Add(New DataGridViewTextBoxColumn With {.Name = "PortDistant", .HeaderText = My.Resources.lang.PortDistant})
            ColProtocole.Name = "Protocole"
            ColProtocole.HeaderText = My.Resources.lang.Protocole
            ColProtocole.Items.AddRange(Chronometre.ListeProtocole)
            .Columns.Add(ColProtocole)
        End With

        For i As Integer = 0 To MesChronometres.MonChronometre.Length - 1
            With MesChronometres.MonChronometre(i)
                dgvChronometres.Rows.Add(.ActiverChronometre, .UtiliserPortCom, .PortCom, .AdresseIp, .PortLocal.ToString, .PortDistant.ToString, Chronometre.ListeProtocole(.Protocole))
                dgvChronometres.Rows(i).HeaderCell.Value = (i + 1).ToString
            End With
        Next

        PanelBas.Dock = DockStyle.Bottom
        PanelBas.Height = 40
        btOK.Text = My.Resources.lang.OK
        btOK.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btOK.Location = New Point(PanelBas.Width - 170, 8)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btAnnuler.Location = New Point(PanelBas.Width - 85, 8)
        btAnnuler.DialogResult = DialogResult.Cancel
        PanelBas.Controls.AddRange(New Control() {btOK, btAnnuler})

        Me.Controls.Add(dgvChronometres)
        Me.Controls.Add(PanelBas)
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler
    End Sub

    ''' <summary>
    ''' Un port qui n'est pas un nombre de 0 à 65535 est refusé, et rien ne change.
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        Dim Ports(dgvChronometres.Rows.Count - 1, 1) As Integer

        dgvChronometres.EndEdit()
        For i As Integer = 0 To dgvChronometres.Rows.Count - 1
            For j As Integer = 0 To 1
                Dim MaCellule As DataGridViewCell = dgvChronometres.Rows(i).Cells(If(j = 0, "PortLocal", "PortDistant"))
                If Not Integer.TryParse(Convert.ToString(MaCellule.Value), Ports(i, j)) OrElse Ports(i, j) < 0 OrElse Ports(i, j) > 65535 Then
                    dgvChronometres.CurrentCell = MaCellule
                    MessageBox.Show(My.Resources.lang.MsgNombreInvalide, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            Next
        Next

        For i As Integer = 0 To dgvChronometres.Rows.Count - 1
            Dim MaLigne As DataGridViewRow = dgvChronometres.Rows(i)
            With MesChronometres.MonChronometre(i)
                .ActiverChronometre = CBool(MaLigne.Cells("Actif").Value)
                .UtiliserPortCom = CBool(MaLigne.Cells("UtiliserPortCom").Value)
                .PortCom = Convert.ToString(MaLigne.Cells("PortCom").Value).Trim
                .AdresseIp = Convert.ToString(MaLigne.Cells("AdresseIp").Value).Trim
                .PortLocal = Ports(i, 0)
                .PortDistant = Ports(i, 1)
                .Protocole = CType(Array.IndexOf(Chronometre.ListeProtocole, MaLigne.Cells("Protocole").Value), Chronometre.EnumProtocoleChronometre)
            End With
        Next
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
