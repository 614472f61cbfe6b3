''' <summary>
''' Choix des colonnes d'une grille : les champs du modèle de colonnes de la grille, cochés quand
''' la grille les montre (Selection 1 : l'appelant ajoute les champs cochés et retire les autres),
''' ou le choix d'un seul champ (Selection 2, sans grille : le champ est clbColonnes.SelectedItem).
''' Chaque élément est un ComboItemStringString : le nom du champ en Id, son intitulé en Valeur.
''' </summary>
Public Class FormModeleColonnes
    Inherits Form

    ''' <summary>
    ''' Champs proposés : Normal donne ceux du modèle de colonnes de la grille (les champs des
    ''' passages pour une grille de passages, sinon ceux des concurrents et des courses).
    ''' </summary>
    Public Enum ModeAffichage
        Normal = 0
    End Enum

    ' Champs d'une grille de passages (DataGridViewConcurrent.TypeModeleColonnes.Passage)
    Private Shared ReadOnly ChampsPassages() As String = {"Image", "Id", "Numero", "IndexChronometre", "Canal", "Nom", "TpsCumule", "TpsCellule", "TpsTour", "NbTour", "VitesseMoyTour", "TR1", "Niveau", "Reception", "Accus", "Bruit", "Heure"}

    Friend WithEvents clbColonnes As New CheckedListBox
    Private WithEvents btOK As New Button
    Private ReadOnly btAnnuler As New Button
    Private ReadOnly _Selection As Integer

    ''' <param name="MaGrille">Grid whose columns are chosen, or Nothing to pick one field.</param>
    ''' <param name="Selection">1: tick the columns of the grid; 2: pick one field.</param>
    ''' <param name="Mode">Fields offered.</param>
    ''' <param name="MonParametre">Course, Fusion, FusionChampionnat or CopieConcurrent whose race
    ''' names title the columns Info1, Info2..., or Nothing.</param>
    Public Sub New(ByVal MaGrille As DataGridViewConcurrent, ByVal Selection As Integer, ByVal Mode As ModeAffichage, ByVal MonParametre As Object)
        Dim PanelBas As New Panel

        _Selection = Selection

        Me.Text = My.Resources.lang.AjoutSuppColonne
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.Size = New Size(320, 520)

        clbColonnes.Dock = DockStyle.Fill
        clbColonnes.IntegralHeight = False
        clbColonnes.CheckOnClick = (Selection = 1)

        PanelBas.Dock = DockStyle.Bottom
        PanelBas.Height = 40
        btOK.Text = My.Resources.lang.OK
        btOK.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btOK.Location = New Point(PanelBas.Width - 170, 8)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btAnnuler.Location = New Point(PanelBas.Width - 85, 8)
        btAnnuler.DialogResult = DialogResult.Cancel
        PanelBas.Controls.Add(btOK)
        PanelBas.Controls.Add(btAnnuler)

        Me.Controls.Add(clbColonnes)
        Me.Controls.Add(PanelBas)
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler

        For Each NomChamp As String In ObtenirChamps(MaGrille, Mode)
            clbColonnes.Items.Add(New ComboItemStringString(NomChamp, ObtenirIntitule(NomChamp, MonParametre)), MaGrille IsNot Nothing AndAlso MaGrille.Columns.Contains(NomChamp))
        Next
        ' Les colonnes d'informations des courses
        For Each NomCourse As String In ObtenirNomsCourses(MonParametre).Select(Function(Nom, Index) "Info" & (Index + 1).ToString)
            clbColonnes.Items.Add(New ComboItemStringString(NomCourse, ObtenirIntitule(NomCourse, MonParametre)), MaGrille IsNot Nothing AndAlso MaGrille.Columns.Contains(NomCourse))
        Next

        btOK.Enabled = (Selection = 1)
    End Sub

    ''' <summary>
    ''' Fields of the model of the grid, then the other columns the grid shows; the columns removed
    ''' from every model (FormMain.ColonnesSupprimer) are left out.
    ''' </summary>
    Private Shared Function ObtenirChamps(ByVal MaGrille As DataGridViewConcurrent, ByVal Mode As ModeAffichage) As List(Of String)
        Dim MesChamps As New List(Of String)

        If MaGrille IsNot Nothing AndAlso MaGrille.TypeModeleColonne = DataGridViewConcurrent.TypeModeleColonnes.Passage Then
            MesChamps.AddRange(ChampsPassages)
        Else
            MesChamps.Add("Image")
            For Each NomChamp As String In Constantes.CHAMPS_GENERAUX.Concat(Constantes.CHAMPS_COURSES).Concat(Constantes.CHAMPS_PARTIELS).Concat({"Commentaire"})
                If Not MesChamps.Contains(NomChamp) Then MesChamps.Add(NomChamp)
            Next
        End If

        If MaGrille IsNot Nothing Then
            For Each MaColonne As DataGridViewColumn In MaGrille.Columns
                If Not MesChamps.Contains(MaColonne.Name) AndAlso Not MaColonne.Name.StartsWith("Info") Then MesChamps.Add(MaColonne.Name)
            Next
        End If

        MesChamps.RemoveAll(Function(NomChamp) Array.IndexOf(FormMain.ColonnesSupprimer, NomChamp) <> -1)
        Return MesChamps
    End Function

    ' Noms des courses d'une course, d'une fusion, d'un championnat ou d'une copie de concurrents
    Private Shared Function ObtenirNomsCourses(ByVal MonParametre As Object) As String()
        Dim MesNoms() As String = Nothing

        If TypeOf MonParametre Is Course Then
            MesNoms = DirectCast(MonParametre, Course).NomsCourses
        ElseIf TypeOf MonParametre Is Fusion Then
            MesNoms = DirectCast(MonParametre, Fusion).NomsCourses
        ElseIf TypeOf MonParametre Is FusionChampionnat Then
            MesNoms = DirectCast(MonParametre, FusionChampionnat).NomsCourses
        ElseIf TypeOf MonParametre Is CopieConcurrent Then
            MesNoms = DirectCast(MonParametre, CopieConcurrent).NomsCourses
        End If
        Return If(MesNoms, New String() {})
    End Function

    Private Shared Function ObtenirIntitule(ByVal NomChamp As String, ByVal MonParametre As Object) As String
        Dim Intitule As String
        Dim NumeroCourse As Integer
        Dim MesNoms() As String

        If NomChamp.StartsWith("Info") AndAlso Integer.TryParse(NomChamp.Substring(4), NumeroCourse) Then
            MesNoms = ObtenirNomsCourses(MonParametre)
            If NumeroCourse >= 1 AndAlso NumeroCourse <= MesNoms.Length Then Return MesNoms(NumeroCourse - 1)
        End If
        Intitule = FormMain.MesIntitulesChamps(NomChamp)
        Return If(String.IsNullOrEmpty(Intitule), NomChamp, Intitule)
    End Function

    Private Sub clbColonnes_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles clbColonnes.SelectedIndexChanged
        If _Selection <> 1 Then btOK.Enabled = (clbColonnes.SelectedItem IsNot Nothing)
    End Sub

    Private Sub clbColonnes_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles clbColonnes.DoubleClick
        If _Selection <> 1 AndAlso clbColonnes.SelectedItem IsNot Nothing Then btOK.PerformClick()
    End Sub

    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
