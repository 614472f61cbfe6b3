Imports Drapeau = Elite.Constantes.Drapeaux

Partial Public Class FormChronometrage
    Inherits System.Windows.Forms.Form

    Private CompteurEnvoiTempsCourse As Integer
    Public ClassementUdpOled As ClassementOledMessenger
    Private ChargementOk As Boolean
    Public MesIntituleChampsTv As IntituleChamps

    ''' <summary>
    ''' Ranks MesConcurrents for MaCourse and refreshes the outputs tied to that race. It then
    ''' clears new-crossing flags and drives the pit lane countdown.
    ''' </summary>
    Public Sub CalculerClassement(ByVal MaCourse As Course, ByVal MesConcurrents As Concurrents, Optional ByVal EcrireFichier As Boolean = True)

        ' Sector columns are rebuilt before ranking so CalculClassement sees them. This test reads
        ' the shown race, not MaCourse.
        If AfficherParamCourse.StatutCourse = 2 AndAlso AfficherParamCourse.MAC3 Then
            ' Calcul du temps pour les secteurs chrono MAC 3
            CalculerSecteurMac3()
        End If

        ' Calcul du classement 
        MaCourse.CalculClassement(MesConcurrents, EcrireFichier)

        If MaCourse.PathFichier = AfficherParamCourse.PathFichier Then

            ' Affichage du classement selon le type de course
            AfficherToursCourse()
            AfficherMeilleurTourCourse()
            AfficherConcurrentsCourse(MesConcurrents)

        End If

        ' Panels and TV follow the timed race, or whichever race is ranked when none is timed.
        If ChronoParamCourse Is Nothing OrElse MaCourse.PathFichier = ChronoParamCourse.PathFichier Then

            ' Affichage du classement sur les panneaux de connexion
            MesPanneauxConnexion.MajClassement()

            ' Affichage du classement sur les connexions VGA / HDMI
            MesParametresTvServeur.MajClassement()

            ' Rafraichissement du classement (sans redefilement)
            MesParametresTvServeur.EnvoyerDonnees(ParametresTvServeur.EnumTypeTrame.RafraichirDonnees)

            If ChronoParamCourse IsNot Nothing Then
                ' Envois des passages
                If ClassementUdpOled IsNot Nothing AndAlso FormDemarrage.MySettings.ActiverOledMessenger Then
                    ClassementUdpOled.EnvoiClassement(MesConcurrents, MaCourse, ChronoParamDossier, False)
                End If

                ' Defilement sur la TV des infos de la course
                If ChronoConcurrents.NouveauPassageTeteCourse Then
                    MesParametresTvServeur.GenererDonneesBroadcastCourse()
                End If
                MesParametresTvServeur.GenererDonneesBroadcastResultat(False, -1)

                ' Ecriture du classement dans le fichier texte
                If FormDemarrage.MySettings.ActiverFichierTexte AndAlso FormDemarrage.MySettings.CheminFichierTexte <> "" Then
                    Me.EcrireClassementTexte()
                End If
            End If

        End If

        ' Reinitialisation des flags de nouveau passage
        Dim ListeConcurrents As DataSetElite.ConcurentsRow() = CType(MesConcurrents.dtConcurrents.Select("NouveauPassage=True"), DataSetElite.ConcurentsRow())
        Dim i As Integer
        Dim MonCanal As CanalChronometrage
        ' Flags are cleared after every display and broadcast above has run. Select returns an
        ' array, so clearing the flag does not change which rows are visited.
        For i = 0 To ListeConcurrents.Length - 1
            ' Mise a jour de l'affichage des couleurs des concurrents
            With ListeConcurrents(i)
                .BeginEdit()
                .NouveauPassage = False
                .EndEdit()

                ' Décompte avant ouverture de la piste aux voitures arrêtés au stand
                If MaCourse.StatutCourse = Course.EnumStatutCourse.EnCours AndAlso MaCourse.DecompteCourse.ActiverDecomptePerso Then
                    ' Only a lap count of 0 or one exact lap reaches the countdown: lap 1 outside
                    ' MAC3, lap 2 under MAC3, or lap 1 under MAC3 with UnSeulTourChronometre. Any
                    ' other lap skips the row after its flag is cleared.
                    If .NbTour <> 0 AndAlso _
                        ((Not MaCourse.MAC3 AndAlso .NbTour <> 1) OrElse _
                         (MaCourse.MAC3 AndAlso (Not MaCourse.UnSeulTourChronometre AndAlso .NbTour <> 2) OrElse (MaCourse.UnSeulTourChronometre AndAlso .NbTour <> 1))) Then Continue For

                    MonCanal = New CanalChronometrage(.IndexChronometre, .Canal)
                    ' Channel 0 starts the pit countdown and channel 3 stops it; other channels
                    ' leave it alone.
                    If ChronoCanauxChronometrage.MonCanalChronometrage(0).EstEgal(MonCanal) Then
                        ' Si la voiture passe la premiere dans le stand
                        If MaCourse.DecompteCourse.DecomptePiste Then
                            Dim liste As DataSetElite.ConcurentsRow() = CType(ChronoConcurrents.dtConcurrents.Select("StatutMasquer=False", "PositionDepart"), DataSetElite.ConcurentsRow())
                            ' IndexConcurrent points into visible competitors ordered by start
                            ' position; past the end no countdown starts.
                            If ChronoParamCourse.DecompteCourse.IndexConcurrent < liste.Length Then
                                MaCourse.TempsDecomptePerso = MaCourse.DecompteCourse.DecomptePassagePiste
                                CompteurEnvoiTempsCourse = 5000

                                Dim TxtPrefix As String
                                If Not ChronoParamCourse.MAC3 Then
                                    TxtPrefix = "CAR #" & liste(ChronoParamCourse.DecompteCourse.IndexConcurrent).Numero
                                Else
                                    TxtPrefix = liste(ChronoParamCourse.DecompteCourse.IndexConcurrent).Nom
                                End If

                                ' Milliseconds are shown as truncated whole seconds: 30500 gives
                                ' 30 s.
                                MesParametresTvServeur.AjouterMessage(TxtPrefix & " PIT LANE OPEN IN " & CStr(MaCourse.DecompteCourse.DecomptePassagePiste \ 1000) & " s", "NORMAL")

                                MaCourse.DecompteCourse.PassageSortieStand = False

                            End If
                        End If
                    ElseIf ChronoCanauxChronometrage.MonCanalChronometrage(3).EstEgal(MonCanal) Then
                        ' Si la voiture passe sur la ligne de sortie du stand > On stoppe le décompte avant ouverture piste
                        MaCourse.DecompteCourse.PassageSortieStand = True

                        If MaCourse.DecompteCourse.DecomptePiste AndAlso MaCourse.DecompteCourse.PasPassageSortieStand Then
                            ' Si le temps ecouler du décompte avant ouverture piste était superieur à 0 > on arrete le décompte
                            MaCourse.TempsDecomptePerso = 0
                            CompteurEnvoiTempsCourse = 5000
                        End If
                    End If
                End If
            End With
        Next

    End Sub

    Public Sub RecalculerClassement()
        Dim index As Integer
        ' Upper bound Count - 1 gives one slot per row; an empty table gives an empty array.
        Dim ListeConcurrent(FormMain.ConcurrentsAfficher.dtConcurrents.Count - 1) As Guid
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        For Each KartRow As DataSetElite.ConcurentsRow In FormMain.ConcurrentsAfficher.dtConcurrents.Rows
            ListeConcurrent(index) = KartRow.Id
            index += 1
        Next
        AfficherParamCourse.ResetMeilleurTour()
        Passages.RemplirTousLesPassages(AfficherFichierPassage, FormMain.ConcurrentsAfficher, ListeConcurrent, AfficherParamCourse, AfficherParamDossier, 0, Integer.MaxValue)
        DataGridViewChargerPassages()
        LirePassageConcurrent(AfficherFichierPassage)
        CalculerClassement(AfficherParamCourse, FormMain.ConcurrentsAfficher, True)
        DrapeauJauneLireFichier()
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies MAC 3 sector times from high Info columns into Info1 onward as formatted text, named
    ''' I1, I2 and so on.
    ''' </summary>
    Private Sub CalculerSecteurMac3()
        Dim Index As Integer
        Dim i, Pad, IndexBase As Integer
        Dim MesConcurrentsSorted As DataSetElite.ConcurentsRow()
        Dim TempsSecteur As Integer
        Dim NbTour As Integer = 0
        For Index = 0 To AfficherCanauxChronometrage.MesCanauxSecteur1.Length - 1
            ' Calcul du nombre de colonnes de secteur autorisant les temps ideaux
            If AfficherCanauxChronometrage.MesCanauxSecteur1(Index).TempsIdeal Then NbTour += 1
        Next
        ' Upper bound NbTour * 2 + 1 gives NbTour * 2 + 2 names, so two ideal-time sectors give
        ' six columns and none still gives two.
        ReDim AfficherParamCourse.NomsCourses(NbTour * 2 + 1)
        For Index = 0 To AfficherParamCourse.NomsCourses.Length - 1
            AfficherParamCourse.NomsCourses(Index) = "I" + (Index + 1).ToString
        Next
        ' Reinitialisation des colonnes de secteur pour chaque concurrent
        MesConcurrentsSorted = CType(FormMain.ConcurrentsAfficher.dtConcurrents.Select("", "Position"), DataSetElite.ConcurentsRow())
        For IndexBase = 0 To MesConcurrentsSorted.Length - 1
            MesConcurrentsSorted(IndexBase).BeginEdit()
            Pad = 30 ' Le premier secteur chrono commence à l'info 31
            ' Source columns follow Pad, not i. Pad starts at Info30 and goes up by one for the
            ' ideal-time sectors. After name NbTour it jumps to Info35, and the last name always
            ' reads Info41. With NbTour = 2, I1 to I6 read Info30, Info31, Info35, Info36, Info37
            ' and Info41. With NbTour = 0, I1 and I2 read Info30 and Info41.
            For i = 0 To AfficherParamCourse.NomsCourses.Length - 1
                ' TryParse leaves TempsSecteur at 0 when the cell is not a whole number, so such a
                ' cell is written as a zero time rather than the previous value.
                Integer.TryParse(MesConcurrentsSorted(IndexBase)("Info" & Pad).ToString, TempsSecteur)
                MesConcurrentsSorted(IndexBase)("Info" & (i + 1).ToString) = ConversionHeure.FromMillseconde(TempsSecteur, ConversionHeure.AfficherFormat.SansLesZeros, AfficherParamCourse.PrecisionTemps)
                If i = NbTour - 1 Then
                    Pad = 35 ' Le dernier secteur chrono commence à l'info 36 car il y a moins de secteur est-ouest sur ce tour
                ElseIf i = AfficherParamCourse.NomsCourses.Length - 2 Then
                    Pad = 41
                Else
                    Pad += 1
                End If
            Next
            MesConcurrentsSorted(IndexBase).EndEdit()
        Next
    End Sub

    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved

        ' Moves before ChargementOk is set are not saved.
        If Not ChargementOk Then Exit Sub

        ' Saved as a whole percentage of the primary screen's working width: 480 px on 1920 px
        ' gives 25.
        FormDemarrage.MySettings.TailleSpliterChrono = SplitContainer1.SplitterDistance * 100 \ (Screen.PrimaryScreen.WorkingArea.Width)

        SplitContainer1.Panel2.Select()

    End Sub

    Private Sub AfficherDrapeauCourse()

        ' Flag buttons stay off for a race in a network folder, or for a race other than the one
        ' in progress in the settings, compared by data path.
        If FormMain.EpreuveRepertoireReseau OrElse (FormDemarrage.MySettings.CourseEnCours <> "" AndAlso Constantes.REPERTOIRE_DATA & "\" & FormDemarrage.MySettings.CourseEnCours <> AfficherParamCourse.PathFichier) Then
            FormMain.tsbChronoDrapeauVert.Enabled = False
            FormMain.tsbChronoDrapeauJaune.Enabled = False
            FormMain.tsbChronoDrapeauRouge.Enabled = False
            FormMain.tsbChronoDrapeauDamier.Enabled = False
            FormMain.tsbChronoStop.Enabled = False
            FormMain.tsbChronoDrapeauVert.Checked = False
            FormMain.tsbChronoDrapeauJaune.Checked = False
            FormMain.tsbChronoDrapeauRouge.Checked = False
            FormMain.tsbChronoDrapeauDamier.Checked = False
            FormMain.tsbChronoStop.Checked = False
            FormMain.tsbChronoDefilementPassage.Enabled = False
            pbDrapeauEnCours.Image = Nothing
            Exit Sub
        End If

        FormMain.tsbChronoDrapeauVert.Enabled = True
        FormMain.tsbChronoStop.Enabled = True
        FormMain.tsbChronoDefilementPassage.Enabled = True

        ' Affichage de l'image correspondant au drapeau en cours
        If AfficherParamCourse.StatutCourse = Course.EnumStatutCourse.Attente Then
            pbDrapeauEnCours.Image = Nothing
        ElseIf AfficherParamCourse.StatutCourse = Course.EnumStatutCourse.Stop Then
            pbDrapeauEnCours.Image = My.Resources.DrapeauStop48x48
        End If

        If AfficherCanauxChronometrage.Type = CanauxChronometrage.TypeCanauxChronometrage.Karts Then
            Select Case AfficherParamCourse.StatutCourse
                Case Course.EnumStatutCourse.Attente
                    FormMain.tsbChronoDrapeauJaune.Enabled = True
                    FormMain.tsbChronoDrapeauRouge.Enabled = False
                    FormMain.tsbChronoDrapeauDamier.Enabled = False
                    FormMain.tsbChronoDrapeauVert.Checked = False
                    FormMain.tsbChronoDrapeauJaune.Checked = False
                    FormMain.tsbChronoDrapeauRouge.Checked = False
                    FormMain.tsbChronoDrapeauDamier.Checked = False
                    FormMain.tsbChronoStop.Checked = False
                Case Course.EnumStatutCourse.EnCours
                    If Not AfficherParamCourse.DepartDecale Then
                        FormMain.tsbChronoDrapeauJaune.Enabled = True
                        FormMain.tsbChronoDrapeauRouge.Enabled = True
                        FormMain.tsbChronoDrapeauDamier.Enabled = True
                        If AfficherParamCourse.DrapeauCourse = Drapeau.VERT Then
                            Me.DrapeauVert()
                        ElseIf AfficherParamCourse.DrapeauCourse = Drapeau.JAUNE Then
                            Me.DrapeauJaune()
                        ElseIf AfficherParamCourse.DrapeauCourse = Drapeau.JAUNE_FORCE Then
                            ' 255 and 254 are the values DrapeauJaune reads as a sector refresh
                            ' and as the slow zone, not sector numbers.
                            Me.DrapeauJaune(255)
                        ElseIf AfficherParamCourse.DrapeauCourse = Drapeau.PARKING Then
                            Me.DrapeauJaune(254)
                        ElseIf AfficherParamCourse.DrapeauCourse = Drapeau.ROUGE Then
                            Me.DrapeauRouge()
                        ElseIf AfficherParamCourse.DrapeauCourse = Drapeau.DAMIER Then
                            Me.DrapeauDamier(-1)
                        End If
                    Else
                        FormMain.tsbChronoDrapeauJaune.Enabled = False
                        FormMain.tsbChronoDrapeauRouge.Enabled = False
                        FormMain.tsbChronoDrapeauDamier.Enabled = False
                        Me.DrapeauVert()
                    End If
                Case Course.EnumStatutCourse.Stop
                    FormMain.tsbChronoDrapeauJaune.Enabled = True
                    FormMain.tsbChronoDrapeauRouge.Enabled = False
                    FormMain.tsbChronoDrapeauDamier.Enabled = False
                    FormMain.tsbChronoDrapeauVert.Checked = False
                    FormMain.tsbChronoDrapeauJaune.Checked = False
                    FormMain.tsbChronoDrapeauRouge.Checked = False
                    FormMain.tsbChronoDrapeauDamier.Checked = False
                    FormMain.tsbChronoStop.Checked = True
            End Select
        ElseIf AfficherParamCourse.TypeCourse = Course.EnumTypeCourse.EnduranceReelle Then
            Select Case AfficherParamCourse.StatutCourse
                Case Course.EnumStatutCourse.Attente
                    FormMain.tsbChronoDrapeauJaune.Enabled = False
                    FormMain.tsbChronoDrapeauRouge.Enabled = False
                    FormMain.tsbChronoDrapeauDamier.Enabled = False
                    FormMain.tsbChronoDrapeauVert.Checked = False
                    FormMain.tsbChronoDrapeauJaune.Checked = False
                    FormMain.tsbChronoDrapeauRouge.Checked = False
                    FormMain.tsbChronoDrapeauDamier.Checked = False
                    FormMain.tsbChronoStop.Checked = False
                Case Course.EnumStatutCourse.EnCours
                    FormMain.tsbChronoDrapeauJaune.Enabled = False
                    FormMain.tsbChronoDrapeauRouge.Enabled = False
                    FormMain.tsbChronoDrapeauDamier.Enabled = False
                    Me.DrapeauVert()
                Case Course.EnumStatutCourse.Stop
                    FormMain.tsbChronoDrapeauJaune.Enabled = False
                    FormMain.tsbChronoDrapeauRouge.Enabled = False
                    FormMain.tsbChronoDrapeauDamier.Enabled = False
                    FormMain.tsbChronoDrapeauVert.Checked = False
                    FormMain.tsbChronoDrapeauJaune.Checked = False
                    FormMain.tsbChronoDrapeauRouge.Checked = False
                    FormMain.tsbChronoDrapeauDamier.Checked = False
                    FormMain.tsbChronoStop.Checked = True
            End Select
        Else
            ' Course à point
            FormMain.tsbChronoDrapeauVert.Enabled = False
            FormMain.tsbChronoDrapeauJaune.Enabled = False
            FormMain.tsbChronoDrapeauRouge.Enabled = False
            FormMain.tsbChronoDrapeauDamier.Enabled = False
            FormMain.tsbChronoStop.Enabled = False
            FormMain.tsbChronoDefilementPassage.Enabled = False

            FormMain.tsbChronoDrapeauVert.Checked = False
            FormMain.tsbChronoDrapeauJaune.Checked = False
            FormMain.tsbChronoDrapeauRouge.Checked = False
            FormMain.tsbChronoDrapeauDamier.Checked = False
            FormMain.tsbChronoStop.Checked = False
        End If

    End Sub

#Region "Drapeau Couse"
    ''' <summary>
    ''' Writes a flag as a crossing with Guid.Empty as competitor, the given time and the sector as
    ''' chronometer index, then shows it.
    ''' </summary>
    Private Sub AjouterDrapeau(ByVal Drapeau As Byte, ByVal Temps As Integer, ByVal Secteur As Byte)

        Dim IndexPassage As Integer
        Dim UnPassage As Passage
        Dim PassageFichierAjouter As Boolean

        ' The slow zone is stored as sector 0, like a global flag; only the flag value tells them
        ' apart.
        If Secteur = 254 Then Secteur = 0

        UnPassage = New Passage
        UnPassage.IdConcurrent = Guid.Empty
        UnPassage.IndexChronometre = Secteur
        UnPassage.Canal = 0
        UnPassage.Drapeau = Drapeau
        UnPassage.TR = -1
        UnPassage.TpsCumule = Temps
        UnPassage.TpsTour = 0
        UnPassage.NbTour = 0
        UnPassage.Vitesse = 0
        UnPassage.Niveau = 0
        UnPassage.Reception = 0
        UnPassage.Accus = 0
        UnPassage.Bruit = 0
        UnPassage.HeurePassage = DateTime.Now
        UnPassage.Statut = 1
        UnPassage.Info = 0

        ' Ecriture du drapeau dans le fichier passage
        IndexPassage = Passages.EcrirePassageAjouter(AfficherFichierPassage, UnPassage, PassageFichierAjouter, AfficherParamCourse, AfficherCanauxChronometrage)

        If IndexPassage <> -1 Then
            ' Affichage du passage
            If Not PassageFichierAjouter Then
                ' Affichage rapide
                ConvertirPassageVersRow(UnPassage, IndexPassage, Nothing)

                ' Mise a jour de la liste des passages
                ListePassages.Add(UnPassage)
                dgvPassage.RowCount += 1

                ' Mise à jour de l'affichage du dernier passage
                AfficheDernierPassage()
            Else
                ' Affichage regénéral dans le grid
                DataGridViewChargerPassages()
            End If

            dgvPassage.ClearSelection()
        End If

        ' This runs whether or not the write returned -1; only the grid update depends on the
        ' write.
        AjouterPassageDrapeau(UnPassage, AfficherParamCourse, False)

    End Sub

    ''' <summary>
    ''' Secteur 0 gives a global green; 1 and up a green for that sector.
    ''' </summary>
    Public Sub DrapeauVert(Optional ByVal Secteur As Byte = 0, Optional ByVal MessageAdditionnel As String = "")

        Dim PassagePrecedent As Passage
        Dim ChangementDrapeau As Boolean = True
        Dim ChangementDrapeauGlobal As Boolean
        Dim ChangementSortiParking As Boolean
        Dim TpsCourse As Integer

        ' A call does nothing while the green button is disabled, so a caller must enable it
        ' first, as AfficherDrapeauCourse does.
        If Not FormMain.tsbChronoDrapeauVert.Enabled Then Exit Sub

        ' Affichage du drapeau vert sur le bandeau chrono
        FormMain.tsbChronoDrapeauVert.Checked = True
        FormMain.tsbChronoDrapeauJaune.Checked = False
        FormMain.tsbChronoDrapeauRouge.Checked = False
        FormMain.tsbChronoDrapeauDamier.Checked = False
        FormMain.tsbChronoStop.Checked = False
        FormMain.tsmiChronoCourseReset.Enabled = False

        If AfficherCanauxChronometrage.Type = CanauxChronometrage.TypeCanauxChronometrage.Karts AndAlso Not AfficherParamCourse.DepartDecale Then
            FormMain.tsbChronoDrapeauJaune.Enabled = True
            FormMain.tsbChronoDrapeauRouge.Enabled = True
            FormMain.tsbChronoDrapeauDamier.Enabled = True
        Else
            FormMain.tsbChronoDrapeauJaune.Enabled = False
            FormMain.tsbChronoDrapeauRouge.Enabled = False
            FormMain.tsbChronoDrapeauDamier.Enabled = False
        End If

        ' Affichage du drapeau vert
        pbDrapeauEnCours.Image = My.Resources.DrapeauVert48x48

        ' Passage du statut de la course à drapeau vert
        If AfficherParamCourse.StatutCourse <> Course.EnumStatutCourse.EnCours Then
            AfficherParamCourse.StatutCourse = Course.EnumStatutCourse.EnCours
            ChangementDrapeauGlobal = True
            ' Le message du départ ouvre l'historique des messages de la course
            If Not FormDemarrage.MySettings.MessagesModeEsclave Then MesParametresTvServeur.FichierMessages = Fichiers.ObtenirFichierMessages(AfficherParamCourse.Id)
        Else
            ChangementDrapeauGlobal = False
        End If

        ' Detection d'un changement de drapeau
        If AfficherCanauxChronometrage.Type = CanauxChronometrage.TypeCanauxChronometrage.Karts Then
            ' Secteur 0 is the global flag; 1 and up index DrapeauSecteur at Secteur - 1.
            If Secteur = 0 Then
                ' Drapeau global
                If AfficherParamCourse.DrapeauCourse <> Drapeau.VERT OrElse (ChronoParamCourse Is Nothing AndAlso AfficherParamCourse.TempsCourse = 0) Then
                    AfficherParamCourse.DrapeauCourse = Drapeau.VERT
                    Array.Clear(AfficherParamCourse.DrapeauSecteur, 0, AfficherParamCourse.DrapeauSecteur.Length)
                Else
                    ChangementDrapeau = False
                End If
            Else
                ' Drapeau secteur
                If AfficherParamCourse.DrapeauSecteur(Secteur - 1) <> Drapeau.VERT Then
                    AfficherParamCourse.DrapeauSecteur(Secteur - 1) = Drapeau.VERT
                Else
                    ChangementDrapeau = False
                End If

                ' Once every sector is green again, the global flag returns to green. This also
                ' sends the UDP green below for a sector call.
                ChangementSortiParking = True
                For index As Integer = 0 To AfficherParamCourse.DrapeauSecteur.Length - 1
                    If AfficherParamCourse.DrapeauSecteur(index) <> Drapeau.VERT Then
                        ChangementSortiParking = False
                        Exit For
                    End If
                Next
                If ChangementSortiParking Then AfficherParamCourse.DrapeauCourse = Drapeau.VERT
            End If
        Else
            ' Outside karts a flag is written only when the race was not already running.
            ChangementDrapeau = ChangementDrapeauGlobal
        End If

        If ChangementDrapeau Then

            If ChangementDrapeauGlobal Then
                MemoriserDepartCourse()
                ' At race start the flag time is 0. With ResetTempsCourseStop it is the time of
                ' day of DateHeureDrapeauVert in whole milliseconds, e.g. 14:30:00.250 gives
                ' 52200250. A day stays below 86400000, which fits an Integer.
                If Not AfficherParamCourse.ResetTempsCourseStop Then
                    TpsCourse = 0
                Else
                    TpsCourse = CInt(Math.Floor(AfficherParamCourse.DateHeureDrapeauVert.TimeOfDay.TotalMilliseconds))
                End If
            Else
                ' Lecture du dernier passage
                PassagePrecedent = Passages.LireDernierPassageFichier(AfficherFichierPassage)
                If PassagePrecedent.TpsCumule > AfficherParamCourse.ObtenirTempsCourseFormatDecodeur Then
                    TpsCourse = PassagePrecedent.TpsCumule + 1
                Else
                    TpsCourse = AfficherParamCourse.ObtenirTempsCourseFormatDecodeur
                End If
            End If

            ' Ajout du drapeau
            AjouterDrapeau(Drapeau.VERT, TpsCourse, Secteur)


            ' Affichage vocal du drapeau vert
            If AfficherParamCourse.TypeClassement = Course.EnumTypeClassement.MeilleurTour Then
                MesParametresTvServeur.AjouterMessage(MesIntituleChampsTv("MessageDrapeauVertMT") & MessageAdditionnel, "NORMAL")
            Else
                MesParametresTvServeur.AjouterMessage(MesIntituleChampsTv("MessageDrapeauVertNT") & MessageAdditionnel, "NORMAL")
            End If
        End If

        'Reinitialisation du meilleur tour pour la course en cours
        InitialiserCourseChrono(True)
        ' Remise à zero du temps ecoule
        ObtenirTempsEcoule()

        ' Affichage du classement sur les panneaux de connexion
        MesPanneauxConnexion.ActiverFeu(False)
        MesParametresTvServeur.MajClassement()

        ' Envoi du drapeau aux TV
        MesParametresTvServeur.EnvoyerDonnees(ParametresTvServeur.EnumTypeTrame.RafraichirDonnees)
        ' The TV gets this green, 0 meaning global, even when no flag was written.
        MesParametresTvServeur.DrapeauSecteur(0, Secteur)

        ' Envois du drapeau vert en UDP
        If ClassementUdpOled IsNot Nothing Then
            ' UDP gets a green only for a global call, or for a sector call that brought every
            ' sector back to green.
            If Secteur = 0 OrElse ChangementSortiParking Then ClassementUdpOled.EnvoyerTrame(ClassementOledMessenger.TypeTrame.DrapeauVert, 65535, "", "")
        End If

        ' Mise a jour du ftp moniteur live
        LireParametreFTPLiveInternet()
        LireParametreFTPLiveInternetEnduro()

    End Sub

    ''' <summary>
    ''' Secteur 0 is a global yellow, 254 the slow zone, 255 a refresh of sector flags, any other
    ''' value that sector's yellow.
    ''' </summary>
    Public Sub DrapeauJaune(Optional ByVal Secteur As Byte = 0, Optional ByVal MessageAdditionnel As String = "")

        Dim ChangementDrapeauGlobal As Boolean
        Dim ChangementDrapeau As Boolean = True
        Dim PassagePrecedent As Passage
        Dim TpsCourse As Integer

        ' A call does nothing while the yellow button is disabled.
        If Not FormMain.tsbChronoDrapeauJaune.Enabled Then Exit Sub

        ' Passage du statut de la course à drapeau vert
        If AfficherParamCourse.StatutCourse <> Course.EnumStatutCourse.EnCours Then
            If AfficherCanauxChronometrage.Type = CanauxChronometrage.TypeCanauxChronometrage.Karts AndAlso Not AfficherParamCourse.DepartDecale Then
                FormMain.tsbChronoDrapeauJaune.Enabled = True
                FormMain.tsbChronoDrapeauRouge.Enabled = True
                FormMain.tsbChronoDrapeauDamier.Enabled = True
            Else
                FormMain.tsbChronoDrapeauJaune.Enabled = False
                FormMain.tsbChronoDrapeauRouge.Enabled = False
                FormMain.tsbChronoDrapeauDamier.Enabled = False
            End If

            AfficherParamCourse.StatutCourse = Course.EnumStatutCourse.EnCours
            Array.Clear(AfficherParamCourse.DrapeauSecteur, 0, AfficherParamCourse.DrapeauSecteur.Length)

            InitialiserCourseChrono(True)

            ' Mise a jour du ftp moniteur live
            LireParametreFTPLiveInternet()

            ChangementDrapeauGlobal = True

        Else
            ChangementDrapeauGlobal = False
        End If

        ' Only a global yellow or the slow zone shows the yellow button and image. A sector yellow
        ' or a 255 refresh keeps green shown.
        If Secteur = 0 OrElse Secteur = 254 Then
            FormMain.tsbChronoDrapeauVert.Checked = False
            FormMain.tsbChronoDrapeauJaune.Checked = True
            FormMain.tsbChronoDrapeauRouge.Checked = False
            FormMain.tsbChronoDrapeauDamier.Checked = False
            FormMain.tsbChronoStop.Checked = False
            pbDrapeauEnCours.Image = My.Resources.DrapeauJaune48x48
        Else
            FormMain.tsbChronoDrapeauVert.Checked = True
            FormMain.tsbChronoDrapeauJaune.Checked = False
            FormMain.tsbChronoDrapeauRouge.Checked = False
            FormMain.tsbChronoDrapeauDamier.Checked = False
            FormMain.tsbChronoStop.Checked = False
            pbDrapeauEnCours.Image = My.Resources.DrapeauVert48x48
        End If

        If ChangementDrapeauGlobal Then MemoriserDepartCourse()

        ' Remise à zero du temps ecoule
        ObtenirTempsEcoule()

        ' Secteur 255 only republishes the current state: no flag is changed or written, and the
        ' TV gets each stored sector state below.
        If Secteur <> 255 Then

            ' Detection d'un changement de drapeau
            If Secteur = 0 Then
                ' Drapeau global
                If AfficherParamCourse.DrapeauCourse <> Drapeau.JAUNE Then
                    AfficherParamCourse.DrapeauCourse = Drapeau.JAUNE
                Else
                    ChangementDrapeau = False
                End If
            ElseIf Secteur = 254 Then
                ' Zone lente
                If AfficherParamCourse.DrapeauCourse <> Drapeau.PARKING Then
                    AfficherParamCourse.DrapeauCourse = Drapeau.PARKING
                Else
                    ChangementDrapeau = False
                End If
            Else
                ' Drapeau secteur
                AfficherParamCourse.DrapeauCourse = Drapeau.JAUNE_FORCE
                If AfficherParamCourse.DrapeauSecteur(Secteur - 1) <> Drapeau.JAUNE Then
                    AfficherParamCourse.DrapeauSecteur(Secteur - 1) = Drapeau.JAUNE
                Else
                    ChangementDrapeau = False
                End If
            End If

            If ChangementDrapeauGlobal Then
                If Not AfficherParamCourse.ResetTempsCourseStop Then
                    TpsCourse = 0
                Else
                    TpsCourse = CInt(Math.Floor(AfficherParamCourse.DateHeureDrapeauVert.TimeOfDay.TotalMilliseconds))
                End If
            Else
                ' Lecture du dernier passage
                PassagePrecedent = Passages.LireDernierPassageFichier(AfficherFichierPassage)
                If PassagePrecedent.TpsCumule > AfficherParamCourse.ObtenirTempsCourseFormatDecodeur Then
                    TpsCourse = PassagePrecedent.TpsCumule + 1
                Else
                    TpsCourse = AfficherParamCourse.ObtenirTempsCourseFormatDecodeur
                End If
            End If

            ' Ajouter le passage drapeau
            If ChangementDrapeau Then
                ' The crossing records DrapeauCourse, so a slow zone is written as PARKING and a
                ' sector yellow as JAUNE_FORCE. AjouterDrapeau stores the slow zone's 254 as
                ' sector 0.
                AjouterDrapeau(AfficherParamCourse.DrapeauCourse, TpsCourse, Secteur)

                ' Affichage vocal du drapeau jaune
                If AfficherParamCourse.TypeClassement = Course.EnumTypeClassement.MeilleurTour Then
                    If Secteur = 0 Then
                        MesParametresTvServeur.AjouterMessage(MesIntituleChampsTv("MessageDrapeauJauneMT") & MessageAdditionnel, "NORMAL")
                    ElseIf Secteur = 254 Then
                        MesParametresTvServeur.AjouterMessage(MesIntituleChampsTv("MessageZoneLenteMT") & MessageAdditionnel, "NORMAL")
                    Else
                        MesParametresTvServeur.AjouterMessage(MesIntituleChampsTv("MessageSecteurJauneMT") & MessageAdditionnel, "NORMAL")
                    End If
                Else
                    If Secteur = 0 Then
                        MesParametresTvServeur.AjouterMessage(MesIntituleChampsTv("MessageDrapeauJauneNT") & MessageAdditionnel, "NORMAL")
                    ElseIf Secteur = 254 Then
                        MesParametresTvServeur.AjouterMessage(MesIntituleChampsTv("MessageZoneLenteNT") & MessageAdditionnel, "NORMAL")
                    Else
                        MesParametresTvServeur.AjouterMessage(MesIntituleChampsTv("MessageSecteurJauneNT") & MessageAdditionnel, "NORMAL")
                    End If
                End If
            End If
        End If

        ' Affichage du classement sur les panneaux de connexion
        MesParametresTvServeur.MajClassement()

        ' Envoi du drapeau aux TV
        MesParametresTvServeur.EnvoyerDonnees(ParametresTvServeur.EnumTypeTrame.RafraichirDonnees)
        If Secteur <> 255 Then
            MesParametresTvServeur.DrapeauSecteur(Drapeau.JAUNE, Secteur)
        Else
            ' Sectors not stored as VERT are sent as yellow, numbered from 1.
            For IndexSecteur As Integer = 0 To AfficherParamCourse.DrapeauSecteur.Length - 1
                If AfficherParamCourse.DrapeauSecteur(IndexSecteur) = Drapeau.VERT Then
                    MesParametresTvServeur.DrapeauSecteur(Drapeau.VERT, IndexSecteur + 1)
                Else
                    MesParametresTvServeur.DrapeauSecteur(Drapeau.JAUNE, IndexSecteur + 1)
                End If
            Next
        End If
        MesParametresTvServeur.GenererDonneesBroadcastCourse()

        ' Envois du drapeau jaune en UDP
        If ClassementUdpOled IsNot Nothing Then
            ' A global yellow goes out as a safety car when ranking is by time. Any other Secteur,
            ' including 254 and 255, goes out as a sector yellow.
            If Secteur = 0 Then
                If AfficherParamCourse.TypeClassement = Course.EnumTypeClassement.Temps Then
                    ClassementUdpOled.EnvoyerTrame(ClassementOledMessenger.TypeTrame.SafetyCar, 65535, "", "")
                Else
                    ClassementUdpOled.EnvoyerTrame(ClassementOledMessenger.TypeTrame.DrapeauJaune, 65535, "", "")
                End If
            Else
                ClassementUdpOled.EnvoyerTrame(ClassementOledMessenger.TypeTrame.SecteurJaune, 65535, "", "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' True while the displayed race may be driven from this station: not a network event, and no
    ''' other race being timed (the same test as AfficherDrapeauCourse).
    ''' </summary>
    Private Function CourseAfficheeChronometrable() As Boolean
        If AfficherParamCourse Is Nothing OrElse FormMain.EpreuveRepertoireReseau Then Return False
        Return FormDemarrage.MySettings.CourseEnCours = "" OrElse Constantes.REPERTOIRE_DATA & "\" & FormDemarrage.MySettings.CourseEnCours = AfficherParamCourse.PathFichier
    End Function

    ''' <summary>
    ''' Time of a flag given now: the race time in the scale of the devices, or just after the last
    ''' passage of the file when that one is later.
    ''' </summary>
    Private Function ObtenirTempsDrapeau() As Integer
        Dim PassagePrecedent As Passage = Passages.LireDernierPassageFichier(AfficherFichierPassage)

        If PassagePrecedent.TpsCumule > AfficherParamCourse.ObtenirTempsCourseFormatDecodeur Then Return PassagePrecedent.TpsCumule + 1
        Return AfficherParamCourse.ObtenirTempsCourseFormatDecodeur
    End Function

    Private Sub EnregistrerCourseAffichee()
        Try
            Course.EcrireParamCourse(AfficherParamCourse.PathFichier, AfficherParamCourse)
        Catch ex As Exception
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Red flag (F7, toolbar): the race is stopped, its clock no longer runs (the time under the
    ''' red flag is left out of the race time) until the next green flag.
    ''' </summary>
    Public Sub DrapeauRouge()

        ' A call does nothing while the red button is disabled.
        If Not FormMain.tsbChronoDrapeauRouge.Enabled Then Exit Sub
        If Not CourseAfficheeChronometrable() OrElse AfficherParamCourse.StatutCourse <> Course.EnumStatutCourse.EnCours Then Exit Sub

        FormMain.tsbChronoDrapeauVert.Checked = False
        FormMain.tsbChronoDrapeauJaune.Checked = False
        FormMain.tsbChronoDrapeauRouge.Checked = True
        FormMain.tsbChronoDrapeauDamier.Checked = False
        FormMain.tsbChronoStop.Checked = False
        pbDrapeauEnCours.Image = My.Resources.DrapeauRouge48x48

        ' Le temps écoulé jusqu'ici compte encore comme temps de course
        ObtenirTempsEcoule()

        If AfficherParamCourse.DrapeauCourse <> Drapeau.ROUGE Then
            AfficherParamCourse.DrapeauCourse = Drapeau.ROUGE
            AjouterDrapeau(Drapeau.ROUGE, ObtenirTempsDrapeau(), 0)

            ' Affichage vocal du drapeau rouge
            If AfficherParamCourse.TypeClassement = Course.EnumTypeClassement.MeilleurTour Then
                MesParametresTvServeur.AjouterMessage(MesIntituleChampsTv("MessageDrapeauRougeMT"), "NORMAL")
            Else
                MesParametresTvServeur.AjouterMessage(MesIntituleChampsTv("MessageDrapeauRougeNT"), "NORMAL")
            End If
        End If

        ArrangerCompteurDrapeauRouge()

        ' Envoi du drapeau aux TV
        MesParametresTvServeur.MajClassement()
        MesParametresTvServeur.EnvoyerDonnees(ParametresTvServeur.EnumTypeTrame.RafraichirDonnees)
        MesParametresTvServeur.DrapeauSecteur(Drapeau.ROUGE, 0)
        MesParametresTvServeur.GenererDonneesBroadcastCourse()

        ' Envois du drapeau rouge en UDP
        If ClassementUdpOled IsNot Nothing Then ClassementUdpOled.EnvoyerTrame(ClassementOledMessenger.TypeTrame.DrapeauRouge, ClassementOledMessenger.ADRESSE_TOUS, "", "")

        EnregistrerCourseAffichee()
    End Sub

    ''' <summary>
    ''' Chequered flag: Temps is the flag time in the scale of the devices, -1 for now (F8,
    ''' toolbar, end of the race time). The competitors finish at their next crossing of the line.
    ''' It is also given by the automatic finish, so it does not depend on the button state.
    ''' </summary>
    Public Sub DrapeauDamier(ByVal Temps As Integer)

        If Not CourseAfficheeChronometrable() OrElse AfficherParamCourse.StatutCourse <> Course.EnumStatutCourse.EnCours Then Exit Sub

        FormMain.tsbChronoDrapeauVert.Checked = False
        FormMain.tsbChronoDrapeauJaune.Checked = False
        FormMain.tsbChronoDrapeauRouge.Checked = False
        FormMain.tsbChronoDrapeauDamier.Checked = True
        FormMain.tsbChronoStop.Checked = False
        pbDrapeauEnCours.Image = My.Resources.DrapeauDamier48x48

        ObtenirTempsEcoule()

        If AfficherParamCourse.DrapeauCourse <> Drapeau.DAMIER Then
            AfficherParamCourse.DrapeauCourse = Drapeau.DAMIER
            AjouterDrapeau(Drapeau.DAMIER, If(Temps >= 0, Temps, ObtenirTempsDrapeau()), 0)

            ' Affichage vocal du drapeau à damier
            If AfficherParamCourse.TypeClassement = Course.EnumTypeClassement.MeilleurTour Then
                MesParametresTvServeur.AjouterMessage(MesIntituleChampsTv("MessageDrapeauDamierMT"), "NORMAL")
            Else
                MesParametresTvServeur.AjouterMessage(MesIntituleChampsTv("MessageDrapeauDamierNT"), "NORMAL")
            End If
        End If

        ArrangerCompteurDrapeauRouge()

        ' Envoi du drapeau aux TV
        MesParametresTvServeur.MajClassement()
        MesParametresTvServeur.EnvoyerDonnees(ParametresTvServeur.EnumTypeTrame.RafraichirDonnees)
        MesParametresTvServeur.DrapeauSecteur(Drapeau.DAMIER, 0)
        MesParametresTvServeur.GenererDonneesBroadcastCourse()

        EnregistrerCourseAffichee()
    End Sub

    ''' <summary>
    ''' Stop of the timed race (FormMain's Stop button): the last passages are counted, the race is
    ''' finished (its requirements apply), saved, and the station is free for another race.
    ''' </summary>
    Friend Sub ArreterCourse()

        If Not FormMain.tsbChronoStop.Enabled OrElse Not CourseAfficheeChronometrable() Then Exit Sub
        If ChronoParamCourse Is Nothing OrElse ChronoParamCourse IsNot AfficherParamCourse Then Exit Sub

        ' Les passages déjà reçus sont comptés
        MesChronometresConnexions.ActiverReception = False
        TraiterPassagesRecus()
        TimerClassement.Stop()
        TimerPassage.Stop()
        TimerLiveInternetEnduro.Stop()
        ObtenirTempsEcoule()
        TimerStopWatch.Reset()

        AfficherParamCourse.StatutCourse = Course.EnumStatutCourse.Stop
        CalculerClassement(AfficherParamCourse, FormMain.ConcurrentsAfficher, True)
        EnregistrerCourseAffichee()

        ' Plus de course en cours
        FormDemarrage.MySettings.CourseEnCours = ""
        FormDemarrage.MySettings.EcrireConfig()
        FormMain.MaCourseEnCours.FichierDossier = ""
        FormMain.MaCourseEnCours.FichierCourse = ""
        FormMain.MaCourseEnCours.Ecrire()
        FormMain.ChangerIconeCourseMenuGauche(Constantes.StatutCourse.Terminee)
        FormMain.tsbChronoCourseEnCours.Visible = False
        FormMain.tsmiChronoCourseReset.Enabled = True

        MesParametresTvServeur.FichierMessages = ""
        ChronoParamCourse = Nothing
        ChronoParamDossier = Nothing
        ChronoConcurrents = Nothing
        ChronoConcurrentsDossier = Nothing
        ChronoFichierPassage = Nothing
        ChronoCanauxChronometrage = Nothing

        MesPanneauxConnexion.ActiverFeu(True)
        MesParametresTvServeur.MajClassement()
        MesParametresTvServeur.EnvoyerDonnees(ParametresTvServeur.EnumTypeTrame.RafraichirDonnees)
        MesParametresTvServeur.GenererDonneesBroadcastCourse()

        ArrangerCompteurDrapeauRouge()
        AfficherTempsCourse()
        AfficherDrapeauCourse()
    End Sub

    ''' <summary>
    ''' Adds the time elapsed on TimerStopWatch since the last call to the running timed race (and
    ''' to its red-flag time under the red flag), restarts the stopwatch and returns that time (ms).
    ''' When the devices give the time of day (ResetTempsCourseStop), the race time follows the PC
    ''' clock from the green flag instead.
    ''' </summary>
    Private Function ObtenirTempsEcoule() As Integer
        Dim Ecoule As Integer = CInt(Math.Min(Integer.MaxValue, TimerStopWatch.ElapsedMilliseconds))

        If TimerStopWatch.IsRunning Then TimerStopWatch.Restart()

        If ChronoParamCourse IsNot Nothing Then
            If ChronoParamCourse.StatutCourse = Course.EnumStatutCourse.EnCours Then
                If ChronoParamCourse.ResetTempsCourseStop AndAlso ChronoParamCourse.DateHeureDrapeauVert <> Nothing Then
                    ChronoParamCourse.TempsCourse = CInt(Math.Floor(Date.Now.Subtract(ChronoParamCourse.DateHeureDrapeauVert).TotalMilliseconds))
                Else
                    ChronoParamCourse.TempsCourse += Ecoule
                End If
                If ChronoParamCourse.DrapeauCourse = Drapeau.ROUGE Then ChronoParamCourse.TempsDrapeauRouge += Ecoule
            End If
            CompteurTempsCourse = ChronoParamCourse.TempsCourse
            CompteurDrapeauRouge = ChronoParamCourse.TempsDrapeauRouge
        End If

        Return Ecoule
    End Function

    ''' <summary>
    ''' Under the red flag the race clock of the displayed race stands still (the red-flag time is
    ''' left out): the clock and the laps are then shown in red.
    ''' </summary>
    Private Sub ArrangerCompteurDrapeauRouge()
        Dim SousDrapeauRouge As Boolean = AfficherParamCourse IsNot Nothing AndAlso AfficherParamCourse.StatutCourse = Course.EnumStatutCourse.EnCours AndAlso AfficherParamCourse.DrapeauCourse = Drapeau.ROUGE

        lblTempsCourse.ForeColor = If(SousDrapeauRouge, Color.Red, Color.White)
        lblNbTourCourse.ForeColor = If(SousDrapeauRouge, Color.Red, Color.White)
        If ChronoParamCourse IsNot Nothing AndAlso ChronoParamCourse Is AfficherParamCourse Then CompteurDrapeauRouge = ChronoParamCourse.TempsDrapeauRouge
    End Sub

    ''' <summary>
    ''' Yellow-flag history of the displayed race: its flag changes and the laps the yellow-flag
    ''' watch found too fast, one line each (for FormMain's yellow-flag menus).
    ''' </summary>
    Friend HistoriqueDrapeauJaune As New List(Of String)

    Friend Shared Function ObtenirFichierDrapeauJaune(ByVal IdCourse As Guid) As String
        Return Constantes.REPERTOIRE_DATA & "\" & Constantes.NOM_FICHIER_DRAPEAU_JAUNE & IdCourse.ToString & ".txt"
    End Function

    ''' <summary>
    ''' Reads the yellow-flag history of the displayed race from its file.
    ''' </summary>
    Private Sub DrapeauJauneLireFichier()
        Dim Fichier As String

        HistoriqueDrapeauJaune.Clear()
        If AfficherParamCourse Is Nothing Then Exit Sub
        Fichier = ObtenirFichierDrapeauJaune(AfficherParamCourse.Id)
        Try
            If IO.File.Exists(Fichier) Then HistoriqueDrapeauJaune.AddRange(IO.File.ReadAllLines(Fichier, System.Text.Encoding.UTF8))
        Catch ex As Exception
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
        End Try
    End Sub

    Private Sub EcrireHistoriqueDrapeauJaune(ByVal MaCourse As Course, ByVal Ligne As String)
        If MaCourse Is Nothing OrElse FormDemarrage.MySettings.MessagesModeEsclave Then Exit Sub
        Try
            IO.File.AppendAllText(ObtenirFichierDrapeauJaune(MaCourse.Id), Ligne & Environment.NewLine, System.Text.Encoding.UTF8)
        Catch ex As Exception
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
        End Try
        If MaCourse Is AfficherParamCourse Then HistoriqueDrapeauJaune.Add(Ligne)
    End Sub

#End Region

#Region "Commandes de FormMain"

    ''' <summary>
    ''' Remet la course affichée, quand elle n'est pas chronométrée, dans l'état d'une course pas
    ''' encore courue : ses passages sont effacés et ses concurrents sans résultat.
    ''' </summary>
    Friend Sub ReinitialiserCourse()
        If AfficherParamCourse Is Nothing OrElse AfficherParamCourse Is ChronoParamCourse Then Exit Sub
        AfficherParamCourse.ResetParamCourse()
        EnregistrerCourseAffichee()
        If IO.File.Exists(AfficherFichierPassage) Then IO.File.Delete(AfficherFichierPassage)
        FormMain.ChangerIconeCourseMenuGauche(Constantes.StatutCourse.Pret)
        RecalculerClassement()
        AfficherDrapeauCourse()
    End Sub

    ''' <summary>
    ''' Donne à chaque concurrent de la course affichée l'horaire de départ de son premier
    ''' passage (temps du chronomètre à l'heure du jour, ramené à sa minute pleine avec
    ''' DepartMinutePleine), puis refait le classement.
    ''' </summary>
    Friend Sub IdentifierHorairesDepart()
        Dim Identifies As New HashSet(Of Guid)

        If AfficherParamCourse Is Nothing Then Exit Sub
        For Each MonPassage As Passage In ListePassages.Where(Function(p) p.IdConcurrent <> Guid.Empty).OrderBy(Function(p) p.TpsCumule)
            Dim MonConcurrent As DataSetElite.ConcurentsRow = FormMain.ConcurrentsAfficher.dtConcurrents.FindById(MonPassage.IdConcurrent)
            If MonConcurrent Is Nothing OrElse Not Identifies.Add(MonPassage.IdConcurrent) Then Continue For
            MonConcurrent.HoraireDepart = AfficherParamCourse.DateHeure.Date.AddMilliseconds(If(AfficherParamCourse.DepartMinutePleine, MonPassage.TpsCumule - MonPassage.TpsCumule Mod 60000, MonPassage.TpsCumule))
        Next
        RecalculerClassement()
    End Sub

    ''' <summary>
    ''' Ajoute à la course affichée les passages d'un fichier de la carte mémoire d'un chronomètre
    ''' (une ligne par passage au format des chronomètres, ou le journal des données brutes) ;
    ''' rend le nombre de passages ajoutés.
    ''' </summary>
    Friend Function ImporterPassagesFichier(ByVal Fichier As String) As Integer
        Dim NbPassages As Integer = 0

        If AfficherParamCourse Is Nothing Then Return 0
        For Each Ligne As String In IO.File.ReadAllLines(Fichier, System.Text.Encoding.ASCII)
            ' Une ligne du journal : heure PC, chronomètre, sens, données
            Dim MonPassage As ChronometresConnexions.PassageChronometre = ChronometresConnexions.LirePassage(Ligne.Substring(Ligne.LastIndexOf(vbTab) + 1), 0, Date.Now)
            If MonPassage Is Nothing Then Continue For
            RemplirPassageManuel(AfficherParamCourse.DrapeauCourse, MonPassage, True)
            NbPassages += 1
        Next
        RecalculerClassement()
        Return NbPassages
    End Function

    ''' <summary>
    ''' Ecrit les passages de la course affichée au format des chronomètres, une ligne chacun.
    ''' </summary>
    Friend Sub ExporterPassagesFichier(ByVal Fichier As String)
        Dim MesPassages As New List(Of Passage)
        ' Tous les passages du fichier de la course, quel que soit le filtre de la grille
        If IO.File.Exists(AfficherFichierPassage) Then
            Using MonFichier As New IO.FileStream(AfficherFichierPassage, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                MesPassages = Passages.LireTousLesPassages(MonFichier)
            End Using
        End If
        IO.File.WriteAllLines(Fichier, MesPassages.Where(Function(p) p.Reception <> 0 AndAlso p.TR >= 0).Select(Function(p) String.Join(";", p.IndexChronometre, p.Canal, p.TR, p.TpsCumule, p.Niveau, p.Reception, p.Accus, p.Bruit)), System.Text.Encoding.ASCII)
    End Sub

#End Region

End Class
