Imports System.IO

''' <summary>
''' Options du programme : répertoires, affichage, chronométrage, signatures, FFM, export XML et
''' niveaux des décodeurs. L'arbre de gauche choisit la page. Les réglages (Setting.xml,
''' SettingFFM.xml) et les signatures (TexteEnregistre) ne changent qu'à la validation (btOK) ;
''' les éditeurs ouverts par les boutons Modifier enregistrent eux-mêmes ce qu'ils modifient.
''' </summary>
Partial Public Class FormOptions
    Inherits System.Windows.Forms.Form

    ' Serveurs FTP FFM en cours de modification, indexés par Constantes.TypeServerFTP
    Private MesServeursFFM() As FTP.ConnexionFTP
    ' Serveur affiché dans les contrôles FFM, rendu à MesServeursFFM au changement de serveur
    Private IndexServeurFFMPrecedent As Integer = -1
    Private WithEvents MonFTPTest As FTP

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Chargement"

    Private Sub FormOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HelpProvider1.HelpNamespace = Fichiers.ObtenirFichierAide()
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.Topic)

        AfficheTexteCulture()
        RemplirArbre()
        RemplirListes()
        SettingsVersControles()
        ' Les contrôles dépendants suivent l'état chargé
        chkDemarrerCourseReceptionCanal_CheckedChanged(chkDemarrerCourseReceptionCanal, EventArgs.Empty)
        chkPourcentageMeilleurTempsDrapeauJaune_CheckedChanged(chkPourcentageMeilleurTempsDrapeauJaune, EventArgs.Empty)
        chkDeltaPassageCellule_CheckedChanged(chkDeltaPassageCellule, EventArgs.Empty)
        chkActiverFichierTexte_CheckedChanged(chkActiverFichierTexte, EventArgs.Empty)

        tvOptions.SelectedNode = tvOptions.Nodes(0)
    End Sub

    Private Sub FormOptions_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Le résultat d'un test de connexion encore en cours ne s'affiche plus
        MonFTPTest = Nothing
    End Sub

    Private Sub AfficheTexteCulture()
        Me.Text = My.Resources.lang.Options
        lblTitre.Text = My.Resources.lang.Options

        'Général
        gbRepertoireConfig.Text = My.Resources.lang.Repertoires
        lblRepertoireConfig.Text = My.Resources.lang.Modeles & " :"
        btParcouriConfig.Text = "..."
        lblRepertoireMessages.Text = My.Resources.lang.Messages & " :"
        btRepertoireMessages.Text = "..."
        chkMessagesModeEsclave.Text = My.Resources.lang.MessagesModeEsclave
        gbIntituleChamps.Text = My.Resources.lang.IntitulesChamps
        lblLangue.Text = My.Resources.lang.Langue & " :"
        lblModifierIntituleChamps.Text = My.Resources.lang.ModifierIntitulesChamps
        btModifierChamps.Text = My.Resources.lang.Modifier

        'Affichage
        gbModifierConcurrent.Text = My.Resources.lang.ModifierConcurrent
        chkEnregistrerChangementDossier.Text = My.Resources.lang.EnregistrerChangementDossier
        chkEnregistrerChangementDatabase.Text = My.Resources.lang.EnregistrerChangementDatabase
        gbImpressionAffichageTV.Text = My.Resources.lang.Imprimer & " / " & My.Resources.lang.AffichageTV
        chkAfficherPenaliteBonus.Text = My.Resources.lang.AfficherPenaliteBonus
        chkNePasAfficherTranspondeur0.Text = My.Resources.lang.NePasAfficherTranspondeur0
        chkAfficherPenaliteTpsCumuleSeconde.Text = My.Resources.lang.PenaliteTpsCumuleSeconde
        chkAfficherPenalitePenaliteMeilleurTourSeconde.Text = My.Resources.lang.PenaliteMeilleurTourSeconde
        chkAfficherPointsPenaliteDansManche.Text = My.Resources.lang.AfficherPointsPenaliteManche
        gbTempoTempsTournant.Text = ObtenirTexte("TempsTournant")
        lblTempoTempsTournant.Text = My.Resources.lang.DureeAffichageTempsTournant & " :"

        'Tables
        gbTablePoints.Text = My.Resources.lang.TablesPoints
        lblModifierTablesPoints.Text = My.Resources.lang.ModifierTablesPoints
        btModifierPoints.Text = My.Resources.lang.Modifier
        gbTableCorrespondanceTR.Text = My.Resources.lang.TableCorrespondanceTR
        lblTableCorrespondanceTR.Text = My.Resources.lang.InfoTableCorrespondanceTR
        btTableCorrespondanceTR.Text = My.Resources.lang.Modifier

        'Chronométrage
        chkDemarrerCourseReceptionCanal.Text = My.Resources.lang.DemarrerCourseReceptionCanal & " :"
        chkMasquerTempsConcurrentStatut.Text = My.Resources.lang.MasquerTempsConcurrentStatut
        chkMasquerConcurrentNonIdentifie.Text = My.Resources.lang.MasquerConcurrentNonIdentifie
        chkActiverSaisieSemiAutomatique.Text = My.Resources.lang.SaisieSemiAutomatique
        chkAutoriserTrackingDrapeauVert.Text = My.Resources.lang.AutoriserTrackingDrapeauVert
        chkAutoriserArriveeAutomatiqueTranspondeurInconnu.Text = My.Resources.lang.ArriveeAutomatiqueTranspondeurInconnu
        chkAfficherFenetrePassageNonIdentifier.Text = My.Resources.lang.AfficherFenetrePassageNonIdentifie
        chkPourcentageMeilleurTempsDrapeauJaune.Text = My.Resources.lang.PourcentageMeilleurTempsDrapeauJaune & " :"
        gbCellule.Text = ObtenirTexte("TpsCellule")
        chkAfficherFenetrePassageManuel.Text = My.Resources.lang.AfficherFenetrePassageManuel
        chkDeltaPassageCellule.Text = My.Resources.lang.DeltaPassageCellule & " :"
        chkUtiliserTempsCelluleTousLesCanaux.Text = My.Resources.lang.TempsCelluleTousLesCanaux
        chkUtiliserTempsCelluleCanauxVitesse.Text = My.Resources.lang.TempsCelluleCanauxVitesse

        'Signatures
        gbSignatures.Text = "Signatures"

        'Modèles
        gbLiveInternet.Text = "Live internet"
        lblLiveInternet.Text = My.Resources.lang.ParametresLiveInternet
        btModifierLiveInternet.Text = My.Resources.lang.Parametres
        gbParametreImpression.Text = My.Resources.lang.Imprimer
        lblParametreImpression.Text = My.Resources.lang.ModeleParDefaut
        btModifierParametreImpression.Text = My.Resources.lang.Parametres
        gbGrilleDepart.Text = ObtenirTexte("GrilleDepart")
        lblGrilleDepart.Text = My.Resources.lang.ModeleParDefaut
        btModifierGrilleDepart.Text = My.Resources.lang.Parametres

        'FFM
        gbConfigurationFFM.Text = My.Resources.lang.ServeursFTPFFM
        btTesterFtpFFM.Text = My.Resources.lang.Tester
        lblHoteFFM.Text = My.Resources.lang.Hote & " :"
        lblUtilisateurFFM.Text = My.Resources.lang.Utilisateur & " :"
        lblMotDePasseFFM.Text = My.Resources.lang.MotDePasse & " :"
        lblRepertoireDestinationFFM.Text = My.Resources.lang.RepertoireDistant & " :"
        lblTimeOutFFM.Text = My.Resources.lang.TempsAttenteMax & " :"
        chkUtiliserModePassifFFM.Text = My.Resources.lang.ModePassif
        gbBaseFFM.Text = My.Resources.lang.BaseLicenciesFFM

        'Export XML
        gbCheminExportXML.Text = My.Resources.lang.ExportXML
        lblCheminExportXML.Text = My.Resources.lang.Repertoire & " :"
        btCheminExportXML.Text = "..."

        'Décodeurs
        gbBruit.Text = My.Resources.lang.Decodeur
        lblNiveauBas.Text = My.Resources.lang.NiveauBas & " :"
        lblReceptionBas.Text = My.Resources.lang.ReceptionBasse & " :"
        lblAccusBas.Text = My.Resources.lang.AccusBas & " :"
        lblBruitHaut.Text = My.Resources.lang.BruitHaut & " :"
        lblBruitTresHaut.Text = My.Resources.lang.BruitTresHaut & " :"
        gbFichiersTexte.Text = My.Resources.lang.FichierTexte
        chkActiverFichierTexte.Text = My.Resources.lang.EcrireClassementFichierTexte
        btParcourir.Text = "..."

        btOK.Text = My.Resources.lang.OK
        btAnnuler.Text = My.Resources.lang.Annuler
    End Sub

    ''' <summary>
    ''' A string of the language file that has no typed property; its name when it is missing.
    ''' </summary>
    Private Shared Function ObtenirTexte(ByVal Nom As String) As String
        Dim Texte As String = My.Resources.lang.ResourceManager.GetString(Nom, My.Resources.lang.Culture)
        If Texte Is Nothing Then Return Nom
        Return Texte
    End Function

    ''' <summary>
    ''' Un noeud par page ; chaque noeud porte la page qu'il montre.
    ''' </summary>
    Private Sub RemplirArbre()
        tvOptions.Nodes.Clear()
        tvOptions.Nodes.Add(My.Resources.lang.General).Tag = TabPage1
        tvOptions.Nodes.Add(My.Resources.lang.Affichage).Tag = TabPage2
        tvOptions.Nodes.Add("Tables").Tag = TabPage3
        tvOptions.Nodes.Add(My.Resources.lang.Chronometrage).Tag = TabPage5
        tvOptions.Nodes.Add("Signatures").Tag = TabPage6
        tvOptions.Nodes.Add(My.Resources.lang.Modeles).Tag = TabPage4
        tvOptions.Nodes.Add("FFM").Tag = TabPage7
        tvOptions.Nodes.Add(My.Resources.lang.ExportXML).Tag = TabPage8
        tvOptions.Nodes.Add(My.Resources.lang.Decodeur).Tag = TabPage9
    End Sub

    Private Sub tvOptions_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvOptions.AfterSelect
        If e.Node Is Nothing OrElse Not TypeOf e.Node.Tag Is TabPage Then Exit Sub
        TabControl.SelectedTab = CType(e.Node.Tag, TabPage)
        lblTitre.Text = My.Resources.lang.Options & " - " & e.Node.Text
    End Sub

    Private Sub RemplirListes()
        ' Langue des intitulés des champs à modifier
        Dim Langues() As String = Settings.ObtenirLangues()
        Dim NomsLangues() As String = Settings.ObtenirNomLangues()
        cbLangue.Items.Clear()
        For i As Integer = 0 To Langues.Length - 1
            cbLangue.Items.Add(New ComboItemStringString(Langues(i), NomsLangues(i)))
        Next

        ' Canaux du premier chronomètre (le canal 1 est la ligne d'arrivée par défaut)
        cbDemarrerCourseReceptionCanal.Items.Clear()
        Dim Noms() As String = FormDemarrage.MySettings.MesChronometres.ObtenirNomsCanaux(0)
        For i As Integer = 0 To Noms.Length - 1
            cbDemarrerCourseReceptionCanal.Items.Add(New ComboItemIntString(i + 1, Noms(i)))
        Next

        With cbChoixFtpFFM.Items
            .Clear()
            .Add(New ComboItemIntString(Constantes.TypeServerFTP.ImportDataBase, My.Resources.lang.ImportBaseLicencies))
            .Add(New ComboItemIntString(Constantes.TypeServerFTP.ImportListeEngage, My.Resources.lang.ImportListeEngages))
            .Add(New ComboItemIntString(Constantes.TypeServerFTP.ExportResultat, My.Resources.lang.ExportResultats))
            .Add(New ComboItemIntString(Constantes.TypeServerFTP.ExportLettreSport, My.Resources.lang.ExportLettreSport))
        End With
    End Sub

    Private Shared Function Borner(ByVal Valeur As Decimal, ByVal MonNumeric As NumericUpDown) As Decimal
        Return Math.Max(MonNumeric.Minimum, Math.Min(MonNumeric.Maximum, Valeur))
    End Function

#End Region

#Region "Réglages et contrôles"

    Private Sub SettingsVersControles()
        With FormDemarrage.MySettings
            'Général
            txtRepertoireConfig.Text = .RepertoireModeles
            txtRepertoireMessages.Text = .RepertoireMessages
            chkMessagesModeEsclave.Checked = .MessagesModeEsclave
            cbLangue.SelectedIndex = -1
            For i As Integer = 0 To cbLangue.Items.Count - 1
                If CType(cbLangue.Items(i), ComboItemStringString).Id = .Langue Then cbLangue.SelectedIndex = i
            Next
            If cbLangue.SelectedIndex = -1 AndAlso cbLangue.Items.Count > 0 Then cbLangue.SelectedIndex = 0

            'Affichage
            chkEnregistrerChangementDossier.Checked = .CocherEnregistrerChangementDossier
            chkEnregistrerChangementDatabase.Checked = .CocherEnregistrerChangementDatabase
            chkAfficherPenaliteBonus.Checked = .AfficherPenaliteImpression
            chkNePasAfficherTranspondeur0.Checked = .NePasAfficherTranspondeur0
            chkAfficherPenaliteTpsCumuleSeconde.Checked = .CHAfficherPenaliteTpsCumuleSeconde
            chkAfficherPenalitePenaliteMeilleurTourSeconde.Checked = .CHAfficherPenaliteMeilleurTourSeconde
            chkAfficherPointsPenaliteDansManche.Checked = .AfficherPointsPenaliteDansManche
            numTempoTempsTournant.Value = Borner(.TempoTempsTournant, numTempoTempsTournant)

            'Chronométrage (-1 : pas de départ à la réception d'un canal)
            chkDemarrerCourseReceptionCanal.Checked = (.DemarrerCourseReceptionCanal <> -1)
            cbDemarrerCourseReceptionCanal.SelectedIndex = -1
            If .DemarrerCourseReceptionCanal > 0 Then
                For i As Integer = 0 To cbDemarrerCourseReceptionCanal.Items.Count - 1
                    If CType(cbDemarrerCourseReceptionCanal.Items(i), ComboItemIntString).Id = .DemarrerCourseReceptionCanal Then cbDemarrerCourseReceptionCanal.SelectedIndex = i
                Next
                ' Un canal que le premier chronomètre n'a pas est gardé
                If cbDemarrerCourseReceptionCanal.SelectedIndex = -1 Then cbDemarrerCourseReceptionCanal.SelectedIndex = cbDemarrerCourseReceptionCanal.Items.Add(New ComboItemIntString(.DemarrerCourseReceptionCanal, .DemarrerCourseReceptionCanal.ToString))
            End If
            If cbDemarrerCourseReceptionCanal.SelectedIndex = -1 AndAlso cbDemarrerCourseReceptionCanal.Items.Count > 0 Then cbDemarrerCourseReceptionCanal.SelectedIndex = 0
            chkMasquerTempsConcurrentStatut.Checked = .MasquerTempsConcurrentStatut
            chkMasquerConcurrentNonIdentifie.Checked = .MasquerAutomatiquementConcurrentNonIdentifie
            chkActiverSaisieSemiAutomatique.Checked = .ActiverSaisieSemiAutomatique
            chkAutoriserTrackingDrapeauVert.Checked = .AutoriserTrackingDrapeauVert
            chkAutoriserArriveeAutomatiqueTranspondeurInconnu.Checked = .AutoriserArriveeAutomatiqueTranspondeurInconnu
            chkAfficherFenetrePassageNonIdentifier.Checked = .AfficherFenetreConcurrentSiNonIdentifier
            chkPourcentageMeilleurTempsDrapeauJaune.Checked = .ActiverPourcentageMeilleurTempsDrapeauJaune
            numPourcentageMeilleurTempsDrapeauJaune.Value = Borner(CDec(.PourcentageMeilleurTempsDrapeauJaune), numPourcentageMeilleurTempsDrapeauJaune)
            chkAfficherFenetrePassageManuel.Checked = .AfficherFenetrePassageManuelSiCellule
            ' -1 : pas d'écart minimum entre deux passages cellule
            chkDeltaPassageCellule.Checked = (.DeltaPassageCellule <> -1)
            numDeltaPassageCellule.Value = Borner(Math.Max(0, .DeltaPassageCellule), numDeltaPassageCellule)
            chkUtiliserTempsCelluleTousLesCanaux.Checked = .UtiliserTempsCelluleTousLesCanaux
            chkUtiliserTempsCelluleCanauxVitesse.Checked = .UtiliserTempsCelluleCanauxVitesse

            'Export XML
            txtCheminExportXML.Text = .ExportXML

            'Décodeurs
            numNiveauBas.Value = Borner(.NiveauBas, numNiveauBas)
            numReceptionBas.Value = Borner(.ReceptionBas, numReceptionBas)
            numAccusBas.Value = Borner(.AccusBas, numAccusBas)
            numBruitHaut.Value = Borner(.BruitHaut, numBruitHaut)
            numBruitTresHaut.Value = Borner(.BruitTresHaut, numBruitTresHaut)
            chkActiverFichierTexte.Checked = .ActiverFichierTexte
            txtFichierTexte.Text = .CheminFichierTexte
        End With

        'Signatures
        lbSignatures.Items.Clear()
        Dim Signatures As List(Of String) = TexteEnregistre.LireTexteEnregistre().Signatures
        If Signatures IsNot Nothing Then lbSignatures.Items.AddRange(Signatures.ToArray)

        'FFM
        With FormDemarrage.MySettingsFFM
            MesServeursFFM = CType(.ServeurFTP.Clone, FTP.ConnexionFTP())
            txtBaseFFM.Text = .CheminDatabase
        End With
        IndexServeurFFMPrecedent = -1
        cbChoixFtpFFM.SelectedIndex = -1
        cbChoixFtpFFM.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Met les contrôles dans les réglages, puis enregistre Setting.xml, SettingFFM.xml et les
    ''' signatures.
    ''' </summary>
    Friend Sub Enregistrer()
        With FormDemarrage.MySettings
            'Général
            .RepertoireModeles = txtRepertoireConfig.Text
            .RepertoireMessages = txtRepertoireMessages.Text
            .MessagesModeEsclave = chkMessagesModeEsclave.Checked

            'Affichage
            .CocherEnregistrerChangementDossier = chkEnregistrerChangementDossier.Checked
            .CocherEnregistrerChangementDatabase = chkEnregistrerChangementDatabase.Checked
            .AfficherPenaliteImpression = chkAfficherPenaliteBonus.Checked
            .NePasAfficherTranspondeur0 = chkNePasAfficherTranspondeur0.Checked
            .CHAfficherPenaliteTpsCumuleSeconde = chkAfficherPenaliteTpsCumuleSeconde.Checked
            .CHAfficherPenaliteMeilleurTourSeconde = chkAfficherPenalitePenaliteMeilleurTourSeconde.Checked
            .AfficherPointsPenaliteDansManche = chkAfficherPointsPenaliteDansManche.Checked
            .TempoTempsTournant = CInt(numTempoTempsTournant.Value)

            'Chronométrage
            Dim Canal As ComboItemIntString = TryCast(cbDemarrerCourseReceptionCanal.SelectedItem, ComboItemIntString)
            .DemarrerCourseReceptionCanal = If(chkDemarrerCourseReceptionCanal.Checked AndAlso Canal IsNot Nothing, Canal.Id, -1)
            .MasquerTempsConcurrentStatut = chkMasquerTempsConcurrentStatut.Checked
            .MasquerAutomatiquementConcurrentNonIdentifie = chkMasquerConcurrentNonIdentifie.Checked
            .ActiverSaisieSemiAutomatique = chkActiverSaisieSemiAutomatique.Checked
            .AutoriserTrackingDrapeauVert = chkAutoriserTrackingDrapeauVert.Checked
            .AutoriserArriveeAutomatiqueTranspondeurInconnu = chkAutoriserArriveeAutomatiqueTranspondeurInconnu.Checked
            .AfficherFenetreConcurrentSiNonIdentifier = chkAfficherFenetrePassageNonIdentifier.Checked
            .ActiverPourcentageMeilleurTempsDrapeauJaune = chkPourcentageMeilleurTempsDrapeauJaune.Checked
            .PourcentageMeilleurTempsDrapeauJaune = CSng(numPourcentageMeilleurTempsDrapeauJaune.Value)
            .AfficherFenetrePassageManuelSiCellule = chkAfficherFenetrePassageManuel.Checked
            .DeltaPassageCellule = If(chkDeltaPassageCellule.Checked, CInt(numDeltaPassageCellule.Value), -1)
            .UtiliserTempsCelluleTousLesCanaux = chkUtiliserTempsCelluleTousLesCanaux.Checked
            .UtiliserTempsCelluleCanauxVitesse = chkUtiliserTempsCelluleCanauxVitesse.Checked

            'Export XML
            .ExportXML = txtCheminExportXML.Text

            'Décodeurs
            .NiveauBas = CInt(numNiveauBas.Value)
            .ReceptionBas = CInt(numReceptionBas.Value)
            .AccusBas = CInt(numAccusBas.Value)
            .BruitHaut = CInt(numBruitHaut.Value)
            .BruitTresHaut = CInt(numBruitTresHaut.Value)
            .ActiverFichierTexte = chkActiverFichierTexte.Checked
            .CheminFichierTexte = txtFichierTexte.Text

            .EcrireConfig()
        End With

        'FFM : le serveur affiché rejoint les autres
        If IndexServeurFFMPrecedent <> -1 Then MesServeursFFM(IndexServeurFFMPrecedent) = ControlesVersServeurFFM()
        With FormDemarrage.MySettingsFFM
            .ServeurFTP = CType(MesServeursFFM.Clone, FTP.ConnexionFTP())
            .CheminDatabase = txtBaseFFM.Text
            .EcrireConfig()
        End With

        'Signatures
        Dim MonTexteEnregistre As TexteEnregistre = TexteEnregistre.LireTexteEnregistre()
        MonTexteEnregistre.Signatures = lbSignatures.Items.Cast(Of String).ToList
        MonTexteEnregistre.EcrireTexteEnregistre()
    End Sub

    Private Sub btOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btOK.Click
        ' btOK porte DialogResult.OK : la fenêtre se ferme après l'enregistrement
        Enregistrer()
    End Sub

#End Region

#Region "Contrôles dépendants"

    Private Sub chkDemarrerCourseReceptionCanal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDemarrerCourseReceptionCanal.CheckedChanged
        cbDemarrerCourseReceptionCanal.Enabled = chkDemarrerCourseReceptionCanal.Checked
    End Sub

    Private Sub chkPourcentageMeilleurTempsDrapeauJaune_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPourcentageMeilleurTempsDrapeauJaune.CheckedChanged
        numPourcentageMeilleurTempsDrapeauJaune.Enabled = chkPourcentageMeilleurTempsDrapeauJaune.Checked
    End Sub

    Private Sub chkDeltaPassageCellule_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDeltaPassageCellule.CheckedChanged
        numDeltaPassageCellule.Enabled = chkDeltaPassageCellule.Checked
    End Sub

    Private Sub chkActiverFichierTexte_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkActiverFichierTexte.CheckedChanged
        txtFichierTexte.Enabled = chkActiverFichierTexte.Checked
        btParcourir.Enabled = chkActiverFichierTexte.Checked
    End Sub

#End Region

#Region "Répertoires et fichiers"

    ' Choix d'un répertoire dans la zone de texte donnée
    Private Sub ChoisirRepertoire(ByVal MonTexte As TextBox)
        FolderBrowserDialog.SelectedPath = If(Directory.Exists(MonTexte.Text), MonTexte.Text, My.Application.Info.DirectoryPath)
        If FolderBrowserDialog.ShowDialog(Me) = DialogResult.OK Then MonTexte.Text = FolderBrowserDialog.SelectedPath
    End Sub

    Private Sub btParcouriConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btParcouriConfig.Click
        ChoisirRepertoire(txtRepertoireConfig)
    End Sub

    Private Sub btRepertoireMessages_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btRepertoireMessages.Click
        ChoisirRepertoire(txtRepertoireMessages)
    End Sub

    Private Sub btCheminExportXML_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCheminExportXML.Click
        ChoisirRepertoire(txtCheminExportXML)
    End Sub

    ' Fichier texte du classement, écrit pendant le chronométrage
    Private Sub btParcourir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btParcourir.Click
        SaveFileDialog.Filter = My.Resources.lang.FichierTexte & " (*.txt)|*.txt"
        SaveFileDialog.OverwritePrompt = False
        SaveFileDialog.FileName = txtFichierTexte.Text
        If SaveFileDialog.ShowDialog(Me) = DialogResult.OK Then txtFichierTexte.Text = SaveFileDialog.FileName
    End Sub

#End Region

#Region "Editeurs"

    ' Intitulés des champs de la langue choisie
    Private Sub btModifierChamps_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btModifierChamps.Click
        Dim Langue As ComboItemStringString = TryCast(cbLangue.SelectedItem, ComboItemStringString)
        If Langue Is Nothing Then Exit Sub
        Using frm As New FormIntituleChamps(Langue.Id)
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btModifierPoints_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btModifierPoints.Click
        Using frm As New FormTablePoints("")
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btTableCorrespondanceTR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btTableCorrespondanceTR.Click
        Using frm As New FormTableTR
            ' Le chronométrage relit la table à son prochain passage
            If frm.ShowDialog(Me) = DialogResult.OK Then FormChronometrage.MaTableTR = Nothing
        End Using
    End Sub

    Private Sub btModifierLiveInternet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btModifierLiveInternet.Click
        Using frm As New FormLiveInternetParametres(FormDemarrage.MySettings)
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btModifierGrilleDepart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btModifierGrilleDepart.Click
        Using frm As New FormGrilleDepart(FormDemarrage.MySettings)
            frm.ShowDialog(Me)
        End Using
    End Sub

    ' Modèle d'impression par défaut ; l'éditeur ne le modifie qu'à sa validation
    Private Sub btModifierParametreImpression_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btModifierParametreImpression.Click
        With FormDemarrage.MySettings
            If .ModeleImpressionDefaut Is Nothing Then .ModeleImpressionDefaut = New ModeleImpression
            Using frm As New FormApercuImpressionModele(.ModeleImpressionDefaut)
                If frm.ShowDialog(Me) = DialogResult.OK Then .EcrireConfig()
            End Using
        End With
    End Sub

#End Region

#Region "Signatures"

    Private Sub btAjouterSignature_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btAjouterSignature.Click
        Dim Texte As String = Interaction.InputBox(gbSignatures.Text & " :", gbSignatures.Text, "")
        AjouterSignature(Texte)
    End Sub

    ''' <summary>
    ''' Ajoute une ligne de signature (une ligne vide ou déjà présente n'est pas ajoutée).
    ''' </summary>
    Friend Sub AjouterSignature(ByVal Texte As String)
        Texte = If(Texte, "").Trim
        If Texte = "" OrElse lbSignatures.Items.Contains(Texte) Then Exit Sub
        lbSignatures.SelectedIndex = lbSignatures.Items.Add(Texte)
    End Sub

    Private Sub btSupprimerSignature_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSupprimerSignature.Click
        Dim Index As Integer = lbSignatures.SelectedIndex
        If Index = -1 Then Exit Sub
        lbSignatures.Items.RemoveAt(Index)
        If lbSignatures.Items.Count > 0 Then lbSignatures.SelectedIndex = Math.Min(Index, lbSignatures.Items.Count - 1)
    End Sub

#End Region

#Region "FFM"

    Private Function ControlesVersServeurFFM() As FTP.ConnexionFTP
        Dim MonServeur As FTP.ConnexionFTP
        MonServeur.Hote = txtHoteFFM.Text.Trim
        MonServeur.Port = CInt(numPortFFM.Value)
        MonServeur.Utilisateur = txtUtilisateurFFM.Text
        MonServeur.MotDePasse = txtMotDePasseFFM.Text
        MonServeur.RepertoireDestination = txtRepertoireDestinationFFM.Text
        MonServeur.TimeOut = CInt(numTimeOutFFM.Value)
        MonServeur.UtiliserModePassif = chkUtiliserModePassifFFM.Checked
        Return MonServeur
    End Function

    Private Sub ServeurFFMVersControles(ByVal MonServeur As FTP.ConnexionFTP)
        txtHoteFFM.Text = MonServeur.Hote
        numPortFFM.Value = Borner(MonServeur.Port, numPortFFM)
        txtUtilisateurFFM.Text = MonServeur.Utilisateur
        txtMotDePasseFFM.Text = MonServeur.MotDePasse
        txtRepertoireDestinationFFM.Text = MonServeur.RepertoireDestination
        numTimeOutFFM.Value = Borner(MonServeur.TimeOut, numTimeOutFFM)
        chkUtiliserModePassifFFM.Checked = MonServeur.UtiliserModePassif
    End Sub

    ''' <summary>
    ''' Le serveur quitté garde ce qui a été saisi, puis le serveur choisi s'affiche.
    ''' </summary>
    Private Sub cbChoixFtpFFM_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbChoixFtpFFM.SelectedIndexChanged
        If IndexServeurFFMPrecedent <> -1 Then MesServeursFFM(IndexServeurFFMPrecedent) = ControlesVersServeurFFM()
        IndexServeurFFMPrecedent = -1
        Dim Serveur As ComboItemIntString = TryCast(cbChoixFtpFFM.SelectedItem, ComboItemIntString)
        If Serveur Is Nothing OrElse Serveur.Id >= MesServeursFFM.Length Then Exit Sub
        ServeurFFMVersControles(MesServeursFFM(Serveur.Id))
        IndexServeurFFMPrecedent = Serveur.Id
    End Sub

    ''' <summary>
    ''' Teste le serveur affiché ; le résultat arrive par ResultatConnexion.
    ''' </summary>
    Private Sub btTesterFtpFFM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btTesterFtpFFM.Click
        btTesterFtpFFM.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        MonFTPTest = New FTP(ControlesVersServeurFFM())
        MonFTPTest.TesterConnexionFTP()
    End Sub

    ' Levé par le thread du test FTP
    Private Sub MonFTPTest_ResultatConnexion(ByVal ConnexionReussi As Boolean, ByVal Message As String) Handles MonFTPTest.ResultatConnexion
        If Me.IsDisposed OrElse Not Me.IsHandleCreated Then Exit Sub
        Me.BeginInvoke(New Action(Sub() AfficherResultatTestFtp(ConnexionReussi, Message)))
    End Sub

    Private Sub AfficherResultatTestFtp(ByVal ConnexionReussi As Boolean, ByVal Message As String)
        btTesterFtpFFM.Enabled = True
        Me.Cursor = Cursors.Default
        If ConnexionReussi Then
            MessageBox.Show(My.Resources.lang.MsgConnexionFTPReussie, My.Resources.lang.MsgInformation, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(My.Resources.lang.MsgConnexionFTPImpossible & " :" & vbCrLf & Message, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ' Fichier texte de la base des licenciés (NomFichierDatabase par défaut)
    Private Sub btBaseFFMSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btBaseFFMSelect.Click
        OpenFileDialog.Filter = FormDemarrage.MySettingsFFM.NomFichierDatabase & "|" & FormDemarrage.MySettingsFFM.NomFichierDatabase & "|*.*|*.*"
        OpenFileDialog.FileName = If(File.Exists(txtBaseFFM.Text), txtBaseFFM.Text, "")
        If OpenFileDialog.ShowDialog(Me) = DialogResult.OK Then txtBaseFFM.Text = OpenFileDialog.FileName
    End Sub

    Private Sub btBaseFFMSupp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btBaseFFMSupp.Click
        txtBaseFFM.Text = ""
    End Sub

#End Region

End Class
