' Works out how many special stages each competitor has completed and flags those who are short,
' lets the operator enter manual control passages and export them as a text file, and edits
' per-competitor neutralisations and penalties. The form's shared datasets MonCH and
' MesConcurrents hold the state that all regions read and update. Each DataGridView is an editing
' buffer: rows are added or changed there first, and only a save copies them into MonCH. Saving
' neutralisations runs a fixed chain: rebuild the table from the grid, reset and apply the
' neutralised times to the passages, recompute CH penalties, recount specials for the competitors
' involved, then redisplay the grid.
Imports Syvivex.MyTrace

Partial Public Class FormControleHoraire
    Inherits System.Windows.Forms.Form

#Region "Fonctions Specifiques ER"
    ''' <summary>
    ''' Returns the paths of the special-stage courses listed in SpecialesCH, ordered by
    ''' CourseComparer. The DataView sorted on champs and ToTable(True, champs) give one row per
    ''' distinct value of that column. Each value is taken as a file name under REPERTOIRE_DATA, and
    ''' only files that exist are loaded with Course.LireParamCourse. The result can be shorter than
    ''' the distinct list. When nothing matches, ReDim to -1 gives an empty array, never Nothing.
    ''' </summary>
    Private Function GetSpecialesDistinct(ByVal champs As String) As String()
        Dim MySpecialesDV As New DataView(MonCH.SpecialesCH)
        Dim MySpecialesDT As DataTable
        Dim i As Integer
        Dim MesCourses() As String
        Dim listCourses As New List(Of Course)
        MySpecialesDV.Sort = champs
        MySpecialesDT = MySpecialesDV.ToTable(True, champs)
        ' One slot per distinct value; a table with zero rows yields a zero-length array, so the
        ' loop below does not run.
        ReDim MesCourses(MySpecialesDT.Rows.Count - 1)
        For i = 0 To MySpecialesDT.Rows.Count - 1
            MesCourses(i) = MySpecialesDT.Rows(i)(0).ToString
        Next
        For i = 0 To MesCourses.Length - 1
            ' Names with no matching file on disk are dropped here, so no later code ever tries to
            ' load their parameters.
            If System.IO.File.Exists(REPERTOIRE_DATA & "\" & MesCourses(i)) Then listCourses.Add(Course.LireParamCourse(REPERTOIRE_DATA & "\" & MesCourses(i)))
        Next
        listCourses.Sort(New CourseComparer)
        ' The array is rebuilt from the sorted list, so its length now matches the courses
        ' actually found, not the distinct names.
        ReDim MesCourses(listCourses.Count - 1)
        For i = 0 To listCourses.Count - 1
            MesCourses(i) = listCourses(i).PathFichier
        Next

        Return MesCourses
    End Function

    ''' <summary>
    ''' Background-worker version that handles every competitor. For each special it reads that
    ''' special's own competitor file and keeps the classified rows. It maps each row to a Resultat
    ''' row of this event and adds one to NbSpecialesFaites when the special belongs to that
    ''' competitor's category. The count is added to the current value of NbSpecialesFaites; it is
    ''' not reset here. A second pass compares the count with the category's number of specials.
    ''' </summary>
    Private Sub CalculerNbSpeciales(ByVal Worker As System.ComponentModel.BackgroundWorker)
        'Calcule le nombre de spéciales faites par chaque concurrent
        Dim MesCourses() As String
        Dim MesSpeciales() As DataSetCH.SpecialesCHRow
        Dim MesConfigsCategorie() As DataSetCH.ConfigCHRow
        Dim MesConcurrentsClassement() As DataSetElite.ConcurentsRow
        Dim MesConcurrentsDest() As DataSetElite.ConcurentsRow
        Dim MonConcurrent As DataSetElite.ConcurentsRow
        Dim MaCourse As Course
        Dim MesConcurrentsSpec As Concurrents
        Dim IdConReel As Guid
        Dim Categorie As String
        Dim RdmtResult As DataSetCH.ResultatRow
        Dim i, p, j As Integer
        'Récupère la liste des courses "spéciales" de la catégorie
        MesCourses = GetSpecialesDistinct("Nom")

        p = 0
        ' Total number of steps for the progress bar; if it is zero the loop never runs, so the
        ' division below is never reached with zero.
        Dim pMax As Integer = MesCourses.Length
        For j = 0 To MesCourses.Length - 1
            'lecture du classement des concurrents sur cette spéciale
            MesConcurrentsSpec = New Concurrents(ObtenirFichierConcurrent(MesCourses(j)))

            MaCourse = Course.LireParamCourse(MesCourses(j))
            If MaCourse.TypeClassement = 0 Then
                ' Best-lap ranking: a competitor is classified if not hidden and the best lap is
                ' not the TEMPS_MAX sentinel. The order of the rows does not matter for this type.
                MesConcurrentsClassement = MesConcurrentsSpec.dtConcurrents.Select("StatutMasquer = False AND TotalMeilleurTour <> " & Constantes.TEMPS_MAX)
            Else
                ' Cumulative ranking: at least one lap and a real cumulative time are required.
                ' The rows are ordered by Position so that row 0 is the leader, which the lap test
                ' below relies on.
                MesConcurrentsClassement = MesConcurrentsSpec.dtConcurrents.Select("StatutMasquer = False AND TotalNbTour <> 0 AND TotalTpsCumule <> " & Constantes.TEMPS_MAX, "Position")
            End If

            For i = 0 To MesConcurrentsClassement.Length - 1
                'récupération de l'owner de l'IdConcurrent du Concurrent du classement
                If MaCourse.TypeClassement = 0 OrElse (MaCourse.TypeClassement = 1 AndAlso MesConcurrentsClassement(i).TotalNbTour = MesConcurrentsClassement(0).TotalNbTour) Then
                    ' The radio button picks how a row of the special is matched to this event's
                    ' competitor. Either its Id is used as is, or its race number is looked up in
                    ' MesConcurrents.
                    If rbTraitementUtiliserChampsID.Checked Then
                        IdConReel = MesConcurrentsClassement(i).Id
                    Else
                        ' Single quotes are doubled so that a number such as 1'A stays one literal
                        ' inside the DataTable filter expression.
                        MesConcurrentsDest = MesConcurrents.dtConcurrents.Select("Numero='" & MesConcurrentsClassement(i).Numero.Replace("'", "''") & "'")
                        If MesConcurrentsDest.Length <> 0 Then
                            IdConReel = MesConcurrentsDest(0).Id
                        Else
                            ' An unmatched number gives Guid.Empty, which finds no Resultat row,
                            ' so the competitor is simply skipped.
                            IdConReel = Guid.Empty
                        End If
                    End If
                    'trouve le concurrent de la table des résultats
                    RdmtResult = MonCH.Resultat.FindByIdConcurrent(IdConReel)
                    If RdmtResult IsNot Nothing Then
                        'récupère la catégorie du concurrent
                        MonConcurrent = MesConcurrents.dtConcurrents.FindById(RdmtResult.IdConcurrent)
                        If MonConcurrent IsNot Nothing Then
                            'récupère les spéciales de sa catégorie
                            MesSpeciales = MonCH.SpecialesCH.Select("Categorie='" & MonConcurrent.Categorie.Replace("'", "''") & "' AND Nom='" & ObtenirRepertoireSousChaine(MesCourses(j), "Data").Replace("'", "''") & "'")
                            If MesSpeciales.Length <> 0 Then
                                RdmtResult.NbSpecialesFaites += 1
                                ' Statut only ever moves upward, so the competitor keeps the worst
                                ' status seen on any special. For example, statuses 0, 2 and 1 on
                                ' three specials leave 2.
                                If RdmtResult.Statut < MesConcurrentsClassement(i).Statut Then
                                    RdmtResult.Statut = MesConcurrentsClassement(i).Statut
                                End If
                            End If
                        End If
                    End If
                End If
            Next

            'afficher la progression de la boucle
            p += 1
            ' Integer progress in percent. For example, after the 3rd of 12 specials, 3 / 12 * 100
            ' = 25. VB's "/" divides as floating point, so the result is not truncated to 0.
            Worker.ReportProgress(p / pMax * 100)
        Next

        'contrôler le nombre de spéciales à faire pour chaque concurrent
        'afin de vérifier si le concurrent en manque
        For Each RdmtResult In MonCH.Resultat.Rows
            'récupère la catégorie du concurrent
            MonConcurrent = MesConcurrents.dtConcurrents.FindById(RdmtResult.IdConcurrent)
            If MonConcurrent IsNot Nothing Then
                'récupère les spéciales de sa catégorie
                Categorie = MonConcurrent.Categorie.Replace("'", "''")
                MesSpeciales = MonCH.SpecialesCH.Select("Categorie='" & Categorie & "'")
                'récupère la config CH
                MesConfigsCategorie = MonCH.ConfigCH.Select("Categorie='" & Categorie & "'")
                ' The expected count is the number of SpecialesCH rows for the category, whether
                ' or not each course file was found on disk.
                RdmtResult.NbSpecialesAFaire = MesSpeciales.Length
                'si le concurrent a fait le nbre de special qu'il manque =True
                If RdmtResult.NbSpecialesFaites < RdmtResult.NbSpecialesAFaire Then
                    RdmtResult.ManqueSpeciales = True
                    If MesConfigsCategorie.Length <> 0 Then
                        ' Only the first ConfigCH row of the category is read. As in the first
                        ' pass, the status is raised to StatutManqueSpeciale but never lowered.
                        If RdmtResult.Statut < MesConfigsCategorie(0).StatutManqueSpeciale Then
                            RdmtResult.Statut = MesConfigsCategorie(0).StatutManqueSpeciale
                        End If
                    End If
                Else
                    RdmtResult.ManqueSpeciales = False
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Same counting for one competitor.
    ''' </summary>
    Private Sub CalculerNbSpeciales(ByVal IdConcurrent As Guid)
        ' Wraps the single id in a one-element array so that both cases share the same counting
        ' code.
        CalculerNbSpeciales(New Guid() {IdConcurrent})
    End Sub

    ''' <summary>
    ''' Same counting as the worker version, but limited to the given competitors and without
    ''' progress reporting. Competitors outside the list keep their current NbSpecialesFaites,
    ''' ManqueSpeciales and Statut.
    ''' </summary>
    Private Sub CalculerNbSpeciales(ByVal IdConcurrents() As Guid)
        'Calcule le nombre de spéciales faites par chaque concurrent
        Dim MesCourses() As String
        Dim MesListeNumeros As New List(Of String)
        Dim MesSpeciales() As DataSetCH.SpecialesCHRow
        Dim MesConfigsCategorie() As DataSetCH.ConfigCHRow
        Dim MesConcurrentsClassement() As DataSetElite.ConcurentsRow
        Dim MesConcurrentsDest() As DataSetElite.ConcurentsRow
        Dim MonConcurrent As DataSetElite.ConcurentsRow
        Dim MaCourse As Course
        Dim MesConcurrentsSpec As Concurrents
        Dim IdConReel As Guid
        Dim Categorie As String
        Dim RdmtResult As DataSetCH.ResultatRow
        Dim i, p, j As Integer

        'Récupère la liste des numéros des concurrents
        For i = 0 To IdConcurrents.Length - 1
            MonConcurrent = MesConcurrents.dtConcurrents.FindById(IdConcurrents(i))
            If MonConcurrent IsNot Nothing Then MesListeNumeros.Add(MonConcurrent.Numero)
        Next

        'Récupère la liste des courses "spéciales" de la catégorie
        MesCourses = GetSpecialesDistinct("Nom")

        For j = 0 To MesCourses.Length - 1
            'lecture du classement des concurrents sur cette spéciale
            MesConcurrentsSpec = New Concurrents(ObtenirFichierConcurrent(MesCourses(j)))

            MaCourse = Course.LireParamCourse(MesCourses(j))
            If MaCourse.TypeClassement = 0 Then
                MesConcurrentsClassement = MesConcurrentsSpec.dtConcurrents.Select("StatutMasquer = False AND TotalMeilleurTour <> " & Constantes.TEMPS_MAX)
            Else
                MesConcurrentsClassement = MesConcurrentsSpec.dtConcurrents.Select("StatutMasquer = False AND TotalNbTour <> 0 AND TotalTpsCumule <> " & Constantes.TEMPS_MAX, "Position")
            End If

            For i = 0 To MesConcurrentsClassement.Length - 1
                If rbTraitementUtiliserChampsID.Checked Then
                    ' Here p is the position of the row's competitor in the requested set; -1
                    ' means the row belongs to someone outside the set and is ignored.
                    p = Array.IndexOf(IdConcurrents, MesConcurrentsClassement(i).Id)
                Else
                    p = MesListeNumeros.IndexOf(MesConcurrentsClassement(i).Numero)
                End If

                If p <> -1 Then
                    'récupération de l'owner de l'IdConcurrent du Concurrent du classement

                    If MaCourse.TypeClassement = 0 OrElse (MaCourse.TypeClassement = 1 AndAlso MesConcurrentsClassement(i).TotalNbTour = MesConcurrentsClassement(0).TotalNbTour) Then
                        If rbTraitementUtiliserChampsID.Checked Then
                            IdConReel = MesConcurrentsClassement(i).Id
                        Else
                            MesConcurrentsDest = MesConcurrents.dtConcurrents.Select("Numero='" & MesConcurrentsClassement(i).Numero.Replace("'", "''") & "'")
                            If MesConcurrentsDest.Length <> 0 Then
                                IdConReel = MesConcurrentsDest(0).Id
                            Else
                                IdConReel = Guid.Empty
                            End If
                        End If

                        'trouve le concurrent de la table des résultats
                        RdmtResult = MonCH.Resultat.FindByIdConcurrent(IdConReel)
                        If RdmtResult IsNot Nothing Then
                            'récupère la catégorie du concurrent
                            MonConcurrent = MesConcurrents.dtConcurrents.FindById(RdmtResult.IdConcurrent)
                            If MonConcurrent IsNot Nothing Then
                                'récupère les spéciales de sa catégorie
                                MesSpeciales = MonCH.SpecialesCH.Select("Categorie='" & MonConcurrent.Categorie.Replace("'", "''") & "' AND Nom='" & ObtenirRepertoireSousChaine(MesCourses(j), "Data").Replace("'", "''") & "'")
                                If MesSpeciales.Length <> 0 Then
                                    RdmtResult.NbSpecialesFaites += 1
                                    If RdmtResult.Statut < MesConcurrentsClassement(i).Statut Then
                                        RdmtResult.Statut = MesConcurrentsClassement(i).Statut
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Next

        'contrôler le nombre de spéciales à faire pour chaque concurrent
        'afin de vérifier si le concurrent en manque
        For i = 0 To IdConcurrents.Length - 1
            'récupère les résultats du concurrent
            RdmtResult = MonCH.Resultat.FindByIdConcurrent(IdConcurrents(i))
            If RdmtResult IsNot Nothing Then
                MonConcurrent = MesConcurrents.dtConcurrents.FindById(RdmtResult.IdConcurrent)
                If MonConcurrent IsNot Nothing Then
                    'récupère les spéciales de la catégorie du concurrent
                    Categorie = MonConcurrent.Categorie.Replace("'", "''")
                    MesSpeciales = MonCH.SpecialesCH.Select("Categorie='" & Categorie & "'")
                    'récupère le config CH
                    MesConfigsCategorie = MonCH.ConfigCH.Select("Categorie='" & Categorie & "'")

                    RdmtResult.NbSpecialesAFaire = MesSpeciales.Length

                    'si le concurrent a fait le nbre de special qu'il manque =True
                    If RdmtResult.NbSpecialesFaites < RdmtResult.NbSpecialesAFaire Then
                        RdmtResult.ManqueSpeciales = True
                        If MesConfigsCategorie.Length <> 0 Then
                            If RdmtResult.Statut < MesConfigsCategorie(0).StatutManqueSpeciale Then
                                RdmtResult.Statut = MesConfigsCategorie(0).StatutManqueSpeciale
                            End If
                        End If
                    Else
                        RdmtResult.ManqueSpeciales = False
                    End If
                End If
            End If
        Next

    End Sub

#End Region

#Region "Gestion Passages Manuel"
    Private Sub cbTraitementPassageManuelConcurrent_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbTraitementPassageManuelConcurrent.DropDownClosed
        AfficherDepartConcurrent()
    End Sub

    Private Sub cbTraitementPassageManuelConcurrent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbTraitementPassageManuelConcurrent.KeyDown
        If e.KeyCode = Keys.Enter Then AfficherDepartConcurrent()
    End Sub

    ''' <summary>
    ''' After ComboItemConcurrent.SelectionnerIndexConcurrent has run on the combo, an index of -1
    ''' means no competitor is chosen, and nothing changes. Otherwise the date picker is preset to
    ''' the competitor's start and the time picker gets focus.
    ''' </summary>
    Private Sub AfficherDepartConcurrent()
        Dim idConc As Guid
        Dim MaLigneConcurrent As DataSetElite.ConcurentsRow
        ComboItemConcurrent.SelectionnerIndexConcurrent(cbTraitementPassageManuelConcurrent)
        If cbTraitementPassageManuelConcurrent.SelectedIndex <> -1 Then
            idConc = CType(cbTraitementPassageManuelConcurrent.SelectedItem, ComboItemConcurrent).Id
            MaLigneConcurrent = MesConcurrents.dtConcurrents.FindById(idConc)

            ' Year 1 is DateTime.MinValue, the default for a start that was never set. In that
            ' case the date picker keeps its current value.
            If MaLigneConcurrent.HoraireDepart.Year <> 1 Then
                dtTraitementPassageManuelDateReel.Value = MaLigneConcurrent.HoraireDepart
            End If
            dtTraitementPassageManuelHeureReel.Focus()

            ' Saving is enabled only once a competitor has been picked; it is disabled again when
            ' the grid becomes empty.
            btTraitementPassageManuelEnregistrer.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Adds one grid row (CH, race number, real passage time) for the selected competitor and keeps
    ''' the competitor's TR number in the row Tag. Nothing is written to disk until the save button
    ''' is used.
    ''' </summary>
    Private Sub AjoutePassageManuel()
        Dim RowIndex As Integer
        Dim idConc As Guid
        Dim HorairePassageReel As DateTime
        Dim CH As Integer
        Dim TR As Integer
        Dim MaLigneConcurrent As DataSetElite.ConcurentsRow
        If cbTraitementPassageManuelConcurrent.SelectedIndex <> -1 Then
            idConc = CType(cbTraitementPassageManuelConcurrent.SelectedItem, ComboItemConcurrent).Id
            MaLigneConcurrent = MesConcurrents.dtConcurrents.FindById(idConc)

            'calcule de l'heure réelle de passage
            HorairePassageReel = New DateTime(dtTraitementPassageManuelDateReel.Value.Year, dtTraitementPassageManuelDateReel.Value.Month, dtTraitementPassageManuelDateReel.Value.Day, dtTraitementPassageManuelHeureReel.Value.Hour, dtTraitementPassageManuelHeureReel.Value.Minute, 0)

            'récupère le CH de départ du concurrent
            CH = numTraitementPassageManuelCHReel.Value

            'calcul le numéro du TR de départ du concurrent
            If MaLigneConcurrent.TR1 <> 0 Then
                TR = MaLigneConcurrent.TR1
            ElseIf MaLigneConcurrent.TR2 <> 0 Then
                TR = MaLigneConcurrent.TR2
            ElseIf MaLigneConcurrent.TR3 <> 0 Then
                TR = MaLigneConcurrent.TR3
            ElseIf MaLigneConcurrent.TR4 <> 0 Then
                TR = MaLigneConcurrent.TR4
            ElseIf MaLigneConcurrent.TR5 <> 0 Then
                TR = MaLigneConcurrent.TR5
            ElseIf MaLigneConcurrent.TR6 <> 0 Then
                TR = MaLigneConcurrent.TR6
            ElseIf MaLigneConcurrent.TR7 <> 0 Then
                TR = MaLigneConcurrent.TR7
            ElseIf MaLigneConcurrent.TR8 <> 0 Then
                TR = MaLigneConcurrent.TR8
            ElseIf MaLigneConcurrent.TR9 <> 0 Then
                TR = MaLigneConcurrent.TR9
            End If

            'ajout ou modification du concurrent
            RowIndex = dgvTraitementPassageManuel.Rows.Add(CH, MaLigneConcurrent.Numero, HorairePassageReel)
            dgvTraitementPassageManuel.Rows(RowIndex).Tag = TR

            'nettoyage du formulaire
            cbTraitementPassageManuelConcurrent.SelectedIndex = -1
            ' The CH selector is locked after the first row, so every row in the grid shares one
            ' CH. That CH is also used for the file name at save time.
            numTraitementPassageManuelCHReel.Enabled = False
            cbTraitementPassageManuelConcurrent.Focus()
        End If
    End Sub

    Private Sub dtTraitementPassageManuelHeureReel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtTraitementPassageManuelHeureReel.KeyPress
        ' Enter in the time picker adds the passage; Handled stops the key from being processed
        ' further by the control.
        If e.KeyChar = ChrW(Keys.Return) Then
            AjoutePassageManuel()
            e.Handled = True
        End If
    End Sub

    Private Sub btTraitementPassageManuelAjouter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btTraitementPassageManuelAjouter.Click
        AjoutePassageManuel()
    End Sub

    Private Sub btTraitementPassageManuelSupprimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btTraitementPassageManuelSupprimer.Click
        Dim i As Integer
        ' Rows are removed from the last selected one to the first, because each removal changes
        ' the SelectedRows collection and shifts the indices that follow.
        For i = dgvTraitementPassageManuel.SelectedRows.Count - 1 To 0 Step -1
            dgvTraitementPassageManuel.Rows.RemoveAt(dgvTraitementPassageManuel.SelectedRows(i).Index)
        Next
    End Sub

    Private Sub dgvTraitementPassageManuel_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgvTraitementPassageManuel.RowsRemoved
        ' Once the grid is empty, the CH can be chosen again and saving is disabled, matching the
        ' lock set when the first row was added.
        If dgvTraitementPassageManuel.RowCount = 0 Then
            numTraitementPassageManuelCHReel.Enabled = True
            btTraitementPassageManuelEnregistrer.Enabled = False
        End If
    End Sub

    Private Sub btTraitementPassageManuelEnregistrer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btTraitementPassageManuelEnregistrer.Click
        Dim HorairePassageReel As DateTime
        Dim i As Integer
        Dim CH As Integer
        Dim TR As Integer
        Dim EcritureFichier As IO.StreamWriter = Nothing
        SaveFileDialog.Filter = My.Resources.lang.FichierTexte & " (*.txt)|*.txt"
        ' The default file name carries the CH padded to two digits. For example, CH 3 gives
        ' CH03-MAN.txt.
        SaveFileDialog.FileName = "CH" & numTraitementPassageManuelCHReel.Value.ToString.PadLeft(2, CChar("0")) & "-MAN.txt"
        If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                CH = numTraitementPassageManuelCHReel.Value
                ' Overwrites any existing file (append False) and writes in the system's default
                ' ANSI code page.
                EcritureFichier = New IO.StreamWriter(SaveFileDialog.FileName, False, System.Text.Encoding.Default)

                For i = 0 To dgvTraitementPassageManuel.RowCount - 1
                    TR = CInt(dgvTraitementPassageManuel.Rows(i).Tag)
                    HorairePassageReel = CDate(dgvTraitementPassageManuel.Rows(i).Cells("ColTraitementHeureReelle").Value)
                    ' TR 42 at 09:05 is written as <MAN 000042 09:05'00"000 ...>. The colon and
                    ' the slashes in dd/MM/yy are escaped and always literal.
                    EcritureFichier.WriteLine(String.Format("0000_{0}_<MAN {1:D6} {2} 00 00 0 0000>0000", HorairePassageReel.ToString("dd\/MM\/yy"), TR, HorairePassageReel.ToString("HH\:mm\'ss\""000")))
                Next
            Catch ex As Exception
                ' On any write error the error is logged and shown, and the method returns. The
                ' Finally block still closes the file.
                TraceApp.Ecrire(ex)
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Finally
                If EcritureFichier IsNot Nothing Then EcritureFichier.Close()
            End Try
            ' Reached only after a successful write, so the grid keeps its rows when the write
            ' fails.
            dgvTraitementPassageManuel.Rows.Clear()
        End If
    End Sub

#End Region

#Region "Modification Neutralisation par Catégorie"
    ''' <summary>
    ''' Applies the same neutralisation (CH index and time) to every visible competitor of the
    ''' chosen category. Each one goes through AjouterNeutralisationConcurrent, so an existing row
    ''' for the same competitor and CH is updated rather than duplicated. The whole grid is then
    ''' saved and applied at once.
    ''' </summary>
    Private Sub btModificationNeutralisationCategorieEnregistrer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btModificationNeutralisationCategorieEnregistrer.Click
        Dim Categorie As String
        Dim CH As Integer
        Dim Temps As Integer
        Dim MaLigneConcurrent As DataSetElite.ConcurentsRow
        Categorie = cbModificationNeutralisationCategorie.SelectedItem.ToString
        CH = numModificationNeutralisationCategorieIndexCH.Value
        Temps = numModificationNeutralisationCategorieTemps.Value

        For Each MaLigneConcurrent In MesConcurrents.dtConcurrents.Rows
            If Not MaLigneConcurrent.StatutMasquer AndAlso Categorie = MaLigneConcurrent.Categorie Then
                AjouterNeutralisationConcurrent(MaLigneConcurrent.Id, CH, Temps)
            End If
        Next

        EnregistrerNeutralisationConcurrent()
    End Sub
#End Region

#Region "Modification Neutralisation Concurrent"
    Private Sub cbModificationNeutralisationConcurrent_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbModificationNeutralisationConcurrent.DropDownClosed
        SelectionneNeutralisationCH()
    End Sub

    Private Sub cbModificationNeutralisationConcurrent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbModificationNeutralisationConcurrent.KeyDown
        If e.KeyCode = Keys.Enter Then SelectionneNeutralisationCH()
    End Sub

    ''' <summary>
    ''' Moves focus to the CH number and selects its text, so the next digits typed replace the old
    ''' value instead of adding to it.
    ''' </summary>
    Private Sub SelectionneNeutralisationCH()
        ComboItemConcurrent.SelectionnerIndexConcurrent(cbModificationNeutralisationConcurrent)
        If cbModificationNeutralisationConcurrent.SelectedIndex <> -1 Then
            numModificationNeutralisationConcurrentIndexCH.Focus()
            numModificationNeutralisationConcurrentIndexCH.Select(0, numModificationNeutralisationConcurrentIndexCH.Value.ToString.Length)
        End If
    End Sub

    Private Sub numModificationNeutralisationConcurrentIndexCH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles numModificationNeutralisationConcurrentIndexCH.KeyDown
        If e.KeyCode = Keys.Enter Then
            numModificationNeutralisationConcurrentTemps.Focus()
            numModificationNeutralisationConcurrentTemps.Select(0, numModificationNeutralisationConcurrentTemps.Value.ToString.Length)
            ' SuppressKeyPress stops the Enter key from also reaching the control as a key press;
            ' the value stays as typed and focus moves to the time field.
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub numModificationNeutralisationConcurrentTemps_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles numModificationNeutralisationConcurrentTemps.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            e.SuppressKeyPress = True
            ' Enter in the time field commits the entry, but only when a competitor is selected;
            ' the two numeric values are converted to Integer for the grid.
            If cbModificationNeutralisationConcurrent.SelectedIndex <> -1 Then AjouterNeutralisationConcurrent(CType(cbModificationNeutralisationConcurrent.SelectedItem, ComboItemConcurrent).Id, CInt(numModificationNeutralisationConcurrentIndexCH.Value), CInt(numModificationNeutralisationConcurrentTemps.Value))
        End If
    End Sub

    Private Sub btModificationNeutralisationConcurrentAjouter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btModificationNeutralisationConcurrentAjouter.Click
        If cbModificationNeutralisationConcurrent.SelectedIndex <> -1 Then AjouterNeutralisationConcurrent(CType(cbModificationNeutralisationConcurrent.SelectedItem, ComboItemConcurrent).Id, CInt(numModificationNeutralisationConcurrentIndexCH.Value), CInt(numModificationNeutralisationConcurrentTemps.Value))
    End Sub

    Private Sub btModificationNeutralisationConcurrentSupprimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btModificationNeutralisationConcurrentSupprimer.Click
        Dim i As Integer
        For i = dgvModificationNeutralisationConcurrent.SelectedRows.Count - 1 To 0 Step -1
            dgvModificationNeutralisationConcurrent.Rows.RemoveAt(dgvModificationNeutralisationConcurrent.SelectedRows(i).Index)
        Next
    End Sub

    ''' <summary>
    ''' Refills the grid from the Neutralisation table, then sorts it by race number and CH with
    ''' RowComparerNumeroControleHoraire. Rows whose competitor no longer exists in MesConcurrents
    ''' are not shown.
    ''' </summary>
    Private Sub AfficherNeutralisationConcurrent()
        dgvModificationNeutralisationConcurrent.Rows.Clear()
        Dim CH As Integer
        Dim RowIndex As Integer
        Dim idConc As Guid = Guid.Empty
        ' Sorting by IdConcurrent groups the rows by competitor, so FindById below runs once per
        ' competitor instead of once per row. idConc starts at Guid.Empty to force the first
        ' lookup.
        Dim MesNeutralisations() As DataSetCH.NeutralisationRow = MonCH.Neutralisation.Select("", "IdConcurrent")
        Dim i As Integer
        Dim MaLigne As DataGridViewRow
        Dim MaLigneCH As DataSetCH.NeutralisationRow
        Dim MaLigneConcurrent As DataSetElite.ConcurentsRow = Nothing
        For i = 0 To MesNeutralisations.Length - 1
            MaLigneCH = MesNeutralisations(i)
            'recherche du concurrent associé à l'enregistrement de neutralisation de CH
            If MaLigneCH.IdConcurrent <> idConc Then
                idConc = MaLigneCH.IdConcurrent
                MaLigneConcurrent = MesConcurrents.dtConcurrents.FindById(MaLigneCH.IdConcurrent)
            End If

            'ajout de l'enregistrement de neutralisation de CH au datagrid view
            If MaLigneConcurrent IsNot Nothing Then
                RowIndex = dgvModificationNeutralisationConcurrent.Rows.Add()
                MaLigne = dgvModificationNeutralisationConcurrent.Rows(RowIndex)
                MaLigne.Tag = MaLigneConcurrent.Id
                MaLigne.Cells("ColModificationNeutralisationConcurrentNumero").Value = MaLigneConcurrent.Numero
                MaLigne.Cells("ColModificationNeutralisationConcurrentCH").Value = MaLigneCH.CH
                MaLigne.Cells("ColModificationNeutralisationConcurrentTemps").Value = MaLigneCH.Temps
            End If
        Next
        dgvModificationNeutralisationConcurrent.Sort(New RowComparerNumeroControleHoraire("ColModificationNeutralisationConcurrentNumero", "ColModificationNeutralisationConcurrentCH"))
    End Sub

    ''' <summary>
    ''' Keeps at most one grid row per (competitor, CH) pair. A matching row gets its time replaced;
    ''' otherwise a new row is added. The competitor combo is then cleared and given focus for the
    ''' next entry.
    ''' </summary>
    Private Sub AjouterNeutralisationConcurrent(ByVal idConcurrent As Guid, ByVal CH As Integer, ByVal Temps As Integer)
        Dim i As Integer
        Dim MaLigneConcurrent As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.FindById(idConcurrent)
        Dim EnregistrementTrouve As Boolean = False
        'vérification de l'existance de l'enregistrement
        For i = 0 To dgvModificationNeutralisationConcurrent.RowCount - 1
            With dgvModificationNeutralisationConcurrent.Rows(i)
                ' The parameter is reused to hold each row's competitor id; the comparison uses
                ' MaLigneConcurrent.Id, which was read before the loop.
                idConcurrent = CType(.Tag, Guid)
                If MaLigneConcurrent.Id = idConcurrent AndAlso CInt(.Cells("ColModificationNeutralisationConcurrentCH").Value) = CH Then
                    .Cells("ColModificationNeutralisationConcurrentTemps").Value = Temps
                    EnregistrementTrouve = True
                    Exit For
                End If
            End With
        Next

        'ajout de l'enregistrement s'il n'existe pas
        If Not EnregistrementTrouve Then
            i = dgvModificationNeutralisationConcurrent.Rows.Add()
            With dgvModificationNeutralisationConcurrent.Rows(i)
                .Tag = MaLigneConcurrent.Id
                .Cells("ColModificationNeutralisationConcurrentNumero").Value = MaLigneConcurrent.Numero
                .Cells("ColModificationNeutralisationConcurrentCH").Value = CH
                .Cells("ColModificationNeutralisationConcurrentTemps").Value = Temps
            End With
        End If

        cbModificationNeutralisationConcurrent.SelectedIndex = -1
        cbModificationNeutralisationConcurrent.Select()
    End Sub

    Private Sub btModificationNeutralisationConcurrentEnregistrer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btModificationNeutralisationConcurrentEnregistrer.Click
        EnregistrerNeutralisationConcurrent()
    End Sub

    ''' <summary>
    ''' The grid is the source of truth: the Neutralisation table is emptied and rebuilt from it, so
    ''' rows deleted in the grid disappear from the data. After that the values are applied to the
    ''' passages and the grid is redrawn in sorted order.
    ''' </summary>
    Private Sub EnregistrerNeutralisationConcurrent()
        Dim i As Integer
        Dim CH As Integer
        Dim idConc As Guid
        Dim Temps As Integer
        Dim MaLigneConcurrent As DataGridViewRow
        MonCH.Neutralisation.Clear()

        For i = 0 To dgvModificationNeutralisationConcurrent.RowCount - 1
            MaLigneConcurrent = dgvModificationNeutralisationConcurrent.Rows(i)
            idConc = CType(MaLigneConcurrent.Tag, Guid)
            CH = CInt(MaLigneConcurrent.Cells("ColModificationNeutralisationConcurrentCH").Value)
            Temps = CInt(MaLigneConcurrent.Cells("ColModificationNeutralisationConcurrentTemps").Value)
            MaLigneConcurrent = Nothing
            MonCH.Neutralisation.AddNeutralisationRow(idConc, CH, Temps)
        Next

        AppliquerNeutralisationConcurrent()

        AfficherNeutralisationConcurrent()
    End Sub

    ''' <summary>
    ''' Runs in two passes. First, every passage with a non-zero NeutralisationCH is reset to 0 and
    ''' its competitor's CH penalties are recomputed. Then each Neutralisation row, sorted by
    ''' competitor and CH, is applied to the matching passage and the penalties are recomputed
    ''' again. Every competitor touched by either pass is recounted with CalculerNbSpeciales.
    ''' </summary>
    Private Sub AppliquerNeutralisationConcurrent()
        Dim MaLigneCH As DataSetCH.NeutralisationRow
        Dim x As Integer
        Dim i As Integer
        Dim IdConcurrent As Guid
        Dim MaLigneConcurrent As DataSetElite.ConcurentsRow
        Dim idConcurrents As New List(Of Guid)
        Dim MesPassages() As DataSetCH.PassageCHRow = CType(MonCH.PassageCH.Select("NeutralisationCH<>0", "IdConcurrent"), DataSetCH.PassageCHRow())
        Dim MesTemps() As DataSetCH.TempsCHRow
        Dim MesNeutralisations() As DataSetCH.NeutralisationRow
        'remise à zéro de la colonne neutralisation
        For i = 0 To MesPassages.Length - 1
            MesPassages(i).NeutralisationCH = 0
            If idConcurrents.IndexOf(MesPassages(i).IdConcurrent) = -1 Then idConcurrents.Add(MesPassages(i).IdConcurrent)
            'recalcul de la pénalité de CH
            If i + 1 <= MesPassages.Length - 1 Then
                If MesPassages(i).IdConcurrent <> MesPassages(i + 1).IdConcurrent Then
                    MaLigneConcurrent = MesConcurrents.dtConcurrents.FindById(MesPassages(i).IdConcurrent)
                    CalculPenaliteCH(MaLigneConcurrent)
                End If
            Else
                MaLigneConcurrent = MesConcurrents.dtConcurrents.FindById(MesPassages(i).IdConcurrent)
                CalculPenaliteCH(MaLigneConcurrent)
            End If
        Next

        IdConcurrent = Guid.Empty
        MaLigneConcurrent = Nothing
        MesTemps = Nothing
        MesPassages = Nothing

        MesNeutralisations = MonCH.Neutralisation.Select("", "IdConcurrent, CH")
        'pour chaque enregistrement de temps de CH de la table passage
        'on applique le temps d'neutralisation à la CH
        For i = 0 To MesNeutralisations.Length - 1
            MaLigneCH = MesNeutralisations(i)
            ' MesTemps and MesPassages are cached per competitor and cleared when the id changes,
            ' so they are loaded only once for each run of neutralisations.
            If MaLigneCH.IdConcurrent <> IdConcurrent Then
                MaLigneConcurrent = MesConcurrents.dtConcurrents.FindById(MaLigneCH.IdConcurrent)
                IdConcurrent = MaLigneCH.IdConcurrent
                MesTemps = Nothing
                MesPassages = Nothing
            End If
            If MaLigneConcurrent IsNot Nothing Then
                'récupération des enregistrements de temps de CH
                If MesTemps Is Nothing AndAlso MesPassages Is Nothing Then
                    MesTemps = CType(MonCH.TempsCH.Select("Categorie='" & MaLigneConcurrent.Categorie.Replace("'", "''") & "'"), DataSetCH.TempsCHRow())
                    ' The competitor's passages are sorted by real time, so that the n-th passage
                    ' lines up with the n-th TempsCH entry of the category.
                    MesPassages = CType(MonCH.PassageCH.Select("IdConcurrent='" & MaLigneConcurrent.Id.ToString & "'", "HeureReelle"), DataSetCH.PassageCHRow())
                End If
                ' The stored CH is 1-based; x is the 0-based index into both arrays. For example,
                ' CH 3 maps to index 2.
                x = MaLigneCH.CH - 1

                'si le concurrent est passé de la CH
                If x >= 0 AndAlso x <= MesPassages.Length - 1 AndAlso x <= MesTemps.Length - 1 Then
                    ' Applied only when the passage at that position is really the same CH as the
                    ' timetable entry and has a non-zero penalty.
                    If MesTemps(x).CH = MesPassages(x).CH AndAlso MesPassages(x).PenaliteCH <> 0 Then
                        If MesPassages(x).PenaliteCH > 0 Then
                            ' Late arrivals: the neutralisation is capped at the penalty. For
                            ' example, a penalty of 120 with a time of 300 gives 120, while a time
                            ' of 60 gives 60.
                            If MesPassages(x).NeutralisationCH + MaLigneCH.Temps > MesPassages(x).PenaliteCH Then
                                MesPassages(x).NeutralisationCH = MesPassages(x).PenaliteCH
                            Else
                                MesPassages(x).NeutralisationCH = MaLigneCH.Temps
                            End If
                        Else
                            ' Early arrivals (negative penalty): the neutralisation cannot go past
                            ' the penalty. For example, a penalty of -90 with a time of -200 gives
                            ' -90, while a time of -30 gives -30.
                            If MesPassages(x).NeutralisationCH + MaLigneCH.Temps < MesPassages(x).PenaliteCH Then
                                MesPassages(x).NeutralisationCH = MesPassages(x).PenaliteCH
                            Else
                                MesPassages(x).NeutralisationCH = MaLigneCH.Temps
                            End If
                        End If
                    End If
                End If

                'recalcul de la pénalité de CH
                If i + 1 <= MesNeutralisations.Length - 1 Then
                    If MaLigneCH.IdConcurrent <> MesNeutralisations(i + 1).IdConcurrent Then
                        CalculPenaliteCH(MaLigneConcurrent)
                    End If
                Else
                    CalculPenaliteCH(MaLigneConcurrent)
                End If

                If idConcurrents.IndexOf(MaLigneConcurrent.Id) = -1 Then idConcurrents.Add(MaLigneConcurrent.Id)
            End If
        Next

        ' Recounting is skipped when no passage was reset and no neutralisation was applied.
        If idConcurrents.Count <> 0 Then CalculerNbSpeciales(idConcurrents.ToArray)
    End Sub
#End Region

#Region "Modification penalite Concurrent"
    Private Sub cbModificationsPenaliteConcurrent_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbModificationsPenaliteConcurrent.DropDownClosed
        SelectionnePenaliteTempsCumule()
    End Sub

    Private Sub cbModificationsPenaliteConcurrent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbModificationsPenaliteConcurrent.KeyDown
        If e.KeyCode = Keys.Enter Then SelectionnePenaliteTempsCumule()
    End Sub

    ''' <summary>
    ''' After the combo selection is resolved, focus jumps to the cumulative-time entry only if a
    ''' competitor was matched.
    ''' </summary>
    Private Sub SelectionnePenaliteTempsCumule()
        ComboItemConcurrent.SelectionnerIndexConcurrent(cbModificationsPenaliteConcurrent)
        If cbModificationsPenaliteConcurrent.SelectedIndex <> -1 Then
            mhModificationsPenaliteTempsCumule.Select()
        End If
    End Sub

    Private Sub mhModificationsPenaliteTempsCumule_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mhModificationsPenaliteTempsCumule.KeyDown
        If e.KeyCode = Keys.Enter Then AjouterPenaliteConcurrent()
    End Sub

    Private Sub btModificationsPenaliteAjouter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btModificationsPenaliteAjouter.Click
        AjouterPenaliteConcurrent()
    End Sub

    Private Sub btModificationsPenaliteSupprimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btModificationsPenaliteSupprimer.Click
        Dim i As Integer
        For i = dgvModificationPenalite.SelectedRows.Count - 1 To 0 Step -1
            dgvModificationPenalite.Rows.RemoveAt(dgvModificationPenalite.SelectedRows(i).Index)
        Next
    End Sub

    ''' <summary>
    ''' Each penalty row is written at the grid index returned by Rows.Add. Statut is used as an
    ''' index into the status column's items, so it must lie within that list. The raw Penalite is
    ''' kept in the cell Tag.
    ''' </summary>
    Private Sub AfficherPenaliteConcurrent()
        dgvModificationPenalite.Rows.Clear()
        Dim i As Integer
        Dim RowIndex As Integer
        ' Penalite.Select() with no filter returns every penalty row, in no requested order; the
        ' grid is sorted at the end.
        Dim MesPenalites() As DataSetCH.PenaliteRow = CType(MonCH.Penalite.Select, DataSetCH.PenaliteRow())
        Dim MaLigneConcurrent As DataSetElite.ConcurentsRow
        For i = 0 To MesPenalites.Length - 1
            'recherche du concurrent associé à la pénalité
            MaLigneConcurrent = MesConcurrents.dtConcurrents.FindById(MesPenalites(i).IdConcurrent)
            'ajout de l'enregistrement de pénalite au datagrid view
            If MaLigneConcurrent IsNot Nothing Then
                ' The penalty is shown through ConversionHeure.FromMillsecondeHH, and the status
                ' is shown as the item at index Statut of the status column.
                RowIndex = dgvModificationPenalite.Rows.Add(MaLigneConcurrent.Numero, ConversionHeure.FromMillsecondeHH(MesPenalites(i).Penalite), ColModificationPenaliteStatut.Items(MesPenalites(i).Statut))
                ' The row Tag keeps the competitor id, so that the row is tied to the competitor
                ' itself and not to its race number.
                dgvModificationPenalite.Rows(RowIndex).Tag = MesPenalites(i).IdConcurrent
                dgvModificationPenalite.Rows(RowIndex).Cells("ColModificationPenaliteTempsCumule").Tag = MesPenalites(i).Penalite
                If Not MesPenalites(i).IsCommentaireNull Then
                    dgvModificationPenalite.Rows(RowIndex).Cells("ColModificationPenaliteCommentaire").Value = MesPenalites(i).Commentaire
                Else
                    ' A null comment is shown as an empty string so that the cell always holds a
                    ' string.
                    dgvModificationPenalite.Rows(RowIndex).Cells("ColModificationPenaliteCommentaire").Value = ""
                End If
            End If
        Next
        ' Sorted by race number only; the empty second column name means no second sort key is
        ' given.
        dgvModificationPenalite.Sort(New RowComparerNumeroControleHoraire("ColModificationPenaliteNumero", ""))
    End Sub
#End Region

End Class
