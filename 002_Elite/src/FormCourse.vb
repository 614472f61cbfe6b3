Imports System.IO

''' <summary>
''' Paramètres d'une course : identification, classement, arrivée automatique, options de
''' chronométrage, exigences, tables de points et options des disciplines. La course donnée
''' n'est modifiée qu'à la validation (btOK) ; l'appelant l'enregistre. Les modèles de course
''' (fichiers Course de REPERTOIRE_MODELE_COURSE) se chargent dans les contrôles.
''' </summary>
Partial Public Class FormCourse
    Inherits System.Windows.Forms.Form

    Private MaCourse As Course
    ' Décompte personnalisé en cours de modification, rendu à la course à la validation
    Private MonDecompte As DecompteCourse
    ' Canaux propres à la course en cours de modification, rendus à la course à la validation
    Private MesCanauxChronometrage As CanauxChronometrage

    ' Libellés des types d'exigence de course (Course.Exigence2)
    Private Const EXIGENCE_AUCUNE As Integer = 0
    Private Const EXIGENCE_NB_TOUR As Integer = 1
    Private Const EXIGENCE_POURCENTAGE_MT As Integer = 2
    Private Const EXIGENCE_TEMPS_MT As Integer = 3

    ''' <summary>
    ''' Opens the dialog on the given race; the race gets the values of the controls only when the
    ''' user validates (DialogResult OK).
    ''' </summary>
    Public Sub New(ByVal MaCourse As Course)
        InitializeComponent()
        Me.MaCourse = MaCourse
        If MaCourse.DecompteCourse Is Nothing Then MaCourse.DecompteCourse = New DecompteCourse
        MonDecompte = MaCourse.DecompteCourse.Clone
        If MaCourse.MesCanauxChronometrage Is Nothing Then MaCourse.MesCanauxChronometrage = New CanauxChronometrage
        MesCanauxChronometrage = MaCourse.MesCanauxChronometrage.Clone
        ' Leaving the dialog with Cancel must not wait for a row of the points grid to be valid.
        btAnnuler.CausesValidation = False
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region "Chargement"

    Private Sub FormCourse_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HelpProvider1.HelpNamespace = Fichiers.ObtenirFichierAide()
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.Topic)

        AfficheTexteCulture()
        RemplirListes()
        LireModele()
        CourseVersControles(MaCourse, True)
        ' Les contrôles dépendants suivent l'état chargé
        cbArriveeAuto_SelectedIndexChanged(cbArriveeAuto, EventArgs.Empty)
        cbExigence2_SelectedIndexChanged(cbExigence2, EventArgs.Empty)
        cbTypeClassement_SelectedIndexChanged(cbTypeClassement, EventArgs.Empty)
        chkExigence1_CheckedChanged(chkExigence1, EventArgs.Empty)
        chkAjouterPointsPourMT_CheckedChanged(chkAjouterPointsPourMT, EventArgs.Empty)
        chkDepartDecale_CheckedChanged(chkDepartDecale, EventArgs.Empty)
        chkCompter1erPassage_CheckedChanged(chkCompter1erPassage, EventArgs.Empty)
        chkCalculerClassementTour_CheckedChanged(chkCalculerClassementTour, EventArgs.Empty)
        rbUtiliserCanauxChronometrageCourse_CheckedChanged(rbUtiliserCanauxChronometrageCourse, EventArgs.Empty)
        ' Le live internet enduro prend les concurrents d'une course enregistrée
        btModifierLiveInternetEnduro.Enabled = Not String.IsNullOrEmpty(MaCourse.PathFichier)
        TabCourse.SelectedTab = pageGeneral
        Me.ActiveControl = txtNomCourse
    End Sub

    ' Les canaux propres à la course ne se règlent que pour une course qui les utilise
    Private Sub rbUtiliserCanauxChronometrageCourse_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbUtiliserCanauxChronometrageCourse.CheckedChanged
        btParametresCanauxChronometrage.Enabled = rbUtiliserCanauxChronometrageCourse.Checked
    End Sub

    ' Les canaux propres à la course se modifient sur une copie, que la course reprend à la validation
    Private Sub btParametresCanauxChronometrage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btParametresCanauxChronometrage.Click
        Using frm As New FormCanauxChronometrage(MesCanauxChronometrage)
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub FormCourse_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint
        ' Trait de séparation sous l'entête
        e.Graphics.DrawLine(Pens.Silver, 0, Panel1.Height, Panel1.Width, Panel1.Height)
    End Sub

    Private Sub FormCourse_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Une ligne incomplète de la grille des tables de points ne retient pas la fenêtre quand
        ' elle se ferme sans validation.
        If Me.DialogResult <> DialogResult.OK Then e.Cancel = False
    End Sub

    Private Sub AfficheTexteCulture()
        Me.Text = My.Resources.lang.NomCourse
        lblTitre.Text = My.Resources.lang.NomCourse
        lblInfo.Text = My.Resources.lang.InfoExigencesPoints

        tslListeModele.Text = My.Resources.lang.ListeModele & " :"
        tsbEnregistrerModele.Text = My.Resources.lang.EnregistrerModele
        tsbSupprimerModele.Text = My.Resources.lang.SupprimerModele

        'Général
        pageGeneral.Text = My.Resources.lang.General
        gbInfoCourse.Text = My.Resources.lang.InformationGenerale
        lblNomCourse.Text = My.Resources.lang.NomCourse & " :"
        lblDateCourse.Text = My.Resources.lang.DateCourse & " :"
        lblHeureGrille.Text = My.Resources.lang.HeureGrille & " :"
        lblMeteo.Text = My.Resources.lang.Meteo & " :"
        gbClassement.Text = My.Resources.lang.Classement
        lblTypeClassement.Text = My.Resources.lang.TypeClassement & " :"
        lblDepartageClassement.Text = My.Resources.lang.Departage & " :"
        lblTypeResultat.Text = My.Resources.lang.TypeCourse & " :"
        gbCanauxChronometrage.Text = My.Resources.lang.CanauxChronometrage
        rbUtiliserCanauxChronometrageDossier.Text = My.Resources.lang.CanauxDossier
        rbUtiliserCanauxChronometrageCourse.Text = My.Resources.lang.CanauxCourse
        btParametresCanauxChronometrage.Text = My.Resources.lang.Parametres

        'Options
        pageOption.Text = My.Resources.lang.Options
        gbChronometrage.Text = My.Resources.lang.Chronometrage
        lblTpsMin.Text = My.Resources.lang.TpsMinTour & " :"
        lblTpsMax.Text = My.Resources.lang.TpsMaxSuivi & " :"
        lblTempsMaximumTracking.Text = My.Resources.lang.InfoTpsMaxSuivi
        chkEnregistrerTpsMin.Text = My.Resources.lang.EnregistrerTpsMin
        lblTempsStand.Text = My.Resources.lang.TpsMinStand & " :"
        gbArriveeAuto.Text = My.Resources.lang.ArriveeAuto
        lblArriveeAuto.Text = My.Resources.lang.Arrivee & " :"
        gbOptions.Text = My.Resources.lang.Options
        chkDepartDecale.Text = My.Resources.lang.DepartDecale
        chkCompter1erPassage.Text = My.Resources.lang.Compter1erPassage
        chkAutoriserMT1erTour.Text = My.Resources.lang.AutoriserMT1erTour
        chkAutoriserMTboucleBox.Text = My.Resources.lang.AutoriserMTStand
        chkAutoriserDamierboucleBox.Text = My.Resources.lang.AutoriserDamierStand
        chkArreterTempsCourseDrapeauRouge.Text = My.Resources.lang.ArreterTempsDrapeauRouge
        chkNePasComptabiliserTourPassageStand.Text = My.Resources.lang.NePasCompterTourStand

        'Exigences
        pageExigence.Text = My.Resources.lang.Exigences
        gbExigence1.Text = My.Resources.lang.DrapeauDamier
        chkExigence1.Text = My.Resources.lang.ObligationFranchirLigne
        lblStatutExigence1.Text = My.Resources.lang.AppliquerStatut & " :"
        gbExigence2.Text = My.Resources.lang.ExigenceCourse
        lblExigence2.Text = My.Resources.lang.ExigenceSurCourse & " :"
        lblStatutExigence2.Text = My.Resources.lang.AppliquerStatut & " :"
        chkResultatEgalExigence.Text = My.Resources.lang.RefuserResultatEgal
        chkArrondirNombreSup.Text = My.Resources.lang.ArrondirNombreSup
        chkCalculerExigence1erCategorie.Text = My.Resources.lang.PremierCategorie

        'Points
        pagePoints.Text = TitreChamps("Points")
        gbTablePointsGeneral.Text = My.Resources.lang.TablePointsCourse
        lblNomTablePoint.Text = My.Resources.lang.TablePoints & " :"
        lblModifierTablesPoints.Text = My.Resources.lang.ModifierTablesPoints
        btModifierPoints.Text = My.Resources.lang.Modifier
        gbTablePointsChamps.Text = My.Resources.lang.TablePointsChamp
        ColChamps.HeaderText = My.Resources.lang.Champ
        ColChampsValeur.HeaderText = My.Resources.lang.Valeur
        ColNomTablePoints.HeaderText = TitreChamps("Points")
        chkAjouterPointsPourMT.Text = My.Resources.lang.PointsBonusMT

        'Autres
        pageAutres.Text = My.Resources.lang.Autres
        gbEnduroRallye.Text = "Enduro / " & My.Resources.lang.Rallye
        chkCalculerClassementTour.Text = My.Resources.lang.CalculerClassementTour
        chkActiverLiveInternetEnduro.Text = "Live internet enduro"
        btModifierLiveInternetEnduro.Text = My.Resources.lang.Parametres
        chkSpecialeCircuit.Text = My.Resources.lang.SpecialeCircuit
        chkDepartMinutePleine.Text = My.Resources.lang.DepartMinutePleine
        chkResetTempsCourseStop.Text = My.Resources.lang.ChronometresHeureJour
        chkNePasArreterDecodeur.Text = My.Resources.lang.NePasArreterDecodeur
        gbCyclisme.Text = My.Resources.lang.Cyclisme
        lblPrecisionTemps.Text = My.Resources.lang.PrecisionTempsAffichage & " :"
        lblEcartMaxPeloton.Text = My.Resources.lang.EcartMaxPeloton
        chkEnvoiHeurePC.Text = My.Resources.lang.EnvoiHeurePC
        chkOffsetHeurePC.Text = My.Resources.lang.OffsetHeurePC
        gbTriathlon.Text = "Triathlon"
        chkCompterInterCommeTour.Text = My.Resources.lang.CompterInterCommeTour
        gbDecomptePerso.Text = "WTCC"
        lblDecomptePerso.Text = My.Resources.lang.DecomptePersoStands
        btDecomptePerso.Text = My.Resources.lang.Parametres
        chkMac3.Text = "MAC3"
        chkUnSeulTourChronometre.Text = My.Resources.lang.UnSeulTourChronometre
        chkBoucleJokerAnnuleTour.Text = My.Resources.lang.BoucleJokerAnnuleTour

        btOK.Text = My.Resources.lang.OK
        btAnnuler.Text = My.Resources.lang.Annuler
    End Sub

    ''' <summary>
    ''' Remplit les listes ; chaque article porte la valeur du champ de la course qu'il donne.
    ''' </summary>
    Private Sub RemplirListes()
        With cbMeteo.Items
            .Clear()
            .Add(New ComboItemIntString(0, My.Resources.lang.MeteoExcellente))
            .Add(New ComboItemIntString(1, My.Resources.lang.MeteoSeche))
            .Add(New ComboItemIntString(2, My.Resources.lang.MeteoHumide))
        End With

        With cbTypeClassement.Items
            .Clear()
            .Add(New ComboItemIntString(Constantes.TypeClassement.MT, My.Resources.lang.TypeClassementMT))
            .Add(New ComboItemIntString(Constantes.TypeClassement.NT, My.Resources.lang.TypeClassementNT))
            .Add(New ComboItemIntString(Constantes.TypeClassement.Moyenne3MT, My.Resources.lang.TypeClassementMT3))
            .Add(New ComboItemIntString(Constantes.TypeClassement.Distance, My.Resources.lang.TypeClassementDistance))
        End With

        With cbTypeResultat.Items
            .Clear()
            .Add(New ComboItemIntString(Constantes.TypeCourse.Normal, My.Resources.lang.Normal))
            .Add(New ComboItemIntString(Course.ModeCourse.Parcours, My.Resources.lang.Parcours))
            .Add(New ComboItemIntString(Course.ModeCourse.Manche, My.Resources.lang.Manche))
            .Add(New ComboItemIntString(Constantes.TypeCourse.ModuleEnduro, "Endurance"))
            .Add(New ComboItemIntString(Constantes.TypeCourse.ModuleTriathlon, "Triathlon"))
        End With

        With cbDepartageClassement.Items
            .Clear()
            .Add(New ComboItemIntString(Constantes.DepartageClassement.MeilleurTour2MeilleurTour3, TitreChamps("MeilleurTour2e") & ", " & TitreChamps("MeilleurTour3e")))
            .Add(New ComboItemIntString(Constantes.DepartageClassement.HeureMeilleurTour, My.Resources.lang.HeureMeilleurTour))
        End With

        With cbArriveeAuto.Items
            .Clear()
            .Add(New ComboItemIntString(Constantes.ArriveeAuto.Manuel, My.Resources.lang.Manuelle))
            .Add(New ComboItemIntString(Constantes.ArriveeAuto.NbTour, My.Resources.lang.NombreTours))
            .Add(New ComboItemIntString(Constantes.ArriveeAuto.Temps, My.Resources.lang.TempsCourse))
            .Add(New ComboItemIntString(Constantes.ArriveeAuto.TempsEtTours, My.Resources.lang.TempsCoursePuisTour))
        End With

        ' La précision est l'index dans la liste (ConversionHeure.PrecisionTemps)
        cbPrecisionTemps.Items.Clear()
        cbPrecisionTemps.Items.AddRange(ComboItemIntString.RetourneChampsPrecisionTemps())

        For Each MonCombo As ComboBox In New ComboBox() {cbStatutExigence1, cbStatutExigence2}
            MonCombo.Items.Clear()
            For i As Integer = 1 To Constantes.CHAMPS_STATUTS.Length
                MonCombo.Items.Add(New ComboItemIntString(i, TitreChamps(Constantes.CHAMPS_STATUTS(i - 1))))
            Next
        Next

        With cbExigence2.Items
            .Clear()
            .Add(New ComboItemIntString(EXIGENCE_AUCUNE, My.Resources.lang.Aucun))
            .Add(New ComboItemIntString(EXIGENCE_NB_TOUR, TitreChamps("NbTour") & " >= " & My.Resources.lang.PourcentPremier))
            .Add(New ComboItemIntString(EXIGENCE_POURCENTAGE_MT, TitreChamps("MeilleurTour") & " <= " & My.Resources.lang.PremierPlusPourcent))
            .Add(New ComboItemIntString(EXIGENCE_TEMPS_MT, TitreChamps("MeilleurTour") & " <= " & My.Resources.lang.Temps))
        End With

        ' Champs qui choisissent une table de points
        ColChamps.DataSource = ComboItemStringString.RetourneChampsTablePoints()
        ColChamps.DisplayMember = "Valeur"
        ColChamps.ValueMember = "Id"
        RemplirTablesPoints()
    End Sub

    ' Titre d'un champ, ou son nom quand les intitulés ne le donnent pas
    Private Shared Function TitreChamps(ByVal Champs As String) As String
        Dim Titre As String = ""
        If FormMain.MesIntitulesChamps IsNot Nothing Then Titre = FormMain.MesIntitulesChamps(Champs)
        If Titre = "" Then Titre = Champs
        Return Titre
    End Function

    ''' <summary>
    ''' Listes des tables de points (la table de la course et celles de la grille), en gardant le
    ''' choix affiché.
    ''' </summary>
    Private Sub RemplirTablesPoints()
        Dim Selection As String = NomTablePointsChoisie()
        Dim Noms() As String = TablePoints.GetNomTablesPoints()
        If Noms Is Nothing Then Noms = New String() {}

        cbNomTablePoint.Items.Clear()
        cbNomTablePoint.Items.Add(New ComboItemStringString("", My.Resources.lang.Aucun))
        For Each Nom As String In Noms
            cbNomTablePoint.Items.Add(New ComboItemStringString(Nom, Nom))
        Next
        SelectionnerTablePoints(Selection)

        ColNomTablePoints.Items.Clear()
        ColNomTablePoints.Items.AddRange(Noms)
        ' Une table qui n'existe plus reste dans la liste des lignes qui la nomment
        For Each Ligne As DataGridViewRow In dgvTablePointsChamps.Rows
            Dim Valeur As Object = Ligne.Cells(ColNomTablePoints.Index).Value
            If Valeur IsNot Nothing AndAlso Not ColNomTablePoints.Items.Contains(Valeur) Then ColNomTablePoints.Items.Add(Valeur)
        Next
    End Sub

    Private Function NomTablePointsChoisie() As String
        Dim Item As ComboItemStringString = TryCast(cbNomTablePoint.SelectedItem, ComboItemStringString)
        Return If(Item Is Nothing, "", Item.Id)
    End Function

    Private Sub SelectionnerTablePoints(ByVal Nom As String)
        For i As Integer = 0 To cbNomTablePoint.Items.Count - 1
            If String.Compare(CType(cbNomTablePoint.Items(i), ComboItemStringString).Id, Nom, True) = 0 Then
                cbNomTablePoint.SelectedIndex = i
                Exit Sub
            End If
        Next
        cbNomTablePoint.SelectedIndex = 0
    End Sub

    ' Choisit l'article de cette valeur, ou le premier
    Private Shared Sub SelectionnerId(ByVal MonCombo As ComboBox, ByVal Id As Integer)
        For i As Integer = 0 To MonCombo.Items.Count - 1
            If CType(MonCombo.Items(i), ComboItemIntString).Id = Id Then
                MonCombo.SelectedIndex = i
                Exit Sub
            End If
        Next
        If MonCombo.Items.Count > 0 Then MonCombo.SelectedIndex = 0
    End Sub

    Private Shared Function IdChoisi(ByVal MonCombo As ComboBox) As Integer
        Dim Item As ComboItemIntString = TryCast(MonCombo.SelectedItem, ComboItemIntString)
        Return If(Item Is Nothing, 0, Item.Id)
    End Function

    Private Shared Function Borner(ByVal Valeur As Decimal, ByVal MonNumeric As NumericUpDown) As Decimal
        Return Math.Max(MonNumeric.Minimum, Math.Min(MonNumeric.Maximum, Valeur))
    End Function

    ' Une date hors des limites du DateTimePicker (fichier ancien) est remplacée par maintenant
    Private Shared Function DateValide(ByVal Valeur As Date) As Date
        If Valeur < DateTimePicker.MinimumDateTime OrElse Valeur > DateTimePicker.MaximumDateTime Then Return Date.Now
        Return Valeur
    End Function

#End Region

#Region "Course et contrôles"

    ''' <summary>
    ''' Met les paramètres de la course dans les contrôles. Sans AvecIdentification (modèle), le
    ''' nom, la date et les heures affichés restent, sauf un nom vide.
    ''' </summary>
    Private Sub CourseVersControles(ByVal C As Course, ByVal AvecIdentification As Boolean)
        If AvecIdentification OrElse txtNomCourse.Text.Trim = "" Then txtNomCourse.Text = C.NomCourse
        If AvecIdentification Then
            dtDateCourse.Value = DateValide(C.DateHeure)
            dtHeureCourse.Value = DateValide(C.DateHeure)
            dtHeureGrilleDebut.Value = DateValide(C.DateHeureGrille)
        End If
        SelectionnerId(cbMeteo, C.Meteo)
        txtMeteo.Text = C.TexteMeteo

        'Classement
        SelectionnerId(cbTypeClassement, C.TypeClassement)
        SelectionnerId(cbTypeResultat, C.TypeCourse)
        SelectionnerId(cbDepartageClassement, C.DepartageClassement)
        rbUtiliserCanauxChronometrageDossier.Checked = C.UtiliserCanauxChronometrageDossier
        rbUtiliserCanauxChronometrageCourse.Checked = Not C.UtiliserCanauxChronometrageDossier

        'Options
        mhTempsMin.Valeur = C.TempsMinTour
        ' mhTempsMax se lit en heures et minutes (hh : mm) dans un masque minutes et secondes
        mhTempsMax.Valeur = C.TempsMaxTracking \ 60
        mhTempsStand.Valeur = C.TempsMinStand
        chkEnregistrerTpsMin.Checked = C.EnregistrerTpsMin
        SelectionnerId(cbArriveeAuto, C.ArriveeAuto)
        numToursCourse.Value = Borner(C.ArriveeTours, numToursCourse)
        tsTempsCourse.Value = TimeSpan.FromMilliseconds(Math.Max(0, C.ArriveeTemps))
        chkDepartDecale.Checked = C.DepartDecale
        chkCompter1erPassage.Checked = C.Compter1erTourComplet
        chkAutoriserMT1erTour.Checked = C.AutoriserMT1erTour
        chkAutoriserMTboucleBox.Checked = C.AutoriserMTSiBOX
        chkAutoriserDamierboucleBox.Checked = C.AutoriserDamierSiBOX
        chkArreterTempsCourseDrapeauRouge.Checked = C.ArreterTempsCourseDrapeauRouge
        chkNePasComptabiliserTourPassageStand.Checked = C.NePasComptabiliserTourPassageStand

        'Exigences
        chkExigence1.Checked = C.Exigence1
        SelectionnerId(cbStatutExigence1, C.Statut1)
        SelectionnerId(cbExigence2, C.Exigence2)
        SelectionnerId(cbStatutExigence2, C.Statut2)
        numParam1.Value = Borner(C.Param1, numParam1)
        mhMeilleurTour.Valeur = If(C.MeilleurTourExigence = Constantes.TEMPS_MAX, 0, C.MeilleurTourExigence)
        chkResultatEgalExigence.Checked = C.ResultatEgalExigence
        chkArrondirNombreSup.Checked = C.ArrondirNombreSup
        chkCalculerExigence1erCategorie.Checked = C.Exigence1erCategorie

        'Points
        SelectionnerTablePoints(C.NomTablePoints)
        dgvTablePointsChamps.Rows.Clear()
        If C.TablePointsChamps IsNot Nothing AndAlso C.TablePointsValeurs IsNot Nothing AndAlso C.TablePointsNoms IsNot Nothing Then
            For i As Integer = 0 To Math.Min(C.TablePointsChamps.Length, Math.Min(C.TablePointsValeurs.Length, C.TablePointsNoms.Length)) - 1
                If Not ColNomTablePoints.Items.Contains(C.TablePointsNoms(i)) Then ColNomTablePoints.Items.Add(C.TablePointsNoms(i))
                dgvTablePointsChamps.Rows.Add(C.TablePointsChamps(i), C.TablePointsValeurs(i), C.TablePointsNoms(i))
            Next
        End If
        chkAjouterPointsPourMT.Checked = C.AjouterPointsPourMT
        numPointsBonus.Value = Borner(CDec(C.PointsBonus), numPointsBonus)

        'Autres
        chkCalculerClassementTour.Checked = C.CalculerClassementTour
        chkSpecialeCircuit.Checked = C.SpecialeCircuit
        chkDepartMinutePleine.Checked = C.DepartMinutePleine
        chkResetTempsCourseStop.Checked = C.ResetTempsCourseStop
        chkNePasArreterDecodeur.Checked = C.NePasArreterDecodeur
        With FormDemarrage.MySettings
            chkActiverLiveInternetEnduro.Checked = .ModeleLiveInternetEnduro IsNot Nothing AndAlso .ModeleLiveInternetEnduro.ActiverLiveInternetEnduro
        End With
        cbPrecisionTemps.SelectedIndex = Math.Max(0, Math.Min(cbPrecisionTemps.Items.Count - 1, CInt(C.PrecisionTemps)))
        numEcartMaxPeloton.Value = Borner(CDec(C.EcartMaxPeloton), numEcartMaxPeloton)
        chkEnvoiHeurePC.Checked = C.EnvoiHeurePC
        chkOffsetHeurePC.Checked = C.OffsetHeurePC
        chkCompterInterCommeTour.Checked = C.CompterInterCommeTour
        chkMac3.Checked = C.MAC3
        chkUnSeulTourChronometre.Checked = C.UnSeulTourChronometre
        chkBoucleJokerAnnuleTour.Checked = C.BoucleJokerAnnuleTour
    End Sub

    ''' <summary>
    ''' Met les valeurs des contrôles dans la course. L'état de chronométrage, l'identité, les
    ''' canaux et le décompte ne sont pas touchés.
    ''' </summary>
    Private Sub ControlesVersCourse(ByVal C As Course)
        C.NomCourse = txtNomCourse.Text.Trim
        C.DateHeure = dtDateCourse.Value.Date.Add(New TimeSpan(dtHeureCourse.Value.Hour, dtHeureCourse.Value.Minute, 0))
        C.DateHeureGrille = dtDateCourse.Value.Date.Add(New TimeSpan(dtHeureGrilleDebut.Value.Hour, dtHeureGrilleDebut.Value.Minute, 0))
        C.Meteo = IdChoisi(cbMeteo)
        C.TexteMeteo = txtMeteo.Text

        'Classement
        C.TypeClassement = IdChoisi(cbTypeClassement)
        C.TypeCourse = IdChoisi(cbTypeResultat)
        C.DepartageClassement = IdChoisi(cbDepartageClassement)
        C.UtiliserCanauxChronometrageDossier = rbUtiliserCanauxChronometrageDossier.Checked

        'Options
        C.TempsMinTour = mhTempsMin.Valeur
        C.TempsMaxTracking = mhTempsMax.Valeur * 60
        C.TempsMinStand = mhTempsStand.Valeur
        C.EnregistrerTpsMin = chkEnregistrerTpsMin.Checked
        C.ArriveeAuto = IdChoisi(cbArriveeAuto)
        C.ArriveeTours = CInt(numToursCourse.Value)
        C.ArriveeTemps = CInt(tsTempsCourse.Value.TotalMilliseconds)
        C.DepartDecale = chkDepartDecale.Checked
        C.Compter1erTourComplet = chkCompter1erPassage.Checked
        C.AutoriserMT1erTour = chkAutoriserMT1erTour.Checked
        C.AutoriserMTSiBOX = chkAutoriserMTboucleBox.Checked
        C.AutoriserDamierSiBOX = chkAutoriserDamierboucleBox.Checked
        C.ArreterTempsCourseDrapeauRouge = chkArreterTempsCourseDrapeauRouge.Checked
        C.NePasComptabiliserTourPassageStand = chkNePasComptabiliserTourPassageStand.Checked

        'Exigences
        C.Exigence1 = chkExigence1.Checked
        C.Statut1 = CShort(IdChoisi(cbStatutExigence1))
        C.Exigence2 = IdChoisi(cbExigence2)
        C.Statut2 = CShort(IdChoisi(cbStatutExigence2))
        C.Param1 = CInt(numParam1.Value)
        C.MeilleurTourExigence = If(mhMeilleurTour.Valeur = 0, Constantes.TEMPS_MAX, mhMeilleurTour.Valeur)
        C.ResultatEgalExigence = chkResultatEgalExigence.Checked
        C.ArrondirNombreSup = chkArrondirNombreSup.Checked
        C.Exigence1erCategorie = chkCalculerExigence1erCategorie.Checked

        'Points
        C.NomTablePoints = NomTablePointsChoisie()
        Dim Champs As New List(Of String), Valeurs As New List(Of String), Noms As New List(Of String)
        For Each Ligne As DataGridViewRow In dgvTablePointsChamps.Rows
            If Ligne.IsNewRow OrElse LigneTablePointsVide(Ligne) Then Continue For
            Champs.Add(CStr(Ligne.Cells(ColChamps.Index).Value))
            Valeurs.Add(CStr(Ligne.Cells(ColChampsValeur.Index).Value))
            Noms.Add(CStr(Ligne.Cells(ColNomTablePoints.Index).Value))
        Next
        C.TablePointsChamps = Champs.ToArray
        C.TablePointsValeurs = Valeurs.ToArray
        C.TablePointsNoms = Noms.ToArray
        C.AjouterPointsPourMT = chkAjouterPointsPourMT.Checked
        C.PointsBonus = CSng(numPointsBonus.Value)

        'Autres
        C.CalculerClassementTour = chkCalculerClassementTour.Checked
        C.SpecialeCircuit = chkSpecialeCircuit.Checked
        C.DepartMinutePleine = chkDepartMinutePleine.Checked
        C.ResetTempsCourseStop = chkResetTempsCourseStop.Checked
        C.NePasArreterDecodeur = chkNePasArreterDecodeur.Checked
        C.PrecisionTemps = CType(Math.Max(0, cbPrecisionTemps.SelectedIndex), ConversionHeure.PrecisionTemps)
        C.EcartMaxPeloton = CSng(numEcartMaxPeloton.Value)
        C.EnvoiHeurePC = chkEnvoiHeurePC.Checked
        C.OffsetHeurePC = chkOffsetHeurePC.Checked
        C.CompterInterCommeTour = chkCompterInterCommeTour.Checked
        C.MAC3 = chkMac3.Checked
        C.UnSeulTourChronometre = chkUnSeulTourChronometre.Checked
        C.BoucleJokerAnnuleTour = chkBoucleJokerAnnuleTour.Checked
    End Sub

    Private Function LigneTablePointsVide(ByVal Ligne As DataGridViewRow) As Boolean
        For Each Colonne As DataGridViewColumn In New DataGridViewColumn() {ColChamps, ColChampsValeur, ColNomTablePoints}
            If CStr(Ligne.Cells(Colonne.Index).Value) <> "" Then Return False
        Next
        Return True
    End Function

#End Region

#Region "Validation"

    ''' <summary>
    ''' Refuse une course sans nom ; sinon la course prend les valeurs des contrôles.
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        If txtNomCourse.Text.Trim = "" Then
            ErrorProviderNomCourse.SetError(txtNomCourse, My.Resources.lang.NomCourse)
            TabCourse.SelectedTab = pageGeneral
            txtNomCourse.Focus()
            Exit Sub
        End If
        ErrorProviderNomCourse.SetError(txtNomCourse, "")
        ' Une ligne incomplète de la grille des points retient la validation
        dgvTablePointsChamps.EndEdit()
        For Each Ligne As DataGridViewRow In dgvTablePointsChamps.Rows
            If Not Ligne.IsNewRow AndAlso LigneTablePointsIncomplete(Ligne) Then
                Ligne.ErrorText = TexteErreurTablePoints()
                TabCourse.SelectedTab = pagePoints
                Exit Sub
            End If
            Ligne.ErrorText = ""
        Next

        ControlesVersCourse(MaCourse)
        MaCourse.DecompteCourse = MonDecompte
        MaCourse.MesCanauxChronometrage = MesCanauxChronometrage

        ' Le live internet enduro est un réglage du programme
        With FormDemarrage.MySettings
            If .ModeleLiveInternetEnduro IsNot Nothing AndAlso .ModeleLiveInternetEnduro.ActiverLiveInternetEnduro <> chkActiverLiveInternetEnduro.Checked Then
                .ModeleLiveInternetEnduro.ActiverLiveInternetEnduro = chkActiverLiveInternetEnduro.Checked
                .EcrireConfig()
            End If
        End With

        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btModifierLiveInternetEnduro_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btModifierLiveInternetEnduro.Click
        Using frm As New FormLiveInternetParametres(FormDemarrage.MySettings, MaCourse)
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub txtNomCourse_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNomCourse.TextChanged
        If txtNomCourse.Text.Trim <> "" Then ErrorProviderNomCourse.SetError(txtNomCourse, "")
    End Sub

#End Region

#Region "Contrôles dépendants"

    ' Nombre de tours pour une arrivée aux tours, temps pour une arrivée au temps
    Private Sub cbArriveeAuto_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbArriveeAuto.SelectedIndexChanged
        Dim Arrivee As Integer = IdChoisi(cbArriveeAuto)
        numToursCourse.Enabled = (Arrivee = Constantes.ArriveeAuto.NbTour OrElse Arrivee = Constantes.ArriveeAuto.TempsEtTours)
        tsTempsCourse.Enabled = (Arrivee = Constantes.ArriveeAuto.Temps OrElse Arrivee = Constantes.ArriveeAuto.TempsEtTours)
    End Sub

    ''' <summary>
    ''' Paramètres de l'exigence de course : un pourcentage du premier (nombre de tours ou
    ''' meilleur tour) ou un temps de meilleur tour ; mhMeilleurTour prend la place de numParam1.
    ''' </summary>
    Private Sub cbExigence2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbExigence2.SelectedIndexChanged
        Dim Exigence As Integer = IdChoisi(cbExigence2)
        Dim Active As Boolean = (Exigence <> EXIGENCE_AUCUNE)

        numParam1.Visible = (Exigence <> EXIGENCE_TEMPS_MT)
        mhMeilleurTour.Visible = (Exigence = EXIGENCE_TEMPS_MT)
        numParam1.Enabled = Active
        ' numParam2 n'a pas de champ dans la course : la comparaison se fait avec le premier
        numParam2.Visible = False
        Select Case Exigence
            Case EXIGENCE_NB_TOUR
                lblPremier.Text = My.Resources.lang.PourcentPremier
            Case EXIGENCE_POURCENTAGE_MT
                lblPremier.Text = My.Resources.lang.PourcentPlusPremier
            Case Else
                lblPremier.Text = ""
        End Select
        lblPremier.Left = numParam1.Right + 6
        lblPremier.Width = gbExigence2.ClientSize.Width - lblPremier.Left - 6
        lblPremier.TextAlign = ContentAlignment.TopLeft

        chkResultatEgalExigence.Enabled = Active
        chkArrondirNombreSup.Enabled = (Exigence = EXIGENCE_NB_TOUR)
        chkCalculerExigence1erCategorie.Enabled = Active AndAlso Exigence <> EXIGENCE_TEMPS_MT
        cbStatutExigence2.Enabled = Active
    End Sub

    ' Le départage ne sert qu'aux classements sur le meilleur tour
    Private Sub cbTypeClassement_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbTypeClassement.SelectedIndexChanged
        Dim TypeChoisi As Integer = IdChoisi(cbTypeClassement)
        cbDepartageClassement.Enabled = (TypeChoisi = Constantes.TypeClassement.MT OrElse TypeChoisi = Constantes.TypeClassement.Moyenne3MT)
    End Sub

    Private Sub chkExigence1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExigence1.CheckedChanged
        cbStatutExigence1.Enabled = chkExigence1.Checked
    End Sub

    Private Sub chkAjouterPointsPourMT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAjouterPointsPourMT.CheckedChanged
        numPointsBonus.Enabled = chkAjouterPointsPourMT.Checked
    End Sub

    Private Sub chkCompter1erPassage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCompter1erPassage.CheckedChanged
        chkAutoriserMT1erTour.Enabled = chkCompter1erPassage.Checked
    End Sub

    ''' <summary>
    ''' En départ décalé, le temps part du départ de chaque concurrent : son premier passage est
    ''' un tour complet.
    ''' </summary>
    Private Sub chkDepartDecale_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDepartDecale.CheckedChanged
        If chkDepartDecale.Checked Then chkCompter1erPassage.Checked = True
        chkCompter1erPassage.Enabled = Not chkDepartDecale.Checked
    End Sub

    ' Une spéciale sur circuit se classe tour par tour
    Private Sub chkCalculerClassementTour_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCalculerClassementTour.CheckedChanged
        chkSpecialeCircuit.Enabled = chkCalculerClassementTour.Checked
    End Sub

#End Region

#Region "Tables de points"

    ''' <summary>
    ''' Une ligne de la grille nomme un champ, sa valeur et une table de points ; une ligne vide
    ''' est ignorée.
    ''' </summary>
    Private Sub dgvTablePointsChamps_RowValidating(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles dgvTablePointsChamps.RowValidating
        Dim Ligne As DataGridViewRow = dgvTablePointsChamps.Rows(e.RowIndex)
        If Not Ligne.IsNewRow AndAlso LigneTablePointsIncomplete(Ligne) Then
            Ligne.ErrorText = TexteErreurTablePoints()
            e.Cancel = True
        Else
            Ligne.ErrorText = ""
        End If
    End Sub

    ' Une ligne commencée doit nommer le champ, la valeur et la table
    Private Function LigneTablePointsIncomplete(ByVal Ligne As DataGridViewRow) As Boolean
        If LigneTablePointsVide(Ligne) Then Return False
        Return CStr(Ligne.Cells(ColChamps.Index).Value) = "" OrElse CStr(Ligne.Cells(ColChampsValeur.Index).Value) = "" OrElse CStr(Ligne.Cells(ColNomTablePoints.Index).Value) = ""
    End Function

    Private Function TexteErreurTablePoints() As String
        Return ColChamps.HeaderText & ", " & ColChampsValeur.HeaderText & ", " & ColNomTablePoints.HeaderText & " ?"
    End Function

    Private Sub dgvTablePointsChamps_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgvTablePointsChamps.DataError
        ' Valeur hors de la liste d'une colonne (champ inconnu) : la cellule la garde
        e.ThrowException = False
    End Sub

    Private Sub btSupprimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSupprimer.Click
        If dgvTablePointsChamps.CurrentRow Is Nothing OrElse dgvTablePointsChamps.CurrentRow.IsNewRow Then Exit Sub
        dgvTablePointsChamps.CancelEdit()
        dgvTablePointsChamps.Rows.Remove(dgvTablePointsChamps.CurrentRow)
    End Sub

    ' Editeur des tables de points ; la table enregistrée devient celle de la course
    Private Sub btModifierPoints_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btModifierPoints.Click
        Using frm As New FormTablePoints(NomTablePointsChoisie())
            Dim Resultat As DialogResult = frm.ShowDialog(Me)
            RemplirTablesPoints()
            If Resultat = DialogResult.OK Then SelectionnerTablePoints(frm.NomTable)
        End Using
    End Sub

#End Region

#Region "Décompte personnalisé"

    Private Sub btDecomptePerso_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btDecomptePerso.Click
        Using frm As New FormDecompteCourse(MonDecompte)
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Décompte de l'ouverture de la sortie des stands (DecompteCourse) : les temps sont en
    ''' millisecondes ; le décompte ne change qu'à la validation.
    ''' </summary>
    Private Class FormDecompteCourse
        Inherits Form

        Private MonDecompte As DecompteCourse
        Private chkActiver As New CheckBox
        Private mhSortieStand As New MasqueHeure
        Private mhSansSortieStand As New MasqueHeure
        Private mhPiste As New MasqueHeure
        Private WithEvents btOK As New Button
        Private btAnnuler As New Button

        Public Sub New(ByVal MonDecompte As DecompteCourse)
            Me.MonDecompte = MonDecompte
            Me.Text = My.Resources.lang.DecomptePerso
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterParent
            Me.MinimizeBox = False
            Me.MaximizeBox = False
            Me.ShowInTaskbar = False
            Me.ClientSize = New Size(400, 170)

            chkActiver.SetBounds(12, 12, 376, 20)
            chkActiver.Text = My.Resources.lang.ActiverDecomptePerso
            chkActiver.Checked = MonDecompte.ActiverDecomptePerso
            Me.Controls.Add(chkActiver)
            Dim Ligne As Integer = 0
            For Each Paire As KeyValuePair(Of String, MasqueHeure) In New KeyValuePair(Of String, MasqueHeure)() {
                    New KeyValuePair(Of String, MasqueHeure)(My.Resources.lang.SortieStandOuvertePendant & " :", mhSortieStand),
                    New KeyValuePair(Of String, MasqueHeure)(My.Resources.lang.SansPassageSortieStand & " :", mhSansSortieStand),
                    New KeyValuePair(Of String, MasqueHeure)(My.Resources.lang.SortieStandOuverteDans & " :", mhPiste)}
                Dim MonLabel As New Label With {.Text = Paire.Key}
                MonLabel.SetBounds(12, 44 + Ligne * 28, 290, 20)
                Paire.Value.Masque = MasqueHeure.FormatMasque.MinuteSansMillieme
                Paire.Value.SetBounds(308, 42 + Ligne * 28, 80, 20)
                Me.Controls.Add(MonLabel)
                Me.Controls.Add(Paire.Value)
                Ligne += 1
            Next
            mhSortieStand.Valeur = MonDecompte.DecomptePassageSortieStand
            mhSansSortieStand.Valeur = MonDecompte.DecompteSiPasPassageSortieStand
            mhPiste.Valeur = MonDecompte.DecomptePassagePiste

            btOK.Text = My.Resources.lang.OK
            btOK.SetBounds(232, 136, 75, 23)
            btAnnuler.Text = My.Resources.lang.Annuler
            btAnnuler.SetBounds(313, 136, 75, 23)
            btAnnuler.DialogResult = DialogResult.Cancel
            Me.AcceptButton = btOK
            Me.CancelButton = btAnnuler
            Me.Controls.Add(btOK)
            Me.Controls.Add(btAnnuler)
        End Sub

        Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
            MonDecompte.ActiverDecomptePerso = chkActiver.Checked
            MonDecompte.DecomptePassageSortieStand = mhSortieStand.Valeur
            MonDecompte.DecompteSiPasPassageSortieStand = mhSansSortieStand.Valeur
            MonDecompte.DecomptePassagePiste = mhPiste.Valeur
            Me.DialogResult = DialogResult.OK
        End Sub
    End Class

#End Region

#Region "Modèles de course"

    ' Liste des modèles de course (noms des fichiers de REPERTOIRE_MODELE_COURSE)
    Private Sub LireModele()
        tscbListeModele.Items.Clear()
        Dim Liste() As String = ObtenirListeModele()
        If Liste IsNot Nothing Then tscbListeModele.Items.AddRange(Liste)
        tsbSupprimerModele.Enabled = False
    End Sub

    Private Shared Function ObtenirListeModele() As String()
        If Constantes.REPERTOIRE_MODELE_COURSE Is Nothing OrElse Not Directory.Exists(Constantes.REPERTOIRE_MODELE_COURSE) Then Return Nothing
        Dim FichiersModeles() As String = Directory.GetFiles(Constantes.REPERTOIRE_MODELE_COURSE, "*.xml")
        If FichiersModeles.Length = 0 Then Return Nothing
        Return FichiersModeles.Select(Function(f) Path.GetFileNameWithoutExtension(f)).ToArray
    End Function

    Private Shared Function FichierModele(ByVal NomModele As String) As String
        Return Constantes.REPERTOIRE_MODELE_COURSE & "\" & NomModele & ".xml"
    End Function

    ''' <summary>
    ''' Le modèle choisi remplit les contrôles ; la course ne change qu'à la validation.
    ''' </summary>
    Private Sub tscbListeModele_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscbListeModele.DropDownClosed
        If tscbListeModele.SelectedIndex = -1 Then Exit Sub
        Dim MonModele As Course = Course.LireParamCourse(FichierModele(tscbListeModele.Text))
        If MonModele Is Nothing Then Exit Sub
        CourseVersControles(MonModele, False)
        If MonModele.DecompteCourse IsNot Nothing Then MonDecompte = MonModele.DecompteCourse.Clone
        tsbSupprimerModele.Enabled = True
    End Sub

    Private Sub tsbEnregistrerModele_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEnregistrerModele.Click
        If Constantes.REPERTOIRE_MODELE_COURSE Is Nothing Then Exit Sub
        Using frm As New FormModeles(ObtenirListeModele(), If(txtNomCourse.Text.Trim <> "", txtNomCourse.Text.Trim, My.Resources.lang.MonNouveauModele))
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Dim NomModele As String = frm.cbListeModele.Text.Trim
            If NomModele = "" OrElse NomModele.IndexOfAny(Path.GetInvalidFileNameChars) <> -1 OrElse NomModele.Contains("\") Then
                MessageBox.Show(My.Resources.lang.MsgNouveauModele, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If File.Exists(FichierModele(NomModele)) AndAlso MessageBox.Show(My.Resources.lang.MsgEcraserModele1 & vbCrLf & My.Resources.lang.MsgEcraserModele2, My.Resources.lang.MsgQuestion, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

            ' Le modèle est une course neuve, sans état de chronométrage ni identité
            Dim MonModele As New Course
            ControlesVersCourse(MonModele)
            MonModele.DecompteCourse = MonDecompte.Clone
            MonModele.DecompteCourse.InitDecompteProgramme()
            MonModele.MesCanauxChronometrage = MesCanauxChronometrage.Clone
            Directory.CreateDirectory(Constantes.REPERTOIRE_MODELE_COURSE)
            Course.EcrireParamCourse(FichierModele(NomModele), MonModele)
            LireModele()
        End Using
    End Sub

    Private Sub tsbSupprimerModele_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSupprimerModele.Click
        If tscbListeModele.SelectedIndex = -1 Then Exit Sub
        If MessageBox.Show(My.Resources.lang.MsgSupprimerModele & " " & tscbListeModele.Text, My.Resources.lang.MsgQuestion, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        If File.Exists(FichierModele(tscbListeModele.Text)) Then File.Delete(FichierModele(tscbListeModele.Text))
        LireModele()
    End Sub

#End Region

End Class
