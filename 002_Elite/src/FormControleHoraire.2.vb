' Manages an event's time controls (CH) inside this form. Per-category TC schedules are edited in
' a grid and saved into the shared MonCH data set, passing files are imported, penalties and
' statuses are computed, and the results are written into the race's competitors. Import, ranking
' and start-list generation each run on a BackgroundWorker. ImportCH rewrites each text file,
' fills PassageCH and FauxDepart, then runs VerifierPassageCH and CalculPenaliteCH for every
' visible competitor. CalculerClassementCH recomputes on the worker and returns a
' ResultatClassementCH, which AppliquerClassementCH applies on the UI thread. While a worker runs,
' flpBtEnregistrer is disabled and pbProgression shown, and each completed handler restores both.
Imports System.IO
Imports System.Globalization
Imports System.Text
Imports System.ComponentModel
Imports Syvivex.MyTrace

Partial Public Class FormControleHoraire
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When True, CalculPenaliteCH schedules each competitor from HoraireDepart instead of the
    ''' first passing, and ImportCH records no false starts.
    ''' </summary>
    Private ModeEnduro As Boolean
    ''' <summary>
    ''' Competitors of the current race: searched by transponder during import, read for penalties
    ''' and special stage matching, and written by AppliquerClassementCH.
    ''' </summary>
    Private MesConcurrents As Concurrents
    ''' <summary>
    ''' Data set shared by every step here: ConfigCH, TempsCH and SpecialesCH per category, plus
    ''' PassageCH, FauxDepart, Resultat and Penalite keyed by competitor.
    ''' </summary>
    Private MonCH As DataSetCH
    ''' <summary>
    ''' Flat list of copied cell values, read four at a time by btConfigurationColler_Click.
    ''' </summary>
    Private RowCopyCH As ArrayList
    ''' <summary>
    ''' Folder of the first file of the last import, reused as the open dialog's start folder;
    ''' Nothing until an import has been chosen.
    ''' </summary>
    Private CheminImportCH As String

    ''' <summary>
    ''' Columns read by name in SauvegarderConfigurationCH; their cells become the TC number, loop,
    ''' minutes and early-check flag of each schedule row.
    ''' </summary>
    Friend WithEvents ColConfigurationCHReel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColConfigurationBoucleCH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColConfigurationTemps As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColConfigurationAutoriserPointageAvance As System.Windows.Forms.DataGridViewCheckBoxColumn


    Private Sub btConfigurationColler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConfigurationColler.Click

        If RowCopyCH IsNot Nothing AndAlso RowCopyCH.Count > 0 Then
            ' RowCopyCH holds four values per copied row, in the grid's column order after the
            ' index. Its count must be a multiple of 4, or I + 1 to I + 3 go out of range.
            For I As Integer = 0 To RowCopyCH.Count - 1 Step 4
                ' Rows.Add inserts before the grid's new-row placeholder, so pasted rows land
                ' after the existing ones and the last row stays the empty one that
                ' SauvegarderConfigurationCH skips; the first cell is set to 0.
                dgvConfigurationListeCH.Rows.Add(0, RowCopyCH(I), RowCopyCH(I + 1), RowCopyCH(I + 2), RowCopyCH(I + 3))
            Next
        End If

    End Sub

    Private Sub btConfigurationSupprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConfigurationSupprimer.Click

        ' A count of 1 means only the new-row placeholder is left, so there is nothing to delete.
        If dgvConfigurationListeCH.RowCount > 1 Then
            ' Walks the selection from its end, since each RemoveAt also drops the row from
            ' SelectedRows and a forward walk would skip entries.
            For I As Integer = dgvConfigurationListeCH.SelectedRows.Count - 1 To 0 Step -1
                ' The placeholder row can't be removed, so it is passed over even when selected.
                If Not dgvConfigurationListeCH.SelectedRows(I).IsNewRow Then
                    dgvConfigurationListeCH.Rows.RemoveAt(dgvConfigurationListeCH.SelectedRows(I).Index)
                End If
            Next
        End If

    End Sub

    Private Sub btConfigurationSauvegarderCH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConfigurationSauvegarderCH.Click

        ' The current category is saved first, then every checked category gets the same grid, so
        ' one schedule can be copied to several categories at once; a category both current and
        ' checked is simply rewritten twice with the same rows.
        SauvegarderConfigurationCH(cbConfigurationCategorie.Text)

        For i As Integer = 0 To chklbConfigurationSauvegardeMultiple.CheckedItems.Count - 1
            SauvegarderConfigurationCH(chklbConfigurationSauvegardeMultiple.CheckedItems(i).ToString)
        Next

        ' After saving, the checks and the category choice are reset so the next save starts with
        ' nothing selected.
        For i As Integer = 0 To chklbConfigurationSauvegardeMultiple.Items.Count - 1
            chklbConfigurationSauvegardeMultiple.SetItemChecked(i, False)
        Next
        cbConfigurationCategorie.SelectedIndex = -1

    End Sub

    Private Sub SauvegarderConfigurationCH(ByVal Categorie As String)

        ' Quotes are doubled for the DataTable.Select filters, so a name like A'B becomes 'A''B';
        ' the unescaped name is what gets stored in the new rows.
        Dim CategorieDB As String = Categorie.Replace("'", "''")

        ' Supprie les anciennes donn?es de la cat?gorie
        Dim MesRowsCH() As DataSetCH.ConfigCHRow = DirectCast(MonCH.ConfigCH.Select("Categorie='" & CategorieDB & "'"), DataSetCH.ConfigCHRow())
        Dim MesRowsTempsCH() As DataSetCH.TempsCHRow = DirectCast(MonCH.TempsCH.Select("Categorie='" & CategorieDB & "'"), DataSetCH.TempsCHRow())
        Dim MesRowsSpecialesCH() As DataSetCH.SpecialesCHRow = DirectCast(MonCH.SpecialesCH.Select("Categorie='" & CategorieDB & "'"), DataSetCH.SpecialesCHRow())

        ' Select returns an array, so deleting its rows one by one doesn't disturb the iteration;
        ' all three tables are cleared before anything is added, which makes a save replace rather
        ' than append.
        For I As Integer = 0 To MesRowsCH.Length - 1
            MesRowsCH(I).Delete()
        Next

        For I As Integer = 0 To MesRowsTempsCH.Length - 1
            MesRowsTempsCH(I).Delete()
        Next

        For I As Integer = 0 To MesRowsSpecialesCH.Length - 1
            MesRowsSpecialesCH(I).Delete()
        Next

        ' Ajoute les nouvelles donn?es de la cat?gorie
        MonCH.ConfigCH.AddConfigCHRow(Categorie, Convert.ToInt32(numConfigurationTempsMaxCH.Value), cbConfigurationStatutTempsMaxCH.SelectedIndex, cbConfigurationStatutManqueCH.SelectedIndex, cbConfigurationStatutManqueSpeciale.SelectedIndex)

        ' Goes to RowCount - 2 to skip the last grid row, the empty new row; each other grid row
        ' becomes one TempsCH row, added in grid order.
        For i As Integer = 0 To dgvConfigurationListeCH.RowCount - 2
            Dim CHReel As Integer
            Dim TempsCH As Integer
            Dim BoucleCH As Integer
            Dim AutoriserPointageAvance As Boolean

            ' TryParse sets the value to 0 when the displayed text isn't an invariant integer, so
            ' an empty or mistyped cell saves as 0; a time of 0 makes CalculPenaliteCH use the
            ' real gap between passings.
            Integer.TryParse(dgvConfigurationListeCH.Rows(i).Cells("ColConfigurationCHReel").FormattedValue.ToString, NumberStyles.Integer, CultureInfo.InvariantCulture, CHReel)
            Integer.TryParse(dgvConfigurationListeCH.Rows(i).Cells("ColConfigurationTemps").FormattedValue.ToString, NumberStyles.Integer, CultureInfo.InvariantCulture, TempsCH)
            Integer.TryParse(dgvConfigurationListeCH.Rows(i).Cells("ColConfigurationBoucleCH").FormattedValue.ToString, NumberStyles.Integer, CultureInfo.InvariantCulture, BoucleCH)
            ' A checkbox cell never touched can hold Nothing, read here as not allowed.
            If dgvConfigurationListeCH.Rows(i).Cells("ColConfigurationAutoriserPointageAvance").Value IsNot Nothing Then
                AutoriserPointageAvance = dgvConfigurationListeCH.Rows(i).Cells("ColConfigurationAutoriserPointageAvance").Value
            Else
                AutoriserPointageAvance = False
            End If

            MonCH.TempsCH.AddTempsCHRow(Categorie, CHReel, TempsCH, AutoriserPointageAvance, BoucleCH)
        Next

        ' Only the second level of the tree is scanned, the race nodes under each root;
        ' BeforeCheck stops roots from being checked.
        With tvConfigurationSelectionCourse
            For i As Integer = 0 To .GetNodeCount(False) - 1
                For j As Integer = 0 To .Nodes(i).GetNodeCount(False) - 1
                    If .Nodes(i).Nodes(j).Checked Then
                        ' Each checked race's Tag path, passed through
                        ' Fichiers.ObtenirRepertoireSousChaine with "Data", is stored as a special
                        ' stage of the category.
                        MonCH.SpecialesCH.AddSpecialesCHRow(Categorie, Fichiers.ObtenirRepertoireSousChaine(.Nodes(i).Nodes(j).Tag.ToString, "Data"))
                    End If
                Next
            Next
        End With

    End Sub


    Private Sub AfficherCourses(ByVal pathEvt As String)

        ' Rebuilds the race tree from the event folder, so any checks made before are lost.
        tvConfigurationSelectionCourse.Nodes.Clear()
        Dim MesNoeuds As TreeNode() = Evenement.AfficherNoeudDossiers(pathEvt, False, True, True, False, False)
        tvConfigurationSelectionCourse.Nodes.AddRange(MesNoeuds)
        tvConfigurationSelectionCourse.ExpandAll()
        ' Reads Nodes(0), so the event folder must yield at least one node.
        tvConfigurationSelectionCourse.TopNode = tvConfigurationSelectionCourse.Nodes(0)

    End Sub

    Private Sub tvTraitementSelectionCourse_BeforeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvConfigurationSelectionCourse.BeforeCheck

        ' Roots have no parent; cancelling their check keeps SauvegarderConfigurationCH from ever
        ' seeing a checked root.
        If e.Node.Parent Is Nothing Then e.Cancel = True


    End Sub

    Private Sub btTraitementViderCH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTraitementViderCH.Click

        If MessageBox.Show(My.Resources.lang.MsgSupprimerPassages, My.Resources.lang.MsgQuestion, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Only passings, results and false starts are cleared; schedules, specials and the
            ' penalty list stay.
            MonCH.PassageCH.Clear()
            MonCH.Resultat.Clear()
            MonCH.FauxDepart.Clear()
            cbPassagesConcurrent.SelectedIndex = -1
            SelectionneConcurrentPassage()
        End If

    End Sub

    Private Sub btTraitementImportCH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTraitementImportCH.Click

        ' Nothing before the first import, leaving the dialog's own start folder.
        If CheminImportCH IsNot Nothing Then
            OpenFileDialog.InitialDirectory = CheminImportCH
        End If

        OpenFileDialog.Filter = My.Resources.lang.FichierTexte & " (*.txt)|*.txt"

        If OpenFileDialog.ShowDialog = DialogResult.OK Then
            ' The chosen names go to bwImport as a string array; the save buttons stay disabled
            ' until bwImport_RunWorkerCompleted.
            bwImport.RunWorkerAsync(OpenFileDialog.FileNames)
            pbProgression.Visible = True
            flpBtEnregistrer.Enabled = False
            ' Remembered so the next import opens in the same folder.
            CheminImportCH = IO.Path.GetDirectoryName(OpenFileDialog.FileNames(0))
        End If

    End Sub


    Private Sub btTraitementGenererSpecialCH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTraitementGenererSpecialCH.Click

        If FolderBrowserDialog.ShowDialog = DialogResult.OK Then
            ' The worker gets the special stages' names and reads the chosen folder from
            ' FolderBrowserDialog.SelectedPath when it starts.
            bwGenererSpecialeCH.RunWorkerAsync(GetSpecialesDistinct("Nom"))
            pbProgression.Visible = True
            flpBtEnregistrer.Enabled = False
        End If

    End Sub

    Private Sub bwGenererSpecialeCH_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwGenererSpecialeCH.DoWork

        ' e.Argument is the string array from GetSpecialesDistinct("Nom"); any exception reaches
        ' RunWorkerCompleted as e.Error.
        GenererHoraireDepartSpeciale(e.Argument, FolderBrowserDialog.SelectedPath, bwGenererSpecialeCH)

    End Sub


    Private Sub bwGenererSpecialeCH_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwGenererSpecialeCH.ProgressChanged

        pbProgression.Value = e.ProgressPercentage

    End Sub

    Private Sub bwGenererSpecialeCH_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwGenererSpecialeCH.RunWorkerCompleted

        pbProgression.Visible = False
        flpBtEnregistrer.Enabled = True
        ' Error holds the exception logged and rethrown by GenererHoraireDepartSpeciale; either
        ' way the progress bar is hidden and the buttons re-enabled first.
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show(My.Resources.lang.MsgGenererSpecialeCHTermine, My.Resources.lang.MsgInformation, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' For each special stage whose race is classed ScratchSansDepart, writes to
    ''' RepertoireDestination a file listing each competitor's first crossing of the start loop, in
    ''' passing-file order, in the line layout ImportCH parses. A first pass only adds up the sizes
    ''' of those races' passing files, so progress can run over all of them.
    ''' </summary>
    Private Sub GenererHoraireDepartSpeciale(ByVal FichiersSpeciales() As String, ByVal RepertoireDestination As String, ByVal Worker As BackgroundWorker)

        Dim FichierPassage As String
        Dim FsPassage As FileStream = Nothing

        Dim HeureDepartDecimalFaux As Integer
        Dim OrdreDepart As Integer
        Dim Sw As StreamWriter = Nothing
        Dim IdsConcurrents As List(Of Guid)
        Dim PosFichier As Long
        Dim TailleTotalePassage As Long
        Dim NbMax As Integer

        Try
            ' Taille totale fichier Passage
            IdsConcurrents = New List(Of Guid)
            ' Progress runs from 0 to 100 over all scratch files together; PosFichier holds the
            ' bytes of the files already done.
            TailleTotalePassage = 0
            PosFichier = 0
            For i As Integer = 0 To FichiersSpeciales.Length - 1

                FichierPassage = Fichiers.ObtenirFichierPassage(FichiersSpeciales(i))
                If IO.File.Exists(FichierPassage) Then
                    Dim MesParamCourse As Course
                    ' Opened only to read its Length; FileShare.ReadWrite lets it open while it is
                    ' held open for writing elsewhere.
                    FsPassage = New FileStream(FichierPassage, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    MesParamCourse = Course.LireParamCourse(FichiersSpeciales(i))
                    If MesParamCourse.TypeClassement = Course.EnumTypeClassement.ScratchSansDepart Then
                        TailleTotalePassage += FsPassage.Length
                    End If
                    FsPassage.Close()
                End If

            Next

            ' i is also the file number, so skipped non-scratch stages leave gaps: the third
            ' listed stage always writes CH103.TXT.
            For i As Integer = 0 To FichiersSpeciales.Length - 1

                FichierPassage = Fichiers.ObtenirFichierPassage(FichiersSpeciales(i))

                If IO.File.Exists(FichierPassage) Then
                    ' Lecture des paramètres de la course
                    Dim MesParamCourse As Course = Course.LireParamCourse(FichiersSpeciales(i))

                    ' Seulement les spéciales au scratch
                    If MesParamCourse.TypeClassement = Course.EnumTypeClassement.ScratchSansDepart Then
                        ' Each special starts with a fresh list of seen competitors and order 1.
                        IdsConcurrents.Clear()
                        OrdreDepart = 1
                        ' Green flag time of day in whole milliseconds, e.g. 08:30:00 gives
                        ' 30,600,000, compared below with each passing's TpsCumule.
                        HeureDepartDecimalFaux = Math.Floor(MesParamCourse.DateHeureDrapeauVert.TimeOfDay.TotalMilliseconds)

                        ' Ouverture fichier des Passages
                        Dim MesConcurrentsLoc As New Concurrents(Fichiers.ObtenirFichierConcurrent(MesParamCourse.PathFichier))
                        ' Competitors come from this special's own competitor file, not from
                        ' MesConcurrents; output goes to RepertoireDestination\CH(101 + i).TXT,
                        ' overwritten, in the system's default ANSI encoding.
                        FsPassage = New FileStream(FichierPassage, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)

                        ' Ouvrir fichier pour écrire l'horaire ailleurs
                        Sw = New StreamWriter(RepertoireDestination & "\CH" & (101 + i).ToString & ".TXT", False, Encoding.Default)

                        ' Integer division drops a trailing partial record: with 32-byte records,
                        ' a 1000-byte file gives 31 passings.
                        NbMax = FsPassage.Length \ Passages.TAILLE_PASSAGE

                        For j As Integer = 0 To NbMax - 1

                            Dim MonPassageLoc As Passage = Passages.LirePassage(FsPassage, j)

                            ' Keeps only the first normal passing of each identified competitor on
                            ' the start loop channel; later crossings are skipped because the Id
                            ' is already in IdsConcurrents.
                            If MonPassageLoc.Canal = MesParamCourse.BoucleDepart AndAlso MonPassageLoc.IdConcurrent <> Guid.Empty AndAlso MonPassageLoc.Statut = Passages.Statut.Normal AndAlso Not IdsConcurrents.Contains(MonPassageLoc.IdConcurrent) Then
                                IdsConcurrents.Add(MonPassageLoc.IdConcurrent)
                                Dim MonConcurrentTrouve As DataSetElite.ConcurentsRow = MesConcurrentsLoc.dtConcurrents.FindById(MonPassageLoc.IdConcurrent)
                                ' A competitor missing from the race file gets no line and doesn't
                                ' use up an order number.
                                If MonConcurrentTrouve IsNot Nothing Then
                                    ' A passing at or before the green flag's time of day is taken
                                    ' as after midnight and dated the next day: with the flag at
                                    ' 23:50 (85,800,000 ms), a passing at 600,000 ms (00:10) is
                                    ' written with DateHeure plus one day.
                                    If HeureDepartDecimalFaux < MonPassageLoc.TpsCumule Then
                                        ' Layout: order in columns 0-3, "_", dd/MM/yy in 5-12 (the
                                        ' escaped slashes stay slashes in any culture), "_<C00 ",
                                        ' TR1 in 19-24, a space, then the time from column 26;
                                        ' these are the columns ImportCH reads back.
                                        Sw.WriteLine(OrdreDepart.ToString("0000") & "_" & MesParamCourse.DateHeure.ToString("dd\/MM\/yy") & "_<C00 " & MonConcurrentTrouve.TR1.ToString("000000") & " " & ConversionHeure.FromMillseconde(MonPassageLoc.TpsCumule, ConversionHeure.AfficherFormat.AvecZeroSurHeures, ConversionHeure.PrecisionTemps.Millieme) & " 00 00 0 0000>0000")
                                    Else
                                        Sw.WriteLine(OrdreDepart.ToString("0000") & "_" & MesParamCourse.DateHeure.AddDays(1).ToString("dd\/MM\/yy") & "_<C00 " & MonConcurrentTrouve.TR1.ToString("000000") & " " & ConversionHeure.FromMillseconde(MonPassageLoc.TpsCumule, ConversionHeure.AfficherFormat.AvecZeroSurHeures, ConversionHeure.PrecisionTemps.Millieme) & " 00 00 0 0000>0000")
                                    End If
                                    OrdreDepart += 1
                                End If
                            End If

                            ' VB "/" divides as Double, so the percent isn't truncated before
                            ' ReportProgress rounds it to an Integer.
                            Worker.ReportProgress((PosFichier + FsPassage.Position) / TailleTotalePassage * 100)

                        Next

                        ' Adds this file's size so the next file's progress starts where this one
                        ' ended.
                        PosFichier += FsPassage.Length

                        FsPassage.Close()
                        Sw.Close()

                    End If
                End If
            Next

        Catch ex As Exception
            ' Logged, then rethrown so the worker passes it to RunWorkerCompleted.
            TraceApp.Ecrire(ex)
            Throw
        Finally
            ' Closing an already closed stream has no effect, so streams closed in the loop can be
            ' closed again here.
            If FsPassage IsNot Nothing Then FsPassage.Close()
            If Sw IsNot Nothing Then Sw.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Writes AFNUMERO.txt in the chosen folder, one line per visible identified competitor in
    ''' PositionDepart order: rank, Numero and TR1, each left-padded with zeros. The third
    ''' competitor, number 27 with TR1 4512, gives 0003_0027_004512. PadLeft never truncates, so a
    ''' longer value makes a longer field.
    ''' </summary>
    Private Sub btTraitementAttribuerTranspondeur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTraitementAttribuerTranspondeur.Click

        Dim Ligne As String
        Dim FsAfnumero As StreamWriter = Nothing
        Dim MesConcurrentsTri() As DataSetElite.ConcurentsRow
        Dim FichierAfnumero As String

        Me.Cursor = Cursors.WaitCursor

        Try

            If FolderBrowserDialog.ShowDialog = DialogResult.OK Then
                FichierAfnumero = FolderBrowserDialog.SelectedPath & "\AFNUMERO.txt"
                FsAfnumero = New StreamWriter(FichierAfnumero, False, Encoding.Default)

                MesConcurrentsTri = DirectCast(MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NonIdentifier=False", "PositionDepart"), DataSetElite.ConcurentsRow())

                For i As Integer = 0 To MesConcurrentsTri.Length - 1
                    Ligne = (i + 1).ToString.PadLeft(4, "0"c) & "_" & MesConcurrentsTri(i).Numero.PadLeft(4, "0"c) & "_" & MesConcurrentsTri(i).TR1.ToString.PadLeft(6, "0"c)
                    FsAfnumero.WriteLine(Ligne)
                Next

            End If

        Catch ex As Exception
            ' Errors are only logged; the file is closed in Finally and the cursor restored after.
            TraceApp.Ecrire(ex)
        Finally
            If FsAfnumero IsNot Nothing Then FsAfnumero.Close()
        End Try

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btTraitementStartDecodeur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTraitementStartDecodeur.Click

        ' Sends DemarrerChronometreCH through FormChronometrage.MesChronometresConnexions straight
        ' away, without the confirmation the stop asks for.
        FormChronometrage.MesChronometresConnexions.EnvoyerDonneesChronometres(ChronometresConnexions.EnumCommandeChronometre.DemarrerChronometreCH, -1, "")

    End Sub


    Private Sub btTraitementStopDecodeur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTraitementStopDecodeur.Click

        ' Only Yes sends ArreterChronometreCH.
        If MessageBox.Show(My.Resources.lang.MsgArreterDecodeur1, My.Resources.lang.MsgAttention, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            FormChronometrage.MesChronometresConnexions.EnvoyerDonneesChronometres(ChronometresConnexions.EnumCommandeChronometre.ArreterChronometreCH, -1, "")
        End If

    End Sub


    Private Sub bwImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwImport.DoWork

        ' e.Argument is the file name array from btTraitementImportCH_Click.
        ImportCH(e.Argument, bwImport)

    End Sub


    Private Sub bwImport_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwImport.ProgressChanged
        ' Clamped because ImportCH's percent is an estimate that can pass 100, for instance when
        ' lines end in a single LF but are counted as two bytes; ProgressBar.Value rejects values
        ' outside its range.
        pbProgression.Value = Math.Max(0, Math.Min(100, e.ProgressPercentage))

    End Sub

    Private Sub bwImport_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwImport.RunWorkerCompleted

        pbProgression.Visible = False
        flpBtEnregistrer.Enabled = True
        ' e.Error is the exception rethrown by ImportCH.
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show(My.Resources.lang.MsgImportCHTermine, My.Resources.lang.MsgInformation, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Imports CH passing files. Each file's number comes from its name, and its earlier passings
    ''' and false starts are removed. Every non-empty line becomes a PassageCH row; lines with
    ''' transponder 0 are resolved through FormulaireMAN and rewritten with the chosen competitor's
    ''' transponder, and the file is replaced by the rewritten copy. Afterwards all visible
    ''' competitors' duplicates and penalties are recomputed, then special stages and
    ''' neutralisations.
    ''' </summary>
    Friend Sub ImportCH(ByVal Fichiers() As String, ByVal Worker As BackgroundWorker)

        Dim NumCH As Integer
        Dim MonConcurrent As DataSetElite.ConcurentsRow
        Dim LigneCH As String
        Dim NewLigneCH As String
        Dim DecodeurCH As Integer
        Dim RowFauxDepart As DataSetCH.FauxDepartRow
        Dim RowPassageCH As DataSetCH.PassageCHRow
        Dim PostFichier As Long
        Dim TailleTotale As Long
        Dim Seconde As Integer
        Dim FsPassage As StreamReader = Nothing
        Dim FsPassage2 As StreamWriter = Nothing

        Try

            ' Taille totale des fichiers
            TailleTotale = 0
            ' First pass only sums byte lengths for progress over all files.
            For i As Integer = 0 To Fichiers.Length - 1
                FsPassage = New StreamReader(Fichiers(i), Encoding.Default)
                TailleTotale += FsPassage.BaseStream.Length
                FsPassage.Close()
            Next

            ' Progress counts the characters of every line read, across all files.
            PostFichier = 0

            ' Traitement des fichiers a intégrer dans la base horaire
            For i As Integer = 0 To Fichiers.Length - 1

                ' The file name after its first two characters must be an integer, so CH103.txt
                ' gives 103; the manual files' "-MAN" suffix is left out (CH05-MAN.txt gives 5).
                ' Files earlier in the list have already been rewritten, and the penalty
                ' recalculation below is skipped.
                If Integer.TryParse(IO.Path.GetFileNameWithoutExtension(Fichiers(i)).Substring(2).Split("-"c)(0), NumberStyles.Integer, CultureInfo.InvariantCulture, NumCH) = False Then
                    MessageBox.Show(My.Resources.lang.MsgFormatFichierCH & vbNewLine & My.Resources.lang.MsgFormatFichierCH2, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                ' Suppression des anciens passages de ce CH
                For Each RowPassageCH In MonCH.PassageCH.Select("CH=" & NumCH)
                    ' Deleting this CH's earlier passings and false starts first makes
                    ' re-importing a file replace its data instead of adding it twice.
                    RowPassageCH.Delete()
                Next

                ' Suppression des anciens faux de ce CH
                For Each RowFauxDepart In MonCH.FauxDepart.Select("CH=" & NumCH)
                    RowFauxDepart.Delete()
                Next

                FsPassage = New StreamReader(Fichiers(i), Encoding.Default)
                ' The rewritten lines go to a .tmp copy beside the file, which replaces the
                ' original only after both streams are closed.
                FsPassage2 = New StreamWriter(Fichiers(i) & ".tmp", False, Encoding.Default)

                LigneCH = FsPassage.ReadLine
                While LigneCH IsNot Nothing
                    ' Ignorer ligne vide
                    If LigneCH <> "" Then

                        NewLigneCH = LigneCH

                        ' The row is created detached and only added at the end, so FormulaireMAN
                        ' can fill in IdConcurrent first.
                        RowPassageCH = MonCH.PassageCH.NewPassageCHRow
                        ' Columns 0-3 hold the line's order number, e.g. "0001".
                        RowPassageCH.Id = LigneCH.Substring(0, 4)
                        ' The date below takes day 5-6, month 8-9, "20" plus year 11-12, hour
                        ' 26-27 and minute 29-30, with seconds always 0: "0001_31/12/24_<C00
                        ' 004512 14:05:52" gives 31/12/2024 14:05:00. A non-numeric field throws
                        ' and stops the import with that error.
                        RowPassageCH.CH = NumCH

                        ' Calcul Date
                        RowPassageCH.HeureReelle = New DateTime(CInt("20" & LigneCH.Substring(11, 2)), LigneCH.Substring(8, 2), LigneCH.Substring(5, 2), LigneCH.Substring(26, 2), LigneCH.Substring(29, 2), 0)

                        ' Calcul du decodeurCH
                        DecodeurCH = LigneCH.Substring(19, 6)

                        ' Trouver l'id concurrent et réécrire le numéro de decodeur si on trouver l'id
                        If DecodeurCH <> 0 Then
                            ' Columns 19-24 hold the transponder; a non-zero one is looked up with
                            ' RechercheIdConcurrentParTR and the line is written unchanged.
                            RowPassageCH.IdConcurrent = MesConcurrents.RechercheIdConcurrentParTR(DecodeurCH)

                        Else
                            ' Afiche la fenetre pour saisir manuellement le resultat
                            Try
                                ' A transponder of 0 asks the user: Invoke runs FormulaireMAN on
                                ' the UI thread and blocks the worker until the dialog closes; a
                                ' failure there is only logged.
                                Invoke(New FormCHMAN(AddressOf FormulaireMAN), NumCH, RowPassageCH)
                            Catch ex As Exception
                                TraceApp.Ecrire(ex)
                            End Try

                            ' For a Guid, Nothing is Guid.Empty, so a cancelled dialog leaves the
                            ' line as read.
                            If RowPassageCH.IdConcurrent <> Nothing Then
                                MonConcurrent = MesConcurrents.dtConcurrents.FindById(RowPassageCH.IdConcurrent)
                                ' The first non-zero of TR1 to TR9 is taken; if all are 0,
                                ' DecodeurCH stays 0.
                                If MonConcurrent.TR1 <> 0 Then
                                    DecodeurCH = MonConcurrent.TR1
                                ElseIf MonConcurrent.TR2 <> 0 Then
                                    DecodeurCH = MonConcurrent.TR2
                                ElseIf MonConcurrent.TR3 <> 0 Then
                                    DecodeurCH = MonConcurrent.TR3
                                ElseIf MonConcurrent.TR4 <> 0 Then
                                    DecodeurCH = MonConcurrent.TR4
                                ElseIf MonConcurrent.TR5 <> 0 Then
                                    DecodeurCH = MonConcurrent.TR5
                                ElseIf MonConcurrent.TR6 <> 0 Then
                                    DecodeurCH = MonConcurrent.TR6
                                ElseIf MonConcurrent.TR7 <> 0 Then
                                    DecodeurCH = MonConcurrent.TR7
                                ElseIf MonConcurrent.TR8 <> 0 Then
                                    DecodeurCH = MonConcurrent.TR8
                                ElseIf MonConcurrent.TR9 <> 0 Then
                                    DecodeurCH = MonConcurrent.TR9
                                End If
                                ' Replaces columns 19-24 with the six-digit transponder, e.g.
                                ' 000000 becomes 004512 for TR1 4512, so a later import of the
                                ' same file finds the competitor by transponder without asking
                                ' again.
                                NewLigneCH = NewLigneCH.Substring(0, 19) & DecodeurCH.ToString.PadLeft(6, "0"c) & NewLigneCH.Substring(25)
                            End If

                        End If

                        ' Ecrire la nouvelle ligne
                        FsPassage2.WriteLine(NewLigneCH)

                        ' Ecrits les FauxDeparts sauf en mode Enduro
                        If ModeEnduro = False AndAlso NumCH > 100 AndAlso RowPassageCH.IdConcurrent <> Nothing Then

                            ' False starts are only taken outside enduro mode, for identified
                            ' passings at CH numbers above 100; the seconds are read from columns
                            ' 32-33.
                            Seconde = LigneCH.Substring(32, 2)

                            If Seconde >= 50 AndAlso Seconde <= 59 Then
                                ' Seconds 50 to 59 give a false start at the passing minute plus
                                ' those seconds, e.g. 14:05:52; 00 to 49 give none.
                                MonCH.FauxDepart.AddFauxDepartRow(RowPassageCH.IdConcurrent, NumCH, RowPassageCH.HeureReelle.AddSeconds(Seconde), False)
                            End If

                        End If

                        ' Added whatever the lookup gave, so unidentified passings are kept too.
                        MonCH.PassageCH.AddPassageCHRow(RowPassageCH)

                        ' Counts two bytes per line ending and nothing for empty lines, so the
                        ' percent is only approximate.
                        PostFichier += LigneCH.Length + 2
                        Worker.ReportProgress((CDbl(PostFichier) / CDbl(TailleTotale)) * 100)

                    End If

                    LigneCH = FsPassage.ReadLine
                End While

                FsPassage.Close()
                FsPassage2.Close()

                ' Remplacer le fichier
                File.Delete(Fichiers(i))
                ' The original is deleted first because File.Move fails when the destination
                ' exists.
                File.Move(Fichiers(i) & ".tmp", Fichiers(i))

            Next

        Catch ex As Exception
            ' Logged and rethrown to bwImport_RunWorkerCompleted; the Finally closes whichever
            ' streams are still open.
            TraceApp.Ecrire(ex)
            Throw
        Finally
            If FsPassage IsNot Nothing Then
                FsPassage.Close()
            End If
            If FsPassage2 IsNot Nothing Then
                FsPassage2.Close()
            End If
        End Try

        ' Calcul des pénalites
        Dim MonDecompte As Integer = 1
        ' Penalties are recalculated for every competitor that is not hidden, not only those in
        ' the imported files.
        For Each MonConcurrent In MesConcurrents.dtConcurrents
            ' Every competitor not hidden is recomputed from all passings now in PassageCH;
            ' duplicates are removed before penalties so they don't count as extra passings.
            If MonConcurrent.StatutMasquer = False Then

                ' Vérifier les passages d'un concurrent pour enlever les passages doubles et proches
                VerifierPassageCH(MonConcurrent.Id.ToString)

                ' Calcul et met a jour les pénalités CH
                CalculPenaliteCH(MonConcurrent)
            End If

            ' The bar restarts from 0 for this phase and counts hidden competitors too, so it
            ' reaches 100 at the end of the loop.
            Worker.ReportProgress((CDbl(MonDecompte) / CDbl(MesConcurrents.dtConcurrents.Count)) * 100)
            MonDecompte += 1

        Next

        ' Runs once, after CalculPenaliteCH has set every visible competitor's special stage
        ' counts in Resultat to 0.
        CalculerNbSpeciales(Worker)

        AppliquerNeutralisationConcurrent()

    End Sub

    ''' <summary>
    ''' Lets the import worker run FormulaireMAN on the UI thread through Invoke.
    ''' </summary>
    Private Delegate Sub FormCHMAN(ByVal NumCH As Integer, ByVal RowPassageCH As DataSetCH.PassageCHRow)

    ''' <summary>
    ''' Runs on the UI thread through Invoke. Shows FormControleHoraireMAN with the race's
    ''' competitors, the CH number and the passing time as text; OK stores the chosen competitor's
    ''' Id in the row, and any other result stores Guid.Empty.
    ''' </summary>
    Private Sub FormulaireMAN(ByVal NumCH As Integer, ByVal RowPassageCH As DataSetCH.PassageCHRow)

        ' Afficher fenetre formcontrolehoraireman

        Dim FormCHMAN As New FormControleHoraireMAN(MesConcurrents, NumCH.ToString, RowPassageCH.HeureReelle.ToString)

        If FormCHMAN.ShowDialog = DialogResult.OK Then
            ' The selected item must be a ComboItemConcurrent.
            RowPassageCH.IdConcurrent = CType(FormCHMAN.cbConcurrent.SelectedItem, ComboItemConcurrent).Id
        Else
            RowPassageCH.IdConcurrent = Guid.Empty
        End If

        ' Ajout de l'id concurrent dans le passage

        FormCHMAN.Close()
        ' A form shown with ShowDialog is not disposed by closing, so Dispose frees it here.
        FormCHMAN.Dispose()

    End Sub


    ''' <summary>
    ''' Removes near-duplicate passings of one competitor: of two consecutive passings at the same
    ''' CH, in time order, the later one is deleted when the gap, floored to whole minutes, is under
    ''' 3.
    ''' </summary>
    Private Sub VerifierPassageCH(ByVal IdConcurrent As String)

        ' The Id is compared as text in the filter; rows come sorted by HeureReelle.
        Dim MesPassagesCH() As DataSetCH.PassageCHRow = DirectCast(MonCH.PassageCH.Select("IdConcurrent='" & IdConcurrent & "'", "HeureReelle"), DataSetCH.PassageCHRow())

        If MesPassagesCH.Length > 1 Then

            ' Trouver s'il des double/proche passages a enlever
            For Index As Integer = MesPassagesCH.Length - 1 To 1 Step -1

                ' Double passage si traversés à moins de 3 min
                If Math.Floor(MesPassagesCH(Index).HeureReelle.Subtract(MesPassagesCH(Index - 1).HeureReelle).TotalMinutes) < 3 AndAlso MesPassagesCH(Index).CH = MesPassagesCH(Index - 1).CH Then
                    ' Walking from the end compares each passing with the one before it in the
                    ' array, which is not yet deleted: passings at one CH at 10:00, 10:02 and
                    ' 10:04 lose 10:04 then 10:02, leaving 10:00; 10:00 and 10:03 are both kept,
                    ' since 3 is not under 3.
                    MesPassagesCH(Index).Delete()
                End If
            Next

        End If

    End Sub


    ''' <summary>
    ''' Computes one competitor's CH result and stores it in Resultat. The competitor's passings in
    ''' time order are matched by position with the category's TempsCH rows, so passing k is paired
    ''' with schedule row k. Each paired passing gets a departure, theoretical and ideal time, a
    ''' penalty and a loop.
    ''' </summary>
    Private Sub CalculPenaliteCH(ByVal MonConcurrent As DataSetElite.ConcurentsRow)

        Dim MonTempsCourse As Integer
        Dim HoraireTheorique As DateTime
        Dim HoraireConcurrent As DateTime
        Dim Pos As Integer
        Dim ManqueCH As Boolean
        Dim NbreCHFait As Integer
        Dim StatutCollection As Integer
        Dim NbreCHAFaire As Integer
        Dim PenaliteCH As Integer

        Dim MesConfigCH() As DataSetCH.ConfigCHRow
        Dim MesPassagesCH() As DataSetCH.PassageCHRow
        Dim MesResultats() As DataSetCH.ResultatRow
        Dim MesTempsCH() As DataSetCH.TempsCHRow
        Dim DiffTimeSpan As TimeSpan
        Dim CategorieDB As String

        ' Doubled quotes for the Select filters below.
        CategorieDB = MonConcurrent.Categorie.Replace("'", "''")

        MesPassagesCH = DirectCast(MonCH.PassageCH.Select("IdConcurrent='" & MonConcurrent.Id.ToString & "'", "HeureReelle"), DataSetCH.PassageCHRow())

        ' Only the first Resultat row and, below, the first ConfigCH row are ever read.
        MesResultats = DirectCast(MonCH.Resultat.Select("IdConcurrent='" & MonConcurrent.Id.ToString & "'"), DataSetCH.ResultatRow())
        MesConfigCH = DirectCast(MonCH.ConfigCH.Select("Categorie='" & CategorieDB & "'"), DataSetCH.ConfigCHRow())
        MesTempsCH = DirectCast(MonCH.TempsCH.Select("Categorie='" & CategorieDB & "'"), DataSetCH.TempsCHRow())
        PenaliteCH = 0
        NbreCHFait = 0
        StatutCollection = 0
        NbreCHAFaire = 0
        ManqueCH = False

        ' A category without configuration computes nothing: the result is written with 0 penalty
        ' and 0 TCs done.
        If MesConfigCH.Length <> 0 Then

            If MesPassagesCH.Length <> 0 Then

                ' The start is the competitor's HoraireDepart in enduro; otherwise it is the first
                ' passing, which is then also paired with the first TempsCH row.
                If ModeEnduro Then
                    ' Mode Enduro
                    HoraireConcurrent = MonConcurrent.HoraireDepart
                    HoraireTheorique = MonConcurrent.HoraireDepart
                Else
                    ' Mode normal
                    HoraireConcurrent = MesPassagesCH(0).HeureReelle
                    HoraireTheorique = MesPassagesCH(0).HeureReelle
                End If

                ' Calcul de la pénalité
                For Pos = 0 To MesPassagesCH.Length - 1

                    With MesPassagesCH(Pos)
                        ' Garder l'horaire de départ effectif pour calculer le classement normalement et le scratch
                        .HeureDepart = HoraireConcurrent

                        ' Passings beyond the number of schedule rows are ignored for penalty and
                        ' count.
                        If Pos > MesTempsCH.Length - 1 Then
                            Exit For
                        End If

                        ' Récuperer le temps de la course
                        If MesTempsCH(Pos).TempsMin <> 0 Then
                            ' The schedule minutes plus this passing's neutralisation.
                            MonTempsCourse = MesTempsCH(Pos).TempsMin + .NeutralisationCH
                        ElseIf Pos > 0 Then
                            ' A row with 0 minutes takes the real floored gap from the previous
                            ' passing, so the ideal time falls within the passing's own minute and
                            ' no penalty results.
                            MonTempsCourse = Math.Floor(.HeureReelle.Subtract(MesPassagesCH(Pos - 1).HeureReelle).TotalMinutes)
                        Else
                            ' The first passing with 0 minutes has its ideal time equal to its
                            ' departure.
                            MonTempsCourse = 0
                        End If

                        ' HoraireTheorique accumulates the schedule from the start, whatever the
                        ' passings did; HeureIdeale counts only from the previous real passing.
                        ' Enduro example: start 08:00, rows of 30 and 40 minutes, passings at
                        ' 08:32 and 09:10 give theoretical 08:30 and 09:10, and ideal 08:30 and
                        ' 08:32 + 40 = 09:12.
                        HoraireTheorique = HoraireTheorique.AddMinutes(MonTempsCourse)
                        .HeureTheorique = HoraireTheorique
                        .HeureIdeale = .HeureDepart.AddMinutes(MonTempsCourse)

                        ' With early checking allowed, an early arrival moves the theoretical and
                        ' ideal times back by the minutes early, and the schedule continues from
                        ' there: in the example, 2 minutes early turns 09:10/09:12 into
                        ' 09:08/09:10, so the penalty below is 0.
                        If MesTempsCH(Pos).AutoriserPointageAvance Then
                            DiffTimeSpan = .HeureReelle.Subtract(.HeureIdeale)
                            Dim Diff As Integer = Math.Floor(DiffTimeSpan.TotalMinutes)
                            If Diff < 0 Then
                                .HeureTheorique = .HeureTheorique.AddMinutes(Diff)
                                HoraireTheorique = .HeureTheorique
                                .HeureIdeale = .HeureIdeale.AddMinutes(Diff)
                            End If
                        End If

                        ' Calcul de la Pénalité seulement si l'horaire passé concorde avec l'horaire théorique
                        If MesTempsCH(Pos).CH = .CH Then
                            ' The schedule row's TC number must equal the passing's CH; since
                            ' pairing is by position, one missed TC shifts the later pairings and
                            ' can make them mismatch too.
                            NbreCHFait += 1
                            DiffTimeSpan = .HeureReelle.Subtract(.HeureIdeale)
                            ' Floored minutes from the ideal time: 1 min 59 s late gives 1, 30 s
                            ' early gives -1.
                            .PenaliteCH = Math.Floor(DiffTimeSpan.TotalMinutes)

                            ' The loop is stored only on matched passings; a mismatch sets it to
                            ' 0.
                            .BoucleCH = MesTempsCH(Pos).BoucleCH

                            ' Early minutes are forgiven only where early checking is allowed;
                            ' elsewhere they stay negative and count as penalty through Math.Abs
                            ' below.
                            If .PenaliteCH < 0 AndAlso MesTempsCH(Pos).AutoriserPointageAvance Then
                                .PenaliteCH = 0
                            End If

                            ' Test si le concurrent a un status retardé
                            DiffTimeSpan = .HeureReelle.Subtract(.HeureTheorique)
                            ' Lateness is measured against the cumulative theoretical time, not
                            ' the ideal one; more than RetardMax minutes raises the status to
                            ' StatutRetardMax.
                            If Math.Floor(DiffTimeSpan.TotalMinutes) > MesConfigCH(0).RetardMax Then
                                ' StatutCollection only rises, so the highest status index met
                                ' wins, whatever the order.
                                If StatutCollection < MesConfigCH(0).StatutRetardMax Then
                                    StatutCollection = MesConfigCH(0).StatutRetardMax
                                End If
                            End If

                        Else
                            ' tests si le statut est manqueCC
                            If StatutCollection < MesConfigCH(0).StatutManqueCH Then
                                ' A mismatched pairing counts as a missed TC and gives no penalty.
                                StatutCollection = MesConfigCH(0).StatutManqueCH
                            End If
                            .PenaliteCH = 0
                            .BoucleCH = 0
                        End If

                        ' The next passing departs from this real passing, matched or not.
                        HoraireConcurrent = .HeureReelle

                        ' Early and late minutes both add: -2 and +3 give 5.
                        PenaliteCH += Math.Abs(.PenaliteCH)
                    End With
                Next

                ' Fewer passings than schedule rows also means a missed TC.
                If MesTempsCH.Length > MesPassagesCH.Length Then
                    ' Test s'il y a moins de pointage que de CH à passer, si c'est le cas mettre manque de CH
                    If StatutCollection < MesConfigCH(0).StatutManqueCH Then
                        StatutCollection = MesConfigCH(0).StatutManqueCH
                    End If
                End If
            Else
                ' Test s'il y a moins de pointage que de CH à passer, si c'est le cas mettre manque de CH
                StatutCollection = MesConfigCH(0).StatutManqueCH
                ' No passing at all gives the missed-TC status with nothing done.
                NbreCHFait = 0
            End If
        End If

        ' Calcul CH
        NbreCHAFaire = MesTempsCH.Length
        ' NbreCHAFaire is the number of schedule rows even without configuration; any shortfall
        ' sets ManqueCH.
        If NbreCHFait < NbreCHAFaire Then
            ManqueCH = True
        End If

        ' Maj  ou insertion de la table résultats
        If MesResultats.Length = 0 Then
            ' inserer les données
            MonCH.Resultat.AddResultatRow(MonConcurrent.Id, PenaliteCH, NbreCHFait, NbreCHAFaire, 0, 0, StatutCollection, ManqueCH, False, False)
        Else
            ' mettre a jour les données
            MesResultats(0).TotalPenaliteCH = PenaliteCH
            MesResultats(0).NbCHFait = NbreCHFait
            MesResultats(0).NbCHAFaire = NbreCHAFaire

            ' The special stage counts and ManqueSpeciales are reset here on update, and inserted
            ' as 0 and False; ImportCH and CalculerClassementCH call CalculerNbSpeciales only
            ' after this.
            MesResultats(0).NbSpecialesFaites = 0
            MesResultats(0).NbSpecialesAFaire = 0

            MesResultats(0).ManqueCH = ManqueCH
            MesResultats(0).ManqueSpeciales = False
            MesResultats(0).Statut = StatutCollection
        End If

    End Sub

#Region "Classement"

    ''' <summary>
    ''' Résultat du calcul fait par bwClassement, appliqué aux concurrents de la course une fois le
    ''' calcul terminé.
    ''' </summary>
    Private Class ResultatClassementCH
        ''' <summary>
        ''' Copy of chkClassementCopierConcurrentSansPassage taken on the UI thread, used by
        ''' AppliquerClassementCH to hide competitors with nothing done.
        ''' </summary>
        Public MasquerSansPassage As Boolean
        ''' <summary>
        ''' Noms des spéciales, titres des colonnes Info1, Info2...
        ''' </summary>
        Public NomsSpeciales() As String
        ''' <summary>
        ''' Temps de chaque concurrent sur chaque spéciale (texte vide s'il ne l'a pas faite).
        ''' </summary>
        Public TempsSpeciales As New Dictionary(Of Guid, String())
    End Class

    Private Sub btTraitementCalculerClassement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTraitementCalculerClassement.Click

        ' RunWorkerAsync throws on a busy worker, so a second click during a run is ignored.
        If bwClassement.IsBusy Then Exit Sub

        Dim Precision As Integer = cbTraitementPrecisionTemps.SelectedIndex
        ' With no precision chosen, thousandths are used.
        If Precision = -1 Then Precision = ConversionHeure.PrecisionTemps.Millieme

        ' The controls are read here, on the UI thread.
        bwClassement.RunWorkerAsync(New Object() {Precision, chkClassementCopierConcurrentSansPassage.Checked})
        ' The bar and buttons are restored in bwClassement_RunWorkerCompleted.
        pbProgression.Visible = True
        flpBtEnregistrer.Enabled = False

    End Sub

    Private Sub bwClassement_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwClassement.DoWork

        ' The array order is the one packed in the click handler: precision, then the hide flag.
        Dim Arguments() As Object = DirectCast(e.Argument, Object())
        ' The returned ResultatClassementCH reaches RunWorkerCompleted as e.Result.
        e.Result = CalculerClassementCH(CInt(Arguments(0)), CBool(Arguments(1)), bwClassement)

    End Sub

    Private Sub bwClassement_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwClassement.ProgressChanged

        ' Clamped to the ProgressBar's 0-100 range.
        pbProgression.Value = Math.Max(0, Math.Min(100, e.ProgressPercentage))

    End Sub

    Private Sub bwClassement_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwClassement.RunWorkerCompleted

        ' e.Result is read only when there is no error, since reading it after a failure throws.
        If e.Error Is Nothing Then
            ' The race's competitors may be shown elsewhere, so they are only changed on the UI
            ' thread.
            AppliquerClassementCH(DirectCast(e.Result, ResultatClassementCH))
        Else
            ' The worker's exception is logged and shown here, and nothing is applied.
            TraceApp.Ecrire(e.Error)
            MessageBox.Show(e.Error.Message, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        pbProgression.Visible = False
        flpBtEnregistrer.Enabled = True

    End Sub

    ''' <summary>
    ''' Runs on the worker. Recalculates every visible competitor's CH results with the current
    ''' configuration (penalties, TC done and missed, late and missed-TC statuses), then the special
    ''' stages done and missed with their statuses, and reads each competitor's time on each special
    ''' stage, formatted with Precision (a ConversionHeure.PrecisionTemps). Neutralisations already
    ''' stand in the passages and are kept.
    ''' </summary>
    Private Function CalculerClassementCH(ByVal Precision As Integer, ByVal MasquerSansPassage As Boolean, ByVal Worker As BackgroundWorker) As ResultatClassementCH

        Dim MonResultat As New ResultatClassementCH
        MonResultat.MasquerSansPassage = MasquerSansPassage
        ' Snapshot of the race's visible competitors; AppliquerClassementCH selects them again on
        ' the UI thread.
        Dim MesConcurrentsCourse() As DataSetElite.ConcurentsRow = DirectCast(MesConcurrents.dtConcurrents.Select("StatutMasquer = False"), DataSetElite.ConcurentsRow())

        ' Pénalités et statuts CH
        For i As Integer = 0 To MesConcurrentsCourse.Length - 1
            CalculPenaliteCH(MesConcurrentsCourse(i))
            ' The bar restarts for each phase: penalties, special counts and special times.
            Worker.ReportProgress((CDbl(i + 1) / CDbl(MesConcurrentsCourse.Length)) * 100)
        Next

        ' Spéciales faites, manquées et leurs statuts
        CalculerNbSpeciales(Worker)

        ' Temps des spéciales, dans l'ordre de GetSpecialesDistinct, dans la limite des colonnes Info
        Dim MesCourses() As String = GetSpecialesDistinct("Nom")
        ' Specials beyond Constantes.NB_CHAMPS_INFO are left out; with no special at all, the
        ' arrays below are empty.
        Dim NbSpeciales As Integer = Math.Min(MesCourses.Length, Constantes.NB_CHAMPS_INFO)
        ReDim MonResultat.NomsSpeciales(NbSpeciales - 1)
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrentsCourse
            ' Every visible competitor starts with empty text for each special, so a special not
            ' done clears its Info column.
            Dim Temps(NbSpeciales - 1) As String
            For j As Integer = 0 To NbSpeciales - 1
                Temps(j) = ""
            Next
            MonResultat.TempsSpeciales(MonConcurrent.Id) = Temps
        Next

        For j As Integer = 0 To NbSpeciales - 1
            ' Each special's own race parameters and competitors are read from its files.
            Dim MaCourse As Course = Course.LireParamCourse(MesCourses(j))
            MonResultat.NomsSpeciales(j) = MaCourse.NomCourse

            ' Same competitors as CalculerNbSpeciales counts: best lap for a best-lap special, total
            ' time for the others, and for those only the competitors on the leader's lap count.
            Dim MesConcurrentsSpec As New Concurrents(ObtenirFichierConcurrent(MesCourses(j)))
            Dim MesConcurrentsClassement() As DataSetElite.ConcurentsRow
            ' TypeClassement 0 ranks on best lap and keeps those whose best lap isn't TEMPS_MAX;
            ' otherwise it keeps competitors with laps and a total, in Position order.
            If MaCourse.TypeClassement = 0 Then
                MesConcurrentsClassement = MesConcurrentsSpec.dtConcurrents.Select("StatutMasquer = False AND TotalMeilleurTour <> " & Constantes.TEMPS_MAX)
            Else
                MesConcurrentsClassement = MesConcurrentsSpec.dtConcurrents.Select("StatutMasquer = False AND TotalNbTour <> 0 AND TotalTpsCumule <> " & Constantes.TEMPS_MAX, "Position")
            End If

            For i As Integer = 0 To MesConcurrentsClassement.Length - 1
                ' For type 1, only competitors with as many laps as the first in Position order
                ' get a time: with the leader on 10 laps, one on 9 laps gets none. Types other
                ' than 0 and 1 give no times.
                If MaCourse.TypeClassement = 0 OrElse (MaCourse.TypeClassement = 1 AndAlso MesConcurrentsClassement(i).TotalNbTour = MesConcurrentsClassement(0).TotalNbTour) Then
                    Dim IdConReel As Guid = Guid.Empty
                    ' Competitors are matched to the race by Id when the radio button is checked,
                    ' otherwise by Numero (first match); no match leaves Guid.Empty.
                    If rbTraitementUtiliserChampsID.Checked Then
                        IdConReel = MesConcurrentsClassement(i).Id
                    Else
                        Dim MesConcurrentsDest() As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.Select("Numero='" & MesConcurrentsClassement(i).Numero.Replace("'", "''") & "'")
                        If MesConcurrentsDest.Length <> 0 Then IdConReel = MesConcurrentsDest(0).Id
                    End If

                    ' Only the race's visible competitors have an entry, so unmatched or hidden
                    ' ones are skipped.
                    If MonResultat.TempsSpeciales.ContainsKey(IdConReel) Then
                        Dim TempsSpeciale As Integer
                        If MaCourse.TypeClassement = 0 Then
                            TempsSpeciale = MesConcurrentsClassement(i).TotalMeilleurTour
                        Else
                            TempsSpeciale = MesConcurrentsClassement(i).TotalTpsCumule
                        End If
                        ' Milliseconds are formatted without leading zeros at the chosen
                        ' precision.
                        MonResultat.TempsSpeciales(IdConReel)(j) = ConversionHeure.FromMillseconde(TempsSpeciale, ConversionHeure.AfficherFormat.SansLesZeros, CType(Precision, ConversionHeure.PrecisionTemps))
                    End If
                End If
            Next

            ' Progress over the specials.
            Worker.ReportProgress((CDbl(j + 1) / CDbl(NbSpeciales)) * 100)
        Next

        Return MonResultat

    End Function

    ''' <summary>
    ''' Writes the calculated CH results into the race's visible competitors, so that the race
    ''' standings count them: PenaliteTpsCumule is the CH penalty total (minutes times
    ''' PenaliteTempsMode) plus the competitor's penalties from the penalty list; the status is the
    ''' CH status (late, missed TC, missed or failed special), replaced by the highest status chosen
    ''' in the penalty list (index 0 keeps the CH status, 1 clears it, n gives status n - 1). A
    ''' status set by hand on the competitor stays. The special stage times go into Info1,
    ''' Info2... With MasquerSansPassage, competitors with no TC passing and no special stage done
    ''' are hidden. The competitors and the race are saved by OK or Apply.
    ''' </summary>
    Private Sub AppliquerClassementCH(ByVal MonResultat As ResultatClassementCH)

        ' Selected again here, on the UI thread, from the live table.
        Dim MesConcurrentsCourse() As DataSetElite.ConcurentsRow = DirectCast(MesConcurrents.dtConcurrents.Select("StatutMasquer = False"), DataSetElite.ConcurentsRow())

        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrentsCourse
            Dim IdConcurrent As String = MonConcurrent.Id.ToString
            ' Without a Resultat row, the penalty stays 0 and the status normal.
            Dim MonResultatCH As DataSetCH.ResultatRow = MonCH.Resultat.FindByIdConcurrent(MonConcurrent.Id)
            Dim Penalite As Integer = 0
            Dim Statut As Integer = Constantes.StatutConcurrent.Normal

            If MonResultatCH IsNot Nothing Then
                ' E.g. a TotalPenaliteCH of 7 with list entries of 5000 and 2000 gives 7 ×
                ' PenaliteTempsMode + 7000.
                Penalite = MonResultatCH.TotalPenaliteCH * PenaliteTempsMode
                Statut = MonResultatCH.Statut
            End If

            Dim StatutPenalite As Integer = -1
            For Each MaPenalite As DataSetCH.PenaliteRow In MonCH.Penalite.Select("IdConcurrent='" & IdConcurrent & "'")
                Penalite += MaPenalite.Penalite
                ' Statut 0 is ignored; entries with 1 and 3 give 0 and 2, and 2 wins.
                If MaPenalite.Statut > 0 AndAlso MaPenalite.Statut - 1 > StatutPenalite Then StatutPenalite = MaPenalite.Statut - 1
            Next
            If StatutPenalite <> -1 Then Statut = StatutPenalite

            ' BeginEdit and EndEdit group the changes, so the row reports one change with all
            ' fields set.
            MonConcurrent.BeginEdit()
            MonConcurrent.PenaliteTpsCumule = Penalite
            ' A competitor with StatutManuel keeps the status set by hand.
            If Not MonConcurrent.StatutManuel Then MonConcurrent.Statut = CShort(Statut)

            If MonResultat.TempsSpeciales.ContainsKey(MonConcurrent.Id) Then
                Dim Temps() As String = MonResultat.TempsSpeciales(MonConcurrent.Id)
                For j As Integer = 0 To Temps.Length - 1
                    ' Columns are addressed by name as Info1, Info2 and so on; NbSpeciales was
                    ' capped at Constantes.NB_CHAMPS_INFO.
                    MonConcurrent("Info" & (j + 1).ToString) = Temps(j)
                Next
            End If

            ' Hidden only when asked, and only with no CH passing and either no special done or no
            ' result row.
            If MonResultat.MasquerSansPassage AndAlso MonCH.PassageCH.Select("IdConcurrent='" & IdConcurrent & "'").Length = 0 AndAlso (MonResultatCH Is Nothing OrElse MonResultatCH.NbSpecialesFaites = 0) Then
                MonConcurrent.StatutMasquer = True
            End If
            MonConcurrent.EndEdit()
        Next

        ' Kept on the form, with ClassementCalcule set once all competitors have been written.
        NomsSpeciales = MonResultat.NomsSpeciales
        ClassementCalcule = True

    End Sub

#End Region

End Class
