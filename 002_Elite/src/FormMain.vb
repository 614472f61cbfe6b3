' Main window of the program, which hosts four views (FormGestion, FormChronometrage,
' FormChampionnat, FormDatabase) as borderless child forms that all fill the right panel of
' SplitContainer1. A left Menu control sits in the other panel, and its tree is reloaded for
' whichever view is active. FormMain_Load builds that menu and the race combo box, docks the
' views, then hands the last recorded event path to OuvrirEvenement. MenuGauche_BoutonClick is the
' one place that switches views: it sets IndexFormActive, shows or hides the timing-only toolbar
' items, and reloads the tree and the last chosen node. The keyboard handler and the event menus
' read IndexFormActive and the shared flags EpreuveLectureSeule and EpreuveRepertoireReseau to
' decide which actions are allowed.
Imports MyFunctions.Fonctions
Imports MyFunctions.Fichiers
Imports MyFunctions.Constantes
Imports MyNetwork.Constantes
Imports MyNetwork.Reseau
Imports MyFunctions.ExceptionsCom
Imports MyConnections.ConstantesDatabase
Imports MyConnections.ConnexionDatabase
Imports MyControls

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents tsslClientsConnectes As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslClientsConnectesValeur As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsmiLynxCamera As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsslLynxCamera As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslBruit2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslBruit3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslBruit4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslBruit5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslBruit6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslBruit7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslBruit8 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslBruit9 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsbLynxCamera As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmiInformationDrapeauJaune As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiLangueJaponais As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHistoriqueMessages As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHistoriqueSurveillanceDrapeauJaune As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImprimerTeteCourse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFenetreSystemesChronometrage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiActiverEtatChronometres As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiChronoIdentificationDepart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiHistoriqueActions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbBroadcastPassage As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Created in FormMain_Load rather than by the designer, so it is Nothing until Load runs. Its
    ''' BoutonClick event is handled by MenuGauche_BoutonClick.
    ''' </summary>
    Friend WithEvents MenuGauche As Menu
    ''' <summary>
    ''' Created in FormMain_Load and hosted in tsMenuIcone just after tsbChronoCourseEnCours.
    ''' RemplirListeCourse fills it from the top-level tree nodes, and only the timing view shows
    ''' it.
    ''' </summary>
    Friend WithEvents cbiChronoListeCourse As ComboBoxIcon

    ''' <summary>
    ''' Stays at zero until the first MenuGauche_BoutonClick, which matches none of the view
    ''' branches in FormMain_KeyDown. tsmiEvenementParametre_Click tests for zero before rebuilding
    ''' the view.
    ''' </summary>
    Friend IndexFormActive As FormActive
    'Répertoire Réseau
    Friend Shared EpreuveLectureSeule As Boolean
    Friend Shared EpreuveRepertoireReseau As Boolean

    Private WithEvents MonFTP As FTP

    ''' <summary>
    ''' Ctrl+digit switches views: Ctrl+1 opens index 4, Ctrl+2 index 1, Ctrl+3 index 2 and Ctrl+4
    ''' index 3. Other keys are routed by IndexFormActive to the active view's F1 help, Delete and
    ''' timing shortcuts.
    ''' </summary>
    Private Sub FormMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control Then    'Touche "ctrl" enfoncée
            If e.KeyCode = Windows.Forms.Keys.D1 Then
                Me.MenuGauche_BoutonClick(4)
                e.Handled = True
            ElseIf e.KeyCode = Windows.Forms.Keys.D2 Then
                Me.MenuGauche_BoutonClick(1)
                e.Handled = True
            ElseIf e.KeyCode = Windows.Forms.Keys.D3 Then
                Me.MenuGauche_BoutonClick(2)
                e.Handled = True
            ElseIf e.KeyCode = Windows.Forms.Keys.D4 Then
                Me.MenuGauche_BoutonClick(3)
                e.Handled = True
            End If
        Else
            If IndexFormActive = FormActive.Gestion Then
                ' The guard runs before the Select, so in these cases even F1 help is swallowed.
                ' The extra condition only applies while FormGestion shows a race node of a
                ' network event whose race is running in the timing view.
                If FormMain.EpreuveLectureSeule OrElse (FormGestion.Affichage = TypeNoeudGestion.Course AndAlso FormMain.EpreuveRepertoireReseau AndAlso FormChronometrage.AfficherParamCourse.StatutCourse = StatutFile.Running) Then
                    e.Handled = True
                    Exit Sub
                End If
                Select Case e.KeyCode
                    Case Windows.Forms.Keys.Delete
                        ' Delete acts only when at least one row is selected, but e.Handled is set
                        ' either way, so the key is consumed even on an empty selection.
                        If FormGestion.dgvGestion.SelectedRows.Count >= 1 Then
                            FormGestion.SupprimerConcurrents(FormGestion.dgvGestion.GetIdConcurrentsSelected)
                        End If
                        e.Handled = True
                    Case Windows.Forms.Keys.F1
                        Help.ShowHelp(Me, ObtenirFichierAide, "03. Gestion des courses\01. Presentation.html")
                        e.Handled = True
                End Select
            ElseIf IndexFormActive = FormActive.Chronometrage Then
                ' Flags, manual laps and deletions are blocked on read-only events, and when a
                ' race is running on a network event.
                If FormMain.EpreuveLectureSeule OrElse (FormMain.EpreuveRepertoireReseau AndAlso FormChronometrage.AfficherParamCourse.StatutCourse = StatutFile.Running) Then
                    e.Handled = True
                    Exit Sub
                End If
                Select Case e.KeyCode
                    Case Windows.Forms.Keys.F1
                        Help.ShowHelp(Me, ObtenirFichierAide, "04. Chronométrage\01. Presentation.html")
                        e.Handled = True
                    Case Windows.Forms.Keys.F5
                        FormChronometrage.DrapeauVert(0, "")
                        e.Handled = True
                    Case Windows.Forms.Keys.F6
                        FormChronometrage.DrapeauJaune(0, "")
                        e.Handled = True
                    Case Windows.Forms.Keys.F7
                        FormChronometrage.DrapeauRouge()
                        e.Handled = True
                    Case Windows.Forms.Keys.F8
                        FormChronometrage.DrapeauDamier(-1)
                        e.Handled = True
                    Case Keys.F10
                        ' frmCompteur can be Nothing when the lap counter window has not been
                        ' created, and then F10 only consumes the key.
                        If FormChronometrage.frmCompteur IsNot Nothing Then
                            FormChronometrage.frmCompteur.ResetPassage()
                        End If
                        e.Handled = True
                    Case Keys.F12 'Si jamais le programme fait un arrêt d'urgence on appuye sur F12 pour enregistrer un passage
                        ' Manual passes are refused while the race status is Off; any other
                        ' status, running or not, lets F12 through.
                        If FormChronometrage.AfficherParamCourse.StatutCourse <> StatutFile.Off Then
                            FormChronometrage.AjouterPassageManuel(0, 1, 0, True)
                        End If
                        e.Handled = True
                    Case Windows.Forms.Keys.Delete
                        If FormChronometrage.dgvClassement.SelectedRows.Count >= 1 Then
                            FormChronometrage.SupprimerConcurrents(FormChronometrage.dgvClassement.GetIdConcurrentsSelected)
                        End If
                        e.Handled = True
                End Select
            ElseIf IndexFormActive = FormActive.Championnat Then
                ' The championship view and the database view check only the read-only flag.
                ' Unlike the two views above, they are not blocked by a running race on a network
                ' event.
                If FormMain.EpreuveLectureSeule Then
                    e.Handled = True
                    Exit Sub
                End If
                Select Case e.KeyCode
                    Case Windows.Forms.Keys.F1
                        Help.ShowHelp(Me, ObtenirFichierAide, "05. Championnat\01. Presentation.html")
                        e.Handled = True
                    Case Windows.Forms.Keys.Delete
                        If FormChampionnat.dgvChampionnat.SelectedRows.Count >= 1 Then
                            FormChampionnat.SupprimerConcurrents(FormChampionnat.dgvChampionnat.GetIdConcurrentsSelected)
                        End If
                        e.Handled = True
                End Select
            ElseIf IndexFormActive = FormActive.BaseDonnee Then
                If FormMain.EpreuveLectureSeule Then
                    e.Handled = True
                    Exit Sub
                End If
                Select Case e.KeyCode
                    Case Windows.Forms.Keys.F1
                        Help.ShowHelp(Me, ObtenirFichierAide, "02. Base de données\01. Presentation.html")
                        e.Handled = True
                    Case Windows.Forms.Keys.Delete
                        If FormDatabase.dgvDatabase.SelectedRows.Count >= 1 Then
                            FormDatabase.SupprimerConcurrents(FormDatabase.dgvDatabase.GetIdConcurrentsSelected)
                        End If
                        e.Handled = True
                End Select
            End If
        End If
    End Sub

    'Epreuve ouverte et concurrents affichés
    Friend MonEvenementOuvert As Evenement
    Friend ConcurrentsAfficher As Concurrents
    ''' <summary>
    ''' Created with the form, whereas MonEvenementOuvert, ConcurrentsAfficher and
    ''' MesIntitulesChamps start as Nothing and are set later; MesIntitulesChamps is set in
    ''' FormMain_Load.
    ''' </summary>
    Friend MesConcurrentsCopies As New ConcurrentsCopies
    Friend MaCourseEnCours As New CourseEnCours
    Friend MesIntitulesChamps As IntituleChamps
    ''' <summary>
    ''' Colonnes retirées des modèles de colonnes (grilles, TV, broadcast) : aucune.
    ''' </summary>
    Friend ColonnesSupprimer() As String = New String() {}
    ''' <summary>
    ''' Complément du titre de la fenêtre pour une épreuve en réseau ou en lecture seule.
    ''' </summary>
    Friend TexteInfo As String = ""
    ''' <summary>
    ''' Set to True only as the last step of FormMain_Load, so it is still False during the
    ''' OuvrirEvenement call made there.
    ''' </summary>
    Friend ChargementOK As Boolean = False
    'Dernier noeud choisi dans chaque vue (le Tag du noeud)
    Friend GestionDernierNoeud As String = ""
    ''' <summary>
    ''' Each value is compared with Tag.ToString of the top-level tree nodes by SelectionnerNoeud,
    ''' and with combo item tags by SelectionneComboItemListeCourse.
    ''' </summary>
    Friend ChronoDernierNoeud As String = ""
    Friend ChampionnatDernierNoeud As String = ""
    Friend DatabaseDernierNoeud As String = ""

    ''' <summary>
    ''' InitializeComponent creates only the designer controls; MenuGauche and cbiChronoListeCourse
    ''' are built later in FormMain_Load.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is the designer's container; the views hosted in Panel2 are child controls
        ' and are not handled here.
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Crée le menu de gauche et la liste des courses, place les quatre vues dans la fenêtre et
    ''' rouvre la dernière épreuve.
    ''' </summary>
    Private Sub FormMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Built before AfficheTexteCulture and before any event is opened, so the field labels
        ' exist when the first view is filled.
        MesIntitulesChamps = New IntituleChamps(FormDemarrage.MySettings.Langue)
        AfficheTexteCulture()
        ' These items are set visible once here and never touched by MenuGauche_BoutonClick, so
        ' they stay in every view.
        tsmiMiseAJourAutomatique.Checked = FormDemarrage.MySettings.VerifierMAJ
        ' Impression, import et export servent dans toutes les vues
        For Each Item As ToolStripItem In New ToolStripItem() {tsbSeparateur4, tsbImprimer, tsbImprimerClassementRapide, tsbSeparateur5, tsbImporter, tsbExporter}
            Item.Visible = True
        Next

        ' Must be created and added before OuvrirEvenement or any MenuGauche_BoutonClick runs,
        ' because those paths use MenuGauche.tvCourse through RemplirListeCourse and
        ' SelectionnerNoeud.
        MenuGauche = New Menu
        MenuGauche.Dock = DockStyle.Fill
        SplitContainer1.Panel1.Controls.Add(MenuGauche)

        cbiChronoListeCourse = New ComboBoxIcon
        cbiChronoListeCourse.DropDownStyle = ComboBoxStyle.DropDownList
        cbiChronoListeCourse.Width = 250
        ' Inserted at one past the index of tsbChronoCourseEnCours; for example, if that button is
        ' item 5 the combo becomes item 6. A ToolStripControlHost is what lets an ordinary control
        ' sit inside a ToolStrip.
        tsMenuIcone.Items.Insert(tsMenuIcone.Items.IndexOf(tsbChronoCourseEnCours) + 1, New ToolStripControlHost(cbiChronoListeCourse))

        ' TopLevel must be False before a Form can be added to another control's Controls
        ' collection, or WinForms throws. All four views are docked Fill in the same panel, so
        ' only Show and Hide decide which one is seen.
        For Each MaVue As Form In New Form() {FormGestion, FormChronometrage, FormChampionnat, FormDatabase}
            MaVue.TopLevel = False
            MaVue.FormBorderStyle = FormBorderStyle.None
            MaVue.Dock = DockStyle.Fill
            SplitContainer1.Panel2.Controls.Add(MaVue)
        Next

        ' Only the first entry of DernierEvt is used, joined to REPERTOIRE_DATA. When that entry
        ' is empty, an empty path is passed instead.
        If FormDemarrage.MySettings.DernierEvt(0) <> "" Then
            OuvrirEvenement(REPERTOIRE_DATA & "\" & FormDemarrage.MySettings.DernierEvt(0))
        Else
            OuvrirEvenement("")
        End If
        ' Marks the end of start-up for code that tests this flag.
        ChargementOK = True
    End Sub

    ''' <summary>
    ''' Textes des menus, des boutons (leur info-bulle) et de la barre d'état dans la langue de
    ''' l'interface ; les noms de produits (TV, FFM, OLED Messenger, Lynx Camera...) restent ceux du modèle.
    ''' </summary>
    Friend Sub AfficheTexteCulture()
        'Menus
        tsmiEvenement.Text = My.Resources.lang.Fichier
        ' Friend, so it can be called again to relabel the menus after a language change. The lang
        ' resources resolve against the thread's current UI culture unless their Culture property
        ' is set.
        tsmiOuvrirEvenement.Text = My.Resources.lang.OuvrirEvenement
        tsmiEvenementRecent.Text = My.Resources.lang.EvenementRecent
        tsmiEvenementParametre.Text = My.Resources.lang.ParametresEvenement
        tsmiImporterEvenementCourse.Text = My.Resources.lang.ImporterEvenement
        tsmiExporterEvenementCourse.Text = My.Resources.lang.ExporterEvenement
        tsmiQuitter.Text = My.Resources.lang.Quitter
        tsmiConcurrent.Text = My.Resources.lang.Concurrent
        tsmiCopier.Text = My.Resources.lang.Copier
        tsmiColler.Text = My.Resources.lang.Coller
        tsmiSelectAll.Text = My.Resources.lang.SelectionnerTout
        tsmiPositionDepartConcurrent.Text = My.Resources.lang.OrdreDepart
        tsmiHoraireDepartConcurrent.Text = My.Resources.lang.HoraireDepart
        tsmiDistanceConcurrents.Text = My.Resources.lang.Distance
        tsmiAttributionTRConcurrent.Text = My.Resources.lang.AttribuerTR
        tsmiRechercherConcurrent.Text = My.Resources.lang.Rechercher
        tsmiChronoCourse.Text = My.Resources.lang.Course
        tsmiChronoCourseModifier.Text = My.Resources.lang.ModifierCourse
        tsmiChronoDossierModifier.Text = My.Resources.lang.ModifierDossier
        tsmiChronoIdentificationDepart.Text = My.Resources.lang.IdentifierHorairesDepart
        tsmiChronoCourseProchaine.Text = My.Resources.lang.CourseSuivante
        tsmiChronoCompteur.Text = My.Resources.lang.CompteurPassage
        tsmiInformationDrapeauJaune.Text = My.Resources.lang.SurveillanceDrapeauJaune
        tsmiHistoriqueSurveillanceDrapeauJaune.Text = My.Resources.lang.HistoriqueSurveillanceDrapeauJaune
        tsmiHistoriqueMessages.Text = My.Resources.lang.HistoriqueMessagesTV
        tsmiHistoriqueActions.Text = My.Resources.lang.HistoriqueActions
        tsmiChronoCourseRecalculerClassement.Text = My.Resources.lang.CalculerClassement
        tsmiChronoTrierPassage.Text = My.Resources.lang.TrierPassages
        tsmiChronoCourseReset.Text = My.Resources.lang.RemiseAZero
        tsmiActiverEtatChronometres.Text = My.Resources.lang.AfficherEtatDecodeurs
        tsmiParametres.Text = My.Resources.lang.Parametres
        tsmiChronometres.Text = My.Resources.lang.Decodeur
        tsmiPanneau.Text = My.Resources.lang.Panneau
        tsmiBroadcasting.Text = My.Resources.lang.Broadcast
        tsmiLangue.Text = My.Resources.lang.Langue
        tsmiLangueAnglais.Text = My.Resources.lang.Anglais
        tsmiLangueFrancais.Text = My.Resources.lang.Francais
        tsmiLangueEspagnol.Text = My.Resources.lang.Espagnol
        tsmiLangueAllemand.Text = My.Resources.lang.Allemand
        tsmiLangueRusse.Text = My.Resources.lang.Russe
        tsmiLanguePortugais.Text = My.Resources.lang.Portugais
        tsmiLanguePaysBas.Text = My.Resources.lang.Neerlandais
        tsmiLangueChine.Text = My.Resources.lang.Chinois
        tsmiLangueJaponais.Text = My.Resources.lang.Japonais
        tsmiOptions.Text = My.Resources.lang.Options
        tsmiImporterDatabaseFFM.Text = My.Resources.lang.ImporterBaseFFM
        tsmiImporterConcurrentFFM.Text = My.Resources.lang.ImporterEngagesFFM
        tsmiExporterConcurrentFFM.Text = My.Resources.lang.ExporterResultatsFFM
        tsmiCodeCategorieFFM.Text = My.Resources.lang.CodesCategoriesFFM
        ' These two labels are built by concatenation, so their word order is fixed here rather
        ' than in the resource strings.
        tsmiCHEnduro.Text = My.Resources.lang.CH & " Enduro"
        tsmiCHRallye.Text = My.Resources.lang.CH & " " & My.Resources.lang.Rallye
        tsmiModuleTriathlon.Text = My.Resources.lang.Triathlon
        tsmiModuleCalculEcartResultat.Text = My.Resources.lang.EcartsPremier
        tsmiModuleCalculPourcentageResultat.Text = My.Resources.lang.PourcentagesPremier
        tsmiModuleNiveauDecodeur.Text = My.Resources.lang.NiveauxTranspondeurs
        tsmiModuleFourchetteDecodeur.Text = My.Resources.lang.FourchettesNiveaux
        tsmiSynchronisationHorloge.Text = My.Resources.lang.SynchroniserHorloge
        tsmiFenetreSystemesChronometrage.Text = My.Resources.lang.InfoDecodeur
        tsmiExportXML.Text = My.Resources.lang.ExportXML
        tsmiAide.Text = My.Resources.lang.AideElite
        tsmiMiseAJourAutomatique.Text = My.Resources.lang.MiseAJourAutomatique
        tsmiMiseAJour.Text = My.Resources.lang.RechercherMiseAJour
        tsmiReparerElite.Text = My.Resources.lang.ReparerEvenement
        tsmiInformationElite.Text = My.Resources.lang.AProposElite

        'Barre d'outils (le texte sert d'info-bulle)
        tsbDatabaseFiltre.Text = My.Resources.lang.FiltreConcurrent
        ' On toolbar buttons that show only images, Text serves as the tooltip.
        tsbConcurrentMasquer.Text = My.Resources.lang.MasquerConcurrentsMasques
        tsbChronoCourseEnCours.Text = My.Resources.lang.CourseEnCours
        tsbChronoDrapeauVert.Text = My.Resources.lang.DrapeauVert
        tsbChronoDrapeauJaune.Text = My.Resources.lang.DrapeauJaune
        tsbChronoDrapeauRouge.Text = My.Resources.lang.DrapeauRouge
        tsbChronoDrapeauDamier.Text = My.Resources.lang.DrapeauDamier
        tsbChronoStop.Text = My.Resources.lang.Arreter
        tsbChronoDefilementPassage.Text = My.Resources.lang.SuivreDernierPassage
        tsbChronoAfficherIntermediaire.Text = My.Resources.lang.AfficherPassagesIntermediaires
        tsbImprimer.Text = My.Resources.lang.Imprimer
        tsbImprimerClassementRapide.Text = My.Resources.lang.ImprimerClassementRapide
        tsbTVAfficherResultat.Text = My.Resources.lang.AfficherResultatTV
        tsbTVBloquerAffichage.Text = My.Resources.lang.BloquerAffichageTV
        tsbTVAfficherMessage.Text = My.Resources.lang.MessageTV
        tsbImporter.Text = My.Resources.lang.Importer
        tsbExporter.Text = My.Resources.lang.Exporter
        tsbBroadcast.Text = My.Resources.lang.BroadcastClassement
        tsbBroadcastPassage.Text = My.Resources.lang.BroadcastPassages

        'Menus des boutons d'impression, d'import et d'export
        tsmiImprimerClassement.Text = My.Resources.lang.Classement
        ' Items of the print, import and export drop-downs.
        tsmiImprimerGrilleDepart.Text = My.Resources.lang.GrilleDepart
        tsmiImprimerPassageConcurrent.Text = My.Resources.lang.Passages
        tsmiImprimerLapChart.Text = My.Resources.lang.LapChart
        tsmiImprimerHistorique.Text = My.Resources.lang.HistoriquePassages
        tsmiImprimerTeteCourse.Text = My.Resources.lang.TeteCourseTours
        tsmiImporterConcurrentFichier.Text = My.Resources.lang.ImporterConcurrents
        tsmiImporterCourseReseau.Text = My.Resources.lang.ImporterCourse
        tsmiImporterPassageCarteSD.Text = My.Resources.lang.PassagesCarteSD
        tsmiExporterConcurrentFichier.Text = My.Resources.lang.ExporterConcurrents
        tsmiExporterCourseFichier.Text = My.Resources.lang.ExporterCourse
        tsmiExporterCourseFichierFTP.Text = My.Resources.lang.ExporterCourseFTP
        tsmiExporterPassageFichier.Text = My.Resources.lang.ExporterPassages

        'Menus contextuels de la gestion et du championnat
        tsmiGestionDossier.Text = My.Resources.lang.Groupe
        tsmiGestionDossierCreer.Text = My.Resources.lang.Creer
        tsmiGestionDossierModifier.Text = My.Resources.lang.Modifier
        tsmiGestionDossierSupprimer.Text = My.Resources.lang.Supprimer
        tsmiGestionDossierCopierConcurrents.Text = My.Resources.lang.CopierConcurrents
        tsmiGestionCourse.Text = My.Resources.lang.Course
        tsmiGestionCourseCreer.Text = My.Resources.lang.Creer
        tsmiGestionCourseModifier.Text = My.Resources.lang.Modifier
        tsmiGestionCourseSupprimer.Text = My.Resources.lang.Supprimer
        tsmiGestionCourseCopier.Text = My.Resources.lang.Copier
        tsmiGestionCoursePassageCopier.Text = My.Resources.lang.CopierAvecPassages
        tsmiGestionFusion.Text = My.Resources.lang.Fusion
        tsmiGestionFusionCreer.Text = My.Resources.lang.Creer
        tsmiGestionFusionRecalculer.Text = My.Resources.lang.Recalculer
        tsmiGestionFusionModifier.Text = My.Resources.lang.Modifier
        tsmiGestionFusionSupprimer.Text = My.Resources.lang.Supprimer
        tsmiGestionFusionAttribuerPoints.Text = My.Resources.lang.AttribuerTablePoints
        tsmiGestionCopieConcurrent.Text = My.Resources.lang.CopieAutomatique
        tsmiGestionCopieConcurrentCreer.Text = My.Resources.lang.Creer
        tsmiGestionCopieConcurrentExecuter.Text = My.Resources.lang.Executer
        tsmiGestionCopieConcurrentModifier.Text = My.Resources.lang.Modifier
        tsmiGestionCopieConcurrentSupprimer.Text = My.Resources.lang.Supprimer
        tsmiChampionnatCreer.Text = My.Resources.lang.Creer
        tsmiChampionnatRecalculer.Text = My.Resources.lang.Recalculer
        tsmiChampionnatModifier.Text = My.Resources.lang.Modifier
        tsmiChampionnatModifierManche.Text = My.Resources.lang.ModifierManche
        tsmiChampionnatSupprimer.Text = My.Resources.lang.Supprimer
        tsmiChampionnatParametreImpression.Text = My.Resources.lang.ParametresImpression

        'Barre d'état
        tsslClientsConnectes.Text = My.Resources.lang.ClientsConnectes & " :"
    End Sub

    ''' <summary>
    ''' Ouvre une vue : 1 gestion, 2 chronométrage, 3 championnat, 4 base de données
    ''' (Constantes.FormActive). Charge son arbre dans le menu de gauche, et son dernier noeud.
    ''' </summary>
    Friend Sub MenuGauche_BoutonClick(ByVal Index As Integer) Handles MenuGauche.BoutonClick
        ' Index comes from the left menu buttons, from the Ctrl+digit shortcuts, or from
        ' tsmiEvenementParametre_Click, which passes the current IndexFormActive back to rebuild
        ' the same view.
        Dim MaVue As Form = Nothing
        Dim EnChrono As Boolean = (Index = FormActive.Chronometrage)
        ' No range check: an index outside 1 to 4 matches no Case, so MaVue stays Nothing. For
        ' example, Index 5 hides all four views and shows none.
        IndexFormActive = CType(Index, FormActive)

        ' Hiding every view first leaves exactly one visible once the chosen view is shown at the
        ' end.
        For Each Vue As Form In New Form() {FormGestion, FormChronometrage, FormChampionnat, FormDatabase}
            Vue.Hide()
        Next
        MenuGauche.BoutonActif = Index
        ' Only entering the timing view changes MenuAncree. Leaving it does not restore the
        ' previous state.
        If EnChrono Then MenuGauche.MenuAncree = Not FormDemarrage.MySettings.MenuGaucheReduitEnChrono
        ' Flags, stop, TV, broadcast and camera buttons are visible only in the timing view.
        For Each Item As ToolStripItem In New ToolStripItem() {tsbChronoDrapeauVert, tsbChronoDrapeauJaune, tsbChronoDrapeauRouge, tsbChronoDrapeauDamier, tsbChronoStop, tsbChronoCourseEnCours, tsbChronoDefilementPassage, tsbChronoAfficherIntermediaire, tsbSeparateur6, tsbTVAfficherResultat, tsbTVBloquerAffichage, tsbTVAfficherMessage, tsbBroadcast, tsbBroadcastPassage, tsbLynxCamera}
            Item.Visible = EnChrono
        Next
        cbiChronoListeCourse.Visible = EnChrono
        ' Checked states are reloaded from the settings on every switch, so changes saved
        ' elsewhere show up at the next view change.
        tsbChronoAfficherIntermediaire.Checked = FormDemarrage.MySettings.AfficherPassageIntermediaire
        tsmiActiverEtatChronometres.Checked = FormDemarrage.MySettings.ActiverEtatChronometres
        tsmiInformationDrapeauJaune.Checked = FormDemarrage.MySettings.ActiverPourcentageMeilleurTempsDrapeauJaune
        ' Shown only when HoteSynchronisationHorloge is not an empty string.
        tsmiSynchronisationHorloge.Visible = FormDemarrage.MySettings.HoteSynchronisationHorloge <> ""
        tsbBroadcast.Checked = FormDemarrage.MySettings.BroadCast.ActiverClassement
        tsbBroadcastPassage.Checked = FormDemarrage.MySettings.BroadCast.ActiverPassage
        ' The race menu is usable only in the timing view, and never on a read-only event.
        tsmiChronoCourse.Enabled = EnChrono AndAlso Not EpreuveLectureSeule
        tsbDatabaseFiltre.Visible = (IndexFormActive = FormActive.BaseDonnee)
        tsbConcurrentMasquer.Visible = EnChrono OrElse IndexFormActive = FormActive.Gestion
        ' Cleared first so that the timing and database trees have no context menu. The gestion
        ' and championship cases assign their own.
        MenuGauche.tvCourse.ContextMenuStrip = Nothing

        Select Case IndexFormActive
            Case FormActive.Gestion
                MaVue = FormGestion
                MenuGauche.tvCourse.ContextMenuStrip = cmsGestion
                GestionAfficherDossierMenuGauche()
            Case FormActive.Chronometrage
                MaVue = FormChronometrage
                ' MonEvenementOuvert must already be set before switching to timing, because its
                ' Path is read here to build the tree.
                MenuGauche.LoadItemTreeView(Evenement.AfficherNoeudDossiers(MonEvenementOuvert.Path, False, False, True, False, False))
                ' Must follow LoadItemTreeView, because RemplirListeCourse copies the tree's
                ' top-level nodes into the combo.
                RemplirListeCourse()
                SelectionnerNoeud(ChronoDernierNoeud)
            Case FormActive.Championnat
                MaVue = FormChampionnat
                MenuGauche.tvCourse.ContextMenuStrip = cmsChampionnat
                ' The championship tree is read from REPERTOIRE_CHAMPIONNAT and not from the open
                ' event.
                MenuGauche.LoadItemTreeView(FusionChampionnat.AfficherFusionChampionnat(REPERTOIRE_CHAMPIONNAT))
                SelectionnerNoeud(ChampionnatDernierNoeud)
            Case FormActive.BaseDonnee
                MaVue = FormDatabase
                MenuGauche.LoadItemTreeView(ObtenirNoeudsFiltresDatabase())
                ' The database tree comes from the filter models; the entire base is always the
                ' first node.
                FormDatabase.AfficherDossierDisponible()
                SelectionnerNoeud(DatabaseDernierNoeud)
        End Select
        If MaVue IsNot Nothing Then MaVue.Show()
        ' Checked only in the timing view, and only when FormChronometrage.LynxCamera exists.
        tsbLynxCamera.Checked = EnChrono AndAlso FormChronometrage.LynxCamera IsNot Nothing
    End Sub

    ' Sélectionne dans l'arbre le noeud de ce Tag, ou le premier noeud
    Private Sub SelectionnerNoeud(ByVal Tag As String)
        ' Searches top-level nodes only, so a child node's Tag never matches. The first node whose
        ' Tag text equals Tag is selected and the search stops.
        For Each Noeud As TreeNode In MenuGauche.tvCourse.Nodes
            If Noeud.Tag IsNot Nothing AndAlso Noeud.Tag.ToString = Tag Then
                MenuGauche.tvCourse.SelectedNode = Noeud
                Exit Sub
            End If
        Next
        ' Fallback when no node matches: an existing selection is kept, otherwise the first node
        ' is taken. For example, a Tag not found in a three-node tree with nothing selected gives
        ' Nodes(0), and an empty tree selects nothing.
        If MenuGauche.tvCourse.SelectedNode Is Nothing AndAlso MenuGauche.tvCourse.Nodes.Count > 0 Then MenuGauche.tvCourse.SelectedNode = MenuGauche.tvCourse.Nodes(0)
    End Sub

    ''' <summary>
    ''' Arbre de la vue Base de données : toute la base, puis un noeud par modèle de filtre, dont
    ''' le Tag réunit les filtres du modèle.
    ''' </summary>
    Private Function ObtenirNoeudsFiltresDatabase() As TreeNode()
        ' The first node stands for the whole database and carries no Tag. Each filter model that
        ' can be read adds one node after it.
        Dim MesNoeuds As New List(Of TreeNode)
        Dim Noeud As New TreeNode(My.Resources.lang.BaseDonneesEpreuve) With {.ImageIndex = 11, .SelectedImageIndex = 11}
        MesNoeuds.Add(Noeud)
        ' GetListeModele can return Nothing, in which case only the whole-database node is
        ' returned.
        Dim MesModeles() As String = ModeleFiltre.GetListeModele
        If MesModeles IsNot Nothing Then
            For Each NomModele As String In MesModeles
                ' Each model is read from its own XML file named after the model in
                ' REPERTOIRE_MODELE_IMPRESSION_FILTRE.
                Dim MonModele As ModeleFiltre = ModeleFiltre.LireModeleFiltre(REPERTOIRE_MODELE_IMPRESSION_FILTRE & "\" & NomModele & ".xml")
                ' Models that cannot be read, or that have no Filtre, are skipped without a node.
                If MonModele Is Nothing OrElse MonModele.Filtre Is Nothing Then Continue For
                Noeud = New TreeNode(NomModele) With {.ImageIndex = 7, .SelectedImageIndex = 7}
                ' Each filter is wrapped in brackets and the filters are joined with OR. For
                ' example, {"A=1", "B=2"} gives "(A=1) OR (B=2)", one filter "A=1" gives "(A=1)",
                ' and an empty array gives "()".
                Noeud.Tag = "(" & String.Join(") OR (", MonModele.Filtre) & ")"
                MesNoeuds.Add(Noeud)
            Next
        End If
        Return MesNoeuds.ToArray
    End Function

    ' Liste des courses de l'épreuve dans la barre d'outils du chronométrage
    Private Sub RemplirListeCourse()
        ' Rebuilt from scratch on each timing-view switch. Each item copies a node's text, image
        ' index and Tag, so item tags can be matched against ChronoDernierNoeud.
        cbiChronoListeCourse.Items.Clear()
        For Each Noeud As TreeNode In MenuGauche.tvCourse.Nodes
            cbiChronoListeCourse.Items.Add(New ComboBoxIconItem(Noeud.Text, Noeud.ImageIndex, Noeud.Tag))
        Next
        ' Shares the tree's ImageList so the icon indexes copied above point to the same images.
        cbiChronoListeCourse.ImageList = MenuGauche.tvCourse.ImageList
    End Sub

    ''' <summary>
    ''' Met dans la liste des courses la course du dernier noeud du chronométrage.
    ''' </summary>
    Friend Sub SelectionneComboItemListeCourse()
        ' Every item is cast to ComboBoxIconItem, which holds for all items added by
        ' RemplirListeCourse. With no matching Tag, the current selection is left as it is.
        For Each Item As ComboBoxIconItem In cbiChronoListeCourse.Items
            If Item.Tag IsNot Nothing AndAlso Item.Tag.ToString = ChronoDernierNoeud Then
                cbiChronoListeCourse.SelectedItem = Item
                Exit Sub
            End If
        Next
    End Sub

    ' Menu contextuel de la gestion : chaque drapeau active un article, dans l'ordre du menu
    Friend Sub ActiveDossierItem(ByVal Creer As Boolean, ByVal Modifier As Boolean, ByVal Supprimer As Boolean, ByVal CopierConcurrents As Boolean)
        ' These setters change only the items. ActiveActionsGestion should run afterwards, because
        ' it enables each group from these Enabled states.
        tsmiGestionDossierCreer.Enabled = Creer
        tsmiGestionDossierModifier.Enabled = Modifier
        tsmiGestionDossierSupprimer.Enabled = Supprimer
        tsmiGestionDossierCopierConcurrents.Enabled = CopierConcurrents
    End Sub

    ''' <summary>
    ''' Same pattern for the race group: one flag per item, in menu order.
    ''' </summary>
    Friend Sub ActiveCourseItem(ByVal Creer As Boolean, ByVal Modifier As Boolean, ByVal Supprimer As Boolean, ByVal Copier As Boolean, ByVal PassageCopier As Boolean)
        tsmiGestionCourseCreer.Enabled = Creer
        tsmiGestionCourseModifier.Enabled = Modifier
        tsmiGestionCourseSupprimer.Enabled = Supprimer
        tsmiGestionCourseCopier.Enabled = Copier
        tsmiGestionCoursePassageCopier.Enabled = PassageCopier
    End Sub

    ''' <summary>
    ''' Same pattern for the merge group: one flag per item, in menu order.
    ''' </summary>
    Friend Sub ActiveFusionItem(ByVal Creer As Boolean, ByVal Recalculer As Boolean, ByVal Modifier As Boolean, ByVal Supprimer As Boolean, ByVal AttribuerPoints As Boolean)
        tsmiGestionFusionCreer.Enabled = Creer
        tsmiGestionFusionRecalculer.Enabled = Recalculer
        tsmiGestionFusionModifier.Enabled = Modifier
        tsmiGestionFusionSupprimer.Enabled = Supprimer
        tsmiGestionFusionAttribuerPoints.Enabled = AttribuerPoints
    End Sub

    ''' <summary>
    ''' Same pattern for the automatic copy group: one flag per item, in menu order.
    ''' </summary>
    Friend Sub ActiveCopieConcurrentItem(ByVal Creer As Boolean, ByVal Executer As Boolean, ByVal Modifier As Boolean, ByVal Supprimer As Boolean)
        tsmiGestionCopieConcurrentCreer.Enabled = Creer
        tsmiGestionCopieConcurrentExecuter.Enabled = Executer
        tsmiGestionCopieConcurrentModifier.Enabled = Modifier
        tsmiGestionCopieConcurrentSupprimer.Enabled = Supprimer
    End Sub

    ''' <summary>
    ''' Un groupe du menu de gestion n'est actif que s'il offre un article, et aucun sur une
    ''' épreuve en lecture seule.
    ''' </summary>
    Friend Sub ActiveActionsGestion()
        For Each Groupe As ToolStripMenuItem In New ToolStripMenuItem() {tsmiGestionDossier, tsmiGestionCourse, tsmiGestionFusion, tsmiGestionCopieConcurrent}
            ' OfType skips separators. For example, a merge group whose only enabled item is
            ' Recalculer stays enabled, but on a read-only event every group is disabled whatever
            ' its items allow.
            Groupe.Enabled = Not EpreuveLectureSeule AndAlso Groupe.DropDownItems.OfType(Of ToolStripMenuItem).Any(Function(i) i.Enabled)
        Next
    End Sub

    ''' <summary>
    ''' Etat du bouton qui masque les concurrents masqués.
    ''' </summary>
    Friend Sub ConcurrentMasquerIcone(ByVal Actif As Boolean)
        ' Sets only the button's check mark; the filtering itself is done elsewhere.
        tsbConcurrentMasquer.Checked = Actif
    End Sub

    ''' <summary>
    ''' Relit les intitulés des champs de la langue, pour les modèles de la discipline de l'épreuve.
    ''' </summary>
    Friend Sub RechargeIntituleChamps()
        ' Replaces the previous instance with one built from the language setting alone.
        MesIntitulesChamps = New IntituleChamps(FormDemarrage.MySettings.Langue)
    End Sub

    ''' <summary>
    ''' Ouvre l'épreuve choisie ou créée dans la liste des épreuves.
    ''' </summary>
    Private Sub tsmiOuvrirEvenement_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiOuvrirEvenement.Click
        Dim CheminEvenement As String
        ' The chosen path is copied out before Using disposes the dialog. Any result other than OK
        ' returns without opening an event.
        Using frm As New FormEvenement
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            CheminEvenement = frm.CheminEvenement
        End Using
        OuvrirEvenement(CheminEvenement)
    End Sub

    ''' <summary>
    ''' Paramètres de l'épreuve ouverte (enregistrés par le dialogue), puis son modèle de
    ''' discipline est appliqué et la vue en cours rechargée.
    ''' </summary>
    Private Sub tsmiEvenementParametre_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiEvenementParametre.Click
        ' No event open or a read-only event means the dialog is never shown.
        If MonEvenementOuvert Is Nothing OrElse EpreuveLectureSeule Then Exit Sub
        Using frm As New FormEvenement(MonEvenementOuvert)
            ' Cancelling leaves the model, labels, title and view untouched.
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using
        ' The order matters: the discipline model is applied before the field labels are reloaded
        ' and the title is rebuilt, then the recent list and the view are refreshed last.
        ChangementModeleEvenement(MonEvenementOuvert.ModeleDiscipline)
        RechargeIntituleChamps()
        ' TexteInfo adds the network or read-only note after the event's name.
        Me.Text = FormDemarrage.TitreLogiciel & " - " & MonEvenementOuvert.ToString() & TexteInfo
        ' Le nom de l'épreuve figure dans la liste des épreuves récentes
        AfficherEventRecentsMenuItem()
        ' Skipped while no view has been opened yet (IndexFormActive is zero). Otherwise the
        ' current view is rebuilt through the same path as a left menu click.
        If IndexFormActive <> 0 Then MenuGauche_BoutonClick(IndexFormActive)
    End Sub

End Class
