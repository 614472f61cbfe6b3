''' <summary>
''' Ouverture d'une épreuve (liste des épreuves du répertoire des données, ou création d'une
''' nouvelle : nom, dates, discipline), ou paramètres de l'épreuve donnée (nom, dates, modèle de
''' discipline). Après la validation (DialogResult OK), CheminEvenement est le répertoire de
''' l'épreuve choisie ou créée ; en paramètres, l'épreuve donnée a ses nouvelles valeurs et
''' son Event.xml est réécrit. L'appelant l'ouvre ou applique son modèle.
''' </summary>
Public Class FormEvenement
    Inherits Form

    ' Nothing : ouverture ou création ; sinon l'épreuve dont on modifie les paramètres
    Private MonEvenement As Evenement
    ''' <summary>
    ''' Répertoire de l'épreuve à ouvrir, après la validation en mode ouverture.
    ''' </summary>
    Friend CheminEvenement As String = ""

    Private lblEvenements As New Label
    Private WithEvents tvEvenements As New TreeView
    Private WithEvents btOuvrir As New Button
    Private gbEvenement As New GroupBox
    Private lblNom As New Label
    Private txtNom As New TextBox
    Private lblDateDebut As New Label
    Private dtpDateDebut As New DateTimePicker
    Private lblDateFin As New Label
    Private dtpDateFin As New DateTimePicker
    Private lblDiscipline As New Label
    Private cbDiscipline As New ComboBox
    Private ErrorProviderNom As New ErrorProvider
    Private WithEvents btOK As New Button
    Private btAnnuler As New Button

    ''' <summary>
    ''' Ouvre le dialogue en mode ouverture : liste des épreuves et création d'une épreuve.
    ''' </summary>
    Public Sub New()
        Me.New(Nothing)
    End Sub

    ''' <summary>
    ''' Ouvre le dialogue sur l'épreuve donnée (mode paramètres), ou en mode ouverture si elle est
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal MonEvenement As Evenement)
        Me.MonEvenement = MonEvenement
        Dim ModeOuverture As Boolean = (MonEvenement Is Nothing)
        Dim Haut As Integer = 12

        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False

        If ModeOuverture Then
            Me.Text = My.Resources.lang.OuvrirEvenement
            lblEvenements.SetBounds(12, 12, 416, 18)
            lblEvenements.Text = My.Resources.lang.Epreuves & " :"
            tvEvenements.SetBounds(12, 32, 416, 200)
            tvEvenements.HideSelection = False
            tvEvenements.ShowLines = False
            tvEvenements.ShowRootLines = False
            tvEvenements.ImageList = Syvivex.Fonctions.Image.GetImageList()
            If Directory.Exists(REPERTOIRE_DATA) Then
                Dim MesNoeuds() As TreeNode = Evenement.AfficherEvenements(REPERTOIRE_DATA)
                If MesNoeuds IsNot Nothing Then tvEvenements.Nodes.AddRange(MesNoeuds)
            End If
            btOuvrir.SetBounds(328, 238, 100, 23)
            btOuvrir.Text = My.Resources.lang.Ouvrir
            btOuvrir.Enabled = False
            Me.Controls.AddRange(New Control() {lblEvenements, tvEvenements, btOuvrir})
            Haut = 272
        Else
            Me.Text = My.Resources.lang.Parametres & " - " & MonEvenement.ToString
        End If

        gbEvenement.SetBounds(12, Haut, 416, 136)
        gbEvenement.Text = If(ModeOuverture, My.Resources.lang.NouvelEvenement, My.Resources.lang.Parametres)
        lblNom.SetBounds(10, 24, 130, 18)
        lblNom.Text = My.Resources.lang.NomEvenement & " :"
        txtNom.SetBounds(146, 21, 258, 20)
        txtNom.MaxLength = 150
        lblDateDebut.SetBounds(10, 52, 130, 18)
        lblDateDebut.Text = My.Resources.lang.DateDebut & " :"
        dtpDateDebut.SetBounds(146, 49, 160, 20)
        dtpDateDebut.Format = DateTimePickerFormat.Short
        lblDateFin.SetBounds(10, 80, 130, 18)
        lblDateFin.Text = My.Resources.lang.DateFin & " :"
        dtpDateFin.SetBounds(146, 77, 160, 20)
        dtpDateFin.Format = DateTimePickerFormat.Short
        lblDiscipline.SetBounds(10, 108, 130, 18)
        lblDiscipline.Text = My.Resources.lang.Discipline & " :"
        cbDiscipline.SetBounds(146, 105, 258, 21)
        cbDiscipline.DropDownStyle = ComboBoxStyle.DropDownList
        ' -1 : modèles standard, sinon Constantes.ModelesDiscipline (ChangementModeleEvenement)
        cbDiscipline.Items.Add(New ComboItemIntString(-1, My.Resources.lang.ModeleParDefaut))
        cbDiscipline.Items.AddRange(FFM.RetourneChampsModeleDiscpline())
        gbEvenement.Controls.AddRange(New Control() {lblNom, txtNom, lblDateDebut, dtpDateDebut, lblDateFin, dtpDateFin, lblDiscipline, cbDiscipline})
        ErrorProviderNom.ContainerControl = Me

        Dim Discipline As Integer = -1
        If ModeOuverture Then
            dtpDateDebut.Value = Date.Today
            dtpDateFin.Value = Date.Today
        Else
            txtNom.Text = MonEvenement.NomEvenement
            dtpDateDebut.Value = DateValide(MonEvenement.DateDebutEvenement)
            dtpDateFin.Value = DateValide(MonEvenement.DateFinEvenement)
            Discipline = MonEvenement.ModeleDiscipline
        End If
        cbDiscipline.SelectedIndex = 0
        For i As Integer = 0 To cbDiscipline.Items.Count - 1
            If CType(cbDiscipline.Items(i), ComboItemIntString).Id = Discipline Then cbDiscipline.SelectedIndex = i
        Next

        Haut += 148
        btOK.SetBounds(272, Haut, 75, 23)
        btOK.Text = If(ModeOuverture, My.Resources.lang.Ajouter, My.Resources.lang.OK)
        btAnnuler.SetBounds(353, Haut, 75, 23)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.DialogResult = DialogResult.Cancel
        ' Une épreuve en lecture seule n'est pas enregistrée
        btOK.Enabled = ModeOuverture OrElse Not FormMain.EpreuveLectureSeule
        Me.CancelButton = btAnnuler
        If Not ModeOuverture Then Me.AcceptButton = btOK

        Me.ClientSize = New Size(440, Haut + 35)
        Me.Controls.AddRange(New Control() {gbEvenement, btOK, btAnnuler})
    End Sub

    ' Un DateTimePicker refuse les dates hors de ses bornes (date non renseignée : 01/01/0001)
    Private Shared Function DateValide(ByVal MaDate As Date) As Date
        If MaDate < DateTimePicker.MinimumDateTime OrElse MaDate > DateTimePicker.MaximumDateTime Then Return Date.Today
        Return MaDate
    End Function

    ''' <summary>
    ''' Crée une épreuve dans REPERTOIRE_DATA et écrit son Event.xml. Rend Nothing, sans rien
    ''' créer, si le nom est vide ou si la fin précède le début.
    ''' </summary>
    Friend Shared Function CreerNouvelEvenement(ByVal Nom As String, ByVal DateDebut As Date, ByVal DateFin As Date, ByVal ModeleDiscipline As Integer) As Evenement
        If Nom Is Nothing OrElse Nom.Trim = "" OrElse DateFin.Date < DateDebut.Date Then Return Nothing
        Dim NouvelEvenement As New Evenement
        NouvelEvenement.NomEvenement = Nom.Trim
        NouvelEvenement.DateDebutEvenement = DateDebut.Date
        NouvelEvenement.DateFinEvenement = DateFin.Date
        NouvelEvenement.ModeleDiscipline = ModeleDiscipline
        NouvelEvenement.CreerEvenement()
        Evenement.EcrireParamEvenement(NouvelEvenement.Path, NouvelEvenement)
        Return NouvelEvenement
    End Function

    ''' <summary>
    ''' Donne à l'épreuve son nom, ses dates et son modèle de discipline, puis réécrit son
    ''' Event.xml. Rend False, sans rien changer, si le nom est vide, si la fin précède le début ou
    ''' si l'épreuve ouverte est en lecture seule.
    ''' </summary>
    Friend Shared Function EnregistrerParametres(ByVal MonEvenement As Evenement, ByVal Nom As String, ByVal DateDebut As Date, ByVal DateFin As Date, ByVal ModeleDiscipline As Integer) As Boolean
        If FormMain.EpreuveLectureSeule Then Return False
        If Nom Is Nothing OrElse Nom.Trim = "" OrElse DateFin.Date < DateDebut.Date Then Return False
        MonEvenement.NomEvenement = Nom.Trim
        MonEvenement.DateDebutEvenement = DateDebut.Date
        MonEvenement.DateFinEvenement = DateFin.Date
        MonEvenement.ModeleDiscipline = ModeleDiscipline
        Evenement.EcrireParamEvenement(MonEvenement.Path, MonEvenement)
        Return True
    End Function

    Private Sub tvEvenements_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvEvenements.AfterSelect
        btOuvrir.Enabled = (e.Node IsNot Nothing)
    End Sub

    Private Sub tvEvenements_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles tvEvenements.NodeMouseDoubleClick
        btOuvrir_Click(sender, e)
    End Sub

    ' L'épreuve choisie dans la liste est ouverte
    Private Sub btOuvrir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOuvrir.Click
        If tvEvenements.SelectedNode Is Nothing Then Exit Sub
        CheminEvenement = tvEvenements.SelectedNode.Tag.ToString
        Me.DialogResult = DialogResult.OK
    End Sub

    ' Création (mode ouverture) ou enregistrement des paramètres ; un nom vide est refusé
    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        ErrorProviderNom.SetError(txtNom, "")
        ErrorProviderNom.SetError(dtpDateFin, "")
        If txtNom.Text.Trim = "" Then
            ErrorProviderNom.SetError(txtNom, My.Resources.lang.NomEvenement)
            txtNom.Focus()
            Exit Sub
        End If
        If dtpDateFin.Value.Date < dtpDateDebut.Value.Date Then
            ErrorProviderNom.SetError(dtpDateFin, My.Resources.lang.MsgDateFinAvantDebut)
            dtpDateFin.Focus()
            Exit Sub
        End If
        Dim Discipline As Integer = CType(cbDiscipline.SelectedItem, ComboItemIntString).Id

        If MonEvenement Is Nothing Then
            Dim NouvelEvenement As Evenement = CreerNouvelEvenement(txtNom.Text, dtpDateDebut.Value, dtpDateFin.Value, Discipline)
            If NouvelEvenement Is Nothing Then Exit Sub
            CheminEvenement = NouvelEvenement.Path
        Else
            If Not EnregistrerParametres(MonEvenement, txtNom.Text, dtpDateDebut.Value, dtpDateFin.Value, Discipline) Then Exit Sub
            CheminEvenement = MonEvenement.Path
        End If
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
