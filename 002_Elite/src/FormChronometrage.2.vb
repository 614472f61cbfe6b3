Imports System.Data.OleDb.OleDbParameter
Imports System.ComponentModel
Imports System.Threading
Imports System.Text

Partial Public Class FormChronometrage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes the manual-passage, unidentified-passage and counter windows before the screen is
    ''' rebuilt, so none of them stays attached to the previous race.
    ''' </summary>
    Public Sub InitialiserCourse()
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
            MesParametresTvServeur.InitialiserConcurrentsCourse(FormMain.ConcurrentsAfficher, AfficherParamCourse, AfficherParamDossier)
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
                Dim TmpDrapeauVert As Object = FormMain.ConcurrentsAfficher.dtConcurrents.Compute("MIN(HoraireDepart)", "HoraireDepart<>'#01/01/0001#'")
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

#End Region

End Class
