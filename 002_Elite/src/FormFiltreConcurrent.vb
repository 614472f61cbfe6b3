''' <summary>
''' Choix du modèle de filtre (Constantes.REPERTOIRE_MODELE_IMPRESSION_FILTRE) qui limite les
''' concurrents affichés, ou aucun filtre.
''' </summary>
Public Class FormFiltreConcurrent
    Inherits Form

    Private WithEvents lbModeles As New ListBox
    Private ReadOnly btOK As New Button
    Private ReadOnly btAnnuler As New Button

    ''' <param name="ModeleActif">Model in use, "" without a filter.</param>
    Public Sub New(ByVal ModeleActif As String)
        Dim PanelBas As New Panel
        Dim MesModeles() As String = ModeleFiltre.GetListeModele

        Me.Text = My.Resources.lang.FiltreConcurrent
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.Size = New Size(300, 360)

        lbModeles.Dock = DockStyle.Fill
        lbModeles.IntegralHeight = False
        lbModeles.Items.Add(My.Resources.lang.Aucun)
        If MesModeles IsNot Nothing Then lbModeles.Items.AddRange(MesModeles)
        lbModeles.SelectedIndex = Math.Max(0, If(ModeleActif = "", 0, lbModeles.Items.IndexOf(ModeleActif)))

        PanelBas.Dock = DockStyle.Bottom
        PanelBas.Height = 40
        btOK.Text = My.Resources.lang.OK
        btOK.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btOK.Location = New Point(PanelBas.Width - 170, 8)
        btOK.DialogResult = DialogResult.OK
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btAnnuler.Location = New Point(PanelBas.Width - 85, 8)
        btAnnuler.DialogResult = DialogResult.Cancel
        PanelBas.Controls.Add(btOK)
        PanelBas.Controls.Add(btAnnuler)

        Me.Controls.Add(lbModeles)
        Me.Controls.Add(PanelBas)
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler
    End Sub

    Private Sub lbModeles_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lbModeles.DoubleClick
        If lbModeles.SelectedIndex <> -1 Then
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' The chosen model, "" for none.
    ''' </summary>
    Public ReadOnly Property NomModele As String
        Get
            If lbModeles.SelectedIndex <= 0 Then Return ""
            Return lbModeles.SelectedItem.ToString
        End Get
    End Property

End Class
