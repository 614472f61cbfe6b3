''' <summary>
''' Identification manuelle d'un passage CH lu sans numéro de décodeur : montre le CH et l'heure du
''' passage et fait choisir le concurrent. DialogResult.OK n'est rendu qu'avec un concurrent choisi
''' dans cbConcurrent (un ComboItemConcurrent) ; Annuler laisse le passage non identifié.
''' </summary>
Public Class FormControleHoraireMAN
    Private MesConcurrents As Concurrents
    Private NumCH As String
    Private HeurePassage As String

    ''' <summary>
    ''' CH et Heure ne sont qu'affichés ; la liste propose les concurrents non masqués.
    ''' </summary>
    Public Sub New(ByVal MesConcurrents As Concurrents, ByVal CH As String, ByVal Heure As String)
        InitializeComponent()
        Me.MesConcurrents = MesConcurrents
        Me.NumCH = CH
        Me.HeurePassage = Heure
    End Sub

    Private Sub FormControleHoraireMAN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AfficheTexteCulture()
        RemplirChamps()
    End Sub

    Private Sub AfficheTexteCulture()
        Me.Text = My.Resources.lang.IdentifierConcurrent
        gbPassage.Text = My.Resources.lang.PassageManuelCH
        lblCH.Text = My.Resources.lang.CH & " :"
        lblHeureReelle.Text = My.Resources.lang.HeureReelle & " :"
        lblAttribuerConcurrent.Text = My.Resources.lang.IdentifierConcurrent & " :"
        btOK.Text = My.Resources.lang.OK
        btAnnuler.Text = My.Resources.lang.Annuler
    End Sub

    Private Sub RemplirChamps()
        lblNumCH.Text = NumCH
        lblHeure.Text = HeurePassage

        ' Même liste que celles du module CH : concurrents non masqués, triés comme les autres listes.
        Dim listeConcurrent As New List(Of ComboItemConcurrent)
        For Each monConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Rows
            If Not monConcurrent.StatutMasquer Then
                listeConcurrent.Add(New ComboItemConcurrent(monConcurrent.Id, monConcurrent.Numero, monConcurrent.Nom))
            End If
        Next
        listeConcurrent.Sort(New ItemConcurrentComparer)
        cbConcurrent.Items.AddRange(listeConcurrent.ToArray)

        If FormDemarrage.MySettings.ActiverSaisieSemiAutomatique Then
            cbConcurrent.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Else
            cbConcurrent.AutoCompleteMode = AutoCompleteMode.None
        End If
        cbConcurrent.Select()
    End Sub

    ''' <summary>
    ''' Typed text is matched to an item first (its exact text, or a prefix when the text holds / or
    ''' \), so Enter after typing is enough. Without a match the dialog stays open with an error.
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        ComboItemConcurrent.SelectionnerIndexConcurrent(cbConcurrent)
        If cbConcurrent.SelectedIndex = -1 Then
            ErrorProvider1.SetError(cbConcurrent, My.Resources.lang.MsgSelectionnerConcurrent)
            cbConcurrent.Select()
        Else
            ErrorProvider1.SetError(cbConcurrent, "")
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub cbConcurrent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbConcurrent.SelectedIndexChanged
        If cbConcurrent.SelectedIndex <> -1 Then ErrorProvider1.SetError(cbConcurrent, "")
    End Sub
End Class
