''' <summary>
''' Fenêtre flottante des passages manuels (F12, menu, compteur, passage de cellule) : les passages
''' attendent dans une file, et chacun est attribué au concurrent saisi
''' (FormChronometrage.AttribuerPassageManuelConcurrent) ou passé sans attribution. La fenêtre se
''' ferme (FormChronometrage.FermerFormPassageManuel) quand la file est vide.
''' </summary>
Public Class FormPassageManuel

    Public Structure PassageManuel
        Public IdPassage As Integer
        Public TpsCumule As Integer
        Public IndexChronometre As Byte
        Public Canal As Byte
    End Structure

    ''' <summary>
    ''' File des passages : l'élément 0 est celui affiché.
    ''' </summary>
    Friend IndexPassageManuel As New List(Of PassageManuel)

    Private Sub FormPassageManuel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' FormChronometrage ne garde plus cette fenêtre.
        If FormChronometrage.frmPassageManuel Is Me Then FormChronometrage.frmPassageManuel = Nothing
    End Sub

    ''' <summary>
    ''' KeyPreview est actif : les touches du chronométrage restent disponibles dans la fenêtre.
    ''' </summary>
    Private Sub FormPassageManuel_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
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
                If FormChronometrage.frmCompteur IsNot Nothing Then
                    FormChronometrage.frmCompteur.ResetPassage()
                End If
                e.Handled = True
            Case Keys.F12
                ' Un nouveau passage manuel s'ajoute à la file de cette fenêtre.
                If Not FormChronometrage.AfficherParamCourse.StatutCourse = 0 Then
                    FormChronometrage.AjouterPassageManuel(0, 1, 0, True)
                End If
                e.Handled = True
            Case Keys.Enter
                ValiderPassageManuel()
                e.Handled = True
            Case Keys.Escape
                PasserPassageManuel()
                e.Handled = True
            Case Else

        End Select
    End Sub

    Private Sub FormPassageManuel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        AfficheTexteCulture()
        RafraichirListeConcurrent()
        If FormDemarrage.MySettings.ActiverSaisieSemiAutomatique = True Then
            cbConcurrent.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Else
            cbConcurrent.AutoCompleteMode = AutoCompleteMode.None
        End If

    End Sub

    Private Sub AfficheTexteCulture()

        Me.Text = My.Resources.lang.PassageManuel
        Me.gbBuffer.Text = My.Resources.lang.NbPassages & " :"
        Me.lblPassageId.Text = My.Resources.lang.Id
        Me.lblTitreTpsCumule.Text = FormMain.MesIntitulesChamps("TpsCumule")
        Me.lblTitreCanal.Text = My.Resources.lang.Canal
        Me.lblAttribuerConcurrent.Text = My.Resources.lang.SelectConcurrent & " :"

        Me.btValider.Text = My.Resources.lang.Valider
        Me.btPasser.Text = My.Resources.lang.Passer

        ErrorProvider1.SetIconAlignment(cbConcurrent, ErrorIconAlignment.MiddleLeft)

    End Sub

    ''' <summary>
    ''' Les concurrents de la course affichée (ceux que AttribuerPassageManuelConcurrent retrouve),
    ''' sans les "non identifiés", triés par numéro.
    ''' </summary>
    Friend Sub RafraichirListeConcurrent()

        Dim Concurrents As New List(Of ComboItemConcurrent)
        If FormMain.ConcurrentsAfficher IsNot Nothing Then
            For Each cRow As DataSetElite.ConcurentsRow In FormMain.ConcurrentsAfficher.dtConcurrents.Rows
                If cRow.RowState = DataRowState.Deleted OrElse cRow.NonIdentifier Then Continue For
                Concurrents.Add(New ComboItemConcurrent(cRow.Id, cRow.Numero, cRow.Nom))
            Next
        End If
        Concurrents.Sort(New ItemConcurrentComparer)

        cbConcurrent.BeginUpdate()
        cbConcurrent.Items.Clear()
        cbConcurrent.Items.AddRange(Concurrents.ToArray)
        cbConcurrent.EndUpdate()

    End Sub

    ''' <summary>
    ''' Ajoute un passage à la file. Le premier est affiché tout de suite ; les suivants ne changent
    ''' que le compte, pour ne pas remplacer la saisie en cours. Un passage déjà en file est ignoré.
    ''' </summary>
    Friend Sub AjouterPassageManuel(ByVal IdPassage As Integer, ByVal TpsCumule As Integer, ByVal IndexChronometre As Byte, ByVal Canal As Byte)

        For Each MonPassage As PassageManuel In IndexPassageManuel
            If MonPassage.IdPassage = IdPassage Then Exit Sub
        Next

        Dim Tmp As New PassageManuel
        Tmp.IdPassage = IdPassage
        Tmp.TpsCumule = TpsCumule
        Tmp.IndexChronometre = IndexChronometre
        Tmp.Canal = Canal
        IndexPassageManuel.Add(Tmp)

        If IndexPassageManuel.Count = 1 Then
            ' La liste suit les concurrents ajoutés pendant la course.
            RafraichirListeConcurrent()
            AfficherPassageEnAttente()
            cbConcurrent.Select()
        Else
            gbBuffer.Text = My.Resources.lang.NbPassages & " : " & IndexPassageManuel.Count.ToString
        End If

    End Sub

    Private Sub AfficherPassageEnAttente()

        Dim MonPassage As PassageManuel = IndexPassageManuel(0)

        gbBuffer.Text = My.Resources.lang.NbPassages & " : " & IndexPassageManuel.Count.ToString

        ' Comme dans la grille des passages, l'Id est montré à partir de 1.
        lblId.Text = (MonPassage.IdPassage + 1).ToString
        lblTpsCumule.Text = ConversionHeure.FromMillseconde(MonPassage.TpsCumule, ConversionHeure.AfficherFormat.SansLesZeros, ConversionHeure.PrecisionTemps.Millieme)
        If MonPassage.IndexChronometre < Chronometres.NB_CHRONOMETRES Then
            lblCanal.Text = My.Resources.lang.Decodeur & " " & (MonPassage.IndexChronometre + 1).ToString & " - " & FormDemarrage.MySettings.MesChronometres.ObtenirNomCanal(MonPassage.IndexChronometre, MonPassage.Canal)
        Else
            lblCanal.Text = MonPassage.Canal.ToString
        End If

        cbConcurrent.Text = ""
        ErrorProvider1.SetError(cbConcurrent, "")

    End Sub

    ''' <summary>
    ''' Le concurrent saisi : l'élément choisi, sinon celui dont le numéro est exactement le texte
    ''' tapé. Guid.Empty si aucun.
    ''' </summary>
    Private Function ConcurrentSaisi() As Guid

        ComboItemConcurrent.SelectionnerIndexConcurrent(cbConcurrent)
        If cbConcurrent.SelectedIndex <> -1 Then
            Return CType(cbConcurrent.SelectedItem, ComboItemConcurrent).Id
        End If

        Dim Texte As String = cbConcurrent.Text.Trim
        If Texte <> "" Then
            For Each MonItem As ComboItemConcurrent In cbConcurrent.Items
                If String.Equals(MonItem.Numero, Texte, StringComparison.OrdinalIgnoreCase) Then Return MonItem.Id
            Next
        End If
        Return Guid.Empty

    End Function

    Private Sub ValiderPassageManuel()

        If IndexPassageManuel.Count = 0 Then Exit Sub

        Dim IdConcurrent As Guid = ConcurrentSaisi()
        If IdConcurrent = Guid.Empty Then
            ErrorProvider1.SetError(cbConcurrent, My.Resources.lang.MsgSelectionnerConcurrent)
            cbConcurrent.Select()
            Exit Sub
        End If
        ErrorProvider1.SetError(cbConcurrent, "")

        Dim MonPassage As PassageManuel = IndexPassageManuel(0)
        IndexPassageManuel.RemoveAt(0)

        FormChronometrage.AttribuerPassageManuelConcurrent(IdConcurrent, MonPassage.IdPassage, MonPassage.IndexChronometre, MonPassage.Canal, MonPassage.TpsCumule)

        ' Le drapeau à damier automatique ferme cette fenêtre pendant l'attribution.
        If Me.IsDisposed Then Exit Sub
        PassageSuivant()

    End Sub

    ''' <summary>
    ''' Le passage affiché reste sans concurrent.
    ''' </summary>
    Private Sub PasserPassageManuel()

        If IndexPassageManuel.Count > 0 Then IndexPassageManuel.RemoveAt(0)
        PassageSuivant()

    End Sub

    Private Sub PassageSuivant()

        If IndexPassageManuel.Count > 0 Then
            AfficherPassageEnAttente()
            cbConcurrent.Select()
        Else
            FormChronometrage.FermerFormPassageManuel()
        End If

    End Sub

    ''' <summary>
    ''' Aussi sur LostFocus, pour qu'un texte tapé sans la liste soit rapproché d'un élément.
    ''' </summary>
    Private Sub cbConcurrent_DropDownClosed(ByVal sender As Object, ByVal e As EventArgs) Handles cbConcurrent.DropDownClosed, cbConcurrent.LostFocus
        ComboItemConcurrent.SelectionnerIndexConcurrent(cbConcurrent)
    End Sub

    ''' <summary>
    ''' La fenêtre se place sur le panneau de l'horloge du chronométrage ; FormPassageNonIdentifie
    ''' se place au-dessus d'elle.
    ''' </summary>
    Private Sub FormPassageManuel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible = True Then
            Me.Location = FormChronometrage.SplitContainer1.Panel2.PointToScreen(FormChronometrage.PanelHorloge.Location)
        End If
    End Sub

    Private Sub btTrouverMAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTrouverMAN.Click

        If IndexPassageManuel.Count = 0 Then Exit Sub

        FormChronometrage.dgvPassage.ClearSelection()

        Dim IndexPassage As Integer = FormChronometrage.RechercheIdPassage(IndexPassageManuel.Item(0).IdPassage)
        ' -1 : le passage n'est pas dans la grille (filtrée sur un autre concurrent).
        If Not IndexPassage = -1 Then
            FormChronometrage.dgvPassage.Rows(IndexPassage).Selected = True
            FormChronometrage.dgvPassage.CurrentCell = FormChronometrage.dgvPassage.Rows(IndexPassage).Cells(0)
        End If

        cbConcurrent.Select()

    End Sub

    Private Sub btValider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btValider.Click

        ValiderPassageManuel()

    End Sub

    Private Sub btPasser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPasser.Click

        PasserPassageManuel()

    End Sub

End Class
