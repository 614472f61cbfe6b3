''' <summary>
''' Lets the user edit the TV standings settings for each display channel: layout, colours, fonts,
''' margins, language, custom image and text, plus the default column model for each standings type.
''' All edits go into a working array of channel settings copied from the global settings.
''' SetChampsFromRow and SetRowFromChamps move values between that array and the controls. The
''' channel combo's handler saves the channel being left before showing the next one, so the array
''' keeps every channel's latest edits. The type combo index (0 to 9) picks a column-model
''' directory, and the load, save, delete and preview handlers all repeat that same mapping. Nothing
''' reaches the global settings or the configuration file until OK is clicked.
''' </summary>
Public Class FormTVParametres
    ''' <summary>
    ''' Working array of channel settings, one element per channel, always indexed by
    ''' cbSelectionCanal.SelectedIndex in this form.
    ''' </summary>
    Private MesCanauxTV() As CanalTV
    ''' <summary>
    ''' Preview window opened by btApercuModele, or Nothing when no preview is open. It is closed on
    ''' every channel change and when the form closes, and btEnregistrerModele reads the column
    ''' layout from it.
    ''' </summary>
    Private frmTV As FormTV
    ''' <summary>
    ''' Index of the channel currently shown in the controls, so its values can be written back
    ''' before another channel replaces them. The value -1 means no channel has been shown yet.
    ''' </summary>
    Private IndexCanalPrecedent As Integer
    ''' <summary>
    ''' Competitor data, used here only to pass on to the preview window.
    ''' </summary>
    Private MesConcurrents As Concurrents

    ''' <summary>
    ''' Only stores the competitors; the rest of the setup happens in the Load handler, once the
    ''' controls exist.
    ''' </summary>
    Public Sub New(ByVal MesConcurrents As Concurrents)
        InitializeComponent()
        Me.MesConcurrents = MesConcurrents
    End Sub

    Private Sub FormTVParametres_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Links F1 help on this form to the topic for this settings page in the application help
        ' file.
        HelpProvider1.HelpNamespace = Fichiers.ObtenirFichierAide()
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.Topic)
        HelpProvider1.SetHelpKeyword(Me, "07. Menu Parametres\02. AffichageTV.html")

        ' Fills the toolbar combo with the whole-channel templates found on disk.
        LireModele()

        ' The order matters. The -1 marker and the copied array must exist before RemplirChamps
        ' runs, because its SelectedIndex = 0 fires cbSelectionCanal_SelectedIndexChanged. That
        ' handler reads MesCanauxTV and, seeing -1, does not write the still-empty controls into a
        ' channel.
        IndexCanalPrecedent = -1
        ' Builds a separate array of the same length and copies the global elements into it.
        ' Template loads then replace elements only here, and btOK assigns this array back to the
        ' settings.
        ReDim MesCanauxTV(FormDemarrage.MySettings.CanauxTV.Length - 1)
        Array.Copy(FormDemarrage.MySettings.CanauxTV, MesCanauxTV, MesCanauxTV.Length)

        AfficheTexteCulture()

        RemplirChamps()
    End Sub

    Private Sub FormTVParametres_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint
        ' Draws a silver separator across the full width of Panel1, at its bottom edge.
        e.Graphics.DrawLine(Pens.Silver, 0, Panel1.Height, Panel1.Width, Panel1.Height)
    End Sub

    ''' <summary>
    ''' Closes and disposes any open preview so it does not stay on screen after the settings form
    ''' closes.
    ''' </summary>
    Private Sub FormTVParametres_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        'Fermeture de la fenetre de visu
        If frmTV IsNot Nothing Then
            frmTV.Close()
            frmTV.Dispose()
            frmTV = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Sets every caption from the localized resource strings; labels of input fields get a
    ''' trailing " :".
    ''' </summary>
    Private Sub AfficheTexteCulture()
        Text = My.Resources.lang.AffichageTV
        lblTitre.Text = My.Resources.lang.AffichageTV

        'Toolstrip
        tslListeModele.Text = My.Resources.lang.ListeModele & " :"
        tsbEnregistrerModele.Text = My.Resources.lang.EnregistrerModele
        tsbSupprimerModele.Text = My.Resources.lang.SupprimerModele

        'Selection du canal à configurer
        gbSelectionnerCanal.Text = My.Resources.lang.SelectionnerCanalConfigurer
        lblSelectionCanal.Text = My.Resources.lang.Selectionner
        chkActiverCanal.Text = My.Resources.lang.ActiverCanal

        'Selection du type de classement à configurer
        gbSelectionModele.Text = My.Resources.lang.SelectionnerTypeModele
        lblSelectionTypeModele.Text = My.Resources.lang.Selectionner
        lblSelectionModele.Text = My.Resources.lang.ModeleParDefaut

        'Paramètres
        tpConfiguration.Text = My.Resources.lang.Parametres
        gbConfiguration.Text = My.Resources.lang.Parametres

        lblNbLignesClassement.Text = My.Resources.lang.NbLignesClassement & " :"
        lblNbLigneDepart.Text = My.Resources.lang.NbLignesDepart & " :"
        lblPageDebut.Text = My.Resources.lang.PageDebut & " :"
        lblPageFin.Text = My.Resources.lang.PageFin & " :"
        lblTempoPage1.Text = My.Resources.lang.TempoPage1 & " :"
        lblTempoPageAutre.Text = My.Resources.lang.TempoPageAutre & " :"
        chkMasquerConcurrentSansPassage.Text = My.Resources.lang.MasquerConcurrentSansPassage

        'Couleurs
        tpCouleurs.Text = My.Resources.lang.Couleurs
        gbCouleurs.Text = My.Resources.lang.Couleurs

        lblFondPanneauHaut.Text = My.Resources.lang.CouleurPanneauHaut
        lblTextePanneauHaut.Text = My.Resources.lang.PolicePanneauHaut
        lblFondPanneauBas.Text = My.Resources.lang.CouleurPanneauBas
        lblTextePanneauBas.Text = My.Resources.lang.PolicePanneauBas
        lblFondEntete.Text = My.Resources.lang.CouleurEnteteGrille
        lblCouleurGrille.Text = My.Resources.lang.CouleurGrille
        lblFondLigneImpaire.Text = My.Resources.lang.CouleurLigneImpaireGrille
        lblFondLignePaire.Text = My.Resources.lang.CouleurLignePaireGrille
        lblTexteAmeliorationTemps.Text = My.Resources.lang.PoliceAmeliorationTemps
        lblTexteAmeliorationTempsGlobal.Text = My.Resources.lang.PoliceAmeliorationTempsGlobal
        chkAfficherGrille.Text = My.Resources.lang.AfficherQuadrillage

        'Options
        tpOptions.Text = My.Resources.lang.Options
        gbMarges.Text = My.Resources.lang.Marges
        lblMargeGauche.Text = My.Resources.lang.Gauche & " :"
        lblMargeHaut.Text = My.Resources.lang.Haut & " :"
        lblMargeDroite.Text = My.Resources.lang.Droite & " :"
        lblMargeBas.Text = My.Resources.lang.Bas & " :"
        gbLangue.Text = My.Resources.lang.Langues
        lblLangueAffichage.Text = My.Resources.lang.Langue

        'Autres
        tpAutres.Text = My.Resources.lang.Autres
        gbImagePerso.Text = My.Resources.lang.Image
        gbTextePerso.Text = My.Resources.lang.TexteLibre

        'Boutons 
        btOK.Text = My.Resources.lang.OK
        btAnnuler.Text = My.Resources.lang.Annuler
    End Sub

    ''' <summary>
    ''' Reloads the template list from CanalTV.GetListeModele; a Nothing result leaves the combo
    ''' empty. Clearing the items also drops the current selection.
    ''' </summary>
    Private Sub LireModele()
        Dim liste As String() = CanalTV.GetListeModele()
        With Me.tscbListeModele.Items
            .Clear()
            If liste IsNot Nothing Then
                .AddRange(liste)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Applying a template reads the file named by the combo text from the template directory. The
    ''' resulting CanalTV replaces the current channel's element outright, including fonts and
    ''' default model names that have no control of their own. The controls are then refreshed from
    ''' it. Values on screen that were not yet saved are discarded, not merged.
    ''' </summary>
    Private Sub tscbListeModele_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscbListeModele.DropDownClosed
        If tscbListeModele.SelectedIndex <> -1 Then
            Me.MesCanauxTV(Me.cbSelectionCanal.SelectedIndex) = CanalTV.LireCanalTV(Constantes.REPERTOIRE_MODELE_TV & "\" & Me.tscbListeModele.Text & ".xml")
            Me.SetChampsFromRow(Me.cbSelectionCanal.SelectedIndex)
            ' Deleting a template is offered only after one has been picked in this combo.
            Me.tsbSupprimerModele.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Deletes the picked template after confirmation; answering No leaves the file untouched.
    ''' Re-reading the list clears the selection, so the delete button is disabled again.
    ''' </summary>
    Private Sub tsbSupprimerModele_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSupprimerModele.Click
        If Me.tscbListeModele.SelectedIndex <> -1 Then
            If MessageBox.Show(My.Resources.lang.MsgSupprimerModele & " " & Me.tscbListeModele.Text, My.Resources.lang.MsgQuestion, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Return
            End If
            CanalTV.SupprimerModele(Me.tscbListeModele.Text)
            Me.LireModele()
            Me.tsbSupprimerModele.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Saves the current channel as a named template. FormModeles receives the existing names and a
    ''' suggested name, and the text of its combo becomes the file name.
    ''' </summary>
    Private Sub tsbEnregistrerModele_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbEnregistrerModele.Click
        Dim frm As New FormModeles(CanalTV.GetListeModele(), My.Resources.lang.MonNouveauModele)

        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim Chemin As String = frm.cbListeModele.Text

            ' The controls must be written into the row first; otherwise the template would hold
            ' the values from the last channel switch instead of what is on screen.
            Me.SetRowFromChamps(Me.cbSelectionCanal.SelectedIndex)
            CanalTV.EcrireCanalTV(Constantes.REPERTOIRE_MODELE_TV & "\" & Chemin & ".xml", MesCanauxTV(Me.cbSelectionCanal.SelectedIndex))
            Me.LireModele()
        End If

        ' The dialog is closed and disposed whether or not the user confirmed.
        frm.Close()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the channel, standings type and language combos, then selects the first channel, which
    ''' loads everything else.
    ''' </summary>
    Private Sub RemplirChamps()
        With Me.cbSelectionCanal.Items
            Dim i As Integer
            ' Lists up to four channels. When FormDemarrage.FonctionsCompletes is False, the loop
            ' exits after its first pass, so only channel 1 appears and index 0 is the only
            ' editable channel.
            For i = 1 To 4
                .Add(My.Resources.lang.Canal & " " & i.ToString)
                If FormDemarrage.FonctionsCompletes = False Then Exit For
            Next
        End With

        ' The order of these ten entries defines indexes 0 to 9, which every Select Case in this
        ' form relies on. Moving or inserting an entry means changing all of them together.
        With Me.cbSelectionTypeModele.Items
            .Add(My.Resources.lang.TypeClassementMT)
            .Add(My.Resources.lang.TypeClassementMT3)
            .Add(My.Resources.lang.TypeClassementNT)
            .Add(My.Resources.lang.TypeClassementDistance)
            .Add(My.Resources.lang.FusionMeilTour)
            .Add(My.Resources.lang.FusionMeilTour3)
            .Add(My.Resources.lang.FusionTourTemps)
            .Add(My.Resources.lang.FusionDistance)
            .Add(My.Resources.lang.FusionPoint)
            .Add(My.Resources.lang.Championnat)
        End With

        ' Both SetChampsFromRow and SetRowFromChamps match these names to Settings.ObtenirLangues
        ' by position.
        Me.cbLangueAffichage.Items.AddRange(Settings.ObtenirNomLangues)
        ' Fires cbSelectionCanal_SelectedIndexChanged, which shows channel 1 and fills the model
        ' list.
        Me.cbSelectionCanal.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' On a channel switch, this handler saves the channel being left and shows the new one. It
    ''' also closes the preview, which showed the old channel, and disables model saving until a new
    ''' preview is opened.
    ''' </summary>
    Private Sub cbSelectionCanal_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSelectionCanal.SelectedIndexChanged
        If IndexCanalPrecedent <> -1 Then
            ' Skipped on the first selection made from RemplirChamps, while IndexCanalPrecedent is
            ' still -1.
            SetRowFromChamps(IndexCanalPrecedent)
        End If

        SetChampsFromRow(cbSelectionCanal.SelectedIndex)

        If frmTV IsNot Nothing Then
            frmTV.Close()
            frmTV.Dispose()
            frmTV = Nothing
        End If
        Me.btEnregistrerModele.Enabled = False

        IndexCanalPrecedent = Me.cbSelectionCanal.SelectedIndex

        ' Passing through -1 forces SelectedIndexChanged on the type combo even when it was
        ' already 0. The model list and its default are therefore reloaded for the new channel.
        ' The -1 pass matches no Case and does nothing.
        Me.cbSelectionTypeModele.SelectedIndex = -1
        Me.cbSelectionTypeModele.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Fills cbSelectionModele for the chosen standings type; index -1 matches no Case and leaves
    ''' the list as it is.
    ''' </summary>
    Private Sub cbSelectionTypeModele_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSelectionTypeModele.SelectedIndexChanged
        Select Case Me.cbSelectionTypeModele.SelectedIndex
            Case 0
                ChargerModelesMeilleurTour()
            Case 1
                ChargerModelesMeilleurTour3()
            Case 2
                ChargerModelesNbTour()
            Case 3
                ChargerModelesDistance()
            Case 4
                ChargerModelesFusionMeilleurTour()
            Case 5
                ChargerModelesFusionMeilleurTour3()
            Case 6
                ChargerModelesFusionNbTour()
            Case 7
                ChargerModelesFusionDistance()
            Case 8
                ChargerModelesFusionPoints()
            Case 9
                ChargerModelesChampionnat()
        End Select
    End Sub

    ''' <summary>
    ''' Records the chosen model as the current channel's default for the selected type. This also
    ''' fires when the loading methods set the selection, so a stored default missing from disk is
    ''' replaced by the first listed name. The -1 guard covers the clearing of the list.
    ''' </summary>
    Private Sub cbSelectionModele_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSelectionModele.SelectedIndexChanged
        If Me.cbSelectionModele.SelectedIndex <> -1 Then
            SetRowFromChampsNomModeles(cbSelectionCanal.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Recherche les modèles des classements au meilleur tour enregistrés et renseigne la combo
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChargerModelesMeilleurTour()
        ' Only .xml files directly inside the directory count. Names are shown without folder or
        ' extension, so Large.xml appears as "Large"; the save and delete handlers rebuild the
        ' full path from that text.
        Dim FichiersModele As String() = System.IO.Directory.GetFiles(Constantes.REPERTOIRE_MODELE_TV_MT, "*.xml")

        ' An empty directory still gives one entry, the localized standings name, so the combo
        ' always has something to select and to store as the default.
        If FichiersModele.Length = 0 Then
            ReDim FichiersModele(0)
            FichiersModele(0) = My.Resources.lang.ClassementMeilleurTour
        Else
            For i = 0 To UBound(FichiersModele)
                FichiersModele(i) = System.IO.Path.GetFileNameWithoutExtension(FichiersModele(i))
            Next
        End If

        Me.cbSelectionModele.Items.Clear()
        Me.cbSelectionModele.Items.AddRange(FichiersModele)

        ' Deletion is allowed only with more than one entry, so the last model file, or the
        ' placeholder, can never be removed from here.
        If Me.cbSelectionModele.Items.Count > 1 Then Me.btSupprimerModele.Enabled = True Else Me.btSupprimerModele.Enabled = False

        ' Selects the channel's stored default by name. If that name is absent, nothing is
        ' selected and the next line falls back to the first entry. Example: with files A and B, a
        ' default of "B" selects index 1. A default of "C" selects A, and the change handler then
        ' stores "A" as the new default.
        Me.cbSelectionModele.SelectedItem = Me.MesCanauxTV(Me.cbSelectionCanal.SelectedIndex).ModelesMTParDefaut
        If Me.cbSelectionModele.SelectedIndex = -1 Then Me.cbSelectionModele.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Recherche les modèles des classements au meilleur tour 3 enregistrés et renseigne la combo
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChargerModelesMeilleurTour3()
        ' Same steps as for best lap, for the best-three-laps directory; its default is kept in
        ' ModelesMT3ParDefaut.
        Dim FichiersModele As String() = System.IO.Directory.GetFiles(Constantes.REPERTOIRE_MODELE_TV_MT3, "*.xml")

        If FichiersModele.Length = 0 Then
            ReDim FichiersModele(0)
            ' Placeholder shown when no best-three-laps model file exists.
            FichiersModele(0) = My.Resources.lang.ClassementMoyenne3MeilleurTour
        Else
            For i = 0 To UBound(FichiersModele)
                FichiersModele(i) = System.IO.Path.GetFileNameWithoutExtension(FichiersModele(i))
            Next
        End If

        Me.cbSelectionModele.Items.Clear()
        Me.cbSelectionModele.Items.AddRange(FichiersModele)

        If Me.cbSelectionModele.Items.Count > 1 Then Me.btSupprimerModele.Enabled = True Else Me.btSupprimerModele.Enabled = False

        Me.cbSelectionModele.SelectedItem = Me.MesCanauxTV(Me.cbSelectionCanal.SelectedIndex).ModelesMT3ParDefaut
        If Me.cbSelectionModele.SelectedIndex = -1 Then Me.cbSelectionModele.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Recherche les modèles des classements au nombre de tour enregistrés et renseigne la combo
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChargerModelesNbTour()
        ' Same steps, for the lap-count directory; its default is kept in ModelesNTParDefaut.
        Dim FichiersModele As String() = System.IO.Directory.GetFiles(Constantes.REPERTOIRE_MODELE_TV_NT, "*.xml")

        If FichiersModele.Length = 0 Then
            ReDim FichiersModele(0)
            FichiersModele(0) = My.Resources.lang.ClassementNbTour
        Else
            For i = 0 To UBound(FichiersModele)
                FichiersModele(i) = System.IO.Path.GetFileNameWithoutExtension(FichiersModele(i))
            Next
        End If

        Me.cbSelectionModele.Items.Clear()
        Me.cbSelectionModele.Items.AddRange(FichiersModele)

        If Me.cbSelectionModele.Items.Count > 1 Then Me.btSupprimerModele.Enabled = True Else Me.btSupprimerModele.Enabled = False

        Me.cbSelectionModele.SelectedItem = Me.MesCanauxTV(Me.cbSelectionCanal.SelectedIndex).ModelesNTParDefaut
        If Me.cbSelectionModele.SelectedIndex = -1 Then Me.cbSelectionModele.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Recherche les modèles des classements à la distance enregistrés et renseigne la combo
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChargerModelesDistance()
        ' Same steps, for the distance directory; its default is kept in ModelesDistanceParDefaut.
        Dim FichiersModele As String() = System.IO.Directory.GetFiles(Constantes.REPERTOIRE_MODELE_TV_DISTANCE, "*.xml")

        If FichiersModele.Length = 0 Then
            ReDim FichiersModele(0)
            FichiersModele(0) = My.Resources.lang.ClassementDistance
        Else
            For i = 0 To UBound(FichiersModele)
                FichiersModele(i) = System.IO.Path.GetFileNameWithoutExtension(FichiersModele(i))
            Next
        End If

        Me.cbSelectionModele.Items.Clear()
        Me.cbSelectionModele.Items.AddRange(FichiersModele)

        If Me.cbSelectionModele.Items.Count > 1 Then Me.btSupprimerModele.Enabled = True Else Me.btSupprimerModele.Enabled = False

        Me.cbSelectionModele.SelectedItem = Me.MesCanauxTV(Me.cbSelectionCanal.SelectedIndex).ModelesDistanceParDefaut
        If Me.cbSelectionModele.SelectedIndex = -1 Then Me.cbSelectionModele.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Recherche les modèles des fusions au meilleur tour enregistrés et renseigne la combo
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChargerModelesFusionMeilleurTour()
        ' Same steps, for best-lap fusions; its default is kept in ModelesFusionMTParDefaut.
        Dim FichiersModele As String() = System.IO.Directory.GetFiles(Constantes.REPERTOIRE_MODELE_TV_FUSION_MT, "*.xml")

        If FichiersModele.Length = 0 Then
            ReDim FichiersModele(0)
            FichiersModele(0) = My.Resources.lang.FusionMeilTour
        Else
            For i = 0 To UBound(FichiersModele)
                FichiersModele(i) = System.IO.Path.GetFileNameWithoutExtension(FichiersModele(i))
            Next
        End If

        Me.cbSelectionModele.Items.Clear()
        Me.cbSelectionModele.Items.AddRange(FichiersModele)

        If Me.cbSelectionModele.Items.Count > 1 Then Me.btSupprimerModele.Enabled = True Else Me.btSupprimerModele.Enabled = False

        Me.cbSelectionModele.SelectedItem = Me.MesCanauxTV(Me.cbSelectionCanal.SelectedIndex).ModelesFusionMTParDefaut
        If Me.cbSelectionModele.SelectedIndex = -1 Then Me.cbSelectionModele.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Recherche les modèles des fusions au meilleur tour 3 enregistrés et renseigne la combo
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChargerModelesFusionMeilleurTour3()
        ' Same steps, for best-three-laps fusions; its default is kept in
        ' ModelesFusionMT3ParDefaut.
        Dim FichiersModele As String() = System.IO.Directory.GetFiles(Constantes.REPERTOIRE_MODELE_TV_FUSION_MT3, "*.xml")

        If FichiersModele.Length = 0 Then
            ReDim FichiersModele(0)
            FichiersModele(0) = My.Resources.lang.FusionMeilTour3
        Else
            For i = 0 To UBound(FichiersModele)
                FichiersModele(i) = System.IO.Path.GetFileNameWithoutExtension(FichiersModele(i))
            Next
        End If

        Me.cbSelectionModele.Items.Clear()
        Me.cbSelectionModele.Items.AddRange(FichiersModele)

        If Me.cbSelectionModele.Items.Count > 1 Then Me.btSupprimerModele.Enabled = True Else Me.btSupprimerModele.Enabled = False

        Me.cbSelectionModele.SelectedItem = Me.MesCanauxTV(Me.cbSelectionCanal.SelectedIndex).ModelesFusionMT3ParDefaut
        If Me.cbSelectionModele.SelectedIndex = -1 Then Me.cbSelectionModele.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Recherche les modèles des fusions au nombre de tour enregistrés et renseigne la combo
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChargerModelesFusionNbTour()
        ' Same steps, for lap-count fusions; the placeholder reuses the FusionTourTemps caption
        ' from the type list.
        Dim FichiersModele As String() = System.IO.Directory.GetFiles(Constantes.REPERTOIRE_MODELE_TV_FUSION_NT, "*.xml")

        If FichiersModele.Length = 0 Then
            ReDim FichiersModele(0)
            FichiersModele(0) = My.Resources.lang.FusionTourTemps
        Else
            For i = 0 To UBound(FichiersModele)
                FichiersModele(i) = System.IO.Path.GetFileNameWithoutExtension(FichiersModele(i))
            Next
        End If

        Me.cbSelectionModele.Items.Clear()
        Me.cbSelectionModele.Items.AddRange(FichiersModele)

        If Me.cbSelectionModele.Items.Count > 1 Then Me.btSupprimerModele.Enabled = True Else Me.btSupprimerModele.Enabled = False

        Me.cbSelectionModele.SelectedItem = Me.MesCanauxTV(Me.cbSelectionCanal.SelectedIndex).ModelesFusionNTParDefaut
        If Me.cbSelectionModele.SelectedIndex = -1 Then Me.cbSelectionModele.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Recherche les modèles des fusions à la distance enregistrés et renseigne la combo
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChargerModelesFusionDistance()
        ' Same steps, for distance fusions; its default is kept in ModelesFusionDistanceParDefaut.
        Dim FichiersModele As String() = System.IO.Directory.GetFiles(Constantes.REPERTOIRE_MODELE_TV_FUSION_DISTANCE, "*.xml")

        If FichiersModele.Length = 0 Then
            ReDim FichiersModele(0)
            FichiersModele(0) = My.Resources.lang.FusionDistance
        Else
            For i = 0 To UBound(FichiersModele)
                FichiersModele(i) = System.IO.Path.GetFileNameWithoutExtension(FichiersModele(i))
            Next
        End If

        Me.cbSelectionModele.Items.Clear()
        Me.cbSelectionModele.Items.AddRange(FichiersModele)

        If Me.cbSelectionModele.Items.Count > 1 Then Me.btSupprimerModele.Enabled = True Else Me.btSupprimerModele.Enabled = False

        Me.cbSelectionModele.SelectedItem = Me.MesCanauxTV(Me.cbSelectionCanal.SelectedIndex).ModelesFusionDistanceParDefaut
        If Me.cbSelectionModele.SelectedIndex = -1 Then Me.cbSelectionModele.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Recherche les modèles des fusions aux points enregistrés et renseigne la combo
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChargerModelesFusionPoints()
        ' Same steps, for points fusions; its default is kept in ModelesFusionPTParDefaut.
        Dim FichiersModele As String() = System.IO.Directory.GetFiles(Constantes.REPERTOIRE_MODELE_TV_FUSION_PT, "*.xml")

        If FichiersModele.Length = 0 Then
            ReDim FichiersModele(0)
            FichiersModele(0) = My.Resources.lang.FusionPoint
        Else
            For i = 0 To UBound(FichiersModele)
                FichiersModele(i) = System.IO.Path.GetFileNameWithoutExtension(FichiersModele(i))
            Next
        End If

        Me.cbSelectionModele.Items.Clear()
        Me.cbSelectionModele.Items.AddRange(FichiersModele)

        If Me.cbSelectionModele.Items.Count > 1 Then Me.btSupprimerModele.Enabled = True Else Me.btSupprimerModele.Enabled = False

        Me.cbSelectionModele.SelectedItem = Me.MesCanauxTV(Me.cbSelectionCanal.SelectedIndex).ModelesFusionPTParDefaut
        If Me.cbSelectionModele.SelectedIndex = -1 Then Me.cbSelectionModele.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Charge les modèles de championnat
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChargerModelesChampionnat()
        ' Same steps, for championship standings; its default is kept in
        ' ModelesChampionnatParDefaut.
        Dim FichiersModele As String() = System.IO.Directory.GetFiles(Constantes.REPERTOIRE_MODELE_TV_CHAMPIONNAT, "*.xml")

        If FichiersModele.Length = 0 Then
            ReDim FichiersModele(0)
            FichiersModele(0) = My.Resources.lang.Championnat
        Else
            For i = 0 To UBound(FichiersModele)
                FichiersModele(i) = System.IO.Path.GetFileNameWithoutExtension(FichiersModele(i))
            Next
        End If

        Me.cbSelectionModele.Items.Clear()
        Me.cbSelectionModele.Items.AddRange(FichiersModele)

        If Me.cbSelectionModele.Items.Count > 1 Then Me.btSupprimerModele.Enabled = True Else Me.btSupprimerModele.Enabled = False

        Me.cbSelectionModele.SelectedItem = Me.MesCanauxTV(Me.cbSelectionCanal.SelectedIndex).ModelesChampionnatParDefaut
        If Me.cbSelectionModele.SelectedIndex = -1 Then Me.cbSelectionModele.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Copies one channel into the controls. A NumericUpDown raises ArgumentOutOfRangeException if
    ''' a stored value lies outside its Minimum and Maximum. Colours are stored as ARGB integers and
    ''' shown as the swatch buttons' BackColor.
    ''' </summary>
    Private Sub SetChampsFromRow(ByVal IndexCanal As Integer)
        With Me.MesCanauxTV(IndexCanal)
            Me.chkActiverCanal.Checked = .ActiverCanal
            Me.numNbLignesClassement.Value = .NbLignesClassement
            Me.numNbLigneDepart.Value = .NbLignesDepart
            Me.numPageDebut.Value = .PageDebut
            Me.numPageFin.Value = .PageFin

            Me.numTempoPage1.Value = .TempoPage1
            Me.numTempoPageAutre.Value = .TempoPageAutre
            Me.chkMasquerConcurrentSansPassage.Checked = .MasquerConcurrentSansPassage

            Me.btFondPanneauHaut.BackColor = Color.FromArgb(.CouleurPanneauHaut)
            Me.btFondPanneauBas.BackColor = Color.FromArgb(.CouleurPanneauBas)
            Me.btFondEntete.BackColor = Color.FromArgb(.CouleurEnteteGrille)
            Me.btCouleurGrille.BackColor = Color.FromArgb(.CouleurGrille)
            Me.btFondLigneImpaire.BackColor = Color.FromArgb(.CouleurLigneImpaireGrille)
            Me.btFondLignePaire.BackColor = Color.FromArgb(.CouleurLignePaireGrille)
            Me.chkAfficherGrille.Checked = .AfficherGrille

            Me.numMargeGauche.Value = .MargeGauche
            Me.numMargeHaut.Value = .MargeHaut
            Me.numMargeDroite.Value = .MargeDroite
            Me.numMargeBas.Value = .MargeBas

            ' An empty language code is filled from the global setting and kept in the row itself.
            ' It is then looked up by position in Settings.ObtenirLangues, and an unknown code
            ' selects the first language.
            If .Langue = "" Then .Langue = FormDemarrage.MySettings.Langue
            Dim Index As Integer = Array.IndexOf(Of String)(Settings.ObtenirLangues, .Langue)
            If Index = -1 Then Index = 0
            Me.cbLangueAffichage.SelectedIndex = Index

            ' A custom image path is shown only if the file still exists; otherwise the box is
            ' blanked. The next SetRowFromChamps then stores the empty path, which drops the
            ' missing image from the channel.
            If .ImagePerso <> "" AndAlso System.IO.File.Exists(.ImagePerso) = True Then Me.txtImagePerso.Text = .ImagePerso Else Me.txtImagePerso.Text = ""
            Me.txtTextePerso.Text = .TextePerso

        End With

    End Sub

    ''' <summary>
    ''' Writes the selected model name into the default field for the selected type, using the same
    ''' index mapping as cbSelectionTypeModele_SelectedIndexChanged. An item must be selected, since
    ''' SelectedItem.ToString is called.
    ''' </summary>
    Private Sub SetRowFromChampsNomModeles(ByVal IndexCanal As Integer)
        With Me.MesCanauxTV(IndexCanal)
            Select Case Me.cbSelectionTypeModele.SelectedIndex
                Case 0
                    .ModelesMTParDefaut = Me.cbSelectionModele.SelectedItem.ToString
                Case 1
                    .ModelesMT3ParDefaut = Me.cbSelectionModele.SelectedItem.ToString
                Case 2
                    .ModelesNTParDefaut = Me.cbSelectionModele.SelectedItem.ToString
                Case 3
                    .ModelesDistanceParDefaut = Me.cbSelectionModele.SelectedItem.ToString
                Case 4
                    .ModelesFusionMTParDefaut = Me.cbSelectionModele.SelectedItem.ToString
                Case 5
                    .ModelesFusionMT3ParDefaut = Me.cbSelectionModele.SelectedItem.ToString
                Case 6
                    .ModelesFusionNTParDefaut = Me.cbSelectionModele.SelectedItem.ToString
                Case 7
                    .ModelesFusionDistanceParDefaut = Me.cbSelectionModele.SelectedItem.ToString
                Case 8
                    .ModelesFusionPTParDefaut = Me.cbSelectionModele.SelectedItem.ToString
                Case 9
                    .ModelesChampionnatParDefaut = Me.cbSelectionModele.SelectedItem.ToString
            End Select
        End With
    End Sub

    ''' <summary>
    ''' The reverse of SetChampsFromRow: writes every control back into the channel. Fonts are not
    ''' handled here because the font buttons write into the row directly.
    ''' </summary>
    Private Sub SetRowFromChamps(ByVal IndexCanal As Integer)
        With Me.MesCanauxTV(IndexCanal)
            .ActiverCanal = Me.chkActiverCanal.Checked
            .NbLignesClassement = Me.numNbLignesClassement.Value
            .NbLignesDepart = Me.numNbLigneDepart.Value
            ' After both pages are stored, the start page is clamped to the end page. Example:
            ' start 5 and end 3 store a start of 3. The control itself still shows 5 until the
            ' channel is displayed again.
            .PageDebut = Me.numPageDebut.Value
            .PageFin = Me.numPageFin.Value

            'Controle Page debut <= fin
            If .PageDebut > .PageFin Then .PageDebut = .PageFin

            .TempoPage1 = Me.numTempoPage1.Value
            .TempoPageAutre = Me.numTempoPageAutre.Value
            .MasquerConcurrentSansPassage = Me.chkMasquerConcurrentSansPassage.Checked

            ' Colours come from the swatch buttons' BackColor, which the colour dialogs edit, and
            ' are stored as ARGB integers.
            .CouleurPanneauHaut = Me.btFondPanneauHaut.BackColor.ToArgb
            .CouleurPanneauBas = Me.btFondPanneauBas.BackColor.ToArgb
            .CouleurEnteteGrille = Me.btFondEntete.BackColor.ToArgb
            .CouleurGrille = Me.btCouleurGrille.BackColor.ToArgb
            .CouleurLigneImpaireGrille = Me.btFondLigneImpaire.BackColor.ToArgb
            .CouleurLignePaireGrille = Me.btFondLignePaire.BackColor.ToArgb
            .AfficherGrille = Me.chkAfficherGrille.Checked

            .MargeGauche = Me.numMargeGauche.Value
            .MargeHaut = Me.numMargeHaut.Value
            .MargeDroite = Me.numMargeDroite.Value
            .MargeBas = Me.numMargeBas.Value

            ' Maps the combo position back to a language code; a position past the end of the list
            ' stores "en".
            Dim Langues() As String = Settings.ObtenirLangues
            If Me.cbLangueAffichage.SelectedIndex <= Langues.Length - 1 Then
                .Langue = Langues(Me.cbLangueAffichage.SelectedIndex)
            Else
                .Langue = "en"
            End If
            .ImagePerso = Me.txtImagePerso.Text
            .TextePerso = Me.txtTextePerso.Text
        End With
    End Sub

    ''' <summary>
    ''' One handler serves all ten colour and font buttons, told apart by sender. A background
    ''' colour lives in the button's BackColor and reaches the row only through SetRowFromChamps. A
    ''' text font is written into the current channel's text settings as soon as the dialog returns
    ''' OK.
    ''' </summary>
    Private Sub btFondPanneauHaut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFondPanneauHaut.Click, btTextePanneauHaut.Click, btFondPanneauBas.Click, btTextePanneauBas.Click, btFondEntete.Click, btCouleurGrille.Click, btFondLigneImpaire.Click, btFondLignePaire.Click, btTexteAmeliorationTemps.Click, btTexteAmeliorationTempsGlobal.Click
        If sender Is Me.btFondPanneauHaut Then
            Me.ColorDialog.Color = Me.btFondPanneauHaut.BackColor
            If Me.ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.btFondPanneauHaut.BackColor = Me.ColorDialog.Color
            End If
        ElseIf sender Is Me.btTextePanneauHaut Then
            Dim i As Integer = Me.cbSelectionCanal.SelectedIndex
            ' The font colour is kept as Color.Name text and turned back into a Color with
            ' Color.FromName; the dialog opens with the stored family, size and style.
            Me.FontDialog.Color = Drawing.Color.FromName(Me.MesCanauxTV(i).PanneauHautTexte.CouleurFont)
            Me.FontDialog.Font = New Font(Me.MesCanauxTV(i).PanneauHautTexte.NomFont, Me.MesCanauxTV(i).PanneauHautTexte.TailleFont, Me.MesCanauxTV(i).PanneauHautTexte.StyleFont)

            If Me.FontDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                MesCanauxTV(i).PanneauHautTexte.CouleurFont = Me.FontDialog.Color.Name
                MesCanauxTV(i).PanneauHautTexte.NomFont = Me.FontDialog.Font.Name
                MesCanauxTV(i).PanneauHautTexte.TailleFont = Me.FontDialog.Font.Size
                MesCanauxTV(i).PanneauHautTexte.StyleFont = Me.FontDialog.Font.Style
            End If
        ElseIf sender Is Me.btFondPanneauBas Then
            Me.ColorDialog.Color = Me.btFondPanneauBas.BackColor
            If Me.ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.btFondPanneauBas.BackColor = Me.ColorDialog.Color
            End If
        ElseIf sender Is Me.btTextePanneauBas Then
            Dim i As Integer = Me.cbSelectionCanal.SelectedIndex
            ' Same steps for the bottom panel text, on the current channel.
            Me.FontDialog.Color = Drawing.Color.FromName(Me.MesCanauxTV(i).PanneauBasTexte.CouleurFont)
            Me.FontDialog.Font = New Font(Me.MesCanauxTV(i).PanneauBasTexte.NomFont, Me.MesCanauxTV(i).PanneauBasTexte.TailleFont, Me.MesCanauxTV(i).PanneauBasTexte.StyleFont)

            If Me.FontDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                MesCanauxTV(i).PanneauBasTexte.CouleurFont = Me.FontDialog.Color.Name
                MesCanauxTV(i).PanneauBasTexte.NomFont = Me.FontDialog.Font.Name
                MesCanauxTV(i).PanneauBasTexte.TailleFont = Me.FontDialog.Font.Size
                MesCanauxTV(i).PanneauBasTexte.StyleFont = Me.FontDialog.Font.Style
            End If
        ElseIf sender Is Me.btFondEntete Then
            Me.ColorDialog.Color = Me.btFondEntete.BackColor
            If Me.ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.btFondEntete.BackColor = Me.ColorDialog.Color
            End If
        ElseIf sender Is Me.btCouleurGrille Then
            Me.ColorDialog.Color = Me.btCouleurGrille.BackColor
            If Me.ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.btCouleurGrille.BackColor = Me.ColorDialog.Color
            End If
        ElseIf sender Is Me.btFondLigneImpaire Then
            Me.ColorDialog.Color = Me.btFondLigneImpaire.BackColor
            If Me.ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.btFondLigneImpaire.BackColor = Me.ColorDialog.Color
            End If
        ElseIf sender Is Me.btFondLignePaire Then
            Me.ColorDialog.Color = Me.btFondLignePaire.BackColor
            If Me.ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.btFondLignePaire.BackColor = Me.ColorDialog.Color
            End If
        ElseIf sender Is Me.btTexteAmeliorationTemps Then
            Dim i As Integer = Me.cbSelectionCanal.SelectedIndex
            ' Same steps for the time-improvement text, on the current channel.
            Me.FontDialog.Color = Drawing.Color.FromName(Me.MesCanauxTV(i).AmeliorationTempsTexte.CouleurFont)
            Me.FontDialog.Font = New Font(Me.MesCanauxTV(i).AmeliorationTempsTexte.NomFont, Me.MesCanauxTV(i).AmeliorationTempsTexte.TailleFont, Me.MesCanauxTV(i).AmeliorationTempsTexte.StyleFont)

            If Me.FontDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                MesCanauxTV(i).AmeliorationTempsTexte.CouleurFont = Me.FontDialog.Color.Name
                MesCanauxTV(i).AmeliorationTempsTexte.NomFont = Me.FontDialog.Font.Name
                MesCanauxTV(i).AmeliorationTempsTexte.TailleFont = Me.FontDialog.Font.Size
                MesCanauxTV(i).AmeliorationTempsTexte.StyleFont = Me.FontDialog.Font.Style
            End If
        ElseIf sender Is Me.btTexteAmeliorationTempsGlobal Then
            Dim i As Integer = Me.cbSelectionCanal.SelectedIndex
            ' Same steps for the overall time-improvement text, on the current channel.
            Me.FontDialog.Color = Drawing.Color.FromName(Me.MesCanauxTV(i).AmeliorationTempsTexteGlobal.CouleurFont)
            Me.FontDialog.Font = New Font(Me.MesCanauxTV(i).AmeliorationTempsTexteGlobal.NomFont, Me.MesCanauxTV(i).AmeliorationTempsTexteGlobal.TailleFont, Me.MesCanauxTV(i).AmeliorationTempsTexteGlobal.StyleFont)

            If Me.FontDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                MesCanauxTV(i).AmeliorationTempsTexteGlobal.CouleurFont = Me.FontDialog.Color.Name
                MesCanauxTV(i).AmeliorationTempsTexteGlobal.NomFont = Me.FontDialog.Font.Name
                MesCanauxTV(i).AmeliorationTempsTexteGlobal.TailleFont = Me.FontDialog.Font.Size
                MesCanauxTV(i).AmeliorationTempsTexteGlobal.StyleFont = Me.FontDialog.Font.Style
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the channel on screen, replaces the global channel array with the working copy and
    ''' writes the configuration through EcrireConfig. The other channels were already saved on each
    ''' channel switch.
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        SetRowFromChamps(Me.cbSelectionCanal.SelectedIndex)
        FormDemarrage.MySettings.CanauxTV = Me.MesCanauxTV
        FormDemarrage.MySettings.EcrireConfig()
    End Sub

    ''' <summary>
    ''' Opens a preview of the current channel for the selected standings type. Any earlier preview
    ''' is closed first, so at most one exists.
    ''' </summary>
    Private Sub btApercuModele_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btApercuModele.Click
        Dim Clt As Object = Nothing
        'Fermeture de la fenetre de visu
        If frmTV IsNot Nothing Then
            frmTV.Close()
            frmTV.Dispose()
            frmTV = Nothing
        End If

        'Verification si le moniteur est présent
        If Me.cbSelectionCanal.SelectedIndex + 1 >= Screen.AllScreens.Length AndAlso Me.cbSelectionCanal.SelectedIndex <> 3 Then
            MessageBox.Show(My.Resources.lang.MsgCanalIndisponible & vbCrLf & My.Resources.lang.MsgCanalIndisponible2 & " " & CStr(Screen.AllScreens.Length - 1), My.Resources.lang.MsgInformation, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim TypeClt As Constantes.TypeClassementTV

        ' The controls go into the row before the preview reads it. Ticking the activation box
        ' afterwards reaches the row only at the next SetRowFromChamps.
        SetRowFromChamps(Me.cbSelectionCanal.SelectedIndex)
        Me.chkActiverCanal.Checked = True
        ' A new, empty standings object of the matching kind tells the preview what to display.
        ' The championship case uses FusionChampionnat with the points fusion type.
        Select Case cbSelectionTypeModele.SelectedIndex
            Case 0
                TypeClt = Constantes.TypeClassementTV.MT
                Dim Crs As New Course
                Crs.TypeClassement = Constantes.TypeClassement.MeilleurTour
                Clt = Crs
            Case 1
                TypeClt = Constantes.TypeClassementTV.MT3
                Dim Crs As New Course
                Crs.TypeClassement = Constantes.TypeClassement.MeilleurTour3
                Clt = Crs
            Case 2
                TypeClt = Constantes.TypeClassementTV.NT
                Dim Crs As New Course
                Crs.TypeClassement = Constantes.TypeClassement.NbTour
                Clt = Crs
            Case 3
                TypeClt = Constantes.TypeClassementTV.Distance
                Dim Crs As New Course
                Crs.TypeClassement = Constantes.TypeClassement.Distance
                Clt = Crs
            Case 4
                TypeClt = Constantes.TypeClassementTV.FusionMT
                Dim Fus As New Fusion
                Fus.TypeFusion = Constantes.TypeFusion.FusionMeilleurTour
                Clt = Fus
            Case 5
                TypeClt = Constantes.TypeClassementTV.FusionMT3
                Dim Fus As New Fusion
                Fus.TypeFusion = Constantes.TypeFusion.FusionMeilleurTour3
                Clt = Fus
            Case 6
                TypeClt = Constantes.TypeClassementTV.FusionNT
                Dim Fus As New Fusion
                Fus.TypeFusion = Constantes.TypeFusion.FusionNbTour
                Clt = Fus
            Case 7
                TypeClt = Constantes.TypeClassementTV.FusionDistance
                Dim Fus As New Fusion
                Fus.TypeFusion = Constantes.TypeFusion.FusionDistance
                Clt = Fus
            Case 8
                TypeClt = Constantes.TypeClassementTV.FusionPT
                Dim Fus As New Fusion
                Fus.TypeFusion = Constantes.TypeFusion.FusionPoint
                Clt = Fus
            Case 9
                TypeClt = Constantes.TypeClassementTV.Championnat
                Dim Fus As New FusionChampionnat
                Fus.TypeFusion = Constantes.TypeFusion.FusionPoint
                Clt = Fus
        End Select

        ' Model saving is enabled only here, because btEnregistrerModele reads the column layout
        ' from frmTV.
        Me.btEnregistrerModele.Enabled = True

        'Creation fenetre de visu
        frmTV = New FormTV(Me.MesCanauxTV(Me.cbSelectionCanal.SelectedIndex), Me.cbSelectionCanal.SelectedIndex + 1, Me.MesConcurrents, Clt, True, True)
        'Affichage de la fenetre
        frmTV.Show()
    End Sub

    ''' <summary>
    ''' Saves the preview's current column layout as a named model for the selected standings type.
    ''' </summary>
    Private Sub btEnregistrerModele_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEnregistrerModele.Click
        'On va demander le nom du modèle
        'On donne la liste des modèles existants 
        Dim MaListeModele(Me.cbSelectionModele.Items.Count - 1) As String
        ' The array holds one slot per listed model, so the naming dialog can offer the existing
        ' names.
        Me.cbSelectionModele.Items.CopyTo(MaListeModele, 0)

        Dim frm As New FormModeles(MaListeModele, My.Resources.lang.MonNouveauModele)

        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim Chemin As String = frm.cbListeModele.Text
            'On va maitentant enregistrer le modèle
            frmTV.UpdateDisplayIndex()
            Select Case Me.cbSelectionTypeModele.SelectedIndex
                Case 0
                    ModeleColonnesTV.EcrireModeleColonneTV(Constantes.REPERTOIRE_MODELE_TV_MT & "\" & Chemin & ".xml", frmTV.MonModeleColonneTV)
                    ChargerModelesMeilleurTour()
                Case 1
                    ModeleColonnesTV.EcrireModeleColonneTV(Constantes.REPERTOIRE_MODELE_TV_MT3 & "\" & Chemin & ".xml", frmTV.MonModeleColonneTV)
                    ChargerModelesMeilleurTour3()
                Case 2
                    ModeleColonnesTV.EcrireModeleColonneTV(Constantes.REPERTOIRE_MODELE_TV_NT & "\" & Chemin & ".xml", frmTV.MonModeleColonneTV)
                    ChargerModelesNbTour()
                Case 3
                    ModeleColonnesTV.EcrireModeleColonneTV(Constantes.REPERTOIRE_MODELE_TV_DISTANCE & "\" & Chemin & ".xml", frmTV.MonModeleColonneTV)
                    ChargerModelesDistance()
                Case 4
                    ModeleColonnesTV.EcrireModeleColonneTV(Constantes.REPERTOIRE_MODELE_TV_FUSION_MT & "\" & Chemin & ".xml", frmTV.MonModeleColonneTV)
                    ChargerModelesFusionMeilleurTour()
                Case 5
                    ModeleColonnesTV.EcrireModeleColonneTV(Constantes.REPERTOIRE_MODELE_TV_FUSION_MT3 & "\" & Chemin & ".xml", frmTV.MonModeleColonneTV)
                    ChargerModelesFusionMeilleurTour3()
                Case 6
                    ModeleColonnesTV.EcrireModeleColonneTV(Constantes.REPERTOIRE_MODELE_TV_FUSION_NT & "\" & Chemin & ".xml", frmTV.MonModeleColonneTV)
                    ChargerModelesFusionNbTour()
                Case 7
                    ModeleColonnesTV.EcrireModeleColonneTV(Constantes.REPERTOIRE_MODELE_TV_FUSION_DISTANCE & "\" & Chemin & ".xml", frmTV.MonModeleColonneTV)
                    ChargerModelesFusionDistance()
                Case 8
                    ModeleColonnesTV.EcrireModeleColonneTV(Constantes.REPERTOIRE_MODELE_TV_FUSION_PT & "\" & Chemin & ".xml", frmTV.MonModeleColonneTV)
                    ChargerModelesFusionPoints()
                Case 9
                    ModeleColonnesTV.EcrireModeleColonneTV(Constantes.REPERTOIRE_MODELE_TV_CHAMPIONNAT & "\" & Chemin & ".xml", frmTV.MonModeleColonneTV)
                    ChargerModelesChampionnat()
            End Select

        End If

        frm.Close()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Deletes the model file named by the combo text for the selected type, after confirmation.
    ''' The reload then selects a new default if the deleted model was the channel's default.
    ''' </summary>
    Private Sub btSupprimerModeleNbTour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSupprimerModele.Click
        If MessageBox.Show(My.Resources.lang.MsgSupprimerModele & " " & Me.cbSelectionModele.Text, My.Resources.lang.MsgQuestion, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Return
        End If

        Select Case Me.cbSelectionTypeModele.SelectedIndex
            Case 0
                System.IO.File.Delete(Constantes.REPERTOIRE_MODELE_TV_MT & "\" & Me.cbSelectionModele.Text & ".xml")
                ChargerModelesMeilleurTour()
            Case 1
                System.IO.File.Delete(Constantes.REPERTOIRE_MODELE_TV_MT3 & "\" & Me.cbSelectionModele.Text & ".xml")
                ChargerModelesMeilleurTour3()
            Case 2
                System.IO.File.Delete(Constantes.REPERTOIRE_MODELE_TV_NT & "\" & Me.cbSelectionModele.Text & ".xml")
                ChargerModelesNbTour()
            Case 3
                System.IO.File.Delete(Constantes.REPERTOIRE_MODELE_TV_DISTANCE & "\" & Me.cbSelectionModele.Text & ".xml")
                ChargerModelesDistance()
            Case 4
                System.IO.File.Delete(Constantes.REPERTOIRE_MODELE_TV_FUSION_MT & "\" & Me.cbSelectionModele.Text & ".xml")
                ChargerModelesFusionMeilleurTour()
            Case 5
                System.IO.File.Delete(Constantes.REPERTOIRE_MODELE_TV_FUSION_MT3 & "\" & Me.cbSelectionModele.Text & ".xml")
                ChargerModelesFusionMeilleurTour3()
            Case 6
                System.IO.File.Delete(Constantes.REPERTOIRE_MODELE_TV_FUSION_NT & "\" & Me.cbSelectionModele.Text & ".xml")
                ChargerModelesFusionNbTour()
            Case 7
                System.IO.File.Delete(Constantes.REPERTOIRE_MODELE_TV_FUSION_DISTANCE & "\" & Me.cbSelectionModele.Text & ".xml")
                ChargerModelesFusionDistance()
            Case 8
                System.IO.File.Delete(Constantes.REPERTOIRE_MODELE_TV_FUSION_PT & "\" & Me.cbSelectionModele.Text & ".xml")
                ChargerModelesFusionPoints()
            Case 9
                System.IO.File.Delete(Constantes.REPERTOIRE_MODELE_TV_CHAMPIONNAT & "\" & Me.cbSelectionModele.Text & ".xml")
                ChargerModelesChampionnat()
        End Select
    End Sub

    ''' <summary>
    ''' The picker accepts .bmp, .jpg and .png files. Only the path text is kept, and
    ''' SetRowFromChamps copies it into the channel.
    ''' </summary>
    Private Sub btImagePersoChoix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImagePersoChoix.Click
        With OpenFileDialog
            .Filter = My.Resources.lang.FichiersImage & " (*.bmp, *.jpg, *.png)|*.bmp;*.jpg;*.png"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                txtImagePerso.Text = .FileName
            End If
        End With
    End Sub

    ''' <summary>
    ''' Clearing the box removes the custom image from the channel at the next SetRowFromChamps.
    ''' </summary>
    Private Sub btImagePersoSupp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImagePersoSupp.Click
        txtImagePerso.Text = ""
    End Sub

End Class
