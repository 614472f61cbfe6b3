' Drives the review tabs of FormControleHoraire. A grid of penalty changes is saved back into
' MonCH.Penalite. Anomaly lists are drawn from MonCH.Resultat, PassageCH or FauxDepart according
' to the chosen filter. A per-competitor passage list lets passages be added, deleted or given a
' neutralisation value, and every such change runs CalculPenaliteCH, CalculerNbSpeciales and
' AfficherPassages in that order. The anomaly, passage and modification grids share one print
' path, one export path and one copy path: the clicked button picks the grid and the title, and
' senderImpression carries a print button's choice into the PrintDocument events. Printing keeps
' its place in IndexImpression and NumeroPage across PrintPage calls, and under Mono each page is
' first drawn on a bitmap.
Option Strict On
Option Explicit On

Imports System.Windows.Forms
Imports System.Globalization

Partial Public Class FormControleHoraire
    Inherits System.Windows.Forms.Form

#Region "Fonctions de base"

    ''' <summary>
    ''' Appends one row to the penalty-change grid for the competitor picked in
    ''' cbModificationsPenaliteConcurrent. The row Tag keeps the competitor Id, and the time cell
    ''' keeps the numeric value of mhModificationsPenaliteTempsCumule in its Tag beside its text;
    ''' btModificationsPenaliteEnregistrer_Click reads both back. The status starts on the first
    ''' item of the status column. Each call adds a new row, even for a competitor already listed.
    ''' With no selection, the call only puts the focus back on the combo.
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
            r.Cells("ColModificationPenaliteStatut").Value = ColModificationPenaliteStatut.Items(0)
            r = Nothing
            ' Clearing the selection lets the next competitor be picked at once, and a second call
            ' without a new choice adds nothing.
            cbModificationsPenaliteConcurrent.SelectedIndex = -1
        End If
        cbModificationsPenaliteConcurrent.Select()

    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds MonCH.Penalite from scratch out of the grid, with one AddPenaliteRow per grid row
    ''' in grid order, so a row removed from the grid also disappears from the table.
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
            ' The time comes from the cell Tag, the numeric value stored when the row was added,
            ' not from the text shown.
            temps = CInt(r.Cells("ColModificationPenaliteTempsCumule").Tag)
            ' The status is saved as the position of the shown text among the status column items,
            ' so the third item gives 2 and text not in the list gives -1.
            statut = ColModificationPenaliteStatut.Items.IndexOf(r.Cells("ColModificationPenaliteStatut").Value.ToString)
            ' An untouched comment cell holds Nothing and is saved as an empty string.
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
    ''' Refills the anomaly tab for the filter picked in cbAnomaliesAfficher. Positions 0 to 5 list
    ''' Resultat rows in dgvAnomaliesConcurrent. Position 6 lists every passage with a penalty, and
    ''' any higher position lists FauxDepart rows; both of these use dgvAnomaliesDepartConcurrent.
    ''' With no filter, the tab is emptied and its buttons are disabled.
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
                Select Case cbAnomaliesAfficher.SelectedIndex
                    Case 0 ' VerifierSpeciales & VerifierCH
                        ' Rows with ManqueCH set and ManqueSpeciales not set.
                        drAnomalies = CType(MonCH.Resultat.Select("ManqueSpeciales=False AND ManqueCH=True"), DataSetCH.ResultatRow())
                    Case 1 ' VerifierSpeciales
                        ' Rows with ManqueSpeciales set and ManqueCH not set.
                        drAnomalies = CType(MonCH.Resultat.Select("ManqueSpeciales=True AND ManqueCH=False"), DataSetCH.ResultatRow())
                    Case 2 ' VerifierSpeciales
                        ' Every row with ManqueSpeciales set, whatever ManqueCH holds.
                        drAnomalies = CType(MonCH.Resultat.Select("ManqueSpeciales=True"), DataSetCH.ResultatRow())
                    Case 3 ' VerifierCH
                        ' Every row with ManqueCH set, whatever ManqueSpeciales holds.
                        drAnomalies = CType(MonCH.Resultat.Select("ManqueCH=True"), DataSetCH.ResultatRow())
                    Case 4 ' Penalite
                        ' Any non-zero total penalty, positive or negative.
                        drAnomalies = CType(MonCH.Resultat.Select("TotalPenaliteCH<>0"), DataSetCH.ResultatRow())
                    Case 5 ' Statut
                        ' Any non-zero status.
                        drAnomalies = CType(MonCH.Resultat.Select("Statut<>0"), DataSetCH.ResultatRow())
                End Select

                'On rempli la liste des anomalies
                dgvAnomaliesConcurrent.RowCount = drAnomalies.Length
                ' The grid gets one blank row per selected result before the loop fills it. A
                ' result whose competitor is not in dtConcurrents leaves its row blank, with no
                ' Tag.
                dgvAnomaliesConcurrent.SuspendLayout()
                ' The largest BoucleCH in TempsCH sizes the per-loop breakdown: a maximum of 3
                ' gives three slots, for loops 1 to 3. A DBNull result, from an empty table or a
                ' column with no value, leaves hBoucleTotal Nothing, and the penalty column then
                ' shows the bare total.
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
                        ' Checked rows show in silver and the others in black; the click handler
                        ' below keeps the same colours.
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
                            ' The slots are reused from one competitor to the next, so they are
                            ' zeroed before each one.
                            For ic = 0 To hBoucleTotal.Length - 1
                                hBoucleTotal(ic) = 0
                            Next
                            ' Only this competitor's penalised passages that carry a loop number
                            ' (BoucleCH not 0) are summed.
                            drPenalite = CType(MonCH.PassageCH.Select("IdConcurrent='" & drConcurrent.Id.ToString() & "' AND PenaliteCH<>0 AND BoucleCH<>0"), DataSetCH.PassageCHRow())
                            For indexH = 0 To drPenalite.Length - 1
                                ' Slot BoucleCH - 1 gathers penalty magnitudes, so penalties of -2
                                ' and +3 in loop 1 give 5.
                                hBoucleTotal(drPenalite(indexH).BoucleCH - 1) += Math.Abs(drPenalite(indexH).PenaliteCH)
                            Next
                            ' Worked example: slots 2, 0 and 5 give "2/0/5", and the cell then
                            ' reads the result's TotalPenaliteCH followed by " (2/0/5)".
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
                        ' Status 0 shows blank. Any other value n shows the label that
                        ' FormMain.MesIntitulesChamps holds under "Statut" & n, such as "Statut2".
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
                ' Sorting runs after ResumeLayout, with a RowComparerNumeroControleHoraire given
                ' the number column. The group title then carries the row count.
                dgvAnomaliesConcurrent.Sort(New RowComparerNumeroControleHoraire("ColAnomaliesNumero", ""))
                gbAnomaliesConcurrent.Text = My.Resources.lang.ListeConcurrent & " (" & dgvAnomaliesConcurrent.RowCount.ToString & ")"

            ElseIf cbAnomaliesAfficher.SelectedIndex = 6 Then
                'On fait l affichage des pénalités individuelles
                'Affichage de la liste des pénalités individuelles
                dgvAnomaliesConcurrent.Visible = False
                dgvAnomaliesDepartConcurrent.Visible = True

                ' The shared column's header is renamed because this view puts the penalty, not a
                ' time, into ColAnomaliesDepartHeure.
                ColAnomaliesDepartHeure.HeaderText = My.Resources.lang.PenaliteCH
                ' Takes every passage with a non-zero penalty, for all competitors, ordered by
                ' IdConcurrent before the grid's own sort.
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
                            ' A passage with a loop shows the loop after the penalty, so a penalty
                            ' of 2 in loop 3 gives "2 (3)". A null or 0 BoucleCH shows the penalty
                            ' alone.
                            If Not drPenalite(i).IsBoucleCHNull AndAlso drPenalite(i).BoucleCH <> 0 Then
                                .Cells("ColAnomaliesDepartHeure").Value = CStr(drPenalite(i).PenaliteCH) & " (" & CStr(drPenalite(i).BoucleCH) & ")"
                            Else
                                .Cells("ColAnomaliesDepartHeure").Value = drPenalite(i).PenaliteCH
                            End If
                            ' Penalty rows always start unchecked. The click handler only finds a
                            ' flag to toggle when a FauxDepart row matches the same competitor and
                            ' CH.
                            .Cells("ColAnomaliesDepartVerifier").Value = False
                        End With
                    End If
                Next
                dgvAnomaliesDepartConcurrent.ResumeLayout()
                ' Sorted by number and then by CH, so each competitor's penalties stay together.
                dgvAnomaliesDepartConcurrent.Sort(New RowComparerNumeroControleHoraire("ColAnomaliesDepartNumero", "ColAnomaliesDepartCH"))
                gbAnomaliesConcurrent.Text = My.Resources.lang.ListeConcurrent & " (" & dgvAnomaliesDepartConcurrent.RowCount.ToString & ")"
            Else
                'On fait l'affichage des anomalies horaires
                dgvAnomaliesConcurrent.Visible = False
                dgvAnomaliesDepartConcurrent.Visible = True

                ' The start-time header comes back here, because the penalty view may have renamed
                ' the column.
                ColAnomaliesDepartHeure.HeaderText = My.Resources.lang.HoraireDepart
                ' A Select call with no filter takes every FauxDepart row.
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
    ''' Handles a click on the check column of either anomaly grid. It stores the toggled flag in
    ''' the data row behind it and greys the row when it is checked. The new flag is the negation of
    ''' the cell value read here. The competitor comes from the Tag of the first selected row, while
    ''' the CH comes from the clicked row.
    ''' </summary>
    Private Sub dgvAnomaliesConcurrent_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAnomaliesConcurrent.CellContentClick, dgvAnomaliesDepartConcurrent.CellContentClick

        If sender Is dgvAnomaliesConcurrent Then
            If e.ColumnIndex = ColAnomaliesVerifier.Index Then
                Dim idConcurrent As Guid = CType(dgvAnomaliesConcurrent.SelectedRows(0).Tag, Guid)
                ' FindByIdConcurrent looks up the Resultat row by its key, IdConcurrent.
                Dim drA As DataSetCH.ResultatRow = MonCH.Resultat.FindByIdConcurrent(idConcurrent)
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
                ' Only a single FauxDepart row for this competitor and CH is updated. Zero or
                ' several matches change nothing, which is what happens for a penalty row with no
                ' matching FauxDepart row.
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
    ''' Opens the passages tab on the competitor of the selected row in whichever anomaly grid is
    ''' shown; with no selected row, nothing happens. If the competitor is not among the combo
    ''' items, the combo keeps its current choice but the tab still switches.
    ''' </summary>
    Private Sub btAnomaliesAfficher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnomaliesAfficher.Click

        Dim idConcurrent As Guid
        If dgvAnomaliesConcurrent.Visible Then
            If dgvAnomaliesConcurrent.SelectedRows.Count = 0 Then Exit Sub
            idConcurrent = CType(dgvAnomaliesConcurrent.SelectedRows(0).Tag, Guid)
        Else
            If dgvAnomaliesDepartConcurrent.SelectedRows.Count = 0 Then Exit Sub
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

    ''' <summary>
    ''' Shared by the four Print buttons. The dialog edits the PrintDocument's own settings, so the
    ''' printer chosen there is the one used. senderImpression must be set before Print, because
    ''' BeginPrint and PrintPage read it to pick the list, the orientation and the title. Cancelling
    ''' the dialog prints nothing.
    ''' </summary>
    Private Sub btAnomaliesImprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnomaliesImprimer.Click, btPassagesImprimer.Click, btModificationsPenaliteImprimer.Click, btModificationNeutralisationConcurrentImprimer.Click

        PrintDialog.PrinterSettings = PrintDocument.PrinterSettings
        If PrintDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            senderImpression = sender
            PrintDocument.Print()
        End If

    End Sub

    ''' <summary>
    ''' Shared by the four Export buttons, where the clicked button picks the grid and the title.
    ''' The anomaly grids drop their last column, and the passages export adds the total-penalty
    ''' line under the title, as printing does.
    ''' </summary>
    Private Sub btAnomaliesExporter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnomaliesExporter.Click, btPassagesExporter.Click, btModificationsPenaliteExporter.Click, btModificationNeutralisationConcurrentExporter.Click

        ' Both filter entries carry the same label; the extension of the chosen file decides the
        ' separator in EcrireExportDonnees.
        SaveFileDialog.Filter = My.Resources.lang.FichierTexte & " (*.txt)|*.txt|" & My.Resources.lang.FichierTexte & " (*.csv)|*.csv"
        If SaveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim titre As String = ObtenirTitreImpression(sender)
            If sender Is btModificationsPenaliteExporter Then
                EcrireExportDonnees(SaveFileDialog.FileName, titre, dgvModificationPenalite, dgvModificationPenalite.ColumnCount)
            ElseIf sender Is btModificationNeutralisationConcurrentExporter Then
                EcrireExportDonnees(SaveFileDialog.FileName, titre, dgvModificationNeutralisationConcurrent, dgvModificationNeutralisationConcurrent.ColumnCount)
            ElseIf sender Is btAnomaliesExporter Then
                If dgvAnomaliesConcurrent.Visible Then
                    EcrireExportDonnees(SaveFileDialog.FileName, titre, dgvAnomaliesConcurrent, dgvAnomaliesConcurrent.ColumnCount - 1)
                Else
                    EcrireExportDonnees(SaveFileDialog.FileName, titre, dgvAnomaliesDepartConcurrent, dgvAnomaliesDepartConcurrent.ColumnCount - 1)
                End If
            ElseIf sender Is btPassagesExporter Then
                titre = titre & vbCrLf & lblPassagesTotalPenalite.Text
                EcrireExportDonnees(SaveFileDialog.FileName, titre, dgvPassagesListePassage, dgvPassagesListePassage.ColumnCount)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Picks the grid, the columns and the title the same way the export does, but sends the text
    ''' to the clipboard, always tab-separated and with no dialog.
    ''' </summary>
    Private Sub btAnomaliesCopier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnomaliesCopier.Click, btPassagesCopier.Click, btModificationsPenaliteCopier.Click, btModificationNeutralisationConcurrentCopier.Click

        Dim titre As String = ObtenirTitreImpression(sender)
        If sender Is btModificationsPenaliteCopier Then
            CopieClipboardDonnees(titre, dgvModificationPenalite, dgvModificationPenalite.ColumnCount)
        ElseIf sender Is btModificationNeutralisationConcurrentCopier Then
            CopieClipboardDonnees(titre, dgvModificationNeutralisationConcurrent, dgvModificationNeutralisationConcurrent.ColumnCount)
        ElseIf sender Is btAnomaliesCopier Then
            If dgvAnomaliesConcurrent.Visible Then
                CopieClipboardDonnees(titre, dgvAnomaliesConcurrent, dgvAnomaliesConcurrent.ColumnCount - 1)
            Else
                CopieClipboardDonnees(titre, dgvAnomaliesDepartConcurrent, dgvAnomaliesDepartConcurrent.ColumnCount - 1)
            End If
        ElseIf sender Is btPassagesCopier Then
            titre = titre & vbCrLf & lblPassagesTotalPenalite.Text
            CopieClipboardDonnees(titre, dgvPassagesListePassage, dgvPassagesListePassage.ColumnCount)
        End If

    End Sub

#Region "Impression - Export"

    ''' <summary>
    ''' Page layout state shared by the print methods. ImprimerPage resets the limits and the width
    ''' on every page, and the header and footer then narrow the vertical band.
    ''' </summary>
    Private PosXMin, PosYMin, PosXMax, PosYMax, PosYNumeroPage, LargeurPage As Single
    ''' <summary>
    ''' Holds the next grid row to print. It carries over from one PrintPage call to the next and is
    ''' reset in BeginPrint.
    ''' </summary>
    Private IndexImpression As Integer
    ''' <summary>
    ''' Created on the first print and reused by every later one.
    ''' </summary>
    Private TitreFont, TexteFont, PageFont As Font
    ''' <summary>
    ''' NbLigneParPage and NbPagesTotal are set on page 1 only, and NumeroPage counts from 1.
    ''' </summary>
    Private NbLigneParPage, NbPagesTotal, NumeroPage As Integer

    ''' <summary>
    ''' List printed for a Print button, and how many of its first columns go out: the anomaly
    ''' grids leave out their last column (the checked flag), as the export and the copy do.
    ''' </summary>
    Private Function ObtenirGrilleImpression(ByVal sender As Object, ByRef NbColonnes As Integer) As DataGridView
        Dim dgv As DataGridView
        If sender Is btModificationsPenaliteImprimer Then
            dgv = dgvModificationPenalite
            NbColonnes = dgv.ColumnCount
        ElseIf sender Is btModificationNeutralisationConcurrentImprimer Then
            dgv = dgvModificationNeutralisationConcurrent
            NbColonnes = dgv.ColumnCount
        ElseIf sender Is btPassagesImprimer Then
            dgv = dgvPassagesListePassage
            NbColonnes = dgv.ColumnCount
        Else
            ' Any other sender, the anomaly Print button included, prints whichever anomaly grid
            ' is visible.
            If dgvAnomaliesConcurrent.Visible Then
                dgv = dgvAnomaliesConcurrent
            Else
                dgv = dgvAnomaliesDepartConcurrent
            End If
            NbColonnes = dgv.ColumnCount - 1
        End If
        Return dgv
    End Function

    Private Sub PrintDocument_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument.BeginPrint
        ' Each print starts again from the first row and the first page.
        IndexImpression = 0
        NumeroPage = 1

        If TitreFont Is Nothing Then
            TitreFont = New Font(Me.Font.FontFamily, 11, FontStyle.Bold)
            TexteFont = New Font(Me.Font.FontFamily, 8)
            PageFont = New Font(Me.Font.FontFamily, 8)
        End If

        ' Zero margins make MarginBounds span the whole sheet, and ImprimerPage then keeps clear
        ' of the printer's hard margins itself.
        PrintDocument.DefaultPageSettings.Margins = New Printing.Margins(0, 0, 0, 0)

        ' The passages list, the widest, prints in landscape; the other lists in portrait.
        PrintDocument.DefaultPageSettings.Landscape = senderImpression Is btPassagesImprimer
    End Sub

    ''' <summary>
    ''' True under Mono, whose printer output loses the texts drawn in a rectangle: printed pages
    ''' then go to the printer as images (a preview is drawn directly).
    ''' </summary>
    Private Shared ReadOnly IMPRESSION_PAR_IMAGE As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
    ''' <summary>
    ''' Dividing 300 by 100 scales every drawing by 3. For example, a page 850 by 1100 hundredths of
    ''' an inch gives a bitmap of 2550 by 3300 pixels.
    ''' </summary>
    Private Const DPI_IMPRESSION_IMAGE As Integer = 300

    ''' <summary>
    ''' Draws one page. Outside Mono, or in a preview, ImprimerPage draws straight onto the printer
    ''' graphics. Otherwise ImprimerPage draws on a white bitmap, which is then stretched over the
    ''' page bounds.
    ''' </summary>
    Private Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument.PrintPage
        If Not IMPRESSION_PAR_IMAGE OrElse PrintDocument.PrintController.IsPreview Then
            ImprimerPage(e)
            Return
        End If

        ' The bitmap counts 100 pixels per inch, as the page counts its units, and is scaled up to
        ' DPI_IMPRESSION_IMAGE so that the texts stay sharp and the fonts keep their size.
        Using Bmp As New Bitmap(CInt(e.PageBounds.Width * DPI_IMPRESSION_IMAGE / 100), CInt(e.PageBounds.Height * DPI_IMPRESSION_IMAGE / 100))
            Bmp.SetResolution(100, 100)
            Using g As Graphics = Graphics.FromImage(Bmp)
                g.Clear(Color.White)
                g.PageUnit = GraphicsUnit.Pixel
                g.ScaleTransform(DPI_IMPRESSION_IMAGE / 100.0F, DPI_IMPRESSION_IMAGE / 100.0F)
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                ' The wrapper hands ImprimerPage the bitmap graphics with the real page's bounds,
                ' so the layout is the same on both paths. Its HasMorePages is copied back so the
                ' print loop knows whether to continue.
                Dim PageImage As New Printing.PrintPageEventArgs(g, e.MarginBounds, e.PageBounds, e.PageSettings)
                ImprimerPage(PageImage)
                e.HasMorePages = PageImage.HasMorePages
            End Using
            ' DrawImage with a rectangle scales the bitmap, drawn at three times the page scale,
            ' back down to the page size.
            e.Graphics.DrawImage(Bmp, e.PageBounds)
        End Using
    End Sub

    ''' <summary>
    ''' Draws the next page of the list chosen by senderImpression on e.Graphics.
    ''' </summary>
    Private Sub ImprimerPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim nbColonnes As Integer
        ' The grid and its column count are looked up again on every page from senderImpression,
        ' with the same count the export uses.
        Dim dgv As DataGridView = ObtenirGrilleImpression(senderImpression, nbColonnes)

        PosXMin = e.MarginBounds.Left
        ' The right and bottom limits stay twice the printer's hard margin inside the sheet edge.
        ' For example, a hard margin of 25 on a sheet 850 wide gives a right limit of 800.
        PosXMax = e.MarginBounds.Right - 2 * e.PageSettings.HardMarginX
        PosYMin = e.MarginBounds.Top
        PosYMax = e.MarginBounds.Bottom - 2 * e.PageSettings.HardMarginY
        LargeurPage = e.MarginBounds.Width - 2 * e.PageSettings.HardMarginX

        ' Header, then footer: each moves one limit inward, and both must run before the rows are
        ' counted and drawn.
        AfficheEntetePage(e)
        AffichePiedPage(e)

        ' Computed once, after the header and the footer have narrowed the band left for rows.
        If NumeroPage = 1 Then CalculNbPage(e, dgv)

        AfficherDataGridView(e, dgv, nbColonnes)

        ' The page counter is drawn last, on the footer line that AffichePiedPage reserved at
        ' PosYNumeroPage.
        e.Graphics.DrawString(My.Resources.lang.Page & " : " & NumeroPage.ToString & " / " & NbPagesTotal.ToString, PageFont, Brushes.Black, PosXMin, PosYNumeroPage)

        ' Printing stops once page NbPagesTotal is drawn, and NumeroPage advances only when
        ' another page follows.
        If NumeroPage >= NbPagesTotal Then
            e.HasMorePages = False
        Else
            e.HasMorePages = True
            NumeroPage += 1
        End If
    End Sub

    ''' <summary>
    ''' The title is the one the export and the copy of the same list use.
    ''' </summary>
    Private Sub AfficheEntetePage(ByVal e As Printing.PrintPageEventArgs)
        Dim format As New StringFormat()
        format.Alignment = StringAlignment.Near

        Dim titre As String = ObtenirTitreImpression(senderImpression)
        If senderImpression Is btPassagesImprimer Then titre &= vbCrLf & lblPassagesTotalPenalite.Text
        ' The title is measured at the page width, so a long title wraps, and the rectangle is
        ' exactly as tall as the wrapped text.
        Dim tailleTexte As SizeF = e.Graphics.MeasureString(titre, TitreFont, CInt(LargeurPage))
        Dim rectangle As New RectangleF(PosXMin, PosYMin, LargeurPage, tailleTexte.Height)
        e.Graphics.DrawString(titre, TitreFont, Brushes.Black, rectangle, format)

        ' Rows start 10 units below the title.
        PosYMin += tailleTexte.Height + 10
    End Sub

    Private Sub AffichePiedPage(ByVal e As Printing.PrintPageEventArgs)
        ' Gives the height of one line of PageFont; any sample text serves.
        Dim tailleTexte As SizeF = e.Graphics.MeasureString("Anything", PageFont)
        ' The footer line takes the bottom of the printable band, and PosYMax rises above it so
        ' the rows stop short of it.
        PosYMax -= tailleTexte.Height
        PosYNumeroPage = PosYMax

        ' The page counter sits on the left of the footer line and the print date on the right.
        Dim format As New StringFormat()
        format.Alignment = StringAlignment.Far
        ' Format "g" gives the short date and short time of the current culture.
        e.Graphics.DrawString(Date.Now.ToString("g"), PageFont, Brushes.Black, New RectangleF(PosXMin, PosYMax, LargeurPage, tailleTexte.Height), format)
    End Sub

    Private Sub CalculNbPage(ByVal e As Printing.PrintPageEventArgs, ByVal dgv As DataGridView)
        ' Every printed row is one TexteFont line high. Worked example: a band of 900 with lines
        ' of 13 gives floor((900 - 26 - 5) / 13) = 66 rows per page, never fewer than 1. RowCount
        ' / NbLigneParPage divides as Double before Ceiling, so 150 rows give 3 pages.
        Dim tailleCellule As Single = e.Graphics.MeasureString("Anything", TexteFont).Height

        ' Two lines of column titles and the rule under them come first.
        NbLigneParPage = Math.Max(1, CInt(Math.Floor((PosYMax - PosYMin - 2 * tailleCellule - 5) / tailleCellule)))
        ' An empty list still prints one page with its titles.
        NbPagesTotal = Math.Max(1, CInt(Math.Ceiling(dgv.RowCount / NbLigneParPage)))
    End Sub

    ''' <summary>
    ''' Prints the visible columns among the first NbColonnes, each as wide on the page as its share
    ''' of their total width on screen, from the first row not printed yet.
    ''' </summary>
    Private Sub AfficherDataGridView(ByVal e As Printing.PrintPageEventArgs, ByVal dgv As DataGridView, ByVal NbColonnes As Integer)
        ' Hidden columns are left out before the widths are summed, so the printed widths always
        ' add up to LargeurPage.
        Dim colonnes As List(Of DataGridViewColumn) = ColonnesExportees(dgv, NbColonnes)
        Dim largeurTotale As Single = 0
        For Each colonne As DataGridViewColumn In colonnes
            largeurTotale += colonne.Width
        Next
        ' With no visible column there is nothing to scale, and the page keeps only its title and
        ' footer.
        If largeurTotale = 0 Then Exit Sub

        Dim posX As Single = PosXMin
        Dim posY As Single = PosYMin
        Dim largeurColonne As Single
        Dim format As New StringFormat()
        Dim rectangle As RectangleF
        Dim tailleCellule As Single = e.Graphics.MeasureString("Anything", TexteFont).Height

        'Impression du header
        For Each colonne As DataGridViewColumn In colonnes
            ' Worked example: screen widths of 50, 100 and 50 on a page width of 800 print as 200,
            ' 400 and 200.
            largeurColonne = colonne.Width / largeurTotale * LargeurPage
            ' Column titles get two lines of height, so a long one can wrap.
            rectangle = New RectangleF(posX, posY, largeurColonne, 2 * tailleCellule)
            format.Alignment = AlignementImpression(colonne)
            e.Graphics.DrawString(colonne.HeaderText, TexteFont, Brushes.Black, rectangle, format)
            posX += largeurColonne
        Next

        posY += 2 * tailleCellule
        ' A rule goes under the titles, followed by 5 units of space; CalculNbPage takes off the
        ' same two lines plus 5.
        e.Graphics.DrawLine(Pens.Black, PosXMin, posY, PosXMax, posY)
        posY += 5

        'Dessin des lignes
        Dim numLigne As Integer = 0
        ' The loop stops at the end of the grid or after NbLigneParPage rows. IndexImpression
        ' keeps its value, so the next page resumes at the next row.
        Do While IndexImpression < dgv.RowCount AndAlso numLigne < NbLigneParPage
            posX = PosXMin
            For Each colonne As DataGridViewColumn In colonnes
                largeurColonne = colonne.Width / largeurTotale * LargeurPage
                rectangle = New RectangleF(posX, posY, largeurColonne, tailleCellule)
                format.Alignment = AlignementImpression(colonne)
                e.Graphics.DrawString(TexteCellule(dgv.Rows(IndexImpression).Cells(colonne.Index)), TexteFont, Brushes.Black, rectangle, format)
                posX += largeurColonne
            Next

            posY += tailleCellule
            numLigne += 1
            IndexImpression += 1
        Loop
    End Sub

    ' Visible columns among the first NbColonnes of a grid, in their order.
    Private Shared Function ColonnesExportees(ByVal dgv As DataGridView, ByVal NbColonnes As Integer) As List(Of DataGridViewColumn)
        Dim colonnes As New List(Of DataGridViewColumn)
        ' NbColonnes counts grid columns by position, hidden ones included, so ColumnCount - 1
        ' drops the last column whether or not it is visible.
        For numeroColonne As Integer = 0 To NbColonnes - 1
            If dgv.Columns(numeroColonne).Visible Then colonnes.Add(dgv.Columns(numeroColonne))
        Next
        Return colonnes
    End Function

    ' Right-aligned grid columns print right-aligned, the others left-aligned.
    Private Shared Function AlignementImpression(ByVal colonne As DataGridViewColumn) As StringAlignment
        Select Case colonne.DefaultCellStyle.Alignment
            ' Centre and left alignments, and NotSet, fall through to Near.
            Case DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.BottomRight
                Return StringAlignment.Far
            Case Else
                Return StringAlignment.Near
        End Select
    End Function

    ' Text of a cell as the grid shows it; an empty cell gives "".
    Private Shared Function TexteCellule(ByVal cellule As DataGridViewCell) As String
        If cellule.Value Is Nothing OrElse cellule.Value Is DBNull.Value Then Return ""
        ' FormattedValue applies the grid's cell formatting, so the text matches what the grid
        ' displays rather than the raw value.
        Return Convert.ToString(cellule.FormattedValue, CultureInfo.CurrentCulture)
    End Function

    ''' <summary>
    ''' Text of a list: the title lines, an empty line, the column titles, then one line per row,
    ''' with the visible columns among the first NbColonnes joined by Separateur. A value holding
    ''' the separator, a quote or a line break is quoted, as CSV readers expect.
    ''' </summary>
    Private Shared Function TexteDonnees(ByVal Titre As String, ByVal dgv As DataGridView, ByVal NbColonnes As Integer, ByVal Separateur As String) As String
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine(Titre)
        sb.AppendLine()

        Dim colonnes As List(Of DataGridViewColumn) = ColonnesExportees(dgv, NbColonnes)
        Dim valeurs As New List(Of String)
        For Each colonne As DataGridViewColumn In colonnes
            ' Column titles go through the same quoting as the values.
            valeurs.Add(ChampExport(colonne.HeaderText, Separateur))
        Next
        sb.AppendLine(String.Join(Separateur, valeurs.ToArray))

        For Each ligne As DataGridViewRow In dgv.Rows
            ' The grid's placeholder row for new entries is not exported.
            If ligne.IsNewRow Then Continue For
            valeurs.Clear()
            For Each colonne As DataGridViewColumn In colonnes
                valeurs.Add(ChampExport(TexteCellule(ligne.Cells(colonne.Index)), Separateur))
            Next
            sb.AppendLine(String.Join(Separateur, valeurs.ToArray))
        Next
        Return sb.ToString
    End Function

    Private Shared Function ChampExport(ByVal Valeur As String, ByVal Separateur As String) As String
        ' Worked example with ";" as separator: a;b becomes "a;b", and 5"x becomes "5""x". Any
        ' other value stays as it is.
        If Valeur.Contains(Separateur) OrElse Valeur.Contains("""") OrElse Valeur.Contains(vbLf) OrElse Valeur.Contains(vbCr) Then
            Return """" & Valeur.Replace("""", """""") & """"
        End If
        Return Valeur
    End Function

    ''' <summary>
    ''' Writes a list to a text file: tab-separated, or separated by the list separator of the
    ''' current culture for a .csv file, in the system code page like the other exports.
    ''' </summary>
    Private Sub EcrireExportDonnees(ByVal Fichier As String, ByVal Titre As String, ByVal dgv As DataGridView, ByVal NbColonnes As Integer)
        Dim separateur As String = vbTab
        ' The extension test ignores case, so .CSV also counts. In a French culture, the list
        ' separator is ";".
        If String.Equals(Path.GetExtension(Fichier), ".csv", StringComparison.OrdinalIgnoreCase) Then separateur = CultureInfo.CurrentCulture.TextInfo.ListSeparator
        Try
            ' A failure is written to the application trace and shown in a message box; it is not
            ' rethrown.
            File.WriteAllText(Fichier, TexteDonnees(Titre, dgv, NbColonnes, separateur), System.Text.Encoding.Default)
        Catch ex As Exception
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
            MessageBox.Show(ex.Message, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies a list to the clipboard, tab-separated so that it pastes into a spreadsheet.
    ''' </summary>
    Private Sub CopieClipboardDonnees(ByVal Titre As String, ByVal dgv As DataGridView, ByVal NbColonnes As Integer)
        PressePapier.Copier(TexteDonnees(Titre, dgv, NbColonnes, vbTab))
    End Sub

#End Region

#Region "Passages"

    ''' <summary>
    ''' After ComboItemConcurrent.SelectionnerIndexConcurrent has run on the passages combo, the tab
    ''' is cleared and its buttons disabled if no competitor is selected. Otherwise the buttons are
    ''' enabled and that competitor's passages are listed.
    ''' </summary>
    Private Sub SelectionneConcurrentPassage()

        ComboItemConcurrent.SelectionnerIndexConcurrent(cbPassagesConcurrent)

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
    ''' Both closing the list and pressing Enter refresh the tab; typing alone does not.
    ''' </summary>
    Private Sub cbPassagesConcurrent_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPassagesConcurrent.DropDownClosed

        SelectionneConcurrentPassage()

    End Sub

    Private Sub cbPassagesConcurrent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbPassagesConcurrent.KeyDown

        If e.KeyCode = Keys.Enter Then
            SelectionneConcurrentPassage()
        End If

    End Sub

    ''' <summary>
    ''' Fills one grid row per TempsCH row of the competitor's category, pairing row i with the i-th
    ''' passage in HeureReelle order. A passage whose CH differs from the expected one turns both CH
    ''' cells red. Expected rows with no passage show "???" in red, and passages beyond the expected
    ''' count are not shown. The label takes the total penalty and the status from Resultat.
    ''' </summary>
    Private Sub AfficherPassages()

        Dim idConcurrent As Guid = CType(cbPassagesConcurrent.SelectedItem, ComboItemConcurrent).Id
        Dim drConcurrent As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.FindById(idConcurrent)
        Dim strCategorie As String = drConcurrent.Categorie
        ' Apostrophes are doubled for the Select filter literal, so a category A'B becomes A''B.
        Dim strCategorieCorrige As String = strCategorie.Replace("'", "''")

        Dim drResultat As DataSetCH.ResultatRow = MonCH.Resultat.FindByIdConcurrent(idConcurrent)
        Dim drReel() As DataSetCH.PassageCHRow = CType(MonCH.PassageCH.Select("IdConcurrent='" & idConcurrent.ToString & "'", "HeureReelle"), DataSetCH.PassageCHRow())
        Dim drIdeal() As DataSetCH.TempsCHRow = CType(MonCH.TempsCH.Select("Categorie='" & strCategorieCorrige & "'"), DataSetCH.TempsCHRow())
        Dim drConfig() As DataSetCH.ConfigCHRow = CType(MonCH.ConfigCH.Select("Categorie='" & strCategorieCorrige & "'"), DataSetCH.ConfigCHRow())
        Dim i As Integer
        ' Clearing first drops any values and cell styles left from the previous competitor before
        ' the new row count is set.
        dgvPassagesListePassage.Rows.Clear()
        dgvPassagesListePassage.RowCount = drIdeal.Length
        If drReel.Length = 0 Then
            btPassagesSauvegarderNeutralisation.Enabled = False
        Else
            btPassagesSauvegarderNeutralisation.Enabled = True
        End If

        For i = 0 To drIdeal.Length - 1
            With dgvPassagesListePassage.Rows(i)
                If i <= drReel.Length - 1 Then

                    ' The first column numbers the rows from 1, and ObtenirIndexPassageSelectionne
                    ' reads that number back as a position.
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

                    ' Without HeureIdeale, the three computed times show "???" and the late
                    ' colouring is not touched.
                    If Not drReel(i).IsHeureIdealeNull Then
                        .Cells("ColPassagesHeureDepart").Value = drReel(i).HeureDepart.ToString("g")
                        .Cells("ColPassagesHeureTheorique").Value = drReel(i).HeureTheorique.ToString("g")
                        .Cells("ColPassagesHeureIdeale").Value = drReel(i).HeureIdeale.ToString("g")
                        ' A passage is late only when its CH matches: the whole minutes between
                        ' HeureReelle and HeureTheorique must exceed RetardMax of the category's
                        ' first ConfigCH row. For example, 10:03:30 against 10:00 gives 3, which
                        ' is red when RetardMax is 2. drConfig must hold at least one row here.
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
                    ' The passage Id is kept in a cell of its row.
                    .Cells("ColPassagesId").Value = drReel(i).Id
                Else
                    .Cells("ColPassagesCH").Value = i + 1
                    .Cells("ColPassagesCHAPointer").Value = drIdeal(i).CH
                    .Cells("ColPassagesCHPointe").Value = "???"
                    .Cells("ColPassagesCHAPointer").Style.BackColor = Color.Red
                    .Cells("ColPassagesCHPointe").Style.BackColor = Color.Red
                End If
            End With
        Next

        If drResultat IsNot Nothing Then
            ' Shows the total penalty, then that total times PenaliteTempsMode formatted by
            ' ConversionHeure.FromMillsecondeHH, then the status label when the status is not 0.
            lblPassagesTotalPenalite.Text = My.Resources.lang.TotalPenaliteCH & " " & drResultat.TotalPenaliteCH & " ==> " & ConversionHeure.FromMillsecondeHH(drResultat.TotalPenaliteCH * PenaliteTempsMode)
            If drResultat.Statut <> 0 Then
                lblPassagesTotalPenalite.Text &= ", " & FormMain.MesIntitulesChamps("Statut" & drResultat.Statut.ToString)
            End If
        End If
        lblPassagesCategorie.Text = My.Resources.lang.Categorie & " : " & strCategorie

    End Sub

    ''' <summary>
    ''' Blocks leaving a row whose neutralisation cell holds text that is not a whole number, and
    ''' shows MsgNombreInvalide on that row; an empty cell passes. Parsing is invariant and allows a
    ''' sign, so "-3" passes while "1,5" and "1.5" do not.
    ''' </summary>
    Private Sub dgvPassagesListePassage_RowValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvPassagesListePassage.RowValidating

        Dim valeur As Integer
        Dim row As DataGridViewRow = dgvPassagesListePassage.Rows(e.RowIndex)

        ' The error text is cleared first, so a corrected row loses its mark.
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
    ''' Writes the neutralisation column back, by position, into the competitor's passages sorted by
    ''' HeureReelle, the same order AfficherPassages used. It then recomputes the penalties and
    ''' special stages and redraws the list.
    ''' </summary>
    Private Sub btPassagesSauvegarderNeutralisation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPassagesSauvegarderNeutralisation.Click

        Dim idConcurrent As Guid = CType(cbPassagesConcurrent.SelectedItem, ComboItemConcurrent).Id
        Dim drConcurrent As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.FindById(idConcurrent)

        If drConcurrent IsNot Nothing Then
            Dim drPassage() As DataSetCH.PassageCHRow = CType(MonCH.PassageCH.Select("IdConcurrent='" & idConcurrent.ToString & "'", "HeureReelle"), DataSetCH.PassageCHRow())
            Dim indexCH As Integer
            Dim r As DataGridViewRow
            ' The shorter of the passage list and the grid bounds the loop, so expected rows with
            ' no passage are skipped.
            For indexCH = 0 To Math.Min(drPassage.Length, dgvPassagesListePassage.Rows.Count) - 1
                r = dgvPassagesListePassage.Rows(indexCH)
                ' An empty cell stores 0.
                If r.Cells("ColPassagesNeutralisationCH").Value IsNot Nothing Then
                    drPassage(indexCH).NeutralisationCH = CInt(r.Cells("ColPassagesNeutralisationCH").Value)
                Else
                    drPassage(indexCH).NeutralisationCH = 0
                End If
                r = Nothing
            Next

            CalculPenaliteCH(drConcurrent)
            CalculerNbSpeciales(drConcurrent.Id)
            AfficherPassages()
        End If

    End Sub

    ''' <summary>
    ''' Passage row of the grid that holds the selected cell, as a position among the competitor's
    ''' passages sorted by HeureReelle (the first column numbers them from 1), or -1.
    ''' </summary>
    Private Function ObtenirIndexPassageSelectionne() As Integer
        ' Returns -1 when no row is in SelectedRows or when the row's number cell is empty.
        If dgvPassagesListePassage.SelectedRows.Count = 0 Then Return -1
        Dim valeur As Object = dgvPassagesListePassage.SelectedRows(0).Cells("ColPassagesCH").Value
        If valeur Is Nothing Then Return -1
        Return CInt(valeur) - 1
    End Function

    ''' <summary>
    ''' Adds the passage missing at the selected row: the TC expected there, clocked at its ideal
    ''' time so that it brings no penalty. The ideal time is the previous passage (for the first TC
    ''' the competitor's start time, or one minute before the first passage) plus the TC time, at
    ''' least one minute. It is kept before the passage that sat on that row, which moves on to the
    ''' next TC. A row after the last passage adds the first TC not yet passed.
    ''' </summary>
    Private Sub btPassageAjouter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPassageAjouter.Click

        If cbPassagesConcurrent.SelectedIndex = -1 Then Exit Sub
        Dim idConcurrent As Guid = CType(cbPassagesConcurrent.SelectedItem, ComboItemConcurrent).Id
        Dim drConcurrent As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.FindById(idConcurrent)
        Dim index As Integer = ObtenirIndexPassageSelectionne()
        If drConcurrent Is Nothing OrElse index = -1 Then Exit Sub

        Dim drReel() As DataSetCH.PassageCHRow = CType(MonCH.PassageCH.Select("IdConcurrent='" & idConcurrent.ToString & "'", "HeureReelle"), DataSetCH.PassageCHRow())
        Dim drIdeal() As DataSetCH.TempsCHRow = CType(MonCH.TempsCH.Select("Categorie='" & drConcurrent.Categorie.Replace("'", "''") & "'"), DataSetCH.TempsCHRow())
        ' A row past the last passage is clamped to the first CH not yet passed. An index at or
        ' past the end of the expected list adds nothing.
        If index > drReel.Length Then index = drReel.Length
        If index > drIdeal.Length - 1 Then Exit Sub

        Dim heureReference As Date
        If index > 0 Then
            heureReference = drReel(index - 1).HeureReelle
        ElseIf drConcurrent.HoraireDepart.Year <> 1 Then
            ' Year 1 marks an unset HoraireDepart, since that is the default Date value.
            heureReference = drConcurrent.HoraireDepart
        ElseIf drReel.Length > 0 Then
            ' Worked example: a first passage at 9:40 with a TempsMin of 15 gives a reference of
            ' 9:24, so the new first passage lands at 9:39. With no start time and no passage at
            ' all, nothing is added.
            heureReference = drReel(0).HeureReelle.AddMinutes(-1 - drIdeal(0).TempsMin)
        Else
            Exit Sub
        End If

        ' Worked example: a previous passage at 10:00 and a TempsMin of 30 give 10:30, and a
        ' TempsMin of 0 still gives 10:01.
        Dim heurePassage As Date = heureReference.AddMinutes(Math.Max(1, drIdeal(index).TempsMin))
        ' If the passage on this row came at 10:20, the new one moves to 10:19 so that it sorts
        ' before it.
        If index <= drReel.Length - 1 AndAlso heurePassage >= drReel(index).HeureReelle Then
            heurePassage = drReel(index).HeureReelle.AddMinutes(-1)
        End If

        ' Id "0000" is the one the manual TC files use.
        Dim drPassage As DataSetCH.PassageCHRow = MonCH.PassageCH.NewPassageCHRow
        drPassage.Id = "0000"
        drPassage.CH = drIdeal(index).CH
        drPassage.HeureReelle = heurePassage
        drPassage.IdConcurrent = idConcurrent
        MonCH.PassageCH.AddPassageCHRow(drPassage)

        RecalculerPassagesConcurrent(drConcurrent)

    End Sub

    ''' <summary>
    ''' Deletes the passage shown on the selected row, after confirmation.
    ''' </summary>
    Private Sub btPassageSupprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPassageSupprimer.Click

        If cbPassagesConcurrent.SelectedIndex = -1 Then Exit Sub
        Dim idConcurrent As Guid = CType(cbPassagesConcurrent.SelectedItem, ComboItemConcurrent).Id
        Dim drConcurrent As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.FindById(idConcurrent)
        Dim index As Integer = ObtenirIndexPassageSelectionne()
        If drConcurrent Is Nothing OrElse index = -1 Then Exit Sub

        Dim drReel() As DataSetCH.PassageCHRow = CType(MonCH.PassageCH.Select("IdConcurrent='" & idConcurrent.ToString & "'", "HeureReelle"), DataSetCH.PassageCHRow())
        ' A row with no passage ("???") has nothing to delete.
        If index > drReel.Length - 1 Then Exit Sub

        ' The question names the CH and the time of the passage about to be removed; only Yes
        ' deletes it.
        If MessageBox.Show(My.Resources.lang.SupprimerCH & " " & drReel(index).CH.ToString & " (" & drReel(index).HeureReelle.ToString("g") & ") ?", My.Resources.lang.MsgQuestion, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            ' Delete marks the row deleted, and later Select calls, which return current rows, no
            ' longer see it, so the recalculation works without this passage.
            drReel(index).Delete()
            RecalculerPassagesConcurrent(drConcurrent)
        End If

    End Sub

    ''' <summary>
    ''' After the competitor's passages change: penalties first, then the special stage count, then
    ''' the display.
    ''' </summary>
    Private Sub RecalculerPassagesConcurrent(ByVal drConcurrent As DataSetElite.ConcurentsRow)
        CalculPenaliteCH(drConcurrent)
        CalculerNbSpeciales(drConcurrent.Id)
        AfficherPassages()
    End Sub

#End Region

End Class
