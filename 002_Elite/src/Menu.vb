Namespace Global.MyControls

    ''' <summary>
    ''' Menu de gauche de la fenêtre principale : un titre avec sa punaise (TitreMenu), l'arborescence
    ''' des courses (tvCourse) et les quatre boutons des vues. L'index d'un bouton est celui de
    ''' Constantes.FormActive : Gestion = 1, Chronometrage = 2, Championnat = 3, BaseDonnee = 4.
    ''' Les boutons sont empilés dans l'ordre des raccourcis de FormMain_KeyDown : Ctrl+1 base de
    ''' données, Ctrl+2 gestion, Ctrl+3 chronométrage, Ctrl+4 championnat.
    ''' </summary>
    Public Class Menu
        Inherits System.Windows.Forms.UserControl

        'Index des boutons (voir Constantes.FormActive)
        Private Const BOUTON_GESTION As Integer = 1
        Private Const BOUTON_CHRONOMETRAGE As Integer = 2
        Private Const BOUTON_CHAMPIONNAT As Integer = 3
        Private Const BOUTON_BASE_DONNEES As Integer = 4
        'Image des noeuds sans image (Constantes.Images.Aucun)
        Private Const IMAGE_AUCUNE As Integer = 9

        ''' <summary>
        ''' Sélection d'un noeud de l'arborescence (clic, clavier ou SelectedNode fixé par le code).
        ''' </summary>
        Public Event NodeSelect()
        ''' <summary>
        ''' Double clic sur un noeud : le noeud double-cliqué est le noeud sélectionné.
        ''' </summary>
        Public Event NodeSelectDoubleClick()
        ''' <summary>
        ''' Le menu vient d'être ancré (True, largeur normale) ou réduit (False, boutons seuls).
        ''' </summary>
        Public Event EventMenuSizeChanged(ByVal MenuAncree As Boolean)
        ''' <summary>
        ''' Clic sur un des quatre boutons : Index vaut 1 à 4 comme Constantes.FormActive.
        ''' </summary>
        Public Event BoutonClick(ByVal Index As Integer)

        Friend WithEvents TitreMenuGauche As Global.Elite.TitreMenu
        Friend WithEvents tvCourse As Syvivex.MyControls.TreeView
        Friend WithEvents tsBoutons As System.Windows.Forms.ToolStrip
        Friend WithEvents tsbBaseDonnees As System.Windows.Forms.ToolStripButton
        Friend WithEvents tsbGestion As System.Windows.Forms.ToolStripButton
        Friend WithEvents tsbChronometrage As System.Windows.Forms.ToolStripButton
        Friend WithEvents tsbChampionnat As System.Windows.Forms.ToolStripButton

        Private _MenuAncree As Boolean
        Private _BoutonActif As Integer

        Public Sub New()
            MyBase.New()

            Me.SuspendLayout()

            'Titre avec la punaise
            TitreMenuGauche = New Global.Elite.TitreMenu
            TitreMenuGauche.Name = "TitreMenuGauche"
            TitreMenuGauche.Dock = DockStyle.Top

            'Arborescence : les images des noeuds suivent Constantes.Images
            tvCourse = New Syvivex.MyControls.TreeView
            tvCourse.Name = "tvCourse"
            tvCourse.Dock = DockStyle.Fill
            tvCourse.BorderStyle = System.Windows.Forms.BorderStyle.None
            tvCourse.HideSelection = False
            tvCourse.ImageList = Syvivex.Fonctions.Image.GetImageList()
            ' un noeud sans image propre prend l'image Constantes.Images.Aucun
            tvCourse.ImageIndex = IMAGE_AUCUNE
            tvCourse.SelectedImageIndex = IMAGE_AUCUNE
            ' le double clic ouvre la fenêtre de modification du noeud : il ne doit pas développer
            ' ni réduire le noeud en même temps
            tvCourse.EmpecherDevelopperReduireDoubleClic = True

            'Boutons des vues
            tsBoutons = New System.Windows.Forms.ToolStrip
            tsBoutons.Name = "tsBoutons"
            tsBoutons.Dock = DockStyle.Bottom
            tsBoutons.GripStyle = ToolStripGripStyle.Hidden
            tsBoutons.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
            tsBoutons.CanOverflow = False
            tsBoutons.ImageScalingSize = New Size(24, 24)
            tsBoutons.Padding = New Padding(0)

            tsbBaseDonnees = CreerBouton("tsbBaseDonnees", BOUTON_BASE_DONNEES, Global.Elite.My.Resources.Resources.Concurrent24x24)
            tsbGestion = CreerBouton("tsbGestion", BOUTON_GESTION, Global.Elite.My.Resources.Resources.Evenement24x24)
            tsbChronometrage = CreerBouton("tsbChronometrage", BOUTON_CHRONOMETRAGE, Global.Elite.My.Resources.Resources.DrapeauDamier24x24)
            tsbChampionnat = CreerBouton("tsbChampionnat", BOUTON_CHAMPIONNAT, Global.Elite.My.Resources.Resources.Championnat24x24)
            tsBoutons.Items.AddRange(New ToolStripItem() {tsbBaseDonnees, tsbGestion, tsbChronometrage, tsbChampionnat})
            AfficheTexteCulture()

            ' l'arborescence (Fill) est ajoutée en premier pour être placée après le titre et les boutons
            Me.Controls.Add(tvCourse)
            Me.Controls.Add(tsBoutons)
            Me.Controls.Add(TitreMenuGauche)

            Me.Name = "Menu"
            Me.BackColor = Color.LightSlateGray
            Me.Size = New Size(290, 500)

            _MenuAncree = True
            _BoutonActif = 0

            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Private Function CreerBouton(ByVal Nom As String, ByVal Index As Integer, ByVal Icone As System.Drawing.Image) As ToolStripButton
            Dim Bouton As New ToolStripButton
            Bouton.Name = Nom
            Bouton.Image = Icone
            Bouton.ImageAlign = ContentAlignment.MiddleLeft
            Bouton.TextAlign = ContentAlignment.MiddleLeft
            Bouton.TextImageRelation = TextImageRelation.ImageBeforeText
            Bouton.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            Bouton.Padding = New Padding(4)
            ' l'index de la vue est porté par le bouton
            Bouton.Tag = Index
            Return Bouton
        End Function

        ''' <summary>
        ''' Textes des boutons dans la langue de l'interface, avec leur raccourci (Ctrl+1 à Ctrl+4 dans
        ''' l'ordre des boutons) dans l'info-bulle ; le titre reprend le bouton coché.
        ''' </summary>
        Public Sub AfficheTexteCulture()
            Dim Textes() As String = {Global.Elite.My.Resources.lang.BaseDonnees, Global.Elite.My.Resources.lang.Gestion, Global.Elite.My.Resources.lang.Chronometrage, Global.Elite.My.Resources.lang.Championnat}
            For i As Integer = 0 To Textes.Length - 1
                tsBoutons.Items(i).Text = Textes(i)
                tsBoutons.Items(i).ToolTipText = Textes(i) & " (Ctrl+" & (i + 1).ToString & ")"
            Next
            BoutonActif = _BoutonActif
        End Sub

#Region "Propriétés"

        ''' <summary>
        ''' True : menu ancré (arborescence et textes des boutons visibles). False : menu réduit à la
        ''' punaise et aux icônes des boutons. Changer la valeur déclenche EventMenuSizeChanged, comme
        ''' un clic sur la punaise.
        ''' </summary>
        Public Property MenuAncree() As Boolean
            Get
                Return _MenuAncree
            End Get
            Set(ByVal value As Boolean)
                If value = _MenuAncree Then Exit Property
                _MenuAncree = value
                TitreMenuGauche.PunaiseAncree = value
                AfficherMenu()
                RaiseEvent EventMenuSizeChanged(_MenuAncree)
            End Set
        End Property

        ''' <summary>
        ''' Index (1 à 4) du bouton de la vue affichée : ce bouton est coché et son texte sert de titre
        ''' au menu. 0 : aucun bouton coché. Ne déclenche pas BoutonClick.
        ''' </summary>
        Public Property BoutonActif() As Integer
            Get
                Return _BoutonActif
            End Get
            Set(ByVal value As Integer)
                _BoutonActif = value
                For Each Bouton As ToolStripButton In New ToolStripButton() {tsbGestion, tsbChronometrage, tsbChampionnat, tsbBaseDonnees}
                    Bouton.Checked = (CInt(Bouton.Tag) = value)
                    If Bouton.Checked Then TitreMenuGauche.LabelTitre.Text = Bouton.Text
                Next
            End Set
        End Property

#End Region

#Region "Arborescence"

        ''' <summary>
        ''' Remplace les noeuds de l'arborescence. Noeuds peut valoir Nothing (aucun élément à
        ''' afficher). Aucun noeud n'est sélectionné après le chargement.
        ''' </summary>
        Public Sub LoadItemTreeView(ByVal Noeuds As TreeNode())
            tvCourse.BeginUpdate()
            ' Under Mono, clearing moves the selection and raises AfterSelect on the old nodes.
            tvCourse.SelectedNode = Nothing
            tvCourse.Nodes.Clear()
            If Noeuds IsNot Nothing Then
                For Each Noeud As TreeNode In Noeuds
                    If Noeud IsNot Nothing Then tvCourse.Nodes.Add(Noeud)
                Next
                tvCourse.ExpandAll()
            End If
            tvCourse.EndUpdate()
        End Sub

        Private Sub tvCourse_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvCourse.AfterSelect
            RaiseEvent NodeSelect()
        End Sub

        Private Sub tvCourse_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvCourse.NodeMouseDoubleClick
            If e.Button <> System.Windows.Forms.MouseButtons.Left OrElse e.Node Is Nothing Then Exit Sub
            ' le noeud double-cliqué devient le noeud sélectionné avant de prévenir la fenêtre
            If tvCourse.SelectedNode IsNot e.Node Then tvCourse.SelectedNode = e.Node
            RaiseEvent NodeSelectDoubleClick()
        End Sub

#End Region

#Region "Boutons et punaise"

        Private Sub tsbBouton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbGestion.Click, tsbChronometrage.Click, tsbChampionnat.Click, tsbBaseDonnees.Click
            Dim Bouton As ToolStripButton = CType(sender, ToolStripButton)
            ' un bouton désactivé (aucun événement ouvert...) ne change pas de vue
            If Not Bouton.Enabled Then Exit Sub
            Dim Index As Integer = CInt(Bouton.Tag)
            BoutonActif = Index
            RaiseEvent BoutonClick(Index)
        End Sub

        Private Sub TitreMenuGauche_PunaiseClick(ByVal PunaiseAncree As Boolean) Handles TitreMenuGauche.PunaiseClick
            _MenuAncree = PunaiseAncree
            AfficherMenu()
            RaiseEvent EventMenuSizeChanged(_MenuAncree)
        End Sub

        Private Sub TitreMenuGauche_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles TitreMenuGauche.Load
            ' le titre se remet ancré à son chargement : il reprend l'état du menu
            TitreMenuGauche.PunaiseAncree = _MenuAncree
        End Sub

        ' Menu réduit : seules la punaise et les icônes des boutons restent visibles
        Private Sub AfficherMenu()
            Me.SuspendLayout()
            tvCourse.Visible = _MenuAncree
            For Each Bouton As ToolStripItem In tsBoutons.Items
                If _MenuAncree Then
                    Bouton.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                Else
                    Bouton.DisplayStyle = ToolStripItemDisplayStyle.Image
                End If
            Next
            Me.ResumeLayout(True)
        End Sub

#End Region

    End Class

End Namespace
