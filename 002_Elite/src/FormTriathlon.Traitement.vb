Imports System.ComponentModel
Imports System.Globalization
Imports Syvivex.MyTrace

Partial Class FormTriathlon
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zones du concurrent affiché, copiées de ses zones : pénalités et passages déplacés y restent
    ''' jusqu'à leur enregistrement.
    ''' </summary>
    Private ZonesAffichees As List(Of ZoneTriathlon)

#Region "Traitement"

    Private Sub btTraitementImporterPassages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTraitementImporterPassages.Click
        If bwImport.IsBusy OrElse bwClassement.IsBusy Then Exit Sub
        bwImport.RunWorkerAsync()
        AfficherTraitementEnCours(True)
    End Sub

    ' While a worker runs, the tabs and the buttons are locked and the progress bar shown.
    Private Sub AfficherTraitementEnCours(ByVal EnCours As Boolean)
        pbProgression.Value = 0
        pbProgression.Visible = EnCours
        TabControl1.Enabled = Not EnCours
        flpBtEnregistrer.Enabled = Not EnCours
    End Sub

    Private Sub bwImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwImport.DoWork
        e.Result = ImporterPassages(bwImport)
    End Sub

    Private Sub bwImport_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwImport.ProgressChanged
        pbProgression.Value = Math.Max(0, Math.Min(100, e.ProgressPercentage))
    End Sub

    Private Sub bwImport_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwImport.RunWorkerCompleted
        AfficherTraitementEnCours(False)
        If e.Error Is Nothing Then
            gbTraitementPassages.Text = My.Resources.lang.Passages & " (" & CInt(e.Result).ToString & ")"
        Else
            TraceApp.Ecrire(e.Error)
            MessageBox.Show(e.Error.Message, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Reads the race's passing file and puts the passings of each visible competitor whose
    ''' category has a configuration into its zones (ResultatTriathlon.Creer); the zone penalties
    ''' already given stay. Deleted and unassigned passings are left out. A passing's time counts
    ''' from the competitor's start time with a staggered start, else from the race start, as the
    ''' race counts it (Passages.RemplirPassage). Returns the number of passings read into zones.
    ''' Worker may be Nothing.
    ''' </summary>
    Friend Function ImporterPassages(ByVal Worker As BackgroundWorker) As Integer
        Dim PassagesConcurrents As New Dictionary(Of Guid, List(Of Passage))
        Dim FichierPassage As String = Fichiers.ObtenirFichierPassage(MaCourse.PathFichier)
        If IO.File.Exists(FichierPassage) Then
            Using MonFichier As New IO.FileStream(FichierPassage, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                Dim NbPassages As Integer = CInt(MonFichier.Length \ Passages.TAILLE_PASSAGE)
                For i As Integer = 0 To NbPassages - 1
                    Dim MonPassage As Passage = Passages.LirePassage(MonFichier, i)
                    If MonPassage.IdConcurrent = Guid.Empty OrElse MonPassage.Statut = 0 OrElse MonPassage.Statut = Passages.Statut.Supprimer Then Continue For
                    If Not PassagesConcurrents.ContainsKey(MonPassage.IdConcurrent) Then PassagesConcurrents(MonPassage.IdConcurrent) = New List(Of Passage)
                    PassagesConcurrents(MonPassage.IdConcurrent).Add(MonPassage)
                    If Worker IsNot Nothing Then Worker.ReportProgress(CInt((i + 1) * 50L \ NbPassages))
                Next
            End Using
        End If

        Dim NbImportes As Integer = 0
        Dim MesResultats As New List(Of ResultatTriathlon)
        Dim MesConcurrentsCourse() As DataSetElite.ConcurentsRow = DirectCast(MesConcurrents.dtConcurrents.Select("StatutMasquer = False"), DataSetElite.ConcurentsRow())
        For i As Integer = 0 To MesConcurrentsCourse.Length - 1
            Dim MonConcurrent As DataSetElite.ConcurentsRow = MesConcurrentsCourse(i)
            Dim MaConfiguration As ConfigurationTriathlon = MonTriathlon.ObtenirConfiguration(MonConcurrent.Categorie)
            If MaConfiguration Is Nothing Then Continue For

            Dim ListeTemps As New List(Of Integer())
            If PassagesConcurrents.ContainsKey(MonConcurrent.Id) Then
                For Each MonPassage As Passage In PassagesConcurrents(MonConcurrent.Id)
                    ListeTemps.Add(New Integer() {MonPassage.IndexChronometre, MonPassage.Canal, ObtenirTempsPassage(MonPassage, MonConcurrent, MaConfiguration.DepartDecale)})
                Next
                NbImportes += ListeTemps.Count
            End If
            MesResultats.Add(ResultatTriathlon.Creer(MonConcurrent.Id, MaConfiguration, ListeTemps, MonTriathlon.ObtenirResultat(MonConcurrent.Id)))
            If Worker IsNot Nothing Then Worker.ReportProgress(50 + CInt((i + 1) * 50L \ MesConcurrentsCourse.Length))
        Next
        MonTriathlon.Resultats = MesResultats
        Return NbImportes
    End Function

    ''' <summary>
    ''' Time of a passing for the competitor, in milliseconds: from its start time with a staggered
    ''' start, else from the race start (the green flag when the timers give the time of day).
    ''' </summary>
    Private Function ObtenirTempsPassage(ByVal MonPassage As Passage, ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal DepartDecale As Boolean) As Integer
        If DepartDecale Then Return Passages.ObtenirTempsCumule(MonPassage, Nothing, MonConcurrent.HoraireDepart)
        Dim Temps As Integer = MonPassage.TpsCumule
        If MaCourse.ResetTempsCourseStop AndAlso MaCourse.DateHeureDrapeauVert <> Nothing Then
            Temps -= CInt(Math.Floor(MaCourse.DateHeureDrapeauVert.TimeOfDay.TotalMilliseconds))
            If Temps < 0 Then Temps += 86400000
        End If
        Return Temps
    End Function

    ''' <summary>
    ''' Empties the imported zones (the race's passing file stays as it is).
    ''' </summary>
    Private Sub btTraitementViderPassages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTraitementViderPassages.Click
        If MessageBox.Show(lblTraitementViderPassages.Text & " ?", My.Resources.lang.MsgQuestion, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            MonTriathlon.Resultats.Clear()
            gbTraitementPassages.Text = My.Resources.lang.Passages
            cbPassagesConcurrent.SelectedIndex = -1
            AfficherPassages()
        End If
    End Sub

    ''' <summary>
    ''' Résultat du calcul fait par bwClassement, appliqué aux concurrents de la course une fois le
    ''' calcul terminé.
    ''' </summary>
    Friend Class ResultatClassementTriathlon
        ''' <summary>
        ''' Noms des zones, titres des colonnes Info1, Info2...
        ''' </summary>
        Public NomsZones() As String
        ''' <summary>
        ''' Temps de chaque zone de chaque concurrent, avec sa position (texte vide pour une zone
        ''' sans passage).
        ''' </summary>
        Public TextesZones As New Dictionary(Of Guid, String())
    End Class

    Private Sub btTraitementCalculerClassement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTraitementCalculerClassement.Click
        If bwImport.IsBusy OrElse bwClassement.IsBusy Then Exit Sub
        ' The controls are read here, on the UI thread.
        bwClassement.RunWorkerAsync(New Object() {PrecisionChoisie(), rbTraitementAfficherPositionZoneCategorie.Checked})
        AfficherTraitementEnCours(True)
    End Sub

    Private Sub bwClassement_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwClassement.DoWork
        Dim Arguments() As Object = DirectCast(e.Argument, Object())
        e.Result = CalculerClassement(CInt(Arguments(0)), CBool(Arguments(1)), bwClassement)
    End Sub

    Private Sub bwClassement_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwClassement.ProgressChanged
        pbProgression.Value = Math.Max(0, Math.Min(100, e.ProgressPercentage))
    End Sub

    Private Sub bwClassement_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwClassement.RunWorkerCompleted
        If e.Error Is Nothing Then
            ' The race's competitors may be shown elsewhere, so they are only changed on the UI
            ' thread.
            AppliquerClassement(DirectCast(e.Result, ResultatClassementTriathlon))
        Else
            TraceApp.Ecrire(e.Error)
            MessageBox.Show(e.Error.Message, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        AfficherTraitementEnCours(False)
    End Sub

    ''' <summary>
    ''' Runs on the worker. Recalculates each competitor's zones with the configuration of its
    ''' category, then ranks each zone on its time with penalty (among all competitors, or within
    ''' the category with PositionCategorie) and writes each zone's time, formatted with Precision
    ''' (a ConversionHeure.PrecisionTemps), followed by its position. The zones are titled by the
    ''' loops of the longest configuration. Worker may be Nothing.
    ''' </summary>
    Friend Function CalculerClassement(ByVal Precision As Integer, ByVal PositionCategorie As Boolean, ByVal Worker As BackgroundWorker) As ResultatClassementTriathlon
        Dim MonResultat As New ResultatClassementTriathlon
        Dim Categories As New Dictionary(Of Guid, String)
        Dim NbZones As Integer = 0

        For Each MonResultatTriathlon As ResultatTriathlon In MonTriathlon.Resultats
            Dim MonConcurrent As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.FindById(MonResultatTriathlon.IdConcurrent)
            If MonConcurrent Is Nothing Then Continue For
            Categories(MonResultatTriathlon.IdConcurrent) = MonConcurrent.Categorie
            MonResultatTriathlon.Calculer(MonTriathlon.ObtenirConfiguration(MonConcurrent.Categorie))
            NbZones = Math.Max(NbZones, MonResultatTriathlon.Zones.Count)
        Next
        NbZones = Math.Min(NbZones, Constantes.NB_CHAMPS_INFO)

        ReDim MonResultat.NomsZones(NbZones - 1)
        Dim MaConfiguration As ConfigurationTriathlon = MonTriathlon.Configurations.OrderByDescending(Function(c) c.Passages.Count).FirstOrDefault
        For k As Integer = 0 To NbZones - 1
            ' Zones imported with a longer configuration than the ones left are numbered.
            If MaConfiguration IsNot Nothing AndAlso k < MaConfiguration.Passages.Count Then
                MonResultat.NomsZones(k) = FormDemarrage.MySettings.MesChronometres.ObtenirNomCanal(CByte(MaConfiguration.Passages(k).Chronometre), CByte(MaConfiguration.Passages(k).Boucle)).Trim
            Else
                MonResultat.NomsZones(k) = (k + 1).ToString
            End If
        Next

        Dim MesResultats As List(Of ResultatTriathlon) = MonTriathlon.Resultats.Where(Function(r) Categories.ContainsKey(r.IdConcurrent)).ToList
        For Each MonResultatTriathlon As ResultatTriathlon In MesResultats
            Dim Textes(NbZones - 1) As String
            For k As Integer = 0 To NbZones - 1
                Textes(k) = ""
            Next
            MonResultat.TextesZones(MonResultatTriathlon.IdConcurrent) = Textes
        Next

        For k As Integer = 0 To NbZones - 1
            Dim Zone As Integer = k
            Dim Classes As List(Of ResultatTriathlon) = MesResultats.Where(Function(r) Zone < r.Zones.Count AndAlso r.Zones(Zone).PassageFait).OrderBy(Function(r) r.Zones(Zone).TotalZone).ToList
            For Each MonResultatTriathlon As ResultatTriathlon In Classes
                Dim Categorie As String = Categories(MonResultatTriathlon.IdConcurrent)
                Dim TotalZone As Integer = MonResultatTriathlon.Zones(Zone).TotalZone
                ' Equal times share a position: it counts those strictly faster.
                Dim Position As Integer = 1 + Classes.Where(Function(r) r.Zones(Zone).TotalZone < TotalZone AndAlso (Not PositionCategorie OrElse Categories(r.IdConcurrent) = Categorie)).Count
                MonResultat.TextesZones(MonResultatTriathlon.IdConcurrent)(Zone) = TexteTemps(TotalZone, Precision) & " (" & Position.ToString & ")"
            Next
            If Worker IsNot Nothing Then Worker.ReportProgress(CInt((k + 1) * 100L \ NbZones))
        Next
        Return MonResultat
    End Function

    ''' <summary>
    ''' Writes the zones into the race's competitors, then ranks the race (Course.CalculClassement,
    ''' by laps and time for a triathlon): the passings done as laps, the time of the last passing
    ''' done as total time (none without passing), the zone penalties as time penalty, the
    ''' triathlon status (a status set by hand stays) and each zone's time in Info1, Info2... The
    ''' competitors and the race are saved by OK or Apply.
    ''' </summary>
    Friend Sub AppliquerClassement(ByVal MonResultat As ResultatClassementTriathlon)
        For Each MonResultatTriathlon As ResultatTriathlon In MonTriathlon.Resultats
            Dim MonConcurrent As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.FindById(MonResultatTriathlon.IdConcurrent)
            If MonConcurrent Is Nothing OrElse Not MonResultat.TextesZones.ContainsKey(MonConcurrent.Id) Then Continue For

            MonConcurrent.BeginEdit()
            MonConcurrent.NbTour = MonResultatTriathlon.NbPassagesReel
            MonConcurrent.TpsCumule = MonResultatTriathlon.TempsTotal
            MonConcurrent.PenaliteTpsCumule = MonResultatTriathlon.Penalite
            If Not MonConcurrent.StatutManuel Then MonConcurrent.Statut = CShort(MonResultatTriathlon.Statut)
            Dim Textes() As String = MonResultat.TextesZones(MonConcurrent.Id)
            For k As Integer = 0 To Textes.Length - 1
                MonConcurrent("Info" & (k + 1).ToString) = Textes(k)
            Next
            MonConcurrent.EndEdit()
        Next
        If MaCourse IsNot Nothing Then MaCourse.CalculClassement(MesConcurrents, False)

        NomsZones = MonResultat.NomsZones
        ClassementCalcule = True
    End Sub

    ''' <summary>
    ''' A time in milliseconds, a bonus with its minus sign.
    ''' </summary>
    Private Shared Function TexteTemps(ByVal Temps As Integer, ByVal Precision As Integer) As String
        Return If(Temps < 0, "-", "") & ConversionHeure.FromMillseconde(Math.Abs(Temps), ConversionHeure.AfficherFormat.SansLesZeros, CType(Precision, ConversionHeure.PrecisionTemps))
    End Function

#End Region

#Region "Anomalies"

    Private Sub cbAnomaliesAfficher_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAnomaliesAfficher.SelectedIndexChanged
        AfficherAnomalies()
    End Sub

    ''' <summary>
    ''' Lists the competitors of the anomaly chosen: 0 a passing to do is missing, 1 a status,
    ''' 2 a zone penalty or bonus, 3 all. A silver row has been checked.
    ''' </summary>
    Private Sub AfficherAnomalies()
        dgvAnomaliesConcurrent.Rows.Clear()
        Dim Selection As Boolean = cbAnomaliesAfficher.SelectedIndex <> -1
        dgvAnomaliesConcurrent.Enabled = Selection
        btAnomaliesAfficher.Enabled = Selection
        btAnomaliesImprimer.Enabled = Selection
        btAnomaliesExporter.Enabled = Selection
        btAnomaliesCopier.Enabled = Selection
        If Not Selection Then
            gbAnomaliesConcurrent.Text = My.Resources.lang.ListeConcurrent
            Exit Sub
        End If

        Dim Precision As Integer = PrecisionChoisie()
        For Each MonResultat As ResultatTriathlon In MonTriathlon.Resultats
            Select Case cbAnomaliesAfficher.SelectedIndex
                Case 0
                    If Not MonResultat.PassageManquant Then Continue For
                Case 1
                    If MonResultat.Statut = Constantes.StatutConcurrent.Normal Then Continue For
                Case 2
                    If Not MonResultat.Zones.Any(Function(z) z.PenaliteZone <> 0) Then Continue For
            End Select
            Dim MonConcurrent As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.FindById(MonResultat.IdConcurrent)
            If MonConcurrent Is Nothing Then Continue For

            Dim TempsTotal As String = If(MonResultat.TempsTotal = Constantes.TEMPS_MAX, "", TexteTemps(MonResultat.TempsTotal + MonResultat.Penalite, Precision))
            Dim MaLigne As DataGridViewRow = dgvAnomaliesConcurrent.Rows(dgvAnomaliesConcurrent.Rows.Add(MonConcurrent.Numero, MonConcurrent.Nom, MonConcurrent.Categorie, MonResultat.NbPassagesAFaire, MonResultat.NbPassagesTheorique, MonResultat.NbPassagesReel, TempsTotal, MonResultat.Verifier))
            MaLigne.Tag = MonResultat.IdConcurrent
            MaLigne.DefaultCellStyle.ForeColor = If(MonResultat.Verifier, Color.Silver, Color.Black)
        Next
        dgvAnomaliesConcurrent.Sort(New RowComparerNumeroControleHoraire("ColAnomaliesNumero", ""))
        gbAnomaliesConcurrent.Text = My.Resources.lang.ListeConcurrent & " (" & dgvAnomaliesConcurrent.RowCount.ToString & ")"
    End Sub

    ''' <summary>
    ''' The check box marks the competitor's anomaly as checked.
    ''' </summary>
    Private Sub dgvAnomaliesConcurrent_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAnomaliesConcurrent.CellContentClick
        If e.RowIndex < 0 OrElse e.ColumnIndex <> ColAnomaliesVerifier.Index Then Exit Sub
        Dim MonResultat As ResultatTriathlon = MonTriathlon.ObtenirResultat(CType(dgvAnomaliesConcurrent.Rows(e.RowIndex).Tag, Guid))
        If MonResultat Is Nothing Then Exit Sub
        MonResultat.Verifier = Not MonResultat.Verifier
        dgvAnomaliesConcurrent.Rows(e.RowIndex).DefaultCellStyle.ForeColor = If(MonResultat.Verifier, Color.Silver, Color.Black)
    End Sub

    ''' <summary>
    ''' Opens the passages tab on the selected anomaly's competitor.
    ''' </summary>
    Private Sub btAnomaliesAfficher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnomaliesAfficher.Click
        If dgvAnomaliesConcurrent.SelectedRows.Count = 0 Then Exit Sub
        Dim IdConcurrent As Guid = CType(dgvAnomaliesConcurrent.SelectedRows(0).Tag, Guid)
        For Each MonItem As ComboItemConcurrent In cbPassagesConcurrent.Items
            If MonItem.Id = IdConcurrent Then
                cbPassagesConcurrent.SelectedItem = MonItem
                Exit For
            End If
        Next
        TabControl1.SelectedTab = tpPassages
    End Sub

    Private Sub btAnomaliesImprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnomaliesImprimer.Click, btPassagesImprimer.Click
        ' The dialog edits the document's own printer settings, so the chosen printer applies.
        PrintDialog.PrinterSettings = PrintDocument.PrinterSettings
        If PrintDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then Imprimer(sender)
    End Sub

    ''' <summary>
    ''' Prints the list of the Print button's tab (anomalies or passages) on the document's printer.
    ''' </summary>
    Friend Sub Imprimer(ByVal sender As Object)
        senderImpression = sender
        TabControl1.SelectedTab = If(sender Is btPassagesImprimer, tpPassages, tpAnomalies)
        PrintDocument.Print()
    End Sub

    Private Sub btAnomaliesExporter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnomaliesExporter.Click, btPassagesExporter.Click
        SaveFileDialog.Filter = My.Resources.lang.FichierTexte & " (*.txt)|*.txt|" & My.Resources.lang.FichierTexte & " (*.csv)|*.csv"
        If SaveFileDialog.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Dim Separateur As String = vbTab
        If String.Equals(IO.Path.GetExtension(SaveFileDialog.FileName), ".csv", StringComparison.OrdinalIgnoreCase) Then Separateur = CultureInfo.CurrentCulture.TextInfo.ListSeparator
        Try
            IO.File.WriteAllText(SaveFileDialog.FileName, TexteListe(sender, Separateur), System.Text.Encoding.Default)
        Catch ex As Exception
            TraceApp.Ecrire(ex)
            MessageBox.Show(ex.Message, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btAnomaliesCopier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnomaliesCopier.Click, btPassagesCopier.Click
        PressePapier.Copier(TexteListe(sender, vbTab))
    End Sub

    ''' <summary>
    ''' Text of the list of an Export or Copy button: its title (with the total of the passages
    ''' list), an empty line, the column titles, then one line per row. The last column (checked
    ''' flag, penalty button) is left out, as in the print; a value holding the separator or a
    ''' quote is quoted.
    ''' </summary>
    Private Function TexteListe(ByVal sender As Object, ByVal Separateur As String) As String
        Dim Titre As String = ObtenirTitreImpression(sender)
        Dim dgv As DataGridView = dgvAnomaliesConcurrent
        If sender Is btPassagesExporter OrElse sender Is btPassagesCopier Then
            dgv = dgvPassagesListeZone
            Titre &= vbCrLf & lblPassagesTotalTempsZone.Text
        End If

        Dim sb As New System.Text.StringBuilder
        sb.AppendLine(Titre)
        sb.AppendLine()
        Dim Valeurs As New List(Of String)
        For i As Integer = 0 To dgv.ColumnCount - 2
            Valeurs.Add(ChampExport(dgv.Columns(i).HeaderText, Separateur))
        Next
        sb.AppendLine(String.Join(Separateur, Valeurs.ToArray))
        For Each MaLigne As DataGridViewRow In dgv.Rows
            Valeurs.Clear()
            For i As Integer = 0 To dgv.ColumnCount - 2
                Valeurs.Add(ChampExport(Convert.ToString(MaLigne.Cells(i).Value, CultureInfo.CurrentCulture), Separateur))
            Next
            sb.AppendLine(String.Join(Separateur, Valeurs.ToArray))
        Next
        Return sb.ToString
    End Function

    Private Shared Function ChampExport(ByVal Valeur As String, ByVal Separateur As String) As String
        If Valeur.Contains(Separateur) OrElse Valeur.Contains("""") Then Return """" & Valeur.Replace("""", """""") & """"
        Return Valeur
    End Function

#End Region

#Region "Passages"

    Private Sub cbPassagesConcurrent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPassagesConcurrent.SelectedIndexChanged
        AfficherPassages()
    End Sub

    ''' <summary>
    ''' Enter selects the competitor typed (an exact match, a prefix with "/" or "\").
    ''' </summary>
    Private Sub cbPassagesConcurrent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbPassagesConcurrent.KeyDown
        If e.KeyCode = Keys.Enter Then ComboItemConcurrent.SelectionnerIndexConcurrent(cbPassagesConcurrent)
    End Sub

    ''' <summary>
    ''' Shows a copy of the chosen competitor's zones; changes not saved are dropped.
    ''' </summary>
    Private Sub AfficherPassages()
        ZonesAffichees = Nothing
        If cbPassagesConcurrent.SelectedIndex <> -1 Then
            Dim MonResultat As ResultatTriathlon = MonTriathlon.ObtenirResultat(CType(cbPassagesConcurrent.SelectedItem, ComboItemConcurrent).Id)
            If MonResultat IsNot Nothing Then ZonesAffichees = MonResultat.Zones.Select(Function(z) z.Clone).ToList
        End If
        btPassagesSauvegarderPenalite.Enabled = False
        AfficherZones()
    End Sub

    ''' <summary>
    ''' One row per zone: the passing to do, the passing done ("???" in red when missing, red when
    ''' it is not the loop to do), its time, the zone time, its penalty or bonus and their total.
    ''' </summary>
    Private Sub AfficherZones()
        dgvPassagesListeZone.Rows.Clear()
        Dim Affiche As Boolean = ZonesAffichees IsNot Nothing
        btPassagesImprimer.Enabled = Affiche
        btPassagesExporter.Enabled = Affiche
        btPassagesCopier.Enabled = Affiche
        btPassageMonter.Enabled = Affiche
        btPassageDescendre.Enabled = Affiche
        lblPassagesTotalTempsZone.Text = ""
        lblPassagesCategorie.Text = ""
        If Not Affiche Then Exit Sub

        Dim MonConcurrent As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.FindById(CType(cbPassagesConcurrent.SelectedItem, ComboItemConcurrent).Id)
        Dim MonResultat As New ResultatTriathlon With {.Zones = ZonesAffichees}
        MonResultat.Calculer(MonTriathlon.ObtenirConfiguration(MonConcurrent.Categorie))
        Dim Precision As Integer = PrecisionChoisie()
        Dim MesChronometres As Chronometres = FormDemarrage.MySettings.MesChronometres

        For Each MaZone As ZoneTriathlon In ZonesAffichees
            Dim MaLigne As DataGridViewRow
            If MaZone.PassageFait Then
                MaLigne = dgvPassagesListeZone.Rows(dgvPassagesListeZone.Rows.Add(NomChronometre(MaZone.Chronometre), MesChronometres.ObtenirNomCanal(CByte(MaZone.Chronometre), CByte(MaZone.Boucle)),
                    NomChronometre(MaZone.ChronometrePassage), MesChronometres.ObtenirNomCanal(CByte(MaZone.ChronometrePassage), CByte(MaZone.BouclePassage)),
                    TexteTemps(MaZone.TempsPassage, Precision), TexteTemps(MaZone.TempsZone, Precision), TexteTemps(MaZone.PenaliteZone, Precision), TexteTemps(MaZone.TotalZone, Precision)))
            Else
                MaLigne = dgvPassagesListeZone.Rows(dgvPassagesListeZone.Rows.Add(NomChronometre(MaZone.Chronometre), MesChronometres.ObtenirNomCanal(CByte(MaZone.Chronometre), CByte(MaZone.Boucle)),
                    "???", "???", "", "", TexteTemps(MaZone.PenaliteZone, Precision), ""))
            End If
            If Not MaZone.PassageFait OrElse MaZone.Chronometre <> MaZone.ChronometrePassage OrElse MaZone.Boucle <> MaZone.BouclePassage Then
                For i As Integer = ColPassagesChronometreAFaire.Index To ColPassagesBoucle.Index
                    MaLigne.Cells(i).Style.BackColor = Color.Red
                Next
            End If
        Next

        lblPassagesCategorie.Text = My.Resources.lang.Categorie & " : " & MonConcurrent.Categorie
        If MonResultat.TempsTotal <> Constantes.TEMPS_MAX Then lblPassagesTotalTempsZone.Text = FormMain.MesIntitulesChamps("TpsCumule") & " : " & TexteTemps(MonResultat.TempsTotal + MonResultat.Penalite, Precision)
        If MonResultat.Statut <> Constantes.StatutConcurrent.Normal Then lblPassagesTotalTempsZone.Text &= ", " & FormMain.MesIntitulesChamps("Statut" & MonResultat.Statut.ToString)
    End Sub

    ''' <summary>
    ''' The penalty button of a zone asks its penalty (+) or bonus (-).
    ''' </summary>
    Private Sub dgvPassagesListeZone_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPassagesListeZone.CellContentClick
        If e.RowIndex < 0 OrElse e.ColumnIndex <> ColPassagesPenalitesBonus.Index OrElse ZonesAffichees Is Nothing Then Exit Sub
        Using frm As New FormTriathlonPenalite(My.Resources.lang.PenaliteBonus & " - " & cbPassagesConcurrent.Text, ZonesAffichees(e.RowIndex).PenaliteZone)
            If frm.ShowDialog(Me) = DialogResult.OK Then ModifierPenaliteZone(e.RowIndex, frm.Penalite)
        End Using
    End Sub

    ''' <summary>
    ''' Gives zone Index of the competitor shown a penalty (+) or bonus (-) in milliseconds; it is
    ''' kept by the Save button.
    ''' </summary>
    Friend Sub ModifierPenaliteZone(ByVal Index As Integer, ByVal Penalite As Integer)
        ZonesAffichees(Index).PenaliteZone = Penalite
        AfficherZones()
        btPassagesSauvegarderPenalite.Enabled = True
    End Sub

    Private Sub btPassageMonter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPassageMonter.Click, btPassageDescendre.Click
        If ZonesAffichees Is Nothing OrElse dgvPassagesListeZone.SelectedRows.Count = 0 Then Exit Sub
        Dim Index As Integer = dgvPassagesListeZone.SelectedRows(0).Index
        Dim Autre As Integer = If(sender Is btPassageMonter, Index - 1, Index + 1)
        If Autre < 0 OrElse Autre > ZonesAffichees.Count - 1 Then Exit Sub

        ' The passing done moves to the zone above or below; the passings to do stay in order.
        ZonesAffichees(Index).EchangerPassage(ZonesAffichees(Autre))
        AfficherZones()
        dgvPassagesListeZone.ClearSelection()
        dgvPassagesListeZone.Rows(Autre).Selected = True
        btPassagesSauvegarderPenalite.Enabled = True
    End Sub

    ''' <summary>
    ''' The zones shown, with their penalties and moved passings, replace the competitor's zones.
    ''' </summary>
    Private Sub btPassagesSauvegarderPenalite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPassagesSauvegarderPenalite.Click
        If ZonesAffichees Is Nothing Then Exit Sub
        Dim IdConcurrent As Guid = CType(cbPassagesConcurrent.SelectedItem, ComboItemConcurrent).Id
        Dim MonResultat As ResultatTriathlon = MonTriathlon.ObtenirResultat(IdConcurrent)
        MonResultat.Zones = ZonesAffichees
        MonResultat.Calculer(MonTriathlon.ObtenirConfiguration(MesConcurrents.dtConcurrents.FindById(IdConcurrent).Categorie))
        AfficherPassages()
    End Sub

#End Region

End Class
