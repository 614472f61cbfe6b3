''' <summary>
''' Modification d'un passage (menu "Modifier" de la grille des passages) : son temps
''' (mhTpsCumule.Valeur, ms), son chronomètre (cbChronometre.SelectedValue, index 0..8) et son
''' canal (cbCanal.SelectedValue). FormChronometrage lit ces valeurs après DialogResult.OK.
''' </summary>
Public Class FormPassageModifier

    Private ReadOnly _IndexChronometre As Byte
    Private ReadOnly _Canal As Byte

    ''' <param name="InfoConcurrent">Numéro et nom du concurrent (Concurrents.RetourneInfoConcurrent).</param>
    ''' <param name="NumeroLigne">Numéro de la ligne du passage dans la grille (à partir de 1).</param>
    Public Sub New(ByVal InfoConcurrent As String, ByVal NumeroLigne As String, ByVal TpsCumule As Integer, ByVal IndexChronometre As Byte, ByVal Canal As Byte)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        _IndexChronometre = IndexChronometre
        _Canal = Canal

        lblConcurrent.Text = InfoConcurrent
        lblLigne.Text = NumeroLigne

        ' Au-delà de 99 h (heure du jour non comprise), l'heure prend trois chiffres.
        If TpsCumule >= 100 * 3600000 Then
            mhTpsCumule.Masque = MasqueHeure.FormatMasque.Heure3AvecMillieme
        Else
            mhTpsCumule.Masque = MasqueHeure.FormatMasque.Heure2AvecMillieme
        End If
        mhTpsCumule.Valeur = TpsCumule

    End Sub

    Private Sub FormPassageModifier_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        AfficheTexteCulture()
        RemplirChronometres()
        ' La liste des canaux suit le chronomètre choisi (SelectedIndexChanged).
        cbChronometre.SelectedValue = CInt(_IndexChronometre)
        If cbChronometre.SelectedIndex = -1 AndAlso cbChronometre.Items.Count > 0 Then cbChronometre.SelectedIndex = 0
        RemplirCanaux()
        cbCanal.SelectedValue = CInt(_Canal)
        If cbCanal.SelectedIndex = -1 AndAlso cbCanal.Items.Count > 0 Then cbCanal.SelectedIndex = 0

        mhTpsCumule.Select()

    End Sub

    Private Sub AfficheTexteCulture()

        Me.Text = My.Resources.lang.PassageModifier
        Me.lblTitreConcurrent.Text = My.Resources.lang.Concurrent & " :"
        Me.lblTitreLigne.Text = My.Resources.lang.Id & " :"
        Me.lblTitreTpsCumule.Text = FormMain.MesIntitulesChamps("TpsCumule") & " :"
        Me.lblTitreChronometre.Text = My.Resources.lang.Decodeur & " :"
        Me.lblTitreCanal.Text = My.Resources.lang.Canal & " :"

        Me.btOK.Text = My.Resources.lang.OK
        Me.btAnnuler.Text = My.Resources.lang.Annuler

    End Sub

    ''' <summary>
    ''' Les neuf chronomètres des paramètres (valeur = index 0..8), avec leur protocole ; un
    ''' chronomètre inactif reste proposé, un passage ancien pouvant venir de lui.
    ''' </summary>
    Private Sub RemplirChronometres()

        Dim MesChronometres As New List(Of ComboItemIntString)
        Dim MonChronometre As Chronometre

        For i As Integer = 0 To Chronometres.NB_CHRONOMETRES - 1
            MonChronometre = FormDemarrage.MySettings.MesChronometres.MonChronometre(i)
            MesChronometres.Add(New ComboItemIntString(i, My.Resources.lang.Decodeur & " " & (i + 1).ToString & " (" & Chronometre.ListeProtocole(MonChronometre.Protocole) & ")"))
        Next

        cbChronometre.DisplayMember = "Valeur"
        cbChronometre.ValueMember = "Id"
        cbChronometre.DataSource = MesChronometres

    End Sub

    ''' <summary>
    ''' Les canaux du chronomètre choisi : l'élément i de ObtenirNomsCanaux est le canal i + 1. Le
    ''' canal du passage est ajouté s'il n'existe pas pour ce protocole, pour ne pas le perdre.
    ''' </summary>
    Private Sub RemplirCanaux()

        Dim MesCanaux As New List(Of ComboItemIntString)
        Dim Noms() As String
        Dim IndexChronometre As Integer = 0

        If cbChronometre.SelectedValue IsNot Nothing Then IndexChronometre = CInt(cbChronometre.SelectedValue)
        Noms = FormDemarrage.MySettings.MesChronometres.ObtenirNomsCanaux(CByte(IndexChronometre))
        For i As Integer = 0 To Noms.Length - 1
            MesCanaux.Add(New ComboItemIntString(i + 1, Noms(i)))
        Next
        If _Canal = 0 OrElse _Canal > Noms.Length Then
            MesCanaux.Add(New ComboItemIntString(_Canal, _Canal.ToString))
        End If

        Dim CanalChoisi As Object = cbCanal.SelectedValue
        cbCanal.DisplayMember = "Valeur"
        cbCanal.ValueMember = "Id"
        cbCanal.DataSource = MesCanaux
        If CanalChoisi IsNot Nothing Then cbCanal.SelectedValue = CanalChoisi

    End Sub

    Private Sub cbChronometre_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbChronometre.SelectionChangeCommitted
        RemplirCanaux()
    End Sub

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click

        ' Un choix vide ferait échouer la lecture de SelectedValue dans FormChronometrage.
        If cbChronometre.SelectedValue Is Nothing OrElse cbCanal.SelectedValue Is Nothing Then
            Me.DialogResult = DialogResult.None
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnnuler.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

End Class
