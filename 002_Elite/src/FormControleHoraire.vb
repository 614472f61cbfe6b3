''' <summary>
''' Module contrôle horaire (CH) d'une course d'enduro ou de rallye : configuration des CH par
''' catégorie, import des passages aux CH, pénalités, neutralisations, anomalies et calcul du
''' classement, qui écrit les pénalités et les statuts CH dans les concurrents de la course.
''' </summary>
Partial Class FormControleHoraire
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bouton Imprimer qui a lancé l'impression : PrintPage en tire la liste à imprimer.
    ''' </summary>
    Private senderImpression As Object
    ''' <summary>
    ''' Millisecondes de pénalité pour une minute de pénalité CH : une minute en enduro, dix
    ''' secondes en rallye.
    ''' </summary>
    Private PenaliteTempsMode As Integer
    ''' <summary>
    ''' Mis par le calcul du classement : les concurrents et la course sont à enregistrer.
    ''' </summary>
    Private ClassementCalcule As Boolean = False
    ''' <summary>
    ''' Noms des spéciales dans l'ordre des colonnes Info écrites par le calcul du classement.
    ''' </summary>
    Private NomsSpeciales() As String

    ''' <summary>
    ''' Three CH penalty minutes therefore stand for 180000 ms in enduro and 30000 ms in rally, once
    ''' scaled by PenaliteTempsMode.
    ''' </summary>
    Private Const PENALITE_MINUTE_ENDURO As Integer = 60000
    Private Const PENALITE_MINUTE_RALLYE As Integer = 10000

    ''' <summary>
    ''' ModeEnduro: enduro rules (start time of the competitor as reference, one minute per penalty
    ''' minute, no false starts), otherwise rally rules. MesConcurrents is the race's competitor
    ''' list (its Fichier names the race), MonCH its CH data (DataSetCH.Lire of the race file). The
    ''' form saves MonCH on OK and Apply, and the competitors once the standings were calculated.
    ''' </summary>
    Public Sub New(ByVal ModeEnduro As Boolean, ByVal MesConcurrents As Concurrents, ByVal MonCH As DataSetCH)
        InitializeComponent()
        ' The parameters carry the same names as the form's fields, so Me is needed to reach the
        ' fields. Inside this constructor, a bare ModeEnduro, as in the If below, is the
        ' parameter, which holds the same value.
        Me.ModeEnduro = ModeEnduro
        Me.MesConcurrents = MesConcurrents
        Me.MonCH = MonCH
        ' The penalty unit is chosen once, from the mode passed in, and stays fixed while the form
        ' lives.
        If ModeEnduro Then
            PenaliteTempsMode = PENALITE_MINUTE_ENDURO
        Else
            PenaliteTempsMode = PENALITE_MINUTE_RALLYE
        End If
    End Sub

    Private Sub FormControleHoraire_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' F1 anywhere on the form opens the application help file at its table of contents.
        HelpProvider1.HelpNamespace = Fichiers.ObtenirFichierAide()
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.TableOfContents)

        ' The caption must be set before AfficheTexteCulture, which copies it into the title label.
        Dim MaCourse As Course = Course.LireParamCourse(Fichiers.ObtenirFichierParametre(MesConcurrents.Fichier))
        ' "Enduro" is a literal here, while the rally word comes from the language resources.
        ' Example: a rally race named "Coupe" gives a caption of the form CH, space, rally word, "
        ' - Coupe".
        Me.Text = My.Resources.lang.CH & " " & If(ModeEnduro, "Enduro", My.Resources.lang.Rallye)
        If MaCourse IsNot Nothing Then Me.Text &= " - " & MaCourse.NomCourse

        AfficheTexteCulture()
        ' RemplirChamps runs after the texts are set. It sets selections on combos and grids that
        ' raise their change handlers, and those handlers find the labels and column headers
        ' already in place.
        RemplirChamps()
    End Sub

    ''' <summary>
    ''' The workers write into MonCH and the competitors, so the window stays open until they end.
    ''' </summary>
    Private Sub FormControleHoraire_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The close is cancelled with no message, whether it comes from OK, Cancel or the window's
        ' close box. The user must try again once the import, standings or special-generation
        ' worker has finished.
        If bwImport.IsBusy OrElse bwClassement.IsBusy OrElse bwGenererSpecialeCH.IsBusy Then e.Cancel = True
    End Sub

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        ' OK and Apply run the same save.
        Enregistrer()
    End Sub

    Private Sub btAppliquer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAppliquer.Click
        Enregistrer()
    End Sub

    ''' <summary>
    ''' Saves the CH data with the ID/number choice, the ranking options into the program settings,
    ''' and, once the standings were calculated, the race's competitors, ranked again by the race,
    ''' and the special names that title their Info columns. The grids with their own Save button
    ''' are not saved here.
    ''' </summary>
    Private Sub Enregistrer()
        Me.Cursor = Cursors.WaitCursor

        ' The Parametres table is kept to a single row: it is emptied before the one row is added.
        ' RemplirChamps reads row 0 back into the ID or number radio buttons.
        MonCH.Parametres.Clear()
        ' True means passages are matched by the ID field, False by the number field, following
        ' the radio button the user checked.
        MonCH.Parametres.AddParametresRow(rbTraitementUtiliserChampsID.Checked)
        ' Ecrire writes the whole CH data set, configuration and passages included, not only the
        ' Parametres row.
        MonCH.Ecrire()

        ' Index 0 to 3 matches "0.001 s" to "1 s" in the list filled by RemplirChamps. With no
        ' selection (-1), the stored precision is kept as it was.
        If cbTraitementPrecisionTemps.SelectedIndex <> -1 Then FormDemarrage.MySettings.CHPrecisionAffichage = cbTraitementPrecisionTemps.SelectedIndex
        FormDemarrage.MySettings.CHAfficherCopierConcurrentSansPassage = chkClassementCopierConcurrentSansPassage.Checked
        FormDemarrage.MySettings.EcrireConfig()

        ' Without a fresh calculation the competitors are not written. The flag is cleared after
        ' the write, so a second Apply does not rank and save them again.
        If ClassementCalcule Then
            ' The race is read again so that only its special names change.
            Dim FichierCourse As String = Fichiers.ObtenirFichierParametre(MesConcurrents.Fichier)
            Dim MaCourse As Course = Course.LireParamCourse(FichierCourse)
            If MaCourse IsNot Nothing Then
                ' NomsSpeciales holds the names in the same order as the Info columns the
                ' calculation wrote, so column i keeps its title after the race is saved.
                MaCourse.NomsCourses = NomsSpeciales
                Course.EcrireParamCourse(FichierCourse, MaCourse)
                ' The race ranking takes in the CH penalties and statuses just written.
                MaCourse.CalculClassement(MesConcurrents, False)
            End If
            ' The competitors are written even when the race parameters could not be read. In that
            ' case they carry the CH penalties and statuses without the race ranking being run
            ' again.
            MesConcurrents.Ecrire()
            ClassementCalcule = False
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The tab shown is refreshed from the data, which an import or a calculation may have
    ''' changed. The modification grids are left alone: they hold edits not saved yet.
    ''' </summary>
    Private Sub TabControl1_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabControl1.Selected
        ' Only the passages and anomalies tabs are refreshed, and each is rebuilt from its current
        ' combo selection.
        If e.TabPage Is tpPassages Then
            ' Also shows the competitor chosen by btAnomaliesAfficher, which sets the combo without
            ' raising DropDownClosed.
            SelectionneConcurrentPassage()
        ElseIf e.TabPage Is tpAnomalies Then
            ' The handler is called directly to rebuild the list for the anomaly kind already
            ' chosen. With nothing chosen (-1) the grid is left as it is.
            If cbAnomaliesAfficher.SelectedIndex <> -1 Then cbAnomaliesAfficher_SelectedIndexChanged(cbAnomaliesAfficher, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' The progress bar is shown while a worker runs: the tabs are locked meanwhile, so nothing
    ''' edits the CH data the worker is writing.
    ''' </summary>
    Private Sub pbProgression_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbProgression.VisibleChanged
        ' The visibility of the progress bar is the single switch used for locking: showing it
        ' before a worker starts and hiding it when the worker ends both disables and enables the
        ' tabs and sets the cursor.
        TabControl1.Enabled = Not pbProgression.Visible
        If pbProgression.Visible Then
            ' The bar restarts at zero for each run, so a second import does not begin where the
            ' last one stopped.
            pbProgression.Value = 0
            Me.Cursor = Cursors.AppStarting
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub AfficheTexteCulture()
        ' lblTitre repeats the caption built in Load, with the race name when one was found.
        lblTitre.Text = Me.Text

        FolderBrowserDialog.Description = My.Resources.lang.RepertoireDestination
        tpConfiguration.Text = My.Resources.lang.Parametres
        ToolTip.SetToolTip(btConfigurationCopier, My.Resources.lang.Copier)
        ToolTip.SetToolTip(btConfigurationColler, My.Resources.lang.Coller)
        ToolTip.SetToolTip(btConfigurationSupprimer, My.Resources.lang.Supprimer)
        ToolTip.SetToolTip(btConfigurationListeCHHaut, My.Resources.lang.Monter)
        ToolTip.SetToolTip(btConfigurationListeCHBas, My.Resources.lang.Descendre)
        gbConfigurationSelectionCategorie.Text = My.Resources.lang.SelectionCategorie
        ' Labels taken from MesIntitulesChamps follow the field names defined for the event, not
        ' the language resources. Those defined names therefore show up in this form as they are.
        lblConfigurationCategorie.Text = FormMain.MesIntitulesChamps("Categorie") & " :"
        lblConfigurationMemeConfiguration.Text = My.Resources.lang.AppliquerMemeConfiguration
        gbConfigurationListeCH.Text = My.Resources.lang.ListeCH
        ColConfigurationIndexCH.HeaderText = My.Resources.lang.CH
        ColConfigurationCHReel.HeaderText = My.Resources.lang.CHReel
        ColConfigurationBoucleCH.HeaderText = My.Resources.lang.Boucle
        ColConfigurationTemps.HeaderText = My.Resources.lang.TempsCH
        ColConfigurationAutoriserPointageAvance.HeaderText = My.Resources.lang.AutoriserPointageAvance
        gbConfigurationStatutConcurrent.Text = My.Resources.lang.StatutConcurrent
        lblConfigurationRetardMaxCH.Text = My.Resources.lang.RetardMaxCH
        lblConfigurationStatutTempsMaxCH.Text = My.Resources.lang.AppliquerStatutRetardMaxCH
        lblConfigurationStatutManqueCH.Text = My.Resources.lang.AppliquerStatutManqueCH
        lblConfigurationStatutManqueSpeciale.Text = My.Resources.lang.AppliquerStatutManqueSpeciale
        gbConfigurationSelectionCourse.Text = My.Resources.lang.SelectionSpeciales
        btConfigurationSauvegarderCH.Text = My.Resources.lang.Enregistrer
        lblConfigurationInfo.Text = My.Resources.lang.RallyeInfoSpecialeCH

        tpTraitement.Text = My.Resources.lang.Traitement

        ToolTip.SetToolTip(btTraitementPassageManuelAjouter, My.Resources.lang.Ajouter)
        ToolTip.SetToolTip(btTraitementPassageManuelSupprimer, My.Resources.lang.Supprimer)
        gbTraitementCH.Text = My.Resources.lang.Passages
        lblTraitementImporterCH.Text = My.Resources.lang.ImportPassageCH
        btTraitementImportCH.Text = My.Resources.lang.Importer
        lblTraitementViderCH.Text = My.Resources.lang.SupprimerPassageCH
        btTraitementViderCH.Text = My.Resources.lang.Supprimer
        lblTraitementGenererSpecialCH.Text = My.Resources.lang.GenererSpecialCH
        btTraitementGenererSpecialCH.Text = My.Resources.lang.Generer
        rbTraitementUtiliserChampsID.Text = My.Resources.lang.UtiliserChampsID
        rbTraitementUtiliserChampsNumero.Text = My.Resources.lang.UtiliserChampsNumero
        gbTraitementDecodeurCH.Text = My.Resources.lang.DecodeurCH
        lblTraitementAttribuerTranspondeur.Text = My.Resources.lang.AttributionTranspondeurCH
        btTraitementAttribuerTranspondeur.Text = My.Resources.lang.Enregistrer
        lblTraitementStartDecodeur.Text = My.Resources.lang.StartDecodeurCH
        btTraitementStartDecodeur.Text = My.Resources.lang.Demarrer
        lblTraitementStopDecodeur.Text = My.Resources.lang.StopDecodeurCH
        btTraitementStopDecodeur.Text = My.Resources.lang.Arreter
        gbTraitementPassageManuel.Text = My.Resources.lang.PassageManuelCH
        lblTraitementPassageManuelCHReel.Text = My.Resources.lang.CHReel & " :"
        lblTraitementPassageManuelAttribuerConcurrent.Text = My.Resources.lang.Concurrent & " :"
        lblTraitementPassageManuelHeureReel.Text = My.Resources.lang.HeureReelle & " :"
        btTraitementPassageManuelEnregistrer.Text = My.Resources.lang.Enregistrer
        ColTraitementCHReel.HeaderText = My.Resources.lang.CH
        ColTraitementNum.HeaderText = FormMain.MesIntitulesChamps("Numero")
        ColTraitementHeureReelle.HeaderText = My.Resources.lang.HeureReelle

        tpModification.Text = My.Resources.lang.Modifications
        ToolTip.SetToolTip(btModificationNeutralisationConcurrentAjouter, My.Resources.lang.Ajouter)
        ToolTip.SetToolTip(btModificationNeutralisationConcurrentSupprimer, My.Resources.lang.Supprimer)

        ToolTip.SetToolTip(btModificationsPenaliteAjouter, My.Resources.lang.Ajouter)
        ToolTip.SetToolTip(btModificationsPenaliteSupprimer, My.Resources.lang.Supprimer)
        gbModificationNeutralisationCategorie.Text = My.Resources.lang.Neutralisation & " / " & My.Resources.lang.Categorie
        lblModificationNeutralisationCategorieIndexCH.Text = My.Resources.lang.CH & " :"
        lblModificationNeutralisationCategorieTemps.Text = My.Resources.lang.NeutralisationMin
        lblModificationNeutralisationCategorie.Text = My.Resources.lang.Categorie & " :"
        btModificationNeutralisationCategorieEnregistrer.Text = My.Resources.lang.Enregistrer
        gbModificationNeutralisationConcurrent.Text = My.Resources.lang.Neutralisation & " / " & My.Resources.lang.Concurrent
        lblModificationNeutralisationConcurrent.Text = My.Resources.lang.Concurrent & " :"
        lblModificationNeutralisationConcurrentTemps.Text = My.Resources.lang.NeutralisationMin & " :"
        lblModificationNeutralisationConcurrentIndexCH.Text = My.Resources.lang.CH & " :"
        ColModificationNeutralisationConcurrentNumero.HeaderText = FormMain.MesIntitulesChamps("Numero")
        ColModificationNeutralisationConcurrentCH.HeaderText = My.Resources.lang.CH
        ColModificationNeutralisationConcurrentTemps.HeaderText = My.Resources.lang.NeutralisationMin
        btModificationNeutralisationConcurrentEnregistrer.Text = My.Resources.lang.Enregistrer
        gbModificationsPenalite.Text = FormMain.MesIntitulesChamps("PenaliteTpsCumule")
        lblModificationsPenaliteConcurrent.Text = My.Resources.lang.Concurrent & " :"
        lblModificationsPenaliteTempsCumule.Text = FormMain.MesIntitulesChamps("PenaliteTpsCumule") & " :"
        ColModificationPenaliteNumero.HeaderText = FormMain.MesIntitulesChamps("Numero")
        ColModificationPenaliteTempsCumule.HeaderText = FormMain.MesIntitulesChamps("PenaliteTpsCumule")
        ColModificationPenaliteStatut.HeaderText = My.Resources.lang.Statut
        btModificationsPenaliteEnregistrer.Text = My.Resources.lang.Enregistrer

        tpAnomalies.Text = My.Resources.lang.AnomaliesDetectee
        gbAnomaliesConcurrent.Text = My.Resources.lang.ListeConcurrent
        ToolTip.SetToolTip(btAnomaliesAfficher, My.Resources.lang.AfficherPassages)
        ToolTip.SetToolTip(btAnomaliesImprimer, My.Resources.lang.Imprimer)
        ToolTip.SetToolTip(btAnomaliesExporter, My.Resources.lang.Exporter)
        ToolTip.SetToolTip(btAnomaliesCopier, My.Resources.lang.CopierPressePapier)
        ColAnomaliesNumero.HeaderText = FormMain.MesIntitulesChamps("Numero")
        ColAnomaliesNom.HeaderText = FormMain.MesIntitulesChamps("Nom")
        ColAnomaliesCategorie.HeaderText = FormMain.MesIntitulesChamps("Categorie")
        ColAnomaliesNbCHAFaire.HeaderText = My.Resources.lang.NbCHAFaire
        ColAnomaliesNbCHFait.HeaderText = My.Resources.lang.NbCHFait
        ColAnomaliesSpecialesAFaire.HeaderText = My.Resources.lang.NbSpecialesAFaire
        ColAnomaliesSpecialesFaites.HeaderText = My.Resources.lang.NbSpecialesFaites
        ColAnomaliesPenalite.HeaderText = My.Resources.lang.PenaliteCH
        ColAnomaliesStatut.HeaderText = My.Resources.lang.Statut
        ColAnomaliesVerifier.HeaderText = My.Resources.lang.Verifier
        ColAnomaliesDepartNumero.HeaderText = FormMain.MesIntitulesChamps("Numero")
        ColAnomaliesDepartNom.HeaderText = FormMain.MesIntitulesChamps("Nom")
        ColAnomaliesDepartCategorie.HeaderText = FormMain.MesIntitulesChamps("Categorie")
        ColAnomaliesDepartCH.HeaderText = My.Resources.lang.CH
        ColAnomaliesDepartHeure.HeaderText = My.Resources.lang.HoraireDepart
        ColAnomaliesVerifier.HeaderText = My.Resources.lang.Verifier

        tpPassages.Text = My.Resources.lang.Passages
        lblPassagesAfficher.Text = My.Resources.lang.AfficherConcurrent
        btPassageAjouter.Text = My.Resources.lang.AjouterCH
        btPassageSupprimer.Text = My.Resources.lang.SupprimerCH
        btPassagesSauvegarderNeutralisation.Text = My.Resources.lang.Enregistrer
        ToolTip.SetToolTip(btPassagesImprimer, My.Resources.lang.Imprimer)
        ToolTip.SetToolTip(btPassagesExporter, My.Resources.lang.Exporter)
        ToolTip.SetToolTip(btPassagesCopier, My.Resources.lang.CopierPressePapier)
        gbPassagesListePassage.Text = My.Resources.lang.ListePassages
        ColPassagesCH.HeaderText = My.Resources.lang.CH
        ColPassagesCHAPointer.HeaderText = My.Resources.lang.CHAFaire
        ColPassagesCHPointe.HeaderText = My.Resources.lang.CHFait
        ColPassagesTempsCH.HeaderText = My.Resources.lang.TempsCH
        ColPassagesHeureDepart.HeaderText = My.Resources.lang.HoraireDepart
        ColPassagesHeureTheorique.HeaderText = My.Resources.lang.HeureTheorique
        ColPassagesHeureIdeale.HeaderText = My.Resources.lang.HeureIdeale
        ColPassagesHeureReelle.HeaderText = My.Resources.lang.HeureReelle
        ColPassagesPenaliteCH.HeaderText = My.Resources.lang.PenaliteCH
        ColPassagesNeutralisationCH.HeaderText = My.Resources.lang.NeutralisationMin
        ColPassagesId.HeaderText = My.Resources.lang.Id

        tpClassement.Text = My.Resources.lang.Classement
        gbTraitementClassement.Text = My.Resources.lang.Classement
        lblTraitementPrecisionTemps.Text = My.Resources.lang.PrecisionTempsAffichage
        chkClassementCopierConcurrentSansPassage.Text = My.Resources.lang.MasquerConcurrentSansPassage
        lblTraitementCalculerClassement.Text = My.Resources.lang.CalculerClassement & " :"
        btTraitementCalculerClassement.Text = My.Resources.lang.Calculer


        btOK.Text = My.Resources.lang.OK
        btAnnuler.Text = My.Resources.lang.Annuler
        btAppliquer.Text = My.Resources.lang.Appliquer
    End Sub

    Private Sub RemplirChamps()
        'Categories 
        Dim i As Integer
        ' Categories come from competitors that are not hidden. The same array fills the
        ' multiple-save list, the configuration combo and, further down, the neutralisation combo,
        ' so all three offer the same categories.
        Dim lstColumnsCategorie As String() = MesConcurrents.GetChampsDistinct("Categorie", "StatutMasquer = False")
        ' The order of these entries is the meaning of the stored CHPrecisionAffichage value: 0 is
        ' the millisecond and 3 the second.
        Dim listePrecisionTemps As String() = {"0.001 s", "0.01 s", "0.1 s", "1 s"}
        chklbConfigurationSauvegardeMultiple.Items.AddRange(lstColumnsCategorie)
        cbConfigurationCategorie.Items.AddRange(lstColumnsCategorie)

        'Statut
        Dim listeStatutsTemp(Constantes.CHAMPS_STATUTS.Length) As String
        listeStatutsTemp(0) = My.Resources.lang.Aucun
        For i = 1 To listeStatutsTemp.Length - 1
            listeStatutsTemp(i) = FormMain.MesIntitulesChamps(Constantes.CHAMPS_STATUTS(i - 1))
        Next
        cbConfigurationStatutTempsMaxCH.Items.AddRange(listeStatutsTemp)
        ' Each status combo starts on "none" until a category's configuration is loaded.
        cbConfigurationStatutTempsMaxCH.SelectedIndex = 0
        cbConfigurationStatutManqueCH.Items.AddRange(listeStatutsTemp)
        cbConfigurationStatutManqueCH.SelectedIndex = 0
        cbConfigurationStatutManqueSpeciale.Items.AddRange(listeStatutsTemp)
        cbConfigurationStatutManqueSpeciale.SelectedIndex = 0

        'Course 
        AfficherCourses(FormMain.MonEvenementOuvert.Path)

        'Parametres CH.
        If MonCH.Parametres.Count <> 0 Then
            ' Only the first row is read, matching the single row that Enregistrer writes. When
            ' the table is empty, the radio buttons keep their designer state.
            Dim mesParametres As DataSetCH.ParametresRow = CType(MonCH.Parametres.Rows(0), DataSetCH.ParametresRow)
            If mesParametres.UtiliserID Then
                rbTraitementUtiliserChampsID.Checked = True
            Else
                rbTraitementUtiliserChampsNumero.Checked = True
            End If
        End If

        'Modification neutralisation categorie
        cbModificationNeutralisationCategorie.Items.AddRange(lstColumnsCategorie)
        ' The first category is preselected so that the neutralisation group has a category from
        ' the start. An event with no visible competitors leaves it empty.
        If cbModificationNeutralisationCategorie.Items.Count > 0 Then
            cbModificationNeutralisationCategorie.SelectedIndex = 0
        End If

        'Modificaiton penalite
        ColModificationPenaliteStatut.Items.Add(My.Resources.lang.NePasChangerStatut)
        ColModificationPenaliteStatut.Items.AddRange(listeStatutsTemp)
        ' The anomaly kind is chosen by its index, so the order of these Adds fixes the meaning of
        ' each index. The early-start entry, index 7, is added only in rally mode, matching the
        ' enduro rule that has no false starts.
        With cbAnomaliesAfficher.Items
            .Add(My.Resources.lang.AnomalieToutesSpecialesCHManque)
            .Add(My.Resources.lang.AnomalieTousCHSpecialesManque)
            .Add(My.Resources.lang.AnomalieSpecialesManque)
            .Add(My.Resources.lang.AnomalieCHManque)
            .Add(My.Resources.lang.AnomaliePenalites)
            .Add(My.Resources.lang.AnomalieStatut)
            .Add(My.Resources.lang.AnomaliePenalites & " / " & My.Resources.lang.Concurrent)
        End With

        If Not ModeEnduro Then
            cbAnomaliesAfficher.Items.Add(My.Resources.lang.AnomalieDepartAnticipe)
        End If

        'Listes des concurrents
        Dim listeConcurrent As New List(Of ComboItemConcurrent)
        ' Hidden competitors are left out of every competitor combo. Each item keeps the Id as
        ' well as the number and name, so the Id stays at hand whichever field the passages are
        ' matched by.
        For Each monConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Rows
            If Not monConcurrent.StatutMasquer Then
                listeConcurrent.Add(New ComboItemConcurrent(monConcurrent.Id, monConcurrent.Numero, monConcurrent.Nom))
            End If
        Next
        listeConcurrent.Sort(New ItemConcurrentComparer)
        ' ToArray gives each combo its own array, so the four combos share the item objects but
        ' not a list.
        cbTraitementPassageManuelConcurrent.Items.AddRange(listeConcurrent.ToArray)
        cbPassagesConcurrent.Items.AddRange(listeConcurrent.ToArray)
        cbModificationsPenaliteConcurrent.Items.AddRange(listeConcurrent.ToArray)
        cbModificationNeutralisationConcurrent.Items.AddRange(listeConcurrent.ToArray)


        'Classement
        cbTraitementPrecisionTemps.Items.AddRange(listePrecisionTemps)

        ' The two ranking options are loaded from the program settings, which Enregistrer writes
        ' back.
        cbTraitementPrecisionTemps.SelectedIndex = FormDemarrage.MySettings.CHPrecisionAffichage
        chkClassementCopierConcurrentSansPassage.Checked = FormDemarrage.MySettings.CHAfficherCopierConcurrentSansPassage

        ' The penalty and neutralisation grids are filled last, once the competitor combos and the
        ' status column items they rely on exist.
        AfficherPenaliteConcurrent()
        AfficherNeutralisationConcurrent()
    End Sub

    Private Sub cbConfigurationCategorie_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbConfigurationCategorie.SelectedIndexChanged
        ' The grid and the special checkmarks are reset first, so a category with no saved
        ' configuration does not keep the previous category's checkpoints or specials.
        dgvConfigurationListeCH.Rows.Clear()

        ' Only second-level nodes, the specials under each race node, carry checkmarks that stand
        ' for the configuration. The top-level nodes are not touched.
        For i = 0 To tvConfigurationSelectionCourse.GetNodeCount(False) - 1
            For j = 0 To tvConfigurationSelectionCourse.Nodes(i).GetNodeCount(False) - 1
                tvConfigurationSelectionCourse.Nodes(i).Nodes(j).Checked = False
            Next
        Next


        If cbConfigurationCategorie.SelectedIndex = -1 Then
            ' With no category, only the empty entry row is left and every editing group is
            ' disabled, so nothing can be saved without a category.
            dgvConfigurationListeCH.RowCount = 1
            gbConfigurationListeCH.Enabled = False
            btConfigurationSauvegarderCH.Enabled = False
            gbConfigurationStatutConcurrent.Enabled = False
            gbConfigurationSelectionCourse.Enabled = False
            chklbConfigurationSauvegardeMultiple.Enabled = False
            Exit Sub
        Else
            gbConfigurationListeCH.Enabled = True
            btConfigurationSauvegarderCH.Enabled = True
            gbConfigurationStatutConcurrent.Enabled = True
            gbConfigurationSelectionCourse.Enabled = True
            chklbConfigurationSauvegardeMultiple.Enabled = True
        End If

        Dim mesLignesConfigCH As DataSetCH.ConfigCHRow()
        Dim mesLignesSpeciales As DataSetCH.SpecialesCHRow()
        Dim mesLignesTempsCH As DataSetCH.TempsCHRow()

        ' Quotes are doubled for the DataTable.Select filter. Example: category L'Open becomes
        ' 'L''Open' in the expression, which would otherwise end the string early.
        Dim nomCategorieFormatFiltre As String = Me.cbConfigurationCategorie.Text.Replace("'", "''")

        mesLignesConfigCH = CType(MonCH.ConfigCH.Select("Categorie='" & nomCategorieFormatFiltre & "'"), DataSetCH.ConfigCHRow())
        mesLignesTempsCH = CType(MonCH.TempsCH.Select("Categorie='" & nomCategorieFormatFiltre & "'"), DataSetCH.TempsCHRow())
        mesLignesSpeciales = CType(MonCH.SpecialesCH.Select("Categorie='" & nomCategorieFormatFiltre & "'"), DataSetCH.SpecialesCHRow())

        ' Only the first ConfigCH row of the category is used. Without one, the defaults are 30
        ' for the maximum delay, index 1 (status CHAMPS_STATUTS(0)) for that delay, and index 2
        ' (CHAMPS_STATUTS(1)) for a missing CH or special.
        If mesLignesConfigCH.Length > 0 Then
            numConfigurationTempsMaxCH.Value = mesLignesConfigCH(0).RetardMax
            cbConfigurationStatutTempsMaxCH.SelectedIndex = mesLignesConfigCH(0).StatutRetardMax
            cbConfigurationStatutManqueCH.SelectedIndex = mesLignesConfigCH(0).StatutManqueCH
            cbConfigurationStatutManqueSpeciale.SelectedIndex = mesLignesConfigCH(0).StatutManqueSpeciale
        Else
            numConfigurationTempsMaxCH.Value = 30
            cbConfigurationStatutTempsMaxCH.SelectedIndex = 1
            cbConfigurationStatutManqueCH.SelectedIndex = 2
            cbConfigurationStatutManqueSpeciale.SelectedIndex = 2
        End If

        ' One row more than the saved checkpoints leaves the entry row at the end. Setting
        ' RowCount adds the rows and triggers the renumbering in RowsAdded.
        dgvConfigurationListeCH.RowCount = mesLignesTempsCH.Length + 1

        If mesLignesTempsCH.Length > 0 Then
            For i = 0 To mesLignesTempsCH.Length - 1
                With dgvConfigurationListeCH.Rows(i)
                    .Cells("ColConfigurationCHReel").Value = mesLignesTempsCH(i).CH
                    ' The loop number is optional: a null BoucleCH leaves its cell empty rather
                    ' than showing 0.
                    If Not mesLignesTempsCH(i).IsBoucleCHNull Then
                        .Cells("ColConfigurationBoucleCH").Value = mesLignesTempsCH(i).BoucleCH
                    End If
                    .Cells("ColConfigurationTemps").Value = mesLignesTempsCH(i).TempsMin
                    .Cells("ColConfigurationAutoriserPointageAvance").Value = mesLignesTempsCH(i).AutoriserPointageAvance
                End With
            Next
        End If

        For i = 0 To mesLignesSpeciales.Length - 1
            Dim pathSpeciale As String
            ' Rooted and relative names are both turned into a path under REPERTOIRE_DATA, then
            ' compared with the tree node Tag by their part under Data, whatever the separators
            ' (the race list can give "/" before the file name, as under Mono).
            If IO.Path.IsPathRooted(mesLignesSpeciales(i).Nom) Then
                pathSpeciale = Constantes.REPERTOIRE_DATA & "\" & Fichiers.ObtenirRepertoireSousChaine(mesLignesSpeciales(i).Nom, "Data")
            Else
                pathSpeciale = Constantes.REPERTOIRE_DATA & "\" & mesLignesSpeciales(i).Nom
            End If
            For j = 0 To tvConfigurationSelectionCourse.GetNodeCount(False) - 1
                For k = 0 To tvConfigurationSelectionCourse.Nodes(j).GetNodeCount(False) - 1
                    ' Exit For leaves only the loop over the specials of one race node. The other
                    ' race nodes are still searched, so each node whose Tag matches gets checked.
                    If Fichiers.ObtenirRepertoireSousChaine(pathSpeciale, "Data") = Fichiers.ObtenirRepertoireSousChaine(tvConfigurationSelectionCourse.Nodes(j).Nodes(k).Tag.ToString, "Data") Then
                        tvConfigurationSelectionCourse.Nodes(j).Nodes(k).Checked = True
                        Exit For
                    End If
                Next
            Next
        Next
    End Sub

    Private Sub btConfigurationListeCHHaut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConfigurationListeCHHaut.Click
        ' The move works on exactly one selected row, and the first row cannot move up.
        If dgvConfigurationListeCH.SelectedRows.Count = 1 Then
            Dim indexLigneSelectionnee As Integer = dgvConfigurationListeCH.SelectedRows(0).Index
            If indexLigneSelectionnee <> 0 Then
                With dgvConfigurationListeCH.SelectedRows(0)
                    ' The copy is inserted above, which pushes the original down by one before it
                    ' is removed. Example: row 3 selected, copy at 2, original now at 4,
                    ' RemoveAt(4), row 2 selected. Every cell but the index is carried over, in
                    ' column order, and the index cell is renumbered by RowsAdded.
                    dgvConfigurationListeCH.Rows.Insert(indexLigneSelectionnee - 1, 0, .Cells("ColConfigurationCHReel").Value, .Cells("ColConfigurationBoucleCH").Value, .Cells("ColConfigurationTemps").Value, .Cells("ColConfigurationAutoriserPointageAvance").Value)
                End With
                dgvConfigurationListeCH.Rows.RemoveAt(indexLigneSelectionnee + 1)
                dgvConfigurationListeCH.ClearSelection()
                ' The moved row is selected again at its new place and scrolled to the top of the
                ' view, which also raises SelectionChanged and refreshes the Up and Down buttons.
                dgvConfigurationListeCH.Rows(indexLigneSelectionnee - 1).Selected = True
                dgvConfigurationListeCH.FirstDisplayedScrollingRowIndex = indexLigneSelectionnee - 1
            End If
        End If
    End Sub

    Private Sub btConfigurationListeCHBas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConfigurationListeCHBas.Click
        If dgvConfigurationListeCH.SelectedRows.Count = 1 Then
            Dim indexLigneSelectionnee As Integer = dgvConfigurationListeCH.SelectedRows(0).Index
            ' RowCount - 2 is the last real checkpoint, because the last row is the entry row;
            ' that checkpoint cannot move below the entry row.
            If indexLigneSelectionnee <> dgvConfigurationListeCH.RowCount - 2 Then
                With dgvConfigurationListeCH.SelectedRows(0)
                    ' The copy is inserted two rows below and the original, which keeps its index,
                    ' is removed. Example: row 2 selected, copy inserted at 4, RemoveAt(2), so the
                    ' copy moves up to 3, which is then selected.
                    dgvConfigurationListeCH.Rows.Insert(indexLigneSelectionnee + 2, 0, .Cells("ColConfigurationCHReel").Value, .Cells("ColConfigurationBoucleCH").Value, .Cells("ColConfigurationTemps").Value, .Cells("ColConfigurationAutoriserPointageAvance").Value)
                End With
                dgvConfigurationListeCH.Rows.RemoveAt(indexLigneSelectionnee)
                dgvConfigurationListeCH.ClearSelection()
                dgvConfigurationListeCH.Rows(indexLigneSelectionnee + 1).Selected = True
                dgvConfigurationListeCH.FirstDisplayedScrollingRowIndex = indexLigneSelectionnee + 1
            End If
        End If
    End Sub

    Private Sub NumeroterIndexCH()
        ' The loop numbers every row, the entry row included, so that row shows the next CH index,
        ' n+1. When only the entry row is left, no number is written.
        If dgvConfigurationListeCH.RowCount > 1 Then
            For i = 0 To dgvConfigurationListeCH.RowCount - 1
                dgvConfigurationListeCH.Rows(i).Cells("ColConfigurationIndexCH").Value = i + 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Every insert, removal or change of RowCount, including the Up and Down moves, renumbers all
    ''' rows. The index column therefore always follows the position of the row in the grid.
    ''' </summary>
    Private Sub dgvConfigurationListeCH_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvConfigurationListeCH.RowsAdded
        NumeroterIndexCH()
    End Sub

    Private Sub dgvConfigurationListeCH_RowsRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgvConfigurationListeCH.RowsRemoved
        NumeroterIndexCH()
    End Sub

    Private Sub dgvConfigurationListeCH_RowValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvConfigurationListeCH.RowValidating
        Dim myRow As DataGridViewRow = dgvConfigurationListeCH.Rows(e.RowIndex)
        Dim numero As Integer

        ' The error is cleared first, so a row that now passes loses its old error icon.
        myRow.ErrorText = ""

        ' The empty entry row can be left without validation. Only rows actually in use must carry
        ' a checkpoint and a time.
        If myRow.IsNewRow Then Exit Sub

        If myRow.Cells("ColConfigurationCHReel").Value IsNot Nothing Then
            ' The displayed text is parsed as an invariant integer only to check it; the parsed
            ' value is thrown away. Example: "12" passes, "-3" passes because a leading sign is
            ' allowed, and "12.5" or "abc" cancels the move off the row.
            If Not Integer.TryParse(myRow.Cells("ColConfigurationCHReel").FormattedValue.ToString, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, numero) Then
                e.Cancel = True
                myRow.ErrorText = My.Resources.lang.MsgNombreInvalide
            End If
        Else
            ' When both cells are empty, this edit is overridden below and focus ends on the time
            ' cell. The grid refuses a change of current cell while it validates a row, so the
            ' move waits until the validation is over.
            e.Cancel = True
            myRow.ErrorText = My.Resources.lang.MsgNombreInvalide
            Me.BeginInvoke(New Action(Sub() EditerCellule(myRow.Cells("ColConfigurationCHReel"))))
        End If

        If myRow.Cells("ColConfigurationTemps").Value IsNot Nothing Then
            ' The time cell follows the same rule as the checkpoint cell. Any failure keeps the
            ' user on the row until both cells hold integers.
            If Not Integer.TryParse(myRow.Cells("ColConfigurationTemps").FormattedValue.ToString, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, numero) Then
                e.Cancel = True
                myRow.ErrorText = My.Resources.lang.MsgNombreInvalide
            End If
        Else
            e.Cancel = True
            myRow.ErrorText = My.Resources.lang.MsgNombreInvalide
            ' If only the time is missing, this deferred edit alone runs, and focus goes to the
            ' time cell.
            Me.BeginInvoke(New Action(Sub() EditerCellule(myRow.Cells("ColConfigurationTemps"))))
        End If

    End Sub

    Private Sub EditerCellule(ByVal Cellule As DataGridViewCell)
        ' Setting CurrentCell before BeginEdit puts the named cell in edit mode. The True argument
        ' selects its whole content, so typing replaces it.
        dgvConfigurationListeCH.CurrentCell = Cellule
        dgvConfigurationListeCH.BeginEdit(True)
    End Sub

    Private Sub dgvConfigurationListeCH_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvConfigurationListeCH.SelectionChanged
        ' Copy and Delete need at least one selected row. The entry row counts too, so selecting
        ' only that row still enables them.
        If dgvConfigurationListeCH.SelectedRows.Count > 0 Then
            btConfigurationCopier.Enabled = True
            btConfigurationSupprimer.Enabled = True
        Else
            btConfigurationCopier.Enabled = False
            btConfigurationSupprimer.Enabled = False
        End If

        ' Up and Down need exactly one selected row and at least one real checkpoint.
        If dgvConfigurationListeCH.SelectedRows.Count = 1 AndAlso dgvConfigurationListeCH.RowCount > 1 Then
            Dim indexLigne As Integer = dgvConfigurationListeCH.SelectedRows(0).Index
            ' A middle row can go both ways, the first row only down, and the last real row only
            ' up. With a single checkpoint, index 0 also equals RowCount - 2; the first branch
            ' that matches enables Down, and the Down click's own check then stops the move.
            If indexLigne <> 0 AndAlso indexLigne < dgvConfigurationListeCH.RowCount - 2 Then
                btConfigurationListeCHHaut.Enabled = True
                btConfigurationListeCHBas.Enabled = True
            ElseIf indexLigne = 0 Then
                btConfigurationListeCHHaut.Enabled = False
                btConfigurationListeCHBas.Enabled = True
            ElseIf indexLigne = dgvConfigurationListeCH.RowCount - 2 Then
                btConfigurationListeCHHaut.Enabled = True
                btConfigurationListeCHBas.Enabled = False
            Else
                ' This branch is reached when the selected row is the entry row, which cannot be
                ' moved.
                btConfigurationListeCHHaut.Enabled = False
                btConfigurationListeCHBas.Enabled = False
            End If
        Else
            btConfigurationListeCHHaut.Enabled = False
            btConfigurationListeCHBas.Enabled = False
        End If
    End Sub

    Private Sub btConfigurationCopier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConfigurationCopier.Click
        ' Each copy replaces the previous clipboard content of the grid instead of adding to it.
        RowCopyCH = New ArrayList
        ' The loop stops before the new-entry row. RowCopyCH is flat, with four values per
        ' selected row (checkpoint, loop, time, early clocking allowed), in grid order rather than
        ' selection order. Whatever reads it must take the values in groups of four.
        For i = 0 To dgvConfigurationListeCH.RowCount - 2
            If dgvConfigurationListeCH.Rows(i).Selected Then
                RowCopyCH.Add(dgvConfigurationListeCH.Rows(i).Cells("ColConfigurationCHReel").Value)
                RowCopyCH.Add(dgvConfigurationListeCH.Rows(i).Cells("ColConfigurationBoucleCH").Value)
                RowCopyCH.Add(dgvConfigurationListeCH.Rows(i).Cells("ColConfigurationTemps").Value)
                RowCopyCH.Add(dgvConfigurationListeCH.Rows(i).Cells("ColConfigurationAutoriserPointageAvance").Value)
            End If
        Next
        ' Paste stays enabled from the first copy on, because RowCopyCH lasts for the life of the
        ' form and can be pasted into another category.
        btConfigurationColler.Enabled = True
    End Sub
End Class
