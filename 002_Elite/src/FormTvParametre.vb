' Edits a ParametresTv settings object in a localized dialog: the local port and, for each of four
' channels, an enable flag and, for channels of exact type CanalClassement, four ranking types,
' each with its own grid columns, paging, grid element fonts and colours, images and panel texts.
' The constructor fills every label and selector, then LireDonnees copies the object into the
' controls. The fields _NumeroCanal, _TypeClassement and _ElementGrille say which channel, ranking
' type and grid element the controls currently show. When a selector changes, its handler first
' writes the controls back to the node those fields still name, then reads the newly selected node
' and updates the field. OK runs EcrireDonnees to flush the selection on screen.
Imports Elite.My.Resources

Public Partial Class FormTvParametre

    ''' <summary>
    ''' Settings being edited; every read and write of channel data goes through this reference,
    ''' which the constructor receives.
    ''' </summary>
    Friend MonParametreTV As ParametresTv
    ''' <summary>
    ''' Position in MesCanaux of the channel on screen; only LireDonneesCanal sets it, so during a
    ''' channel switch it still names the previous channel while that channel's data is written
    ''' back.
    ''' </summary>
    Private _NumeroCanal As Integer
    ''' <summary>
    ''' Position in the current channel's MesTypesClassement of the ranking type on screen; like
    ''' _NumeroCanal, it keeps the old value until LireDonneesTypeClassement runs.
    ''' </summary>
    Private _TypeClassement As Integer
    ''' <summary>
    ''' Id of the grid element on screen, taken from the selector's Id values rather than its list
    ''' position; ObtenirElementGrille turns it into a list index.
    ''' </summary>
    Private _ElementGrille As Integer

#Region "Constructeurs"

    ''' <summary>
    ''' Order matters: the selectors must be filled and bound by AfficherTexteCulture before
    ''' LireDonnees, because the read methods take their indices from the selectors' SelectedValue.
    ''' </summary>
    Public Sub New(ByVal MonParametreTV As ParametresTv)
        
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Set before AfficherTexteCulture so that the field is assigned before any selector event
        ' can reach the data methods.
        Me.MonParametreTV = MonParametreTV
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        AfficherTexteCulture()
        ' Loads the port, then the channel selected by default, its first ranking type and its
        ' first grid element.
        LireDonnees()
    End Sub

#End Region

#Region "Afficher Texte Culture"

    ''' <summary>
    ''' Sets every caption from the lang resources and binds each selector to Id/Valeur pairs; the
    ''' Id is the value the data methods store or use as an index.
    ''' </summary>
    Private Sub AfficherTexteCulture()
        ' One list is reused for several selectors; each binding receives MesComboItems.ToArray, a
        ' separate array, so clearing the list for the next selector leaves earlier bindings
        ' untouched.
        Dim MesComboItems As New List(Of ComboItemIntString)
        Dim MesComboItemsString As New List(Of ComboItemStringString)
        Dim StringListeCulture() As String
        Dim CultureInf As Globalization.CultureInfo
        Dim iFamille, iLangue As Integer
        Dim ffFamille As System.Drawing.FontFamily
        Dim FontCollection As New System.Drawing.Text.InstalledFontCollection() 'récupère les polices installées sur le PC

        Me.Text = lang.AffichageTV

        ' Onglet Connexion reseau

        gsConnexionReseau.TextSeparator = lang.ConnexionReseau
        lblPortLocal.Text = lang.PortLocal & " :"

        ' Onglet Parametre TV

        gsParametreTv.TextSeparator = lang.AffichageTV

        ' Activer Canal

        chkActiverCanal.Text = lang.ActiverCanal & " :"

        MesComboItems.Clear()
        ' Ids 0 to 3 are used directly as indices into MesCanaux; the label numbers them from 1.
        MesComboItems.Add(New ComboItemIntString(0, lang.Canal & " 1"))
        MesComboItems.Add(New ComboItemIntString(1, lang.Canal & " 2"))
        MesComboItems.Add(New ComboItemIntString(2, lang.Canal & " 3"))
        MesComboItems.Add(New ComboItemIntString(3, lang.Canal & " 4"))

        ' Binding a data source selects the first item and raises SelectedValueChanged; with the
        ' handler detached, no write/read cycle runs before LireDonnees has loaded anything, so
        ' blank controls are not written into the settings.
        RemoveHandler cbIndexCanal.SelectedValueChanged, AddressOf cbNumeroCanal_SelectedValueChanged
        cbIndexCanal.ValueMember = "Id"
        cbIndexCanal.DisplayMember = "Valeur"
        cbIndexCanal.DataSource = MesComboItems.ToArray
        AddHandler cbIndexCanal.SelectedValueChanged, AddressOf cbNumeroCanal_SelectedValueChanged

        ' Le type de classement

        lblTypeClassement.Text = lang.TypeClassement & " :"

        MesComboItems.Clear()
        ' Ids 0 to 3 index MesTypesClassement of the current channel.
        MesComboItems.Add(New ComboItemIntString(0, lang.ClassementMeilleurTour))
        MesComboItems.Add(New ComboItemIntString(1, lang.ClassementMoyenne3MeilleurTour))
        MesComboItems.Add(New ComboItemIntString(2, lang.ClassementNbTour))
        MesComboItems.Add(New ComboItemIntString(3, lang.ClassementDistance))

        RemoveHandler cbTypeClassement.SelectedValueChanged, AddressOf cbTypeClassement_SelectedValueChanged
        cbTypeClassement.ValueMember = "Id"
        cbTypeClassement.DisplayMember = "Valeur"
        cbTypeClassement.DataSource = MesComboItems.ToArray
        AddHandler cbTypeClassement.SelectedValueChanged, AddressOf cbTypeClassement_SelectedValueChanged

        ' Onglet Colonnes

        tpColonnes.Text = lang.Colonnes

        lblAjouterSupprimerColonnes.Text = lang.AjoutSuppColonne

        ' En-Têtes des colonnes du DataGridView

        colChamp.HeaderText = lang.Champ
        colSelectionChamp.HeaderText = ""
        colLargeur.HeaderText = lang.Largeur
        colAlignement.HeaderText = lang.Alignement

        MesComboItems.Clear()
        ' Displayed order is Gauche, Droite, Centre, but the stored Ids are 0, 2 and 1; the Id is
        ' what ends up in ColonnesClassement.Alignement.
        MesComboItems.Add(New ComboItemIntString(0, lang.Gauche))
        MesComboItems.Add(New ComboItemIntString(2, lang.Droite))
        MesComboItems.Add(New ComboItemIntString(1, lang.Centre))

        ' Combo box grid column: a cell value must match one of these Ids to display, and
        ' mismatches go to dgvColonnes_DataError.
        colAlignement.ValueMember = "Id"
        colAlignement.DisplayMember = "Valeur"
        colAlignement.DataSource = MesComboItems.ToArray

        ' Afficher les classements en deux colonnes

        chkAfficherClassementDeuxColonnes.Text = lang.Afficher2Colonnes

        ' Onglet Options

        tpOptions.Text = lang.Options

        ' Nombre de lignes

        lblNbLignes.Text = lang.NbLignes & " :"

        ' Page Debut/Fin

        lblPageDebut.Text = lang.PageDebut & " :"
        lblPageFin.Text = lang.PageFin & " :"

        ' Tempo Page 1

        lblTempoPage1.Text = lang.TempoPage1 & " :"

        ' Tempo Page Autre

        lblTempoPageAutre.Text = lang.TempoPageAutre & " :"

        ' Masquer concurrent sans passage

        chkMasquerConcurrentSansPassage.Text = lang.MasquerConcurrentSansPassage

        ' Onglet Polices & Couleurs

        tpPolicesCouleurs.Text = lang.PolicesCouleurs

        ' Sélection de l'element de la grille que l'on souhaite modifier

        lblTypeClassementSelectionnerElement.Text = lang.SelectionnerElement & " :"

        MesComboItems.Clear()
        ' Ids are not in display order: they identify grid elements for ObtenirIndexElementGrille.
        ' For example, NomCourse is shown third but has Id 4.
        MesComboItems.Add(New ComboItemIntString(0, lang.PanneauHaut))
        MesComboItems.Add(New ComboItemIntString(1, lang.HeureJour))
        MesComboItems.Add(New ComboItemIntString(4, lang.NomCourse))
        MesComboItems.Add(New ComboItemIntString(2, lang.TempsEcoule))
        MesComboItems.Add(New ComboItemIntString(3, lang.TempsTourRestant))
        MesComboItems.Add(New ComboItemIntString(5, lang.EnteteColonne))
        MesComboItems.Add(New ComboItemIntString(6, lang.LigneImpaire))
        MesComboItems.Add(New ComboItemIntString(7, lang.LignePaire))
        ' Column captions come from FormMain.MesIntituleChamps, keyed by field name, so they match
        ' the labels shown in the column grid.
        MesComboItems.Add(New ComboItemIntString(9, lang.Colonne & " : " & FormMain.MesIntituleChamps("Position")))
        MesComboItems.Add(New ComboItemIntString(10, lang.Colonne & " : " & FormMain.MesIntituleChamps("Numero")))
        MesComboItems.Add(New ComboItemIntString(8, lang.Grille))
        MesComboItems.Add(New ComboItemIntString(11, lang.PanneauBas))
        MesComboItems.Add(New ComboItemIntString(12, FormMain.MesIntituleChamps("MeilleurTour")))

        ' Detached for the same reason as the channel selector, so binding does not write the
        ' controls into a grid element.
        RemoveHandler lbTypeClassementElementGrille.SelectedValueChanged, AddressOf lbTypeClassementElementGrille_SelectedValueChanged
        lbTypeClassementElementGrille.ValueMember = "Id"
        lbTypeClassementElementGrille.DisplayMember = "Valeur"
        lbTypeClassementElementGrille.DataSource = MesComboItems.ToArray
        AddHandler lbTypeClassementElementGrille.SelectedValueChanged, AddressOf lbTypeClassementElementGrille_SelectedValueChanged

        ' Police

        lblTypeClassementElementGrillePolice.Text = lang.Police & " :"

        ' Remplir Police 
        For Each ffFamille In FontCollection.Families
            ' Installed font names are stored as plain strings; the read and write methods check a
            ' font name against these items with Items.Contains.
            cbTypeClassementElementGrillePolice.Items.Add(ffFamille.Name)
        Next
        ' The family names have already been copied as strings, so the collection can be released
        ' here.
        FontCollection.Dispose()

        ' Taille (6 à 24)

        lblTypeClassementElementGrilleTaille.Text = lang.Taille & " :"

        ' Sizes 6 to 24 are listed as text; the size is read back from Text with Integer.TryParse,
        ' and 14 is used when parsing fails.
        For iFamille = 6 To 24
            cbTypeClassementElementGrilleTaille.Items.Add(iFamille.ToString)
        Next

        lblTypeClassementElementGrilleStyle.Text = lang.Style & " :"

        MesComboItems.Clear()
        ' Ids are FontStyle values converted to Integer. Only these three single styles are
        ' listed, and LireDonneesElementGrille selects the stored style by CInt.
        MesComboItems.Add(New ComboItemIntString(Drawing.FontStyle.Regular, lang.Normal))
        MesComboItems.Add(New ComboItemIntString(Drawing.FontStyle.Bold, lang.Gras))
        MesComboItems.Add(New ComboItemIntString(Drawing.FontStyle.Italic, lang.Italique))

        cbTypeClassementElementGrilleStyle.ValueMember = "Id"
        cbTypeClassementElementGrilleStyle.DisplayMember = "Valeur"
        cbTypeClassementElementGrilleStyle.DataSource = MesComboItems.ToArray

        lblTypeClassementElementGrillePremierPlan.Text = lang.PremierPlan & " :"

        MesComboItems.Clear()
        ' Colour Ids are ARGB integers, so a stored colour selects its entry directly, e.g. a
        ' stored Color.Red.ToArgb selects Rouge.
        MesComboItems.Add(New ComboItemIntString(Color.Black.ToArgb, lang.Noir))
        MesComboItems.Add(New ComboItemIntString(Color.Silver.ToArgb, lang.Argent))
        MesComboItems.Add(New ComboItemIntString(Color.Gray.ToArgb, lang.Gris))
        MesComboItems.Add(New ComboItemIntString(Color.White.ToArgb, lang.Blanc))
        MesComboItems.Add(New ComboItemIntString(Color.Maroon.ToArgb, lang.Bordeaux))
        MesComboItems.Add(New ComboItemIntString(Color.Red.ToArgb, lang.Rouge))
        MesComboItems.Add(New ComboItemIntString(Color.Violet.ToArgb, lang.Violet))
        MesComboItems.Add(New ComboItemIntString(Color.Fuchsia.ToArgb, lang.Fuchsia))
        MesComboItems.Add(New ComboItemIntString(Color.Green.ToArgb, lang.Vert))
        MesComboItems.Add(New ComboItemIntString(Color.Lime.ToArgb, lang.Lime))
        MesComboItems.Add(New ComboItemIntString(Color.Olive.ToArgb, lang.Olive))
        MesComboItems.Add(New ComboItemIntString(Color.Yellow.ToArgb, lang.Jaune))
        MesComboItems.Add(New ComboItemIntString(Color.Navy.ToArgb, lang.Marine))
        MesComboItems.Add(New ComboItemIntString(Color.Blue.ToArgb, lang.Bleu))
        MesComboItems.Add(New ComboItemIntString(Color.Teal.ToArgb, lang.Sarcelle))
        MesComboItems.Add(New ComboItemIntString(Color.Aqua.ToArgb, lang.Aqua))
        MesComboItems.Add(New ComboItemIntString(Color.Transparent.ToArgb, lang.Transparent))
        ' The Color.Empty entry is the "custom" choice: selecting it opens the colour dialog, and
        ' it is shown whenever a stored colour matches none of the named ones.
        MesComboItems.Add(New ComboItemIntString(Color.Empty.ToArgb, lang.Personnalise))

        cbTypeClassementElementGrillePremierPlan.ValueMember = "Id"
        cbTypeClassementElementGrillePremierPlan.DisplayMember = "Valeur"
        cbTypeClassementElementGrillePremierPlan.DataSource = MesComboItems.ToArray

        lblTypeClassementElementGrilleArrierePlan.Text = lang.ArrierePlan & " :"

        ' A second ToArray gives the background selector its own array, so the two colour
        ' selectors keep separate positions instead of sharing one through the form's binding
        ' context.
        cbTypeClassementElementGrilleArrierePlan.ValueMember = "Id"
        cbTypeClassementElementGrilleArrierePlan.DisplayMember = "Valeur"
        cbTypeClassementElementGrilleArrierePlan.DataSource = MesComboItems.ToArray

        ' Onglet Images

        tpImages.Text = lang.Images

        ' Titre du bloc Images

        lblAjouterSupprimerImages.Text = lang.AjouterSupprimerImages & " :"

        ' Description du bloc Images

        rbGenererUneSeuleImage.Text = lang.GenererUneSeuleImage
        rbAfficherToutesLesImages.Text = lang.AfficherToutesLesImages

        ' Largeur et Hauteur Maximum

        lblLargeurMaximumImage.Text = lang.LargeurMaximum & " :"
        lblHauteurMaximumImage.Text = lang.HauteurMaximum & " :"

        ' Onglet Textes
        tpTextes.Text = lang.Textes
        lblLangue.Text = lang.Langue & " :"

        ' Each returned name must be a culture name that CultureInfo.GetCultureInfo accepts,
        ' otherwise that call throws a CultureNotFoundException.
        StringListeCulture = Settings.ObtenirLangues()

        For iLangue = 0 To StringListeCulture.Length - 1
            CultureInf = System.Globalization.CultureInfo.GetCultureInfo(StringListeCulture(iLangue))
            ' Id is the culture name stored in CanalTypeClassement.Langue; the label is the native
            ' name title-cased, e.g. "français" becomes "Français".
            MesComboItemsString.Add(New ComboItemStringString(StringListeCulture(iLangue), System.Globalization.CultureInfo.InvariantCulture.TextInfo.ToTitleCase(CultureInf.NativeName))) ' Mettre la 1ere lettre du nom de la langue en majuscule
        Next

        cbLangue.ValueMember = "Id"
        cbLangue.DisplayMember = "Valeur"
        cbLangue.DataSource = MesComboItemsString.ToArray

        chkRemplacerTextePanneauHaut.Text = lang.RemplacerTextePanneauHaut & " :"
        chkRemplacerTextePanneauBas.Text = lang.RemplacerTextePanneauBas & " :"

        ' Captions and prompts for the templates button and its load, save and delete menu.
        btTemplate.TexteBouton = lang.Modeles
        btTemplate.TexteMenuCharger = lang.Charger
        btTemplate.TexteMenuSauvegarder = lang.Sauvegarder
        btTemplate.TexteMenuSupprimer = lang.Supprimer
        btTemplate.TexteNouveauModele = lang.NouveauModele
        btTemplate.TexteMessageNouveauModele = lang.MsgNouveauModele
        btTemplate.TexteEcraserModele = lang.EcraserModele
        ' The overwrite prompt joins two resource strings on separate lines.
        btTemplate.TexteMessageEcraserModele = lang.MsgEcraserModele1 & vbCrLf & lang.MsgEcraserModele2
        btTemplate.TexteSupprimerModele = lang.SupprimerModele
        btTemplate.TexteMessageSupprimerModele = lang.MsgSupprimerModele

        btOK.Text = lang.OK
        btAnnuler.Text = lang.Annuler

        ' Options pour le champ DLG ouvrir pour les images
        OpenFileDialog1.Filter = lang.FichiersImage & " (*.bmp; *.jpg; *.gif; *.png)|*.bmp;*.jpg;*.gif;*.png"
    End Sub

#End Region

#Region "Gestion des types de classement / elements de la grille"


    ''' <summary>
    ''' Takes the channel at _NumeroCanal as a CanalClassement and returns its ranking type at
    ''' _TypeClassement; it expects the current channel to be of that type.
    ''' </summary>
    Private Function ObtenirTypeClassement() As CanalTypeClassement
        Dim MonCanalClassement As CanalClassement
        MonCanalClassement = MonParametreTV.MesCanaux(_NumeroCanal)
        Return MonCanalClassement.MesTypesClassement(_TypeClassement)
    End Function

    ''' <summary>
    ''' Looks up the grid element whose Id is _ElementGrille in the current ranking type and returns
    ''' Nothing when ObtenirIndexElementGrille reports -1.
    ''' </summary>
    Private Function ObtenirElementGrille() As ElementGrille
        Dim iElementGrille As CanalTypeClassement
        Dim Index As Integer
        iElementGrille = ObtenirTypeClassement()
        Index = iElementGrille.MesElementsGrille.ObtenirIndexElementGrille(_ElementGrille)
        If Index <> -1 Then Return iElementGrille.MesElementsGrille.ListeElementsGrille(Index)
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads the port, then the channel chain down to the grid element.
    ''' </summary>
    Private Sub LireDonnees()
        numPortLocal.Value = MonParametreTV.PortLocal
        LireDonneesCanal()
    End Sub

    ''' <summary>
    ''' Mirror of LireDonnees: the port, then the channel, ranking type and grid element currently
    ''' on screen.
    ''' </summary>
    Private Sub EcrireDonnees()
        MonParametreTV.PortLocal = numPortLocal.Value
        EcrireDonneesCanal()
    End Sub

    ' Gestion des canaux

    Private Sub LireDonneesCanal()
        ' Updating the field here is why EcrireDonneesCanal must run before this method on a
        ' switch; running it after would write to the new channel.
        _NumeroCanal = cbIndexCanal.SelectedValue
        chkActiverCanal.Checked = MonParametreTV.MesCanaux(_NumeroCanal).Activer
        ' Exact type comparison: only a channel whose runtime type is CanalClassement itself shows
        ' ranking-type data.
        If MonParametreTV.MesCanaux(_NumeroCanal).GetType Is GetType(CanalClassement) Then ' On lit les donnees canal specifiques au type de canal classement
            RemoveHandler cbTypeClassement.SelectedValueChanged, AddressOf cbTypeClassement_SelectedValueChanged
            ' Each channel opens on ranking type Id 0. The handler is detached because it would
            ' write the displayed type into the new channel using the old _TypeClassement;
            ' LireDonneesTypeClassement is then called directly.
            cbTypeClassement.SelectedValue = 0
            AddHandler cbTypeClassement.SelectedValueChanged, AddressOf cbTypeClassement_SelectedValueChanged
            LireDonneesTypeClassement()
        End If
    End Sub

    Private Sub EcrireDonneesCanal()
        ' The enable flag applies to every channel type; ranking data is written only for
        ' CanalClassement channels, matching the read path.
        MonParametreTV.MesCanaux(_NumeroCanal).Activer = chkActiverCanal.Checked
        If MonParametreTV.MesCanaux(_NumeroCanal).GetType Is GetType(CanalClassement) Then ' On écrit les donnees canal specifiques au type de canal classement
            EcrireDonneesTypeClassement()
        End If
    End Sub

    ' Gestion des types de classement

    Private Sub LireDonneesTypeClassement()

        Dim iLigne As Integer
        Dim iCanalTypeClassement As CanalTypeClassement

        ' Fixes the ranking type first, since ObtenirTypeClassement and every later step depend on
        ' it.
        _TypeClassement = cbTypeClassement.SelectedValue

        iCanalTypeClassement = ObtenirTypeClassement()

        ' Les colonnes affichées

        dgvColonnes.RowCount = iCanalTypeClassement.ListeColonnes.Count + 1

        ' RowCount is the column count plus one for the grid's new-row placeholder; the loop stops
        ' at RowCount - 2 to skip it. For example, 3 columns give RowCount 4 and rows 0 to 2.
        For iLigne = 0 To dgvColonnes.RowCount - 2

            ' The Tag holds the field name used when saving, and the Value holds only its caption;
            ' EcrireDonneesTypeClassement reads the Tag.
            dgvColonnes.Rows(iLigne).Cells(colChamp.Index).Tag = iCanalTypeClassement.ListeColonnes(iLigne).Nom
            dgvColonnes.Rows(iLigne).Cells(colChamp.Index).Value = FormMain.MesIntituleChamps(iCanalTypeClassement.ListeColonnes(iLigne).Nom)
            ' Text of the button cell that opens the field picker in dgvColonnes_CellClick.
            dgvColonnes.Rows(iLigne).Cells(colSelectionChamp.Index).Value = "..."
            dgvColonnes.Rows(iLigne).Cells(colLargeur.Index).Value = iCanalTypeClassement.ListeColonnes(iLigne).Largeur
            dgvColonnes.Rows(iLigne).Cells(colAlignement.Index).Value = iCanalTypeClassement.ListeColonnes(iLigne).Alignement

        Next

        ' Afficher Classement Deux Colonnes

        chkAfficherClassementDeuxColonnes.Checked = iCanalTypeClassement.AfficherClassementDeuxColonnes

        ' Nb de lignes par page

        numNbLignes.Value = iCanalTypeClassement.NombreLignes

        ' Page debut/fin et temporisation des pages

        numPageDebut.Value = iCanalTypeClassement.PageDebut
        ' Decimal up/down controls take the stored values; each value must lie within the
        ' control's Minimum/Maximum, otherwise the NumericUpDown throws.
        numPageFin.Value = iCanalTypeClassement.PageFin
        numTempoPage1.Value = iCanalTypeClassement.TempoPage1
        numTempoPageAutre.Value = iCanalTypeClassement.TempoPageAutre

        chkMasquerConcurrentSansPassage.Checked = iCanalTypeClassement.MasquerConcurrentSansPassage

        ' Les elements/zones de la grille (entete, ligne impaire, ligne paire, grille, panneau haut, panneau bas, colonne, meilleur tour)

        RemoveHandler lbTypeClassementElementGrille.SelectedValueChanged, AddressOf lbTypeClassementElementGrille_SelectedValueChanged
        ' Each ranking type opens on grid element Id 0 (top panel). The handler is detached
        ' because it would save the displayed element into the new ranking type before this read.
        lbTypeClassementElementGrille.SelectedValue = 0
        AddHandler lbTypeClassementElementGrille.SelectedValueChanged, AddressOf lbTypeClassementElementGrille_SelectedValueChanged

        LireDonneesElementGrille()

        ' Les images
        lbImages.Items.Clear()
        ' The list box holds the image paths as strings, and the write path saves each item's
        ' ToString.
        lbImages.Items.AddRange(iCanalTypeClassement.ListeImages.ToArray)
        rbAfficherToutesLesImages.Checked = iCanalTypeClassement.AfficherToutesLesImages
        numTempoAffichageImage.Value = iCanalTypeClassement.TempoAffichageImage
        ' Display time applies only when all images are shown, the same rule as
        ' rbAfficherToutesLesImages_CheckedChanged.
        numTempoAffichageImage.Enabled = rbAfficherToutesLesImages.Checked
        numLargeurMaximum.Value = iCanalTypeClassement.LargeurMaximumImage
        numHauteurMaximum.Value = iCanalTypeClassement.HauteurMaximumImage

        ' Les textes

        ' selectionner la langue du fichier xml
        cbLangue.SelectedValue = iCanalTypeClassement.Langue

        ' Texte Panneau Haut
        If iCanalTypeClassement.TextePanneauHaut <> "" Then
            ' An empty replacement text means "not replaced": the write path stores "" when the
            ' box is unchecked, so the text and the checkbox round-trip.
            chkRemplacerTextePanneauHaut.Checked = True
        Else
            chkRemplacerTextePanneauHaut.Checked = False
        End If
        ' The text is loaded even when empty, so the box starts blank when replacement is off.
        txtTextePanneauHaut.Text = iCanalTypeClassement.TextePanneauHaut

        ' Texte Panneau Bas
        If iCanalTypeClassement.TextePanneauBas <> "" Then
            chkRemplacerTextePanneauBas.Checked = True
        Else
            chkRemplacerTextePanneauBas.Checked = False
        End If
        txtTextePanneauBas.Text = iCanalTypeClassement.TextePanneauBas

    End Sub


    ''' <summary>
    ''' Rebuilds the current ranking type from the controls; called on ranking-type switches and,
    ''' through EcrireDonneesCanal, on channel switches and OK.
    ''' </summary>
    Private Sub EcrireDonneesTypeClassement()

        Dim iLigne As Integer
        Dim iColonnesClassement As ColonnesClassement
        Dim iCanalClassement As CanalTypeClassement

        iCanalClassement = ObtenirTypeClassement()

        ' The list is rebuilt from scratch, so the grid's row order becomes the column order and
        ' removed rows disappear.
        iCanalClassement.ListeColonnes.Clear()

        ' Les colonnes affichées

        For iLigne = 0 To dgvColonnes.RowCount - 2

            ' A new ColonnesClassement is created for each row, so entries in the list are never
            ' shared between rows.
            iColonnesClassement = New ColonnesClassement

            ' Vérifier que le champ à été rempli

            If dgvColonnes.Rows(iLigne).Cells(colChamp.Index).Tag Is Nothing Then
                ' Rows without a chosen field, including rows blanked by VerifierDoublon, are not
                ' saved.
                Continue For
            End If

            iColonnesClassement.Nom = dgvColonnes.Rows(iLigne).Cells(colChamp.Index).Tag.ToString
            ' Width and alignment come from cell values that dgvColonnes_RowValidating defaults to
            ' 10 and to the first alignment item when missing.
            iColonnesClassement.Largeur = dgvColonnes.Rows(iLigne).Cells(colLargeur.Index).Value
            iColonnesClassement.Alignement = dgvColonnes.Rows(iLigne).Cells(colAlignement.Index).Value

            iCanalClassement.ListeColonnes.Add(iColonnesClassement)

        Next

        ' Afficher Classement Deux Colonnes

        iCanalClassement.AfficherClassementDeuxColonnes = chkAfficherClassementDeuxColonnes.Checked

        ' Nb de lignes par page

        iCanalClassement.NombreLignes = numNbLignes.Value

        ' Page debut/fin et temporisation des pages

        iCanalClassement.PageDebut = numPageDebut.Value
        ' The Decimal control values are assigned straight to the ranking type's properties.
        iCanalClassement.PageFin = numPageFin.Value
        iCanalClassement.TempoPage1 = numTempoPage1.Value
        iCanalClassement.TempoPageAutre = numTempoPageAutre.Value

        iCanalClassement.MasquerConcurrentSansPassage = chkMasquerConcurrentSansPassage.Checked

        ' Les elements/zones de la grille (entete, ligne impaire, ligne paire, grille, panneau haut, panneau bas, colonne, meilleur tour)

        EcrireDonneesElementGrille()

        ' Les images
        iCanalClassement.ListeImages.Clear()
        ' The list box order becomes the saved image order, which the up/down image buttons
        ' rearrange.
        For iLigne = 0 To lbImages.Items.Count - 1
            iCanalClassement.ListeImages.Add(lbImages.Items(iLigne).ToString)
        Next
        iCanalClassement.AfficherToutesLesImages = rbAfficherToutesLesImages.Checked
        iCanalClassement.TempoAffichageImage = numTempoAffichageImage.Value
        iCanalClassement.LargeurMaximumImage = numLargeurMaximum.Value
        iCanalClassement.HauteurMaximumImage = numHauteurMaximum.Value

        ' Les textes

        iCanalClassement.Langue = cbLangue.SelectedValue.ToString

        ' Stores "" when the box is unchecked, which LireDonneesTypeClassement reads back as
        ' unchecked.
        iCanalClassement.TextePanneauHaut = If(chkRemplacerTextePanneauHaut.Checked, txtTextePanneauHaut.Text, "")

        ' Same convention for the bottom panel text.
        iCanalClassement.TextePanneauBas = If(chkRemplacerTextePanneauBas.Checked, txtTextePanneauBas.Text, "")

    End Sub

    ' Gestion des elements de la grille

    Private Sub LireDonneesElementGrille()

        ' Shows one grid element: enables the controls that apply to its type, then loads its
        ' font, size, style and colours.
        Dim iElementGrille As ElementGrille

        ' The Id, not the list position, is stored, because ObtenirElementGrille searches by Id.
        _ElementGrille = lbTypeClassementElementGrille.SelectedValue
        iElementGrille = ObtenirElementGrille()

        ' Grid and panel elements expose only the foreground colour; every other element type
        ' enables font, size, style and both colours.
        Select Case iElementGrille.TypeElement

            Case ElementGrille.EnumTypeElement.Grille
                cbTypeClassementElementGrillePolice.Enabled = False
                cbTypeClassementElementGrilleTaille.Enabled = False
                cbTypeClassementElementGrilleStyle.Enabled = False
                cbTypeClassementElementGrillePremierPlan.Enabled = True
                cbTypeClassementElementGrilleArrierePlan.Enabled = False
            Case ElementGrille.EnumTypeElement.PanneauBas, ElementGrille.EnumTypeElement.PanneauHaut
                cbTypeClassementElementGrillePolice.Enabled = False
                cbTypeClassementElementGrilleTaille.Enabled = False
                cbTypeClassementElementGrilleStyle.Enabled = False
                cbTypeClassementElementGrillePremierPlan.Enabled = True
                cbTypeClassementElementGrilleArrierePlan.Enabled = False
            Case Else
                cbTypeClassementElementGrillePolice.Enabled = True
                cbTypeClassementElementGrilleTaille.Enabled = True
                cbTypeClassementElementGrilleStyle.Enabled = True
                cbTypeClassementElementGrillePremierPlan.Enabled = True
                cbTypeClassementElementGrilleArrierePlan.Enabled = True

        End Select


        ' A stored font not among the installed family names falls back to "Microsoft Sans Serif";
        ' the write path applies the same rule.
        If cbTypeClassementElementGrillePolice.Items.Contains(iElementGrille.Police) = True Then
            cbTypeClassementElementGrillePolice.Text = iElementGrille.Police
        Else
            cbTypeClassementElementGrillePolice.Text = "Microsoft Sans Serif"
        End If
        ' Size goes through Text so that the value shows even if it is not in the 6 to 24 list.
        cbTypeClassementElementGrilleTaille.Text = iElementGrille.Taille.ToString
        ' Style Ids are Integer, so the stored FontStyle is converted with CInt to match them.
        cbTypeClassementElementGrilleStyle.SelectedValue = CInt(iElementGrille.Style)

        ' Affiche la couleur du premier plan
        RemoveHandler cbTypeClassementElementGrillePremierPlan.SelectedValueChanged, AddressOf cbTypeClassementElementGrillePremierPlan_SelectedValueChanged
        ' Detached because landing on the custom entry would raise PerformClick and open the
        ' colour dialog during loading. A value matching no entry leaves SelectedValue as Nothing,
        ' which the next check catches.
        cbTypeClassementElementGrillePremierPlan.SelectedValue = iElementGrille.PremierPlan
        ' Si la couleur n'est pas dans la liste, remet par defaut a empty
        If cbTypeClassementElementGrillePremierPlan.SelectedValue Is Nothing Then
            ' Unlisted colours are shown as the custom entry, while the button below keeps the
            ' real colour.
            cbTypeClassementElementGrillePremierPlan.SelectedValue = Color.Empty.ToArgb
        End If
        ' The button colour is what gets saved. For example, a stored custom orange shows the
        ' custom entry in the selector and orange on the button, and is written back unchanged.
        btTypeClassementElementGrillePremierPlan.BackColor = Color.FromArgb(iElementGrille.PremierPlan)
        ' The colour button follows the enabled state chosen for its selector above.
        btTypeClassementElementGrillePremierPlan.Enabled = cbTypeClassementElementGrillePremierPlan.Enabled
        AddHandler cbTypeClassementElementGrillePremierPlan.SelectedValueChanged, AddressOf cbTypeClassementElementGrillePremierPlan_SelectedValueChanged

        ' Affiche la couleur de l'arriere plan
        RemoveHandler cbTypeClassementElementGrilleArrierePlan.SelectedValueChanged, AddressOf cbTypeClassementElementGrillePremierPlan_SelectedValueChanged
        ' Same sequence for the background colour; the shared handler serves both selectors, so it
        ' is the one detached here.
        cbTypeClassementElementGrilleArrierePlan.SelectedValue = iElementGrille.ArrierePlan
        ' Si la couleur n'est pas dans la liste, remet par defaut a empty
        If cbTypeClassementElementGrilleArrierePlan.SelectedValue Is Nothing Then
            cbTypeClassementElementGrilleArrierePlan.SelectedValue = Color.Empty.ToArgb
        End If
        btTypeClassementElementGrilleArrierePlan.BackColor = Color.FromArgb(iElementGrille.ArrierePlan)
        btTypeClassementElementGrilleArrierePlan.Enabled = cbTypeClassementElementGrilleArrierePlan.Enabled
        AddHandler cbTypeClassementElementGrilleArrierePlan.SelectedValueChanged, AddressOf cbTypeClassementElementGrillePremierPlan_SelectedValueChanged


    End Sub

    ''' <summary>
    ''' Writes the displayed element back into the object returned by ObtenirElementGrille for the
    ''' current _ElementGrille.
    ''' </summary>
    Private Sub EcrireDonneesElementGrille()

        Dim iElementGrille As ElementGrille

        iElementGrille = ObtenirElementGrille()

        ' Only names found among the installed fonts are kept; anything else is saved as
        ' "Microsoft Sans Serif".
        If cbTypeClassementElementGrillePolice.Items.Contains(cbTypeClassementElementGrillePolice.Text) = True Then
            iElementGrille.Police = cbTypeClassementElementGrillePolice.Text
        Else
            iElementGrille.Police = "Microsoft Sans Serif"
        End If
        ' Integer.TryParse writes straight into Taille. On failure, e.g. text "abc", it yields 0,
        ' and the line then sets 14.
        If Integer.TryParse(cbTypeClassementElementGrilleTaille.Text, iElementGrille.Taille) = False Then iElementGrille.Taille = 14
        ' Saves the selected FontStyle Id.
        iElementGrille.Style = cbTypeClassementElementGrilleStyle.SelectedValue
        ' Colours are taken from the buttons, not the selectors, because the button also holds
        ' custom colours picked in the dialog.
        iElementGrille.PremierPlan = btTypeClassementElementGrillePremierPlan.BackColor.ToArgb
        iElementGrille.ArrierePlan = btTypeClassementElementGrilleArrierePlan.BackColor.ToArgb

    End Sub

#End Region

#Region "Evenements lies aux controles"

    ' Canal

    Private Sub cbNumeroCanal_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbIndexCanal.SelectedValueChanged
        ' Write before read. Switching from Canal 1 to Canal 3 saves the controls into
        ' MesCanaux(0), because _NumeroCanal is still 0, then loads MesCanaux(2).
        EcrireDonneesCanal()
        LireDonneesCanal()
    End Sub

    Private Sub cbTypeClassement_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbTypeClassement.SelectedValueChanged
        ' Same write-then-read step for ranking types, within the current channel.
        EcrireDonneesTypeClassement()
        LireDonneesTypeClassement()
    End Sub

    Private Sub lbTypeClassementElementGrille_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbTypeClassementElementGrille.SelectedValueChanged
        ' Same write-then-read step for grid elements; _ElementGrille still holds the previous Id
        ' during the write.
        EcrireDonneesElementGrille()
        LireDonneesElementGrille()
    End Sub

    Private Sub chkActiverCanal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActiverCanal.CheckedChanged
        ' The channel's settings panel is usable only while the channel is enabled.
        PanelActiverCanal.Enabled = chkActiverCanal.Checked
    End Sub

#End Region


    Private Sub dgvColonnes_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvColonnes.CellClick
        ' Only clicks on the "..." cell of a data row open the field picker; header clicks (row
        ' -1) and other columns are ignored.
        If e.RowIndex = -1 OrElse e.ColumnIndex <> colSelectionChamp.Index Then
            Return
        End If

        AfficherSelectionColonne(e.RowIndex)
    End Sub

    Private Sub AfficherSelectionColonne(ByVal RowIndex As Integer)
        Dim FormModeleColonnesInst As FormModeleColonnes = New FormModeleColonnes(Nothing, 2, FormModeleColonnes.ModeAffichage.Normal, Nothing)
        Dim MyItemStringString As ComboItemStringString

        ' A cancelled picker leaves the row untouched.
        If FormModeleColonnesInst.ShowDialog = DialogResult.OK Then
            ' The picked item is a ComboItemStringString whose Id is a field name and whose Valeur
            ' is its caption.
            MyItemStringString = FormModeleColonnesInst.clbColonnes.SelectedItem
            If FormModeleColonnesInst.clbColonnes.SelectedItem Is Nothing = False Then
                ' Tag gets the field name used for saving, and Value gets the caption shown in the
                ' cell.
                dgvColonnes.Rows(RowIndex).Cells(colChamp.Index).Tag = MyItemStringString.Id
                dgvColonnes.Rows(RowIndex).Cells(colChamp.Index).Value = MyItemStringString.Valeur
            End If
            ' Runs even when nothing was picked, so a row that already held a duplicate is also
            ' blanked.
            VerifierDoublon(RowIndex)
        End If
        ' The dialog is closed and disposed whatever the result.
        FormModeleColonnesInst.Close()
        FormModeleColonnesInst.Dispose()


    End Sub

    ''' <summary>
    ''' Vérifier la colonne sélectionnée n'existe pas, sinon mettre à blanc.
    ''' </summary>
    ''' <param name="RowIndex"></param>
    ''' <remarks></remarks>
    Private Sub VerifierDoublon(ByVal RowIndex As Integer)
        ' Compares field names through the Tag over the real rows only (up to RowCount - 2). The
        ' first other row with the same name blanks the edited row, which the save path then
        ' skips.
        Dim iLigne As Integer

        For iLigne = 0 To dgvColonnes.RowCount - 2
            If iLigne <> RowIndex AndAlso dgvColonnes.Rows(iLigne).Cells(colChamp.Index).Tag IsNot Nothing AndAlso dgvColonnes.Rows(RowIndex).Cells(colChamp.Index).Tag IsNot Nothing _
                AndAlso dgvColonnes.Rows(iLigne).Cells(colChamp.Index).Tag.ToString = dgvColonnes.Rows(RowIndex).Cells(colChamp.Index).Tag.ToString Then
                dgvColonnes.Rows(RowIndex).Cells(colChamp.Index).Tag = Nothing
                dgvColonnes.Rows(RowIndex).Cells(colChamp.Index).Value = Nothing
                Exit For
            End If
        Next
    End Sub

    Private Sub dgvColonnes_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvColonnes.CellMouseDown
        ' ColumnIndex -1 is the row header: editing is switched to F2/keystroke and the current
        ' edit is ended, so a click selects the whole row for the move buttons. A click on a cell
        ' uses EditOnEnter so that it starts editing at once.
        If e.ColumnIndex = -1 Then
            dgvColonnes.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            dgvColonnes.EndEdit()
        Else
            dgvColonnes.EditMode = DataGridViewEditMode.EditOnEnter
        End If
    End Sub

    ' Donner un format par defaut au colonne Alignement
    Private Sub dgvColonnes_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvColonnes.DataError
        ' The error is cancelled only for the alignment column, e.g. a stored value matching none
        ' of the Ids 0, 1 or 2; other columns keep the grid's default error handling.
        If e.ColumnIndex = colAlignement.Index Then
            e.Cancel = True
        End If
    End Sub

    Private Sub dgvColonnes_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvColonnes.EditingControlShowing
        ' F4 drops down a combo box, so an alignment cell opens its list on the first click.
        If e.Control.GetType Is GetType(DataGridViewComboBoxEditingControl) Then
            SendKeys.Send("{F4}")
        End If
    End Sub

    Private Sub dgvColonnes_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvColonnes.RowsAdded
        ' Every new row, including the placeholder, gets the "..." text on its picker button.
        dgvColonnes.Rows(e.RowIndex).Cells(colSelectionChamp.Index).Value = "..."
    End Sub

    Private Sub dgvColonnes_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvColonnes.RowValidating
        ' The error text is cleared first, then missing values are filled before the row is
        ' accepted.
        With dgvColonnes.Rows(e.RowIndex)

            .ErrorText = ""

            ' The placeholder row is never given defaults.
            If .IsNewRow = True Then Exit Sub

            ' Définir une largeur par defaut pour la largeur
            Dim Largeur As Integer
            ' Widths that are empty, not an integer, or ≤ 0 become 10. For example, "-5" and "abc"
            ' both become 10.
            If .Cells(colLargeur.Index).Value Is Nothing OrElse Integer.TryParse(.Cells(colLargeur.Index).Value.ToString, Largeur) = False OrElse Largeur <= 0 Then
                .Cells(colLargeur.Index).Value = 10
            End If

            ' Définir un alignement par defaut pour le champ alignement
            If .Cells(colAlignement.Index).Value Is Nothing Then
                ' Item 0 of the bound alignment array is the Gauche entry, whose Id is 0.
                .Cells(colAlignement.Index).Value = DirectCast(colAlignement.Items(0), ComboItemIntString).Id
            End If
        End With

    End Sub

    Private Sub dgvColonnes_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvColonnes.SelectionChanged
        ' Move buttons need a selected real row, not the placeholder.
        If dgvColonnes.SelectedRows.Count = 0 OrElse dgvColonnes.SelectedRows(0).IsNewRow = True Then
            btColonneHaut.Enabled = False
            btColonneBas.Enabled = False
        Else
            ' Up is possible from any row below the first.
            If dgvColonnes.SelectedRows(0).Index > 0 Then
                btColonneHaut.Enabled = True
            Else
                btColonneHaut.Enabled = False
            End If
            ' The last real row is RowCount - 2. With 3 real rows (RowCount 4), row 2 has no Down,
            ' since 2 < 2 is false.
            If dgvColonnes.SelectedRows(0).Index < dgvColonnes.RowCount - 2 Then
                btColonneBas.Enabled = True
            Else
                btColonneBas.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both move buttons; the sender chooses the direction.
    ''' </summary>
    Private Sub btColonneHaut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btColonneHaut.Click, btColonneBas.Click

        Dim LigneDestination As Integer
        ' Values and tags are saved by column, because removing the row discards its cells.
        Dim MyArrayValue(dgvColonnes.ColumnCount - 1) As Object
        Dim MyArrayTag(dgvColonnes.ColumnCount - 1) As Object
        Dim iColonne As Integer

        ' Works only with exactly one selected row.
        If dgvColonnes.SelectedRows.Count <> 1 Then Exit Sub

        ' The Tag is copied along with the value, so the field name used for saving moves with the
        ' row.
        For iColonne = 0 To dgvColonnes.ColumnCount - 1
            MyArrayValue(iColonne) = dgvColonnes.SelectedRows(0).Cells(iColonne).Value
            MyArrayTag(iColonne) = dgvColonnes.SelectedRows(0).Cells(iColonne).Tag
        Next

        ' The selection handler enables Up only when index > 0 and Down only when not on the last
        ' real row, so the target index stays among real rows.
        If sender Is btColonneHaut Then
            LigneDestination = dgvColonnes.SelectedRows(0).Index - 1
        Else
            LigneDestination = dgvColonnes.SelectedRows(0).Index + 1
        End If

        ' On supprime la ligne
        dgvColonnes.Rows.RemoveAt(dgvColonnes.SelectedRows(0).Index)

        ' On réinsère la ligne
        dgvColonnes.Rows.Insert(LigneDestination, 1)

        ' On met les valeurs
        For iColonne = 0 To dgvColonnes.ColumnCount - 1
            ' The inserted blank row at the target index receives the saved values and tags.
            dgvColonnes.Rows(LigneDestination).Cells(iColonne).Value = MyArrayValue(iColonne)
            dgvColonnes.Rows(LigneDestination).Cells(iColonne).Tag = MyArrayTag(iColonne)
        Next

        ' The moved row is reselected so that it can be moved again and the button states update.
        dgvColonnes.ClearSelection()
        dgvColonnes.Rows(LigneDestination).Selected = True

    End Sub


    ''' <summary>
    ''' Maps a selector choice to the button colour; the custom entry opens the colour dialog
    ''' instead through PerformClick on the matching button.
    ''' </summary>
    Private Sub cbTypeClassementElementGrillePremierPlan_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTypeClassementElementGrillePremierPlan.SelectedValueChanged, cbTypeClassementElementGrilleArrierePlan.SelectedValueChanged
        Dim iChoix As Integer
        If sender Is cbTypeClassementElementGrillePremierPlan Then
            iChoix = cbTypeClassementElementGrillePremierPlan.SelectedValue
            ' Comparing with Color.Empty.ToArgb picks out the custom entry added last to the
            ' colour lists.
            If iChoix <> Color.Empty.ToArgb Then
                btTypeClassementElementGrillePremierPlan.BackColor = Color.FromArgb(iChoix)
            Else
                btTypeClassementElementGrillePremierPlan.PerformClick()
            End If
        Else
            iChoix = cbTypeClassementElementGrilleArrierePlan.SelectedValue
            If iChoix <> Color.Empty.ToArgb Then
                btTypeClassementElementGrilleArrierePlan.BackColor = Color.FromArgb(iChoix)
            Else
                btTypeClassementElementGrilleArrierePlan.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The dialog opens on the button's current colour. On OK, the button takes the colour and the
    ''' selector moves to the custom entry with its handler detached, since that entry would
    ''' otherwise reopen the dialog. Cancel changes nothing.
    ''' </summary>
    Private Sub btTypeClassementElementGrillePremierPlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTypeClassementElementGrillePremierPlan.Click, btTypeClassementElementGrilleArrierePlan.Click
        If sender Is btTypeClassementElementGrillePremierPlan Then
            ColorDialog1.Color = btTypeClassementElementGrillePremierPlan.BackColor
        Else
            ColorDialog1.Color = btTypeClassementElementGrilleArrierePlan.BackColor
        End If

        ' After OK the picked colour is on the button, which is the value
        ' EcrireDonneesElementGrille saves.
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            If sender Is btTypeClassementElementGrillePremierPlan Then
                btTypeClassementElementGrillePremierPlan.BackColor = ColorDialog1.Color
                RemoveHandler cbTypeClassementElementGrillePremierPlan.SelectedValueChanged, AddressOf cbTypeClassementElementGrillePremierPlan_SelectedValueChanged
                cbTypeClassementElementGrillePremierPlan.SelectedValue = Color.Empty.ToArgb
                AddHandler cbTypeClassementElementGrillePremierPlan.SelectedValueChanged, AddressOf cbTypeClassementElementGrillePremierPlan_SelectedValueChanged
            Else
                btTypeClassementElementGrilleArrierePlan.BackColor = ColorDialog1.Color
                RemoveHandler cbTypeClassementElementGrilleArrierePlan.SelectedValueChanged, AddressOf cbTypeClassementElementGrillePremierPlan_SelectedValueChanged
                cbTypeClassementElementGrilleArrierePlan.SelectedValue = Color.Empty.ToArgb
                AddHandler cbTypeClassementElementGrilleArrierePlan.SelectedValueChanged, AddressOf cbTypeClassementElementGrillePremierPlan_SelectedValueChanged
            End If

        End If
    End Sub


    ''' <summary>
    ''' Delete works on any selection, but moving needs exactly one selected image.
    ''' </summary>
    Private Sub lbImages_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbImages.SelectedIndexChanged
        If lbImages.SelectedIndices.Count > 0 Then
            btImageSupprimer.Enabled = True
        Else
            btImageSupprimer.Enabled = False
        End If
        If lbImages.SelectedIndices.Count = 1 Then
            btImageHaut.Enabled = True
            btImageBas.Enabled = True
        Else
            btImageHaut.Enabled = False
            btImageBas.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' One handler serves add, delete, up and down, branching on the sender.
    ''' </summary>
    Private Sub btImageAjouter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImageHaut.Click, btImageBas.Click, btImageAjouter.Click, btImageSupprimer.Click
        Dim iLigne As Integer
        Dim Temp As String
        If sender Is btImageAjouter Then
            ' Every returned file name is appended, so one or several selected files are handled
            ' alike.
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                For iLigne = 0 To OpenFileDialog1.FileNames.Length - 1
                    lbImages.Items.Add(OpenFileDialog1.FileNames(iLigne))
                Next
            End If
            ' Returns early after adding, so no other branch runs for the add button.
            Return
        ElseIf sender Is btImageSupprimer Then
            ' SelectedIndices is in ascending order; removing from the last one down keeps the
            ' remaining indices valid.
            For iLigne = lbImages.SelectedIndices.Count - 1 To 0 Step -1
                lbImages.Items.RemoveAt(lbImages.SelectedIndices(iLigne))
            Next
        ElseIf sender Is btImageHaut Then
            ' Moves the item up by removing it and reinserting it one place higher, then reselects
            ' it so it can be moved again.
            If lbImages.SelectedIndex > 0 Then
                iLigne = lbImages.SelectedIndex
                Temp = lbImages.Items(iLigne).ToString
                lbImages.Items.RemoveAt(iLigne)
                lbImages.Items.Insert(iLigne - 1, Temp)
                lbImages.SelectedIndex = iLigne - 1
            End If
        ElseIf sender Is btImageBas Then
            ' Moves the item down only when one is selected and it is not the last.
            If lbImages.SelectedIndex <> -1 AndAlso lbImages.SelectedIndex < lbImages.Items.Count - 1 Then
                iLigne = lbImages.SelectedIndex
                Temp = lbImages.Items(iLigne).ToString
                lbImages.Items.RemoveAt(iLigne)
                lbImages.Items.Insert(iLigne + 1, Temp)
                lbImages.SelectedIndex = iLigne + 1
            End If
        End If

    End Sub

    ''' <summary>
    ''' Display time applies only to the show-all-images mode.
    ''' </summary>
    Private Sub rbAfficherToutesLesImages_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAfficherToutesLesImages.CheckedChanged
        numTempoAffichageImage.Enabled = rbAfficherToutesLesImages.Checked
    End Sub

    ''' <summary>
    ''' The text box is made read-only rather than cleared, so its text stays visible; the write
    ''' path discards it when the box is unchecked.
    ''' </summary>
    Private Sub chkRemplacerTextePanneauHaut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRemplacerTextePanneauHaut.CheckedChanged, chkRemplacerTextePanneauBas.CheckStateChanged
        If sender Is chkRemplacerTextePanneauHaut Then
            txtTextePanneauHaut.ReadOnly = Not chkRemplacerTextePanneauHaut.Checked
        Else
            txtTextePanneauBas.ReadOnly = Not chkRemplacerTextePanneauBas.Checked
        End If
    End Sub

    ''' <summary>
    ''' Switches of channel, ranking type or grid element have already written their data into
    ''' MonParametreTV; this writes the port and the selection currently on screen.
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        EcrireDonnees()
    End Sub
End Class
