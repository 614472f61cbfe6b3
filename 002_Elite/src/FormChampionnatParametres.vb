''' <summary>
''' Paramètres d'un championnat (FusionChampionnat) : nom, classement aux points (le plus ou le
''' moins de points d'abord), méthode de calcul, résultats obligatoires, regroupement des
''' concurrents, départage, filtre, et manches prises parmi les courses et fusions de toutes les
''' épreuves de REPERTOIRE_DATA (chemins relatifs au répertoire Data). Le championnat donné ne
''' change qu'à la validation ; l'appelant l'enregistre.
''' </summary>
Public Class FormChampionnatParametres
    Inherits Form

    Private MonChampionnat As FusionChampionnat
    Private MonModeleFiltre As ModeleFiltre
    Private FichierDepartage As String

    ''' <summary>
    ''' Vrai après la validation quand les manches, la course de départage ou le filtre ont
    ''' changé : les manches sont alors à collecter de nouveau (FusionChampionnat.CollecterManches).
    ''' </summary>
    Public ManchesModifiees As Boolean

    Private lblNom As New Label
    Private txtNom As New TextBox
    Private lblTypeFusion As New Label
    Private cbTypeFusion As New ComboBox
    Private lblMethodeCalcul As New Label
    Private WithEvents cbMethodeCalcul As New ComboBox
    Private lblInfoCalcul As New Label
    Private numInfoCalcul As New NumericUpDown
    Private lblNbResultats As New Label
    Private numNbResultats As New NumericUpDown
    Private chkAnnulerPointsNegatif As New CheckBox
    Private lblRegrouperChamps As New Label
    Private cbRegrouperChamps As New ComboBox
    Private WithEvents chkRegrouperTousConcurrents As New CheckBox
    Private lblXmeilleurs As New Label
    Private numXmeilleurs As New NumericUpDown
    Private chkClassementEquipage As New CheckBox
    Private lblTypeDepartage As New Label
    Private cbTypeDepartage As New ComboBox
    Private lblCourseDepartage As New Label
    Private txtCourseDepartage As New TextBox
    Private WithEvents btCourseDepartage As New Button
    Private WithEvents btSupprimerDepartage As New Button
    Private lblTitreDepartage As New Label
    Private txtTitreDepartage As New TextBox
    Private lblFiltre As New Label
    Private cbFiltre As New ComboBox
    Private gbCourses As New GroupBox
    Friend WithEvents tvCourses As New TreeView
    Private gbManches As New GroupBox
    Friend WithEvents dgvManches As New DataGridView
    Private WithEvents btAjouter As New Button
    Private WithEvents btRetirer As New Button
    Private WithEvents btMonter As New Button
    Private WithEvents btDescendre As New Button
    Private ErrorProviderNom As New ErrorProvider
    Private WithEvents btOK As New Button
    Private btAnnuler As New Button

    ' Course ou fusion d'une épreuve : chemin relatif au répertoire Data, titre et nom court
    Private Class ElementManche
        Public Fichier As String
        Public Titre As String
        Public Nom As String
    End Class

    Public Sub New(ByVal MonChampionnat As FusionChampionnat)
        Me.MonChampionnat = MonChampionnat
        MonModeleFiltre = If(MonChampionnat.MonModeleFiltre, New ModeleFiltre)
        FichierDepartage = If(MonChampionnat.CourseDepartage, "")

        Me.Text = My.Resources.lang.Championnat
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(800, 540)

        ' Colonne de gauche : les paramètres
        Dim Y As Integer = 12
        Placer(lblNom, My.Resources.lang.Championnat & " :", Y)
        txtNom.SetBounds(170, Y - 3, 210, 20)
        txtNom.MaxLength = 150
        txtNom.Text = MonChampionnat.NomChampionnat
        ErrorProviderNom.ContainerControl = Me

        Y += 30
        Placer(lblTypeFusion, My.Resources.lang.TypeClassement & " :", Y)
        cbTypeFusion.SetBounds(170, Y - 3, 210, 21)
        cbTypeFusion.DropDownStyle = ComboBoxStyle.DropDownList
        cbTypeFusion.Items.Add(New ComboItemIntString(2, My.Resources.lang.TypeClassementPtsMax))
        cbTypeFusion.Items.Add(New ComboItemIntString(3, My.Resources.lang.TypeClassementPtsMin))
        cbTypeFusion.SelectedIndex = If(MonChampionnat.TypeFusion = 3, 1, 0)

        Y += 30
        Placer(lblMethodeCalcul, My.Resources.lang.MethodeCalcul & " :", Y)
        cbMethodeCalcul.SetBounds(170, Y - 3, 210, 21)
        cbMethodeCalcul.DropDownStyle = ComboBoxStyle.DropDownList
        ' Le championnat ne calcule que les cinq premières méthodes de Constantes.TypeCalcul
        cbMethodeCalcul.Items.AddRange(FormFusion.LibellesMethodeCalcul().Take(5).ToArray)
        cbMethodeCalcul.SelectedIndex = Math.Max(0, Math.Min(4, MonChampionnat.MethodeCalcul))

        Y += 30
        Placer(lblInfoCalcul, "X :", Y)
        numInfoCalcul.SetBounds(170, Y - 3, 60, 20)
        numInfoCalcul.Minimum = 1
        numInfoCalcul.Maximum = 999
        numInfoCalcul.Value = Math.Max(1, Math.Min(999, MonChampionnat.InfoCalcul))

        Y += 30
        Placer(lblNbResultats, My.Resources.lang.NbResultatObligatoire, Y)
        numNbResultats.SetBounds(170, Y - 3, 60, 20)
        numNbResultats.Maximum = 999
        numNbResultats.Value = Math.Max(0, Math.Min(999, MonChampionnat.NbResultatsObligatoire))

        Y += 28
        chkAnnulerPointsNegatif.SetBounds(12, Y, 368, 20)
        chkAnnulerPointsNegatif.Text = My.Resources.lang.AnnulerPointsNegatifs
        chkAnnulerPointsNegatif.Checked = MonChampionnat.AnnulerPointsNegatif

        Y += 32
        Placer(lblRegrouperChamps, My.Resources.lang.RegrouperPar & " :", Y)
        cbRegrouperChamps.SetBounds(170, Y - 3, 210, 21)
        cbRegrouperChamps.DropDownStyle = ComboBoxStyle.DropDownList
        For Each Champs As String In New String() {"Id", "Numero", "Nom", "Licence"}
            cbRegrouperChamps.Items.Add(New ComboItemStringString(Champs, TitreChamps(Champs)))
        Next
        cbRegrouperChamps.Items.AddRange(ComboItemStringString.RetourneChampsTablePoints())
        cbRegrouperChamps.SelectedIndex = 0
        For i As Integer = 0 To cbRegrouperChamps.Items.Count - 1
            If CType(cbRegrouperChamps.Items(i), ComboItemStringString).Id = MonChampionnat.RegrouperChamps Then cbRegrouperChamps.SelectedIndex = i
        Next

        Y += 28
        chkRegrouperTousConcurrents.SetBounds(12, Y, 250, 20)
        chkRegrouperTousConcurrents.Text = My.Resources.lang.CompterTousConcurrentsGroupe
        chkRegrouperTousConcurrents.Checked = MonChampionnat.RegrouperTousConcurrents
        lblXmeilleurs.SetBounds(270, Y + 2, 40, 18)
        lblXmeilleurs.Text = "X :"
        numXmeilleurs.SetBounds(320, Y, 60, 20)
        numXmeilleurs.Minimum = 1
        numXmeilleurs.Maximum = 999
        numXmeilleurs.Value = Math.Max(1, Math.Min(999, MonChampionnat.XmeilleursConcurrents))

        Y += 28
        chkClassementEquipage.SetBounds(12, Y, 368, 20)
        chkClassementEquipage.Text = My.Resources.lang.ClassementEquipage
        chkClassementEquipage.Checked = MonChampionnat.ClassementEquipage

        Y += 32
        Placer(lblTypeDepartage, My.Resources.lang.Departage & " :", Y)
        cbTypeDepartage.SetBounds(170, Y - 3, 210, 21)
        cbTypeDepartage.DropDownStyle = ComboBoxStyle.DropDownList
        cbTypeDepartage.DropDownWidth = 320
        ' Index = FusionChampionnat.TypeDepartage
        cbTypeDepartage.Items.AddRange(New Object() {My.Resources.lang.DepartageDerniereManche, My.Resources.lang.DepartagePremiereManche, My.Resources.lang.DepartageCourse,
                                                     My.Resources.lang.DepartageMeilleursDerniere, My.Resources.lang.DepartageMeilleursPremiere, My.Resources.lang.DepartageMeilleurs,
                                                     My.Resources.lang.DepartagePositifsDerniere, My.Resources.lang.DepartagePositifsPremiere, My.Resources.lang.DepartagePositifs})
        cbTypeDepartage.SelectedIndex = Math.Max(0, Math.Min(8, MonChampionnat.TypeDepartage))

        Y += 30
        Placer(lblCourseDepartage, My.Resources.lang.CourseDepartage & " :", Y)
        txtCourseDepartage.SetBounds(170, Y - 3, 150, 20)
        txtCourseDepartage.ReadOnly = True
        txtCourseDepartage.Text = FichierDepartage
        btCourseDepartage.SetBounds(324, Y - 4, 26, 22)
        btCourseDepartage.Text = "<"
        btSupprimerDepartage.SetBounds(354, Y - 4, 26, 22)
        btSupprimerDepartage.Text = "X"

        Y += 30
        Placer(lblTitreDepartage, My.Resources.lang.TitreDepartage & " :", Y)
        txtTitreDepartage.SetBounds(170, Y - 3, 210, 20)
        txtTitreDepartage.Text = MonChampionnat.TitreDepartage

        Y += 30
        Placer(lblFiltre, My.Resources.lang.FiltreConcurrent & " :", Y)
        cbFiltre.SetBounds(170, Y - 3, 210, 21)
        cbFiltre.DropDownStyle = ComboBoxStyle.DropDownList
        cbFiltre.Items.Add(New ComboItemStringString("", My.Resources.lang.Aucun))
        If MonModeleFiltre.Filtre IsNot Nothing AndAlso MonModeleFiltre.Filtre.Length > 0 Then cbFiltre.Items.Add(New ComboItemStringString(Nothing, "(" & My.Resources.lang.FiltreConcurrent & ")"))
        Dim MesFiltres() As String = ModeleFiltre.GetListeModele()
        If MesFiltres IsNot Nothing Then
            For Each NomFiltre As String In MesFiltres
                cbFiltre.Items.Add(New ComboItemStringString(NomFiltre, NomFiltre))
            Next
        End If
        cbFiltre.SelectedIndex = If(cbFiltre.Items.Count > 1 AndAlso CType(cbFiltre.Items(1), ComboItemStringString).Id Is Nothing, 1, 0)

        ' Colonne de droite : les courses des épreuves et les manches
        gbCourses.SetBounds(396, 6, 392, 220)
        gbCourses.Text = My.Resources.lang.NomEvenement
        tvCourses.SetBounds(10, 20, 372, 190)
        tvCourses.HideSelection = False
        gbCourses.Controls.Add(tvCourses)
        RemplirArbre()

        gbManches.SetBounds(396, 232, 392, 262)
        gbManches.Text = My.Resources.lang.Manche
        dgvManches.SetBounds(10, 20, 336, 232)
        dgvManches.AllowUserToAddRows = False
        dgvManches.AllowUserToDeleteRows = False
        dgvManches.AllowUserToResizeRows = False
        dgvManches.RowHeadersVisible = False
        dgvManches.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvManches.MultiSelect = False
        dgvManches.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgvManches.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "ColTitre", .HeaderText = My.Resources.lang.NomCourse, .ReadOnly = True, .SortMode = DataGridViewColumnSortMode.NotSortable})
        dgvManches.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "ColNom", .HeaderText = My.Resources.lang.EnteteColonne, .SortMode = DataGridViewColumnSortMode.NotSortable})
        btAjouter.SetBounds(352, 20, 30, 28)
        btAjouter.Text = "+"
        btRetirer.SetBounds(352, 54, 30, 28)
        btRetirer.Text = "-"
        btMonter.SetBounds(352, 100, 30, 28)
        btMonter.Text = "▲"
        btDescendre.SetBounds(352, 134, 30, 28)
        btDescendre.Text = "▼"
        gbManches.Controls.AddRange(New Control() {dgvManches, btAjouter, btRetirer, btMonter, btDescendre})
        If MonChampionnat.FichiersCourses IsNot Nothing Then
            For i As Integer = 0 To MonChampionnat.FichiersCourses.Length - 1
                Dim Titre As String = MonChampionnat.FichiersCourses(i)
                Dim Nom As String = Titre
                If MonChampionnat.TitreCourses IsNot Nothing AndAlso i < MonChampionnat.TitreCourses.Length Then Titre = MonChampionnat.TitreCourses(i)
                If MonChampionnat.NomsCourses IsNot Nothing AndAlso i < MonChampionnat.NomsCourses.Length Then Nom = MonChampionnat.NomsCourses(i)
                AjouterManche(MonChampionnat.FichiersCourses(i), Titre, Nom)
            Next
        End If

        btOK.SetBounds(632, 506, 75, 23)
        btOK.Text = My.Resources.lang.OK
        btAnnuler.SetBounds(713, 506, 75, 23)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.DialogResult = DialogResult.Cancel
        Me.CancelButton = btAnnuler

        Me.Controls.AddRange(New Control() {lblNom, txtNom, lblTypeFusion, cbTypeFusion, lblMethodeCalcul, cbMethodeCalcul, lblInfoCalcul, numInfoCalcul,
                                            lblNbResultats, numNbResultats, chkAnnulerPointsNegatif, lblRegrouperChamps, cbRegrouperChamps,
                                            chkRegrouperTousConcurrents, lblXmeilleurs, numXmeilleurs, chkClassementEquipage, lblTypeDepartage, cbTypeDepartage,
                                            lblCourseDepartage, txtCourseDepartage, btCourseDepartage, btSupprimerDepartage, lblTitreDepartage, txtTitreDepartage,
                                            lblFiltre, cbFiltre, gbCourses, gbManches, btOK, btAnnuler})
        cbMethodeCalcul_SelectedIndexChanged(cbMethodeCalcul, EventArgs.Empty)
        chkRegrouperTousConcurrents_CheckedChanged(chkRegrouperTousConcurrents, EventArgs.Empty)
    End Sub

    Private Sub Placer(ByVal MonLabel As Label, ByVal Texte As String, ByVal Y As Integer)
        MonLabel.Text = Texte
        MonLabel.SetBounds(12, Y, 156, 18)
    End Sub

    Private Shared Function TitreChamps(ByVal Champs As String) As String
        Dim Titre As String = ""
        If FormMain.MesIntitulesChamps IsNot Nothing Then Titre = FormMain.MesIntitulesChamps(Champs)
        If Titre = "" Then Titre = Champs
        Return Titre
    End Function

    ''' <summary>
    ''' Une branche par épreuve, avec ses courses puis ses fusions ; le Tag d'une feuille est son
    ''' ElementManche.
    ''' </summary>
    Private Sub RemplirArbre()
        tvCourses.Nodes.Clear()
        If Not IO.Directory.Exists(Constantes.REPERTOIRE_DATA) Then Exit Sub
        Dim MesEvenements() As Evenement = Evenement.ObtenirTousEvenements(Constantes.REPERTOIRE_DATA)
        If MesEvenements Is Nothing Then Exit Sub
        For Each MonEvenement As Evenement In MesEvenements
            Dim NoeudEvenement As New TreeNode(MonEvenement.ToString)
            Dim MesCourses() As Course = Course.ObtenirToutesCourses(MonEvenement.Path, -1)
            If MesCourses IsNot Nothing Then
                For Each MaCourse As Course In MesCourses
                    AjouterFeuille(NoeudEvenement, MonEvenement, MaCourse.PathFichier, MaCourse.NomCourse)
                Next
            End If
            Dim MesFusions() As Fusion = Fusion.ObtenirToutesFusions(MonEvenement.Path, -1)
            If MesFusions IsNot Nothing Then
                For Each MaFusion As Fusion In MesFusions
                    AjouterFeuille(NoeudEvenement, MonEvenement, MaFusion.PathFichier, My.Resources.lang.Fusion & " : " & MaFusion.NomFusion)
                Next
            End If
            If NoeudEvenement.Nodes.Count > 0 Then tvCourses.Nodes.Add(NoeudEvenement)
        Next
    End Sub

    Private Shared Sub AjouterFeuille(ByVal NoeudEvenement As TreeNode, ByVal MonEvenement As Evenement, ByVal Fichier As String, ByVal Nom As String)
        Dim Element As New ElementManche With {.Fichier = Fichiers.ObtenirRepertoireSousChaine(Fichier, "Data"), .Titre = MonEvenement.NomEvenement & " - " & Nom, .Nom = Nom}
        NoeudEvenement.Nodes.Add(New TreeNode(Nom) With {.Tag = Element})
    End Sub

    Private Function ElementChoisi() As ElementManche
        If tvCourses.SelectedNode Is Nothing Then Return Nothing
        Return TryCast(tvCourses.SelectedNode.Tag, ElementManche)
    End Function

    Private Sub AjouterManche(ByVal Fichier As String, ByVal Titre As String, ByVal Nom As String)
        Dim Index As Integer = dgvManches.Rows.Add(Titre, Nom)
        dgvManches.Rows(Index).Tag = Fichier
    End Sub

    Private Sub cbMethodeCalcul_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbMethodeCalcul.SelectedIndexChanged
        numInfoCalcul.Enabled = (cbMethodeCalcul.SelectedIndex = Constantes.TypeCalcul.SommeXMeilleurResultats)
    End Sub

    Private Sub chkRegrouperTousConcurrents_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkRegrouperTousConcurrents.CheckedChanged
        numXmeilleurs.Enabled = Not chkRegrouperTousConcurrents.Checked
    End Sub

    Private Sub btAjouter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btAjouter.Click
        Dim Element As ElementManche = ElementChoisi()
        If Element Is Nothing Then Exit Sub
        AjouterManche(Element.Fichier, Element.Titre, Element.Nom)
    End Sub

    Private Sub tvCourses_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles tvCourses.NodeMouseDoubleClick
        tvCourses.SelectedNode = e.Node
        btAjouter_Click(sender, EventArgs.Empty)
    End Sub

    Private Sub btRetirer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btRetirer.Click
        If dgvManches.CurrentRow Is Nothing Then Exit Sub
        dgvManches.Rows.Remove(dgvManches.CurrentRow)
    End Sub

    Private Sub btMonter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btMonter.Click, btDescendre.Click
        FormFusion.DeplacerLigne(dgvManches, sender Is btMonter, 0)
    End Sub

    Private Sub btCourseDepartage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btCourseDepartage.Click
        Dim Element As ElementManche = ElementChoisi()
        If Element Is Nothing Then Exit Sub
        FichierDepartage = Element.Fichier
        txtCourseDepartage.Text = Element.Titre
        If txtTitreDepartage.Text = "" Then txtTitreDepartage.Text = Element.Nom
    End Sub

    Private Sub btSupprimerDepartage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btSupprimerDepartage.Click
        FichierDepartage = ""
        txtCourseDepartage.Text = ""
    End Sub

    ''' <summary>
    ''' Un championnat a un nom et au moins une manche.
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        dgvManches.EndEdit()
        If txtNom.Text.Trim = "" Then
            ErrorProviderNom.SetError(txtNom, My.Resources.lang.Championnat)
            txtNom.Focus()
            Exit Sub
        End If
        ErrorProviderNom.SetError(txtNom, "")
        If dgvManches.Rows.Count = 0 Then
            MessageBox.Show(My.Resources.lang.SelectionnerElement, My.Resources.lang.MsgAttention, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim FichiersCourses As New List(Of String), TitreCourses As New List(Of String), NomsCourses As New List(Of String)
        For Each Ligne As DataGridViewRow In dgvManches.Rows
            FichiersCourses.Add(CStr(Ligne.Tag))
            TitreCourses.Add(CStr(Ligne.Cells(0).Value))
            NomsCourses.Add(If(CStr(Ligne.Cells(1).Value) <> "", CStr(Ligne.Cells(1).Value), CStr(Ligne.Cells(0).Value)))
        Next

        ' Filtre choisi : aucun, celui du championnat, ou un modèle de filtre
        Dim Filtre As ComboItemStringString = CType(cbFiltre.SelectedItem, ComboItemStringString)
        Dim NouveauFiltre As ModeleFiltre = MonModeleFiltre
        If Filtre.Id = "" Then
            NouveauFiltre = New ModeleFiltre
        ElseIf Filtre.Id IsNot Nothing Then
            NouveauFiltre = ModeleFiltre.LireModeleFiltre(Constantes.REPERTOIRE_MODELE_IMPRESSION_FILTRE & "\" & Filtre.Id & ".xml")
            If NouveauFiltre Is Nothing Then NouveauFiltre = New ModeleFiltre
        End If

        ManchesModifiees = MonChampionnat.FichiersCourses Is Nothing OrElse Not MonChampionnat.FichiersCourses.SequenceEqual(FichiersCourses) OrElse
                           If(MonChampionnat.CourseDepartage, "") <> FichierDepartage OrElse NouveauFiltre IsNot MonModeleFiltre

        With MonChampionnat
            .NomChampionnat = txtNom.Text.Trim
            .TypeFusion = CType(cbTypeFusion.SelectedItem, ComboItemIntString).Id
            .MethodeCalcul = cbMethodeCalcul.SelectedIndex
            .InfoCalcul = CInt(numInfoCalcul.Value)
            .NbResultatsObligatoire = CInt(numNbResultats.Value)
            .AnnulerPointsNegatif = chkAnnulerPointsNegatif.Checked
            .RegrouperChamps = CType(cbRegrouperChamps.SelectedItem, ComboItemStringString).Id
            .RegrouperTousConcurrents = chkRegrouperTousConcurrents.Checked
            .XmeilleursConcurrents = CInt(numXmeilleurs.Value)
            .ClassementEquipage = chkClassementEquipage.Checked
            .TypeDepartage = cbTypeDepartage.SelectedIndex
            .CourseDepartage = FichierDepartage
            .TitreDepartage = txtTitreDepartage.Text
            .MonModeleFiltre = NouveauFiltre
            .FichiersCourses = FichiersCourses.ToArray
            .TitreCourses = TitreCourses.ToArray
            .NomsCourses = NomsCourses.ToArray
        End With
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
