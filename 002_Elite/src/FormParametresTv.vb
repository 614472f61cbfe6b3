''' <summary>
''' Paramètres du serveur des affichages TV (FormMain, Paramètres › TV) : le port TCP où les
''' programmes d'affichage se connectent, la langue des TV et le fichier du circuit du tracking.
''' Les paramètres donnés ne changent qu'à la validation (OK).
''' </summary>
Public Class FormParametresTv
    Inherits Form

    Friend ReadOnly numPortLocal As New NumericUpDown
    Friend ReadOnly cbLangue As New ComboBox
    Friend ReadOnly txtFichierCircuit As New TextBox
    Private WithEvents btCircuit As New Button
    Private WithEvents btOK As New Button
    Private ReadOnly btAnnuler As New Button
    Private ReadOnly MesParametresTv As ParametresTv
    ' Répertoire du fichier circuit, changé avec lui par btCircuit
    Private RepertoireCircuit As String

    Public Sub New(ByVal MesParametresTv As ParametresTv)
        Dim lblPortLocal As New Label
        Dim lblLangue As New Label
        Dim lblCircuit As New Label
        Dim MesLangues As New List(Of ComboItemStringString)

        Me.MesParametresTv = MesParametresTv
        Me.Text = My.Resources.lang.AffichageTV
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(420, 140)

        lblPortLocal.SetBounds(12, 15, 130, 18)
        lblPortLocal.Text = My.Resources.lang.PortLocal & " :"
        numPortLocal.SetBounds(148, 12, 90, 20)
        numPortLocal.Minimum = 1
        numPortLocal.Maximum = 65535
        numPortLocal.Value = Math.Max(1, Math.Min(65535, MesParametresTv.PortLocal))

        lblLangue.SetBounds(12, 43, 130, 18)
        lblLangue.Text = My.Resources.lang.Langue & " :"
        cbLangue.SetBounds(148, 40, 180, 21)
        cbLangue.DropDownStyle = ComboBoxStyle.DropDownList
        For Each Langue As String In Settings.ObtenirLangues()
            MesLangues.Add(New ComboItemStringString(Langue, Globalization.CultureInfo.InvariantCulture.TextInfo.ToTitleCase(Globalization.CultureInfo.GetCultureInfo(Langue).NativeName)))
        Next
        cbLangue.ValueMember = "Id"
        cbLangue.DisplayMember = "Valeur"
        cbLangue.DataSource = MesLangues.ToArray

        lblCircuit.SetBounds(12, 71, 130, 18)
        lblCircuit.Text = My.Resources.lang.NomCircuit & " :"
        txtFichierCircuit.SetBounds(148, 68, 230, 20)
        txtFichierCircuit.Text = MesParametresTv.FichierCircuit
        btCircuit.SetBounds(382, 67, 28, 22)
        btCircuit.Text = "..."
        RepertoireCircuit = MesParametresTv.RepertoireCircuit

        btOK.Text = My.Resources.lang.OK
        btOK.SetBounds(ClientSize.Width - 170, ClientSize.Height - 34, 75, 23)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.SetBounds(ClientSize.Width - 85, ClientSize.Height - 34, 75, 23)
        btAnnuler.DialogResult = DialogResult.Cancel

        Me.Controls.AddRange(New Control() {lblPortLocal, numPortLocal, lblLangue, cbLangue, lblCircuit, txtFichierCircuit, btCircuit, btOK, btAnnuler})
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler
    End Sub

    Private Sub FormParametresTv_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' La liste n'est remplie qu'une fois la fenêtre créée : la langue est choisie ici
        cbLangue.SelectedValue = MesParametresTv.Langue
    End Sub

    ' Le fichier du circuit est choisi avec son répertoire
    Private Sub btCircuit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btCircuit.Click
        Using MonDialogue As New OpenFileDialog
            If IO.Directory.Exists(RepertoireCircuit) Then MonDialogue.InitialDirectory = RepertoireCircuit
            If MonDialogue.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            RepertoireCircuit = IO.Path.GetDirectoryName(MonDialogue.FileName)
            txtFichierCircuit.Text = IO.Path.GetFileName(MonDialogue.FileName)
        End Using
    End Sub

    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        MesParametresTv.PortLocal = CInt(numPortLocal.Value)
        If cbLangue.SelectedValue IsNot Nothing Then MesParametresTv.Langue = cbLangue.SelectedValue.ToString
        MesParametresTv.RepertoireCircuit = RepertoireCircuit
        MesParametresTv.FichierCircuit = txtFichierCircuit.Text.Trim
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Paramètres › TV : les paramètres TV sont modifiés, enregistrés, puis le serveur TV du
    ''' chronométrage, s'il est ouvert, écoute le nouveau port dans la nouvelle langue. Rend False
    ''' quand ce port ne peut pas être ouvert.
    ''' </summary>
    Friend Shared Function Modifier(ByVal Proprietaire As IWin32Window) As Boolean
        With FormDemarrage.MySettings
            If .MesParametresTV Is Nothing Then .MesParametresTV = New ParametresTv
            Using frm As New FormParametresTv(.MesParametresTV)
                If frm.ShowDialog(Proprietaire) <> DialogResult.OK Then Return True
            End Using
            .EcrireConfig()

            ' Le serveur garde ces paramètres : il est rouvert sur le nouveau port
            If FormChronometrage.MesParametresTvServeur Is Nothing Then Return True
            Try
                FormChronometrage.InitialiserLangueTv(.MesParametresTV.Langue)
            Catch ex As Exception
                Syvivex.MyTrace.TraceApp.Ecrire(ex)
            End Try
            Return FormChronometrage.MesParametresTvServeur.OuvrirConnexion()
        End With
    End Function

End Class
