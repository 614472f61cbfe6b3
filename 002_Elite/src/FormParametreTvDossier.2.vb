Imports Syvivex.Fonctions

Partial Public Class FormParametreTvDossier
    Inherits System.Windows.Forms.Form


    Private Sub AfficherTexteCulture()
        ' One list is cleared and refilled for several controls. Each control gets its own ToArray
        ' copy, so a later Clear does not empty a control that is already bound.
        Dim MesItemsComboBox As New List(Of ComboItemIntString)
        Dim MesItemsLangues As New List(Of ComboItemStringString)
        Dim LesCultures() As String
        Dim i As Integer

        Dim InstalledFontCollection As New Drawing.Text.InstalledFontCollection
        Dim MesNouveauxNoeuds As New List(Of TreeNode)


        ' Noeud racine TV
        Me.Text = My.Resources.lang.AffichageTV
        MesNouveauxNoeuds.Add(CreerNoeudRacine(ParametresTvDossier.EnumTypeClassement.MT, My.Resources.lang.ClassementMeilleurTour))
        MesNouveauxNoeuds.Add(CreerNoeudRacine(ParametresTvDossier.EnumTypeClassement.NT, My.Resources.lang.ClassementNbTour))
        MesNouveauxNoeuds.Add(CreerNoeudRacine(ParametresTvDossier.EnumTypeClassement.MT3, My.Resources.lang.ClassementMoyenne3MeilleurTour))
        tvMenu.Nodes.AddRange(MesNouveauxNoeuds.ToArray)



        ' Type classement Element Grille
        lblTypeClassementSelectionnerElement.Text = My.Resources.lang.SelectionnerElement & " :"

        ' The items are listed in display order, not Id order. The Id, from 0 to 30, is the value
        ' returned by SelectedValue.
        With MesItemsComboBox
            .Clear()
            .Add(New ComboItemIntString(0, My.Resources.lang.PanneauHaut))
            .Add(New ComboItemIntString(11, My.Resources.lang.PanneauBas))
            .Add(New ComboItemIntString(1, My.Resources.lang.HeureJour))
            .Add(New ComboItemIntString(4, My.Resources.lang.NomCourse))
            .Add(New ComboItemIntString(2, My.Resources.lang.TempsEcoule))
            .Add(New ComboItemIntString(3, My.Resources.lang.TempsTourRestant))
            .Add(New ComboItemIntString(12, My.Resources.lang.MeilleurTour))
            .Add(New ComboItemIntString(28, My.Resources.lang.HistoriqueMessagesTV))
            .Add(New ComboItemIntString(27, My.Resources.lang.MessageCentre))
            .Add(New ComboItemIntString(5, My.Resources.lang.EnteteColonne))
            .Add(New ComboItemIntString(8, My.Resources.lang.Grille))
            .Add(New ComboItemIntString(6, My.Resources.lang.LigneImpaire))
            .Add(New ComboItemIntString(7, My.Resources.lang.LignePaire))
            .Add(New ComboItemIntString(9, My.Resources.lang.Colonne & " : " & FormMain.MesIntitulesChamps("Position")))
            .Add(New ComboItemIntString(10, My.Resources.lang.Colonne & " : " & FormMain.MesIntitulesChamps("Numero")))
            .Add(New ComboItemIntString(13, My.Resources.lang.MeilleurTempsPersonnel))
            .Add(New ComboItemIntString(14, My.Resources.lang.MeilleurTempsGlobal))
            .Add(New ComboItemIntString(15, My.Resources.lang.EntreeStand))
            .Add(New ComboItemIntString(16, My.Resources.lang.SortieStand))
            .Add(New ComboItemIntString(29, My.Resources.lang.BoucleJoker))
            .Add(New ComboItemIntString(17, My.Resources.lang.PassageTeteCourse))
            .Add(New ComboItemIntString(30, My.Resources.lang.PassageSafetyCar))
            .Add(New ComboItemIntString(18, My.Resources.lang.CouleurCategorie & " 1"))
            .Add(New ComboItemIntString(19, My.Resources.lang.CouleurCategorie & " 2"))
            .Add(New ComboItemIntString(20, My.Resources.lang.CouleurCategorie & " 3"))
            .Add(New ComboItemIntString(21, My.Resources.lang.CouleurCategorie & " 4"))
            .Add(New ComboItemIntString(22, My.Resources.lang.CouleurCategorie & " 5"))
            .Add(New ComboItemIntString(23, My.Resources.lang.CouleurCategorie & " 6"))
            .Add(New ComboItemIntString(24, My.Resources.lang.CouleurCategorie & " 7"))
            .Add(New ComboItemIntString(25, My.Resources.lang.CouleurCategorie & " 8"))
            .Add(New ComboItemIntString(26, My.Resources.lang.CouleurCategorie & " 9"))
        End With

        With lbTypeClassementElementGrille
            ' Setting DataSource selects the first item. The handler is detached so that selection
            ' does not run before any data is loaded.
            RemoveHandler .SelectedValueChanged, AddressOf lbTypeClassementElementGrille_SelectedValueChanged
            .ValueMember = "Id"
            .DisplayMember = "Valeur"
            .DataSource = MesItemsComboBox.ToArray
            AddHandler .SelectedValueChanged, AddressOf lbTypeClassementElementGrille_SelectedValueChanged
        End With

        ' Type classement Element Grille Police
        lblTypeClassementElementGrillePolice.Text = My.Resources.lang.Police & " :"

        For Each Font As Drawing.FontFamily In InstalledFontCollection.Families
            cbTypeClassementElementGrillePolice.Items.Add(Font.Name)
        Next

        ' Type classement Element Grille Taille
        lblTypeClassementElementGrilleTaille.Text = My.Resources.lang.Taille & " :"

        ' Type classement Element Grille Style
        lblTypeClassementElementGrilleStyle.Text = My.Resources.lang.Style & " :"
        With MesItemsComboBox
            .Clear()
            .Add(New ComboItemIntString(0, My.Resources.lang.Normal))
            .Add(New ComboItemIntString(1, My.Resources.lang.Gras))
            .Add(New ComboItemIntString(2, My.Resources.lang.Italique))
        End With
        With cbTypeClassementElementGrilleStyle
            .ValueMember = "Id"
            .DisplayMember = "Valeur"
            .DataSource = MesItemsComboBox.ToArray
        End With

        ' Type classement Element Grille Premier plan
        lblTypeClassementElementGrillePremierPlan.Text = My.Resources.lang.PremierPlan & " :"

        ' Type classement Element Grille Arrière-plan
        lblTypeClassementElementGrilleArrierePlan.Text = My.Resources.lang.ArrierePlan & " :"

        ' Langue
        lblLangue.Text = My.Resources.lang.Langue & " :"

        LesCultures = Settings.ObtenirLangues()
        With MesItemsLangues
            .Clear()
            For i = 0 To LesCultures.Length - 1
                Dim CultureInfo As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo(LesCultures(i))
                ' Title-casing with the invariant culture capitalises each native language name
                ' for display, for example "français" becomes "Français".
                MesItemsLangues.Add(New ComboItemStringString(LesCultures(i), Globalization.CultureInfo.InvariantCulture.TextInfo.ToTitleCase(CultureInfo.NativeName)))
            Next

            With cbLangue
                .ValueMember = "Id"
                .DisplayMember = "Valeur"
                .DataSource = MesItemsLangues.ToArray
            End With
        End With

        ' Types classements communs entre le dossier et les autres panels
        chkRemplacerTextePanneauHaut.Text = My.Resources.lang.RemplacerTextePanneauHaut & " :"
        chkRemplacerTextePanneauBas.Text = My.Resources.lang.RemplacerTextePanneauBas & " :"
        chkAfficherCouleursCategories.Text = My.Resources.lang.AfficherCouleursCategorie
        chkMasquerConcurrentSansPassage.Text = My.Resources.lang.MasquerConcurrentSansPassage
        chkActiverCanal.Text = My.Resources.lang.ActiverCanal


        ' Onglet Colonnes
        tpColonnes.Text = My.Resources.lang.Colonnes
        lblAjouterSupprimerColonnes.Text = My.Resources.lang.AjoutSuppColonne

        ' Types Classements Clone
        colChamp.HeaderText = My.Resources.lang.Champ
        colSelectionChamp.HeaderText = ""
        colLargeur.HeaderText = My.Resources.lang.Largeur
        colAlignement.HeaderText = My.Resources.lang.Alignement

        With MesItemsComboBox
            .Clear()
            ' The Ids do not follow the display order: Droite is 2 and Centre is 1.
            .Add(New ComboItemIntString(0, My.Resources.lang.Gauche))
            .Add(New ComboItemIntString(2, My.Resources.lang.Droite))
            .Add(New ComboItemIntString(1, My.Resources.lang.Centre))
        End With
        With colAlignement
            .ValueMember = "Id"
            .DisplayMember = "Valeur"
            .DataSource = MesItemsComboBox.ToArray
        End With
        colModeImage.HeaderText = My.Resources.lang.Image

        ' Types classements DOSSIER
        chkAfficherPassageTour.Text = My.Resources.lang.AfficherPassagesTour
        chkAfficherClassementDeuxColonnes.Text = My.Resources.lang.Afficher2Colonnes
        chkAfficherPassagesDroite.Text = My.Resources.lang.AfficherPassages & " (" & My.Resources.lang.Droite & ")"
        chkNom.Text = FormMain.MesIntitulesChamps("Nom")
        chkTpsTour.Text = FormMain.MesIntitulesChamps("TpsTour")
        chkNbTour.Text = FormMain.MesIntitulesChamps("NbTour")
        chkAfficherMeilleursSecteurs.Text = My.Resources.lang.AfficherMeilleursSecteurs
        chkAfficherResultatCalcule.Text = My.Resources.lang.AfficherResultatCalcule


        ' Onglet Options
        tpOptions.Text = My.Resources.lang.Options

        lblNbLignes.Text = My.Resources.lang.NbLignes & " :"
        lblPageDebut.Text = My.Resources.lang.PageDebut & " :"
        lblPageFin.Text = My.Resources.lang.PageFin & " :"
        lblTempoPage1.Text = My.Resources.lang.TempoPage1 & " :"
        lblTempoPageAutre.Text = My.Resources.lang.TempoPageAutre & " :"
        chkActiverTracking.Text = My.Resources.lang.ActiverTracking
        lblTailleCircuit.Text = My.Resources.lang.LargeurCircuit & " :"
        lblFacteurZoom.Text = My.Resources.lang.FacteurZoom & " :"
        chkAfficherTempsSeconde.Text = My.Resources.lang.AfficherTempsSeconde
        chkFiltreConcurrent.Text = My.Resources.lang.FiltreConcurrent
        lblCategorie.Text = FormMain.MesIntitulesChamps("Categorie") & " :"
        chkActiverMessagesPage.Text = My.Resources.lang.ActiverMessagesPage
        lblTailleMessagesPage.Text = My.Resources.lang.LargeurMessages & " :"

        ' Messages
        chkActiverMessages.Text = My.Resources.lang.ActiverMessages
        lblNombreMessages.Text = My.Resources.lang.NombreMessages & " :"
        lblDureeMessage.Text = My.Resources.lang.DureeAffichage
        lblAlignementMessages.Text = My.Resources.lang.Alignement & " :"
        With MesItemsComboBox
            .Clear()
            .Add(New ComboItemIntString(0, My.Resources.lang.Centre))
            .Add(New ComboItemIntString(1, My.Resources.lang.Panneau & " (" & My.Resources.lang.Haut & ")"))
            .Add(New ComboItemIntString(2, My.Resources.lang.Classement & " (" & My.Resources.lang.Haut & ")"))
            .Add(New ComboItemIntString(3, My.Resources.lang.Classement & " (" & My.Resources.lang.Centre & ")"))
            .Add(New ComboItemIntString(4, My.Resources.lang.Classement & " (" & My.Resources.lang.Bas & ")"))
            .Add(New ComboItemIntString(5, My.Resources.lang.Panneau & " (" & My.Resources.lang.Bas & ")"))
        End With
        With cbAlignementMessages
            .ValueMember = "Id"
            .DisplayMember = "Valeur"
            .DataSource = MesItemsComboBox.ToArray
        End With

        ' Résultats calculés
        lblAfficherResultatCalcule.Text = My.Resources.lang.AfficherResultatCalcule & " :"
        rbFusion.Text = My.Resources.lang.Fusion
        rbChampionnat.Text = My.Resources.lang.Championnat

        ' Rubrique Image de Section
        gbImagesPerso.Text = My.Resources.lang.ImagePerso
        lblSelectionnerImage.Text = My.Resources.lang.ImagePerso & " :"
        For i = 1 To 3
            cbSelectionnerImage.Items.Add(My.Resources.lang.ImagePerso & " " & i.ToString)
        Next
        RemoveHandler cbSelectionnerImage.SelectedIndexChanged, AddressOf cbSelectionnerImage_SelectedIndexChanged
        ' The first image is selected without running the handler, because nothing is loaded yet.
        cbSelectionnerImage.SelectedIndex = 0
        AddHandler cbSelectionnerImage.SelectedIndexChanged, AddressOf cbSelectionnerImage_SelectedIndexChanged
        lblCheminImage.Text = My.Resources.lang.CheminImage & " :"
        lblDureeAffichage.Text = My.Resources.lang.DureeAffichage
        lblImagePersoLargeurMax.Text = My.Resources.lang.LargeurMaxImagePerso & " :"

        ' ButtonModele
        btTemplate.TexteBouton = My.Resources.lang.Modeles
        btTemplate.TexteMenuCharger = My.Resources.lang.Charger
        btTemplate.TexteMenuSauvegarder = My.Resources.lang.Sauvegarder
        btTemplate.TexteMenuSupprimer = My.Resources.lang.Supprimer
        btTemplate.TexteNouveauModele = My.Resources.lang.NouveauModele
        btTemplate.TexteMessageNouveauModele = My.Resources.lang.MsgNouveauModele
        btTemplate.TexteEcraserModele = My.Resources.lang.EcraserModele
        btTemplate.TexteMessageEcraserModele = My.Resources.lang.MsgEcraserModele1 & vbCrLf & My.Resources.lang.MsgEcraserModele2
        btTemplate.TexteSupprimerModele = My.Resources.lang.SupprimerModele
        btTemplate.TexteMessageSupprimerModele = My.Resources.lang.MsgSupprimerModele

        ' Bouton Standard
        btOK.Text = My.Resources.lang.OK
        btAnnuler.Text = My.Resources.lang.Annuler
        btAppliquer.Text = My.Resources.lang.Appliquer

        ' A file dialog filter is a description and its patterns separated by "|".
        OpenFileDialog1.Filter = My.Resources.lang.FichiersImage & " (*.bmp; *.jpg; *.gif; *.png)|*.bmp;*.jpg;*.gif;*.png"
    End Sub

    Private Function CreerNoeudRacine(ByVal TypeClassement As ParametresTvDossier.EnumTypeClassement, ByVal Texte As String) As TreeNode
        Dim MonNouveauNoeud As TreeNode

        MonNouveauNoeud = New TreeNode(Texte, 2, 2)
        ' Concatenating the enum gives its numeric value, for example "TypeClassement0".
        MonNouveauNoeud.Name = "TypeClassement" & TypeClassement
        ' LireDonnees reads this integer back from the parent of the selected node.
        MonNouveauNoeud.Tag = CInt(TypeClassement)
        CreerNoeudsEnfants(MonNouveauNoeud)

        Return MonNouveauNoeud
    End Function

    Private Sub CreerNoeudsEnfants(ByVal Noeud As TreeNode)
        Dim i As Integer
        Dim NewTreeNode As TreeNode

        ' Each child Tag must be "Canal" followed by 1 to 10, "Options" or "PolicesCouleurs".
        ' ObtenirNomPanel and the by-name method lookup depend on these exact strings.
        For i = 1 To 10
            NewTreeNode = New TreeNode(My.Resources.lang.Canal & " " & i.ToString, 8, 8)
            NewTreeNode.Tag = "Canal" & CStr(i)
            Noeud.Nodes.Add(NewTreeNode)
        Next

        NewTreeNode = New TreeNode(My.Resources.lang.Options, 13, 13)
        NewTreeNode.Tag = "Options"
        Noeud.Nodes.Add(NewTreeNode)

        NewTreeNode = New TreeNode(My.Resources.lang.PolicesCouleurs, 12, 12)
        NewTreeNode.Tag = "PolicesCouleurs"
        Noeud.Nodes.Add(NewTreeNode)

    End Sub

    Private Sub tvMenu_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvMenu.AfterSelect
        ' Panels are hidden and shown below. This keeps them from being redrawn until
        ' ResumeDrawing.
        API.SuspendDrawing(Me)

        ' The edits shown for the previous node are written back before the controls are reset and
        ' reloaded below. Doing this later would save the new node's values, or the reset ones,
        ' into the old node.
        If _NoeudPrecedent IsNot Nothing Then
            EcrireDonnees(_NoeudPrecedent)
        End If
        pPolicesCouleurs.Visible = False
        pOptions.Visible = False
        pCanal.Visible = False

        RemoveHandler lbTypeClassementElementGrille.SelectedValueChanged, AddressOf lbTypeClassementElementGrille_SelectedValueChanged
        ' The element list goes back to its first Id without running its handler.
        lbTypeClassementElementGrille.SelectedValue = 0
        AddHandler lbTypeClassementElementGrille.SelectedValueChanged, AddressOf lbTypeClassementElementGrille_SelectedValueChanged

        tcCanal.SelectedIndex = 0
        RemoveHandler cbSelectionnerImage.SelectedIndexChanged, AddressOf cbSelectionnerImage_SelectedIndexChanged
        cbSelectionnerImage.SelectedIndex = 0
        ' The handler is detached, so the image index is reset here to stay in step with the combo
        ' box.
        _IndexImage = 0
        AddHandler cbSelectionnerImage.SelectedIndexChanged, AddressOf cbSelectionnerImage_SelectedIndexChanged

        LireDonnees(e.Node)

        ' This is recorded only after loading, so the next selection writes these controls back to
        ' the node just shown.
        _NoeudPrecedent = e.Node

        API.ResumeDrawing(Me)
    End Sub

    Private Sub ObtenirNomPanel(ByVal Noeud As TreeNode, ByRef NomPanel As String, ByRef IndexCanal As Integer)
        NomPanel = Noeud.Tag.ToString

        If NomPanel.StartsWith("Canal") Then
            ' The Tags run "Canal1" to "Canal10", so dropping the five letters of "Canal" and
            ' subtracting one gives a zero-based index, for example "Canal10" gives 9.
            IndexCanal = CInt(NomPanel.Substring(5)) - 1
            NomPanel = "Canal"
        Else
            IndexCanal = -1
        End If
    End Sub

    Private Sub ClassementTypeCourse(ByVal ClassementCourse As Boolean)
        ' Controles Rubrique Courses 
        chkAfficherPassagesDroite.Visible = ClassementCourse
        chkAfficherMeilleursSecteurs.Visible = ClassementCourse
        chkMasquerConcurrentSansPassage.Visible = ClassementCourse
        chkActiverTracking.Visible = ClassementCourse
        lblTailleCircuit.Visible = ClassementCourse
        numTailleCircuit.Visible = ClassementCourse
        lblTailleCircuitPourcentage.Visible = ClassementCourse
        lblFacteurZoom.Visible = ClassementCourse
        numFacteurZoom.Visible = ClassementCourse
        lblFacteurZoomPourcentage.Visible = ClassementCourse
    End Sub


    Private Sub LireDonnees(ByVal Noeud As TreeNode)
        Dim NomPanel As String = ""
        Dim IndexCanal As Integer
        Dim Parametres() As Object

        ObtenirNomPanel(Noeud, NomPanel, IndexCanal)
        If IndexCanal = -1 Then
            Parametres = Nothing
        Else
            ReDim Parametres(0)
            Parametres(0) = IndexCanal
        End If

        ' The ranking type is read from the Tag of the selected node's parent. That parent must be
        ' a root node built by CreerNoeudRacine, which stores the integer there.
        _TypeClassement = CInt(tvMenu.SelectedNode.Parent.Tag)
        _MonTypeClassement = MonParametreTvDossier.MesTypesClassement(_TypeClassement)
        ' The calculated-result name and type are fetched only on the first load or when the
        ' ranking type changes. Moving between the channels and options of one type reuses the
        ' cached values.
        If _NoeudPrecedent Is Nothing OrElse _NoeudPrecedent.Parent IsNot Noeud.Parent Then
            _NomResultatCalcule = My.Resources.lang.NePasAfficher
            ' -1 means no calculated result; LireColonnesCanal then falls back to the channel's
            ' own columns.
            _TypeResultatCalcule = -1
            _MonTypeClassement.ObtenirInformationsResultatCalcule(_NomResultatCalcule, _TypeResultatCalcule)
        End If

        ' The integer picks the template folder for the templates button. Any other value leaves
        ' the folder unchanged.
        Select Case _TypeClassement
            Case 0
                btTemplate.RepertoireModele = REPERTOIRE_MODELE_TV_MT
                Me.ClassementTypeCourse(True)
            Case 1
                btTemplate.RepertoireModele = REPERTOIRE_MODELE_TV_MT3
                Me.ClassementTypeCourse(True)
            Case 2
                btTemplate.RepertoireModele = REPERTOIRE_MODELE_TV_NT
                Me.ClassementTypeCourse(True)
            Case 3
                btTemplate.RepertoireModele = REPERTOIRE_MODELE_TV_DISTANCE
                Me.ClassementTypeCourse(True)
        End Select

        ' The panel name picks a non-public instance method by name: "LireDonneesCanal" takes the
        ' channel index as its one argument, while the other panels' methods take none, so
        ' Parametres is Nothing for them. A node Tag with no matching method makes GetMethod
        ' return Nothing, and the Invoke then throws.
        Me.GetType().GetMethod("LireDonnees" & NomPanel, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Me, Parametres)
        ' Me.Controls only finds direct children of the form, so each panel must sit on the form
        ' itself and be named "p" plus the panel name, for example "pCanal" or "pOptions".
        Me.Controls("p" & NomPanel).Visible = True
    End Sub

    Private Sub EcrireDonnees(ByVal Noeud As TreeNode)
        Dim NomPanel As String = ""
        Dim IndexCanal As Integer
        Dim Parametres() As Object

        ObtenirNomPanel(Noeud, NomPanel, IndexCanal)
        If IndexCanal = -1 Then
            Parametres = Nothing
        Else
            ReDim Parametres(0)
            Parametres(0) = IndexCanal
        End If

        ' This uses the same name rule as LireDonnees: "EcrireDonnees" plus the panel name, with
        ' the channel index passed only for Canal nodes.
        Me.GetType().GetMethod("EcrireDonnees" & NomPanel, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Me, Parametres)
    End Sub

    Private Sub LireDonneesCanal(ByVal IndexCanal As Integer)
        Dim MonCanalClassement As CanalClassement
        Dim MesValeurs() As String

        ' This must be set before LireColonnesCanal runs, because that method reads the channel
        ' through _IndexCanalEnCours.
        _IndexCanalEnCours = IndexCanal
        MonCanalClassement = _MonTypeClassement.MesCanauxClassement(IndexCanal)

        chkActiverCanal.Checked = MonCanalClassement.Activer
        ' When the calculated-result option is on, the columns shown come from the calculated
        ' result and not from the channel.
        LireColonnesCanal(MonCanalClassement.AfficherResultatCalcule)
        chkAfficherClassementDeuxColonnes.Checked = MonCanalClassement.AfficherClassementDeuxColonnes
        chkAfficherMeilleursSecteurs.Checked = MonCanalClassement.AfficherMeilleursSecteurs
        ' The box is set with its handler detached, so loading a value does not run the change
        ' logic.
        RemoveHandler chkAfficherResultatCalcule.CheckedChanged, AddressOf chkAfficherResultatCalcule_CheckedChanged
        chkAfficherResultatCalcule.Checked = MonCanalClassement.AfficherResultatCalcule
        AddHandler chkAfficherResultatCalcule.CheckedChanged, AddressOf chkAfficherResultatCalcule_CheckedChanged
        chkAfficherResultatCalcule.Text = My.Resources.lang.AfficherResultatCalcule & " : """ & _NomResultatCalcule & """"
        ' NumericUpDown.Value throws when given a value outside Minimum and Maximum, so the stored
        ' values must fit each control's range.
        numNbLignes.Value = MonCanalClassement.NombreLignes
        numPageDebut.Value = MonCanalClassement.PageDebut
        numPageFin.Value = MonCanalClassement.PageFin
        numTempoPage1.Value = MonCanalClassement.TempoPage1
        numTempoPageAutre.Value = MonCanalClassement.TempoPageAutre
        chkActiverTracking.Checked = MonCanalClassement.ActiverTracking
        numTailleCircuit.Value = MonCanalClassement.LargeurCircuit
        numFacteurZoom.Value = MonCanalClassement.Zoom
        chkAfficherTempsSeconde.Checked = MonCanalClassement.AfficherTempsSeconde
        chkFiltreConcurrent.Checked = MonCanalClassement.ActiverFiltreCategorie
        If FormMain.IndexFormActive = Constantes.FormActive.Gestion Then
            MesValeurs = FormMain.ConcurrentsAfficher.GetChampsDistinct("Categorie", "Numero NOT LIKE 'SC*'")
        ElseIf FormMain.IndexFormActive = Constantes.FormActive.Chronometrage Then
            MesValeurs = FormChronometrage.AfficherConcurrentsDossier.GetChampsDistinct("Categorie", "Numero NOT LIKE 'SC*'")
        Else
            MesValeurs = Nothing
        End If
        ' When neither form is active, the category list keeps its previous items.
        If MesValeurs IsNot Nothing Then
            cbFiltreCategorie.Items.Clear()
            cbFiltreCategorie.Items.AddRange(MesValeurs)
        End If
        ' This goes through Text, so a stored category is shown even when it is not among the list
        ' items.
        cbFiltreCategorie.Text = MonCanalClassement.FiltreCategorie
        chkActiverMessagesPage.Checked = MonCanalClassement.ActiverMessagesPage
        numTailleMessagesPage.Value = MonCanalClassement.LargeurMessagesPage
        MonCanalClassement = Nothing
    End Sub

    Private Sub LireColonnesCanal(ByVal AfficherResultatCalcule As Boolean)
        Dim MesColonnes As List(Of ColonnesClassement)
        Dim i As Integer

        ' chkTpsTour and chkNbTour share the chkNom_CheckedChanged handler. All four handlers are
        ' detached so that rebuilding the grid does not fire them.
        RemoveHandler chkAfficherPassagesDroite.CheckedChanged, AddressOf chkAfficherPassages_CheckedChanged
        RemoveHandler chkNom.CheckedChanged, AddressOf chkNom_CheckedChanged
        RemoveHandler chkTpsTour.CheckedChanged, AddressOf chkNom_CheckedChanged
        RemoveHandler chkNbTour.CheckedChanged, AddressOf chkNom_CheckedChanged
        ' Calculated-result columns are used only when the option is checked and a result type was
        ' found.
        If AfficherResultatCalcule AndAlso _TypeResultatCalcule <> -1 Then
            MesColonnes = _MonTypeClassement.LireColonnesResultatCalcule(_TypeResultatCalcule)
        Else
            MesColonnes = _MonTypeClassement.MesCanauxClassement(_IndexCanalEnCours).Colonnes
        End If

        ' All four boxes are cleared first, so only the "Passage>" columns present below check
        ' them again.
        chkAfficherPassagesDroite.Checked = False
        chkNom.Checked = False
        chkTpsTour.Checked = False
        chkNbTour.Checked = False

        ' The grid holds one more row than there are columns; the loop stops at RowCount - 2, so
        ' that last row stays empty. For example, 5 columns give 6 rows, filled at indexes 0 to 4.
        dgvColonnes.RowCount = MesColonnes.Count + 1
        For i = 0 To dgvColonnes.RowCount - 2
            ' The Tag keeps the raw column name, while Value only holds the label in the current
            ' language.
            dgvColonnes.Rows(i).Cells(colChamp.Index).Tag = MesColonnes(i).Nom
            If MesColonnes(i).Nom.StartsWith("Passage>") Then
                ' "Passage>" is 8 characters long, so "Passage>Nom" looks up the label for "Nom".
                dgvColonnes.Rows(i).Cells(colChamp.Index).Value = My.Resources.lang.Passages & ">" & FormMain.MesIntitulesChamps(MesColonnes(i).Nom.Substring(8))
                ' Passage columns get no "..." field selector.
                dgvColonnes.Rows(i).Cells(colSelectionChamp.Index).Value = Nothing
                Select Case MesColonnes(i).Nom
                    Case "Passage>Numero"
                        chkAfficherPassagesDroite.Checked = True
                    Case "Passage>Nom"
                        chkNom.Checked = True
                    Case "Passage>TpsTour"
                        chkTpsTour.Checked = True
                    Case "Passage>NbTour"
                        chkNbTour.Checked = True
                End Select
            Else
                If Not MesColonnes(i).Nom.StartsWith("Info") Then
                    dgvColonnes.Rows(i).Cells(colChamp.Index).Value = FormMain.MesIntitulesChamps(MesColonnes(i).Nom)
                Else
                    ' "Info" is 4 characters long, so "Info3" is shown as the round label followed
                    ' by 3.
                    dgvColonnes.Rows(i).Cells(colChamp.Index).Value = My.Resources.lang.Manche & " " & MesColonnes(i).Nom.Substring(4)
                End If
                dgvColonnes.Rows(i).Cells(colSelectionChamp.Index).Value = "..."
            End If
            dgvColonnes.Rows(i).Cells(colLargeur.Index).Value = MesColonnes(i).Largeur
            dgvColonnes.Rows(i).Cells(colAlignement.Index).Value = MesColonnes(i).Alignement
            dgvColonnes.Rows(i).Cells(colModeImage.Index).Value = MesColonnes(i).ModeImage
        Next
        ' This runs after the loop, so the passage options are enabled only when a
        ' "Passage>Numero" column exists.
        flpAfficherPassages.Enabled = chkAfficherPassagesDroite.Checked

        ' These two values always come from the channel, even when the calculated-result columns
        ' are shown.
        chkAfficherPassageTour.Checked = _MonTypeClassement.MesCanauxClassement(_IndexCanalEnCours).AfficherPassageTour
        numTour.Value = _MonTypeClassement.MesCanauxClassement(_IndexCanalEnCours).PassageTour

        AddHandler chkAfficherPassagesDroite.CheckedChanged, AddressOf chkAfficherPassages_CheckedChanged
        AddHandler chkNom.CheckedChanged, AddressOf chkNom_CheckedChanged
        AddHandler chkTpsTour.CheckedChanged, AddressOf chkNom_CheckedChanged
        AddHandler chkNbTour.CheckedChanged, AddressOf chkNom_CheckedChanged
    End Sub

End Class
