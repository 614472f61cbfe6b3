''' <summary>
''' Module triathlon d'une course : par catégorie la liste ordonnée des passages à faire
''' (chronomètre, boucle, type de boucle), le départ et les statuts d'un passage ou d'une arrivée
''' manqués ; l'import des passages de la course en zones par concurrent, les pénalités ou bonus
''' des zones, les anomalies et le calcul du classement, écrit dans les concurrents de la course.
''' </summary>
Partial Class FormTriathlon
    Inherits System.Windows.Forms.Form

    Private MesConcurrents As Concurrents
    Private MonTriathlon As Triathlon
    Private MaCourse As Course
    ''' <summary>
    ''' Bouton Imprimer qui a lancé l'impression : son cadre donne le titre de la liste.
    ''' </summary>
    Private senderImpression As Object
    ''' <summary>
    ''' Mis par le calcul du classement : les concurrents et la course sont à enregistrer.
    ''' </summary>
    Private ClassementCalcule As Boolean = False
    ''' <summary>
    ''' Noms des zones dans l'ordre des colonnes Info écrites par le calcul du classement.
    ''' </summary>
    Private NomsZones() As String

    ''' <summary>
    ''' MesConcurrents is the race's competitor list (its Fichier names the race), MonTriathlon its
    ''' triathlon data (Triathlon.Lire of the race file). The form saves MonTriathlon on OK and
    ''' Apply, and the competitors once the standings were calculated.
    ''' </summary>
    Public Sub New(ByVal MesConcurrents As Concurrents, ByVal MonTriathlon As Triathlon)
        InitializeComponent()
        Me.MesConcurrents = MesConcurrents
        Me.MonTriathlon = MonTriathlon
        MaCourse = Course.LireParamCourse(Fichiers.ObtenirFichierParametre(MesConcurrents.Fichier))
    End Sub

    Private Sub FormTriathlon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HelpProvider1.HelpNamespace = Fichiers.ObtenirFichierAide()
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.TableOfContents)

        ' The caption must be set before AfficheTexteCulture, which copies it into the title label.
        Me.Text = "Triathlon"
        If MaCourse IsNot Nothing Then Me.Text &= " - " & MaCourse.NomCourse

        AfficheTexteCulture()
        RemplirChamps()
    End Sub

    ''' <summary>
    ''' The workers write into the triathlon data and the competitors, so the window stays open
    ''' until they end.
    ''' </summary>
    Private Sub FormTriathlon_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If bwImport.IsBusy OrElse bwClassement.IsBusy Then e.Cancel = True
    End Sub

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        Enregistrer()
    End Sub

    Private Sub btAppliquer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAppliquer.Click
        Enregistrer()
    End Sub

    ''' <summary>
    ''' Saves the triathlon data with the ranking options in the race folder, and, once the
    ''' standings were calculated, the race's competitors and the zone names that title their Info
    ''' columns. Zone penalties not saved by their own button are not saved here.
    ''' </summary>
    Private Sub Enregistrer()
        Me.Cursor = Cursors.WaitCursor

        MonTriathlon.PrecisionTemps = PrecisionChoisie()
        MonTriathlon.PositionZoneCategorie = rbTraitementAfficherPositionZoneCategorie.Checked
        MonTriathlon.Ecrire()

        If ClassementCalcule Then
            ' The race is read again so that only its zone names change.
            Dim FichierCourse As String = Fichiers.ObtenirFichierParametre(MesConcurrents.Fichier)
            Dim CourseLue As Course = Course.LireParamCourse(FichierCourse)
            If CourseLue IsNot Nothing Then
                CourseLue.NomsCourses = NomsZones
                Course.EcrireParamCourse(FichierCourse, CourseLue)
            End If
            MesConcurrents.Ecrire()
            ClassementCalcule = False
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The tab shown is refreshed from the data, which an import or a calculation may have
    ''' changed; the passages tab is left alone while it holds zone changes not saved yet.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab Is tpPassages Then
            If Not btPassagesSauvegarderPenalite.Enabled Then AfficherPassages()
        ElseIf TabControl1.SelectedTab Is tpAnomalies Then
            AfficherAnomalies()
        End If
    End Sub

    Private Sub AfficheTexteCulture()
        ' The title label copies the form caption, so the caption must already be set.
        lblTitre.Text = Me.Text

        tpConfiguration.Text = My.Resources.lang.Parametres
        gbConfigurationSelectionCategorie.Text = My.Resources.lang.SelectionCategorie
        lblConfigurationCategorie.Text = FormMain.MesIntitulesChamps("Categorie") & " :"
        lblConfigurationMemeConfiguration.Text = My.Resources.lang.AppliquerMemeConfiguration
        gbConfigurationListePassage.Text = My.Resources.lang.ListePassages
        colConfigurationChronometre.HeaderText = My.Resources.lang.Decodeur
        ColConfigurationBoucle.HeaderText = My.Resources.lang.Boucle
        ColConfigurationTypeBoucle.HeaderText = My.Resources.lang.Type
        gbConfigurationOptions.Text = My.Resources.lang.Options
        rbConfigurationDepartNormal.Text = My.Resources.lang.Normal
        rbConfigurationDepartDecale.Text = FormMain.MesIntitulesChamps("HoraireTempsDecale")
        ' Each check box names the loop type whose missed passing gives the status beside it.
        chkConfigurationManquePassage.Text = My.Resources.lang.Boucle
        lblConfigurationManquePassageStatut.Text = My.Resources.lang.StatutConcurrent & " :"
        chkConfigurationManqueArrivee.Text = My.Resources.lang.BoucleArrivee
        lblConfigurationManqueArriveeStatut.Text = My.Resources.lang.StatutConcurrent & " :"
        btConfigurationSauvegarder.Text = My.Resources.lang.Enregistrer

        tpTraitement.Text = My.Resources.lang.Traitement
        gbTraitementPassages.Text = My.Resources.lang.Passages
        lblTraitementImporterPassages.Text = My.Resources.lang.AttribuerPassageAuxConcurrents
        btTraitementImporterPassages.Text = My.Resources.lang.Importer
        lblTraitementViderPassages.Text = My.Resources.lang.Supprimer & " : " & My.Resources.lang.Passages
        btTraitementViderPassages.Text = My.Resources.lang.Supprimer
        gbTraitementClassement.Text = My.Resources.lang.Classement
        lblTraitementCalculerClassement.Text = My.Resources.lang.CalculerClassement & " :"
        btTraitementCalculerClassement.Text = My.Resources.lang.Calculer
        rbTraitementAfficherPositionZoneTotal.Text = My.Resources.lang.PositionGenerale
        rbTraitementAfficherPositionZoneCategorie.Text = My.Resources.lang.PositionSurCategorie
        lblTraitementPrecisionTemps.Text = My.Resources.lang.PrecisionTempsAffichage

        tpAnomalies.Text = My.Resources.lang.AnomaliesDetectee
        gbAnomaliesConcurrent.Text = My.Resources.lang.ListeConcurrent
        ColAnomaliesNumero.HeaderText = FormMain.MesIntitulesChamps("Numero")
        ColAnomaliesNom.HeaderText = FormMain.MesIntitulesChamps("Nom")
        ColAnomaliesCategorie.HeaderText = FormMain.MesIntitulesChamps("Categorie")
        ColAnomaliesNbPassageAFaire.HeaderText = My.Resources.lang.NbPassages & " - " & My.Resources.lang.Parametres
        ColAnomaliesNbPassageTheorique.HeaderText = My.Resources.lang.NbPassages & " - " & My.Resources.lang.Exigences
        ColAnomaliesNbPassageReel.HeaderText = My.Resources.lang.NbPassages & " - " & My.Resources.lang.Valide
        ColAnomaliesTempsTotal.HeaderText = FormMain.MesIntitulesChamps("TpsCumule")
        ColAnomaliesVerifier.HeaderText = My.Resources.lang.Verifier

        tpPassages.Text = My.Resources.lang.Passages
        lblPassagesAfficher.Text = My.Resources.lang.AfficherConcurrent
        gbPassagesListePassage.Text = My.Resources.lang.ListePassages
        ColPassagesChronometreAFaire.HeaderText = My.Resources.lang.Decodeur
        ColPassagesBoucleAFaire.HeaderText = My.Resources.lang.Boucle
        ColPassagesChronometre.HeaderText = My.Resources.lang.Passages & " - " & My.Resources.lang.Decodeur
        ColPassagesBoucle.HeaderText = My.Resources.lang.Passages & " - " & My.Resources.lang.Boucle
        ColPassagesTemps.HeaderText = FormMain.MesIntitulesChamps("TpsCumulePassage")
        ColPassagesTempsZone.HeaderText = My.Resources.lang.TempsEcoule
        ColPassagesPenaliteZone.HeaderText = My.Resources.lang.PenaliteBonus
        ColPassagesTotalTempsZone.HeaderText = FormMain.MesIntitulesChamps("TpsCumule")
        ColPassagesPenalitesBonus.HeaderText = My.Resources.lang.PenaliteBonus
        ColPassagesPenalitesBonus.Text = My.Resources.lang.Ajouter
        btPassageMonter.Text = My.Resources.lang.Monter
        btPassageDescendre.Text = My.Resources.lang.Descendre
        btPassagesSauvegarderPenalite.Text = My.Resources.lang.Enregistrer

        btOK.Text = My.Resources.lang.OK
        btAnnuler.Text = My.Resources.lang.Annuler
        btAppliquer.Text = My.Resources.lang.Appliquer
    End Sub

    Private Sub RemplirChamps()
        ' Categories come only from competitors that are not hidden.
        Dim lstCategories As String() = MesConcurrents.GetChampsDistinct("Categorie", "StatutMasquer = False")
        cbConfigurationCategorie.Items.AddRange(lstCategories)
        chklbConfigurationSauvegardeMultiple.Items.AddRange(lstCategories)

        ' Index 0 is "none"; index i shows CHAMPS_STATUTS(i - 1), which is status i: the index is
        ' the status saved in the configuration.
        Dim listeStatuts(Constantes.CHAMPS_STATUTS.Length) As String
        listeStatuts(0) = My.Resources.lang.Aucun
        For i As Integer = 1 To listeStatuts.Length - 1
            listeStatuts(i) = FormMain.MesIntitulesChamps(Constantes.CHAMPS_STATUTS(i - 1))
        Next
        cbConfigurationManquePassageStatut.Items.AddRange(listeStatuts)
        cbConfigurationManqueArriveeStatut.Items.AddRange(listeStatuts)

        ' Timers are listed by index (0 to 8), loop types by Triathlon.TypeBoucle; the loops of a
        ' row follow its timer, the column's own list serves new rows. The lists are filled with
        ' no cell being edited (under Mono the editor of an empty cell rejects new items).
        dgvConfigurationListePassage.CurrentCell = Nothing
        For i As Integer = 0 To Chronometres.NB_CHRONOMETRES - 1
            colConfigurationChronometre.Items.Add(NomChronometre(i))
        Next
        ColConfigurationBoucle.Items.AddRange(FormDemarrage.MySettings.MesChronometres.ObtenirNomsCanaux(0))
        ColConfigurationTypeBoucle.Items.Add(My.Resources.lang.Boucle)
        ColConfigurationTypeBoucle.Items.Add(My.Resources.lang.BoucleArrivee)

        ' Code reading cbAnomaliesAfficher.SelectedIndex depends on this order.
        With cbAnomaliesAfficher.Items
            .Add(My.Resources.lang.AnomaliesDetectee)
            .Add(My.Resources.lang.AnomalieStatut)
            .Add(My.Resources.lang.PenaliteBonus)
            .Add(My.Resources.lang.ListeConcurrent)
        End With

        ' Hidden competitors are left out of the competitor list.
        Dim listeConcurrent As New List(Of ComboItemConcurrent)
        For Each monConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Rows
            If Not monConcurrent.StatutMasquer Then listeConcurrent.Add(New ComboItemConcurrent(monConcurrent.Id, monConcurrent.Numero, monConcurrent.Nom))
        Next
        listeConcurrent.Sort(New ItemConcurrentComparer)
        cbPassagesConcurrent.Items.AddRange(listeConcurrent.ToArray)

        'Classement
        cbTraitementPrecisionTemps.Items.AddRange(ComboItemIntString.RetourneChampsPrecisionTemps())
        For Each MonItem As ComboItemIntString In cbTraitementPrecisionTemps.Items
            If MonItem.Id = MonTriathlon.PrecisionTemps Then
                cbTraitementPrecisionTemps.SelectedItem = MonItem
                Exit For
            End If
        Next
        rbTraitementAfficherPositionZoneCategorie.Checked = MonTriathlon.PositionZoneCategorie
        rbTraitementAfficherPositionZoneTotal.Checked = Not MonTriathlon.PositionZoneCategorie
    End Sub

    ''' <summary>
    ''' Precision of the zone times: the one chosen, else the one saved.
    ''' </summary>
    Private Function PrecisionChoisie() As Integer
        If cbTraitementPrecisionTemps.SelectedItem Is Nothing Then Return MonTriathlon.PrecisionTemps
        Return CType(cbTraitementPrecisionTemps.SelectedItem, ComboItemIntString).Id
    End Function

    Private Shared Function NomChronometre(ByVal IndexChronometre As Integer) As String
        Return My.Resources.lang.Decodeur & " " & (IndexChronometre + 1).ToString
    End Function

#Region "Configuration"

    Private Sub cbConfigurationCategorie_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbConfigurationCategorie.SelectedIndexChanged
        dgvConfigurationListePassage.Rows.Clear()

        ' With no category selected every editor is disabled, so nothing is saved without one.
        Dim Selection As Boolean = cbConfigurationCategorie.SelectedIndex <> -1
        gbConfigurationListePassage.Enabled = Selection
        gbConfigurationOptions.Enabled = Selection
        btConfigurationSauvegarder.Enabled = Selection
        chklbConfigurationSauvegardeMultiple.Enabled = Selection
        If Not Selection Then Exit Sub

        Dim MaConfiguration As ConfigurationTriathlon = MonTriathlon.ObtenirConfiguration(cbConfigurationCategorie.Text)
        If MaConfiguration Is Nothing Then MaConfiguration = New ConfigurationTriathlon

        rbConfigurationDepartDecale.Checked = MaConfiguration.DepartDecale
        rbConfigurationDepartNormal.Checked = Not MaConfiguration.DepartDecale
        chkConfigurationManquePassage.Checked = MaConfiguration.ManquePassage
        cbConfigurationManquePassageStatut.SelectedIndex = MaConfiguration.StatutManquePassage
        chkConfigurationManqueArrivee.Checked = MaConfiguration.ManqueArrivee
        cbConfigurationManqueArriveeStatut.SelectedIndex = MaConfiguration.StatutManqueArrivee
        chkConfigurationManque_CheckedChanged(Nothing, EventArgs.Empty)

        For Each MonPassage As PassageTriathlon In MaConfiguration.Passages
            Dim MaLigne As DataGridViewRow = dgvConfigurationListePassage.Rows(dgvConfigurationListePassage.Rows.Add())
            MaLigne.Cells(colConfigurationChronometre.Index).Value = colConfigurationChronometre.Items(MonPassage.Chronometre)
            RemplirBouclesLigne(MaLigne)
            Dim MaBoucle As DataGridViewComboBoxCell = CType(MaLigne.Cells(ColConfigurationBoucle.Index), DataGridViewComboBoxCell)
            If MonPassage.Boucle >= 1 AndAlso MonPassage.Boucle <= MaBoucle.Items.Count Then MaBoucle.Value = MaBoucle.Items(MonPassage.Boucle - 1)
            MaLigne.Cells(ColConfigurationTypeBoucle.Index).Value = ColConfigurationTypeBoucle.Items(MonPassage.TypeBoucle)
        Next
    End Sub

    ''' <summary>
    ''' A status is chosen only for a missed loop whose box is checked.
    ''' </summary>
    Private Sub chkConfigurationManque_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConfigurationManquePassage.CheckedChanged, chkConfigurationManqueArrivee.CheckedChanged
        cbConfigurationManquePassageStatut.Enabled = chkConfigurationManquePassage.Checked
        cbConfigurationManqueArriveeStatut.Enabled = chkConfigurationManqueArrivee.Checked
    End Sub

    ''' <summary>
    ''' The loops a row offers are those of its timer (ObtenirNomsCanaux: item i is channel i + 1);
    ''' a loop the timer does not have is cleared.
    ''' </summary>
    Private Sub RemplirBouclesLigne(ByVal MaLigne As DataGridViewRow)
        Dim Chronometre As Integer = Math.Max(0, colConfigurationChronometre.Items.IndexOf(MaLigne.Cells(colConfigurationChronometre.Index).Value))
        Dim Noms() As String = FormDemarrage.MySettings.MesChronometres.ObtenirNomsCanaux(CByte(Chronometre))
        Dim MaBoucle As DataGridViewComboBoxCell = CType(MaLigne.Cells(ColConfigurationBoucle.Index), DataGridViewComboBoxCell)
        Dim Valeur As Object = MaBoucle.Value
        MaBoucle.Items.Clear()
        MaBoucle.Items.AddRange(Noms)
        If Valeur IsNot Nothing AndAlso Array.IndexOf(Noms, Valeur.ToString) = -1 Then MaBoucle.Value = Nothing
    End Sub

    ' Rows pasted or moved by the grid are rebuilt with the column's loops: each gets its timer's again.
    Private Sub RemplirBouclesLignes()
        For Each MaLigne As DataGridViewRow In dgvConfigurationListePassage.Rows
            RemplirBouclesLigne(MaLigne)
        Next
    End Sub

    ''' <summary>
    ''' The loop list is set from the row's timer when the loop is edited (under Mono the timer's
    ''' CellValueChanged does not always come).
    ''' </summary>
    Private Sub dgvConfigurationListePassage_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvConfigurationListePassage.CellBeginEdit
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = ColConfigurationBoucle.Index Then RemplirBouclesLigne(dgvConfigurationListePassage.Rows(e.RowIndex))
    End Sub

    ''' <summary>
    ''' Passage à faire d'une ligne : chronomètre, boucle (canal) et type, ou Nothing
    ''' quand une des trois cellules est vide ou inconnue.
    ''' </summary>
    Private Function LirePassageLigne(ByVal MaLigne As DataGridViewRow) As PassageTriathlon
        Dim Chronometre As Integer = colConfigurationChronometre.Items.IndexOf(MaLigne.Cells(colConfigurationChronometre.Index).Value)
        Dim TypeBoucle As Integer = ColConfigurationTypeBoucle.Items.IndexOf(MaLigne.Cells(ColConfigurationTypeBoucle.Index).Value)
        Dim Valeur As Object = MaLigne.Cells(ColConfigurationBoucle.Index).Value
        If Chronometre = -1 OrElse TypeBoucle = -1 OrElse Valeur Is Nothing Then Return Nothing
        Dim Boucle As Integer = Array.IndexOf(FormDemarrage.MySettings.MesChronometres.ObtenirNomsCanaux(CByte(Chronometre)), Valeur.ToString) + 1
        If Boucle = 0 Then Return Nothing
        Return New PassageTriathlon With {.Chronometre = Chronometre, .Boucle = Boucle, .TypeBoucle = TypeBoucle}
    End Function

    ''' <summary>
    ''' A row needs its timer, one of that timer's loops and its type; the new-entry row is never
    ''' validated.
    ''' </summary>
    Private Sub dgvConfigurationListePassage_RowValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvConfigurationListePassage.RowValidating
        Dim MaLigne As DataGridViewRow = dgvConfigurationListePassage.Rows(e.RowIndex)
        MaLigne.ErrorText = ""
        If MaLigne.IsNewRow Then Exit Sub
        If LirePassageLigne(MaLigne) Is Nothing Then
            e.Cancel = True
            MaLigne.ErrorText = My.Resources.lang.MsgBoucleInvalide
        End If
    End Sub

    Private Sub dgvConfigurationListePassage_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvConfigurationListePassage.SelectionChanged
        ' The grid copies and moves the rows of the selected cells; it leaves the new-entry row.
        Dim Selection As Boolean = False
        For Each MaCellule As DataGridViewCell In dgvConfigurationListePassage.SelectedCells
            If Not dgvConfigurationListePassage.Rows(MaCellule.RowIndex).IsNewRow Then Selection = True
        Next
        btConfigurationCopier.Enabled = Selection
        btConfigurationHaut.Enabled = Selection
        btConfigurationBas.Enabled = Selection
    End Sub

    Private Sub btConfigurationHaut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConfigurationHaut.Click
        dgvConfigurationListePassage.MonterLignes()
        RemplirBouclesLignes()
    End Sub

    Private Sub btConfigurationBas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConfigurationBas.Click
        dgvConfigurationListePassage.DescendreLignes()
        RemplirBouclesLignes()
    End Sub

    Private Sub btConfigurationCopier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConfigurationCopier.Click
        dgvConfigurationListePassage.CopierLignes()
        ' Paste is enabled once a copy exists; the copy stays for another category.
        btConfigurationColler.Enabled = True
    End Sub

    Private Sub btConfigurationColler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConfigurationColler.Click
        dgvConfigurationListePassage.CollerLignes()
        RemplirBouclesLignes()
    End Sub

    ''' <summary>
    ''' The selected category is saved, then each checked category receives the same settings;
    ''' the checks and the selection are then cleared. The file is written by OK or Apply.
    ''' </summary>
    Private Sub btConfigurationSauvegarder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConfigurationSauvegarder.Click
        ' A row left incomplete is shown in error and nothing is saved (under Mono RowValidating
        ' does not always come); an empty row is left out.
        Dim Valide As Boolean = True
        For Each MaLigne As DataGridViewRow In dgvConfigurationListePassage.Rows
            If MaLigne.IsNewRow OrElse MaLigne.Cells.Cast(Of DataGridViewCell).All(Function(c) c.Value Is Nothing) Then Continue For
            MaLigne.ErrorText = If(LirePassageLigne(MaLigne) Is Nothing, My.Resources.lang.MsgBoucleInvalide, "")
            If MaLigne.ErrorText <> "" Then Valide = False
        Next
        If Not Valide Then Exit Sub

        SauvegarderConfiguration(cbConfigurationCategorie.Text)
        For Each MaCategorie As Object In chklbConfigurationSauvegardeMultiple.CheckedItems
            SauvegarderConfiguration(MaCategorie.ToString)
        Next

        For i As Integer = 0 To chklbConfigurationSauvegardeMultiple.Items.Count - 1
            chklbConfigurationSauvegardeMultiple.SetItemChecked(i, False)
        Next
        cbConfigurationCategorie.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Replaces the category's configuration by the one shown; empty rows are left out.
    ''' </summary>
    Private Sub SauvegarderConfiguration(ByVal Categorie As String)
        MonTriathlon.Configurations.RemoveAll(Function(c) String.Equals(c.Categorie, Categorie, StringComparison.OrdinalIgnoreCase))

        Dim MaConfiguration As New ConfigurationTriathlon With {
            .Categorie = Categorie,
            .DepartDecale = rbConfigurationDepartDecale.Checked,
            .ManquePassage = chkConfigurationManquePassage.Checked,
            .StatutManquePassage = Math.Max(0, cbConfigurationManquePassageStatut.SelectedIndex),
            .ManqueArrivee = chkConfigurationManqueArrivee.Checked,
            .StatutManqueArrivee = Math.Max(0, cbConfigurationManqueArriveeStatut.SelectedIndex)}
        For Each MaLigne As DataGridViewRow In dgvConfigurationListePassage.Rows
            If MaLigne.IsNewRow Then Continue For
            Dim MonPassage As PassageTriathlon = LirePassageLigne(MaLigne)
            If MonPassage IsNot Nothing Then MaConfiguration.Passages.Add(MonPassage)
        Next
        MonTriathlon.Configurations.Add(MaConfiguration)
    End Sub

#End Region

End Class
