' Builds and runs a settings dialog for the TV ranking display. A tree lists four ranking types,
' each with ten channel pages, an options page and a fonts-and-colours page, and selecting a node
' chooses which of three panels is shown. Each child node's Tag names a panel, and LireDonnees and
' EcrireDonnees use reflection to turn that name into a call of the matching LireDonnees... or
' EcrireDonnees... method. Leaving a page writes its controls back into the ranking type held in
' _MonTypeClassement before the next page is read, so _IndexCanalEnCours, _IdElementGrille and
' _IndexImage must still describe the page being left when a write runs. The channel pages edit a
' grid of columns whose "Passage>" rows are kept in step with four check boxes, and closing
' without OK puts back the ranking types from the last snapshot.
Imports Syvivex.Fonctions

Partial Public Class FormParametreTvDossier
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sets the localized captions and fills the tree and the fixed lists. It also connects the
    ''' handlers of the element list and of the image selector, which have no Handles clause. The
    ''' one List MesItemsComboBox is cleared and refilled for each list; this works because each
    ''' DataSource receives a ToArray copy, which later Clear calls leave alone.
    ''' </summary>
    Private Sub AfficherTexteCulture()
        Dim MesItemsComboBox As New List(Of ComboItemIntString)
        Dim MesItemsLangues As New List(Of ComboItemStringString)
        Dim LesCultures() As String
        Dim i As Integer

        Dim InstalledFontCollection As New Drawing.Text.InstalledFontCollection
        Dim MesNouveauxNoeuds As New List(Of TreeNode)


        ' Noeud racine TV
        Me.Text = My.Resources.lang.AffichageTV
        ' Each root's Tag is its ranking type as an Integer, and LireDonnees reads it back from
        ' the selected node's parent to index MesTypesClassement. The order of the roots on screen
        ' therefore does not have to follow the enum order.
        MesNouveauxNoeuds.Add(CreerNoeudRacine(ParametresTvDossier.EnumTypeClassement.MT, My.Resources.lang.ClassementMeilleurTour))
        MesNouveauxNoeuds.Add(CreerNoeudRacine(ParametresTvDossier.EnumTypeClassement.NT, My.Resources.lang.ClassementNbTour))
        MesNouveauxNoeuds.Add(CreerNoeudRacine(ParametresTvDossier.EnumTypeClassement.MT3, My.Resources.lang.ClassementMoyenne3MeilleurTour))
        ' Distance races have their own ranking type (ParametresTvDossier.ObtenirIndexType), so they
        ' need a node too: without it the constructor cannot open on that type.
        MesNouveauxNoeuds.Add(CreerNoeudRacine(ParametresTvDossier.EnumTypeClassement.Distance, My.Resources.lang.ClassementDistance))
        ' The four roots are added in one call, each already carrying its twelve children from
        ' CreerNoeudsEnfants.
        tvMenu.Nodes.AddRange(MesNouveauxNoeuds.ToArray)



        ' Type classement Element Grille
        lblTypeClassementSelectionnerElement.Text = My.Resources.lang.SelectionnerElement & " :"

        ' The 31 entries use each Id from 0 to 30 once, listed in display order rather than Id
        ' order: the bottom panel (Id 11) comes second, right after the top panel (Id 0). A new
        ' element needs both an entry here and the same position in ListeElementsGrille.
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
            ' Column captions come from FormMain.MesIntitulesChamps keyed by field name, the same
            ' lookup the grid uses for its Champ cells.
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

        ' The handler is detached while the list is bound, because binding a DataSource sets a
        ' selection and raises SelectedValueChanged. Since the handler has no Handles clause, the
        ' AddHandler afterwards is what connects it at all.
        With lbTypeClassementElementGrille
            RemoveHandler .SelectedValueChanged, AddressOf lbTypeClassementElementGrille_SelectedValueChanged
            .ValueMember = "Id"
            .DisplayMember = "Valeur"
            .DataSource = MesItemsComboBox.ToArray
            AddHandler .SelectedValueChanged, AddressOf lbTypeClassementElementGrille_SelectedValueChanged
        End With

        ' Type classement Element Grille Police
        lblTypeClassementElementGrillePolice.Text = My.Resources.lang.Police & " :"

        ' Every installed family name is offered. The collection is disposed once the names are
        ' copied, because only the strings are kept.
        For Each Font As Drawing.FontFamily In InstalledFontCollection.Families
            cbTypeClassementElementGrillePolice.Items.Add(Font.Name)
        Next
        InstalledFontCollection.Dispose()

        ' Type classement Element Grille Taille
        lblTypeClassementElementGrilleTaille.Text = My.Resources.lang.Taille & " :"

        ' Type classement Element Grille Style
        lblTypeClassementElementGrilleStyle.Text = My.Resources.lang.Style & " :"
        ' Ids 0, 1 and 2 are the Integer values of FontStyle.Regular, Bold and Italic, which is
        ' why EcrireDonneesPolicesCouleurs can cast the selected Id straight back to FontStyle.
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

        ' Each culture name becomes the item's Id, which is the value Langue stores. The caption
        ' is the culture's native name in title case, so a native name "français" is shown as
        ' "Français". A name that CultureInfo.GetCultureInfo does not know makes it throw, which
        ' stops this method.
        LesCultures = Settings.ObtenirLangues()
        With MesItemsLangues
            .Clear()
            For i = 0 To LesCultures.Length - 1
                Dim CultureInfo As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo(LesCultures(i))
                MesItemsLangues.Add(New ComboItemStringString(LesCultures(i), Globalization.CultureInfo.InvariantCulture.TextInfo.ToTitleCase(CultureInfo.NativeName)))
            Next

            ' LireDonneesOptions later matches the stored Langue against these Ids through
            ' SelectedValue.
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
        ' The picker column has no header; its cells only carry the "..." text that opens the
        ' field chooser.
        colSelectionChamp.HeaderText = ""
        colLargeur.HeaderText = My.Resources.lang.Largeur
        colAlignement.HeaderText = My.Resources.lang.Alignement

        ' These Ids must be the Integer values of ColonnesClassement.EnumAlignement, because the
        ' grid stores CInt of the alignment in this column and a cell only shows an item whose Id
        ' equals its value. The order Left, Right, Centre is display order only.
        With MesItemsComboBox
            .Clear()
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
        ' This box stands for the "Passage>Numero" grid column: checking it adds that column, and
        ' unchecking it removes every passage column (chkAfficherPassages_CheckedChanged).
        chkAfficherPassagesDroite.Text = My.Resources.lang.AfficherPassages & " (" & My.Resources.lang.Droite & ")"
        ' The next three boxes are captioned with the field names of the columns they add:
        ' "Passage>Nom", "Passage>TpsTour" and "Passage>NbTour".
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
        ' Ids 0 to 5 are what AlignementMessage stores and what SelectedValue matches on reading,
        ' so an Id must keep its meaning once settings use it.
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
        ' There are three entries, so the selected index (0 to 2) doubles as the index into
        ' ImagesPerso used by LireDonneesImagePerso and EcrireDonneesImagePerso.
        For i = 1 To 3
            cbSelectionnerImage.Items.Add(My.Resources.lang.ImagePerso & " " & i.ToString)
        Next
        ' Index 0 is selected with the handler detached because no ranking type is loaded yet. As
        ' with the element list, this AddHandler is the handler's only connection.
        RemoveHandler cbSelectionnerImage.SelectedIndexChanged, AddressOf cbSelectionnerImage_SelectedIndexChanged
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

        ' The filter uses the OpenFileDialog form "description|patterns", with the patterns
        ' separated by semicolons.
        OpenFileDialog1.Filter = My.Resources.lang.FichiersImage & " (*.bmp; *.jpg; *.gif; *.png)|*.bmp;*.jpg;*.gif;*.png"
    End Sub

    ''' <summary>
    ''' Builds one ranking-type root. The same image index is given for the normal and the selected
    ''' state, so the icon stays the same when the node is selected. The Name joins "TypeClassement"
    ''' with the type, so each root gets its own Name.
    ''' </summary>
    Private Function CreerNoeudRacine(ByVal TypeClassement As ParametresTvDossier.EnumTypeClassement, ByVal Texte As String) As TreeNode
        Dim MonNouveauNoeud As TreeNode

        MonNouveauNoeud = New TreeNode(Texte, 2, 2)
        MonNouveauNoeud.Name = "TypeClassement" & TypeClassement
        MonNouveauNoeud.Tag = CInt(TypeClassement)
        CreerNoeudsEnfants(MonNouveauNoeud)

        Return MonNouveauNoeud
    End Function

    ''' <summary>
    ''' Every root gets the same twelve children: ten channels, then Options, then PolicesCouleurs.
    ''' Each Tag must match both a "p"+Tag panel and a LireDonnees+Tag and EcrireDonnees+Tag method,
    ''' because LireDonnees and EcrireDonnees look all of them up by name. Channel Tags carry a
    ''' 1-based number, "Canal1" to "Canal10".
    ''' </summary>
    Private Sub CreerNoeudsEnfants(ByVal Noeud As TreeNode)
        Dim i As Integer
        Dim NewTreeNode As TreeNode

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

    ''' <summary>
    ''' Runs on every node change. The page being left is written while the ranking type, channel
    ''' index, element Id and image index still point at it. Only then are the panels hidden and
    ''' those fields reset for the new page.
    ''' </summary>
    Private Sub tvMenu_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvMenu.AfterSelect
        API.SuspendDrawing(Me)

        ' While no node has been shown yet, _NoeudPrecedent is Nothing and nothing is written.
        If _NoeudPrecedent IsNot Nothing Then
            EcrireDonnees(_NoeudPrecedent)
        End If
        pPolicesCouleurs.Visible = False
        pOptions.Visible = False
        pCanal.Visible = False

        ' Element 0 is selected for the new page with the handler off, so the handler's
        ' write-then-read does not run against the page being left. LireDonneesPolicesCouleurs
        ' then takes element 0 from this list.
        RemoveHandler lbTypeClassementElementGrille.SelectedValueChanged, AddressOf lbTypeClassementElementGrille_SelectedValueChanged
        lbTypeClassementElementGrille.SelectedValue = 0
        AddHandler lbTypeClassementElementGrille.SelectedValueChanged, AddressOf lbTypeClassementElementGrille_SelectedValueChanged

        ' The image selector and _IndexImage are both reset to 0. LireDonneesOptions then reads
        ' the first image, and the next selector change writes back the same image that is shown.
        tcCanal.SelectedIndex = 0
        RemoveHandler cbSelectionnerImage.SelectedIndexChanged, AddressOf cbSelectionnerImage_SelectedIndexChanged
        cbSelectionnerImage.SelectedIndex = 0
        _IndexImage = 0
        AddHandler cbSelectionnerImage.SelectedIndexChanged, AddressOf cbSelectionnerImage_SelectedIndexChanged

        LireDonnees(e.Node)

        ' Remembering the node is what lets the next selection, OK, Apply, Copy and the template
        ' buttons write or reread this page.
        _NoeudPrecedent = e.Node

        API.ResumeDrawing(Me)
    End Sub

    ''' <summary>
    ''' Splits a child node's Tag into a panel name and a 0-based channel index: "Canal7" gives
    ''' "Canal" and 6, while "Options" or "PolicesCouleurs" come back unchanged with -1.
    ''' </summary>
    Private Sub ObtenirNomPanel(ByVal Noeud As TreeNode, ByRef NomPanel As String, ByRef IndexCanal As Integer)
        NomPanel = Noeud.Tag.ToString

        If NomPanel.StartsWith("Canal") Then
            IndexCanal = CInt(NomPanel.Substring(5)) - 1
            NomPanel = "Canal"
        Else
            IndexCanal = -1
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the race-only controls of the channel and options pages together. LireDonnees
    ''' passes True for each of the four ranking types it handles.
    ''' </summary>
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


    ''' <summary>
    ''' Loads the page of a child node. A channel index becomes the single argument of
    ''' LireDonneesCanal, while Nothing makes Invoke call the parameterless LireDonneesOptions or
    ''' LireDonneesPolicesCouleurs. The panel "p" &amp; name is shown only after its controls hold
    ''' the page's values.
    ''' </summary>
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

        ' The ranking type comes from the selected node's parent, whose Tag is the Integer set by
        ' CreerNoeudRacine. _MonTypeClassement is then the object every page read and write works
        ' on until the parent changes.
        _TypeClassement = CInt(tvMenu.SelectedNode.Parent.Tag)
        _MonTypeClassement = MonParametreTvDossier.MesTypesClassement(_TypeClassement)
        ' The result name and type are read only on the first page or when the ranking type
        ' changes, so moving between pages of one type keeps them. The defaults are set first, so
        ' they are what the channel pages see unless ObtenirInformationsResultatCalcule replaces
        ' them.
        If _NoeudPrecedent Is Nothing OrElse _NoeudPrecedent.Parent IsNot Noeud.Parent Then
            _NomResultatCalcule = My.Resources.lang.NePasAfficher
            _TypeResultatCalcule = -1
            _MonTypeClassement.ObtenirInformationsResultatCalcule(_NomResultatCalcule, _TypeResultatCalcule)
        End If

        ' Each case points the template button at that type's template folder. A type number
        ' outside 0 to 3 leaves the previous folder and control visibility in place.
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

        ' GetMethod finds the private instance method by name. Renaming LireDonneesCanal,
        ' LireDonneesOptions, LireDonneesPolicesCouleurs or a node Tag therefore breaks this call
        ' at run time rather than at compile time.
        Me.GetType().GetMethod("LireDonnees" & NomPanel, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Me, Parametres)
        Me.Controls("p" & NomPanel).Visible = True
    End Sub

    ''' <summary>
    ''' Mirror of LireDonnees: it writes the node's page through EcrireDonneesCanal,
    ''' EcrireDonneesOptions or EcrireDonneesPolicesCouleurs, found by the same name. It changes
    ''' neither panel visibility nor the ranking type, so it must run before _MonTypeClassement
    ''' moves to another type.
    ''' </summary>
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

        Me.GetType().GetMethod("EcrireDonnees" & NomPanel, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Me, Parametres)
    End Sub

    ''' <summary>
    ''' Fills the channel panel from one of the ten channels of the current ranking type.
    ''' _IndexCanalEnCours is set first, because LireColonnesCanal, EcrireColonnesCanal and the copy
    ''' and paste buttons use that field rather than a parameter.
    ''' </summary>
    Private Sub LireDonneesCanal(ByVal IndexCanal As Integer)
        Dim MonCanalClassement As CanalClassement
        Dim MesValeurs() As String

        _IndexCanalEnCours = IndexCanal
        MonCanalClassement = _MonTypeClassement.MesCanauxClassement(IndexCanal)

        chkActiverCanal.Checked = MonCanalClassement.Activer
        ' The grid shows either the calculated-result columns or the channel's own columns,
        ' following the channel's stored flag. The flag's box is then set to match with its
        ' handler off, so the grid is not swapped a second time.
        LireColonnesCanal(MonCanalClassement.AfficherResultatCalcule)
        chkAfficherClassementDeuxColonnes.Checked = MonCanalClassement.AfficherClassementDeuxColonnes
        chkAfficherMeilleursSecteurs.Checked = MonCanalClassement.AfficherMeilleursSecteurs
        RemoveHandler chkAfficherResultatCalcule.CheckedChanged, AddressOf chkAfficherResultatCalcule_CheckedChanged
        chkAfficherResultatCalcule.Checked = MonCanalClassement.AfficherResultatCalcule
        AddHandler chkAfficherResultatCalcule.CheckedChanged, AddressOf chkAfficherResultatCalcule_CheckedChanged
        ' The caption ends with the chosen result's name in quotes; with no result it shows the
        ' "do not show" text set in LireDonnees.
        chkAfficherResultatCalcule.Text = My.Resources.lang.AfficherResultatCalcule & " : """ & _NomResultatCalcule & """"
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
        ' The category list comes from whichever main view is active. With neither view active,
        ' MesValeurs stays Nothing and the list keeps its previous items, while the stored
        ' category is still put in the text.
        If FormMain.IndexFormActive = Constantes.FormActive.Gestion Then
            ' The filter passed here leaves out competitors whose Numero matches 'SC*'.
            MesValeurs = FormMain.ConcurrentsAfficher.GetChampsDistinct("Categorie", "Numero NOT LIKE 'SC*'")
        ElseIf FormMain.IndexFormActive = Constantes.FormActive.Chronometrage Then
            MesValeurs = FormChronometrage.AfficherConcurrentsDossier.GetChampsDistinct("Categorie", "Numero NOT LIKE 'SC*'")
        Else
            MesValeurs = Nothing
        End If
        If MesValeurs IsNot Nothing Then
            cbFiltreCategorie.Items.Clear()
            cbFiltreCategorie.Items.AddRange(MesValeurs)
        End If
        cbFiltreCategorie.Text = MonCanalClassement.FiltreCategorie
        chkActiverMessagesPage.Checked = MonCanalClassement.ActiverMessagesPage
        numTailleMessagesPage.Value = MonCanalClassement.LargeurMessagesPage
        MonCanalClassement = Nothing
    End Sub

    ''' <summary>
    ''' Loads the grid and the four passage boxes from one column list. The box handlers are off
    ''' during loading, so checking a box here does not add a second column. The boxes are cleared
    ''' first and then set by the "Passage&gt;" columns actually found.
    ''' </summary>
    Private Sub LireColonnesCanal(ByVal AfficherResultatCalcule As Boolean)
        Dim MesColonnes As List(Of ColonnesClassement)
        Dim i As Integer

        RemoveHandler chkAfficherPassagesDroite.CheckedChanged, AddressOf chkAfficherPassages_CheckedChanged
        RemoveHandler chkNom.CheckedChanged, AddressOf chkNom_CheckedChanged
        RemoveHandler chkTpsTour.CheckedChanged, AddressOf chkNom_CheckedChanged
        RemoveHandler chkNbTour.CheckedChanged, AddressOf chkNom_CheckedChanged
        ' The result columns are used only when they are asked for and a result type is known.
        ' With type -1 the channel's own columns are shown even if the result box is checked.
        If AfficherResultatCalcule AndAlso _TypeResultatCalcule <> -1 Then
            MesColonnes = _MonTypeClassement.LireColonnesResultatCalcule(_TypeResultatCalcule)
        Else
            MesColonnes = _MonTypeClassement.MesCanauxClassement(_IndexCanalEnCours).Colonnes
        End If

        chkAfficherPassagesDroite.Checked = False
        chkNom.Checked = False
        chkTpsTour.Checked = False
        chkNbTour.Checked = False

        ' The extra row is the empty new row, so the loop stops one row short: three columns give
        ' RowCount 4, and rows 0 to 2 are filled. Growing RowCount raises RowsAdded, which writes
        ' "..." in the picker cell; passage rows clear it again below.
        dgvColonnes.RowCount = MesColonnes.Count + 1
        For i = 0 To dgvColonnes.RowCount - 2
            ' The Tag holds the stored field name and the Value only its caption. Every write,
            ' duplicate check and passage lookup reads the Tag.
            dgvColonnes.Rows(i).Cells(colChamp.Index).Tag = MesColonnes(i).Nom
            If MesColonnes(i).Nom.StartsWith("Passage>") Then
                ' Substring(8) drops the eight characters of "Passage>", so "Passage>TpsTour" gets
                ' the caption of "TpsTour".
                dgvColonnes.Rows(i).Cells(colChamp.Index).Value = My.Resources.lang.Passages & ">" & FormMain.MesIntitulesChamps(MesColonnes(i).Nom.Substring(8))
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
                    ' An "Info" column is captioned with the Manche text and its suffix, so
                    ' "Info2" ends with 2.
                    dgvColonnes.Rows(i).Cells(colChamp.Index).Value = My.Resources.lang.Manche & " " & MesColonnes(i).Nom.Substring(4)
                End If
                dgvColonnes.Rows(i).Cells(colSelectionChamp.Index).Value = "..."
            End If
            dgvColonnes.Rows(i).Cells(colLargeur.Index).Value = MesColonnes(i).Largeur
            ' The combo column's items carry Integer Ids, so the enum is stored as its Integer value;
            ' a boxed enum would match no item.
            dgvColonnes.Rows(i).Cells(colAlignement.Index).Value = CInt(MesColonnes(i).Alignement)
            dgvColonnes.Rows(i).Cells(colModeImage.Index).Value = MesColonnes(i).ModeImage
        Next
        ' The passage options panel can be used only while the passage number column exists.
        flpAfficherPassages.Enabled = chkAfficherPassagesDroite.Checked

        ' These two settings come from the channel in both modes, whichever column list the grid
        ' shows.
        chkAfficherPassageTour.Checked = _MonTypeClassement.MesCanauxClassement(_IndexCanalEnCours).AfficherPassageTour
        numTour.Value = _MonTypeClassement.MesCanauxClassement(_IndexCanalEnCours).PassageTour

        AddHandler chkAfficherPassagesDroite.CheckedChanged, AddressOf chkAfficherPassages_CheckedChanged
        AddHandler chkNom.CheckedChanged, AddressOf chkNom_CheckedChanged
        AddHandler chkTpsTour.CheckedChanged, AddressOf chkNom_CheckedChanged
        AddHandler chkNbTour.CheckedChanged, AddressOf chkNom_CheckedChanged
    End Sub

#Region "Ecriture des pages (appelées par nom depuis EcrireDonnees)"

    ''' <summary>
    ''' Writes the channel panel back into channel IndexCanal of the current ranking type. The
    ''' parameter equals _IndexCanalEnCours, which was set when the page was read, and
    ''' EcrireColonnesCanal relies on that field.
    ''' </summary>
    Private Sub EcrireDonneesCanal(ByVal IndexCanal As Integer)
        Dim MonCanalClassement As CanalClassement = _MonTypeClassement.MesCanauxClassement(IndexCanal)

        ' Une saisie en cours dans la grille est validée avant d'être lue
        dgvColonnes.EndEdit()

        MonCanalClassement.Activer = chkActiverCanal.Checked
        ' The grid holds the calculated-result columns when that box is checked (LireColonnesCanal),
        ' so they are written back to the same list they were read from.
        EcrireColonnesCanal(chkAfficherResultatCalcule.Checked)
        MonCanalClassement.AfficherClassementDeuxColonnes = chkAfficherClassementDeuxColonnes.Checked
        ' Les passages sont affichés à droite dès qu'une colonne "Passage>Numero" existe
        MonCanalClassement.AfficherPassages = chkAfficherPassagesDroite.Checked
        MonCanalClassement.AfficherMeilleursSecteurs = chkAfficherMeilleursSecteurs.Checked
        MonCanalClassement.AfficherResultatCalcule = chkAfficherResultatCalcule.Checked

        ' Onglet Options
        MonCanalClassement.NombreLignes = CInt(numNbLignes.Value)
        ' Each number is the control's Decimal value converted with CInt; the controls' Minimum
        ' and Maximum are the only limits applied on this path.
        MonCanalClassement.PageDebut = CInt(numPageDebut.Value)
        MonCanalClassement.PageFin = CInt(numPageFin.Value)
        MonCanalClassement.TempoPage1 = CInt(numTempoPage1.Value)
        MonCanalClassement.TempoPageAutre = CInt(numTempoPageAutre.Value)
        MonCanalClassement.ActiverTracking = chkActiverTracking.Checked
        MonCanalClassement.LargeurCircuit = CInt(numTailleCircuit.Value)
        MonCanalClassement.Zoom = CInt(numFacteurZoom.Value)
        MonCanalClassement.AfficherTempsSeconde = chkAfficherTempsSeconde.Checked
        MonCanalClassement.AfficherPassageTour = chkAfficherPassageTour.Checked
        MonCanalClassement.PassageTour = CInt(numTour.Value)
        MonCanalClassement.ActiverFiltreCategorie = chkFiltreConcurrent.Checked
        ' The category is saved from the combo's Text, not its selected item, so the value set
        ' from the stored setting is written back even when the list does not contain it.
        MonCanalClassement.FiltreCategorie = cbFiltreCategorie.Text
        MonCanalClassement.ActiverMessagesPage = chkActiverMessagesPage.Checked
        MonCanalClassement.LargeurMessagesPage = CInt(numTailleMessagesPage.Value)
    End Sub

    ''' <summary>
    ''' Writes the grid rows back as columns: into the calculated-result list of the ranking type
    ''' when ResultatCalcule is True and a result type is known, otherwise into the current channel.
    ''' Rows with no field chosen are skipped.
    ''' </summary>
    Private Sub EcrireColonnesCanal(ByVal ResultatCalcule As Boolean)
        ' A new list is built on each call and replaces the stored one, so the grid order becomes
        ' the column order and removed rows simply disappear.
        Dim MesColonnes As New List(Of ColonnesClassement)
        Dim MaColonne As ColonnesClassement
        Dim Largeur As Integer

        For Each Ligne As DataGridViewRow In dgvColonnes.Rows
            ' The empty new row, and rows whose field VerifierDoublon cleared, have no Tag and are
            ' not saved.
            If Ligne.IsNewRow OrElse Ligne.Cells(colChamp.Index).Tag Is Nothing Then Continue For

            MaColonne = New ColonnesClassement
            MaColonne.Nom = Ligne.Cells(colChamp.Index).Tag.ToString
            ' A width is kept only if it parses as a positive Integer: "12" gives 12, while "",
            ' "abc", "0" or "-4" leave whatever the new ColonnesClassement holds.
            If Ligne.Cells(colLargeur.Index).Value IsNot Nothing AndAlso Integer.TryParse(Ligne.Cells(colLargeur.Index).Value.ToString, Largeur) AndAlso Largeur > 0 Then
                MaColonne.Largeur = Largeur
            End If
            If Ligne.Cells(colAlignement.Index).Value IsNot Nothing Then
                ' The cell holds the Integer Id of the alignment item, which is converted back to
                ' the enum here.
                MaColonne.Alignement = CType(CInt(Ligne.Cells(colAlignement.Index).Value), ColonnesClassement.EnumAlignement)
            End If
            If Ligne.Cells(colModeImage.Index).Value IsNot Nothing Then
                MaColonne.ModeImage = CBool(Ligne.Cells(colModeImage.Index).Value)
            End If
            MesColonnes.Add(MaColonne)
        Next

        ' This is the same test as in LireColonnesCanal, so the columns go back to the list they
        ' were read from when ResultatCalcule matches how they were loaded.
        If ResultatCalcule AndAlso _TypeResultatCalcule <> -1 Then
            _MonTypeClassement.EcrireColonnesResultatCalcule(_TypeResultatCalcule, MesColonnes)
        Else
            _MonTypeClassement.MesCanauxClassement(_IndexCanalEnCours).Colonnes = MesColonnes
        End If
    End Sub

    ''' <summary>
    ''' Fills the options panel from settings of the ranking type as a whole (not of a channel),
    ''' then loads the custom image named by _IndexImage.
    ''' </summary>
    Private Sub LireDonneesOptions()
        With _MonTypeClassement
            ' Langue de l'affichage TV ; une langue absente de la liste laisse la liste sans sélection
            cbLangue.SelectedValue = .Langue

            ' The ReadOnly state is set here too: CheckedChanged does not run when the value stays
            ' the same.
            chkRemplacerTextePanneauHaut.Checked = .ActiverTextePanneauHaut
            txtTextePanneauHaut.Text = .TextePanneauHaut
            txtTextePanneauHaut.ReadOnly = Not chkRemplacerTextePanneauHaut.Checked
            chkRemplacerTextePanneauBas.Checked = .ActiverTextePanneauBas
            txtTextePanneauBas.Text = .TextePanneauBas
            txtTextePanneauBas.ReadOnly = Not chkRemplacerTextePanneauBas.Checked

            chkMasquerConcurrentSansPassage.Checked = .MasquerConcurrentSansPassage
            chkAfficherCouleursCategories.Checked = .AfficherCouleursCategorie

            ' Messages
            chkActiverMessages.Checked = .ActiverMessages
            ' Stored values outside a control's range are clamped by ValeurBornee instead of
            ' raising an exception. For example, a stored 0 in a control whose Minimum is 1 shows
            ' 1, and that 1 is what gets written back.
            numNombreMessages.Value = ValeurBornee(numNombreMessages, .NombreMessages)
            numDureeMessage.Value = ValeurBornee(numDureeMessage, .DureeMessage)
            cbAlignementMessages.SelectedValue = .AlignementMessage

            ' Résultat calculé : fusion ou championnat, puis la liste des fichiers de ce genre
            RemoveHandler rbFusion.CheckedChanged, AddressOf rbFusion_CheckedChanged
            ' rbFusion's handler would reload the list with an empty selection and reset the
            ' stored result. With it detached, setting both buttons from the stored kind keeps the
            ' stored file, which ChargerResultatsCalcules then selects.
            rbFusion.Checked = .ResultatCalculeFusion
            rbChampionnat.Checked = Not .ResultatCalculeFusion
            AddHandler rbFusion.CheckedChanged, AddressOf rbFusion_CheckedChanged
            ChargerResultatsCalcules(.ResultatCalculeFusion, .ResultatCalcule)
        End With

        ' Images perso : celle choisie dans cbSelectionnerImage
        LireDonneesImagePerso(_IndexImage)
    End Sub

    ''' <summary>
    ''' Writes the options panel back. A language or message alignment with no selection leaves the
    ''' stored value as it was.
    ''' </summary>
    Private Sub EcrireDonneesOptions()
        With _MonTypeClassement
            If cbLangue.SelectedValue IsNot Nothing Then .Langue = cbLangue.SelectedValue.ToString

            .ActiverTextePanneauHaut = chkRemplacerTextePanneauHaut.Checked
            .TextePanneauHaut = txtTextePanneauHaut.Text
            .ActiverTextePanneauBas = chkRemplacerTextePanneauBas.Checked
            .TextePanneauBas = txtTextePanneauBas.Text

            .MasquerConcurrentSansPassage = chkMasquerConcurrentSansPassage.Checked
            .AfficherCouleursCategorie = chkAfficherCouleursCategories.Checked

            .ActiverMessages = chkActiverMessages.Checked
            .NombreMessages = CInt(numNombreMessages.Value)
            .DureeMessage = CInt(numDureeMessage.Value)
            If cbAlignementMessages.SelectedValue IsNot Nothing Then .AlignementMessage = CInt(cbAlignementMessages.SelectedValue)

            .ResultatCalculeFusion = rbFusion.Checked
            ' The result is already stored whenever the list selection changes; storing it again
            ' here keeps the ranking type in step with a list that was rebound with its handler
            ' detached.
            .ResultatCalcule = ObtenirResultatCalculeSelectionne()
        End With

        ' Only the image on screen, named by _IndexImage, is written here; the others were written
        ' when the selector moved off them.
        EcrireDonneesImagePerso(_IndexImage)
    End Sub

    ''' <summary>
    ''' Index is the selector's index, 0 to 2.
    ''' </summary>
    Private Sub LireDonneesImagePerso(ByVal Index As Integer)
        Dim MonImage As ImagePerso = _MonTypeClassement.ImagesPerso(Index)

        txtSelectionnerImage.Text = MonImage.Fichier
        numDureeAffichage.Value = ValeurBornee(numDureeAffichage, MonImage.DureeAffichage)
        numImagePersoLargeurMax.Value = ValeurBornee(numImagePersoLargeurMax, MonImage.LargeurMax)
    End Sub

    ''' <summary>
    ''' An empty file name is stored as it is, which is what btSupprimerImage_Click relies on to
    ''' remove an image.
    ''' </summary>
    Private Sub EcrireDonneesImagePerso(ByVal Index As Integer)
        Dim MonImage As ImagePerso = _MonTypeClassement.ImagesPerso(Index)

        MonImage.Fichier = txtSelectionnerImage.Text
        MonImage.DureeAffichage = CInt(numDureeAffichage.Value)
        MonImage.LargeurMax = CInt(numImagePersoLargeurMax.Value)
    End Sub

    ''' <summary>
    ''' Reads the element selected in the list into the font and colour controls, and remembers its
    ''' Id for the next EcrireDonneesPolicesCouleurs.
    ''' </summary>
    Private Sub LireDonneesPolicesCouleurs()
        Dim MonElement As ElementGrille

        ' The list's value is the element Id, which is also its index in ListeElementsGrille.
        _IdElementGrille = CInt(lbTypeClassementElementGrille.SelectedValue)
        MonElement = _MonTypeClassement.MesElementsGrille.ListeElementsGrille(_IdElementGrille)

        ' La liste des polices est modifiable : une police absente de ce poste reste affichée
        cbTypeClassementElementGrillePolice.Text = MonElement.Police
        ' A stored size outside the control's range is shown, and later saved, at the nearest
        ' bound.
        numTypeClassementElementGrilleTaille.Value = ValeurBornee(numTypeClassementElementGrilleTaille, MonElement.Taille)
        ' A combined style (bold and italic) matches no item and leaves the list as it is.
        cbTypeClassementElementGrilleStyle.SelectedValue = CInt(MonElement.Style)
        ' A colour that is not one of the listed web colours leaves the list without a selection,
        ' and the stored colour is then kept on writing.
        cbTypeClassementElementGrillePremierPlan.Couleur = Color.FromArgb(MonElement.PremierPlan)
        cbTypeClassementElementGrilleArrierePlan.Couleur = Color.FromArgb(MonElement.ArrierePlan)
    End Sub

    ''' <summary>
    ''' Writes the controls into the element named by _IdElementGrille, which is the one last read,
    ''' not the one now selected in the list. An empty font name, a style with no selection and an
    ''' empty colour each leave the stored value unchanged.
    ''' </summary>
    Private Sub EcrireDonneesPolicesCouleurs()
        Dim MonElement As ElementGrille = _MonTypeClassement.MesElementsGrille.ListeElementsGrille(_IdElementGrille)

        If cbTypeClassementElementGrillePolice.Text.Trim <> "" Then
            MonElement.Police = cbTypeClassementElementGrillePolice.Text.Trim
        End If
        MonElement.Taille = CInt(numTypeClassementElementGrilleTaille.Value)
        If cbTypeClassementElementGrilleStyle.SelectedValue IsNot Nothing Then
            MonElement.Style = CType(CInt(cbTypeClassementElementGrilleStyle.SelectedValue), FontStyle)
        End If
        ' Color.ToArgb returns the Integer that Color.FromArgb turned into a colour on reading, so
        ' an unchanged colour is saved as the same number.
        If Not cbTypeClassementElementGrillePremierPlan.Couleur.IsEmpty Then
            MonElement.PremierPlan = cbTypeClassementElementGrillePremierPlan.Couleur.ToArgb
        End If
        If Not cbTypeClassementElementGrilleArrierePlan.Couleur.IsEmpty Then
            MonElement.ArrierePlan = cbTypeClassementElementGrilleArrierePlan.Couleur.ToArgb
        End If
    End Sub

#End Region

#Region "Résultats calculés"

    ''' <summary>
    ''' Fills the calculated-result list with the merges of the open event (ResultatFusion True) or the
    ''' championships, after a "do not show" entry, and selects the file Selection. Each entry's
    ''' value is the file as TvTypeClassement.ResultatCalcule stores it: relative to the data folder
    ''' for a merge, the file name in the championship folder for a championship.
    ''' </summary>
    Private Sub ChargerResultatsCalcules(ByVal ResultatFusion As Boolean, ByVal Selection As String)
        ' The first entry, "do not show", has the Tag "", so an empty Selection already counts as
        ' found.
        Dim MesElements As New List(Of MyControls.ComboBoxIconItem)
        Dim Trouve As Boolean = (Selection = "")

        MesElements.Add(New MyControls.ComboBoxIconItem(My.Resources.lang.NePasAfficher, Constantes.Images.Aucun, ""))
        If ResultatFusion Then
            ' Merges are listed only when an event is open and its folder exists. Otherwise the
            ' list holds "do not show" and, if needed, the stored file.
            If FormMain.MonEvenementOuvert IsNot Nothing AndAlso IO.Directory.Exists(FormMain.MonEvenementOuvert.Path) Then
                Dim MesFusions() As Fusion = Fusion.ObtenirToutesFusions(FormMain.MonEvenementOuvert.Path, -1)
                If MesFusions IsNot Nothing Then
                    For Each MaFusion As Fusion In MesFusions
                        ' Merge files are compared by their path relative to the data folder, and
                        ' championships by file name only; both comparisons ignore case.
                        Dim Fichier As String = Fichiers.ObtenirCheminRelatifFichierData(MaFusion.PathFichier)
                        MesElements.Add(New MyControls.ComboBoxIconItem(MaFusion.NomFusion, Constantes.Images.Fusion, Fichier))
                        If String.Compare(Fichier, Selection, True) = 0 Then Trouve = True
                    Next
                End If
            End If
        Else
            If IO.Directory.Exists(Constantes.REPERTOIRE_CHAMPIONNAT) Then
                Dim MesChampionnats() As FusionChampionnat = FusionChampionnat.ObtenirToutesFusionsChampionnat(Constantes.REPERTOIRE_CHAMPIONNAT)
                If MesChampionnats IsNot Nothing Then
                    For Each MonChampionnat As FusionChampionnat In MesChampionnats
                        Dim Fichier As String = IO.Path.GetFileName(MonChampionnat.PathFichier)
                        MesElements.Add(New MyControls.ComboBoxIconItem(MonChampionnat.NomChampionnat, Constantes.Images.Championnat, Fichier))
                        If String.Compare(Fichier, Selection, True) = 0 Then Trouve = True
                    Next
                End If
            End If
        End If
        ' A stored result outside the list (another event, a file since removed) stays selectable
        ' under its file name, so opening this page does not lose it.
        If Not Trouve Then
            ' For example, a stored championship file "x" that no longer exists is added last,
            ' with "x" as both caption and Tag, and the selection loop below then picks it.
            MesElements.Add(New MyControls.ComboBoxIconItem(Selection, If(ResultatFusion, Constantes.Images.Fusion, Constantes.Images.Championnat), Selection))
        End If

        ' The handler is off during rebinding, because changing DataSource and SelectedIndex
        ' raises SelectedValueChanged, and the handler would store a passing value in the ranking
        ' type.
        RemoveHandler cbAfficherResultatsCalcules.SelectedValueChanged, AddressOf cbAfficherResultatsCalcules_SelectedValueChanged
        With cbAfficherResultatsCalcules
            ' DataSource is cleared first so DisplayMember and ValueMember are set before the new
            ' array is bound.
            .DataSource = Nothing
            .DisplayMember = "Texte"
            .ValueMember = "Tag"
            .DataSource = MesElements.ToArray
            .SelectedIndex = 0
            ' The first Tag match, ignoring case, wins. Because an unmatched Selection was
            ' appended above, a non-empty Selection is always found, and an empty one selects
            ' index 0.
            For Index As Integer = 0 To MesElements.Count - 1
                If String.Compare(CStr(MesElements(Index).Tag), Selection, True) = 0 Then
                    .SelectedIndex = Index
                    Exit For
                End If
            Next
        End With
        AddHandler cbAfficherResultatsCalcules.SelectedValueChanged, AddressOf cbAfficherResultatsCalcules_SelectedValueChanged
    End Sub

    ' Fichier du résultat calculé choisi ("" : ne pas afficher)
    Private Function ObtenirResultatCalculeSelectionne() As String
        If cbAfficherResultatsCalcules.SelectedValue Is Nothing Then Return ""
        Return cbAfficherResultatsCalcules.SelectedValue.ToString
    End Function

    ''' <summary>
    ''' Stores the chosen result in the ranking type immediately, not on a page change, together
    ''' with the kind chosen by the radio buttons. The guard skips the events raised while the form
    ''' is built, before any ranking type is loaded.
    ''' </summary>
    Private Sub cbAfficherResultatsCalcules_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbAfficherResultatsCalcules.SelectedValueChanged
        If _MonTypeClassement Is Nothing Then Exit Sub

        _MonTypeClassement.ResultatCalcule = ObtenirResultatCalculeSelectionne()
        _MonTypeClassement.ResultatCalculeFusion = rbFusion.Checked
        ' The name and type are read again from the new file: the channel pages show that name and
        ' use that type to pick the calculated-result columns.
        _NomResultatCalcule = My.Resources.lang.NePasAfficher
        _TypeResultatCalcule = -1
        _MonTypeClassement.ObtenirInformationsResultatCalcule(_NomResultatCalcule, _TypeResultatCalcule)
    End Sub

    Private Sub rbFusion_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbFusion.CheckedChanged
        If _MonTypeClassement Is Nothing Then Exit Sub

        ' The files of the other kind are listed; the previous choice belonged to the first kind,
        ' so the result goes back to "do not show".
        ChargerResultatsCalcules(rbFusion.Checked, "")
        ' The list was rebuilt with its handler off, so the handler is called directly to store
        ' the empty result and reset the result name and type.
        cbAfficherResultatsCalcules_SelectedValueChanged(cbAfficherResultatsCalcules, EventArgs.Empty)
    End Sub

#End Region

#Region "Evénements des contrôles"

    ''' <summary>
    ''' Connected only by AfficherTexteCulture. The guard also covers a list with no selection.
    ''' </summary>
    Private Sub lbTypeClassementElementGrille_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If _MonTypeClassement Is Nothing OrElse lbTypeClassementElementGrille.SelectedValue Is Nothing Then Exit Sub

        ' _IdElementGrille still names the element being left: it is written first, then the new
        ' one is read.
        EcrireDonneesPolicesCouleurs()
        LireDonneesPolicesCouleurs()
    End Sub

    ''' <summary>
    ''' Connected only by AfficherTexteCulture. An index of -1 means the selector has no selection,
    ''' and nothing is swapped.
    ''' </summary>
    Private Sub cbSelectionnerImage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If _MonTypeClassement Is Nothing OrElse cbSelectionnerImage.SelectedIndex = -1 Then Exit Sub

        ' Same order: the image being left (_IndexImage) is written, then the new one is read.
        EcrireDonneesImagePerso(_IndexImage)
        _IndexImage = cbSelectionnerImage.SelectedIndex
        LireDonneesImagePerso(_IndexImage)
    End Sub

    ''' <summary>
    ''' The dialog starts on the current file when there is one; cancelling leaves the path
    ''' unchanged.
    ''' </summary>
    Private Sub btSelectionImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSelectionImage.Click
        If txtSelectionnerImage.Text <> "" Then
            OpenFileDialog1.FileName = IO.Path.GetFileName(txtSelectionnerImage.Text)
            Try
                OpenFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(txtSelectionnerImage.Text)
            Catch ex As ArgumentException
                ' chemin mal formé : le dialogue s'ouvre sur son répertoire habituel
            End Try
        Else
            OpenFileDialog1.FileName = ""
        End If
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            txtSelectionnerImage.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub btSupprimerImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSupprimerImage.Click
        ' No file means no custom image at this position.
        txtSelectionnerImage.Text = ""
    End Sub

    ''' <summary>
    ''' Attached only once LireDonneesCanal has loaded a channel page; it swaps the grid between the
    ''' channel's columns and the calculated-result columns.
    ''' </summary>
    Private Sub chkAfficherResultatCalcule_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim MonCanalClassement As CanalClassement = _MonTypeClassement.MesCanauxClassement(_IndexCanalEnCours)

        dgvColonnes.EndEdit()
        ' The grid still shows the list of the previous state: it is written back there, then the
        ' other list is shown.
        EcrireColonnesCanal(Not chkAfficherResultatCalcule.Checked)
        ' LireColonnesCanal reloads these two from the channel, so the values on screen are kept
        ' first.
        MonCanalClassement.AfficherPassageTour = chkAfficherPassageTour.Checked
        MonCanalClassement.PassageTour = CInt(numTour.Value)
        ' For example, checking the box writes the grid into the channel's Colonnes and then shows
        ' the result columns of _TypeResultatCalcule. With that type at -1, both calls use the
        ' channel's list and the grid comes back unchanged.
        LireColonnesCanal(chkAfficherResultatCalcule.Checked)
    End Sub

    ''' <summary>
    ''' Attached by LireColonnesCanal and MajCasesPassages, never by a Handles clause.
    ''' </summary>
    Private Sub chkAfficherPassages_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If chkAfficherPassagesDroite.Checked Then
            AjouterColonnePassage("Numero")
        Else
            ' Without the passage number there is no passage list: every "Passage>" column goes.
            For Index As Integer = dgvColonnes.Rows.Count - 1 To 0 Step -1
                If Not dgvColonnes.Rows(Index).IsNewRow AndAlso dgvColonnes.Rows(Index).Cells(colChamp.Index).Tag IsNot Nothing _
                    AndAlso dgvColonnes.Rows(Index).Cells(colChamp.Index).Tag.ToString.StartsWith("Passage>") Then
                    dgvColonnes.Rows.RemoveAt(Index)
                End If
            Next
        End If
        ' Removing the rows leaves the other three boxes checked, so all four boxes are set again
        ' from the grid.
        MajCasesPassages()
    End Sub

    ''' <summary>
    ''' Handles chkNom, chkTpsTour and chkNbTour: each adds or removes its "Passage>" column.
    ''' </summary>
    Private Sub chkNom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any sender other than chkTpsTour or chkNbTour is taken as chkNom.
        Dim Champ As String
        Dim MaCase As CheckBox = DirectCast(sender, CheckBox)

        If MaCase Is chkTpsTour Then
            Champ = "TpsTour"
        ElseIf MaCase Is chkNbTour Then
            Champ = "NbTour"
        Else
            Champ = "Nom"
        End If

        If MaCase.Checked Then
            AjouterColonnePassage(Champ)
        Else
            ' Unchecking removes only the first row with that field; AjouterColonnePassage never
            ' adds a second one.
            Dim Index As Integer = IndexLigneColonne("Passage>" & Champ)
            If Index <> -1 Then dgvColonnes.Rows.RemoveAt(Index)
        End If
    End Sub

    ''' <summary>
    ''' Adds the column "Passage>" &amp; Champ at the end of the grid, unless it is already there,
    ''' with the widths and alignments of the default templates.
    ''' </summary>
    Private Sub AjouterColonnePassage(ByVal Champ As String)
        ' Defaults: Nom is 30 wide and left aligned, TpsTour 20 wide and right aligned, and any
        ' other field (Numero, NbTour) 5 wide and right aligned.
        Dim Index As Integer
        Dim Largeur As Integer
        Dim Alignement As ColonnesClassement.EnumAlignement

        If IndexLigneColonne("Passage>" & Champ) <> -1 Then Exit Sub

        Select Case Champ
            Case "Nom"
                Largeur = 30
                Alignement = ColonnesClassement.EnumAlignement.Gauche
            Case "TpsTour"
                Largeur = 20
                Alignement = ColonnesClassement.EnumAlignement.Droite
            Case Else
                Largeur = 5
                Alignement = ColonnesClassement.EnumAlignement.Droite
        End Select

        ' A cell still in edit mode is committed before Rows.Add, and the new row goes in just
        ' above the empty new row.
        dgvColonnes.EndEdit()
        Index = dgvColonnes.Rows.Add()
        With dgvColonnes.Rows(Index)
            .Cells(colChamp.Index).Tag = "Passage>" & Champ
            .Cells(colChamp.Index).Value = My.Resources.lang.Passages & ">" & FormMain.MesIntitulesChamps(Champ)
            ' Passage columns get no "..." field selector (as in LireColonnesCanal).
            .Cells(colSelectionChamp.Index).Value = Nothing
            .Cells(colLargeur.Index).Value = Largeur
            .Cells(colAlignement.Index).Value = CInt(Alignement)
            .Cells(colModeImage.Index).Value = False
        End With
    End Sub

    ' Index de la ligne de la grille dont le champ est Nom (-1 : aucune)
    Private Function IndexLigneColonne(ByVal Nom As String) As Integer
        ' The Tag must match exactly, case included; the empty new row is skipped, and the first
        ' match is returned.
        For Index As Integer = 0 To dgvColonnes.Rows.Count - 1
            If Not dgvColonnes.Rows(Index).IsNewRow AndAlso dgvColonnes.Rows(Index).Cells(colChamp.Index).Tag IsNot Nothing _
                AndAlso dgvColonnes.Rows(Index).Cells(colChamp.Index).Tag.ToString = Nom Then
                Return Index
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Sets the four passage boxes from the "Passage>" columns present in the grid (after rows were
    ''' removed), with their handlers detached so that no column is added or removed.
    ''' </summary>
    Private Sub MajCasesPassages()
        ' Used after rows are removed without going through the boxes (the delete button, or
        ' unchecking the passage number), so that the boxes reflect the grid.
        RemoveHandler chkAfficherPassagesDroite.CheckedChanged, AddressOf chkAfficherPassages_CheckedChanged
        RemoveHandler chkNom.CheckedChanged, AddressOf chkNom_CheckedChanged
        RemoveHandler chkTpsTour.CheckedChanged, AddressOf chkNom_CheckedChanged
        RemoveHandler chkNbTour.CheckedChanged, AddressOf chkNom_CheckedChanged

        chkAfficherPassagesDroite.Checked = IndexLigneColonne("Passage>Numero") <> -1
        chkNom.Checked = IndexLigneColonne("Passage>Nom") <> -1
        chkTpsTour.Checked = IndexLigneColonne("Passage>TpsTour") <> -1
        chkNbTour.Checked = IndexLigneColonne("Passage>NbTour") <> -1
        flpAfficherPassages.Enabled = chkAfficherPassagesDroite.Checked

        AddHandler chkAfficherPassagesDroite.CheckedChanged, AddressOf chkAfficherPassages_CheckedChanged
        AddHandler chkNom.CheckedChanged, AddressOf chkNom_CheckedChanged
        AddHandler chkTpsTour.CheckedChanged, AddressOf chkNom_CheckedChanged
        AddHandler chkNbTour.CheckedChanged, AddressOf chkNom_CheckedChanged
    End Sub

    ''' <summary>
    ''' The width can be edited only while page messages are on, but EcrireDonneesCanal saves it
    ''' either way.
    ''' </summary>
    Private Sub chkActiverMessagesPage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActiverMessagesPage.CheckedChanged
        numTailleMessagesPage.Enabled = chkActiverMessagesPage.Checked
    End Sub

    ''' <summary>
    ''' Circuit width and zoom are saved by EcrireDonneesCanal even while disabled.
    ''' </summary>
    Private Sub chkActiverTracking_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActiverTracking.CheckedChanged
        numTailleCircuit.Enabled = chkActiverTracking.Checked
        numFacteurZoom.Enabled = chkActiverTracking.Checked
    End Sub

    ''' <summary>
    ''' The lap number is saved by EcrireDonneesCanal even while disabled.
    ''' </summary>
    Private Sub chkAfficherPassageTour_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAfficherPassageTour.CheckedChanged
        numTour.Enabled = chkAfficherPassageTour.Checked
    End Sub

    ''' <summary>
    ''' The category text is saved by EcrireDonneesCanal even while the list is disabled.
    ''' </summary>
    Private Sub chkFiltreConcurrent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFiltreConcurrent.CheckedChanged
        cbFiltreCategorie.Enabled = chkFiltreConcurrent.Checked
    End Sub

    ''' <summary>
    ''' One handler serves both boxes, the top one through CheckedChanged and the bottom one through
    ''' CheckStateChanged; the sender decides which text box changes.
    ''' </summary>
    Private Sub chkRemplacerTextePanneauHaut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRemplacerTextePanneauHaut.CheckedChanged, chkRemplacerTextePanneauBas.CheckStateChanged
        If sender Is chkRemplacerTextePanneauHaut Then
            txtTextePanneauHaut.ReadOnly = Not chkRemplacerTextePanneauHaut.Checked
        Else
            txtTextePanneauBas.ReadOnly = Not chkRemplacerTextePanneauBas.Checked
        End If
    End Sub

#End Region

#Region "Grille des colonnes"

    ''' <summary>
    ''' Row -1 is the header, and clicks in other columns are ignored.
    ''' </summary>
    Private Sub dgvColonnes_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvColonnes.CellClick
        If e.RowIndex = -1 OrElse e.ColumnIndex <> colSelectionChamp.Index Then Return
        ' Passage columns are set by their boxes, not picked.
        If dgvColonnes.Rows(e.RowIndex).Cells(colChamp.Index).Tag IsNot Nothing AndAlso dgvColonnes.Rows(e.RowIndex).Cells(colChamp.Index).Tag.ToString.StartsWith("Passage>") Then Return

        AfficherSelectionColonne(e.RowIndex)
    End Sub

    ''' <summary>
    ''' Opens the field chooser and puts the chosen field's Id in the row's Tag and its caption in
    ''' the Value. The chooser is closed and disposed here, because a form shown with ShowDialog is
    ''' not disposed when it closes.
    ''' </summary>
    Private Sub AfficherSelectionColonne(ByVal RowIndex As Integer)
        Dim FormModeleColonnesInst As FormModeleColonnes = New FormModeleColonnes(Nothing, 2, FormModeleColonnes.ModeAffichage.Normal, Nothing)
        Dim MyItemStringString As ComboItemStringString

        If FormModeleColonnesInst.ShowDialog = DialogResult.OK Then
            ' With nothing selected, or an item of another type, the row is left unchanged.
            MyItemStringString = TryCast(FormModeleColonnesInst.clbColonnes.SelectedItem, ComboItemStringString)
            If MyItemStringString IsNot Nothing Then
                ' A field picked on the empty last row makes a real row of it, with default width
                ' and alignment (RowValidating is not run for a row added in code).
                If dgvColonnes.Rows(RowIndex).IsNewRow Then
                    dgvColonnes.EndEdit()
                    RowIndex = dgvColonnes.Rows.Add()
                    dgvColonnes.Rows(RowIndex).Cells(colLargeur.Index).Value = 10
                    dgvColonnes.Rows(RowIndex).Cells(colAlignement.Index).Value = CInt(ColonnesClassement.EnumAlignement.Gauche)
                    dgvColonnes.Rows(RowIndex).Cells(colModeImage.Index).Value = False
                End If
                dgvColonnes.Rows(RowIndex).Cells(colChamp.Index).Tag = MyItemStringString.Id
                dgvColonnes.Rows(RowIndex).Cells(colChamp.Index).Value = MyItemStringString.Valeur
                ' A field already present on another row blanks this row again, and
                ' EcrireColonnesCanal then drops it.
                VerifierDoublon(RowIndex)
            End If
        End If
        FormModeleColonnesInst.Close()
        FormModeleColonnesInst.Dispose()
    End Sub

    ''' <summary>
    ''' Vérifier la colonne sélectionnée n'existe pas, sinon mettre à blanc.
    ''' </summary>
    Private Sub VerifierDoublon(ByVal RowIndex As Integer)
        ' For example, with "Nom" on row 0, picking "Nom" on row 3 clears row 3's Tag and caption;
        ' its width and alignment stay in the grid but are not saved. Rows without a Tag never
        ' count as duplicates.
        For iLigne As Integer = 0 To dgvColonnes.RowCount - 1
            If iLigne <> RowIndex AndAlso Not dgvColonnes.Rows(iLigne).IsNewRow AndAlso dgvColonnes.Rows(iLigne).Cells(colChamp.Index).Tag IsNot Nothing AndAlso dgvColonnes.Rows(RowIndex).Cells(colChamp.Index).Tag IsNot Nothing _
                AndAlso dgvColonnes.Rows(iLigne).Cells(colChamp.Index).Tag.ToString = dgvColonnes.Rows(RowIndex).Cells(colChamp.Index).Tag.ToString Then
                dgvColonnes.Rows(RowIndex).Cells(colChamp.Index).Tag = Nothing
                dgvColonnes.Rows(RowIndex).Cells(colChamp.Index).Value = Nothing
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs for rows added by the user, by Rows.Add, and by growing RowCount in LireColonnesCanal.
    ''' </summary>
    Private Sub dgvColonnes_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvColonnes.RowsAdded
        ' Every added row gets the "..." picker text; the button text is not saved. Passage rows
        ' clear it again when they are filled.
        For Index As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            dgvColonnes.Rows(Index).Cells(colSelectionChamp.Index).Value = "..."
        Next
    End Sub

    ''' <summary>
    ''' Fills in defaults when the user leaves an edited row; rows added in code get their values
    ''' directly instead.
    ''' </summary>
    Private Sub dgvColonnes_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvColonnes.RowValidating
        With dgvColonnes.Rows(e.RowIndex)

            .ErrorText = ""

            If .IsNewRow = True Then Exit Sub

            ' Définir une largeur par defaut pour la largeur
            Dim Largeur As Integer
            ' For example, an empty width, "abc", 0 or -3 all become 10.
            If .Cells(colLargeur.Index).Value Is Nothing OrElse Integer.TryParse(.Cells(colLargeur.Index).Value.ToString, Largeur) = False OrElse Largeur <= 0 Then
                .Cells(colLargeur.Index).Value = 10
            End If

            ' Définir un alignement par defaut pour le champ alignement
            If .Cells(colAlignement.Index).Value Is Nothing Then
                ' With no alignment chosen, Left is used. The column is bound to a DataSource, so its
                ' Items collection is empty and cannot supply the first Id.
                .Cells(colAlignement.Index).Value = CInt(ColonnesClassement.EnumAlignement.Gauche)
            End If

            ' Une colonne est du texte tant que le mode image n'est pas coché
            If .Cells(colModeImage.Index).Value Is Nothing Then
                .Cells(colModeImage.Index).Value = False
            End If
        End With
    End Sub

    Private Sub dgvColonnes_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvColonnes.SelectionChanged
        ' DataGridViewSaisie moves the rows of the selected cells, so the buttons follow those rows;
        ' the empty last row never moves.
        Dim PeutMonter As Boolean = False
        Dim PeutDescendre As Boolean = False
        ' DerniereLigne is the last real row: with four columns and the new row shown, RowCount is
        ' 5 and DerniereLigne is 3. A cell on row 0 enables only Down, a cell on row 3 only Up,
        ' cells on both rows enable both, and cells on the new row are ignored.
        Dim DerniereLigne As Integer = dgvColonnes.RowCount - 1
        If dgvColonnes.AllowUserToAddRows Then DerniereLigne -= 1

        For Each Cellule As DataGridViewCell In dgvColonnes.SelectedCells
            If Cellule.RowIndex > DerniereLigne Then Continue For
            If Cellule.RowIndex > 0 Then PeutMonter = True
            If Cellule.RowIndex < DerniereLigne Then PeutDescendre = True
        Next
        btMonterLigne.Enabled = PeutMonter
        btDescendreLigne.Enabled = PeutDescendre
    End Sub

    Private Sub btMonterLigne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btMonterLigne.Click
        dgvColonnes.MonterLignes()
    End Sub

    Private Sub btDescendreLigne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDescendreLigne.Click
        dgvColonnes.DescendreLignes()
    End Sub

    Private Sub btSupprimerLigne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSupprimerLigne.Click
        dgvColonnes.SupprimerLignes()
        ' A removed "Passage>" column unchecks its box.
        MajCasesPassages()
    End Sub

#End Region

#Region "Canaux, modèles et boutons"

    Private Sub btCopierCanal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCopierCanal.Click
        ' The channel on screen is written first, so the copy holds what is shown.
        EcrireDonnees(_NoeudPrecedent)
        ' The copy is a Clone, so later edits to this channel do not reach it.
        _CopieCanalClassement = _MonTypeClassement.MesCanauxClassement(_IndexCanalEnCours).Clone
        btCollerCanal.Enabled = True
    End Sub

    Private Sub btCollerCanal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCollerCanal.Click
        If _CopieCanalClassement Is Nothing Then Exit Sub

        ' A new clone each time, so the copy can be pasted on several channels.
        _MonTypeClassement.MesCanauxClassement(_IndexCanalEnCours) = _CopieCanalClassement.Clone
        ' The pasted channel is read straight back. Grid edits made before Paste are not written
        ' first, so the replaced channel's screen state is discarded.
        LireDonneesCanal(_IndexCanalEnCours)
    End Sub

    ''' <summary>
    ''' Loads a template file of the ButtonTemplate in place of the ranking type shown. The
    ''' calculated result stays the folder's own (the template may come from another event).
    ''' </summary>
    Private Sub btTemplate_ChargerModele(ByVal FichierModele As String) Handles btTemplate.ChargerModele
        ' When LireFichier returns Nothing, the form and the settings are left as they are.
        Dim MonModele As TvTypeClassement = TvTypeClassement.LireFichier(FichierModele, _TypeClassement)
        If MonModele Is Nothing Then Exit Sub

        MonModele.ResultatCalcule = _MonTypeClassement.ResultatCalcule
        MonModele.ResultatCalculeFusion = _MonTypeClassement.ResultatCalculeFusion
        ' LireDonnees fetches _MonTypeClassement again from MesTypesClassement, so from here on
        ' the form works on the loaded object. Because the node's parent is unchanged, the result
        ' name and type are not read again, which fits because the result was copied over.
        MonParametreTvDossier.MesTypesClassement(_TypeClassement) = MonModele
        ' The page is read again from the loaded type, without writing the screen over it first.
        LireDonnees(_NoeudPrecedent)
    End Sub

    Private Sub btTemplate_SauvegarderModele(ByVal FichierModele As String) Handles btTemplate.SauvegarderModele
        ' The page on screen is written first, so the template holds what is shown.
        EcrireDonnees(_NoeudPrecedent)
        TvTypeClassement.EcrireFichier(FichierModele, _MonTypeClassement)
    End Sub

    Private Sub btAppliquer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAppliquer.Click
        ' The settings are edited in place, so writing the page on screen applies it; a later
        ' Cancel then goes back to this state instead of the opening one.
        EcrireDonnees(_NoeudPrecedent)
        ' The snapshot that FormClosing restores is replaced by a Clone of the settings as they
        ' now stand.
        _CopieParametreTvDossier = MonParametreTvDossier.Clone
    End Sub

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        ' Only the page currently on screen is written here: pages left earlier were written
        ' when the selection changed. DialogResult.OK is set by the designer.
        EcrireDonnees(_NoeudPrecedent)
    End Sub

    Private Sub FormParametreTvDossier_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Pages are written into the settings as soon as they are left, so closing without OK
        ' (Cancel, Esc, the close box) puts back the state of the opening or of the last Apply.
        If Me.DialogResult <> DialogResult.OK AndAlso _CopieParametreTvDossier IsNot Nothing Then
            ' Only the ranking types are put back; no other part of MonParametreTvDossier is
            ' restored here.
            MonParametreTvDossier.MesTypesClassement = _CopieParametreTvDossier.MesTypesClassement
        End If
    End Sub

    ' Valeur ramenée dans les bornes du contrôle (Value hors bornes lève une exception)
    Private Shared Function ValeurBornee(ByVal Controle As NumericUpDown, ByVal Valeur As Decimal) As Decimal
        ' For example, with Minimum 1 and Maximum 60, a value of 0 gives 1, 75 gives 60, and 30
        ' stays 30.
        Return Math.Min(Controle.Maximum, Math.Max(Controle.Minimum, Valeur))
    End Function

#End Region

End Class
