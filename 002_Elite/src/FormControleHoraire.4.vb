Option Strict On
Option Explicit On

Imports System.Windows.Forms
Imports System.Globalization

Partial Public Class FormControleHoraire
    Inherits System.Windows.Forms.Form

#Region "Fonctions de base"

    ''' <summary>
    ''' Adds one editable penalty row for the competitor chosen in the combo. The row Tag keeps the
    ''' competitor Guid and the time cell Tag keeps the numeric value, because the save handler
    ''' reads both back from there.
    ''' </summary>
    Private Sub AjouterPenaliteConcurrent()

        If cbModificationsPenaliteConcurrent.SelectedIndex <> -1 Then
            Dim idConcurrent As Guid
            idConcurrent = CType(cbModificationsPenaliteConcurrent.SelectedItem, ComboItemConcurrent).Id

            Dim drConcurrent As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.FindById(idConcurrent)
            Dim rowIndex As Integer = dgvModificationPenalite.Rows.Add()
            Dim r As DataGridViewRow = dgvModificationPenalite.Rows(rowIndex)
            r.Tag = idConcurrent
            r.Cells("ColModificationPenaliteNumero").Value = drConcurrent.Numero
            r.Cells("ColModificationPenaliteTempsCumule").Tag = mhModificationsPenaliteTempsCumule.Valeur
            r.Cells("ColModificationPenaliteTempsCumule").Value = mhModificationsPenaliteTempsCumule.Text
            ' New rows start on the first status, which saves as index 0.
            r.Cells("ColModificationPenaliteStatut").Value = ColModificationPenaliteStatut.Items(0)
            r = Nothing
            ' The combo is cleared and refocused so the next competitor can be entered straight
            ' away. Focus returns even when nothing was selected.
            cbModificationsPenaliteConcurrent.SelectedIndex = -1
        End If
        cbModificationsPenaliteConcurrent.Select()

    End Sub

#End Region

    ''' <summary>
    ''' The Penalite table is cleared and rebuilt from the grid, so a row removed from the grid is
    ''' dropped from the saved penalties.
    ''' </summary>
    Private Sub btModificationsPenaliteEnregistrer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btModificationsPenaliteEnregistrer.Click

        'On sauvegarde la liste des pénaluités modifiés
        MonCH.Penalite.Clear()

        Dim statut As Integer
        Dim temps As Integer
        Dim commentaire As String
        Dim idConcurrent As Guid
        Dim indexConcurrent As Integer
        Dim r As DataGridViewRow
        For indexConcurrent = 0 To dgvModificationPenalite.RowCount - 1
            r = dgvModificationPenalite.Rows(indexConcurrent)
            idConcurrent = CType(r.Tag, Guid)
            ' The numeric time is read from the cell Tag, not from the displayed text set when the
            ' row was added.
            temps = CInt(r.Cells("ColModificationPenaliteTempsCumule").Tag)
            ' The status is saved as the position of its text in the column's item list.
            ' Reordering or renaming those items changes the meaning of stored values.
            statut = ColModificationPenaliteStatut.Items.IndexOf(r.Cells("ColModificationPenaliteStatut").Value.ToString)
            If r.Cells("ColModificationPenaliteCommentaire").Value IsNot Nothing Then
                commentaire = r.Cells("ColModificationPenaliteCommentaire").Value.ToString
            Else
                commentaire = ""
            End If
            r = Nothing

            MonCH.Penalite.AddPenaliteRow(idConcurrent, temps, statut, commentaire)
        Next

    End Sub

    ''' <summary>
    ''' Index -1 clears the lists. Indices 0 to 5 filter the results, 6 lists individual control
    ''' penalties, and any higher index lists false starts. The two grids share the same panel, and
    ''' only one is visible at a time.
    ''' </summary>
    Private Sub cbAnomaliesAfficher_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAnomaliesAfficher.SelectedIndexChanged

        If cbAnomaliesAfficher.SelectedIndex = -1 Then
            dgvAnomaliesConcurrent.Visible = True
            dgvAnomaliesConcurrent.Enabled = False
            dgvAnomaliesConcurrent.RowCount = 0
            dgvAnomaliesDepartConcurrent.Visible = False
            dgvAnomaliesDepartConcurrent.RowCount = 0
            btAnomaliesAfficher.Enabled = False
            btAnomaliesImprimer.Enabled = False
            btAnomaliesExporter.Enabled = False
            btAnomaliesCopier.Enabled = False
            gbAnomaliesConcurrent.Text = My.Resources.lang.ListeConcurrent
        Else
            Dim obj As Object
            Dim i As Integer
            Dim indexH As Integer
            Dim drConcurrent As DataSetElite.ConcurentsRow
            Dim hBoucleTotal() As Integer
            Dim hBoucleValeur As String
            Dim drAnomalies() As DataSetCH.ResultatRow = Nothing
            Dim drFauxDepart() As DataSetCH.FauxDepartRow = Nothing
            Dim drPenalite() As DataSetCH.PassageCHRow = Nothing
            Dim v As DataGridViewRow
            Dim ic As Integer
            Dim h As Integer

            'On affiche l'onglet pour toutes les anomalies
            dgvAnomaliesConcurrent.Enabled = True
            btAnomaliesAfficher.Enabled = True
            btAnomaliesImprimer.Enabled = True
            btAnomaliesExporter.Enabled = True
            btAnomaliesCopier.Enabled = True
            If cbAnomaliesAfficher.SelectedIndex <= 5 Then

                'On fait l affichage de toutes les anomalies sauf les pénalités individuelles
                dgvAnomaliesConcurrent.Visible = True
                dgvAnomaliesDepartConcurrent.Visible = False
                ' Cases 0 and 1 are mutually exclusive, while cases 2 and 3 also include rows
                ' missing both kinds.
                Select Case cbAnomaliesAfficher.SelectedIndex
                    Case 0 ' VerifierSpeciales & VerifierCH
                        drAnomalies = CType(MonCH.Resultat.Select("ManqueSpeciales=False AND ManqueCH=True"), DataSetCH.ResultatRow())
                    Case 1 ' VerifierSpeciales
                        drAnomalies = CType(MonCH.Resultat.Select("ManqueSpeciales=True AND ManqueCH=False"), DataSetCH.ResultatRow())
                    Case 2 ' VerifierSpeciales
                        drAnomalies = CType(MonCH.Resultat.Select("ManqueSpeciales=True"), DataSetCH.ResultatRow())
                    Case 3 ' VerifierCH
                        drAnomalies = CType(MonCH.Resultat.Select("ManqueCH=True"), DataSetCH.ResultatRow())
                    Case 4 ' Penalite
                        drAnomalies = CType(MonCH.Resultat.Select("TotalPenaliteCH<>0"), DataSetCH.ResultatRow())
                    Case 5 ' Statut
                        drAnomalies = CType(MonCH.Resultat.Select("Statut<>0"), DataSetCH.ResultatRow())
                End Select

                'On rempli la liste des anomalies
                dgvAnomaliesConcurrent.RowCount = drAnomalies.Length
                dgvAnomaliesConcurrent.SuspendLayout()
                ' The highest loop number sets the size of the per-loop breakdown. DBNull means
                ' TempsCH has no loop value, and then only the total is shown.
                obj = MonCH.TempsCH.Compute("Max(BoucleCH)", "")
                If obj Is DBNull.Value Then
                    hBoucleTotal = Nothing
                Else
                    ReDim hBoucleTotal(CInt(obj) - 1)
                End If
                For i = 0 To drAnomalies.Length - 1
                    drConcurrent = MesConcurrents.dtConcurrents.FindById(drAnomalies(i).IdConcurrent)
                    If drConcurrent IsNot Nothing Then
                        v = dgvAnomaliesConcurrent.Rows(i)
                        If drAnomalies(i).Verifier Then
                            v.DefaultCellStyle.ForeColor = Color.Silver
                        Else
                            v.DefaultCellStyle.ForeColor = Color.Black
                        End If
                        v.Tag = drConcurrent.Id
                        v.Cells("ColAnomaliesNumero").Value = drConcurrent.Numero
                        v.Cells("ColAnomaliesNom").Value = drConcurrent.Nom
                        v.Cells("ColAnomaliesCategorie").Value = drConcurrent.Categorie
                        v.Cells("ColAnomaliesNbCHFait").Value = drAnomalies(i).NbCHFait
                        v.Cells("ColAnomaliesNbCHAFaire").Value = drAnomalies(i).NbCHAFaire
                        v.Cells("ColAnomaliesSpecialesFaites").Value = drAnomalies(i).NbSpecialesFaites
                        v.Cells("ColAnomaliesSpecialesAFaire").Value = drAnomalies(i).NbSpecialesAFaire
                        If hBoucleTotal IsNot Nothing Then
                            ' The array is shared by all competitors, so it is zeroed before each
                            ' one.
                            For ic = 0 To hBoucleTotal.Length - 1
                                hBoucleTotal(ic) = 0
                            Next
                            ' Loops are numbered from 1, and passages with loop 0 are excluded so
                            ' they never index the array. For example, with 3 loops and penalties
                            ' of 2 in loop 1 and -5 in loop 3, the cell reads the total followed
                            ' by "(2/0/5)". Each loop sums absolute values, so it need not match
                            ' the signed total.
                            drPenalite = CType(MonCH.PassageCH.Select("IdConcurrent='" & drConcurrent.Id.ToString() & "' AND PenaliteCH<>0 AND BoucleCH<>0"), DataSetCH.PassageCHRow())
                            For indexH = 0 To drPenalite.Length - 1
                                hBoucleTotal(drPenalite(indexH).BoucleCH - 1) += Math.Abs(drPenalite(indexH).PenaliteCH)
                            Next
                            hBoucleValeur = ""
                            For h = 0 To hBoucleTotal.Length - 1
                                If h <> hBoucleTotal.Length - 1 Then
                                    hBoucleValeur &= CStr(hBoucleTotal(h)) & "/"
                                Else
                                    hBoucleValeur &= CStr(hBoucleTotal(h))
                                End If
                            Next
                            v.Cells("ColAnomaliesPenalite").Value = CStr(drAnomalies(i).TotalPenaliteCH) & " (" & hBoucleValeur & ")"
                        Else
                            v.Cells("ColAnomaliesPenalite").Value = drAnomalies(i).TotalPenaliteCH
                        End If
                        If drAnomalies(i).Statut = 0 Then
                            v.Cells("ColAnomaliesStatut").Value = ""
                        Else
                            v.Cells("ColAnomaliesStatut").Value = FormMain.MesIntitulesChamps("Statut" & drAnomalies(i).Statut.ToString)
                        End If
                        v.Cells("ColAnomaliesVerifier").Value = drAnomalies(i).Verifier
                        v = Nothing
                    End If
                Next
                dgvAnomaliesConcurrent.ResumeLayout()
                ' Sorting happens only after filling, so that Rows(i) above still lines up with
                ' drAnomalies(i).
                dgvAnomaliesConcurrent.Sort(New RowComparerNumeroControleHoraire("ColAnomaliesNumero", ""))
                gbAnomaliesConcurrent.Text = My.Resources.lang.ListeConcurrent & " (" & dgvAnomaliesConcurrent.RowCount.ToString & ")"

            ElseIf cbAnomaliesAfficher.SelectedIndex = 6 Then
                'On fait l affichage des pénalités individuelles
                'Affichage de la liste des pénalités individuelles
                dgvAnomaliesConcurrent.Visible = False
                dgvAnomaliesDepartConcurrent.Visible = True

                ' This column is shared with the false-start list, so its header is reset on every
                ' switch.
                ColAnomaliesDepartHeure.HeaderText = My.Resources.lang.PenaliteCH
                drPenalite = CType(MonCH.PassageCH.Select("PenaliteCH<>0", "IdConcurrent"), DataSetCH.PassageCHRow())
                dgvAnomaliesDepartConcurrent.RowCount = drPenalite.Length
                dgvAnomaliesDepartConcurrent.SuspendLayout()
                For i = 0 To drPenalite.Length - 1
                    drConcurrent = MesConcurrents.dtConcurrents.FindById(drPenalite(i).IdConcurrent)
                    If drConcurrent IsNot Nothing Then
                        With dgvAnomaliesDepartConcurrent.Rows(i)
                            .Tag = drConcurrent.Id
                            .Cells("ColAnomaliesDepartNumero").Value = drConcurrent.Numero
                            .Cells("ColAnomaliesDepartNom").Value = drConcurrent.Nom
                            .Cells("ColAnomaliesDepartCategorie").Value = drConcurrent.Categorie
                            .Cells("ColAnomaliesDepartCH").Value = drPenalite(i).CH
                            ' The loop is appended only when it is set and not 0.
                            If Not drPenalite(i).IsBoucleCHNull AndAlso drPenalite(i).BoucleCH <> 0 Then
                                .Cells("ColAnomaliesDepartHeure").Value = CStr(drPenalite(i).PenaliteCH) & " (" & CStr(drPenalite(i).BoucleCH) & ")"
                            Else
                                .Cells("ColAnomaliesDepartHeure").Value = drPenalite(i).PenaliteCH
                            End If
                            ' Penalty rows have no checked flag of their own and always start
                            ' unchecked.
                            .Cells("ColAnomaliesDepartVerifier").Value = False
                        End With
                    End If
                Next
                dgvAnomaliesDepartConcurrent.ResumeLayout()
                dgvAnomaliesDepartConcurrent.Sort(New RowComparerNumeroControleHoraire("ColAnomaliesDepartNumero", "ColAnomaliesDepartCH"))
                gbAnomaliesConcurrent.Text = My.Resources.lang.ListeConcurrent & " (" & dgvAnomaliesDepartConcurrent.RowCount.ToString & ")"
            Else
                'On fait l'affichage des anomalies horaires
                dgvAnomaliesConcurrent.Visible = False
                dgvAnomaliesDepartConcurrent.Visible = True

                ColAnomaliesDepartHeure.HeaderText = My.Resources.lang.HoraireDepart
                drFauxDepart = CType(MonCH.FauxDepart.Select(), DataSetCH.FauxDepartRow())
                dgvAnomaliesDepartConcurrent.RowCount = drFauxDepart.Length
                dgvAnomaliesDepartConcurrent.SuspendLayout()
                For i = 0 To drFauxDepart.Length - 1
                    drConcurrent = MesConcurrents.dtConcurrents.FindById(drFauxDepart(i).IdConcurrent)
                    If drConcurrent IsNot Nothing Then
                        v = dgvAnomaliesDepartConcurrent.Rows(i)
                        If drFauxDepart(i).Verifier Then
                            v.DefaultCellStyle.ForeColor = Color.Silver
                        Else
                            v.DefaultCellStyle.ForeColor = Color.Black
                        End If
                        v.Tag = drConcurrent.Id
                        v.Cells("ColAnomaliesDepartNumero").Value = drConcurrent.Numero
                        v.Cells("ColAnomaliesDepartNom").Value = drConcurrent.Nom
                        v.Cells("ColAnomaliesDepartCategorie").Value = drConcurrent.Categorie
                        v.Cells("ColAnomaliesDepartCH").Value = drFauxDepart(i).CH
                        v.Cells("ColAnomaliesDepartHeure").Value = drFauxDepart(i).Heure
                        v.Cells("ColAnomaliesDepartVerifier").Value = drFauxDepart(i).Verifier
                        v = Nothing
                    End If
                Next

                dgvAnomaliesDepartConcurrent.ResumeLayout()
                dgvAnomaliesDepartConcurrent.Sort(New RowComparerNumeroControleHoraire("ColAnomaliesDepartNumero", ""))
                gbAnomaliesConcurrent.Text = My.Resources.lang.ListeConcurrent & " (" & dgvAnomaliesDepartConcurrent.RowCount.ToString & ")"

            End If
        End If

    End Sub

    ''' <summary>
    ''' Shared by both anomaly grids, and sender tells them apart. A silver row means it has been
    ''' checked.
    ''' </summary>
    Private Sub dgvAnomaliesConcurrent_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAnomaliesConcurrent.CellContentClick, dgvAnomaliesDepartConcurrent.CellContentClick

        If sender Is dgvAnomaliesConcurrent Then
            If e.ColumnIndex = ColAnomaliesVerifier.Index Then
                Dim idConcurrent As Guid = CType(dgvAnomaliesConcurrent.SelectedRows(0).Tag, Guid)
                Dim drA As DataSetCH.ResultatRow = MonCH.Resultat.FindByIdConcurrent(idConcurrent)
                ' The checkbox cell still holds its value from before the click, so the new state
                ' is its negation. The competitor is taken from the selected row, so the clicked
                ' row must also be the selected one.
                drA.Verifier = Not CBool(dgvAnomaliesConcurrent.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                If drA.Verifier Then
                    dgvAnomaliesConcurrent.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Silver
                Else
                    dgvAnomaliesConcurrent.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Black
                End If
            End If
        Else
            If e.ColumnIndex = ColAnomaliesDepartVerifier.Index Then
                Dim idConcurrent As Guid = CType(dgvAnomaliesDepartConcurrent.SelectedRows(0).Tag, Guid)
                Dim ch As Integer = CInt(dgvAnomaliesDepartConcurrent.Rows(e.RowIndex).Cells("ColAnomaliesDepartCH").Value)
                ' The flag is toggled only when exactly one false start matches the competitor and
                ' control. Otherwise the click changes no data, which is what happens for
                ' individual penalty rows.
                Dim drA() As DataSetCH.FauxDepartRow = CType(MonCH.FauxDepart.Select("IdConcurrent='" & idConcurrent.ToString & "' AND CH=" & CStr(ch)), DataSetCH.FauxDepartRow())
                If drA.Length = 1 Then
                    drA(0).Verifier = Not CBool(dgvAnomaliesDepartConcurrent.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                    If drA(0).Verifier Then
                        dgvAnomaliesDepartConcurrent.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Silver
                    Else
                        dgvAnomaliesDepartConcurrent.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Black
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the passages tab on the selected anomaly's competitor. If the competitor is not in the
    ''' passages combo, the previous selection stays.
    ''' </summary>
    Private Sub btAnomaliesAfficher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnomaliesAfficher.Click

        Dim idConcurrent As Guid
        If dgvAnomaliesConcurrent.Visible Then
            idConcurrent = CType(dgvAnomaliesConcurrent.SelectedRows(0).Tag, Guid)
        Else
            idConcurrent = CType(dgvAnomaliesDepartConcurrent.SelectedRows(0).Tag, Guid)
        End If

        For Each item As ComboItemConcurrent In cbPassagesConcurrent.Items
            If item.Id = idConcurrent Then
                cbPassagesConcurrent.SelectedItem = item
                Exit For
            End If
        Next

        TabControl1.SelectedTab = tpPassages

    End Sub

    Private Sub btAnomaliesImprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnomaliesImprimer.Click, btPassagesImprimer.Click

        ' The dialog edits the document's own printer settings, so the chosen printer applies to
        ' the print.
        PrintDialog.PrinterSettings = PrintDocument.PrinterSettings
        If PrintDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' The sender is stored before printing so the print routine can tell which list to
            ' output.
            senderImpression = sender
            PrintDocument.Print()
        End If

    End Sub

    Private Sub btAnomaliesExporter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnomaliesExporter.Click, btPassagesExporter.Click

        SaveFileDialog.Filter = My.Resources.lang.FichierTexte & " (*.txt)|*.txt|" & My.Resources.lang.FichierTexte & " (*.csv)|*.csv"
        If SaveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim titre As String = ObtenirTitreImpression(sender)
            If sender Is btModificationsPenaliteExporter Then
                EcrireExportDonnees(SaveFileDialog.FileName, titre, dgvModificationPenalite, dgvModificationPenalite.ColumnCount)
            ElseIf sender Is btModificationNeutralisationConcurrentExporter Then
                EcrireExportDonnees(SaveFileDialog.FileName, titre, dgvModificationNeutralisationConcurrent, dgvModificationNeutralisationConcurrent.ColumnCount)
            ElseIf sender Is btAnomaliesExporter Then
                If dgvAnomaliesConcurrent.Visible Then
                    ' The last column of the anomaly grids is left out of the export.
                    EcrireExportDonnees(SaveFileDialog.FileName, titre, dgvAnomaliesConcurrent, dgvAnomaliesConcurrent.ColumnCount - 1)
                Else
                    EcrireExportDonnees(SaveFileDialog.FileName, titre, dgvAnomaliesDepartConcurrent, dgvAnomaliesDepartConcurrent.ColumnCount - 1)
                End If
            ElseIf sender Is btPassagesExporter Then
                ' The passages export puts the penalty total line under the title.
                titre = titre & vbCrLf & lblPassagesTotalPenalite.Text
                EcrireExportDonnees(SaveFileDialog.FileName, titre, dgvPassagesListePassage, dgvPassagesListePassage.ColumnCount)
            End If
        End If

    End Sub

    Private Sub btAnomaliesCopier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnomaliesCopier.Click, btPassagesCopier.Click

        Dim titre As String = ObtenirTitreImpression(sender)
        If sender Is btModificationsPenaliteCopier Then
            CopieClipboardDonnees(titre, dgvModificationPenalite, dgvModificationPenalite.ColumnCount)
        ElseIf sender Is btModificationNeutralisationConcurrentCopier Then
            CopieClipboardDonnees(titre, dgvModificationNeutralisationConcurrent, dgvModificationNeutralisationConcurrent.ColumnCount)
        ElseIf sender Is btAnomaliesCopier Then
            If dgvAnomaliesConcurrent.Visible Then
                ' The last column is left out of the copy, as it is in the export.
                CopieClipboardDonnees(titre, dgvAnomaliesConcurrent, dgvAnomaliesConcurrent.ColumnCount - 1)
            Else
                CopieClipboardDonnees(titre, dgvAnomaliesDepartConcurrent, dgvAnomaliesDepartConcurrent.ColumnCount - 1)
            End If
        ElseIf sender Is btPassagesCopier Then
            titre = titre & vbCrLf & lblPassagesTotalPenalite.Text
            CopieClipboardDonnees(titre, dgvPassagesListePassage, dgvPassagesListePassage.ColumnCount)
        End If

    End Sub

#Region "Passages"

    Private Sub SelectionneConcurrentPassage()

        ComboItemConcurrent.SelectionnerIndexConcurrent(cbPassagesConcurrent)

        ' Without a competitor, every passage action is disabled and the list emptied.
        If cbPassagesConcurrent.SelectedIndex = -1 Then
            lblPassagesTotalPenalite.Text = ""
            lblPassagesCategorie.Text = ""
            btPassageAjouter.Enabled = False
            btPassageSupprimer.Enabled = False
            btPassagesImprimer.Enabled = False
            btPassagesExporter.Enabled = False
            btPassagesCopier.Enabled = False
            dgvPassagesListePassage.RowCount = 0
        Else
            btPassageAjouter.Enabled = True
            btPassageSupprimer.Enabled = True
            btPassagesImprimer.Enabled = True
            btPassagesExporter.Enabled = True
            btPassagesCopier.Enabled = True
            Call AfficherPassages()
        End If

    End Sub

    ''' <summary>
    ''' Selection is applied when the drop-down closes or on Enter, not on every index change while
    ''' typing.
    ''' </summary>
    Private Sub cbPassagesConcurrent_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPassagesConcurrent.DropDownClosed

        SelectionneConcurrentPassage()

    End Sub

    Private Sub cbPassagesConcurrent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbPassagesConcurrent.KeyDown

        If e.KeyCode = Keys.Enter Then
            SelectionneConcurrentPassage()
        End If

    End Sub

    Private Sub AfficherPassages()

        Dim idConcurrent As Guid = CType(cbPassagesConcurrent.SelectedItem, ComboItemConcurrent).Id
        Dim drConcurrent As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.FindById(idConcurrent)
        Dim strCategorie As String = drConcurrent.Categorie
        ' Apostrophes are doubled because the category is embedded in a quoted DataTable.Select
        ' filter.
        Dim strCategorieCorrige As String = strCategorie.Replace("'", "''")

        Dim drResultat As DataSetCH.ResultatRow = MonCH.Resultat.FindByIdConcurrent(idConcurrent)
        Dim drReel() As DataSetCH.PassageCHRow = CType(MonCH.PassageCH.Select("IdConcurrent='" & idConcurrent.ToString & "'", "HeureReelle"), DataSetCH.PassageCHRow())
        Dim drIdeal() As DataSetCH.TempsCHRow = CType(MonCH.TempsCH.Select("Categorie='" & strCategorieCorrige & "'"), DataSetCH.TempsCHRow())
        Dim drConfig() As DataSetCH.ConfigCHRow = CType(MonCH.ConfigCH.Select("Categorie='" & strCategorieCorrige & "'"), DataSetCH.ConfigCHRow())
        Dim i As Integer
        dgvPassagesListePassage.Rows.Clear()
        dgvPassagesListePassage.RowCount = drIdeal.Length
        ' Saving neutralisations needs at least one real passage to write to.
        If drReel.Length = 0 Then
            btPassagesSauvegarderNeutralisation.Enabled = False
        Else
            btPassagesSauvegarderNeutralisation.Enabled = True
        End If

        For i = 0 To drIdeal.Length - 1
            With dgvPassagesListePassage.Rows(i)
                ' Real passages, sorted by actual time, are paired with expected controls by
                ' position only. The i-th passage is compared with the i-th expected CH. Passages
                ' beyond the number of expected controls are not shown at all.
                If i <= drReel.Length - 1 Then

                    .Cells("ColPassagesCH").Value = i + 1
                    .Cells("ColPassagesCHAPointer").Value = drIdeal(i).CH
                    .Cells("ColPassagesCHPointe").Value = drReel(i).CH
                    If drIdeal(i).CH <> drReel(i).CH Then
                        .Cells("ColPassagesCHAPointer").Style.BackColor = Color.Red
                        .Cells("ColPassagesCHPointe").Style.BackColor = Color.Red
                    Else
                        .Cells("ColPassagesCHAPointer").Style.BackColor = Color.White
                        .Cells("ColPassagesCHPointe").Style.BackColor = Color.White
                    End If
                    .Cells("ColPassagesTempsCH").Value = drIdeal(i).TempsMin

                    ' A passage with no ideal time shows "???" for its computed times and skips
                    ' the lateness colouring.
                    If Not drReel(i).IsHeureIdealeNull Then
                        .Cells("ColPassagesHeureDepart").Value = drReel(i).HeureDepart.ToString("g")
                        .Cells("ColPassagesHeureTheorique").Value = drReel(i).HeureTheorique.ToString("g")
                        .Cells("ColPassagesHeureIdeale").Value = drReel(i).HeureIdeale.ToString("g")
                        ' Lateness is counted in whole minutes, and only when the control matches.
                        ' For example, a theoretical 10:00 and a real 10:05:40 give 5 minutes,
                        ' which turns red only if the category's RetardMax is below 5. drConfig(0)
                        ' requires a ConfigCH row for this category.
                        If drIdeal(i).CH = drReel(i).CH AndAlso _
                            Math.Floor((drReel(i).HeureReelle.Subtract(drReel(i).HeureTheorique)).TotalMinutes) > drConfig(0).RetardMax Then
                            .Cells("ColPassagesHeureReelle").Style.BackColor = Color.Red
                            .Cells("ColPassagesHeureTheorique").Style.BackColor = Color.Red
                        Else
                            .Cells("ColPassagesHeureReelle").Style.BackColor = Color.White
                            .Cells("ColPassagesHeureTheorique").Style.BackColor = Color.White
                        End If
                    Else
                        .Cells("ColPassagesHeureDepart").Value = "???"
                        .Cells("ColPassagesHeureTheorique").Value = "???"
                        .Cells("ColPassagesHeureIdeale").Value = "???"
                    End If
                    .Cells("ColPassagesHeureReelle").Value = drReel(i).HeureReelle.ToString("g")
                    .Cells("ColPassagesPenaliteCH").Value = drReel(i).PenaliteCH
                    .Cells("ColPassagesNeutralisationCH").Value = drReel(i).NeutralisationCH
                    .Cells("ColPassagesId").Value = drReel(i).Id
                Else
                    ' Expected controls with no matching passage are marked red with "???".
                    .Cells("ColPassagesCH").Value = i + 1
                    .Cells("ColPassagesCHAPointer").Value = drIdeal(i).CH
                    .Cells("ColPassagesCHPointe").Value = "???"
                    .Cells("ColPassagesCHAPointer").Style.BackColor = Color.Red
                    .Cells("ColPassagesCHPointe").Style.BackColor = Color.Red
                End If
            End With
        Next

        If drResultat IsNot Nothing Then
            ' The total is in penalty units. Multiplying by PenaliteTempsMode gives milliseconds
            ' for display, so with 1000 per unit, a total of 90 shows as 90000 ms formatted as
            ' hours.
            lblPassagesTotalPenalite.Text = My.Resources.lang.TotalPenaliteCH & " " & drResultat.TotalPenaliteCH & " ==> " & ConversionHeure.FromMillsecondeHH(drResultat.TotalPenaliteCH * PenaliteTempsMode)
            If drResultat.Statut <> 0 Then
                lblPassagesTotalPenalite.Text &= ", " & FormMain.MesIntitulesChamps("Statut" & drResultat.Statut.ToString)
            End If
        End If
        lblPassagesCategorie.Text = My.Resources.lang.Categorie & " : " & strCategorie

    End Sub

    ''' <summary>
    ''' A non-integer neutralisation keeps the user on the row. An empty cell is accepted and saved
    ''' as 0.
    ''' </summary>
    Private Sub dgvPassagesListePassage_RowValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvPassagesListePassage.RowValidating

        Dim valeur As Integer
        Dim row As DataGridViewRow = dgvPassagesListePassage.Rows(e.RowIndex)

        row.ErrorText = ""

        If row.IsNewRow Then Return

        'Processing for neutralisation CH
        If row.Cells("ColPassagesNeutralisationCH").Value IsNot Nothing AndAlso _
            Not Integer.TryParse(row.Cells("ColPassagesNeutralisationCH").FormattedValue.ToString(), NumberStyles.Integer, CultureInfo.InvariantCulture, valeur) Then
            e.Cancel = True
            row.ErrorText = My.Resources.lang.MsgNombreInvalide
        End If

    End Sub

    ''' <summary>
    ''' Neutralisations are written back by position: grid row i goes to the i-th passage sorted by
    ''' HeureReelle. This is the same order AfficherPassages uses to fill the grid, so both sorts
    ''' must stay identical or values land on the wrong control.
    ''' </summary>
    Private Sub btPassagesSauvegarderNeutralisation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPassagesSauvegarderNeutralisation.Click

        Dim idConcurrent As Guid = CType(cbPassagesConcurrent.SelectedItem, ComboItemConcurrent).Id
        Dim drConcurrent As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.FindById(idConcurrent)

        If drConcurrent IsNot Nothing Then
            Dim drPassage() As DataSetCH.PassageCHRow = CType(MonCH.PassageCH.Select("IdConcurrent='" & idConcurrent.ToString & "'", "HeureReelle"), DataSetCH.PassageCHRow())
            Dim indexCH As Integer
            Dim r As DataGridViewRow
            For indexCH = 0 To drPassage.Length - 1
                r = dgvPassagesListePassage.Rows(indexCH)
                If r.Cells("ColPassagesNeutralisationCH").Value IsNot Nothing Then
                    drPassage(indexCH).NeutralisationCH = CInt(r.Cells("ColPassagesNeutralisationCH").Value)
                Else
                    drPassage(indexCH).NeutralisationCH = 0
                End If
                r = Nothing
            Next

            ' After neutralisations change, penalties are recalculated first, then the special
            ' stage count, and then the display is refreshed.
            CalculPenaliteCH(drConcurrent)
            CalculerNbSpeciales(drConcurrent.Id)
            AfficherPassages()
        End If

    End Sub

#End Region

End Class
