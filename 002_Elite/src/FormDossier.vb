''' <summary>
''' Paramètres d'un dossier : nom, description, circuit, affichage TV et modèle d'impression. Le
''' dossier donné ne change qu'à la validation (btOK) ; les réglages TV et le modèle d'impression
''' se modifient sur des copies, qu'il reprend alors. L'appelant l'enregistre.
''' </summary>
Public Class FormDossier
    Inherits Form

    Private MonDossier As Dossier
    Private MesParametresTvDossier As ParametresTvDossier
    Private MonModeleImpression As ModeleImpression
    Private MesCanauxChronometrage As CanauxChronometrage

    Private lblNom As New Label
    Private txtNom As New TextBox
    Private lblDescription As New Label
    Private txtDescription As New TextBox
    Private gbCircuit As New GroupBox
    Private lblCircuits As New Label
    Private WithEvents cbCircuits As New ComboBox
    Private lblNomCircuit As New Label
    Private txtNomCircuit As New TextBox
    Private lblLongueur As New Label
    Private numLongueur As New NumericUpDown
    Private rbKm As New RadioButton
    Private rbMiles As New RadioButton
    Private WithEvents btParametresTv As New Button
    Private WithEvents btModeleImpression As New Button
    Private WithEvents btCanauxChronometrage As New Button
    Friend chkActiverLiveInternet As New CheckBox
    Private ErrorProviderNom As New ErrorProvider
    Private WithEvents btOK As New Button
    Private btAnnuler As New Button

    ''' <summary>
    ''' Opens the dialog on the given folder; the folder gets the new values when the user
    ''' validates (DialogResult OK).
    ''' </summary>
    Public Sub New(ByVal MonDossier As Dossier)
        Me.MonDossier = MonDossier
        If MonDossier.MesParametresTvDossier Is Nothing Then MonDossier.MesParametresTvDossier = New ParametresTvDossier
        If MonDossier.MonModeleImpression Is Nothing Then MonDossier.MonModeleImpression = New ModeleImpression
        If MonDossier.MonCircuit Is Nothing Then MonDossier.MonCircuit = New Circuit
        MesParametresTvDossier = MonDossier.MesParametresTvDossier.Clone
        MonModeleImpression = MonDossier.MonModeleImpression.Clone
        If MonDossier.MesCanauxChronometrage Is Nothing Then MonDossier.MesCanauxChronometrage = New CanauxChronometrage
        MesCanauxChronometrage = MonDossier.MesCanauxChronometrage.Clone

        Me.Text = My.Resources.lang.NomDossier
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(440, 360)

        lblNom.SetBounds(12, 15, 130, 18)
        lblNom.Text = My.Resources.lang.NomDossier & " :"
        txtNom.SetBounds(148, 12, 280, 20)
        txtNom.MaxLength = 150
        txtNom.Text = MonDossier.NomDossier
        ErrorProviderNom.ContainerControl = Me

        lblDescription.SetBounds(12, 43, 130, 18)
        lblDescription.Text = My.Resources.lang.DescriptionDossier & " :"
        txtDescription.SetBounds(148, 40, 280, 60)
        txtDescription.Multiline = True
        txtDescription.ScrollBars = ScrollBars.Vertical
        txtDescription.Text = MonDossier.DescriptionDossier

        gbCircuit.SetBounds(12, 110, 416, 120)
        gbCircuit.Text = My.Resources.lang.Piste
        lblCircuits.SetBounds(10, 24, 124, 18)
        lblCircuits.Text = My.Resources.lang.Selectionner & " :"
        cbCircuits.SetBounds(136, 21, 270, 21)
        cbCircuits.DropDownStyle = ComboBoxStyle.DropDownList
        lblNomCircuit.SetBounds(10, 54, 124, 18)
        lblNomCircuit.Text = My.Resources.lang.NomCircuit & " :"
        txtNomCircuit.SetBounds(136, 51, 270, 20)
        txtNomCircuit.Text = MonDossier.MonCircuit.NomCircuit
        lblLongueur.SetBounds(10, 84, 124, 18)
        lblLongueur.Text = My.Resources.lang.Longueur & " :"
        numLongueur.SetBounds(136, 81, 90, 20)
        numLongueur.DecimalPlaces = 3
        numLongueur.Maximum = 99999
        numLongueur.Value = CDec(Math.Max(0, Math.Min(99999, MonDossier.MonCircuit.LongueurCircuit)))
        rbKm.SetBounds(240, 82, 70, 20)
        rbKm.Text = "km"
        rbMiles.SetBounds(316, 82, 80, 20)
        rbMiles.Text = "miles"
        rbKm.Checked = MonDossier.MonCircuit.UniteKmCircuit
        rbMiles.Checked = Not MonDossier.MonCircuit.UniteKmCircuit
        gbCircuit.Controls.AddRange(New Control() {lblCircuits, cbCircuits, lblNomCircuit, txtNomCircuit, lblLongueur, numLongueur, rbKm, rbMiles})

        ' Circuits déjà saisis dans les dossiers des épreuves de la même discipline
        cbCircuits.Items.Add("")
        Dim Discipline As Integer = -1
        If FormMain.MonEvenementOuvert IsNot Nothing Then Discipline = FormMain.MonEvenementOuvert.ModeleDiscipline
        Dim MesCircuits() As Circuit = Circuit.ObtenirListeCircuit(Discipline)
        If MesCircuits IsNot Nothing Then cbCircuits.Items.AddRange(MesCircuits)

        btParametresTv.SetBounds(12, 244, 200, 26)
        btParametresTv.Text = My.Resources.lang.AffichageTV
        btModeleImpression.SetBounds(228, 244, 200, 26)
        btModeleImpression.Text = My.Resources.lang.Imprimer
        btCanauxChronometrage.SetBounds(12, 276, 200, 26)
        btCanauxChronometrage.Text = My.Resources.lang.CanauxChronometrage

        ' La page internet en direct du dossier, jusqu'à la prochaine ouverture de l'épreuve
        chkActiverLiveInternet.SetBounds(12, 326, 250, 22)
        chkActiverLiveInternet.Text = "Live internet"
        chkActiverLiveInternet.Checked = MonDossier.ActiverLiveInternet

        btOK.SetBounds(272, 325, 75, 23)
        btOK.Text = My.Resources.lang.OK
        btAnnuler.SetBounds(353, 325, 75, 23)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.DialogResult = DialogResult.Cancel
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler

        Me.Controls.AddRange(New Control() {lblNom, txtNom, lblDescription, txtDescription, gbCircuit, btParametresTv, btModeleImpression, btCanauxChronometrage, chkActiverLiveInternet, btOK, btAnnuler})
    End Sub

    ' Un circuit connu remplit le nom, la longueur et l'unité
    Private Sub cbCircuits_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbCircuits.SelectedIndexChanged
        Dim MonCircuit As Circuit = TryCast(cbCircuits.SelectedItem, Circuit)
        If MonCircuit Is Nothing Then Exit Sub
        txtNomCircuit.Text = MonCircuit.NomCircuit
        numLongueur.Value = CDec(Math.Max(0, Math.Min(99999, MonCircuit.LongueurCircuit)))
        rbKm.Checked = MonCircuit.UniteKmCircuit
        rbMiles.Checked = Not MonCircuit.UniteKmCircuit
    End Sub

    Private Sub btParametresTv_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btParametresTv.Click
        Using frm As New FormParametreTvDossier(MesParametresTvDossier, 0)
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btModeleImpression_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btModeleImpression.Click
        Using frm As New FormApercuImpressionModele(MonModeleImpression)
            frm.ShowDialog(Me)
        End Using
    End Sub

    ' Les canaux du dossier se modifient sur une copie, que le dossier reprend à la validation
    Private Sub btCanauxChronometrage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btCanauxChronometrage.Click
        Using frm As New FormCanauxChronometrage(MesCanauxChronometrage)
            frm.ShowDialog(Me)
        End Using
    End Sub

    ' Un dossier sans nom est refusé
    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        If txtNom.Text.Trim = "" Then
            ErrorProviderNom.SetError(txtNom, My.Resources.lang.NomDossier)
            txtNom.Focus()
            Exit Sub
        End If
        MonDossier.NomDossier = txtNom.Text.Trim
        MonDossier.DescriptionDossier = txtDescription.Text
        MonDossier.MonCircuit = New Circuit(txtNomCircuit.Text.Trim, CSng(numLongueur.Value), rbKm.Checked)
        MonDossier.MesParametresTvDossier = MesParametresTvDossier
        MonDossier.MonModeleImpression = MonModeleImpression
        MonDossier.MesCanauxChronometrage = MesCanauxChronometrage
        MonDossier.ActiverLiveInternet = chkActiverLiveInternet.Checked
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
