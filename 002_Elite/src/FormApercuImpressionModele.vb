Imports System.IO

''' <summary>
''' Editeur d'un modèle d'impression (ModeleImpression) : image d'entête, titres, titre
''' automatique, textes libres, signatures, image de pied de page, options du corps, marges et
''' langue. Le modèle donné n'est modifié qu'à la validation (btOK) ; les modèles enregistrés
''' dans REPERTOIRE_MODELE_IMPRESSION se chargent dans les contrôles sans le toucher.
''' </summary>
Partial Public Class FormApercuImpressionModele
    Inherits System.Windows.Forms.Form

    Private MonModeleImpression As ModeleImpression
    ''' <summary>
    ''' Fonts being edited, in the order of BoutonsPolice: titles 1 (3), titles 2 (6), automatic
    ''' title, free text 1, free text 2, signatures.
    ''' </summary>
    Private Polices(12) As DataGridViewConcurrent.PoliceTexte
    Private MargeGauche As Integer
    Private MargeDroite As Integer
    Private MargeHaut As Integer
    Private MargeBas As Integer
    Private Paysage As Boolean
    Private ChargementEnCours As Boolean

    Private Const INDEX_POLICE_TITRE2 As Integer = 3
    Private Const INDEX_POLICE_TITRE_AUTOMATIQUE As Integer = 9
    Private Const INDEX_POLICE_TEXTE_LIBRE1 As Integer = 10
    Private Const INDEX_POLICE_TEXTE_LIBRE2 As Integer = 11
    Private Const INDEX_POLICE_SIGNATURE As Integer = 12

    ''' <summary>
    ''' Opens the editor on a print model; the model gets the new values when the user validates
    ''' (DialogResult OK).
    ''' </summary>
    Public Sub New(ByVal MonModele As ModeleImpression)
        InitializeComponent()
        If MonModele Is Nothing Then MonModele = New ModeleImpression
        MonModeleImpression = MonModele
    End Sub

#Region "Contrôles par rang"

    Private Function CombosTitre1() As ComboBox()
        Return New ComboBox() {cbTitre1_1, cbTitre1_2, cbTitre1_3}
    End Function

    Private Function CombosTitre2() As ComboBox()
        Return New ComboBox() {cbTitre2_1, cbTitre2_2, cbTitre2_3, cbTitre2_4, cbTitre2_5, cbTitre2_6}
    End Function

    Private Function CombosSignature() As ComboBox()
        Return New ComboBox() {cbSignature1, cbSignature2, cbSignature3, cbSignature4, cbSignature5, cbSignature6, cbSignature7, cbSignature8, cbSignature9, cbSignature10, cbSignature11, cbSignature12}
    End Function

    Private Function BoutonsPolice() As Button()
        Return New Button() {btPoliceTitre1_1, btPoliceTitre1_2, btPoliceTitre1_3, btPoliceTitre2_1, btPoliceTitre2_2, btPoliceTitre2_3, btPoliceTitre2_4, btPoliceTitre2_5, btPoliceTitre2_6, btTitreAutomatiquePolice, btTexteLibre1Police, btTexteLibre2Police, btSignaturePolice}
    End Function

#End Region

#Region "Chargement"

    Private Sub FormApercuImpressionModele_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Signatures As List(Of String)
        Dim Langues() As String
        Dim NomsLangues() As String

        ChargementEnCours = True
        AfficherTextes()
        RemplirArbre()

        ' A title is a field of the context, picked in the list, or a free text typed in.
        For Each MonCombo As ComboBox In CombosTitre1().Concat(CombosTitre2())
            MonCombo.Items.Clear()
            For Each TypeTexte As ModeleImpression.TypeChamps In [Enum].GetValues(GetType(ModeleImpression.TypeChamps))
                If TypeTexte <> ModeleImpression.TypeChamps.TexteLibre Then
                    MonCombo.Items.Add(New ComboItemIntString(TypeTexte, ObtenirTexteTypeChamps(TypeTexte)))
                End If
            Next
        Next

        ' The signature lines saved in the options.
        Signatures = TexteEnregistre.LireTexteEnregistre().Signatures
        For Each MonCombo As ComboBox In CombosSignature()
            MonCombo.Items.Clear()
            If Signatures IsNot Nothing Then MonCombo.Items.AddRange(Signatures.ToArray)
        Next

        cbLangueImpression.Items.Clear()
        Langues = Settings.ObtenirLangues()
        NomsLangues = Settings.ObtenirNomLangues()
        For i As Integer = 0 To Langues.Length - 1
            cbLangueImpression.Items.Add(New ComboItemStringString(Langues(i), NomsLangues(i)))
        Next

        LireListeModele()
        ModeleVersControles(MonModeleImpression)
        ChargementEnCours = False

        If tvOptions.Nodes.Count <> 0 Then tvOptions.SelectedNode = tvOptions.Nodes(0).Nodes(0)
    End Sub

    Private Sub AfficherTextes()
        Me.Text = My.Resources.lang.Imprimer & " - " & My.Resources.lang.Modeles
        tslListeModele.Text = My.Resources.lang.ListeModele & " :"
        tsbEnregistrerModele.Text = My.Resources.lang.EnregistrerModele
        tsbSupprimerModele.Text = My.Resources.lang.SupprimerModele

        gbImageEntete.Text = My.Resources.lang.Image
        gbTitre1.Text = My.Resources.lang.Textes & " 1"
        gbTitre2.Text = My.Resources.lang.Textes & " 2"
        gbTitreAutomatique.Text = My.Resources.lang.TypeImpression
        lblTitreAutomatique.Text = My.Resources.lang.Police & " :"
        chkAfficherHoraireGrilleDepart.Text = My.Resources.lang.HoraireDepart
        gbTexteLibre1.Text = My.Resources.lang.TexteLibre & " 1"
        gbSignature.Text = ObtenirTexte("Signature")
        gbImagePiedPage.Text = My.Resources.lang.Image
        gbTexteLibre2.Text = My.Resources.lang.TexteLibre & " 2"
        gbTexteLibrePage.Text = My.Resources.lang.Page
        lblTexteLibrePage.Text = My.Resources.lang.TexteLibre & " :"
        gbMiseEnPage.Text = My.Resources.lang.Marges
        gbClassement.Text = My.Resources.lang.Classement
        chkAfficherQuadrillage.Text = My.Resources.lang.AfficherQuadrillage
        chkLigneImpaireGrisee.Text = My.Resources.lang.LigneImpaire
        chkAfficherMeilleurTour.Text = My.Resources.lang.MeilleurTour
        chkAfficherMeilleurTourCategorie.Text = My.Resources.lang.MeilleurTour & " (" & My.Resources.lang.Categorie & ")"
        gbLangue.Text = My.Resources.lang.Langues
        lblLangueImpression.Text = My.Resources.lang.Langue & " :"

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

    Private Shared Function ObtenirTexteTypeChamps(ByVal TypeTexte As ModeleImpression.TypeChamps) As String
        Select Case TypeTexte
            Case ModeleImpression.TypeChamps.NomEvenement
                Return My.Resources.lang.NomEvenement
            Case ModeleImpression.TypeChamps.DateEvenement
                Return My.Resources.lang.DateEvenement
            Case ModeleImpression.TypeChamps.NomEvenementDate
                Return My.Resources.lang.NomEvenement & ", " & My.Resources.lang.DateEvenement
            Case ModeleImpression.TypeChamps.NomDossier
                Return My.Resources.lang.NomDossier
            Case ModeleImpression.TypeChamps.DescriptionDossier
                Return My.Resources.lang.DescriptionDossier
            Case ModeleImpression.TypeChamps.NomCircuit
                Return My.Resources.lang.NomCircuit
            Case ModeleImpression.TypeChamps.NomCourse
                Return My.Resources.lang.NomCourse
            Case ModeleImpression.TypeChamps.DateHeureCourse
                Return My.Resources.lang.DateCourse
            Case ModeleImpression.TypeChamps.NomCourseDateHeure
                Return My.Resources.lang.NomCourse & ", " & My.Resources.lang.DateCourse
            Case ModeleImpression.TypeChamps.TypeImpression
                Return My.Resources.lang.TypeImpression
            Case Else
                Return My.Resources.lang.TexteLibre
        End Select
    End Function

    ''' <summary>
    ''' The tree of the pages: top of the page, bottom of the page, and the body options. Each
    ''' node carries the page it shows.
    ''' </summary>
    Private Sub RemplirArbre()
        Dim Noeud As TreeNode

        tvOptions.Nodes.Clear()

        Noeud = tvOptions.Nodes.Add(My.Resources.lang.Haut)
        Noeud.Tag = tpImageEntete
        Noeud.Nodes.Add(My.Resources.lang.Image).Tag = tpImageEntete
        Noeud.Nodes.Add(My.Resources.lang.Textes & " 1").Tag = tpTitresPrincipaux
        Noeud.Nodes.Add(My.Resources.lang.Textes & " 2").Tag = tpTitresSecondaires

        Noeud = tvOptions.Nodes.Add(My.Resources.lang.Bas)
        Noeud.Tag = tpPied1
        Noeud.Nodes.Add(My.Resources.lang.TexteLibre & " 1").Tag = tpPied1
        Noeud.Nodes.Add(ObtenirTexte("Signature")).Tag = tpPied2
        Noeud.Nodes.Add(My.Resources.lang.Image).Tag = tpPied3
        Noeud.Nodes.Add(My.Resources.lang.TexteLibre & " 2").Tag = TabPage2

        Noeud = tvOptions.Nodes.Add(My.Resources.lang.Options)
        Noeud.Tag = tpCorps

        tvOptions.ExpandAll()
    End Sub

    Private Sub tvOptions_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvOptions.AfterSelect
        If e.Node Is Nothing OrElse Not TypeOf e.Node.Tag Is TabPage Then Return
        TabControlOnglet1.SelectedTab = DirectCast(e.Node.Tag, TabPage)
        If e.Node.Parent Is Nothing Then
            lblTitre.Text = e.Node.Text
        Else
            lblTitre.Text = e.Node.Parent.Text & " - " & e.Node.Text
        End If
    End Sub

#End Region

#Region "Modèle et contrôles"

    ''' <summary>
    ''' Shows a model in the controls. The fonts and margins are kept aside until validation.
    ''' </summary>
    Private Sub ModeleVersControles(ByVal M As ModeleImpression)
        Dim MesCombos() As ComboBox
        Dim Alignement As Integer

        chkImageEnteteAfficher.Checked = M.ImageEnteteAfficher
        txtImageEntete.Text = If(M.ImageEntete, "")

        chkTitre1Afficher.Checked = M.Titre1Afficher
        chkTitre1ApresImageEntete.Checked = M.Titre1ApresImageEntete
        chkTitre1TraitSeparation.Checked = M.Titre1TraitSeparation
        MesCombos = CombosTitre1()
        For i As Integer = 0 To MesCombos.Length - 1
            AfficherTitre(MesCombos(i), LireEntier(M.Titre1Type, i, ModeleImpression.TypeChamps.TexteLibre), LireTexte(M.Titre1, i))
            Polices(i) = LirePolice(M.Titre1Police, i)
        Next

        chkTitre2Afficher.Checked = M.Titre2Afficher
        chkTitre2TraitSeparation.Checked = M.Titre2TraitSeparation
        MesCombos = CombosTitre2()
        For i As Integer = 0 To MesCombos.Length - 1
            AfficherTitre(MesCombos(i), LireEntier(M.Titre2Type, i, ModeleImpression.TypeChamps.TexteLibre), LireTexte(M.Titre2, i))
            Polices(INDEX_POLICE_TITRE2 + i) = LirePolice(M.Titre2Police, i)
        Next

        Polices(INDEX_POLICE_TITRE_AUTOMATIQUE) = M.TitreAutomatiquePolice
        chkTitreAutomatiqueTraitSeparation.Checked = M.TitreAutomatiqueTraitSeparation
        chkAfficherHoraireGrilleDepart.Checked = M.AfficherHoraireGrilleDepart

        chkTexteLibre1Afficher.Checked = M.TexteLibre1Afficher
        txtTexteLibre1.Text = If(M.TexteLibre1, "")
        Alignement = M.TexteLibre1Alignement
        rbTexteLibre1Gauche.Checked = (Alignement <> 1 AndAlso Alignement <> 2)
        rbTexteLibre1Centre.Checked = (Alignement = 1)
        rbTexteLibre1Droite.Checked = (Alignement = 2)
        chkTexteLibre1TraitSeparation.Checked = M.TexteLibre1TraitSeparation
        Polices(INDEX_POLICE_TEXTE_LIBRE1) = M.TexteLibre1Police

        chkSignatureAfficher.Checked = M.SignatureAfficher
        MesCombos = CombosSignature()
        For i As Integer = 0 To MesCombos.Length - 1
            MesCombos(i).Text = LireTexte(M.Signature, i)
        Next
        chkSignatureCadre.Checked = M.SignatureCadreSeparation
        Polices(INDEX_POLICE_SIGNATURE) = M.SignaturePolice

        chkImagePiedPageAfficher.Checked = M.ImagePiedPageAfficher
        txtImagePiedPage.Text = If(M.ImagePiedPage, "")

        chkTexteLibre2Afficher.Checked = M.TexteLibre2Afficher
        txtTexteLibre2.Text = If(M.TexteLibre2, "")
        Alignement = M.TexteLibre2Alignement
        rbTexteLibre2Gauche.Checked = (Alignement <> 1 AndAlso Alignement <> 2)
        rbTexteLibre2Centre.Checked = (Alignement = 1)
        rbTexteLibre2Droite.Checked = (Alignement = 2)
        Polices(INDEX_POLICE_TEXTE_LIBRE2) = M.TexteLibre2Police
        txtTexteLibrePage.Text = If(M.TexteLibrePage, "")

        chkAfficherQuadrillage.Checked = M.AfficherQuadrillage
        chkLigneImpaireGrisee.Checked = M.LigneImpaireGrisee
        chkAfficherMeilleurTour.Checked = M.AfficherMeilleurTour
        chkAfficherMeilleurTourCategorie.Checked = M.AfficherMeilleurTourCategorie

        MargeGauche = M.MargeGauche
        MargeDroite = M.MargeDroite
        MargeHaut = M.MargeHaut
        MargeBas = M.MargeBas
        Paysage = M.Paysage
        AfficherMiseEnPage()

        SelectionnerLangue(If(M.LangueImpression Is Nothing OrElse M.LangueImpression = "", FormDemarrage.MySettings.Langue, M.LangueImpression))
    End Sub

    ''' <summary>
    ''' Writes the controls into a model. The titles taken from the context keep an empty text,
    ''' which MiseEnFormeTitres fills at print time.
    ''' </summary>
    Private Sub ControlesVersModele(ByVal M As ModeleImpression)
        Dim MesCombos() As ComboBox
        Dim TypeTexte As Integer
        Dim Texte As String

        M.ImageEnteteAfficher = chkImageEnteteAfficher.Checked
        M.ImageEntete = txtImageEntete.Text

        M.Titre1Afficher = chkTitre1Afficher.Checked
        M.Titre1ApresImageEntete = chkTitre1ApresImageEntete.Checked
        M.Titre1TraitSeparation = chkTitre1TraitSeparation.Checked
        MesCombos = CombosTitre1()
        ReDim Preserve M.Titre1(Math.Max(MesCombos.Length, If(M.Titre1 Is Nothing, 0, M.Titre1.Length)) - 1)
        ReDim Preserve M.Titre1Type(M.Titre1.Length - 1)
        ReDim Preserve M.Titre1Police(M.Titre1.Length - 1)
        For i As Integer = 0 To MesCombos.Length - 1
            LireTitre(MesCombos(i), TypeTexte, Texte)
            M.Titre1Type(i) = TypeTexte
            M.Titre1(i) = Texte
            M.Titre1Police(i) = Polices(i)
        Next

        M.Titre2Afficher = chkTitre2Afficher.Checked
        M.Titre2TraitSeparation = chkTitre2TraitSeparation.Checked
        MesCombos = CombosTitre2()
        ReDim Preserve M.Titre2(Math.Max(MesCombos.Length, If(M.Titre2 Is Nothing, 0, M.Titre2.Length)) - 1)
        ReDim Preserve M.Titre2Type(M.Titre2.Length - 1)
        ReDim Preserve M.Titre2Police(M.Titre2.Length - 1)
        For i As Integer = 0 To MesCombos.Length - 1
            LireTitre(MesCombos(i), TypeTexte, Texte)
            M.Titre2Type(i) = TypeTexte
            M.Titre2(i) = Texte
            M.Titre2Police(i) = Polices(INDEX_POLICE_TITRE2 + i)
        Next

        M.TitreAutomatiquePolice = Polices(INDEX_POLICE_TITRE_AUTOMATIQUE)
        M.TitreAutomatiqueTraitSeparation = chkTitreAutomatiqueTraitSeparation.Checked
        M.AfficherHoraireGrilleDepart = chkAfficherHoraireGrilleDepart.Checked

        M.TexteLibre1Afficher = chkTexteLibre1Afficher.Checked
        M.TexteLibre1 = txtTexteLibre1.Text
        M.TexteLibre1Alignement = If(rbTexteLibre1Centre.Checked, 1, If(rbTexteLibre1Droite.Checked, 2, 0))
        M.TexteLibre1TraitSeparation = chkTexteLibre1TraitSeparation.Checked
        M.TexteLibre1Police = Polices(INDEX_POLICE_TEXTE_LIBRE1)

        M.SignatureAfficher = chkSignatureAfficher.Checked
        MesCombos = CombosSignature()
        ReDim Preserve M.Signature(Math.Max(MesCombos.Length, If(M.Signature Is Nothing, 0, M.Signature.Length)) - 1)
        For i As Integer = 0 To MesCombos.Length - 1
            M.Signature(i) = MesCombos(i).Text
        Next
        M.SignatureCadreSeparation = chkSignatureCadre.Checked
        M.SignaturePolice = Polices(INDEX_POLICE_SIGNATURE)

        M.ImagePiedPageAfficher = chkImagePiedPageAfficher.Checked
        M.ImagePiedPage = txtImagePiedPage.Text

        M.TexteLibre2Afficher = chkTexteLibre2Afficher.Checked
        M.TexteLibre2 = txtTexteLibre2.Text
        M.TexteLibre2Alignement = If(rbTexteLibre2Centre.Checked, 1, If(rbTexteLibre2Droite.Checked, 2, 0))
        M.TexteLibre2Police = Polices(INDEX_POLICE_TEXTE_LIBRE2)
        M.TexteLibrePage = txtTexteLibrePage.Text

        M.AfficherQuadrillage = chkAfficherQuadrillage.Checked
        M.LigneImpaireGrisee = chkLigneImpaireGrisee.Checked
        M.AfficherMeilleurTour = chkAfficherMeilleurTour.Checked
        M.AfficherMeilleurTourCategorie = chkAfficherMeilleurTourCategorie.Checked

        M.MargeGauche = MargeGauche
        M.MargeDroite = MargeDroite
        M.MargeHaut = MargeHaut
        M.MargeBas = MargeBas
        M.Paysage = Paysage

        If TypeOf cbLangueImpression.SelectedItem Is ComboItemStringString Then
            M.LangueImpression = DirectCast(cbLangueImpression.SelectedItem, ComboItemStringString).Id
        End If
    End Sub

    ''' <summary>
    ''' A field of the context selects its item; a free text is typed in the combo.
    ''' </summary>
    Private Shared Sub AfficherTitre(ByVal MonCombo As ComboBox, ByVal TypeTexte As Integer, ByVal Texte As String)
        MonCombo.SelectedIndex = -1
        MonCombo.Text = ""
        If TypeTexte <> ModeleImpression.TypeChamps.TexteLibre Then
            For Each MonItem As ComboItemIntString In MonCombo.Items
                If MonItem.Id = TypeTexte Then
                    MonCombo.SelectedItem = MonItem
                    Return
                End If
            Next
        End If
        MonCombo.Text = Texte
    End Sub

    ''' <summary>
    ''' A text equal to an item of the list is that field of the context; any other text is a
    ''' free text, and an empty combo an empty free text.
    ''' </summary>
    Private Shared Sub LireTitre(ByVal MonCombo As ComboBox, ByRef TypeTexte As Integer, ByRef Texte As String)
        For Each MonItem As ComboItemIntString In MonCombo.Items
            If MonItem.ToString = MonCombo.Text Then
                TypeTexte = MonItem.Id
                Texte = ""
                Return
            End If
        Next
        TypeTexte = ModeleImpression.TypeChamps.TexteLibre
        Texte = MonCombo.Text
    End Sub

    Private Shared Function LireTexte(ByVal Textes() As String, ByVal Index As Integer) As String
        If Textes Is Nothing OrElse Index >= Textes.Length OrElse Textes(Index) Is Nothing Then Return ""
        Return Textes(Index)
    End Function

    Private Shared Function LireEntier(ByVal Valeurs() As Integer, ByVal Index As Integer, ByVal Defaut As Integer) As Integer
        If Valeurs Is Nothing OrElse Index >= Valeurs.Length Then Return Defaut
        Return Valeurs(Index)
    End Function

    ''' <summary>
    ''' A font of the model, or the default title font for an entry an old file lacks.
    ''' </summary>
    Private Shared Function LirePolice(ByVal MesPolices() As DataGridViewConcurrent.PoliceTexte, ByVal Index As Integer) As DataGridViewConcurrent.PoliceTexte
        Dim Police As DataGridViewConcurrent.PoliceTexte
        If MesPolices IsNot Nothing AndAlso Index < MesPolices.Length Then Return MesPolices(Index)
        Police.NomFont = "Microsoft Sans Serif"
        Police.TailleFont = 12
        Police.StyleFont = FontStyle.Regular
        Police.CouleurFont = "Black"
        Return Police
    End Function

    Private Sub SelectionnerLangue(ByVal Langue As String)
        For Each MonItem As ComboItemStringString In cbLangueImpression.Items
            If MonItem.Id = Langue Then
                cbLangueImpression.SelectedItem = MonItem
                Return
            End If
        Next
        ' A language of the model whose resources are not installed is kept as it is.
        Try
            cbLangueImpression.SelectedIndex = cbLangueImpression.Items.Add(New ComboItemStringString(Langue, Globalization.CultureInfo.GetCultureInfo(Langue).NativeName))
        Catch ex As ArgumentException
            If cbLangueImpression.Items.Count <> 0 Then cbLangueImpression.SelectedIndex = 0
        End Try
    End Sub

    ''' <summary>
    ''' Margins in millimetres, or the printer's own when they are all 0.
    ''' </summary>
    Private Sub AfficherMiseEnPage()
        If MargeGauche = 0 AndAlso MargeDroite = 0 AndAlso MargeHaut = 0 AndAlso MargeBas = 0 Then
            lblMiseEnPage.Text = My.Resources.lang.Marges & " : " & Constantes.VALEUR_NULL
        Else
            lblMiseEnPage.Text = My.Resources.lang.Gauche & " " & EnMillimetres(MargeGauche) & ", " & _
                                 My.Resources.lang.Droite & " " & EnMillimetres(MargeDroite) & ", " & _
                                 My.Resources.lang.Haut & " " & EnMillimetres(MargeHaut) & ", " & _
                                 My.Resources.lang.Bas & " " & EnMillimetres(MargeBas)
        End If
    End Sub

    ''' <summary>
    ''' Page margins are in hundredths of an inch.
    ''' </summary>
    Private Shared Function EnMillimetres(ByVal Marge As Integer) As String
        Return Math.Round(Marge * 0.254).ToString & " mm"
    End Function

#End Region

#Region "Boutons"

    ''' <summary>
    ''' The font and colour of a title, a free text or the signatures.
    ''' </summary>
    Private Sub btPoliceTitre1_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPoliceTitre1_1.Click, btPoliceTitre1_2.Click, btPoliceTitre1_3.Click, btPoliceTitre2_1.Click, btPoliceTitre2_2.Click, btPoliceTitre2_3.Click, btPoliceTitre2_4.Click, btPoliceTitre2_5.Click, btPoliceTitre2_6.Click, btTitreAutomatiquePolice.Click, btTexteLibre1Police.Click, btTexteLibre2Police.Click, btSignaturePolice.Click
        Dim Index As Integer = Array.IndexOf(BoutonsPolice(), sender)
        Dim Police As DataGridViewConcurrent.PoliceTexte
        If Index = -1 Then Return

        Police = Polices(Index)
        If Police.NomFont IsNot Nothing AndAlso Police.NomFont <> "" AndAlso Police.TailleFont > 0 Then
            FontDialog.Font = New Font(Police.NomFont, Police.TailleFont, Police.StyleFont)
        End If
        FontDialog.Color = If(Police.CouleurFont Is Nothing OrElse Police.CouleurFont = "", Color.Black, Color.FromName(Police.CouleurFont))
        If FontDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Police.NomFont = FontDialog.Font.Name
            Police.TailleFont = FontDialog.Font.Size
            Police.StyleFont = FontDialog.Font.Style
            Police.CouleurFont = FontDialog.Color.Name
            ' PoliceTexte is a structure: the copy goes back into the array.
            Polices(Index) = Police
        End If
    End Sub

    Private Sub btImageEnteteChoix_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btImageEnteteChoix.Click, btImagePiedPageChoix.Click
        OpenFileDialog.Filter = My.Resources.lang.FichiersImage & "|*.bmp;*.jpg;*.jpeg;*.gif;*.png;*.tif;*.tiff;*.emf;*.wmf"
        OpenFileDialog.FileName = ""
        If OpenFileDialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return

        If sender Is btImageEnteteChoix Then
            txtImageEntete.Text = OpenFileDialog.FileName
            chkImageEnteteAfficher.Checked = True
        Else
            txtImagePiedPage.Text = OpenFileDialog.FileName
            chkImagePiedPageAfficher.Checked = True
        End If
    End Sub

    Private Sub btImageEnteteSupp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btImageEnteteSupp.Click
        txtImageEntete.Text = ""
        chkImageEnteteAfficher.Checked = False
    End Sub

    Private Sub btImagePiedPageSupp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btImagePiedPageSupp.Click
        txtImagePiedPage.Text = ""
        chkImagePiedPageAfficher.Checked = False
    End Sub

    ''' <summary>
    ''' Margins and orientation, through the page setup of the default printer.
    ''' </summary>
    Private Sub btMiseEnPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btMiseEnPage.Click
        Try
            With PrintDocument.DefaultPageSettings
                .Landscape = Paysage
                If MargeGauche <> 0 OrElse MargeDroite <> 0 OrElse MargeHaut <> 0 OrElse MargeBas <> 0 Then
                    .Margins = New Printing.Margins(MargeGauche, MargeDroite, MargeHaut, MargeBas)
                End If
            End With
            If PageSetupDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                With PrintDocument.DefaultPageSettings
                    Paysage = .Landscape
                    MargeGauche = .Margins.Left
                    MargeDroite = .Margins.Right
                    MargeHaut = .Margins.Top
                    MargeBas = .Margins.Bottom
                End With
                AfficherMiseEnPage()
            End If
        Catch ex As Printing.InvalidPrinterException
            MessageBox.Show(ex.Message, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Validation: the model gets the values of the controls. The button's DialogResult closes
    ''' the window.
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btOK.Click
        ControlesVersModele(MonModeleImpression)
    End Sub

#End Region

#Region "Modèles enregistrés"

    Private Function ObtenirFichierModele(ByVal NomModele As String) As String
        Return Constantes.REPERTOIRE_MODELE_IMPRESSION & "\" & NomModele & ".xml"
    End Function

    ''' <summary>
    ''' Fills the list of the saved models and selects NomSelection without loading it. The
    ''' models folder is only known once an event is open.
    ''' </summary>
    Private Sub LireListeModele(Optional ByVal NomSelection As String = Nothing)
        Dim Liste() As String = Nothing
        Dim Chargement As Boolean = ChargementEnCours

        If Constantes.REPERTOIRE_MODELE_IMPRESSION IsNot Nothing Then Liste = ModeleImpression.GetListeModele()
        ChargementEnCours = True
        tscbListeModele.Items.Clear()
        If Liste IsNot Nothing Then tscbListeModele.Items.AddRange(Liste)
        If NomSelection IsNot Nothing Then tscbListeModele.SelectedItem = NomSelection
        ChargementEnCours = Chargement

        tscbListeModele.Enabled = Constantes.REPERTOIRE_MODELE_IMPRESSION IsNot Nothing
        tsbEnregistrerModele.Enabled = Constantes.REPERTOIRE_MODELE_IMPRESSION IsNot Nothing
        tsbSupprimerModele.Enabled = tscbListeModele.SelectedIndex <> -1
    End Sub

    ''' <summary>
    ''' Shows a saved model in the controls; the edited model only changes on validation.
    ''' </summary>
    Private Sub tscbListeModele_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscbListeModele.SelectedIndexChanged
        Dim MonModele As ModeleImpression
        If ChargementEnCours OrElse tscbListeModele.SelectedIndex = -1 Then Return

        MonModele = ModeleImpression.LireModeleImpression(ObtenirFichierModele(tscbListeModele.Text))
        If MonModele IsNot Nothing Then
            MonModele.Initialisation()
            ChargementEnCours = True
            ModeleVersControles(MonModele)
            ChargementEnCours = False
        End If
        tsbSupprimerModele.Enabled = True
    End Sub

    Private Sub tsbEnregistrerModele_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbEnregistrerModele.Click
        Dim NomModele As String
        Dim MonModele As ModeleImpression
        Dim frm As New FormModeles(ModeleImpression.GetListeModele(), My.Resources.lang.MonNouveauModele)

        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            NomModele = frm.cbListeModele.Text
            If NomModele <> "" Then
                ' The file holds what is on screen; the edited model is not changed.
                MonModele = New ModeleImpression
                MonModele.PublicitePersonelle = MonModeleImpression.PublicitePersonelle
                ControlesVersModele(MonModele)
                Directory.CreateDirectory(Constantes.REPERTOIRE_MODELE_IMPRESSION)
                ModeleImpression.EcrireModeleImpression(ObtenirFichierModele(NomModele), MonModele)
                LireListeModele(NomModele)
            End If
        End If
        frm.Close()
        frm.Dispose()
    End Sub

    Private Sub tsbSupprimerModele_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSupprimerModele.Click
        If tscbListeModele.SelectedIndex = -1 Then Return
        If MessageBox.Show(My.Resources.lang.MsgSupprimerModele & " " & tscbListeModele.Text, My.Resources.lang.MsgQuestion, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Return
        End If
        ModeleImpression.SupprimerModele(tscbListeModele.Text)
        LireListeModele()
    End Sub

#End Region

End Class
