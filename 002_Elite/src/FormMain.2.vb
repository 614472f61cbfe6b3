' Handles the main window's menus, toolbar and left tree for the Gestion, Chronometrage,
' Championnat and BaseDonnee views of an open event. When a tree node is selected, its Tag path
' becomes that view's last node, the matching parameters and competitor list are loaded into
' ConcurrentsAfficher, the menu items are enabled to suit, and display is handed to FormGestion,
' FormChronometrage, FormChampionnat or FormDatabase. The menu handlers then act on that shared
' state. Opening an event sets the network and read-only flags that the modifying handlers check
' first, keeps the four-entry recent-events list in the settings, and picks the first view. Other
' regions cover timing commands, SNTP clock sync, repairs and result modules, printing, display
' outputs, and FTP transfers that TransfertsFTP starts one at a time.
Imports MyControls
Imports System.IO

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when MenuGauche raises NodeSelect. It first repeats the licence check if the program
    ''' was started without its key. It then branches on the active view. The node's Tag, a file
    ''' path, becomes that view's last node. In Gestion, the node's icon index says what kind of
    ''' item it is: 11 is the database, 0 a folder, 2 to 4 a course, 5 a merge and 6 a competitor
    ''' copy. Menu items are enabled to match, and ConcurrentsAfficher is set before the grid is
    ''' filled.
    ''' </summary>
    Private Sub MenuGauche_NodeSelect() Handles MenuGauche.NodeSelect

        Dim resV As Integer, CodeLicence As Integer

        ' Every branch below dereferences SelectedNode, so with no node selected there is nothing
        ' to do.
        If MenuGauche.tvCourse.SelectedNode Is Nothing Then Exit Sub

        'vérification du dongle
        If FormDemarrage.UtiliserLogicielSansDongle = True Then
            ' Environment.TickCount counts milliseconds since the system started. The threshold
            ' 432000000 is 5 × 24 × 3600 × 1000 milliseconds, which matches the limit noted below.
            resV = Environment.TickCount
            ' TickCount turns negative once the count passes Int32.MaxValue, and adding
            ' Int32.MaxValue moves it back up. For example, -1 becomes 2147483646, which is above
            ' the threshold and so starts the check.
            If resV < 0 Then
                resV += Int32.MaxValue
            End If

            ' The flag is cleared before the check runs, so this block does not run again unless
            ' the flag is set once more.
            If resV >= 432000000 Then
                'max 5 jours
                FormDemarrage.UtiliserLogicielSansDongle = False

                ' A nonzero code from VerificationDongle counts as a failure and falls back to
                ' ModuleDris.Verifier. Only when that second check returns 0 are the features read
                ' through MotFonction.
                CodeLicence = FormDemarrage.VerificationDongle(True)

                If CodeLicence <> 0 Then
                    CodeLicence = ModuleDris.Verifier(True)
                    If CodeLicence = 0 Then
                        FormDemarrage.MotFonction(CInt(Dris.features), NomDongle)
                    End If
                End If

                ' A code that is still nonzero after the checks that ran is shown with the last
                ' code obtained, and then FormDemarrage is closed.
                If CodeLicence <> 0 Then
                    FormDemarrage.AffcherMessageErreur(CodeLicence)
                    FormDemarrage.Close()
                End If

            End If

        End If

        ' Each view keeps its own last node in GestionDernierNoeud, ChronoDernierNoeud,
        ' ChampionnatDernierNoeud or DatabaseDernierNoeud, so a view can later reselect the node
        ' it last showed.
        Select Case IndexFormActive
            Case Constantes.FormActive.Gestion
                GestionDernierNoeud = MenuGauche.tvCourse.SelectedNode.Tag.ToString()
                ' The title joins the software title, the event, the node text and TexteInfo.
                ' OuvrirEvenement fills TexteInfo with the network and read-only notes.
                Me.Text = FormDemarrage.TitreLogiciel & " - " & MonEvenementOuvert.ToString() & " - " & MenuGauche.tvCourse.SelectedNode.Text & TexteInfo

                ' ChangerIconeCourseMenuGauche gives courses icon 2 when ready, 3 when running and
                ' 4 when finished, so all three values are handled as courses here.
                Select Case MenuGauche.tvCourse.SelectedNode.ImageIndex

                    ' Icon 11 is the event's competitor database. Only the first folder flag stays
                    ' on, and the course, merge and copy items are all off.
                    Case 11
                        FormGestion.Affichage = TypeNoeudGestion.Database
                        Me.tsmiCHEnduro.Enabled = False
                        Me.tsmiCHRallye.Enabled = False
                        Me.tsmiModuleTriathlon.Enabled = False
                        Me.tsmiPositionDepartConcurrent.Enabled = False
                        Me.tsmiHoraireDepartConcurrent.Enabled = False
                        tsmiDistanceConcurrents.Visible = False
                        Me.tsmiAttributionTRConcurrent.Enabled = True

                        ActiveDossierItem(True, False, False, False)
                        ActiveCourseItem(False, False, False, False, False)
                        ActiveFusionItem(False, False, False, False, False)
                        ActiveCopieConcurrentItem(False, False, False, False)

                        ' The list is read from the competitor file derived from the node path.
                        ' The columns come from the database template, and the rows are shown with
                        ' the saved database sort.
                        ConcurrentsAfficher = New Concurrents(Fichiers.ObtenirFichierConcurrent(GestionDernierNoeud))
                        FormGestion.dgvGestion.AfficherColonnes(DataGridViewConcurrent.TypeModeleColonnes.BaseDonnee, Constantes.FICHIER_TEMPLATE_DATABASE, False, Nothing)
                        FormGestion.GetConcurrentsDatabase(FormDemarrage.MySettings.TriDatabaseClick)

                        If MesConcurrentsCopies.Concurrent.Count > 0 Then tsmiColler.Enabled = True

                    ' Icon 0 is a folder. Its parameters go into FormGestion.MonDossier, whose
                    ' PathFichier is used by the network check at the end of this case.
                    Case 0
                        FormGestion.Affichage = TypeNoeudGestion.DOSSIER
                        FormGestion.MonDossier = Dossier.LireParamDossier(GestionDernierNoeud)
                        Me.tsmiCHEnduro.Enabled = False
                        Me.tsmiCHRallye.Enabled = False
                        Me.tsmiModuleTriathlon.Enabled = False
                        Me.tsmiPositionDepartConcurrent.Enabled = False
                        Me.tsmiHoraireDepartConcurrent.Enabled = False
                        tsmiDistanceConcurrents.Visible = False
                        Me.tsmiAttributionTRConcurrent.Enabled = True

                        ActiveDossierItem(True, True, True, True)
                        ActiveCourseItem(True, False, False, False, False)
                        ActiveFusionItem(True, False, False, False, False)
                        ActiveCopieConcurrentItem(True, False, False, False)
                        ' When the folder being timed (ChronoParamDossier) is this same file, the
                        ' grid shows FormChronometrage.ChronoConcurrentsDossier, the list held by
                        ' the timing form. Any other folder gets a new Concurrents read from its
                        ' file.
                        If Not FormChronometrage.ChronoParamDossier Is Nothing AndAlso FormChronometrage.ChronoParamDossier.PathFichier = GestionDernierNoeud Then
                            ConcurrentsAfficher = FormChronometrage.ChronoConcurrentsDossier
                        Else
                            ConcurrentsAfficher = New Concurrents(Fichiers.ObtenirFichierConcurrent(GestionDernierNoeud))
                        End If
                        FormGestion.dgvGestion.AfficherColonnes(DataGridViewConcurrent.TypeModeleColonnes.Dossier, Constantes.FICHIER_TEMPLATE_DOSSIER, False, Nothing)
                        FormGestion.GetConcurrentsDossier(FormDemarrage.MySettings.TriGestionClick)

                        If MesConcurrentsCopies.Concurrent.Count > 0 Then tsmiColler.Enabled = True

                        ' MaCourseEnCours is read from RaceTiming.xml on a network event. When its
                        ' FichierDossier equals this folder's path as returned by
                        ' ObtenirRepertoireSousChaine with "Data", TR assignment is blocked as
                        ' well as paste.
                        If EpreuveRepertoireReseau AndAlso Fichiers.ObtenirRepertoireSousChaine(FormGestion.MonDossier.PathFichier, "Data") = MaCourseEnCours.FichierDossier Then
                            'si c'est le dossier sélectionné pour la course, rien ne peut être copier à l'intérieur
                            tsmiColler.Enabled = False
                            tsmiAttributionTRConcurrent.Enabled = False
                        End If

                    ' Course nodes: the start-position item is offered only while StatutCourse is
                    ' 0, and the start-time and distance items follow the network rule below.
                    Case 2, 3, 4
                        FormGestion.Affichage = TypeNoeudGestion.COURSE
                        FormGestion.MaCourse = Course.LireParamCourse(GestionDernierNoeud)
                        Me.tsmiCHEnduro.Enabled = True
                        Me.tsmiCHRallye.Enabled = True
                        Me.tsmiModuleTriathlon.Enabled = True

                        If FormGestion.MaCourse.StatutCourse = 0 Then
                            Me.tsmiPositionDepartConcurrent.Enabled = True
                        Else
                            Me.tsmiPositionDepartConcurrent.Enabled = False
                        End If

                        'si epreuve au format 0.2.7 : désactive le changement de l'horaire départ et des distances
                        'si epreuve au format 0.2.8 : pas possible de changer l'horaire départ chrono terminé et de modifier une distance
                        If EpreuveRepertoireReseau AndAlso FormGestion.MaCourse.StatutCourse = 1 Then
                            Me.tsmiHoraireDepartConcurrent.Enabled = False
                            tsmiDistanceConcurrents.Visible = False
                        Else
                            Me.tsmiHoraireDepartConcurrent.Enabled = True
                            ' Distances can be edited only when TypeClassement is 5, the same
                            ' value that selects the distance column template further down.
                            If FormGestion.MaCourse.TypeClassement = 5 Then
                                tsmiDistanceConcurrents.Visible = True
                            Else
                                tsmiDistanceConcurrents.Visible = False
                            End If
                        End If

                        Me.tsmiAttributionTRConcurrent.Enabled = False
                        ActiveDossierItem(True, False, False, False)
                        ActiveFusionItem(True, False, False, False, False)
                        ActiveCopieConcurrentItem(True, False, False, False)

                        ' CourseEnCours holds the path, relative to REPERTOIRE_DATA, of the course
                        ' being timed on this computer. For that course the grid uses
                        ' FormChronometrage.ChronoConcurrents, and the third ActiveCourseItem flag
                        ' is False; for every other course that flag is True.
                        If REPERTOIRE_DATA & "\" & FormDemarrage.MySettings.CourseEnCours = GestionDernierNoeud Then
                            ConcurrentsAfficher = FormChronometrage.ChronoConcurrents
                            ActiveCourseItem(True, True, False, True, True)
                        Else
                            ConcurrentsAfficher = New Concurrents(Fichiers.ObtenirFichierConcurrent(GestionDernierNoeud))
                            ActiveCourseItem(True, True, True, True, True)
                        End If

                        ' The column template follows TypeClassement: 1, 4, 0 and 5 each have
                        ' their own set. Any other value leaves the grid columns as they were.
                        If FormGestion.MaCourse.TypeClassement = 1 Then
                            FormGestion.dgvGestion.AfficherColonnes(DataGridViewConcurrent.TypeModeleColonnes.ChronometrageNT, Constantes.FICHIER_TEMPLATE_CHRONO_NT, False, FormGestion.MaCourse)
                        ElseIf FormGestion.MaCourse.TypeClassement = 4 Then
                            FormGestion.dgvGestion.AfficherColonnes(DataGridViewConcurrent.TypeModeleColonnes.ChronometrageMT3, Constantes.FICHIER_TEMPLATE_CHRONO_MT3, False, FormGestion.MaCourse)
                        ElseIf FormGestion.MaCourse.TypeClassement = 0 Then
                            FormGestion.dgvGestion.AfficherColonnes(DataGridViewConcurrent.TypeModeleColonnes.ChronometrageMT, Constantes.FICHIER_TEMPLATE_CHRONO_MT, False, FormGestion.MaCourse)
                        ElseIf FormGestion.MaCourse.TypeClassement = 5 Then
                            FormGestion.dgvGestion.AfficherColonnes(DataGridViewConcurrent.TypeModeleColonnes.ChronometrageDistance, Constantes.FICHIER_TEMPLATE_CHRONO_DISTANCE, False, FormGestion.MaCourse)
                        End If

                        ' The hide-competitors button is reset to False each time a course or
                        ' merge node is selected.
                        ConcurrentMasquerIcone(False)

                        FormGestion.RafraichirConcurrent()

                        If MesConcurrentsCopies.Concurrent.Count > 0 Then tsmiColler.Enabled = True
                        ' On a network event, a course with StatutCourse 1 refuses pasting, which
                        ' overrides the line above.
                        If EpreuveRepertoireReseau AndAlso FormGestion.MaCourse.StatutCourse = 1 Then tsmiColler.Enabled = False

                    ' Icon 5 is a merge. Its parameters go to FormGestion.MaFusion, which also
                    ' feeds the merge column template, and paste is switched off for merges.
                    Case 5
                        FormGestion.Affichage = TypeNoeudGestion.FUSION
                        FormGestion.MaFusion = Fusion.LireParamFusion(GestionDernierNoeud)
                        Me.tsmiCHEnduro.Enabled = False
                        Me.tsmiCHRallye.Enabled = False
                        Me.tsmiModuleTriathlon.Enabled = False
                        Me.tsmiPositionDepartConcurrent.Enabled = False
                        Me.tsmiHoraireDepartConcurrent.Enabled = False
                        tsmiDistanceConcurrents.Visible = False
                        Me.tsmiAttributionTRConcurrent.Enabled = False
                        ActiveDossierItem(True, False, False, False)
                        ActiveCourseItem(True, False, False, False, False)
                        ActiveFusionItem(True, True, True, True, True)
                        ActiveCopieConcurrentItem(True, False, False, False)
                        ConcurrentsAfficher = New Concurrents(Fichiers.ObtenirFichierConcurrent(GestionDernierNoeud))
                        FormGestion.dgvGestion.AfficherColonnes(DataGridViewConcurrent.TypeModeleColonnes.Fusion, Constantes.FICHIER_TEMPLATE_FUSION, False, FormGestion.MaFusion)
                        ConcurrentMasquerIcone(False)
                        FormGestion.RafraichirConcurrent()
                        Me.tsmiColler.Enabled = False

                    ' Icon 6 is a competitor copy and has no competitor grid, so ColumnCount is
                    ' set to 0. The info label shows the copy type: TypeCopie 0 gives the first
                    ' text and any other value the second.
                    Case 6
                        FormGestion.Affichage = TypeNoeudGestion.COPIECONCURRENT
                        FormGestion.MaCopieConcurrent = CopieConcurrent.LireParamCopieConcurrent(GestionDernierNoeud)
                        Me.tsmiCHEnduro.Enabled = False
                        Me.tsmiCHRallye.Enabled = False
                        Me.tsmiModuleTriathlon.Enabled = False
                        Me.tsmiPositionDepartConcurrent.Enabled = False
                        Me.tsmiHoraireDepartConcurrent.Enabled = False
                        tsmiDistanceConcurrents.Visible = False
                        Me.tsmiAttributionTRConcurrent.Enabled = False
                        If FormGestion.MaCopieConcurrent.TypeCopie = 0 Then
                            FormGestion.lblInfoSelection.Text = My.Resources.lang.TypeCopie & " " & My.Resources.lang.TypeCopie1
                        Else
                            FormGestion.lblInfoSelection.Text = My.Resources.lang.TypeCopie & " " & My.Resources.lang.TypeCopie2
                        End If
                        ActiveDossierItem(True, False, False, False)
                        ActiveCourseItem(True, False, False, False, False)
                        ActiveFusionItem(True, False, False, False, False)
                        ActiveCopieConcurrentItem(True, True, True, True)
                        FormGestion.dgvGestion.ColumnCount = 0
                        Me.tsmiColler.Enabled = False

                End Select

                ' ActiveActionsGestion runs after every Gestion selection, whatever the icon.
                ActiveActionsGestion()
            ' Timing view: the combo list of courses is synced to the node before
            ' InitialiserCourse runs. AfficherParamCourse is read only after InitialiserCourse,
            ' both for the distance item and for the network paste rule.
            Case Constantes.FormActive.Chronometrage
                Me.tsmiCHEnduro.Enabled = False
                Me.tsmiCHRallye.Enabled = False
                Me.tsmiModuleTriathlon.Enabled = False
                Me.tsmiPositionDepartConcurrent.Enabled = False
                Me.tsmiHoraireDepartConcurrent.Enabled = True
                Me.tsmiAttributionTRConcurrent.Enabled = False
                ChronoDernierNoeud = MenuGauche.tvCourse.SelectedNode.Tag.ToString()

                SelectionneComboItemListeCourse()

                Me.Text = FormDemarrage.TitreLogiciel & " - " & MonEvenementOuvert.ToString() & " - " & MenuGauche.tvCourse.SelectedNode.Text & TexteInfo
                FormChronometrage.InitialiserCourse()

                If FormChronometrage.AfficherParamCourse.TypeClassement = 5 Then
                    tsmiDistanceConcurrents.Visible = True
                Else
                    tsmiDistanceConcurrents.Visible = False
                End If

                If MesConcurrentsCopies.Concurrent.Count > 0 Then tsmiColler.Enabled = True
                If EpreuveRepertoireReseau AndAlso FormChronometrage.AfficherParamCourse.StatutCourse = 1 Then tsmiColler.Enabled = False
            ' Championnat view: the title leaves out the node text. The four championship items
            ' are enabled because a node is now selected, and the node's competitor file is loaded
            ' before FormChampionnat.InitialiserChampionnat runs. Pasting is refused here, and
            ' tsmiColler_Click also exits in this view.
            Case Constantes.FormActive.Championnat
                If Not MonEvenementOuvert Is Nothing Then
                    Me.Text = FormDemarrage.TitreLogiciel & " - " & MonEvenementOuvert.ToString() & TexteInfo
                Else
                    Me.Text = FormDemarrage.TitreLogiciel & TexteInfo
                End If
                ChampionnatDernierNoeud = MenuGauche.tvCourse.SelectedNode.Tag.ToString
                Me.tsmiCHEnduro.Enabled = False
                Me.tsmiCHRallye.Enabled = False
                Me.tsmiModuleTriathlon.Enabled = False
                Me.tsmiPositionDepartConcurrent.Enabled = False
                Me.tsmiHoraireDepartConcurrent.Enabled = False
                tsmiDistanceConcurrents.Visible = False
                Me.tsmiAttributionTRConcurrent.Enabled = False
                tsmiChampionnatRecalculer.Enabled = True
                tsmiChampionnatModifier.Enabled = True
                tsmiChampionnatSupprimer.Enabled = True
                tsmiChampionnatParametreImpression.Enabled = True
                ConcurrentsAfficher = New Concurrents(Fichiers.ObtenirFichierConcurrent(ChampionnatDernierNoeud))
                FormChampionnat.InitialiserChampionnat()
                Me.tsmiColler.Enabled = False
            ' Database view: a node with no Tag stands for the whole database, so
            ' DatabaseDernierNoeud becomes Nothing and FormDatabase.FiltreAppliquer receives
            ' Nothing. tsbDatabaseFiltre_Click uses the same Tag-less node for the whole base.
            Case Constantes.FormActive.BaseDonnee
                If Not MenuGauche.tvCourse.SelectedNode.Tag Is Nothing Then
                    DatabaseDernierNoeud = MenuGauche.tvCourse.SelectedNode.Tag.ToString()
                Else
                    DatabaseDernierNoeud = Nothing
                End If

                If Not MonEvenementOuvert Is Nothing Then
                    Me.Text = FormDemarrage.TitreLogiciel & " - " & MonEvenementOuvert.ToString() & TexteInfo
                Else
                    Me.Text = FormDemarrage.TitreLogiciel & TexteInfo
                End If
                Me.tsmiCHEnduro.Enabled = False
                Me.tsmiCHRallye.Enabled = False
                Me.tsmiModuleTriathlon.Enabled = False
                Me.tsmiPositionDepartConcurrent.Enabled = False
                Me.tsmiHoraireDepartConcurrent.Enabled = False
                tsmiDistanceConcurrents.Visible = False
                Me.tsmiAttributionTRConcurrent.Enabled = True

                FormDatabase.FiltreAppliquer = DatabaseDernierNoeud
                FormDatabase.AfficherConcurrentsDatabase()

                If MesConcurrentsCopies.Concurrent.Count > 0 Then
                    tsmiColler.Enabled = True
                End If

        End Select

    End Sub

    ''' <summary>
    ''' A double-click opens the editor of the node in modify mode; the create handlers pass True
    ''' only for create. Course icons 2 and 4 are listed, so a course with icon 3, a running course,
    ''' opens nothing. Read-only events ignore the double-click.
    ''' </summary>
    Private Sub MenuGauche1_NodeSelect() Handles MenuGauche.NodeSelectDoubleClick
        If EpreuveLectureSeule Then Exit Sub
        Select Case IndexFormActive
            Case Constantes.FormActive.Gestion

                Select Case MenuGauche.tvCourse.SelectedNode.ImageIndex
                    Case 0
                        FormGestion.AjouterModifierDossier(False)
                    Case 2, 4
                        FormGestion.AjouterModifierCourse(False)
                    Case 5
                        FormGestion.AjouterModifierFusion(False)
                    Case 6
                        FormGestion.AjouterModifierCopieConcurrent(False)
                End Select

            ' In the Championnat view, any node opens the championship editor in modify mode.
            Case Constantes.FormActive.Championnat
                FormChampionnat.AjouterModifierFusionChampionnat(False)

        End Select
    End Sub

    ''' <summary>
    ''' Sets the split between the left menu and the view when the menu is docked (MenuAncree True)
    ''' or collapsed. In the Chronometrage view, the collapsed state is remembered in
    ''' MenuGaucheReduitEnChrono, which is the negation of MenuAncree.
    ''' </summary>
    Private Sub MenuGauche_MenuSizeChanged(ByVal MenuAncree As Boolean) Handles MenuGauche.EventMenuSizeChanged
        If ChargementOK = False Then Exit Sub
        If WindowState = FormWindowState.Minimized Then Exit Sub

        If IndexFormActive = Constantes.FormActive.Chronometrage Then
            FormDemarrage.MySettings.MenuGaucheReduitEnChrono = Not MenuAncree
        End If

        If MenuAncree = True Then
            Me.SplitContainer1.IsSplitterFixed = False
            ' The docked width is a percentage of the primary screen's working width. With
            ' TailleSpliterMenuGauche at 15 on a 1920-pixel screen, 15 × 1920 / 100 gives 288
            ' pixels. The splitter is unlocked before the distance is set.
            Me.SplitContainer1.SplitterDistance = CInt(Math.Ceiling(FormDemarrage.MySettings.TailleSpliterMenuGauche * System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width / 100))
        Else
            ' When collapsed, the menu keeps 36 pixels and the splitter is locked; SplitterMoved
            ' does not save this width.
            Me.SplitContainer1.SplitterDistance = 36
            Me.SplitContainer1.IsSplitterFixed = True
        End If


    End Sub

    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        If ChargementOK = False Then Exit Sub
        If WindowState = FormWindowState.Minimized Then Exit Sub

        ' Only widths other than the collapsed 36 pixels are saved, so collapsing leaves the
        ' docked percentage alone. The \ operator divides as integers before Math.Ceiling. For
        ' example, 300 pixels on a 1920-pixel screen gives 30000 \ 1920 = 15, which
        ' MenuSizeChanged later turns back into 288 pixels.
        If Me.SplitContainer1.SplitterDistance <> 36 Then
            FormDemarrage.MySettings.TailleSpliterMenuGauche = CInt(Math.Ceiling(Me.SplitContainer1.SplitterDistance * 100 \ Screen.PrimaryScreen.WorkingArea.Width))
        End If
        Me.SplitContainer1.Panel2.Select() 'pour mettre le focus hors du menu => si espace.... alors expand la colapse en moins lorsque le splitter est le focus
    End Sub

    ''' <summary>
    ''' Sets the selected course node's icon from a StatutCourse: 3 for EnCours, 2 for Pret and 4
    ''' for Terminee, the values NodeSelect treats as courses. Both ImageIndex and
    ''' SelectedImageIndex change, so the icon stays the same while the node is selected, and other
    ''' statuses leave it untouched. In the Chronometrage view, the selected combo item gets the
    ''' same index and the combo is redrawn.
    ''' </summary>
    Friend Sub ChangerIconeCourseMenuGauche(ByVal Statut As Constantes.StatutCourse)
        Dim ComboItem As ComboBoxIconItem
        Select Case Statut
            Case Constantes.StatutCourse.EnCours
                MenuGauche.tvCourse.SelectedNode.ImageIndex = 3
                MenuGauche.tvCourse.SelectedNode.SelectedImageIndex = 3
            Case Constantes.StatutCourse.Pret
                MenuGauche.tvCourse.SelectedNode.ImageIndex = 2
                MenuGauche.tvCourse.SelectedNode.SelectedImageIndex = 2
            Case Constantes.StatutCourse.Terminee
                MenuGauche.tvCourse.SelectedNode.ImageIndex = 4
                MenuGauche.tvCourse.SelectedNode.SelectedImageIndex = 4
        End Select

        If IndexFormActive = Constantes.FormActive.Chronometrage Then
            ComboItem = CType(cbiChronoListeCourse.SelectedItem, ComboBoxIconItem)
            ComboItem.ImageIndex = MenuGauche.tvCourse.SelectedNode.ImageIndex
            cbiChronoListeCourse.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Opens the event folder pathEvt, or clears the open event when the folder does not exist. The
    ''' steps run in this order: the event parameters and field model are loaded, the network and
    ''' read-only flags are set, and the recent list is updated and saved. Next, each folder's
    ''' live-internet flag is reset. Only then is a view chosen: the timing view when this
    ''' computer's running course belongs to this event, otherwise Gestion, or view 4 when no event
    ''' is open.
    ''' </summary>
    Private Sub OuvrirEvenement(ByVal pathEvt As String)

        Dim CheminCourant As String, i As Integer, DossiersEpreuves() As Dossier
        Dim PositionDernierEvt As Integer

        ' With no folder, MonEvenementOuvert becomes Nothing. The recent list is still redrawn
        ' below, and that redraw also drops entries whose folder is gone.
        If Not Directory.Exists(pathEvt) Then
            MonEvenementOuvert = Nothing
            Me.Text = FormDemarrage.TitreLogiciel
            Me.tsmiEvenementParametre.Enabled = False
        Else
            MonEvenementOuvert = Evenement.LireParamEvenement(pathEvt)
            ChangementModeleEvenement(MonEvenementOuvert.ModeleDiscipline)
            If MonEvenementOuvert.ModeleDiscipline <> -1 Then
                RechargeIntituleChamps()
            End If

            Me.tsmiEvenementParametre.Enabled = True
            If Not MonEvenementOuvert Is Nothing Then
                ' On a network path, TexteInfo gets the network note for the title. When
                ' FormDemarrage.CodeRetour is nonzero, the event is also read-only, which turns
                ' off the modifying menus below and is checked by the handlers in this file.
                EpreuveRepertoireReseau = Fichiers.RepertoireEstCheminReseau(MonEvenementOuvert.Path)
                If EpreuveRepertoireReseau Then
                    TexteInfo = " (" + My.Resources.lang.EpreuveReseau
                    If FormDemarrage.CodeRetour <> 0 Then
                        EpreuveLectureSeule = True
                        TexteInfo += ", " + My.Resources.lang.LectureSeule + ")"
                    Else
                        EpreuveLectureSeule = False
                        TexteInfo += ")"
                    End If
                Else
                    EpreuveLectureSeule = False
                    TexteInfo = ""
                End If

                ' Importing an event is refused for any network event, read-only or not; the other
                ' items here follow EpreuveLectureSeule only.
                Me.tsmiImporterEvenementCourse.Enabled = Not EpreuveRepertoireReseau
                Me.tsmiEvenementParametre.Enabled = Not EpreuveLectureSeule
                Me.tsmiConcurrent.Enabled = Not EpreuveLectureSeule
                Me.tsmiChronoCourse.Enabled = Not EpreuveLectureSeule
                Me.tsmiFFM.Enabled = Not EpreuveLectureSeule
                Me.tsmiModules.Enabled = Not EpreuveLectureSeule
                Me.tsmiReparerElite.Enabled = Not EpreuveLectureSeule
                Me.tsbImporter.Enabled = Not EpreuveLectureSeule

                Me.Text = FormDemarrage.TitreLogiciel & " - " & MonEvenementOuvert.ToString() & TexteInfo

                ' On a network event, RaceTiming.xml in REPERTOIRE_DATA is read now and watched
                ' for writes, and FileSystemWatcher1_Changed reads it again on each write. Local
                ' events stop the watcher, so an event opened earlier on the network no longer
                ' triggers reloads.
                If EpreuveRepertoireReseau Then
                    MaCourseEnCours = CourseEnCours.Lire()
                    FileSystemWatcher1.Filter = "RaceTiming.xml"
                    FileSystemWatcher1.NotifyFilter = NotifyFilters.LastWrite
                    FileSystemWatcher1.Path = REPERTOIRE_DATA
                    FileSystemWatcher1.EnableRaisingEvents = True
                Else
                    FileSystemWatcher1.EnableRaisingEvents = False
                End If
            End If

            'officer le dernier événement
            With FormDemarrage.MySettings
                ' The recent list keeps four paths relative to Data, newest first. A new path
                ' shifts the entries down and drops the fourth one. A path already listed is moved
                ' to the front by swapping it upward. For example, with [A, B, C, D], opening C
                ' swaps at i = 2 and then at i = 1, giving [C, A, B, D]; opening E gives [E, A, B,
                ' C].
                CheminCourant = Fichiers.ObtenirRepertoireSousChaine(pathEvt, "Data")
                ' The loops write indices 0 to 3, so DernierEvt must hold at least four entries;
                ' AfficherEventRecentsMenuItem stores a four-element array.
                PositionDernierEvt = Array.IndexOf(.DernierEvt, CheminCourant)
                If PositionDernierEvt = -1 Then
                    For i = 3 To 1 Step -1
                        .DernierEvt(i) = .DernierEvt(i - 1)
                    Next
                    .DernierEvt(0) = CheminCourant
                Else
                    For i = PositionDernierEvt To 1 Step -1
                        CheminCourant = .DernierEvt(i)
                        .DernierEvt(i) = .DernierEvt(i - 1)
                        .DernierEvt(i - 1) = CheminCourant
                    Next
                End If
            End With
        End If

        AfficherEventRecentsMenuItem()

        ' With no event, the Gestion and Chronometrage buttons are disabled, the Championnat and
        ' database buttons stay on, and view 4 is shown.
        If MonEvenementOuvert Is Nothing Then
            'si aucun événement n'est ouver : désactive
            Me.MenuGauche.tsbGestion.Enabled = False
            Me.MenuGauche.tsbChronometrage.Enabled = False
            Me.MenuGauche.tsbChampionnat.Enabled = True
            Me.MenuGauche.tsbBaseDonnees.Enabled = True
            MenuGauche_BoutonClick(4)
        Else

            DossiersEpreuves = Dossier.ObtenirTousDossier(MonEvenementOuvert.Path)

            'toute les minutes, les dossiers sont verifier pour la mise a jour : crash si trop de dossiers
            'ici permet de baisser le nombre de fichier

            'passe tous les dossiers à FALSE
            If Not DossiersEpreuves Is Nothing Then
                ' Each folder is written back to its own file with live-internet off and its
                ' calculated results hidden, so this loop costs one file write per folder of the
                ' event.
                For i = 0 To DossiersEpreuves.Length - 1
                    DossiersEpreuves(i).ActiverLiveInternet = False
                    DossiersEpreuves(i).MesParametresTvDossier.MasquerResultatCalcule()
                    Dossier.EcrireParamDossier(DossiersEpreuves(i).PathFichier, DossiersEpreuves(i))
                Next
            End If

            Me.MenuGauche.tsbGestion.Enabled = True
            ' The timing button is disabled when ObtenirToutesCourses returns Nothing or the event
            ' is read-only. GestionAfficherDossierMenuGauche applies the same rule after the tree
            ' is rebuilt.
            If Course.ObtenirToutesCourses(MonEvenementOuvert.Path, -1) Is Nothing OrElse EpreuveLectureSeule = True Then
                Me.MenuGauche.tsbChronometrage.Enabled = False
            Else
                Me.MenuGauche.tsbChronometrage.Enabled = True
            End If

            Me.MenuGauche.tsbChampionnat.Enabled = True
            Me.MenuGauche.tsbBaseDonnees.Enabled = True

            ' CourseEnCours is the course timed on this computer, stored relative to
            ' REPERTOIRE_DATA. If its file exists and its event folder is this event, the timing
            ' view opens on it. An empty value or one whose file is gone is cleared, while a
            ' course of another event is kept and Gestion opens.
            If Not FormDemarrage.MySettings.CourseEnCours = "" AndAlso File.Exists(REPERTOIRE_DATA & "\" & FormDemarrage.MySettings.CourseEnCours) Then
                If MonEvenementOuvert.Path = Fichiers.ObtenirRepertoireEvenement(REPERTOIRE_DATA & "\" & FormDemarrage.MySettings.CourseEnCours) Then
                    ChronoDernierNoeud = REPERTOIRE_DATA & "\" & FormDemarrage.MySettings.CourseEnCours
                    MenuGauche_BoutonClick(2)
                Else
                    'si chrono d'une autre epreuve en cours : affiche la gestion
                    MenuGauche_BoutonClick(1)
                End If
            Else
                'si pas de chrono en cours, affiche la gestion
                FormDemarrage.MySettings.CourseEnCours = ""
                MenuGauche_BoutonClick(1)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the recent-events submenu from the settings and saves a compacted list. Empty
    ''' entries and entries whose folder is no longer under REPERTOIRE_DATA are dropped, and the
    ''' rest move up in the same order. For example, [X, "", Y, Z] with Y's folder gone becomes [X,
    ''' Z, "", ""]. Each item shows the event's ToString and keeps its relative path in Tag for
    ''' EvtRecent_Click. The submenu is disabled when nothing is left.
    ''' </summary>
    Private Sub AfficherEventRecentsMenuItem()
        Dim i As Integer, j As Integer, item As ToolStripMenuItem
        Dim title As String(), nomEvt As String

        ReDim title(3)

        Me.tsmiEvenementRecent.DropDownItems.Clear()

        j = 0
        For i = 0 To 3
            If FormDemarrage.MySettings.DernierEvt(i) <> "" AndAlso Directory.Exists(REPERTOIRE_DATA & "\" & FormDemarrage.MySettings.DernierEvt(i)) Then
                nomEvt = Evenement.LireParamEvenement(REPERTOIRE_DATA & "\" & FormDemarrage.MySettings.DernierEvt(i)).ToString()
                item = New ToolStripMenuItem(nomEvt, Nothing, New EventHandler(AddressOf EvtRecent_Click), "Evt" & i.ToString())
                item.Image = My.Resources.Evenement16x16
                item.Tag = FormDemarrage.MySettings.DernierEvt(i)
                Me.tsmiEvenementRecent.DropDownItems.Add(item)
                title(j) = FormDemarrage.MySettings.DernierEvt(i)
                j += 1
            End If
        Next

        For i = j To 3
            title(i) = ""
        Next
        FormDemarrage.MySettings.DernierEvt = title
        FormDemarrage.MySettings.EcrireConfig()

        If Me.tsmiEvenementRecent.DropDownItems.Count > 0 Then
            Me.tsmiEvenementRecent.Enabled = True
        Else
            Me.tsmiEvenementRecent.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reopens the event whose relative path the recent item keeps in Tag; OuvrirEvenement then
    ''' moves that event to the front of the list.
    ''' </summary>
    Private Sub EvtRecent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim itemEvt As ToolStripMenuItem
        itemEvt = CType(sender, ToolStripMenuItem)
        OuvrirEvenement(REPERTOIRE_DATA & "\" & itemEvt.Tag.ToString())
    End Sub

    ''' <summary>
    ''' Rebuilds the Gestion tree after folders, courses, merges or copies change. Both context
    ''' menus are closed, the tree is reloaded from the event, and the node in GestionDernierNoeud
    ''' is selected again. Then the database form's folder list and the timing button are refreshed.
    ''' </summary>
    Friend Sub GestionAfficherDossierMenuGauche()
        Me.cmsGestion.Close()
        FormGestion.cmsGestion.Close()
        MenuGauche.LoadItemTreeView(Evenement.AfficherNoeudDossiers(MonEvenementOuvert.Path, True, True, True, True, True))
        GestionSelectionneDernierNoeud()
        FormDatabase.AfficherDossierDisponible()

        If Course.ObtenirToutesCourses(MonEvenementOuvert.Path, -1) Is Nothing OrElse EpreuveLectureSeule = True Then
            Me.MenuGauche.tsbChronometrage.Enabled = False
        Else
            Me.MenuGauche.tsbChronometrage.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Looks for GestionDernierNoeud among the root nodes and their direct children only; deeper
    ''' nodes are not searched. When nothing matches and no node is selected, the first root node is
    ''' chosen. An emptied GestionDernierNoeud, as after a deletion, therefore lands there when the
    ''' reload leaves nothing selected.
    ''' </summary>
    Friend Sub GestionSelectionneDernierNoeud()
        For i As Integer = 0 To MenuGauche.tvCourse.Nodes.Count - 1
            If GestionDernierNoeud = MenuGauche.tvCourse.Nodes(i).Tag.ToString() Then
                MenuGauche.tvCourse.SelectedNode = MenuGauche.tvCourse.Nodes(i)
                Exit Sub
            Else
                For j As Integer = 0 To MenuGauche.tvCourse.Nodes(i).Nodes.Count - 1
                    If GestionDernierNoeud = MenuGauche.tvCourse.Nodes(i).Nodes(j).Tag.ToString() Then
                        MenuGauche.tvCourse.SelectedNode = MenuGauche.tvCourse.Nodes(i).Nodes(j)
                        Exit Sub
                    End If
                Next
            End If
        Next

        If MenuGauche.tvCourse.SelectedNode Is Nothing Then
            MenuGauche.tvCourse.SelectedNode = MenuGauche.tvCourse.Nodes(0)
        End If

    End Sub

    ''' <summary>
    ''' Create and modify share one handler: the create item asks FormGestion for a new folder
    ''' (True), and the modify item passes False.
    ''' </summary>
    Private Sub tsmiDossierCreer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiGestionDossierCreer.Click, tsmiGestionDossierModifier.Click
        If sender Is tsmiGestionDossierCreer Then
            FormGestion.AjouterModifierDossier(True)
        Else
            FormGestion.AjouterModifierDossier(False)
        End If
    End Sub
    ''' <summary>
    ''' The course, merge and copy handlers below follow the same pattern and pass True only when
    ''' the create item was clicked.
    ''' </summary>
    Private Sub tsmiGestionCourseCreer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiGestionCourseCreer.Click, tsmiGestionCourseModifier.Click
        FormGestion.AjouterModifierCourse(sender Is tsmiGestionCourseCreer)
    End Sub

    Private Sub tsmiGestionFusionCreer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiGestionFusionCreer.Click, tsmiGestionFusionModifier.Click
        FormGestion.AjouterModifierFusion(sender Is tsmiGestionFusionCreer)
    End Sub

    Private Sub tsmiGestionCopieConcurrentCreer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiGestionCopieConcurrentCreer.Click, tsmiGestionCopieConcurrentModifier.Click
        FormGestion.AjouterModifierCopieConcurrent(sender Is tsmiGestionCopieConcurrentCreer)
    End Sub

    Private Sub tsmiGestionFusionAttribuerPoints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiGestionFusionAttribuerPoints.Click
        FormGestion.AttribuerPointsFusion()
    End Sub

    ''' <summary>
    ''' Recalcule le classement de la fusion choisie depuis ses courses, puis l'affiche.
    ''' </summary>
    Private Sub tsmiGestionFusionRecalculer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiGestionFusionRecalculer.Click
        ' Nothing is done without a merge loaded by NodeSelect, or on a read-only event. The
        ' merge's competitor file is read again after CalculClassement, so the grid shows the file
        ' as it is after the calculation.
        If FormGestion.MaFusion Is Nothing OrElse EpreuveLectureSeule Then Exit Sub
        FormGestion.MaFusion.CalculClassement()
        ConcurrentsAfficher = New Concurrents(Fichiers.ObtenirFichierConcurrent(FormGestion.MaFusion.PathFichier))
        FormGestion.RafraichirConcurrent()
    End Sub

    Private Sub tsmiGestionCopieConcurrentExecuter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiGestionCopieConcurrentExecuter.Click
        ' Needs a copy loaded by NodeSelect (icon 6) and a writable event.
        If FormGestion.MaCopieConcurrent Is Nothing OrElse EpreuveLectureSeule Then Exit Sub
        FormGestion.MaCopieConcurrent.ExecuterCopie()
    End Sub

    ''' <summary>
    ''' Copie la course choisie dans son dossier avec ses concurrents : sans résultats et remise à
    ''' zéro (copier), ou avec ses passages et ses résultats (copier passages).
    ''' </summary>
    Private Sub tsmiGestionCourseCopier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiGestionCourseCopier.Click, tsmiGestionCoursePassageCopier.Click
        If FormGestion.MaCourse Is Nothing OrElse EpreuveLectureSeule Then Exit Sub
        Dim AvecPassages As Boolean = (sender Is tsmiGestionCoursePassageCopier)
        Dim Source As String = FormGestion.MaCourse.PathFichier
        ' The copy is read fresh from the course file, so the changes below never touch
        ' FormGestion.MaCourse. Its Id is set to Guid.Empty and " (2)" is added to the name, so
        ' "Final" becomes "Final (2)". CreerCourse returns the new course path, which is stored in
        ' GestionDernierNoeud so that the rebuild at the end selects the new course.
        Dim MaCopie As Course = Course.LireParamCourse(Source)
        MaCopie.Id = Guid.Empty
        MaCopie.NomCourse &= " (2)"
        If Not AvecPassages Then MaCopie.ResetParamCourse()
        GestionDernierNoeud = Course.CreerCourse(MonEvenementOuvert.Path, MaCopie)

        Dim MesCopies As New ConcurrentsCopies
        ' Every competitor row of the source is queued in a local ConcurrentsCopies, so
        ' MesConcurrentsCopies is left untouched. The rows are then pasted into the new course's
        ' competitor file, with the three passage-related flags set from AvecPassages.
        For Each MonConcurrent As DataSetElite.ConcurentsRow In New Concurrents(Fichiers.ObtenirFichierConcurrent(Source)).dtConcurrents.Rows
            MesCopies.CopierConcurrent(MonConcurrent)
        Next
        MesCopies.CollerConcurrent(New Concurrents(Fichiers.ObtenirFichierConcurrent(GestionDernierNoeud)), False, True, AvecPassages, AvecPassages, AvecPassages, True, ConcurrentsCopies.TypeDestination.Course)
        ' The passage file is copied unchanged, replacing any file already at the new course's
        ' passage path. This happens only when copying with passages and the source has a passage
        ' file.
        If AvecPassages AndAlso File.Exists(Fichiers.ObtenirFichierPassage(Source)) Then File.Copy(Fichiers.ObtenirFichierPassage(Source), Fichiers.ObtenirFichierPassage(GestionDernierNoeud), True)
        GestionAfficherDossierMenuGauche()
    End Sub

    ''' <summary>
    ''' Deleting needs a writable event and a selected node. Only the folder item also deletes the
    ''' folder's contents; the other three items delete the node's own files.
    ''' </summary>
    Private Sub tsmiGestionSupprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiGestionDossierSupprimer.Click, tsmiGestionCourseSupprimer.Click, tsmiGestionFusionSupprimer.Click, tsmiGestionCopieConcurrentSupprimer.Click
        If EpreuveLectureSeule OrElse GestionDernierNoeud = "" Then Exit Sub
        If MessageBox.Show(My.Resources.lang.Supprimer & " ?", FormDemarrage.TitreLogiciel, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            SupprimerNoeudGestion(sender Is tsmiGestionDossierSupprimer)
        End If
    End Sub

    ''' <summary>
    ''' Supprime la course, la fusion, la copie ou le dossier choisi (avec ses courses, fusions et
    ''' copies), et leurs fichiers de concurrents et de passages.
    ''' </summary>
    Friend Sub SupprimerNoeudGestion(ByVal AvecContenuDossier As Boolean)
        ' GestionDernierNoeud is always deleted. For a folder, the courses, merges and copies that
        ' carry its number in the event are added. Lookups that return Nothing are replaced by
        ' empty arrays, so those loops run zero times.
        Dim FichiersSupprimer As New List(Of String) From {GestionDernierNoeud}
        If AvecContenuDossier Then
            Dim NumeroDossier As Integer = Fichiers.ObtenirNumeroDossier(GestionDernierNoeud)
            For Each MaCourse As Course In If(Course.ObtenirToutesCourses(MonEvenementOuvert.Path, NumeroDossier), New Course() {})
                FichiersSupprimer.Add(MaCourse.PathFichier)
            Next
            For Each MaFusion As Fusion In If(Fusion.ObtenirToutesFusions(MonEvenementOuvert.Path, NumeroDossier), New Fusion() {})
                FichiersSupprimer.Add(MaFusion.PathFichier)
            Next
            For Each MaCopie As CopieConcurrent In If(CopieConcurrent.ObtenirToutesCopieConcurrents(MonEvenementOuvert.Path, NumeroDossier), New CopieConcurrent() {})
                FichiersSupprimer.Add(MaCopie.PathFichier)
            Next
        End If
        For Each Fichier As String In FichiersSupprimer
            ' For each path, the parameter file, its competitor file and its passage file are
            ' removed when they exist; files that are not there are skipped without error.
            For Each FichierSupprimer As String In New String() {Fichier, Fichiers.ObtenirFichierConcurrent(Fichier), Fichiers.ObtenirFichierPassage(Fichier)}
                If File.Exists(FichierSupprimer) Then File.Delete(FichierSupprimer)
            Next
        Next
        ' GestionDernierNoeud is emptied before the rebuild, so the deleted node is not searched
        ' for.
        GestionDernierNoeud = ""
        GestionAfficherDossierMenuGauche()
    End Sub

    Private Sub tsmiQuitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiQuitter.Click
        Me.Close()
    End Sub

    Private Sub tsmiExporterEvenementCourse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExporterEvenementCourse.Click
        If MonEvenementOuvert Is Nothing Then Exit Sub
        Using Dialogue As New SaveFileDialog
            Dialogue.FileName = MonEvenementOuvert.NomEvenement
            ' ExporterEvenement archives only the event's top-level files, since
            ' Directory.GetFiles does not go into subfolders.
            If Dialogue.ShowDialog() = DialogResult.OK Then ExporterEvenement(Dialogue.FileName)
        End Using
    End Sub

    Private Sub tsmiImporterEvenementCourse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiImporterEvenementCourse.Click
        Using Dialogue As New OpenFileDialog
            If Dialogue.ShowDialog() = DialogResult.OK Then ImporterEvenement(Dialogue.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' Écrit dans une archive tous les fichiers de l'épreuve ouverte.
    ''' </summary>
    Friend Sub ExporterEvenement(ByVal FichierArchive As String)
        Archive.Creer(FichierArchive, Directory.GetFiles(MonEvenementOuvert.Path))
    End Sub

    ''' <summary>
    ''' Extrait une archive dans un répertoire temporaire, copie son épreuve dans les données
    ''' (en remplaçant ses fichiers s'il y est déjà) et l'ouvre.
    ''' </summary>
    Friend Sub ImporterEvenement(ByVal FichierArchive As String)
        ' Extraction goes to a new folder under the temp path, named with a GUID. Each top-level
        ' folder in the archive is treated as an event: its files, but not its subfolders, are
        ' copied under REPERTOIRE_DATA with the same folder name, replacing existing files. Each
        ' event is then opened, so the last folder listed is the one left open. Finally the temp
        ' folder is deleted with its contents.
        Dim RepertoireTemp As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString)
        Archive.Extraire(FichierArchive, RepertoireTemp)
        ' If Archive.Extraire created nothing, there is nothing to copy or delete.
        If Not Directory.Exists(RepertoireTemp) Then Exit Sub
        For Each RepertoireEvt As String In Directory.GetDirectories(RepertoireTemp)
            Dim Destination As String = REPERTOIRE_DATA & "\" & Path.GetFileName(RepertoireEvt)
            Directory.CreateDirectory(Destination)
            For Each Fichier As String In Directory.GetFiles(RepertoireEvt)
                File.Copy(Fichier, Destination & "\" & Path.GetFileName(Fichier), True)
            Next
            OuvrirEvenement(Destination)
        Next
        Directory.Delete(RepertoireTemp, True)
    End Sub

    ''' <summary>
    ''' Le menu de l'arbre ne propose que ce qui s'applique au noeud choisi, et rien de ce qui
    ''' modifie une épreuve en lecture seule.
    ''' </summary>
    Private Sub cmsGestion_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsGestion.Opening
        ' Modifiable needs an open, writable event. Noeud also excludes the database node, from
        ' which only a new folder can be created. Each group of items is then enabled only for its
        ' own kind of node.
        Dim Modifiable As Boolean = MonEvenementOuvert IsNot Nothing AndAlso Not EpreuveLectureSeule
        Dim Noeud As Boolean = Modifiable AndAlso FormGestion.Affichage <> TypeNoeudGestion.Database
        tsmiGestionDossierCreer.Enabled = Modifiable
        tsmiGestionCourseCreer.Enabled = Noeud
        tsmiGestionFusionCreer.Enabled = Noeud
        tsmiGestionCopieConcurrentCreer.Enabled = Noeud
        For Each Item As ToolStripMenuItem In New ToolStripMenuItem() {tsmiGestionDossierModifier, tsmiGestionDossierSupprimer, tsmiGestionDossierCopierConcurrents}
            Item.Enabled = Noeud AndAlso FormGestion.Affichage = TypeNoeudGestion.Dossier
        Next
        For Each Item As ToolStripMenuItem In New ToolStripMenuItem() {tsmiGestionCourseModifier, tsmiGestionCourseSupprimer, tsmiGestionCourseCopier, tsmiGestionCoursePassageCopier}
            Item.Enabled = Noeud AndAlso FormGestion.Affichage = TypeNoeudGestion.Course
        Next
        ' La course chronométrée sur ce poste ne se supprime pas (règle de NodeSelect).
        If REPERTOIRE_DATA & "\" & FormDemarrage.MySettings.CourseEnCours = GestionDernierNoeud Then tsmiGestionCourseSupprimer.Enabled = False
        For Each Item As ToolStripMenuItem In New ToolStripMenuItem() {tsmiGestionFusionModifier, tsmiGestionFusionSupprimer, tsmiGestionFusionRecalculer, tsmiGestionFusionAttribuerPoints}
            Item.Enabled = Noeud AndAlso FormGestion.Affichage = TypeNoeudGestion.Fusion
        Next
        For Each Item As ToolStripMenuItem In New ToolStripMenuItem() {tsmiGestionCopieConcurrentModifier, tsmiGestionCopieConcurrentSupprimer, tsmiGestionCopieConcurrentExecuter}
            Item.Enabled = Noeud AndAlso FormGestion.Affichage = TypeNoeudGestion.CopieConcurrent
        Next
    End Sub

    ''' <summary>
    ''' Met tous les concurrents du dossier choisi dans les concurrents copiés, prêts à coller.
    ''' </summary>
    Private Sub tsmiGestionDossierCopierConcurrents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiGestionDossierCopierConcurrents.Click
        ' Any earlier copied selection is discarded and replaced by every competitor in the
        ' selected folder's file.
        If FormGestion.Affichage <> TypeNoeudGestion.Dossier OrElse GestionDernierNoeud = "" Then Exit Sub
        MesConcurrentsCopies = New ConcurrentsCopies
        For Each MonConcurrent As DataSetElite.ConcurentsRow In New Concurrents(Fichiers.ObtenirFichierConcurrent(GestionDernierNoeud)).dtConcurrents.Rows
            MesConcurrentsCopies.CopierConcurrent(MonConcurrent)
        Next
        tsmiColler.Enabled = MesConcurrentsCopies.Concurrent.Count > 0
    End Sub

    ''' <summary>
    ''' The five flag and stop buttons share this handler and are told apart by sender; the stop
    ''' button falls through to the final Else.
    ''' </summary>
    Private Sub tsbChronoDrapeau_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbChronoDrapeauVert.Click, tsbChronoDrapeauJaune.Click, tsbChronoDrapeauRouge.Click, tsbChronoDrapeauDamier.Click, tsbChronoStop.Click
        If sender Is tsbChronoDrapeauVert Then
            FormChronometrage.DrapeauVert(0, "")
        ElseIf sender Is tsbChronoDrapeauJaune Then
            FormChronometrage.DrapeauJaune(0, "")
        ElseIf sender Is tsbChronoDrapeauRouge Then
            FormChronometrage.DrapeauRouge()
        ElseIf sender Is tsbChronoDrapeauDamier Then
            FormChronometrage.DrapeauDamier(-1)
        Else
            FormChronometrage.ArreterCourse()
        End If
    End Sub

    Private Sub tsmiChampionnatCreer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiChampionnatCreer.Click, tsmiChampionnatModifier.Click
        FormChampionnat.AjouterModifierFusionChampionnat(sender Is tsmiChampionnatCreer)
    End Sub

    ''' <summary>
    ''' Relit les résultats des manches du championnat choisi, le reclasse et l'affiche.
    ''' </summary>
    Private Sub tsmiChampionnatRecalculer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiChampionnatRecalculer.Click
        ' An empty ChampionnatDernierNoeud means no championship node is selected, and a file that
        ' reads as Nothing is also ignored. Rounds are collected before the ranking is calculated,
        ' and the Championnat view is then shown again.
        If ChampionnatDernierNoeud = "" Then Exit Sub
        Dim MonChampionnat As FusionChampionnat = FusionChampionnat.LireParamFusionChampionnat(ChampionnatDernierNoeud)
        If MonChampionnat Is Nothing Then Exit Sub
        MonChampionnat.CollecterManches()
        MonChampionnat.CalculClassement(False)
        MenuGauche_BoutonClick(FormActive.Championnat)
    End Sub

    Private Sub tsmiChampionnatSupprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiChampionnatSupprimer.Click
        If ChampionnatDernierNoeud = "" Then Exit Sub
        If MessageBox.Show(My.Resources.lang.Supprimer & " ?", FormDemarrage.TitreLogiciel, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            SupprimerChampionnat()
        End If
    End Sub

    ''' <summary>
    ''' The file is deleted through FusionChampionnat, the node path is forgotten, and the view is
    ''' reloaded without it.
    ''' </summary>
    Friend Sub SupprimerChampionnat()
        FusionChampionnat.SupprimerFusionChampionnat(ChampionnatDernierNoeud)
        ChampionnatDernierNoeud = ""
        MenuGauche_BoutonClick(FormActive.Championnat)
    End Sub

    ' Grille des concurrents de la vue active
    Private Function GrilleActive() As DataGridViewConcurrent
        ' Any view not listed, Gestion included, uses the Gestion grid.
        Select Case IndexFormActive
            Case FormActive.Chronometrage : Return FormChronometrage.dgvClassement
            Case FormActive.Championnat : Return FormChampionnat.dgvChampionnat
            Case FormActive.BaseDonnee : Return FormDatabase.dgvDatabase
        End Select
        Return FormGestion.dgvGestion
    End Function

    Private Sub tsmiSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSelectAll.Click
        GrilleActive().SelectAll()
    End Sub

    ''' <summary>
    ''' Met les concurrents choisis dans la grille de la vue active dans les concurrents copiés.
    ''' </summary>
    Private Sub tsmiCopier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiCopier.Click
        ' The copy is rebuilt from the selected grid rows. Each selected Id is looked up in
        ' ConcurrentsAfficher, and Ids not found there are skipped. Paste is enabled only when
        ' copying from the Gestion view.
        If ConcurrentsAfficher Is Nothing Then Exit Sub
        MesConcurrentsCopies = New ConcurrentsCopies
        For Each Id As Guid In GrilleActive().GetIdConcurrentsSelected
            Dim MonConcurrent As DataSetElite.ConcurentsRow = ConcurrentsAfficher.dtConcurrents.FindById(Id)
            If MonConcurrent IsNot Nothing Then MesConcurrentsCopies.CopierConcurrent(MonConcurrent)
        Next
        tsmiColler.Enabled = MesConcurrentsCopies.Concurrent.Count > 0 AndAlso IndexFormActive = FormActive.Gestion
    End Sub

    ''' <summary>
    ''' Colle les concurrents copiés, avec leur Id, dans la liste de la vue active : le noeud
    ''' choisi de la gestion, la course affichée du chronométrage ou la base de données. Rien
    ''' n'est collé quand le collage est désactivé (course réseau en cours).
    ''' </summary>
    Private Sub tsmiColler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiColler.Click
        ' The item's Enabled state carries the paste rules set by MenuGauche_NodeSelect and the
        ' copy handlers, so it is tested again here; the Championnat view never receives a paste.
        If ConcurrentsAfficher Is Nothing OrElse EpreuveLectureSeule OrElse Not tsmiColler.Enabled OrElse IndexFormActive = FormActive.Championnat Then Exit Sub
        MesConcurrentsCopies.CollerConcurrent(ConcurrentsAfficher, False, True, False, False, False, True, DestinationConcurrents())
        RafraichirVueConcurrents()
    End Sub

    ''' <summary>
    ''' Destination des concurrents collés ou importés dans la liste affichée : la base de données
    ''' (vue base de données, ou base de l'épreuve en gestion), sinon une course ou un dossier.
    ''' </summary>
    Private Function DestinationConcurrents() As ConcurrentsCopies.TypeDestination
        ' Both the BaseDonnee view and the database node (icon 11) in Gestion paste and import as
        ' Database; folder and course targets both use Course.
        If IndexFormActive = FormActive.BaseDonnee OrElse (IndexFormActive = FormActive.Gestion AndAlso FormGestion.Affichage = TypeNoeudGestion.Database) Then Return ConcurrentsCopies.TypeDestination.Database
        Return ConcurrentsCopies.TypeDestination.Course
    End Function

    ''' <summary>
    ''' La vue active remontre sa liste de concurrents, déjà enregistrée ; le chronométrage la
    ''' reclasse à partir de ses passages.
    ''' </summary>
    Private Sub RafraichirVueConcurrents()
        ' Chronometrage reranks from its passages and BaseDonnee redraws the database list; every
        ' other view redraws through FormGestion.AfficherConcurrents.
        Select Case IndexFormActive
            Case FormActive.Chronometrage
                FormChronometrage.RecalculerClassement()
            Case FormActive.BaseDonnee
                FormDatabase.AfficherConcurrentsDatabase()
            Case Else
                FormGestion.AfficherConcurrents()
        End Select
    End Sub

    ''' <summary>
    ''' Ouvre la grille de saisie des concurrents affichés pour un modèle de colonnes ; les
    ''' valeurs validées sont enregistrées et la vue active les remontre.
    ''' </summary>
    Private Sub ModifierConcurrentsGrille(ByVal Titre As String, ByVal TypeModele As DataGridViewConcurrent.TypeModeleColonnes, ByVal FichierModele As String, ByVal Tri As String, ByVal ColonnesModifiables() As String)
        ' Passes ConcurrentsAfficher itself to FormConcurrentsGrille. Tri is the sort expression,
        ' and ColonnesModifiables lists the only columns left editable. A cancel returns before
        ' anything is written.
        If ConcurrentsAfficher Is Nothing OrElse EpreuveLectureSeule Then Exit Sub
        Using frm As New FormConcurrentsGrille(Titre, ConcurrentsAfficher, TypeModele, FichierModele, Tri, ColonnesModifiables)
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using
        ' Le chronométrage enregistre sa liste en la reclassant
        If IndexFormActive <> FormActive.Chronometrage Then ConcurrentsAfficher.Ecrire()
        RafraichirVueConcurrents()
    End Sub

    ''' <summary>
    ''' The four grid editors differ only in template, sort and editable columns. Start positions
    ''' sort by position then number, and start times by time then position. Distances edit three
    ''' columns, and TR assignment edits TR1 sorted by number.
    ''' </summary>
    Private Sub tsmiPositionDepartConcurrent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiPositionDepartConcurrent.Click
        ModifierConcurrentsGrille(tsmiPositionDepartConcurrent.Text, DataGridViewConcurrent.TypeModeleColonnes.PositionDepart, Constantes.FICHIER_TEMPLATE_POSITION, "PositionDepart, Numero", New String() {"PositionDepart"})
    End Sub

    Private Sub tsmiHoraireDepartConcurrent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiHoraireDepartConcurrent.Click
        ModifierConcurrentsGrille(tsmiHoraireDepartConcurrent.Text, DataGridViewConcurrent.TypeModeleColonnes.HoraireDepart, Constantes.FICHIER_TEMPLATE_HORAIRE, "HoraireDepart, PositionDepart", New String() {"HoraireDepart"})
    End Sub

    Private Sub tsmiDistanceConcurrents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiDistanceConcurrents.Click
        ModifierConcurrentsGrille(tsmiDistanceConcurrents.Text, DataGridViewConcurrent.TypeModeleColonnes.Distance, Constantes.FICHIER_TEMPLATE_DISTANCE, "PositionDepart, Numero", New String() {"DistanceDepart", "DistanceTour", "DistanceFinale"})
    End Sub

    Private Sub tsmiAttributionTRConcurrent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAttributionTRConcurrent.Click
        ModifierConcurrentsGrille(tsmiAttributionTRConcurrent.Text, DataGridViewConcurrent.TypeModeleColonnes.IdentifierTR, Constantes.FICHIER_TEMPLATE_IDENTIFIER, "Numero", New String() {"TR1"})
    End Sub

    ''' <summary>
    ''' Recherche un texte (les recherches précédentes sont proposées) dans la grille de la vue
    ''' active, à partir de la ligne qui suit la ligne choisie.
    ''' </summary>
    Private Sub tsmiRechercherConcurrent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiRechercherConcurrent.Click
        ' Past searches are offered newest first, with the last one preselected; a cancel or an
        ' empty text stops here. The chosen text is removed and inserted again at index 0, so a
        ' repeated search moves to the front instead of being listed twice.
        Using frm As New FormModeles(MesRecherches.ToArray, If(MesRecherches.Count > 0, MesRecherches(0), ""))
            frm.Text = tsmiRechercherConcurrent.Text
            If frm.ShowDialog(Me) <> DialogResult.OK OrElse frm.cbListeModele.Text = "" Then Exit Sub
            MesRecherches.Remove(frm.cbListeModele.Text)
            MesRecherches.Insert(0, frm.cbListeModele.Text)
        End Using
        RechercherConcurrent(MesRecherches(0))
    End Sub

    ''' <summary>
    ''' Searches typed in this window, newest first; filled only by tsmiRechercherConcurrent_Click.
    ''' </summary>
    Private ReadOnly MesRecherches As New List(Of String)

    ''' <summary>
    ''' Choisit la première ligne, après la ligne choisie puis depuis le début, dont une cellule
    ''' contient le texte (sans tenir compte de la casse) ; False si aucune.
    ''' </summary>
    Friend Function RechercherConcurrent(ByVal Texte As String) As Boolean
        Dim MaGrille As DataGridViewConcurrent = GrilleActive()
        ' The scan starts on the row after the current one and wraps around with Mod, checking
        ' every row once. With 5 rows and row 3 current, rows 4, 0, 1, 2 and 3 are checked, so the
        ' current row is the last one tried. With no current row the scan starts at 0, and an
        ' empty grid returns False without looping.
        Dim Depart As Integer = If(MaGrille.CurrentRow Is Nothing, 0, MaGrille.CurrentRow.Index + 1)

        For n As Integer = 0 To MaGrille.Rows.Count - 1
            Dim MaLigne As DataGridViewRow = MaGrille.Rows((Depart + n) Mod MaGrille.Rows.Count)
            For Each MaCellule As DataGridViewCell In MaLigne.Cells
                ' Cells holding Nothing are skipped, and the match is a case-insensitive substring
                ' test in the current culture. The matching cell becomes the current cell and its
                ' whole row is selected.
                If MaCellule.Value IsNot Nothing AndAlso MaCellule.Value.ToString.IndexOf(Texte, StringComparison.CurrentCultureIgnoreCase) <> -1 Then
                    MaGrille.ClearSelection()
                    MaGrille.CurrentCell = MaCellule
                    MaLigne.Selected = True
                    Return True
                End If
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' Masque les concurrents masqués (StatutMasquer) dans la gestion et le chronométrage, ou
    ''' les remontre.
    ''' </summary>
    Private Sub tsbConcurrentMasquer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbConcurrentMasquer.Click
        ' ConcurrentMasquerIcone receives the opposite of the button's current Checked state, and
        ' then the active grid is redrawn. A competitor copy node has no grid, so Gestion skips
        ' it.
        ConcurrentMasquerIcone(Not tsbConcurrentMasquer.Checked)
        If IndexFormActive = FormActive.Chronometrage Then
            FormChronometrage.AfficherConcurrentsCourse(ConcurrentsAfficher)
        ElseIf IndexFormActive = FormActive.Gestion AndAlso ConcurrentsAfficher IsNot Nothing AndAlso FormGestion.Affichage <> TypeNoeudGestion.CopieConcurrent Then
            FormGestion.AfficherConcurrents()
        End If
    End Sub

    ''' <summary>
    ''' Choisit le modèle de filtre de la base de données : le noeud de ce modèle, ou celui de
    ''' toute la base.
    ''' </summary>
    Private Sub tsbDatabaseFiltre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDatabaseFiltre.Click
        ' The current node's text is offered as the model name. It is empty for the whole-database
        ' node (Tag Nothing) or when no node is selected. After the dialog, the root node whose
        ' text equals the chosen name is selected, or the Tag-less node for an empty name; only
        ' root nodes are compared.
        Dim NomModele As String = If(MenuGauche.tvCourse.SelectedNode Is Nothing OrElse MenuGauche.tvCourse.SelectedNode.Tag Is Nothing, "", MenuGauche.tvCourse.SelectedNode.Text)
        Using frm As New FormFiltreConcurrent(NomModele)
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            NomModele = frm.NomModele
        End Using
        For Each Noeud As TreeNode In MenuGauche.tvCourse.Nodes
            If (NomModele = "" AndAlso Noeud.Tag Is Nothing) OrElse (Noeud.Tag IsNot Nothing AndAlso Noeud.Text = NomModele) Then
                MenuGauche.tvCourse.SelectedNode = Noeud
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Importe dans la liste affichée (base de données, dossier ou course) les concurrents d'un
    ''' fichier texte.
    ''' </summary>
    Private Sub tsmiImporterConcurrentFichier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiImporterConcurrentFichier.Click
        Using ofd As New OpenFileDialog
            ' The filter lists .txt and .csv files first, then any file. A nonzero count of
            ' refused lines is shown in a warning, with the count in parentheses.
            ofd.Filter = My.Resources.lang.FichierTexte & "|*.txt;*.csv|*.*|*.*"
            If ofd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Dim Refusees As Integer = ImporterConcurrentsFichier(ofd.FileName)
            If Refusees > 0 Then MessageBox.Show(My.Resources.lang.MsgNombreInvalide & " (" & Refusees.ToString & ")", My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Using
    End Sub

    ''' <summary>
    ''' Rend le nombre de lignes laissées parce qu'une de leurs valeurs ne convient pas.
    ''' </summary>
    Friend Function ImporterConcurrentsFichier(ByVal Fichier As String) As Integer
        ' Import goes either to the database (the BaseDonnee view or the database node) or, in
        ' Gestion, to a folder or course node. Any other case returns 0, like a cancel, so the
        ' caller shows nothing. The number of refused lines comes from
        ' FormImportConcurrent.ImporterConcurrents writing into ConcurrentsAfficher, and then the
        ' active view is redrawn.
        Dim VersBase As Boolean = DestinationConcurrents() = ConcurrentsCopies.TypeDestination.Database
        Dim Refusees As Integer
        If ConcurrentsAfficher Is Nothing OrElse EpreuveLectureSeule Then Return 0
        If Not VersBase AndAlso Not (IndexFormActive = FormActive.Gestion AndAlso (FormGestion.Affichage = TypeNoeudGestion.Dossier OrElse FormGestion.Affichage = TypeNoeudGestion.Course)) Then Return 0

        Using frm As New FormImportConcurrent(Fichier)
            If frm.ShowDialog(Me) <> DialogResult.OK Then Return 0
            Refusees = FormImportConcurrent.ImporterConcurrents(ConcurrentsAfficher, Fichier, frm.Separateur, frm.Colonnes, frm.chkTitre.Checked, DestinationConcurrents())
        End Using
        RafraichirVueConcurrents()
        Return Refusees
    End Function

    ''' <summary>
    ''' Exporte la grille de la vue active dans un fichier texte : les titres de ses colonnes puis
    ''' une ligne par concurrent, valeurs séparées par des tabulations.
    ''' </summary>
    Private Sub tsmiExporterConcurrentFichier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExporterConcurrentFichier.Click
        Using sfd As New SaveFileDialog
            sfd.Filter = My.Resources.lang.FichierTexte & "|*.txt"
            If sfd.ShowDialog(Me) = DialogResult.OK Then ExporterConcurrentsFichier(sfd.FileName)
        End Using
    End Sub

    Friend Sub ExporterConcurrentsFichier(ByVal Fichier As String)
        Dim MaGrille As DataGridViewConcurrent = GrilleActive()
        ' Columns are written in their on-screen order (DisplayIndex), and the column named Image
        ' is left out. Visible is not tested, so hidden columns are written too. Each line joins
        ' the cell values with tabs, and Convert.ToString turns Nothing into an empty string. The
        ' file is written with Encoding.Default and replaces any existing file.
        Dim MesColonnes() As DataGridViewColumn = MaGrille.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Name <> "Image").OrderBy(Function(c) c.DisplayIndex).ToArray
        Using Writer As New StreamWriter(Fichier, False, System.Text.Encoding.Default)
            Writer.WriteLine(String.Join(vbTab, MesColonnes.Select(Function(c) c.HeaderText)))
            For Each MaLigne As DataGridViewRow In MaGrille.Rows
                Writer.WriteLine(String.Join(vbTab, MesColonnes.Select(Function(c) Convert.ToString(MaLigne.Cells(c.Index).Value))))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Les actions sur un championnat ne sont offertes que pour un championnat choisi.
    ''' </summary>
    Private Sub cmsChampionnat_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsChampionnat.Opening
        For Each Item As ToolStripMenuItem In New ToolStripMenuItem() {tsmiChampionnatRecalculer, tsmiChampionnatModifier, tsmiChampionnatModifierManche, tsmiChampionnatSupprimer, tsmiChampionnatParametreImpression}
            Item.Enabled = ChampionnatDernierNoeud <> ""
        Next
    End Sub

    ''' <summary>
    ''' Modifie les points d'une manche (choisie par son titre) du championnat choisi, tels qu'ils
    ''' ont été collectés, puis le reclasse sans collecter de nouveau ses manches.
    ''' </summary>
    Private Sub tsmiChampionnatModifierManche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiChampionnatModifierManche.Click
        ' The round is chosen by title from TitreCourses, with the first title preselected, and a
        ' championship with no titles shows nothing. Array.IndexOf gives -1 for a typed title that
        ' matches none, which ModifierMancheChampionnat rejects.
        If ChampionnatDernierNoeud = "" Then Exit Sub
        Dim MonChampionnat As FusionChampionnat = FusionChampionnat.LireParamFusionChampionnat(ChampionnatDernierNoeud)
        If MonChampionnat Is Nothing OrElse MonChampionnat.TitreCourses Is Nothing OrElse MonChampionnat.TitreCourses.Length = 0 Then Exit Sub
        Using frm As New FormModeles(MonChampionnat.TitreCourses, MonChampionnat.TitreCourses(0))
            frm.Text = My.Resources.lang.Manche
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            ModifierMancheChampionnat(MonChampionnat, Array.IndexOf(MonChampionnat.TitreCourses, frm.cbListeModele.Text))
        End Using
    End Sub

    ''' <summary>
    ''' Edits the saved results of one round, using the same 0-based index as TitreCourses. The
    ''' rounds file is read, and an index of -1 or one past the end of ResultatManche stops. After
    ''' the edit, each row's TotalPoints is recomputed as Points plus PenalitePoints, so 20 and 3
    ''' give 23. The file is written, and the championship takes the edited rounds, so
    ''' CalculClassement(False) ranks from them.
    ''' </summary>
    Friend Sub ModifierMancheChampionnat(ByVal MonChampionnat As FusionChampionnat, ByVal Manche As Integer)
        Dim FichierManches As String = Fichiers.ObtenirFichierChampionnatManche(MonChampionnat.PathFichier)
        Dim MesManches As FusionChampionnatManches = FusionChampionnatManches.LireFusionChampionnatManche(FichierManches)
        If Manche = -1 OrElse MesManches Is Nothing OrElse Manche >= MesManches.ResultatManche.Length Then Exit Sub

        Using frm As New FormConcurrentsGrille(tsmiChampionnatModifierManche.Text & " - " & MonChampionnat.TitreCourses(Manche), MesManches.ResultatManche(Manche), DataGridViewConcurrent.TypeModeleColonnes.ResultatFusionChampionnat, Constantes.FICHIER_TEMPLATE_RESULTATFUSIONCHAMPIONNAT, "Position", New String() {"Points", "PenalitePoints"})
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesManches.ResultatManche(Manche).dtConcurrents
            MonConcurrent.TotalPoints = MonConcurrent.Points + MonConcurrent.PenalitePoints
        Next
        FusionChampionnatManches.EcrireFusionChampionnatManche(FichierManches, MesManches)
        MonChampionnat.ManchesFusionChampionnat = MesManches
        MonChampionnat.CalculClassement(False)
        MenuGauche_BoutonClick(FormActive.Championnat)
    End Sub

#Region "Chronométrage"

    ''' <summary>
    ''' Choisit dans l'arbre la course en cours de chronométrage.
    ''' </summary>
    Private Sub tsbChronoCourseEnCours_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbChronoCourseEnCours.Click
        ' CourseEnCours is relative to REPERTOIRE_DATA and is empty when no course is timed on
        ' this computer.
        If FormDemarrage.MySettings.CourseEnCours <> "" Then SelectionnerNoeud(REPERTOIRE_DATA & "\" & FormDemarrage.MySettings.CourseEnCours)
    End Sub

    Private Sub cbiChronoListeCourse_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbiChronoListeCourse.DropDownClosed
        ' The TryCast and the Tag test make a drop-down that closes without a course item chosen
        ' do nothing; Tag holds the node path.
        Dim Item As ComboBoxIconItem = TryCast(cbiChronoListeCourse.SelectedItem, ComboBoxIconItem)
        If Item IsNot Nothing AndAlso Item.Tag IsNot Nothing Then SelectionnerNoeud(Item.Tag.ToString)
    End Sub

    ''' <summary>
    ''' Enfoncé, la liste des passages suit toujours le dernier passage reçu.
    ''' </summary>
    Private Sub tsbChronoDefilementPassage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbChronoDefilementPassage.Click
        ' The button toggles itself, and then AfficheDernierPassage is called so the new state is
        ' used right away.
        tsbChronoDefilementPassage.Checked = Not tsbChronoDefilementPassage.Checked
        FormChronometrage.AfficheDernierPassage()
    End Sub

    ''' <summary>
    ''' Montre ou cache les passages des boucles intermédiaires dans la liste des passages.
    ''' </summary>
    Private Sub tsbChronoAfficherIntermediaire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbChronoAfficherIntermediaire.Click
        ' The setting is flipped and saved first, the button mirrors it, and the passage grid is
        ' reloaded so it uses the new setting.
        FormDemarrage.MySettings.AfficherPassageIntermediaire = Not FormDemarrage.MySettings.AfficherPassageIntermediaire
        FormDemarrage.MySettings.EcrireConfig()
        tsbChronoAfficherIntermediaire.Checked = FormDemarrage.MySettings.AfficherPassageIntermediaire
        FormChronometrage.DataGridViewChargerPassages()
    End Sub

    ''' <summary>
    ''' La course en cours d'une épreuve réseau a changé (RaceTiming.xml) : la course affichée est
    ''' relue.
    ''' </summary>
    Private Sub FileSystemWatcher1_Changed(ByVal sender As System.Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Changed
        ' Runs when RaceTiming.xml is written, as set up in OuvrirEvenement. MaCourseEnCours is
        ' read again each time, but the displayed course is reinitialized only in the
        ' Chronometrage view with a node chosen.
        MaCourseEnCours = CourseEnCours.Lire()
        If IndexFormActive = FormActive.Chronometrage AndAlso ChronoDernierNoeud <> "" Then FormChronometrage.InitialiserCourse()
    End Sub

    Private Sub tsmiChronoCompteur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiChronoCompteur.Click
        FormChronometrage.AfficherFormCompteur()
    End Sub

    ''' <summary>
    ''' Paramètres de la course ou du dossier affichés ; la course chronométrée est modifiée en
    ''' mémoire, puis l'arbre et la course sont relus.
    ''' </summary>
    Private Sub tsmiChronoCourseModifier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiChronoCourseModifier.Click, tsmiChronoDossierModifier.Click
        ' The course and folder items share this handler. FormCourse or FormDossier receives the
        ' displayed object, which is written to its file only on OK. The timing view is then
        ' reloaded through MenuGauche_BoutonClick.
        If FormChronometrage.AfficherParamCourse Is Nothing OrElse EpreuveLectureSeule Then Exit Sub
        If sender Is tsmiChronoCourseModifier Then
            Using frm As New FormCourse(FormChronometrage.AfficherParamCourse)
                If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            End Using
            Course.EcrireParamCourse(FormChronometrage.AfficherParamCourse.PathFichier, FormChronometrage.AfficherParamCourse)
        Else
            Using frm As New FormDossier(FormChronometrage.AfficherParamDossier)
                If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            End Using
            Dossier.EcrireParamDossier(FormChronometrage.AfficherParamDossier.PathFichier, FormChronometrage.AfficherParamDossier)
        End If
        MenuGauche_BoutonClick(FormActive.Chronometrage)
    End Sub

    ''' <summary>
    ''' Choisit la course qui suit la course affichée dans la liste des courses.
    ''' </summary>
    Private Sub tsmiChronoCourseProchaine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiChronoCourseProchaine.Click
        ' A SelectedIndex of -1 gives Index 0, which is refused, and so is an index past the end.
        ' With 3 items and item 2 selected, Index 3 is not below Count, so nothing happens.
        Dim Index As Integer = cbiChronoListeCourse.SelectedIndex + 1
        If Index <= 0 OrElse Index >= cbiChronoListeCourse.Items.Count Then Exit Sub
        SelectionnerNoeud(CType(cbiChronoListeCourse.Items(Index), ComboBoxIconItem).Tag.ToString)
    End Sub

    Private Sub tsmiChronoCourseReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiChronoCourseReset.Click
        If EpreuveLectureSeule Then Exit Sub
        ' The confirmation uses the item's own text; read-only events skip the reset entirely.
        If MessageBox.Show(tsmiChronoCourseReset.Text & " ?", FormDemarrage.TitreLogiciel, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then FormChronometrage.ReinitialiserCourse()
    End Sub

    Private Sub tsmiChronoIdentificationDepart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiChronoIdentificationDepart.Click
        FormChronometrage.IdentifierHorairesDepart()
    End Sub

    Private Sub tsmiChronoCourseRecalculerClassement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiChronoCourseRecalculerClassement.Click
        If FormChronometrage.AfficherParamCourse IsNot Nothing Then FormChronometrage.RecalculerClassement()
    End Sub

    Private Sub tsmiChronoTrierPassage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiChronoTrierPassage.Click
        FormChronometrage.TrierPassage()
    End Sub

    ''' <summary>
    ''' Paramètres des chronomètres, enregistrés ; leurs liaisons sont rouvertes quand aucune
    ''' course n'est chronométrée.
    ''' </summary>
    Private Sub tsmiChronometres_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiChronometres.Click
        ' The dialog edits a clone, so a cancel leaves the saved chronometer settings unchanged.
        ' On OK the clone replaces them and is saved. Connections are reopened only while
        ' ChronoParamCourse is Nothing, that is, while no course is being timed.
        Dim MesChronometres As Chronometres = FormDemarrage.MySettings.MesChronometres.Clone
        Using frm As New FormChronometres(MesChronometres)
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using
        FormDemarrage.MySettings.MesChronometres = MesChronometres
        FormDemarrage.MySettings.EcrireConfig()
        If FormChronometrage.ChronoParamCourse Is Nothing Then FormChronometrage.MesChronometresConnexions.OuvrirConnexions(MesChronometres)
    End Sub

    Private Sub tsmiActiverEtatChronometres_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiActiverEtatChronometres.Click
        ' Toggle, save, then mirror the setting in the check mark; the yellow-flag and
        ' automatic-update items work the same way.
        FormDemarrage.MySettings.ActiverEtatChronometres = Not FormDemarrage.MySettings.ActiverEtatChronometres
        FormDemarrage.MySettings.EcrireConfig()
        tsmiActiverEtatChronometres.Checked = FormDemarrage.MySettings.ActiverEtatChronometres
    End Sub

    Private Sub tsmiFenetreSystemesChronometrage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiFenetreSystemesChronometrage.Click
        ' A new modeless window is opened each time, with this form as its owner.
        Dim frm As New FormSystemesChronometrage
        frm.Show(Me)
    End Sub

    Private Sub tsmiModuleNiveauDecodeur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiModuleNiveauDecodeur.Click, tsmiModuleFourchetteDecodeur.Click
        ' Needs a passage list from the timing form. Both items open the same window, and the last
        ' argument marks the range (fourchette) item.
        If FormChronometrage.ListePassages Is Nothing Then Exit Sub
        Dim frm As New FormNiveauDecodeur(CType(sender, ToolStripMenuItem).Text, FormChronometrage.ListePassages, sender Is tsmiModuleFourchetteDecodeur)
        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Surveillance du drapeau jaune : un tour trop rapide sous drapeau jaune est noté dans
    ''' l'historique de la course.
    ''' </summary>
    Private Sub tsmiInformationDrapeauJaune_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiInformationDrapeauJaune.Click
        FormDemarrage.MySettings.ActiverPourcentageMeilleurTempsDrapeauJaune = Not FormDemarrage.MySettings.ActiverPourcentageMeilleurTempsDrapeauJaune
        FormDemarrage.MySettings.EcrireConfig()
        tsmiInformationDrapeauJaune.Checked = FormDemarrage.MySettings.ActiverPourcentageMeilleurTempsDrapeauJaune
    End Sub

    ''' <summary>
    ''' Historiques de la course affichée : drapeau jaune, messages envoyés aux affichages, actions.
    ''' </summary>
    Private Sub tsmiHistoriqueSurveillanceDrapeauJaune_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiHistoriqueSurveillanceDrapeauJaune.Click, tsmiHistoriqueMessages.Click, tsmiHistoriqueActions.Click
        ' Lignes starts empty, so a missing messages or actions file still opens an empty history
        ' window. The yellow-flag history comes from FormChronometrage, while the other two are
        ' UTF-8 files named from the course Id.
        Dim Lignes As IEnumerable(Of String) = {}
        If FormChronometrage.AfficherParamCourse Is Nothing Then Exit Sub
        If sender Is tsmiHistoriqueSurveillanceDrapeauJaune Then
            Lignes = FormChronometrage.HistoriqueDrapeauJaune
        Else
            Dim Fichier As String = If(sender Is tsmiHistoriqueMessages, Fichiers.ObtenirFichierMessages(FormChronometrage.AfficherParamCourse.Id), Fichiers.ObtenirFichierActions(FormChronometrage.AfficherParamCourse.Id))
            If File.Exists(Fichier) Then Lignes = File.ReadAllLines(Fichier, System.Text.Encoding.UTF8)
        End If
        Dim frm As New FormHistorique(CType(sender, ToolStripMenuItem).Text & " - " & FormChronometrage.AfficherParamCourse.ToString, Lignes)
        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Passages de la carte mémoire d'un chronomètre, ajoutés à la course affichée.
    ''' </summary>
    Private Sub tsmiImporterPassageCarteSD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiImporterPassageCarteSD.Click
        If FormChronometrage.AfficherParamCourse Is Nothing OrElse EpreuveLectureSeule Then Exit Sub
        Using ofd As New OpenFileDialog
            If ofd.ShowDialog(Me) = DialogResult.OK Then FormChronometrage.ImporterPassagesFichier(ofd.FileName)
        End Using
    End Sub

    Private Sub tsmiExporterPassageFichier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExporterPassageFichier.Click
        If FormChronometrage.AfficherParamCourse Is Nothing Then Exit Sub
        Using sfd As New SaveFileDialog
            sfd.Filter = My.Resources.lang.FichierTexte & "|*.txt"
            If sfd.ShowDialog(Me) = DialogResult.OK Then FormChronometrage.ExporterPassagesFichier(sfd.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' Met l'horloge des chronomètres à l'heure du jour du serveur de temps (SNTP) donné par
    ''' HoteSynchronisationHorloge.
    ''' </summary>
    Private Sub tsmiSynchronisationHorloge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSynchronisationHorloge.Click
        Try
            ' The time of day is sent as local milliseconds since midnight: 13:45:30.250 gives
            ' 49530250. Any failure, such as no answer within the 3-second timeout of
            ' ObtenirHeureServeur, ends in the error box.
            Dim Heure As Date = ObtenirHeureServeur(FormDemarrage.MySettings.HoteSynchronisationHorloge)
            FormChronometrage.MesChronometresConnexions.EnvoyerDonneesChronometres(ChronometresConnexions.EnumCommandeChronometre.HeureJour, -1, CInt(Math.Floor(Heure.TimeOfDay.TotalMilliseconds)).ToString(Globalization.CultureInfo.InvariantCulture))
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Heure locale d'un serveur de temps SNTP ("hôte" ou "hôte:port", port 123 par défaut).
    ''' </summary>
    Friend Shared Function ObtenirHeureServeur(ByVal Hote As String) As Date
        ' Hote may carry a port after a colon: "host:1234" uses port 1234, and "host" alone uses
        ' 123.
        Dim Parties() As String = Hote.Split(":"c)
        ' The request is 48 bytes, all zero except the first, as SNTP expects.
        Dim Requete(47) As Byte
        Dim Reponse() As Byte
        Dim Distant As Net.IPEndPoint = Nothing

        ' Version 3, mode client
        Requete(0) = &H1B
        Using Client As New Net.Sockets.UdpClient
            ' Receive throws a SocketException after 3000 ms without an answer, and a reply
            ' shorter than 48 bytes throws when its bytes are read; the caller shows either error.
            Client.Client.ReceiveTimeout = 3000
            Client.Connect(Parties(0), If(Parties.Length > 1, CInt(Parties(1)), 123))
            Client.Send(Requete, Requete.Length)
            Reponse = Client.Receive(Distant)
        End Using

        ' Heure d'émission du serveur : secondes depuis 1900 et leur fraction sur 32 bits (octets 40 à 47)
        Dim Secondes As Double = (CUInt(Reponse(40)) << 24) Or (CUInt(Reponse(41)) << 16) Or (CUInt(Reponse(42)) << 8) Or Reponse(43)
        Dim Fraction As Double = (CUInt(Reponse(44)) << 24) Or (CUInt(Reponse(45)) << 16) Or (CUInt(Reponse(46)) << 8) Or Reponse(47)
        Return New Date(1900, 1, 1, 0, 0, 0, DateTimeKind.Utc).AddMilliseconds(Secondes * 1000 + Fraction * 1000 / 4294967296.0).ToLocalTime
    End Function

#End Region

#Region "Paramètres, aide et modules"

    ''' <summary>
    ''' Options du programme ; les intitulés des champs s'enregistrent dans leur éditeur, même
    ''' sans validation des options, et les répertoires des modèles ont pu changer.
    ''' </summary>
    Private Sub tsmiOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiOptions.Click
        ' The result is kept before the dialog is disposed. The event model is applied again only
        ' on OK, with -1 when no event is open, while the field labels are always reloaded.
        Dim Resultat As DialogResult
        Using frm As New FormOptions
            Resultat = frm.ShowDialog(Me)
        End Using
        If Resultat = DialogResult.OK Then ChangementModeleEvenement(If(MonEvenementOuvert Is Nothing, -1, MonEvenementOuvert.ModeleDiscipline))
        RechargeIntituleChamps()
    End Sub

    ''' <summary>
    ''' Langue de l'interface, enregistrée et appliquée aux textes du chronométrage et aux
    ''' intitulés des champs.
    ''' </summary>
    Private Sub tsmiLangue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiLangueAnglais.Click, tsmiLangueFrancais.Click, tsmiLangueEspagnol.Click, tsmiLangueAllemand.Click, tsmiLangueRusse.Click, tsmiLanguePortugais.Click, tsmiLanguePaysBas.Click, tsmiLangueChine.Click, tsmiLangueJaponais.Click
        ' The sender's position in MesLangues picks the code at the same position, so both arrays
        ' must stay in the same order. For example, tsmiLangueAllemand is at index 3 and gives
        ' "de".
        Dim MesLangues() As ToolStripMenuItem = {tsmiLangueAnglais, tsmiLangueFrancais, tsmiLangueEspagnol, tsmiLangueAllemand, tsmiLangueRusse, tsmiLanguePortugais, tsmiLanguePaysBas, tsmiLangueChine, tsmiLangueJaponais}
        ChangerLangue({"en", "fr", "es", "de", "ru", "pt", "nl", "zh", "ja"}(Array.IndexOf(MesLangues, sender)))
    End Sub

    ''' <summary>
    ''' The language is saved before it is applied. Then the field labels and the texts of the main
    ''' window, the left menu and the timing form are refreshed in turn.
    ''' </summary>
    Friend Sub ChangerLangue(ByVal Langue As String)
        FormDemarrage.MySettings.Langue = Langue
        FormDemarrage.MySettings.EcrireConfig()
        FormDemarrage.AppliquerLangue()
        RechargeIntituleChamps()
        AfficheTexteCulture()
        MenuGauche.AfficheTexteCulture()
        FormChronometrage.AfficheTexteCulture()
    End Sub

    Private Sub tsmiAide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAide.Click
        Help.ShowHelp(Me, ObtenirFichierAide)
    End Sub

    Private Sub tsmiInformationElite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiInformationElite.Click
        MessageBox.Show(TexteInformation(), My.Resources.lang.MsgInformation, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Le logiciel (avec sa clé), sa version et ses fonctions.
    ''' </summary>
    Friend Function TexteInformation() As String
        ' The information text is the title, the assembly version, and the full-features value
        ' read from FormDemarrage.
        Return FormDemarrage.TitreLogiciel & vbNewLine & "Version " & My.Application.Info.Version.ToString & vbNewLine &
               Constantes.TypeClientDongle.FonctionsCompletes.ToString & " : " & FormDemarrage.FonctionsCompletes.ToString
    End Function

    Private Sub tsmiMiseAJour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiMiseAJour.Click
        DemarrerMiseAJour()
    End Sub

    ''' <summary>
    ''' Lance le programme de mise à jour, dans la langue de l'interface.
    ''' </summary>
    Friend Sub DemarrerMiseAJour()
        Try
            ' The update program in the application folder receives the interface language code as
            ' its only argument; a failure is traced and shown.
            Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, Constantes.PROGRAMME_UPDATE), FormDemarrage.MySettings.Langue)
        Catch ex As Exception
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
            MessageBox.Show(ex.Message, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Recherche de mise à jour au démarrage, ou non.
    ''' </summary>
    Private Sub tsmiMiseAJourAutomatique_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiMiseAJourAutomatique.Click
        FormDemarrage.MySettings.VerifierMAJ = Not FormDemarrage.MySettings.VerifierMAJ
        FormDemarrage.MySettings.EcrireConfig()
        tsmiMiseAJourAutomatique.Checked = FormDemarrage.MySettings.VerifierMAJ
    End Sub

    Private Sub tsmiReparerElite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiReparerElite.Click
        ' Repairs need an open, writable event. The wait cursor covers the whole repair, and the
        ' current view is reloaded afterwards; the count returned by ReparerEvenement is not
        ' shown.
        If MonEvenementOuvert Is Nothing OrElse EpreuveLectureSeule Then Exit Sub
        Cursor = Cursors.WaitCursor
        ReparerEvenement()
        Cursor = Cursors.Default
        MenuGauche_BoutonClick(IndexFormActive)
    End Sub

    ''' <summary>
    ''' Refait, pour chaque course de l'épreuve ouverte qui n'est pas chronométrée, ses résultats
    ''' à partir de son fichier de passages : les passages sont rendus à leurs concurrents et le
    ''' classement est recalculé et enregistré. Rend le nombre de courses refaites.
    ''' </summary>
    Friend Function ReparerEvenement() As Integer
        ' Each course except the one being timed on this computer is rebuilt from disk inside its
        ' own Try, so a failing course is traced and the loop moves on. Only courses that finish
        ' are counted. For each course, the competitors and folder are read and the best lap is
        ' reset. Every competitor Id is passed to Passages.RemplirTousLesPassages, and the ranking
        ' is calculated and written.
        Dim MesCourses() As Course = Course.ObtenirToutesCourses(MonEvenementOuvert.Path, -1)
        Dim NbCourses As Integer = 0

        If MesCourses Is Nothing Then Return 0
        For Each MaCourse As Course In MesCourses
            If FormChronometrage.ChronoParamCourse IsNot Nothing AndAlso FormChronometrage.ChronoParamCourse.PathFichier = MaCourse.PathFichier Then Continue For
            Try
                Dim MesConcurrents As New Concurrents(Fichiers.ObtenirFichierConcurrent(MaCourse.PathFichier))
                Dim MonDossier As Dossier = Dossier.LireParamDossier(Fichiers.ObtenirFichierParametreDossier(MaCourse.PathFichier, MaCourse.NumeroDossier.ToString))
                MaCourse.ResetMeilleurTour()
                ' DataTable.Select with no filter returns every row, and their Ids form the array
                ' of competitors to fill.
                Passages.RemplirTousLesPassages(Fichiers.ObtenirFichierPassage(MaCourse.PathFichier), MesConcurrents, MesConcurrents.dtConcurrents.Select.Select(Function(r) CType(r, DataSetElite.ConcurentsRow).Id).ToArray, MaCourse, MonDossier, 0, Integer.MaxValue)
                MaCourse.CalculClassement(MesConcurrents, True)
                Course.EcrireParamCourse(MaCourse.PathFichier, MaCourse)
                NbCourses += 1
            Catch ex As Exception
                Syvivex.MyTrace.TraceApp.Ecrire(ex)
            End Try
        Next
        Return NbCourses
    End Function

    ''' <summary>
    ''' Ecart au premier, ou pourcentage du résultat du premier, de chaque concurrent classé de la
    ''' course affichée (gestion ou chronométrage).
    ''' </summary>
    Private Sub tsmiModuleCalculEcartResultat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiModuleCalculEcartResultat.Click, tsmiModuleCalculPourcentageResultat.Click
        ' The course is the one shown in the timing view, or the Gestion course when a course node
        ' is shown; otherwise there is no course and nothing is done. The lines appear in a
        ' history window titled with the item text and the course.
        Dim MaCourse As Course = If(IndexFormActive = FormActive.Chronometrage, FormChronometrage.AfficherParamCourse, If(IndexFormActive = FormActive.Gestion AndAlso FormGestion.Affichage = TypeNoeudGestion.Course, FormGestion.MaCourse, Nothing))
        If MaCourse Is Nothing OrElse ConcurrentsAfficher Is Nothing Then Exit Sub
        Dim frm As New FormHistorique(CType(sender, ToolStripMenuItem).Text & " - " & MaCourse.ToString, CalculerResultatsModule(MaCourse, ConcurrentsAfficher, sender Is tsmiModuleCalculPourcentageResultat))
        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Une ligne par concurrent classé (position, numéro, nom, résultat, puis l'écart au premier
    ''' ou le pourcentage de son résultat) ; le résultat est la distance, le meilleur tour ou le
    ''' temps cumulé selon le classement de la course. En classement au nombre de tours, un
    ''' concurrent qui a moins de tours que le premier a son retard en tours.
    ''' </summary>
    Friend Shared Function CalculerResultatsModule(ByVal MaCourse As Course, ByVal MesConcurrents As Concurrents, ByVal Pourcentage As Boolean) As List(Of String)
        ' The compared field follows TypeClassement: DistanceParcourue for Distance,
        ' TotalTpsCumule for NT, MoyenneMeilleurTour for Moyenne3MT, and TotalMeilleurTour for any
        ' other type.
        Dim Champ As String = If(MaCourse.TypeClassement = Constantes.TypeClassement.Distance, "DistanceParcourue", If(MaCourse.TypeClassement = Constantes.TypeClassement.NT, "TotalTpsCumule", If(MaCourse.TypeClassement = Constantes.TypeClassement.Moyenne3MT, "MoyenneMeilleurTour", "TotalMeilleurTour")))
        Dim MesLignes As New List(Of String)
        Dim Premier As DataSetElite.ConcurentsRow = Nothing

        ' Only visible competitors with Statut 0 are listed, in Position order. For time fields, a
        ' value of 0 or less, or TEMPS_MAX, is skipped. The first competitor kept becomes the
        ' reference, so its own line shows a difference of 0, or 100.00 % as a percentage.
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND Statut=0", "Position")
            Dim Valeur As Double = CDbl(MonConcurrent(Champ))
            If Champ <> "DistanceParcourue" AndAlso (Valeur <= 0 OrElse Valeur = Constantes.TEMPS_MAX) Then Continue For
            If Premier Is Nothing Then Premier = MonConcurrent
            Dim Reference As Double = CDbl(Premier(Champ))
            Dim Resultat As String
            ' In NT races, a competitor behind in laps shows the lap gap instead, whatever
            ' Pourcentage says. A leader with 12 laps and a competitor with 10 give "-2 " followed
            ' by the lap abbreviation.
            If Champ = "TotalTpsCumule" AndAlso MonConcurrent.NbTour < Premier.NbTour Then
                Resultat = "-" & (Premier.NbTour - MonConcurrent.NbTour).ToString & " " & FormMain.MesIntitulesChamps("AbreviationTours")
            ElseIf Pourcentage Then
                ' The percentage of the reference has two decimals, so 61000 against 60000 gives
                ' 101.67 %. A zero reference leaves the result empty.
                Resultat = If(Reference = 0, "", (Valeur * 100 / Reference).ToString("0.00") & " %")
            ElseIf Champ = "DistanceParcourue" Then
                ' Distances show the signed difference with one decimal, so 12.0 against a
                ' leader's 15.5 gives -3.5.
                Resultat = (Valeur - Reference).ToString("0.0")
            Else
                ' Times show the difference in milliseconds, formatted at the course's precision,
                ' with a leading + unless the time equals the reference.
                Resultat = If(Valeur = Reference, "", "+") & ConversionHeure.FromMillseconde(CInt(Valeur - Reference), ConversionHeure.AfficherFormat.SansLesZeros, CType(MaCourse.PrecisionTemps, ConversionHeure.PrecisionTemps))
            End If
            ' Each line is tab-separated: position, number, name, the field as formatted by
            ' Concurrents.GetChampsConcurrents, and then the computed result.
            MesLignes.Add(String.Join(vbTab, MonConcurrent.Position.ToString, MonConcurrent.Numero, MonConcurrent.Nom, Concurrents.GetChampsConcurrents(FormMain.MesIntitulesChamps, MonConcurrent, Champ, MaCourse.PrecisionTemps, False, False, True).ToString, Resultat))
        Next
        Return MesLignes
    End Function

    ''' <summary>
    ''' Contrôle horaire (CH) enduro ou rallye de la course choisie : celle de la gestion, ou celle
    ''' affichée dans le chronométrage, avec ses concurrents affichés, que le calcul du classement
    ''' CH modifie ; l'arbre et la course sont ensuite relus (noms des spéciales, classement).
    ''' </summary>
    Private Sub tsmiCHEnduro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiCHEnduro.Click, tsmiCHRallye.Click
        ' The course is the one shown in the timing view, or else FormGestion.MaCourse; NodeSelect
        ' enables these two items only for Gestion course nodes. The enduro item selects enduro
        ' and the other item rally, and the CH data is read from the course path. The view is
        ' reloaded afterwards, whatever the dialog result.
        Dim MaCourse As Course = If(IndexFormActive = FormActive.Chronometrage, FormChronometrage.AfficherParamCourse, FormGestion.MaCourse)
        If MaCourse Is Nothing OrElse ConcurrentsAfficher Is Nothing OrElse EpreuveLectureSeule Then Exit Sub
        Using frm As New FormControleHoraire(sender Is tsmiCHEnduro, ConcurrentsAfficher, DataSetCH.Lire(MaCourse.PathFichier))
            frm.ShowDialog(Me)
        End Using
        MenuGauche_BoutonClick(IndexFormActive)
    End Sub

    ''' <summary>
    ''' Module triathlon de la course choisie dans la vue gestion ; ses concurrents et la course,
    ''' que le module a pu recalculer, sont remontrés à sa fermeture.
    ''' </summary>
    Private Sub tsmiModuleTriathlon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiModuleTriathlon.Click
        ' Needs a Gestion course node with its competitors loaded; MaCourse is read again from its
        ' file after the module closes, before the grid is redrawn.
        If FormGestion.Affichage <> TypeNoeudGestion.Course OrElse FormGestion.MaCourse Is Nothing OrElse ConcurrentsAfficher Is Nothing Then Exit Sub
        Using frm As New FormTriathlon(ConcurrentsAfficher, Triathlon.Lire(FormGestion.MaCourse.PathFichier))
            frm.ShowDialog(Me)
        End Using
        FormGestion.MaCourse = Course.LireParamCourse(FormGestion.MaCourse.PathFichier)
        FormGestion.AfficherConcurrents()
    End Sub

#End Region

#Region "Impressions"

    Private Sub tsmiImprimerClassement_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiImprimerClassement.Click
        ' The printing handlers build a preview through ImpressionsFormMain and show it; the
        ' toolbar button passes True to ApercuClassement.
        ImpressionsFormMain.AfficherApercu(ImpressionsFormMain.ApercuClassement())
    End Sub

    Private Sub tsbImprimerClassementRapide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbImprimerClassementRapide.Click
        ImpressionsFormMain.AfficherApercu(ImpressionsFormMain.ApercuClassement(True))
    End Sub

    Private Sub tsmiImprimerGrilleDepart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiImprimerGrilleDepart.Click
        ImpressionsFormMain.AfficherApercu(ImpressionsFormMain.ApercuGrilleDepart())
    End Sub

    Private Sub tsmiImprimerPassageConcurrent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiImprimerPassageConcurrent.Click, tsmiImprimerLapChart.Click, tsmiImprimerHistorique.Click, tsmiImprimerTeteCourse.Click
        ' PASSAGE is the default and serves the passage item; each of the other three items
        ' replaces it.
        Dim MonType As Constantes.TypeModeleImpression = Constantes.TypeModeleImpression.PASSAGE
        If sender Is tsmiImprimerLapChart Then MonType = Constantes.TypeModeleImpression.LAPCHART
        If sender Is tsmiImprimerHistorique Then MonType = Constantes.TypeModeleImpression.HISTORIQUE
        If sender Is tsmiImprimerTeteCourse Then MonType = Constantes.TypeModeleImpression.TETE_COURSE
        ImpressionsFormMain.AfficherApercu(ImpressionsFormMain.ApercuCourse(MonType))
    End Sub

    Private Sub tsmiChampionnatParametreImpression_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiChampionnatParametreImpression.Click
        ImpressionsFormMain.ModifierModeleImpressionChampionnat()
    End Sub

#End Region

#Region "Affichages"

    Private Sub tsmiTV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiTV.Click
        ' A False result from FormParametresTv.Modifier is reported with the COM-port error
        ' message.
        If Not FormParametresTv.Modifier(Me) Then
            MessageBox.Show(My.Resources.lang.MsgPortComErreur, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Each display output has its own settings window, opened through Modifier with this form as
    ''' owner.
    ''' </summary>
    Private Sub tsmiPanneau_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiPanneau.Click
        FormPanneaux.Modifier(Me)
    End Sub

    Private Sub tsmiOledMessenger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiOledMessenger.Click
        FormOledMessenger.Modifier(Me)
    End Sub

    Private Sub tsmiBroadcasting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiBroadcasting.Click
        FormBroadcast.Modifier(Me)
    End Sub

    Private Sub tsmiLynxCamera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiLynxCamera.Click
        FormLynxCamera.Modifier(Me)
    End Sub

    Private Sub tsbLynxCamera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbLynxCamera.Click
        ' BasculerLiaison returns the new link state, which the button mirrors; tsbBroadcast and
        ' tsbBroadcastPassage work the same way with FormBroadcast.
        tsbLynxCamera.Checked = FormLynxCamera.BasculerLiaison()
    End Sub

    Private Sub tsbTVAfficherMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbTVAfficherMessage.Click
        FormMessageTv.AfficherMessage(Me)
    End Sub

    ' Le résultat de la course affichée reste sur les TV tant que le bouton est enfoncé
    Private Sub tsbTVAfficherResultat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbTVAfficherResultat.Click
        tsbTVAfficherResultat.Checked = Not tsbTVAfficherResultat.Checked
        FormChronometrage.AfficherResultatTv(tsbTVAfficherResultat.Checked)
    End Sub

    ' Les TV gardent leur écran tant que le bouton est enfoncé (image de la TV fermée)
    Private Sub tsbTVBloquerAffichage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbTVBloquerAffichage.Click
        ' Without TV server settings the button does nothing. Otherwise the check mark, the closed
        ' or open TV image and AffichageBloque change together.
        If FormChronometrage.MesParametresTvServeur Is Nothing Then Exit Sub
        tsbTVBloquerAffichage.Checked = Not tsbTVBloquerAffichage.Checked
        tsbTVBloquerAffichage.Image = If(tsbTVBloquerAffichage.Checked, My.Resources.Resources.TvFerme24x24, My.Resources.Resources.TvOuvert24x24)
        FormChronometrage.MesParametresTvServeur.AffichageBloque = tsbTVBloquerAffichage.Checked
    End Sub

    Private Sub tsbBroadcast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbBroadcast.Click
        tsbBroadcast.Checked = FormBroadcast.BasculerClassement()
    End Sub

    Private Sub tsbBroadcastPassage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbBroadcastPassage.Click
        tsbBroadcastPassage.Checked = FormBroadcast.BasculerPassage()
    End Sub

#End Region

#Region "Réseau et FFM"

    ''' <summary>
    ''' Démarre par MonFTP le transfert qui attend (TransfertsFTP) quand aucun n'est en cours ; la
    ''' barre d'état le montre tant qu'il dure.
    ''' </summary>
    Private Sub TransfertFTPSuivant()
        ' When ConnexionSuivante returns a connection, it becomes MonFTP, so its events reach the
        ' handlers below; the progress bar restarts at 0 and the file name is shown. In either
        ' case the status items are shown or hidden according to TransfertsFTP.EnCours.
        Dim MonFTPSuivant As FTP = TransfertsFTP.ConnexionSuivante()
        If MonFTPSuivant IsNot Nothing Then
            MonFTP = MonFTPSuivant
            tspbCourseFTP.Value = 0
            tsslCourseFTP.Text = TransfertsFTP.FichierEnCours
            TransfertsFTP.DemarrerTransfert(MonFTP)
        End If
        tsslCourseFTP.Visible = TransfertsFTP.EnCours
        tspbCourseFTP.Visible = TransfertsFTP.EnCours
    End Sub

    ' Les évènements de MonFTP arrivent sur le fil du transfert : tout passe par le fil de la fenêtre
    Private Sub MonFTP_ProgressionTransfert(ByVal Pourcentage As Integer) Handles MonFTP.ProgressionTransfert
        ' The value is kept between 0 and 100 before it reaches the progress bar, whose Value
        ' setter throws outside its range.
        TransfertsFTP.Invoquer(Me, Sub() tspbCourseFTP.Value = Math.Max(0, Math.Min(100, Pourcentage)))
    End Sub

    Private Sub MonFTP_TransfertTerminer() Handles MonFTP.TransfertTerminer
        ' MonFTP is copied before marshalling because TransfertFTPSuivant may assign the next
        ' connection to MonFTP, and TerminerTransfert needs the connection that finished.
        ' Finishing and then starting the next transfer inside one Invoquer call keeps transfers
        ' running one after another.
        Dim MonFTPTermine As FTP = MonFTP
        TransfertsFTP.Invoquer(Me, Sub()
                                        TransfertsFTP.TerminerTransfert(MonFTPTermine)
                                        TransfertFTPSuivant()
                                    End Sub)
    End Sub

    ''' <summary>
    ''' La course affichée au chronométrage, envoyée sur le serveur FTP des courses.
    ''' </summary>
    Private Sub tsmiExporterCourseFichierFTP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExporterCourseFichierFTP.Click
        If FormChronometrage.AfficherParamCourse Is Nothing Then Exit Sub
        ' A False result from ExporterCourseFTP is shown with the port error text; on success, the
        ' waiting transfer is started.
        If TransfertsFTP.ExporterCourseFTP(FormChronometrage.AfficherParamCourse) Then
            TransfertFTPSuivant()
        Else
            MessageBox.Show(My.Resources.lang.MsgPortComErreur, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' La course affichée au chronométrage, écrite dans un fichier (le répertoire réseau est proposé).
    ''' </summary>
    Private Sub tsmiExporterCourseFichier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExporterCourseFichier.Click
        If FormChronometrage.AfficherParamCourse Is Nothing Then Exit Sub
        Using sfd As New SaveFileDialog
            ' The dialog starts in PathReseau and proposes a .gz name given by TransfertsFTP.
            sfd.InitialDirectory = FormDemarrage.MySettings.PathReseau
            sfd.FileName = TransfertsFTP.ObtenirNomFichierExportCourse(FormChronometrage.AfficherParamCourse)
            sfd.Filter = "gz|*.gz"
            If sfd.ShowDialog(Me) = DialogResult.OK Then TransfertsFTP.ExporterCourseFichier(FormChronometrage.AfficherParamCourse, sfd.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' Une course exportée par un autre poste, prise dans le répertoire réseau, ajoutée au dossier
    ''' choisi de l'épreuve ouverte.
    ''' </summary>
    Private Sub tsmiImporterCourseReseau_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiImporterCourseReseau.Click
        If MonEvenementOuvert Is Nothing OrElse EpreuveLectureSeule Then Exit Sub
        Using ofd As New OpenFileDialog
            ofd.InitialDirectory = FormDemarrage.MySettings.PathReseau
            ofd.Filter = "gz|*.gz"
            If ofd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            ' ObtenirDossierImport picks the target folder from the event and the last Gestion
            ' node. A result of -1, or an empty result from ImporterCourse, stops without
            ' refreshing, and the view is reloaded only when IndexFormActive is not 0.
            Dim NumeroDossier As Integer = TransfertsFTP.ObtenirDossierImport(MonEvenementOuvert.Path, GestionDernierNoeud)
            If NumeroDossier = -1 OrElse TransfertsFTP.ImporterCourse(ofd.FileName, MonEvenementOuvert.Path, NumeroDossier) = "" Then Exit Sub
        End Using
        If IndexFormActive <> 0 Then MenuGauche_BoutonClick(IndexFormActive)
    End Sub

    Private Sub tsmiImporterDatabaseFFM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiImporterDatabaseFFM.Click
        ' A True result from FFM.ImporterDatabase starts the waiting FTP transfer; False is
        ' reported with the port error text.
        If FFM.ImporterDatabase() Then
            TransfertFTPSuivant()
        Else
            MessageBox.Show(My.Resources.lang.MsgPortComErreur, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Une liste d'engagés du serveur FFM, importée dans la liste affichée avec les données des licences.
    ''' </summary>
    Private Sub tsmiImporterConcurrentFFM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiImporterConcurrentFFM.Click
        If ConcurrentsAfficher Is Nothing OrElse EpreuveLectureSeule Then Exit Sub
        ' FFM.ListerEngages fills the choice list. The trimmed choice goes to ImporterListeEngages
        ' with ImporterConcurrentsFichier as the callback for importing a file into the displayed
        ' list, and a True result starts the waiting FTP transfer.
        Using frm As New FormModeles(FFM.ListerEngages(), "")
            frm.Text = My.Resources.lang.ResourceManager.GetString("ListeEngager", My.Resources.lang.Culture)
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            If FFM.ImporterListeEngages(frm.cbListeModele.Text.Trim, Sub(Fichier) ImporterConcurrentsFichier(Fichier)) Then TransfertFTPSuivant()
        End Using
    End Sub

    ''' <summary>
    ''' Les résultats de la course, fusion ou copie choisie en gestion, envoyés à la FFM.
    ''' </summary>
    Private Sub tsmiExporterConcurrentFFM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExporterConcurrentFFM.Click
        ' Needs an open event and a selected Gestion node that is neither a folder nor the
        ' database. FormExportFFM receives the node kind and the event's discipline model, and its
        ' session and category codes go to FFM.ExporterResultats.
        If MonEvenementOuvert Is Nothing OrElse GestionDernierNoeud = "" OrElse FormGestion.Affichage = TypeNoeudGestion.Dossier OrElse FormGestion.Affichage = TypeNoeudGestion.Database Then Exit Sub
        Using frm As New FormExportFFM(FormGestion.Affichage, MonEvenementOuvert.ModeleDiscipline)
            If frm.ShowDialog(Me) = DialogResult.OK AndAlso FFM.ExporterResultats(GestionDernierNoeud, frm.CodeSession, frm.CodeCategorie) Then TransfertFTPSuivant()
        End Using
    End Sub

    Private Sub tsmiCodeCategorieFFM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiCodeCategorieFFM.Click
        Using frm As New FormCodeCategorieFFM
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub tsmiExportXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExportXML.Click
        If MonEvenementOuvert Is Nothing Then Exit Sub
        Using frm As New FormExportXML
            frm.ShowDialog(Me)
        End Using
    End Sub

#End Region
End Class
