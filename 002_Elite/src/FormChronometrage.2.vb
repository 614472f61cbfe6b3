Imports System.Data.OleDb.OleDbParameter
Imports System.ComponentModel
Imports System.Threading
Imports System.Text
Imports Syvivex.MyTrace

Partial Public Class FormChronometrage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes the manual-passage, unidentified-passage and counter windows before the screen is
    ''' rebuilt, so none of them stays attached to the previous race.
    ''' </summary>
    Public Sub InitialiserCourse()
        ' FormMain can select a race before the view is first shown: the grid columns and the
        ' connections of Load are needed here.
        If Not ChargementOk Then FormChronometrage_Load(Me, EventArgs.Empty)

        If Not frmPassageManuel Is Nothing Then
            FermerFormPassageManuel()
        End If

        If Not frmPassageNonIdentifie Is Nothing Then
            FermerFormPassageNonIdentifie()
        End If

        If Not frmCompteur Is Nothing Then
            FermerFormCompteur()
        End If

        If FormDemarrage.MySettings.CourseEnCours <> "" Then
            ' The toolbar button is shown only when a race is being timed and it is not the one on
            ' screen. CourseEnCours is stored relative to the data folder, so it is prefixed with
            ' REPERTOIRE_DATA before the comparison.
            If Constantes.REPERTOIRE_DATA + "\" + FormDemarrage.MySettings.CourseEnCours = FormMain.ChronoDernierNoeud Then
                FormMain.tsbChronoCourseEnCours.Visible = False
            Else
                FormMain.tsbChronoCourseEnCours.Visible = True
            End If
        Else
            FormMain.tsbChronoCourseEnCours.Visible = False
        End If

        'Si la course est déjà en cours d'affichage on initialise pas le chrono mais on retourne l'étage en cours
        If Constantes.REPERTOIRE_DATA + "\" + FormDemarrage.MySettings.CourseEnCours = FormMain.ChronoDernierNoeud AndAlso Not ChronoParamCourse Is Nothing Then
            'Course déjà en cours de chrono
            FormMain.ConcurrentsAfficher = ChronoConcurrents
            ' The display fields point to the same objects as the timing fields.
            ' AfficherTempsCourse depends on this to recognise the timed race when it compares
            ' ChronoParamCourse with AfficherParamCourse.
            AfficherParamCourse = ChronoParamCourse
            AfficherParamDossier = ChronoParamDossier
            AfficherConcurrentsDossier = ChronoConcurrentsDossier
            AfficherFichierPassage = ChronoFichierPassage
            AfficherCanauxChronometrage = ChronoCanauxChronometrage
        Else
            'Lecture des paramétrages de la course à afficher après sélection
            'Pour la course à charger en chrono , il est nécessaire d'être connecté en local et que
            'le panneau d'affichage concerne une épreuve réseau distante
            AfficherParamCourse = Course.LireParamCourse(FormMain.ChronoDernierNoeud)
            ' This branch builds new objects from the race files, so the display does not share
            ' anything with the race being timed.
            FormMain.ConcurrentsAfficher = New Concurrents(Fichiers.ObtenirFichierConcurrent(AfficherParamCourse.PathFichier))
            AfficherFichierPassage = Fichiers.ObtenirFichierPassage(AfficherParamCourse.PathFichier)
            AfficherParamDossier = Dossier.LireParamDossier(Fichiers.ObtenirFichierParametreDossier(AfficherParamCourse.PathFichier, AfficherParamCourse.NumeroDossier.ToString))
            AfficherConcurrentsDossier = New Concurrents(Fichiers.ObtenirFichierConcurrent(AfficherParamDossier.PathFichier))
            ' The race uses either the dossier's timing channels or its own. The channel cache is
            ' built from whichever set is chosen here.
            If AfficherParamCourse.UtiliserCanauxChronometrageDossier Then
                AfficherCanauxChronometrage = AfficherParamDossier.MesCanauxChronometrage
            Else
                AfficherCanauxChronometrage = AfficherParamCourse.MesCanauxChronometrage
            End If

            AfficherCanauxChronometrage.CreerCacheCanaux()

            'Temps de pénalité imposé pour un passage PitLane
            If AfficherParamCourse.DecompteCourse.ActiverDecomptePerso Then
                ' The custom countdown is loaded from the pit-exit countdown as soon as the race
                ' is displayed. It is loaded again when timing starts.
                AfficherParamCourse.TempsDecomptePerso = AfficherParamCourse.DecompteCourse.DecomptePassageSortieStand
            End If
            DrapeauJauneLireFichier()
        End If

        Me.lblInfoPassage.Text = My.Resources.lang.ListePassages + " :"

        'Variables locales pour afficher le classement en mode MT ou NT
        If AfficherParamCourse.TypeClassement = 1 Then
            'NT
            Me.dgvClassement.AfficherColonnes(DataGridViewConcurrent.TypeModeleColonnes.ChronometrageNT, Constantes.FICHIER_TEMPLATE_CHRONO_NT, False, Nothing)
        ElseIf AfficherParamCourse.TypeClassement = 0 Then
            'MT
            Me.dgvClassement.AfficherColonnes(DataGridViewConcurrent.TypeModeleColonnes.ChronometrageMT, Constantes.FICHIER_TEMPLATE_CHRONO_MT, False, Nothing)
        ElseIf AfficherParamCourse.TypeClassement = 4 Then
            'MT3
            Me.dgvClassement.AfficherColonnes(DataGridViewConcurrent.TypeModeleColonnes.ChronometrageMT3, Constantes.FICHIER_TEMPLATE_CHRONO_MT3, False, Nothing)
        ElseIf AfficherParamCourse.TypeClassement = 5 Then
            'DIST
            Me.dgvClassement.AfficherColonnes(DataGridViewConcurrent.TypeModeleColonnes.ChronometrageDistance, Constantes.FICHIER_TEMPLATE_CHRONO_DISTANCE, False, Nothing)
        End If

        FormMain.ConcurrentMasquerIcone(False)

        AfficherConcurrentsCourse(FormMain.ConcurrentsAfficher)
        ArrangerCompteurDrapeauRouge()
        AfficherTempsCourse()
        AfficherToursCourse()
        AfficherMeilleurTourCourse()

        ' An empty id means no single competitor's passages are being shown. The passage context
        ' menu hides "show passages" while it is empty.
        IdConcurrentPassageAfficher = System.Guid.Empty

        DataGridViewChargerPassages()

        'On lance l'initialisation du chrono ici pour disposer de toutes les variables
        InitialiserCourseChrono(False)

        'Dès lors qu'on lit un fichier texte, on lance le calcul de classement car il a besoin du param de course
        If ChronoParamCourse Is Nothing Then
            MesPanneauxConnexion.ActiverFeu(True)
            LirePassageConcurrent(AfficherFichierPassage)

            'Réinitialiser les données du broadcast des inscrits
            If FormMain.tsbTVAfficherResultat.Checked = False Then MesParametresTvServeur.InitialiserConcurrentsCourse(FormMain.ConcurrentsAfficher, AfficherParamCourse, AfficherParamDossier)
            MesParametresTvServeur.InitialiserConcurrentsBroadcast(FormMain.ConcurrentsAfficher, AfficherParamDossier, AfficherParamCourse)

            If Not ClassementUdpOled Is Nothing AndAlso FormDemarrage.MySettings.ActiverOledMessenger Then
                ClassementUdpOled.EnvoiClassement(FormMain.ConcurrentsAfficher, AfficherParamCourse, AfficherParamDossier, True)
            End If
        End If

        ' The full TV initialisation frame is sent only while the results display is not checked.
        If FormMain.tsbTVAfficherResultat.Checked = False Then
            MesParametresTvServeur.EnvoyerDonnees(ParametresTvServeur.EnumTypeTrame.InitialisationComplet)
        End If

        AfficherDrapeauCourse()

        ConfigurerSurveillanceReseau()

    End Sub

    ''' <summary>
    ''' Runs only for a local race with StatutCourse = 1 when no race is being timed yet. It sets
    ''' ChronoParamCourse first, so any later call does nothing until that field is cleared.
    ''' </summary>
    Private Sub InitialiserCourseChrono(ByVal DemarrerChronometre As Boolean)
        'Initialisation de la variable ChronoParamCourse si elle est nulle
        If FormMain.EpreuveRepertoireReseau = False AndAlso AfficherParamCourse.StatutCourse = 1 AndAlso ChronoParamCourse Is Nothing Then
            'Initialisation des éléments de la course de base
            ChronoParamCourse = AfficherParamCourse
            With MesChronometresConnexions
                ' Decoder data goes into one folder per day (yyyy_MM_dd) and one file per timing
                ' start (HH_mm_ss.txt).
                .FichierPassage = My.Application.Info.DirectoryPath & "\Decoder\" & Date.Now.ToString("yyyy_MM_dd") & "\" & Date.Now.ToString("HH_mm_ss") & ".txt"
            End With
            ' Les messages envoyés aux affichages pendant la course sont son historique des messages
            If Not FormDemarrage.MySettings.MessagesModeEsclave Then MesParametresTvServeur.FichierMessages = Fichiers.ObtenirFichierMessages(ChronoParamCourse.Id)

            'Démarrage du chrono pour calculer exactement le temps de course lorsque le drapeau vert est retourné
            'Ceci evite de demarrer le chrono trop tard pour ne pas fausser le suivi du temps et/ou des tours
            TimerStopWatch.Start()

            If DemarrerChronometre = True Then
                'Démarrage du chronométrage
                MesChronometresConnexions.EnvoyerDonneesChronometres(ChronometresConnexions.EnumCommandeChronometre.DemarrerChronometre, -1, "")
                CompteurEtatChrono = 5000 'Empeche l'erreur carte d'etre vérifié avant 5 secondes
                ' Envoie de l'heure PC pour synchroniser le chrono avec l'heure PC 
                If ChronoParamCourse.EnvoiHeurePC = True Then
                    ' This blocks the UI thread for half a second between the start command and
                    ' the time-of-day command.
                    Thread.Sleep(500)
                    MesChronometresConnexions.EnvoyerDonneesChronometres(ChronometresConnexions.EnumCommandeChronometre.HeureJour, -1, "")
                End If
            Else
                'Activation du timer de l'interface RFID
                MesChronometresConnexions.ActiverTimerRFID()
            End If

            'Récupération du param de dossier pour y récupérer des infos
            ChronoParamDossier = AfficherParamDossier
            ChronoConcurrentsDossier = AfficherConcurrentsDossier

            Dim ConcurrentsRowsSelect() As DataSetElite.ConcurentsRow

            'Recharger la table concurrents afin d'émettre les concurrents les + à jour en Broadcast ou Serveur
            FormMain.ChangerIconeCourseMenuGauche(Constantes.StatutCourse.EnCours)
            ChronoConcurrents = FormMain.ConcurrentsAfficher

            'Lecture du fichier passage
            ChronoFichierPassage = AfficherFichierPassage

            ChronoCanauxChronometrage = AfficherCanauxChronometrage

            If ChronoParamCourse.ResetTempsCourseStop Then
                ' Race time is rebuilt as the milliseconds elapsed since the green flag. CInt
                ' throws OverflowException above Integer.MaxValue ms, which is about 24.8 days.
                ChronoParamCourse.TempsCourse = CInt(Math.Floor(Date.Now.Subtract(AfficherParamCourse.DateHeureDrapeauVert).TotalMilliseconds))
            End If
            CompteurTempsCourse = ChronoParamCourse.TempsCourse
            CompteurDrapeauRouge = ChronoParamCourse.TempsDrapeauRouge
            ArrangerCompteurDrapeauRouge()

            If DemarrerChronometre = True AndAlso ChronoParamCourse.DecompteCourse.ActiverDecomptePerso Then
                ChronoParamCourse.TempsDecomptePerso = ChronoParamCourse.DecompteCourse.DecomptePassageSortieStand
                ChronoParamCourse.DecompteCourse.InitDecompteProgramme()
                ' The cast works because the typed table builds its Select result as a
                ' ConcurentsRow array. Only visible competitors are included, ordered by starting
                ' position.
                ConcurrentsRowsSelect = DirectCast(ChronoConcurrents.dtConcurrents.Select("StatutMasquer=False", "PositionDepart"), DataSetElite.ConcurentsRow())
                ' IndexConcurrent points into that ordered list. When it is past the end, no
                ' pit-lane message is sent.
                If ChronoParamCourse.DecompteCourse.IndexConcurrent < ConcurrentsRowsSelect.Length Then
                    Dim TexteMsg As String
                    If ChronoParamCourse.MAC3 = False Then
                        TexteMsg = "CAR #" & ConcurrentsRowsSelect(ChronoParamCourse.DecompteCourse.IndexConcurrent).Numero :
                    Else
                        TexteMsg = ConcurrentsRowsSelect(ChronoParamCourse.DecompteCourse.IndexConcurrent).Nom
                    End If
                    ' Milliseconds are shown as whole seconds by integer division, for example
                    ' 90500 \ 1000 = 90.
                    MesParametresTvServeur.AjouterMessage(TexteMsg + " PIT LANE OPEN FOR " + CStr(ChronoParamCourse.DecompteCourse.DecomptePassageSortieStand \ 1000) + " s", "NORMAL")
                End If
            End If

            CompteurEnvoiTempsCourse = 0

            AfficherParamCourse.AnnulerExigences(FormMain.ConcurrentsAfficher)

            'Configuration de la course sélectionne dans la course en cours 
            FormDemarrage.MySettings.CourseEnCours = Fichiers.ObtenirRepertoireSousChaine(ChronoParamCourse.PathFichier, "Data")
            FormDemarrage.MySettings.EcrireConfig()

            'Ecriture du fichier de course en cours
            FormMain.MaCourseEnCours.FichierDossier = Fichiers.ObtenirRepertoireSousChaine(AfficherParamDossier.PathFichier, "Data")
            ' The race file of the running race is the same relative path as CourseEnCours.
            FormMain.MaCourseEnCours.FichierCourse = FormDemarrage.MySettings.CourseEnCours
            FormMain.MaCourseEnCours.Ecrire()

            'Création du panneau de connexion pour la course en cours
            MesPanneauxConnexion.InitialiserConcurrentsCourse(ChronoConcurrents, ChronoParamCourse, ChronoParamDossier)

            LirePassageConcurrent(ChronoFichierPassage)

            'Réinitialiser les données du broadcast des concurrents
            MesParametresTvServeur.InitialiserConcurrentsCourse(ChronoConcurrents, ChronoParamCourse, ChronoParamDossier)
            MesParametresTvServeur.InitialiserConcurrentsBroadcast(ChronoConcurrents, ChronoParamDossier, ChronoParamCourse)
            MesParametresTvServeur.GenererDonneesBroadcastCourse()

            'Activation timer de classement
            TimerClassement.Start()
            ' Both timers start before the initial ranking is calculated. Data reception is
            ' switched on last, after the passages, broadcast data and ranking are ready.
            TimerPassage.Start()

            'Calcul du classement initial pour l'afficher dans le tableau 
            CalculerClassement(AfficherParamCourse, FormMain.ConcurrentsAfficher, True)

            'Activation de la reception des données chrono
            MesChronometresConnexions.ActiverReception = True
        End If
    End Sub

    Private Sub MemoriserDepartCourse()
        AfficherParamCourse.DateHeureDepartPC = Date.Now
        ' Nothing is DateTime.MinValue. A green flag that is already recorded is kept, so a
        ' restart does not move it.
        If AfficherParamCourse.DateHeureDrapeauVert = Nothing Then
            If Not AfficherParamCourse.ResetTempsCourseStop Then
                AfficherParamCourse.DateHeureDrapeauVert = AfficherParamCourse.DateHeureDepartPC
            Else
                ' Start times still at 01/01/0001 are treated as unset. Compute returns DBNull
                ' when no competitor has a start time, and the PC start time is used instead.
                Dim TmpDrapeauVert As Object = FormMain.ConcurrentsAfficher.dtConcurrents.Compute("MIN(HoraireDepart)", "HoraireDepart<>#01/01/0001#")
                If TmpDrapeauVert Is DBNull.Value Then
                    AfficherParamCourse.DateHeureDrapeauVert = AfficherParamCourse.DateHeureDepartPC
                Else
                    AfficherParamCourse.DateHeureDrapeauVert = CDate(TmpDrapeauVert)
                End If

                Dim MesConcurrentsParution() As DataSetElite.ConcurentsRow = DirectCast(FormMain.ConcurrentsAfficher.dtConcurrents.Select, DataSetElite.ConcurentsRow())
                For i = 0 To MesConcurrentsParution.Length - 1
                    ' Year 1 means the start time was never set. Those competitors get the
                    ' green-flag time.
                    If MesConcurrentsParution(i).HoraireDepart.Date.Year = 1 Then
                        MesConcurrentsParution(i).HoraireDepart = AfficherParamCourse.DateHeureDrapeauVert
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub AfficherTempsCourse()
        Dim TempsCourse As Integer = AfficherParamCourse.ObtenirTempsCourseDrapeauRouge()

        Select Case AfficherParamCourse.ArriveeAuto
            Case 0 'Aucun
                lblTempsCourse.Text = ConversionHeure.FromSeconde(TempsCourse, ConversionHeure.AfficherFormat.AvecZeroSurHeures)
            Case 1 'Tours
                lblTempsCourse.Text = ConversionHeure.FromSeconde(TempsCourse, ConversionHeure.AfficherFormat.AvecZeroSurHeures)
            Case 2 'Temps
                If AfficherParamCourse.DepartDecale = False Then
                    If TempsCourse < AfficherParamCourse.ArriveeTemps Then
                        ' The remaining time is rounded to a whole second. CInt rounds half to
                        ' even: 61499 ms gives 61000, 61500 gives 62000, 62500 gives 62000.
                        lblTempsCourse.Text = "- " & ConversionHeure.FromSeconde(CInt((AfficherParamCourse.ArriveeTemps - TempsCourse) / 1000) * 1000, ConversionHeure.AfficherFormat.AvecZeroSurHeures)
                    Else
                        lblTempsCourse.Text = "- 00:00:00"
                        'Afficher le drapeau à damier automatiquement - seulement en chrono
                        If Not ChronoParamCourse Is Nothing AndAlso ChronoParamCourse.GetHashCode = AfficherParamCourse.GetHashCode AndAlso ChronoParamCourse.DrapeauCourse <> 3 Then
                            If AfficherParamCourse.TypeClassement <> 1 AndAlso AfficherParamCourse.TypeClassement <> 5 Then
                                'MT , MT3, DIST
                                DrapeauDamier(-1)
                            End If
                        End If
                    End If
                Else
                    lblTempsCourse.Text = ConversionHeure.FromSeconde(TempsCourse, ConversionHeure.AfficherFormat.AvecZeroSurHeures)
                End If

            Case 3 'Temps et tour
                If AfficherParamCourse.DepartDecale = False Then
                    If TempsCourse < AfficherParamCourse.ArriveeTemps Then
                        lblTempsCourse.Text = "- " & ConversionHeure.FromSeconde(CInt((AfficherParamCourse.ArriveeTemps - TempsCourse) / 1000) * 1000, ConversionHeure.AfficherFormat.AvecZeroSurHeures)
                    Else
                        lblTempsCourse.Text = "- 00:00:00"
                        'Lancer le decompte en tour si le temps d'arrivée est atteint 
                        If AfficherParamCourse.ToursCourseDepuisFinTemps = 0 Then
                            ' Zero means the time limit has not been reached yet. The lap marker
                            ' is set once, to the next lap. For example, with 20 laps done when
                            ' time runs out, it becomes 21.
                            AfficherParamCourse.ToursCourseDepuisFinTemps = AfficherParamCourse.ToursCourse + 1
                            AfficherToursCourse()
                        End If
                    End If
                Else
                    lblTempsCourse.Text = ConversionHeure.FromSeconde(TempsCourse, ConversionHeure.AfficherFormat.AvecZeroSurHeures)
                End If
        End Select
    End Sub

    Private Sub AfficherToursCourse()
        Select Case AfficherParamCourse.ArriveeAuto
            Case 0 'Aucun
                Me.lblNbTourCourse.Text = ""
            Case 1 'Tours
                If AfficherParamCourse.DepartDecale = False Then
                    If AfficherParamCourse.ToursCourse < AfficherParamCourse.ArriveeTours Then
                        ' With ArriveeTours 10: 8 laps done shows "2" plus the lap label, 9 shows
                        ' the last-lap label, and 10 or more shows laps completed.
                        Dim PlageTours As Integer = AfficherParamCourse.ArriveeTours - AfficherParamCourse.ToursCourse
                        If PlageTours > 1 Then
                            lblNbTourCourse.Text = PlageTours.ToString + " " + FormMain.MesIntitulesChamps("AbreviationTour")
                        Else
                            lblNbTourCourse.Text = FormMain.MesIntitulesChamps("AbreviationDernierTour")
                        End If
                    Else
                        lblNbTourCourse.Text = FormMain.MesIntitulesChamps("AbreviationToursEffectues")
                    End If
                Else
                    lblNbTourCourse.Text = ""
                End If

            Case 2 'Temps
                lblNbTourCourse.Text = ""

            Case 3 'Temps et tour
                If AfficherParamCourse.DepartDecale = False Then
                    If AfficherParamCourse.ToursCourseDepuisFinTemps = 0 Then
                        lblNbTourCourse.Text = AfficherParamCourse.ArriveeTours.ToString + " " + FormMain.MesIntitulesChamps("AbreviationTour")
                    Else
                        If AfficherParamCourse.ToursCourse - AfficherParamCourse.ToursCourseDepuisFinTemps < AfficherParamCourse.ArriveeTours Then
                            ' Laps are counted from the marker. With marker 21 and ArriveeTours 2:
                            ' lap 21 gives 2, lap 22 gives last lap, and lap 23 gives laps
                            ' completed.
                            Dim PlageTours As Integer = AfficherParamCourse.ArriveeTours - AfficherParamCourse.ToursCourse + AfficherParamCourse.ToursCourseDepuisFinTemps
                            If PlageTours > 1 Then
                                lblNbTourCourse.Text = PlageTours.ToString + " " + FormMain.MesIntitulesChamps("AbreviationTour")
                            Else
                                lblNbTourCourse.Text = FormMain.MesIntitulesChamps("AbreviationDernierTour")
                            End If
                        Else
                            lblNbTourCourse.Text = FormMain.MesIntitulesChamps("AbreviationToursEffectues")
                        End If
                    End If
                Else
                    lblNbTourCourse.Text = ""
                End If
        End Select

    End Sub

    Private Sub AfficherMeilleurTourCourse()
        Me.lblMeilleurTourCourse.Text = FormMain.MesIntitulesChamps("MeilleurTour") & " : " & FormMain.ConcurrentsAfficher.RetourneMeilleurTourConcurrent(FormMain.MesIntitulesChamps, AfficherParamCourse, AfficherParamDossier)
    End Sub

#Region "DataGridPassage"
    ''' <summary>
    ''' Evènement utilisé pour sélectionner une voiture en double cliquant sur un passage
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvPassage_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvPassage.CellMouseDoubleClick
        ' A network race that is in progress is read-only on this screen.
        If FormMain.EpreuveRepertoireReseau = True AndAlso AfficherParamCourse.StatutCourse = Constantes.StatutCourse.EnCours Then
            Exit Sub
        End If
        Try
            ' Row -1 is the header. The grid can hold more rows than ListePassages, so the index
            ' is checked against the list.
            If e.RowIndex <> -1 AndAlso e.RowIndex < ListePassages.Count Then
                Dim MonPassage As Passage = ListePassages(e.RowIndex)

                ' Passages with TR = -1 do not react to a double-click.
                If MonPassage.TR <> -1 Then

                    If MonPassage.PassageNonIdentifie = True Then
                        If MonPassage.IdConcurrent = System.Guid.Empty Then
                            ' Only one manual-passage window is open at a time, so any open one is
                            ' closed before the new one is shown.
                            If Not frmPassageManuel Is Nothing Then
                                FermerFormPassageManuel()
                            End If

                            AfficherFormPassageManuel(MonPassage.Id, MonPassage.TpsCumule, MonPassage.IndexChronometre, MonPassage.Canal)
                        Else
                            ' An unidentified passage that already has a competitor goes to
                            ' IdentifierConcurrentTR instead of the manual form.
                            IdentifierConcurrentTR(FormMain.ConcurrentsAfficher.dtConcurrents.FindById(MonPassage.IdConcurrent))
                        End If
                    Else
                        SelectionnerConcurrent(MonPassage.IdConcurrent)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmsPassage_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsPassage.Opening
        If FormMain.EpreuveRepertoireReseau = True AndAlso AfficherParamCourse.StatutCourse = Constantes.StatutCourse.EnCours Then
            e.Cancel = True
            Exit Sub
        End If

        ' Items are shown or hidden according to the number of selected rows. Several rows allow
        ' only bulk status and active-driver changes.
        Select Case dgvPassage.SelectedRows.Count
            Case Is > 1
                tsmiPassageValider.Visible = True
                tsmiPassageSupprimer.Visible = True
                tsmiPassageSep1.Visible = True
                tsmiTempsTourValider.Visible = True
                tsmiTempsTourSupprimer.Visible = True
                tsmiPassagesModifier.Visible = False
                tsmiPassageSep2.Visible = FormDemarrage.FonctionsCompletes
                tsmiPassageActifEquipage.Visible = FormDemarrage.FonctionsCompletes
                tsmiPassageSep3.Visible = False
                tsmiIdentifierConcurrent.Visible = False
                tsmiNepasIdentifierConcurrent.Visible = False
                tsmiPassageSep4.Visible = False
                tsmiConcurrentSelect.Visible = False
                tsmiPassagesAfficher.Visible = False
                tsmiPassageSep5.Visible = False
                tsmiInsererDrapeau.Visible = False

            Case 1
                ' The selected row may lie past the end of ListePassages. In that case no item is
                ' changed for the single-row case.
                If dgvPassage.SelectedRows(0).Index < ListePassages.Count Then
                    Dim MonPassage As Passage = ListePassages(dgvPassage.SelectedRows(0).Index)
                    If MonPassage.IdConcurrent <> System.Guid.Empty Then
                        tsmiPassageValider.Visible = True
                        tsmiPassageSupprimer.Visible = True
                        tsmiPassageSep1.Visible = True
                        tsmiTempsTourValider.Visible = True
                        tsmiTempsTourSupprimer.Visible = True
                        tsmiPassagesModifier.Visible = True
                        tsmiPassageSep2.Visible = FormDemarrage.FonctionsCompletes
                        tsmiPassageActifEquipage.Visible = FormDemarrage.FonctionsCompletes
                        tsmiPassageSep3.Visible = True
                        tsmiPassageSep4.Visible = True
                        tsmiConcurrentSelect.Visible = True
                        tsmiPassagesAfficher.Visible = True
                    Else
                        tsmiPassageValider.Visible = False
                        tsmiPassageSupprimer.Visible = False
                        tsmiPassageSep1.Visible = False
                        tsmiTempsTourValider.Visible = False
                        tsmiTempsTourSupprimer.Visible = False
                        tsmiPassagesModifier.Visible = False
                        tsmiPassageSep2.Visible = False
                        tsmiPassageActifEquipage.Visible = False
                        tsmiPassageSep3.Visible = True
                        tsmiPassageSep4.Visible = False
                        tsmiConcurrentSelect.Visible = False
                        If IdConcurrentPassageAfficher = System.Guid.Empty Then
                            tsmiPassagesAfficher.Visible = False
                        Else
                            tsmiPassagesAfficher.Visible = True
                        End If
                    End If

                    If MonPassage.PassageNonIdentifie = True Then
                        tsmiIdentifierConcurrent.Visible = True
                        tsmiNepasIdentifierConcurrent.Visible = False
                    Else
                        'Seul les passages non identifiés manuel sont reidentifiable
                        If MonPassage.PassageManuel = True Then
                            tsmiIdentifierConcurrent.Visible = True
                        Else
                            tsmiIdentifierConcurrent.Visible = False
                        End If
                        tsmiNepasIdentifierConcurrent.Visible = True
                    End If

                    ' A passage with NbTour = -1 hides every lap-related item. It can still be
                    ' edited if its Id is not 0.
                    If MonPassage.NbTour <> -1 Then
                        If AfficherCanauxChronometrage.Type = CanauxChronometrage.EnumType.DRAPEAU Then
                            tsmiPassageSep5.Visible = True
                            tsmiInsererDrapeau.Visible = True

                        Else
                            tsmiPassageSep5.Visible = False
                            tsmiInsererDrapeau.Visible = False
                        End If
                    Else
                        tsmiPassageSep2.Visible = False
                        tsmiPassageActifEquipage.Visible = False
                        tsmiPassageSep3.Visible = False
                        tsmiNepasIdentifierConcurrent.Visible = False
                        tsmiPassageSep4.Visible = False
                        tsmiPassageSep5.Visible = False
                        tsmiInsererDrapeau.Visible = False

                        If MonPassage.Id <> 0 Then
                            tsmiPassagesModifier.Visible = True
                        End If
                    End If
                End If

            Case Else
                tsmiPassageValider.Visible = False
                tsmiPassageSupprimer.Visible = False
                tsmiPassageSep1.Visible = False
                tsmiTempsTourValider.Visible = False
                tsmiTempsTourSupprimer.Visible = False
                tsmiPassagesModifier.Visible = False
                tsmiPassageSep2.Visible = False
                tsmiPassageActifEquipage.Visible = False
                tsmiPassageSep3.Visible = False
                tsmiIdentifierConcurrent.Visible = False
                tsmiNepasIdentifierConcurrent.Visible = False
                tsmiPassageSep4.Visible = False
                tsmiConcurrentSelect.Visible = False
                If IdConcurrentPassageAfficher = System.Guid.Empty Then
                    tsmiPassagesAfficher.Visible = False
                Else
                    tsmiPassagesAfficher.Visible = True
                End If
                tsmiPassageSep5.Visible = False
                tsmiInsererDrapeau.Visible = False
        End Select
        ' Manual passage entry is offered only while the race is not finished.
        If AfficherParamCourse.StatutCourse <> Constantes.StatutCourse.Terminee Then
            If dgvPassage.SelectedRows.Count >= 1 OrElse IdConcurrentPassageAfficher <> System.Guid.Empty Then
                tsmiPassageSep6.Visible = True
            Else
                tsmiPassageSep6.Visible = False
            End If
            tsmiPassageManuel.Visible = True
        Else
            tsmiPassageSep6.Visible = False
            tsmiPassageManuel.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' One handler serves four menu items, and the sender sets the status. "Delete lap time" maps
    ''' to ValiderSansMT but is reported with the "deleted" label.
    ''' </summary>
    Private Sub tsmiPassageValider_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPassageSupprimer.Click, tsmiTempsTourValider.Click, tsmiTempsTourSupprimer.Click, tsmiPassageValider.Click
        Dim StrActionStatut As String
        Dim StrAction As String
        Dim i As Integer
        ' The array is sized to the selection. Rows skipped by the index check leave zeros at its
        ' end.
        Dim MesIdsPassage(dgvPassage.SelectedRows.Count - 1) As Integer
        Dim MesNouvelIdsPassage() As Guid
        Dim MesPassageSelectionnes As New List(Of Passage)
        Dim MesConcurrents As DataSetElite.ConcurentsRow
        Dim MonPassage As Passage
        Dim NouveauStatut As Passages.Statut

        Dim StrRapport As New System.Text.StringBuilder

        MesPassageSelectionnes = New List(Of Passage)

        'Forcer la remise à 0 du broadcast 
        BroadcastConcurrentTour.Clear()
        BroadcastPassages.Clear()

        If sender Is tsmiPassageValider Then
            NouveauStatut = Passages.Statut.Valider
            StrAction = FormMain.MesIntitulesChamps("AuTour")
            StrActionStatut = My.Resources.lang.Valide
        ElseIf sender Is tsmiPassageSupprimer Then
            NouveauStatut = Passages.Statut.Supprimer
            StrAction = FormMain.MesIntitulesChamps("AuTour")
            StrActionStatut = My.Resources.lang.Supprime
        ElseIf sender Is tsmiTempsTourValider Then
            NouveauStatut = Passages.Statut.Valider
            StrAction = FormMain.MesIntitulesChamps("TpsTour") + " " + FormMain.MesIntitulesChamps("AuTour")
            StrActionStatut = My.Resources.lang.Valide
        Else
            NouveauStatut = Passages.Statut.ValiderSansMT
            StrAction = FormMain.MesIntitulesChamps("TpsTour") + " " + FormMain.MesIntitulesChamps("AuTour")
            StrActionStatut = My.Resources.lang.Supprime
        End If

        i = 0
        For Each dgvr As DataGridViewRow In dgvPassage.SelectedRows
            If dgvr.Index < ListePassages.Count Then
                MesIdsPassage(i) = ListePassages(dgvr.Index).Id
                MonPassage = ListePassages(dgvr.Index)

                'ATTENTION on ne cree pas une nouvelle reference dans la liste en passant uniquement MonPassage
                'Sinon on perd la memoire pointée par MesPassageSelectionnes
                MesPassageSelectionnes.Add(MonPassage)

                i += 1

                If MesParametresTvServeur.MonBroadcast.ActiverPassageModifie Then
                    If MonPassage.IdConcurrent <> Guid.Empty Then
                        If Not BroadcastConcurrentTour.ContainsKey(MonPassage.IdConcurrent) Then
                            ' For each competitor, only the lowest selected lap is kept. Selecting
                            ' laps 12 and 9 keeps 9.
                            BroadcastConcurrentTour.Add(MonPassage.IdConcurrent, MonPassage.NbTour)
                        Else
                            If BroadcastConcurrentTour(MonPassage.IdConcurrent) > MonPassage.NbTour Then
                                BroadcastConcurrentTour(MonPassage.IdConcurrent) = MonPassage.NbTour
                            End If
                        End If
                    End If
                End If

            End If
        Next

        'Le fichier de mise à jour sera chargé dès l'intervention dans la trame suivante du lecteur
        MesNouvelIdsPassage = Passages.ModifierStatutPassages(AfficherFichierPassage, NouveauStatut, MesIdsPassage, AfficherParamCourse, AfficherCanauxChronometrage)

        'Les concurrents ont été modifdiés, il faut recalculer le classement et rafficher la liste de leurs passages 
        RecalculerClassement()

        If FormDemarrage.MySettings.MessagesModeEsclave = False Then
            ' One timestamp is used for every report line. Each line reads time, number label,
            ' number, action and lap, then status, separated by tabs.
            Dim DateRapport As String = Date.Now.ToString("HH:mm:ss") & vbTab & FormMain.MesIntitulesChamps("Numero") & " "
            For i = 0 To MesPassageSelectionnes.Count - 1
                If MesPassageSelectionnes(i).IdConcurrent <> System.Guid.Empty Then

                    ' The passage objects are those held before the status change. Only passages
                    ' with status Normal, AuxStands or Supprimer are written to the report.
                    If MesPassageSelectionnes(i).Statut = Passages.Statut.Normal OrElse MesPassageSelectionnes(i).Statut = Passages.Statut.AuxStands OrElse MesPassageSelectionnes(i).Statut = Passages.Statut.Supprimer Then
                        MesConcurrents = FormMain.ConcurrentsAfficher.dtConcurrents.FindById(MesPassageSelectionnes(i).IdConcurrent)
                        If Not MesConcurrents Is Nothing Then
                            StrRapport.AppendLine(DateRapport & MesConcurrents.Numero & vbTab & StrAction & " " & MesPassageSelectionnes(i).NbTour & vbTab & StrActionStatut)
                        End If
                    End If
                End If
            Next
            If StrRapport.Length > 0 Then
                ' Lines are appended in UTF-8 to the actions file of this race id.
                System.IO.File.AppendAllText(Fichiers.ObtenirFichierActions(AfficherParamCourse.Id), StrRapport.ToString, Encoding.UTF8)
            End If
        End If

        If BroadcastPassages.Count <> 0 Then
            'Reinitialiser les données du broadcast des concurrents
            MesParametresTvServeur.InitialiserConcurrentsBroadcast(FormMain.ConcurrentsAfficher, AfficherParamDossier, AfficherParamCourse)
            MesParametresTvServeur.GenererDonneesBroadcastCourse()

            'Envoi du batch des modif passages
            MesParametresTvServeur.GenererDonneesBroadcastPassagesModifies(BroadcastPassages)

            ' The displayed competitors are broadcast first. Timed competitors are then
            ' reinitialised so the broadcast follows the race being timed when another race is on
            ' screen.
            If Not ChronoConcurrents Is Nothing Then
                'Réinitialiser les données du broadcast des concurrents
                MesParametresTvServeur.InitialiserConcurrentsBroadcast(ChronoConcurrents, ChronoParamDossier, ChronoParamCourse)
            End If
        End If

    End Sub

    Private Sub tsmiPassageActifEquipageAucun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPassageActifEquipageAucun.Click, tsmiPassageActifEquipageNom1.Click, tsmiPassageActifEquipageNom2.Click, tsmiPassageActifEquipageNom3.Click, tsmiPassageActifEquipageNom4.Click, tsmiPassageActifEquipageNom5.Click, tsmiPassageActifEquipageNom6.Click, tsmiPassageActifEquipageNom7.Click, tsmiPassageActifEquipageNom8.Click
        Dim i As Integer
        ' As in the status handler, rows past the end of ListePassages leave zeros at the end of
        ' the array.
        Dim MesIdsPassage(dgvPassage.SelectedRows.Count - 1) As Integer
        Dim MesNouvelIdsPassage() As Guid
        Dim NouveauChgtPilote As Byte

        If sender Is tsmiPassageActifEquipageAucun Then
            ' The active driver is coded as driver number × 16, for example driver 3 = 48 and
            ' driver 8 = 128. This keeps the value within a Byte and leaves the low four bits at
            ' zero. 0 means no driver.
            NouveauChgtPilote = 0
        ElseIf sender Is tsmiPassageActifEquipageNom1 Then
            NouveauChgtPilote = 16
        ElseIf sender Is tsmiPassageActifEquipageNom2 Then
            NouveauChgtPilote = 32
        ElseIf sender Is tsmiPassageActifEquipageNom3 Then
            NouveauChgtPilote = 48
        ElseIf sender Is tsmiPassageActifEquipageNom4 Then
            NouveauChgtPilote = 64
        ElseIf sender Is tsmiPassageActifEquipageNom5 Then
            NouveauChgtPilote = 80
        ElseIf sender Is tsmiPassageActifEquipageNom6 Then
            NouveauChgtPilote = 96
        ElseIf sender Is tsmiPassageActifEquipageNom7 Then
            NouveauChgtPilote = 112
        ElseIf sender Is tsmiPassageActifEquipageNom8 Then
            NouveauChgtPilote = 128
        End If

        i = 0
        For Each dgvr As DataGridViewRow In dgvPassage.SelectedRows
            If dgvr.Index < ListePassages.Count Then
                MesIdsPassage(i) = ListePassages(dgvr.Index).Id
                i += 1
            End If
        Next

        'Le fichier de mise à jour sera chargé dès l'intervention dans la trame suivante du lecteur
        MesNouvelIdsPassage = Passages.ModifierPiloteActif(AfficherFichierPassage, NouveauChgtPilote, MesIdsPassage, AfficherParamCourse, AfficherParamDossier)
        RecalculerClassement()
    End Sub

    ''' <summary>
    ''' Reads the passages of the displayed race into ListePassages, only those of
    ''' IdConcurrentPassageAfficher when it is set, and the intermediate (sector) passages only with
    ''' AfficherPassageIntermediaire; the virtual grid then asks for its cells (CellValueNeeded).
    ''' </summary>
    Friend Sub DataGridViewChargerPassages()
        Dim MonPassage As Passage

        ListePassages.Clear()

        If AfficherFichierPassage IsNot Nothing AndAlso IO.File.Exists(AfficherFichierPassage) Then
            Try
                Using MonFichier As New IO.FileStream(AfficherFichierPassage, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                    For i As Integer = 0 To CInt(MonFichier.Length \ Passages.TAILLE_PASSAGE) - 1
                        MonPassage = Passages.LirePassage(MonFichier, i)
                        If IdConcurrentPassageAfficher <> Guid.Empty AndAlso MonPassage.IdConcurrent <> IdConcurrentPassageAfficher Then Continue For

                        ConvertirPassageVersRow(MonPassage, i, Nothing)

                        If Not FormDemarrage.MySettings.AfficherPassageIntermediaire AndAlso MonPassage.TR <> -1 AndAlso Not MonPassage.EstCanalStandard AndAlso
                           AfficherCanauxChronometrage IsNot Nothing AndAlso AfficherCanauxChronometrage.ObtenirNumSecteur(MonPassage.MonCanalChronometrage) <> -1 Then Continue For

                        ListePassages.Add(MonPassage)
                    Next
                End Using
            Catch ex As Exception
                TraceApp.Ecrire(ex)
            End Try
        End If

        ' Rows can only exist once the template columns are in place (Load).
        If dgvPassage.ColumnCount = 0 Then Exit Sub
        dgvPassage.RowCount = ListePassages.Count
        dgvPassage.Invalidate()
        AfficheDernierPassage()
    End Sub

    ''' <summary>
    ''' Fills the display fields of a passage (Numero, Nom, texts of the channel and times) and
    ''' its flags for the menus. A flag passage (TR -1) gets NbTour -1, which hides the lap items of
    ''' the passage menu. MonConcurrent may be Nothing: it is then looked up by IdConcurrent.
    ''' </summary>
    Friend Sub ConvertirPassageVersRow(ByVal MonPassage As Passage, ByVal IdPassage As Integer, ByVal MonConcurrent As DataSetElite.ConcurentsRow)
        Dim Precision As ConversionHeure.PrecisionTemps = ConversionHeure.PrecisionTemps.Millieme
        Dim Longueur As Single = 0

        If AfficherParamCourse IsNot Nothing Then Precision = AfficherParamCourse.PrecisionTemps
        If AfficherParamDossier IsNot Nothing AndAlso AfficherParamDossier.MonCircuit IsNot Nothing Then Longueur = AfficherParamDossier.MonCircuit.LongueurCircuit

        MonPassage.Id = IdPassage
        MonPassage.MonCanalChronometrage = New CanalChronometrage(MonPassage.IndexChronometre, MonPassage.Canal)
        MonPassage.TexteTpsCumule = ConversionHeure.FromMillseconde(MonPassage.TpsCumule, ConversionHeure.AfficherFormat.SansLesZeros, Precision)

        ' Drapeau de la course
        If MonPassage.TR = -1 Then
            MonPassage.NbTour = -1
            MonPassage.EstCanalStandard = False
            MonPassage.PassageManuel = False
            MonPassage.PassageNonIdentifie = False
            MonPassage.Numero = ""
            MonPassage.Nom = ObtenirNomDrapeau(MonPassage.Drapeau, MonPassage.IndexChronometre)
            MonPassage.TexteCanal = ""
            MonPassage.TexteTpsCellule = ""
            MonPassage.TexteTpsTour = ""
            MonPassage.TexteVitesse = ""
            Exit Sub
        End If

        If MonConcurrent Is Nothing AndAlso MonPassage.IdConcurrent <> Guid.Empty AndAlso FormMain.ConcurrentsAfficher IsNot Nothing Then
            MonConcurrent = FormMain.ConcurrentsAfficher.dtConcurrents.FindById(MonPassage.IdConcurrent)
        End If

        If AfficherCanauxChronometrage IsNot Nothing Then
            MonPassage.EstCanalStandard = AfficherCanauxChronometrage.EstCanalStandard(MonPassage.MonCanalChronometrage, If(MonConcurrent Is Nothing, 1, MonConcurrent.Piste))
        End If
        ' Sans transpondeur : passage manuel ou de cellule, que l'on attribue à la main
        MonPassage.PassageManuel = (MonPassage.TR = 0)
        MonPassage.PassageNonIdentifie = (MonPassage.IdConcurrent = Guid.Empty) OrElse (MonConcurrent IsNot Nothing AndAlso MonConcurrent.NonIdentifier)

        If MonConcurrent IsNot Nothing Then
            MonPassage.Numero = MonConcurrent.Numero
            MonPassage.Nom = MonConcurrent.Nom
        ElseIf MonPassage.IdConcurrent <> Guid.Empty Then
            ' Concurrent supprimé depuis
            MonPassage.Numero = Constantes.VALEUR_INCONNUE
            MonPassage.Nom = ""
        Else
            MonPassage.Numero = ""
            MonPassage.Nom = ""
        End If

        If FormDemarrage.MySettings.MesChronometres IsNot Nothing AndAlso MonPassage.IndexChronometre < Chronometres.NB_CHRONOMETRES Then
            MonPassage.TexteCanal = FormDemarrage.MySettings.MesChronometres.ObtenirNomCanal(MonPassage.IndexChronometre, MonPassage.Canal)
        Else
            MonPassage.TexteCanal = MonPassage.Canal.ToString
        End If

        If MonPassage.TpsCellule > 0 Then
            MonPassage.TexteTpsCellule = ConversionHeure.FromMillseconde(MonPassage.TpsCellule, ConversionHeure.AfficherFormat.SansLesZeros, Precision)
        Else
            MonPassage.TexteTpsCellule = ""
        End If

        If MonPassage.Statut = Passages.Statut.AuxStands Then
            MonPassage.TexteTpsTour = FormMain.MesIntitulesChamps("AbreviationPassageEntreeStand")
        ElseIf MonPassage.NbTour >= 1 AndAlso MonPassage.TpsTour > 0 Then
            MonPassage.TexteTpsTour = ConversionHeure.FromMillseconde(MonPassage.TpsTour, ConversionHeure.AfficherFormat.SansLesZeros, Precision)
        Else
            MonPassage.TexteTpsTour = ""
        End If

        ' La vitesse n'est pas dans le fichier : elle vient de la longueur du circuit du dossier
        If MonPassage.Vitesse <= 0 AndAlso Longueur > 0 AndAlso MonPassage.EstCanalStandard AndAlso MonPassage.NbTour >= 1 AndAlso MonPassage.TpsTour > 0 Then
            MonPassage.Vitesse = Longueur * 3600000 / MonPassage.TpsTour
        End If
        MonPassage.TexteVitesse = If(MonPassage.Vitesse > 0, MonPassage.Vitesse.ToString("0.0"), "")
    End Sub

    ''' <summary>
    ''' Text of a flag passage: the flag, and the sector for a sector flag.
    ''' </summary>
    Private Function ObtenirNomDrapeau(ByVal MonDrapeau As Byte, ByVal Secteur As Byte) As String
        Dim Texte As String
        Select Case MonDrapeau
            Case Constantes.Drapeaux.Vert
                Texte = My.Resources.lang.DrapeauVert
            Case Constantes.Drapeaux.Jaune, Constantes.Drapeaux.SecteurJaune
                Texte = My.Resources.lang.DrapeauJaune
            Case Constantes.Drapeaux.Rouge
                Texte = My.Resources.lang.DrapeauRouge
            Case Constantes.Drapeaux.Damier
                Texte = My.Resources.lang.DrapeauDamier
            Case Constantes.Drapeaux.ZoneLente
                Texte = My.Resources.lang.ZoneLente
            Case Else
                Texte = ""
        End Select
        If Secteur <> 0 Then Texte &= " S" & Secteur.ToString
        Return Texte
    End Function

    ''' <summary>
    ''' The passage grid is virtual: each cell is read from ListePassages, the column being found
    ''' by its name in IndexColonnesNom.
    ''' </summary>
    Private Sub dgvPassage_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgvPassage.CellValueNeeded
        If e.RowIndex < 0 OrElse e.RowIndex >= ListePassages.Count OrElse e.ColumnIndex < 0 OrElse e.ColumnIndex >= IndexColonnesNom.Count Then Exit Sub

        Dim MonPassage As Passage = ListePassages(e.RowIndex)
        Dim Drapeau As Boolean = (MonPassage.TR = -1)
        ' Les niveaux de réception n'existent que pour les passages d'un chronomètre
        Dim Chronometre As Boolean = Not Drapeau AndAlso MonPassage.Reception <> 0 AndAlso MonPassage.Reception <> 255

        Select Case IndexColonnesNom(e.ColumnIndex)
            Case "Image"
                e.Value = ObtenirImagePassage(MonPassage)
            Case "Id"
                ' Numbered from 1, as in the unidentified and manual passage windows
                e.Value = (MonPassage.Id + 1).ToString
            Case "Numero"
                e.Value = MonPassage.Numero
            Case "IndexChronometre"
                e.Value = If(Drapeau, "", (MonPassage.IndexChronometre + 1).ToString)
            Case "Canal"
                e.Value = MonPassage.TexteCanal
            Case "Nom"
                e.Value = MonPassage.Nom
            Case "TpsCumule"
                e.Value = MonPassage.TexteTpsCumule
            Case "TpsCellule"
                e.Value = MonPassage.TexteTpsCellule
            Case "TpsTour"
                e.Value = MonPassage.TexteTpsTour
            Case "NbTour"
                e.Value = If(Not Drapeau AndAlso MonPassage.NbTour > 0 AndAlso MonPassage.Statut <> Passages.Statut.AuxStands, MonPassage.NbTour.ToString, "")
            Case "VitesseMoyTour"
                e.Value = MonPassage.TexteVitesse
            Case "TR1"
                e.Value = If(MonPassage.TR > 0, MonPassage.TR.ToString, "")
            Case "Niveau"
                e.Value = If(Chronometre, MonPassage.Niveau.ToString, "")
            Case "Reception"
                e.Value = If(Chronometre, MonPassage.Reception.ToString, "")
            Case "Accus"
                e.Value = If(Chronometre, MonPassage.Accus.ToString, "")
            Case "Bruit"
                e.Value = If(Chronometre, MonPassage.Bruit.ToString, "")
            Case "Heure"
                e.Value = MonPassage.HeurePassage.ToString("HH:mm:ss")
            Case Else
                e.Value = ""
        End Select
    End Sub

    ''' <summary>
    ''' Colours of a passage row: the flags, the unassigned passages, the deleted ones in grey, and
    ''' the reception values beyond the limits of the options (NiveauBas ... BruitTresHaut).
    ''' </summary>
    Private Sub dgvPassage_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvPassage.CellFormatting
        If e.RowIndex < 0 OrElse e.RowIndex >= ListePassages.Count OrElse e.ColumnIndex < 0 OrElse e.ColumnIndex >= IndexColonnesNom.Count Then Exit Sub

        Dim MonPassage As Passage = ListePassages(e.RowIndex)

        If MonPassage.TR = -1 Then
            Select Case MonPassage.Drapeau
                Case Constantes.Drapeaux.Vert
                    e.CellStyle.BackColor = Color.PaleGreen
                Case Constantes.Drapeaux.Rouge
                    e.CellStyle.BackColor = Color.LightCoral
                Case Constantes.Drapeaux.Damier
                    e.CellStyle.BackColor = Color.LightGray
                Case Else
                    e.CellStyle.BackColor = Color.Khaki
            End Select
            Exit Sub
        End If

        If MonPassage.Statut = Passages.Statut.Supprimer Then
            e.CellStyle.ForeColor = Color.Gray
        ElseIf MonPassage.PassageNonIdentifie Then
            e.CellStyle.BackColor = Color.Orange
        ElseIf MonPassage.ColorierLigne Then
            e.CellStyle.BackColor = Color.LightBlue
        End If

        If MonPassage.Reception = 0 OrElse MonPassage.Reception = 255 Then Exit Sub
        With FormDemarrage.MySettings
            Select Case IndexColonnesNom(e.ColumnIndex)
                Case "Niveau"
                    If MonPassage.Niveau < .NiveauBas Then e.CellStyle.ForeColor = Color.Red
                Case "Reception"
                    If MonPassage.Reception < .ReceptionBas Then e.CellStyle.ForeColor = Color.Red
                Case "Accus"
                    If MonPassage.Accus < .AccusBas Then e.CellStyle.ForeColor = Color.Red
                Case "Bruit"
                    If MonPassage.Bruit >= .BruitTresHaut Then
                        e.CellStyle.ForeColor = Color.Red
                    ElseIf MonPassage.Bruit >= .BruitHaut Then
                        e.CellStyle.ForeColor = Color.DarkOrange
                    End If
                Case "TpsTour"
                    If MonPassage.Statut = Passages.Statut.ValiderSansMT Then e.CellStyle.ForeColor = Color.Gray
            End Select
        End With
    End Sub

    ' Images de la colonne Image, lues une fois
    Private ImagesPassage As New Dictionary(Of String, Image)

    Private Function ObtenirImagePassage(ByVal MonPassage As Passage) As Image
        Dim Nom As String

        If MonPassage.TR = -1 Then
            Select Case MonPassage.Drapeau
                Case Constantes.Drapeaux.Vert
                    Nom = "DrapeauVert16x16"
                Case Constantes.Drapeaux.Rouge
                    Nom = "DrapeauRouge16x16"
                Case Constantes.Drapeaux.Damier
                    Nom = "DrapeauDamier16x16"
                Case Else
                    Nom = "DrapeauJaune16x16"
            End Select
        ElseIf MonPassage.Statut = Passages.Statut.Supprimer Then
            Nom = "Supprimer16x16"
        ElseIf MonPassage.Statut = Passages.Statut.ValiderSansMT Then
            Nom = "SupprimerTemps16x16"
        ElseIf MonPassage.Statut = Passages.Statut.AuxStands Then
            Nom = "PassageEntreeStand16x16"
        ElseIf MonPassage.IdConcurrent = Guid.Empty Then
            Nom = If(MonPassage.Reception = 0, "PassageManuel16x16", If(MonPassage.TR = 0, "PassageCellule16x16", "ConcurrentInconnu16x16"))
        ElseIf MonPassage.PassageNonIdentifie Then
            Nom = "ConcurrentNonIdentifier16x16"
        ElseIf MonPassage.Reception = 0 Then
            Nom = "PassageManuel16x16"
        Else
            Return Nothing
        End If

        If Not ImagesPassage.ContainsKey(Nom) Then ImagesPassage.Add(Nom, TryCast(My.Resources.ResourceManager.GetObject(Nom, My.Resources.Culture), Image))
        Return ImagesPassage(Nom)
    End Function

    ''' <summary>
    ''' Shows the last passage when the grid was already showing the end of the list, so an
    ''' operator reading older passages is not moved, or always while FormMain's scroll button is
    ''' down.
    ''' </summary>
    Friend Sub AfficheDernierPassage()
        Dim Affichees As Integer

        If dgvPassage.RowCount = 0 Then Exit Sub
        Try
            Affichees = dgvPassage.DisplayedRowCount(False)
            If FormMain.tsbChronoDefilementPassage.Checked OrElse dgvPassage.FirstDisplayedScrollingRowIndex = -1 OrElse dgvPassage.FirstDisplayedScrollingRowIndex + Affichees >= dgvPassage.RowCount - 2 Then
                dgvPassage.FirstDisplayedScrollingRowIndex = Math.Max(0, dgvPassage.RowCount - Math.Max(1, Affichees))
            End If
        Catch ex As InvalidOperationException
            ' Grille pas encore affichée
        End Try
    End Sub

    ''' <summary>
    ''' Puts the passage file of the displayed race back in time order, then replays it
    ''' (RecalculerClassement): passage Ids, laps and ranking follow the new order.
    ''' </summary>
    Friend Sub TrierPassage()
        Dim MonPassage As Passage

        If AfficherFichierPassage Is Nothing OrElse AfficherParamCourse Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Try
            If IO.File.Exists(AfficherFichierPassage) AndAlso New IO.FileInfo(AfficherFichierPassage).Length >= Passages.TAILLE_PASSAGE Then
                ' Rewriting the first passage as it is, with the sort option, sorts the whole file
                MonPassage = Passages.LirePassageFichier(AfficherFichierPassage, 0)
                Passages.EcrirePassageFichier(AfficherFichierPassage, MonPassage, 0, True, AfficherParamCourse, AfficherCanauxChronometrage)
            End If
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
        Me.Cursor = Cursors.Default

        RecalculerClassement()
    End Sub

#End Region

#Region "Passages des concurrents"

    ''' <summary>
    ''' The race, folder, competitors and channels a passage file belongs to: the timed race's, or
    ''' the displayed race's.
    ''' </summary>
    Private Sub ObtenirContexte(ByVal Fichier As String, ByRef MaCourse As Course, ByRef MonDossier As Dossier, ByRef MesConcurrents As Concurrents, ByRef MesCanaux As CanauxChronometrage)
        If ChronoParamCourse IsNot Nothing AndAlso Fichier = ChronoFichierPassage Then
            MaCourse = ChronoParamCourse
            MonDossier = ChronoParamDossier
            MesConcurrents = ChronoConcurrents
            MesCanaux = ChronoCanauxChronometrage
        Else
            MaCourse = AfficherParamCourse
            MonDossier = AfficherParamDossier
            MesConcurrents = FormMain.ConcurrentsAfficher
            MesCanaux = AfficherCanauxChronometrage
        End If
    End Sub

    ''' <summary>
    ''' Brings the competitors of the race of this passage file up to date with it: the
    ''' transponder passages still unassigned go to their competitor (or to an unidentified one),
    ''' the laps of the race follow the leader, and after a recalculation the modified laps of
    ''' BroadcastConcurrentTour are read back into BroadcastPassages for the broadcast.
    ''' </summary>
    Friend Sub LirePassageConcurrent(ByVal Fichier As String)
        Dim MaCourse As Course = Nothing
        Dim MonDossier As Dossier = Nothing
        Dim MesConcurrents As Concurrents = Nothing
        Dim MesCanaux As CanauxChronometrage = Nothing
        Dim ToursMax As Single = 0

        ObtenirContexte(Fichier, MaCourse, MonDossier, MesConcurrents, MesCanaux)
        If Fichier Is Nothing OrElse MaCourse Is Nothing OrElse MesConcurrents Is Nothing OrElse MesCanaux Is Nothing Then Exit Sub

        ' A race of a network event timed by another station is only read here
        If Not (FormMain.EpreuveRepertoireReseau AndAlso MaCourse IsNot ChronoParamCourse AndAlso MaCourse.StatutCourse = Constantes.StatutCourse.EnCours) Then
            If IdentifierPassagesTR(Fichier, False) AndAlso MaCourse IsNot ChronoParamCourse Then CalculerClassement(MaCourse, MesConcurrents, True)
        End If

        ' Tours de la course : ceux du premier
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND NonIdentifier=False")
            If MonConcurrent.TpsCumule <> Constantes.TEMPS_MAX AndAlso MonConcurrent.NbTour > ToursMax Then ToursMax = MonConcurrent.NbTour
        Next
        MaCourse.ToursCourse = CInt(Math.Floor(ToursMax))

        PreparerBroadcastPassagesModifies(Fichier, MaCourse, MesConcurrents, MesCanaux)
    End Sub

    ''' <summary>
    ''' After an edit of passages: for each competitor of BroadcastConcurrentTour, his laps on the
    ''' line from the lowest modified one, as replayed in the file.
    ''' </summary>
    Private Sub PreparerBroadcastPassagesModifies(ByVal Fichier As String, ByVal MaCourse As Course, ByVal MesConcurrents As Concurrents, ByVal MesCanaux As CanauxChronometrage)
        Dim MonPassage As Passage
        Dim MonConcurrent As DataSetElite.ConcurentsRow
        Dim MonBroadcastPassage As BroadcastPassage

        BroadcastPassages.Clear()
        If BroadcastConcurrentTour.Count = 0 OrElse Not IO.File.Exists(Fichier) Then Exit Sub

        Try
            Using MonFichier As New IO.FileStream(Fichier, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                For i As Integer = 0 To CInt(MonFichier.Length \ Passages.TAILLE_PASSAGE) - 1
                    MonPassage = Passages.LirePassage(MonFichier, i)
                    If Not BroadcastConcurrentTour.ContainsKey(MonPassage.IdConcurrent) Then Continue For
                    If MonPassage.Statut = 0 OrElse MonPassage.Statut = Passages.Statut.Supprimer OrElse MonPassage.NbTour < BroadcastConcurrentTour(MonPassage.IdConcurrent) Then Continue For
                    MonConcurrent = MesConcurrents.dtConcurrents.FindById(MonPassage.IdConcurrent)
                    If MonConcurrent Is Nothing OrElse Not MesCanaux.EstCanalStandard(MonPassage.MonCanalChronometrage, MonConcurrent.Piste) Then Continue For

                    MonBroadcastPassage = New BroadcastPassage(MonConcurrent, MesCanaux)
                    MonBroadcastPassage.Tour = MonPassage.NbTour
                    MonBroadcastPassage.TpsCumule = ObtenirTempsCoursePassage(MaCourse, MonPassage, MonConcurrent)
                    MonBroadcastPassage.TpsTour = MonPassage.TpsTour
                    BroadcastPassages.Add(MonBroadcastPassage)
                Next
            End Using
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
        BroadcastConcurrentTour.Clear()
    End Sub

    ''' <summary>
    ''' Time of a passage from the start of the race (or of the competitor with a staggered start),
    ''' as Passages.RemplirPassage counts it.
    ''' </summary>
    Private Shared Function ObtenirTempsCoursePassage(ByVal MaCourse As Course, ByVal MonPassage As Passage, ByVal MonConcurrent As DataSetElite.ConcurentsRow) As Integer
        Dim Temps As Integer = MonPassage.TpsCumule

        If MaCourse.DepartDecale AndAlso MonConcurrent IsNot Nothing Then Return Passages.ObtenirTempsCumule(MonPassage, Nothing, MonConcurrent.HoraireDepart)
        If MaCourse.ResetTempsCourseStop AndAlso MaCourse.DateHeureDrapeauVert <> Nothing Then
            Temps -= CInt(Math.Floor(MaCourse.DateHeureDrapeauVert.TimeOfDay.TotalMilliseconds))
            If Temps < 0 Then Temps += 86400000
        End If
        Return Temps
    End Function

    ''' <summary>
    ''' True while IdentifierPassagesTR runs: a recalculation it starts (chequered flag) does not
    ''' identify the other passages itself, the running loop goes on with them.
    ''' </summary>
    Private IdentificationEnCours As Boolean

    ''' <summary>
    ''' Gives the transponder passages of the file that are still unassigned (written by
    ''' RemplirPassageManuel) to the competitor who carries the transponder, or to a new
    ''' unidentified competitor. Direct: passages just received, with the live outputs. Returns
    ''' True when a passage was assigned.
    ''' </summary>
    Private Function IdentifierPassagesTR(ByVal Fichier As String, ByVal Direct As Boolean) As Boolean
        Dim MaCourse As Course = Nothing
        Dim MonDossier As Dossier = Nothing
        Dim MesConcurrents As Concurrents = Nothing
        Dim MesCanaux As CanauxChronometrage = Nothing
        Dim MonPassage As Passage
        Dim Identifie As Boolean = False
        Dim Rejouer As Boolean = False

        If IdentificationEnCours Then Return False
        ObtenirContexte(Fichier, MaCourse, MonDossier, MesConcurrents, MesCanaux)
        If Fichier Is Nothing OrElse MaCourse Is Nothing OrElse MesConcurrents Is Nothing OrElse MesCanaux Is Nothing OrElse Not IO.File.Exists(Fichier) Then Return False

        IdentificationEnCours = True
        Try
            ' One passage at a time, each one read again from the file: a flag written meanwhile
            ' (automatic finish) moves the passages behind it.
            Do
                MonPassage = LirePremierPassageTR(Fichier)
                If MonPassage Is Nothing Then Exit Do
                Identifie = True
                If IdentifierPassageTR(MonPassage, Fichier, MaCourse, MonDossier, MesConcurrents, MesCanaux, Direct) Then Rejouer = True
            Loop
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        Finally
            IdentificationEnCours = False
        End Try

        ' A passage older than the last one of its competitor needs the whole file replayed
        If Rejouer Then
            If Fichier = AfficherFichierPassage Then
                RecalculerClassement()
            Else
                Dim MesIds As New List(Of Guid)
                For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Rows
                    MesIds.Add(MonConcurrent.Id)
                Next
                MaCourse.ResetMeilleurTour()
                Passages.RemplirTousLesPassages(Fichier, MesConcurrents, MesIds.ToArray, MaCourse, MonDossier, 0, Integer.MaxValue)
                CalculerClassement(MaCourse, MesConcurrents, True)
            End If
        End If

        Return Identifie
    End Function

    ''' <summary>
    ''' First transponder passage of the file still unassigned, Nothing when there is none.
    ''' </summary>
    Private Shared Function LirePremierPassageTR(ByVal Fichier As String) As Passage
        Dim MonPassage As Passage

        Using MonFichier As New IO.FileStream(Fichier, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            For i As Integer = 0 To CInt(MonFichier.Length \ Passages.TAILLE_PASSAGE) - 1
                MonPassage = Passages.LirePassage(MonFichier, i)
                If MonPassage.IdConcurrent = Guid.Empty AndAlso MonPassage.Statut = 0 AndAlso MonPassage.TR > 0 Then Return MonPassage
            Next
        End Using
        Return Nothing
    End Function

    ''' <summary>
    ''' Assigns one transponder passage and applies it. In multi-driver mode the last digit of the
    ''' transponder is the driver (Info bits 4-7). Returns True when the passage comes before the
    ''' last one of its competitor, so that only a replay of the file can count it.
    ''' </summary>
    Private Function IdentifierPassageTR(ByVal MonPassage As Passage, ByVal Fichier As String, ByVal MaCourse As Course, ByVal MonDossier As Dossier, ByVal MesConcurrents As Concurrents, ByVal MesCanaux As CanauxChronometrage, ByVal Direct As Boolean) As Boolean
        Dim IdConcurrent As Guid = Guid.Empty
        Dim MonConcurrent As DataSetElite.ConcurentsRow
        Dim Pilote As Integer = 0
        Dim Rejouer As Boolean = False
        Dim Position As Integer

        If MaCourse.MultiPiloteSyvivex Then
            IdConcurrent = MesConcurrents.RechercheIdConcurrentParTR((MonPassage.TR \ 10) * 10)
            Pilote = MonPassage.TR Mod 10
        End If
        If IdConcurrent = Guid.Empty Then IdConcurrent = MesConcurrents.RechercheIdConcurrentParTR(MonPassage.TR)

        If IdConcurrent = Guid.Empty Then
            MonConcurrent = AjouterConcurrentNonIdentifie(MesConcurrents, MonPassage.TR)
        Else
            MonConcurrent = MesConcurrents.dtConcurrents.FindById(IdConcurrent)
        End If

        MonPassage.IdConcurrent = MonConcurrent.Id
        MonPassage.Statut = Passages.Statut.Normal
        If Pilote <> 0 Then MonPassage.Info = CByte((MonPassage.Info And &HF) Or (Pilote * 16))
        MonPassage.MonCanalChronometrage = New CanalChronometrage(MonPassage.IndexChronometre, MonPassage.Canal)
        MonPassage.EstCanalStandard = MesCanaux.EstCanalStandard(MonPassage.MonCanalChronometrage, MonConcurrent.Piste)

        If Not MonConcurrent.DrapeauDamier Then
            If MonConcurrent.TpsCumule <> Constantes.TEMPS_MAX AndAlso ObtenirTempsCoursePassage(MaCourse, MonPassage, MonConcurrent) < MonConcurrent.TpsCumulePassage Then
                Rejouer = True
            Else
                If MonPassage.EstCanalStandard OrElse MesCanaux.ObtenirNumSecteur(MonPassage.MonCanalChronometrage) <> -1 Then MonConcurrent.NouveauPassage = True
                Passages.RemplirPassage(MonPassage, MonConcurrent, MaCourse, MonDossier, MesCanaux)
            End If
        End If

        Passages.EcrirePassageFichier(Fichier, MonPassage, MonPassage.Id, False, MaCourse, MesCanaux)

        If Not Rejouer AndAlso Not MonConcurrent.DrapeauDamier Then AjouterPassageConcurrent(MonPassage, MonConcurrent, MaCourse, MonDossier, Not Direct)

        ' Passage affiché (RemplirPassageManuel ne tient la liste à jour que sur cette vue)
        If Fichier = AfficherFichierPassage AndAlso FormMain.IndexFormActive = Constantes.FormActive.Chronometrage Then
            Position = RechercheIdPassage(MonPassage.Id)
            If Position <> -1 Then
                ConvertirPassageVersRow(MonPassage, MonPassage.Id, MonConcurrent)
                ListePassages(Position) = MonPassage
                If Position < dgvPassage.RowCount Then dgvPassage.InvalidateRow(Position)
            End If
        End If

        If Not Direct OrElse Rejouer Then Return Rejouer

        ' Arrivée automatique sur la ligne (ou aux stands si la course l'autorise)
        If (MesCanaux.MonCanalChronometrage(0).EstEgal(MonPassage.MonCanalChronometrage) OrElse (MesCanaux.MonCanalChronometrage(2).EstEgal(MonPassage.MonCanalChronometrage) AndAlso MaCourse.AutoriserDamierSiBOX)) AndAlso
           (Not MonConcurrent.NonIdentifier OrElse FormDemarrage.MySettings.AutoriserArriveeAutomatiqueTranspondeurInconnu) AndAlso
           MaCourse.DepartDecale = False AndAlso MaCourse.DrapeauCourse <> Constantes.Drapeaux.Damier AndAlso Passages.VerifierArriveeAutomatique(MaCourse, MonConcurrent, MonPassage) Then
            If MaCourse Is AfficherParamCourse Then
                ' The flag goes just before this passage; AjouterPassageDrapeau ends the race of
                ' those who have crossed the line since
                DrapeauDamier(MonPassage.TpsCumule - 1)
            Else
                AjouterDrapeauFichier(Fichier, MaCourse, MesCanaux, Constantes.Drapeaux.Damier, MonPassage.TpsCumule - 1)
                MonConcurrent.DrapeauDamier = True
            End If
        End If

        ' Tracking des véhicules sur les TV
        If MaCourse Is ChronoParamCourse AndAlso Not MonConcurrent.NonIdentifier AndAlso (Not MonConcurrent.StatutMasquer OrElse MonConcurrent.Numero.StartsWith("SC")) Then
            Dim VehiculeTravelling As Boolean = False
            If MaCourse.TypeClassement = 1 Then
                If MonPassage.EstCanalStandard AndAlso (MonPassage.Info And 8) = 8 Then
                    VehiculeTravelling = True
                ElseIf Not MonPassage.EstCanalStandard AndAlso MonConcurrent.Position = 1 Then
                    VehiculeTravelling = True
                End If
            End If
            MesParametresTvServeur.AjouterVehiculeTracking(MonConcurrent, VehiculeTravelling)
        End If

        ' Fenêtre d'identification d'un transpondeur inconnu
        If MonConcurrent.NonIdentifier AndAlso FormDemarrage.MySettings.AfficherFenetreConcurrentSiNonIdentifier AndAlso Fichier = AfficherFichierPassage AndAlso
           MaCourse Is ChronoParamCourse AndAlso FormMain.IndexFormActive = Constantes.FormActive.Chronometrage Then
            AfficherFormPassageNonIdentifie(MonPassage.Id, MonConcurrent.Id)
        End If

        Return False
    End Function

    ''' <summary>
    ''' Competitor created for a transponder nobody carries: number "???", the transponder as name
    ''' and in TR1 (FormPassageNonIdentifie and IdentifierConcurrentTRSelect later merge him with
    ''' the real one), hidden with MasquerAutomatiquementConcurrentNonIdentifie.
    ''' </summary>
    Private Function AjouterConcurrentNonIdentifie(ByVal MesConcurrents As Concurrents, ByVal TR As Integer) As DataSetElite.ConcurentsRow
        Dim MonConcurrent As DataSetElite.ConcurentsRow = MesConcurrents.dtConcurrents.NewConcurentsRow

        MonConcurrent.Id = Guid.NewGuid
        MonConcurrent.Numero = Constantes.VALEUR_INCONNUE
        MonConcurrent.Nom = FormMain.MesIntitulesChamps("TR1") & " " & TR.ToString
        MonConcurrent.TR1 = TR
        MonConcurrent.NonIdentifier = True
        MonConcurrent.AjoutAutomatique = True
        MonConcurrent.StatutMasquer = FormDemarrage.MySettings.MasquerAutomatiquementConcurrentNonIdentifie
        MonConcurrent.PositionDepart = MesConcurrents.dtConcurrents.Count + 1
        MesConcurrents.dtConcurrents.AddConcurentsRow(MonConcurrent)

        Return MonConcurrent
    End Function

    ''' <summary>
    ''' Writes a flag of a race that is timed but not displayed straight into its passage file.
    ''' </summary>
    Private Sub AjouterDrapeauFichier(ByVal Fichier As String, ByVal MaCourse As Course, ByVal MesCanaux As CanauxChronometrage, ByVal MonDrapeau As Byte, ByVal Temps As Integer)
        Dim UnPassage As New Passage
        Dim Insere As Boolean

        UnPassage.IdConcurrent = Guid.Empty
        UnPassage.Drapeau = MonDrapeau
        UnPassage.TR = -1
        UnPassage.TpsCumule = Temps
        UnPassage.HeurePassage = DateTime.Now
        UnPassage.Statut = 1
        MaCourse.DrapeauCourse = MonDrapeau
        Passages.EcrirePassageAjouter(Fichier, UnPassage, Insere, MaCourse, MesCanaux)
        AjouterPassageDrapeau(UnPassage, MaCourse, False)

        ' Les TV suivent la course chronométrée
        MesParametresTvServeur.DrapeauSecteur(MonDrapeau, 0)
        MesParametresTvServeur.GenererDonneesBroadcastCourse()
        Try
            Course.EcrireParamCourse(MaCourse.PathFichier, MaCourse)
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub

    ''' <summary>
    ''' What a passage, already counted by Passages.RemplirPassage, changes beyond the competitor's
    ''' results: the laps of the race, the active driver, the chequered flag of the competitor.
    ''' Live passages (LectureFichier False) also go to the counter window and to the yellow-flag
    ''' watch.
    ''' </summary>
    Friend Sub AjouterPassageConcurrent(ByVal MonPassage As Passage, ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal MaCourse As Course, ByVal MonDossier As Dossier, ByVal LectureFichier As Boolean)
        Dim Pilote As Integer

        If MonPassage Is Nothing OrElse MonConcurrent Is Nothing OrElse MaCourse Is Nothing Then Exit Sub
        If MonPassage.Statut = 0 OrElse MonPassage.Statut = Passages.Statut.Supprimer Then Exit Sub

        ' Pilote actif (bits 4 à 7 de Info)
        Pilote = (MonPassage.Info And &HF0) >> 4
        If Pilote <> 0 AndAlso Pilote <> MonConcurrent.PiloteActif Then MonConcurrent.PiloteActif = CByte(Pilote)

        If MonPassage.EstCanalStandard Then
            ' Tours de la course : ceux du premier
            If Not MonConcurrent.StatutMasquer AndAlso Not MonConcurrent.NonIdentifier AndAlso MonPassage.NbTour > MaCourse.ToursCourse Then MaCourse.ToursCourse = MonPassage.NbTour

            ' Après le drapeau à damier, le passage sur la ligne termine la course du concurrent
            If MaCourse.DrapeauCourse = Constantes.Drapeaux.Damier AndAlso Not MaCourse.DepartDecale Then MonConcurrent.DrapeauDamier = True
        ElseIf MonPassage.Statut = Passages.Statut.AuxStands AndAlso MaCourse.AutoriserDamierSiBOX Then
            ' ... ou l'entrée aux stands quand la course l'autorise
            If MaCourse.DrapeauCourse = Constantes.Drapeaux.Damier AndAlso Not MaCourse.DepartDecale Then MonConcurrent.DrapeauDamier = True
        End If

        If LectureFichier Then Exit Sub

        If frmCompteur IsNot Nothing AndAlso MonPassage.EstCanalStandard Then frmCompteur.CompterPassage(MonConcurrent.Numero)

        SurveillerDrapeauJaune(MonPassage, MonConcurrent, MaCourse)
    End Sub

    ''' <summary>
    ''' What a flag passage changes for the competitors: after the chequered flag, those who have
    ''' crossed the line since have finished. A live flag is also written to the yellow-flag
    ''' history of the race.
    ''' </summary>
    Friend Sub AjouterPassageDrapeau(ByVal MonPassage As Passage, ByVal MaCourse As Course, ByVal LectureFichier As Boolean)
        Dim MesConcurrents As Concurrents
        Dim TempsDrapeau As Integer

        If MonPassage Is Nothing OrElse MaCourse Is Nothing Then Exit Sub
        MesConcurrents = If(MaCourse Is ChronoParamCourse AndAlso ChronoConcurrents IsNot Nothing, ChronoConcurrents, FormMain.ConcurrentsAfficher)

        If MonPassage.Drapeau = Constantes.Drapeaux.Damier AndAlso Not MaCourse.DepartDecale AndAlso MesConcurrents IsNot Nothing Then
            TempsDrapeau = ObtenirTempsCoursePassage(MaCourse, MonPassage, Nothing)
            For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Rows
                If MonConcurrent.RowState = DataRowState.Deleted Then Continue For
                If MonConcurrent.TpsCumule <> Constantes.TEMPS_MAX AndAlso MonConcurrent.TpsCumule > TempsDrapeau AndAlso Not MonConcurrent.DrapeauDamier Then
                    MonConcurrent.DrapeauDamier = True
                    MonConcurrent.NouveauPassage = True
                End If
            Next
        End If

        If LectureFichier Then Exit Sub

        Select Case MonPassage.Drapeau
            Case Constantes.Drapeaux.Vert, Constantes.Drapeaux.Jaune, Constantes.Drapeaux.SecteurJaune, Constantes.Drapeaux.ZoneLente
                EcrireHistoriqueDrapeauJaune(MaCourse, Date.Now.ToString("HH:mm:ss") & vbTab & ObtenirNomDrapeau(MonPassage.Drapeau, MonPassage.IndexChronometre) & vbTab &
                                             ConversionHeure.FromMillseconde(ObtenirTempsCoursePassage(MaCourse, MonPassage, Nothing), ConversionHeure.AfficherFormat.SansLesZeros, MaCourse.PrecisionTemps))
        End Select
    End Sub

    ''' <summary>
    ''' Yellow-flag watch (ActiverPourcentageMeilleurTempsDrapeauJaune): a lap completed under a
    ''' yellow flag or in the slow zone that is not slower than the competitor's best lap plus the
    ''' percentage of the options is written to the yellow-flag history.
    ''' </summary>
    Private Sub SurveillerDrapeauJaune(ByVal MonPassage As Passage, ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal MaCourse As Course)
        With FormDemarrage.MySettings
            If Not .ActiverPourcentageMeilleurTempsDrapeauJaune Then Exit Sub
            If MonPassage.Drapeau <> Constantes.Drapeaux.Jaune AndAlso MonPassage.Drapeau <> Constantes.Drapeaux.ZoneLente Then Exit Sub
            If Not MonPassage.EstCanalStandard OrElse MonPassage.TpsTour <= 0 OrElse MonConcurrent.MeilleurTour = Constantes.TEMPS_MAX Then Exit Sub
            If MonPassage.TpsTour > MonConcurrent.MeilleurTour * (1 + .PourcentageMeilleurTempsDrapeauJaune / 100) Then Exit Sub

            EcrireHistoriqueDrapeauJaune(MaCourse, Date.Now.ToString("HH:mm:ss") & vbTab & FormMain.MesIntitulesChamps("Numero") & " " & MonConcurrent.Numero & vbTab &
                                         FormMain.MesIntitulesChamps("AuTour") & " " & MonPassage.NbTour.ToString & vbTab &
                                         ConversionHeure.FromMillseconde(MonPassage.TpsTour, ConversionHeure.AfficherFormat.SansLesZeros, MaCourse.PrecisionTemps) & " / " &
                                         ConversionHeure.FromMillseconde(MonConcurrent.MeilleurTour, ConversionHeure.AfficherFormat.SansLesZeros, MaCourse.PrecisionTemps))
        End With
    End Sub

#End Region

End Class
