''' <summary>
''' Paramètres d'une copie de concurrents : nom, type de copie, classement des concurrents
''' copiés, courses sources (courses et fusions du dossier) et courses destinations (courses du
''' dossier). La copie donnée ne change qu'à la validation ; l'appelant l'enregistre.
''' </summary>
Public Class FormCopieConcurrent
    Inherits Form

    Private MaCopie As CopieConcurrent

    Private lblNom As New Label
    Private txtNom As New TextBox
    Private gbTypeCopie As New GroupBox
    Private rbTypeCopie1 As New RadioButton
    Private rbTypeCopie2 As New RadioButton
    Private lblTypeClassement As New Label
    Private cbTypeClassement As New ComboBox
    Private gbSources As New GroupBox
    Friend clbSources As New CheckedListBox
    Private gbDestinations As New GroupBox
    Friend clbDestinations As New CheckedListBox
    Private ErrorProviderNom As New ErrorProvider
    Private WithEvents btOK As New Button
    Private btAnnuler As New Button

    ' Course ou fusion proposée : son chemin relatif au répertoire Data et son nom
    Private Class ElementCourse
        Public Fichier As String
        Public Nom As String
        Public Sub New(ByVal Fichier As String, ByVal Nom As String)
            Me.Fichier = Fichier
            Me.Nom = Nom
        End Sub
        Public Overrides Function ToString() As String
            Return Nom
        End Function
    End Class

    ''' <summary>
    ''' Opens the dialog on the given copy; the races offered are those of its folder
    ''' (NumeroDossier) in the event directory.
    ''' </summary>
    Public Sub New(ByVal MaCopie As CopieConcurrent, ByVal RepertoireEvenement As String)
        Me.MaCopie = MaCopie
        Me.Text = My.Resources.lang.Copier & " - " & My.Resources.lang.Concurrent
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(520, 430)

        lblNom.SetBounds(12, 15, 140, 18)
        lblNom.Text = My.Resources.lang.Copier & " :"
        txtNom.SetBounds(158, 12, 350, 20)
        txtNom.MaxLength = 150
        txtNom.Text = MaCopie.NomCopie
        ErrorProviderNom.ContainerControl = Me

        gbTypeCopie.SetBounds(12, 42, 496, 50)
        gbTypeCopie.Text = My.Resources.lang.TypeCopie
        rbTypeCopie1.SetBounds(12, 20, 230, 20)
        rbTypeCopie1.Text = My.Resources.lang.TypeCopie1
        rbTypeCopie2.SetBounds(250, 20, 230, 20)
        rbTypeCopie2.Text = My.Resources.lang.TypeCopie2
        rbTypeCopie1.Checked = (MaCopie.TypeCopie = 0)
        rbTypeCopie2.Checked = (MaCopie.TypeCopie <> 0)
        gbTypeCopie.Controls.AddRange(New Control() {rbTypeCopie1, rbTypeCopie2})

        lblTypeClassement.SetBounds(12, 105, 140, 18)
        lblTypeClassement.Text = My.Resources.lang.TypeClassement & " :"
        cbTypeClassement.SetBounds(158, 102, 350, 21)
        cbTypeClassement.DropDownStyle = ComboBoxStyle.DropDownList
        With cbTypeClassement.Items
            .Add(New ComboItemIntString(Constantes.WsElite.TypeCopie.MeilleurTour, My.Resources.lang.ClassementMeilleurTour))
            .Add(New ComboItemIntString(Constantes.WsElite.TypeCopie.Tour, My.Resources.lang.ClassementNbTour))
            .Add(New ComboItemIntString(Constantes.WsElite.TypeCopie.MoyenneMeilleurTour, My.Resources.lang.ClassementMoyenne3MeilleurTour))
            .Add(New ComboItemIntString(Constantes.WsElite.TypeCopie.DistanceParcourue, My.Resources.lang.ClassementDistance))
        End With
        cbTypeClassement.SelectedIndex = 0
        For i As Integer = 0 To cbTypeClassement.Items.Count - 1
            If CType(cbTypeClassement.Items(i), ComboItemIntString).Id = MaCopie.TypeClassement Then cbTypeClassement.SelectedIndex = i
        Next

        gbSources.SetBounds(12, 134, 244, 250)
        gbSources.Text = My.Resources.lang.CoursesSources
        clbSources.SetBounds(10, 20, 224, 220)
        clbSources.CheckOnClick = True
        gbSources.Controls.Add(clbSources)
        gbDestinations.SetBounds(264, 134, 244, 250)
        gbDestinations.Text = My.Resources.lang.CoursesDestinations
        clbDestinations.SetBounds(10, 20, 224, 220)
        clbDestinations.CheckOnClick = True
        gbDestinations.Controls.Add(clbDestinations)
        RemplirCourses(RepertoireEvenement)

        btOK.SetBounds(352, 396, 75, 23)
        btOK.Text = My.Resources.lang.OK
        btAnnuler.SetBounds(433, 396, 75, 23)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.DialogResult = DialogResult.Cancel
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler

        Me.Controls.AddRange(New Control() {lblNom, txtNom, gbTypeCopie, lblTypeClassement, cbTypeClassement, gbSources, gbDestinations, btOK, btAnnuler})
    End Sub

    ''' <summary>
    ''' Sources : les courses et les fusions du dossier ; destinations : ses courses. Les courses
    ''' de la copie sont cochées.
    ''' </summary>
    Private Sub RemplirCourses(ByVal RepertoireEvenement As String)
        Dim MesCourses() As Course = Course.ObtenirToutesCourses(RepertoireEvenement, MaCopie.NumeroDossier)
        If MesCourses IsNot Nothing Then
            For Each MaCourse As Course In MesCourses
                Dim Element As New ElementCourse(Fichiers.ObtenirRepertoireSousChaine(MaCourse.PathFichier, "Data"), MaCourse.NomCourse)
                clbSources.Items.Add(Element, Contient(MaCopie.CoursesSource, Element.Fichier))
                clbDestinations.Items.Add(Element, Contient(MaCopie.CoursesDestination, Element.Fichier))
            Next
        End If
        Dim MesFusions() As Fusion = Fusion.ObtenirToutesFusions(RepertoireEvenement, MaCopie.NumeroDossier)
        If MesFusions IsNot Nothing Then
            For Each MaFusion As Fusion In MesFusions
                Dim Element As New ElementCourse(Fichiers.ObtenirRepertoireSousChaine(MaFusion.PathFichier, "Data"), MaFusion.NomFusion)
                clbSources.Items.Add(Element, Contient(MaCopie.CoursesSource, Element.Fichier))
            Next
        End If
    End Sub

    Private Shared Function Contient(ByVal Liste() As String, ByVal Fichier As String) As Boolean
        Return Liste IsNot Nothing AndAlso Liste.Any(Function(f) String.Compare(f, Fichier, True) = 0)
    End Function

    ''' <summary>
    ''' Une copie a un nom, au moins une source et une destination, et aucune course à la fois
    ''' source et destination.
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        If txtNom.Text.Trim = "" Then
            ErrorProviderNom.SetError(txtNom, My.Resources.lang.Copier)
            txtNom.Focus()
            Exit Sub
        End If
        ErrorProviderNom.SetError(txtNom, "")
        Dim Sources As List(Of ElementCourse) = clbSources.CheckedItems.Cast(Of ElementCourse).ToList
        Dim Destinations As List(Of ElementCourse) = clbDestinations.CheckedItems.Cast(Of ElementCourse).ToList
        If Sources.Count = 0 OrElse Destinations.Count = 0 OrElse Sources.Any(Function(s) Destinations.Contains(s)) Then
            MessageBox.Show(My.Resources.lang.SelectionnerElement, My.Resources.lang.MsgAttention, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        MaCopie.NomCopie = txtNom.Text.Trim
        MaCopie.TypeCopie = If(rbTypeCopie1.Checked, 0, 1)
        MaCopie.TypeClassement = CType(cbTypeClassement.SelectedItem, ComboItemIntString).Id
        MaCopie.CoursesSource = Sources.Select(Function(s) s.Fichier).ToArray
        MaCopie.NomsCourses = Sources.Select(Function(s) s.Nom).ToArray
        MaCopie.CoursesDestination = Destinations.Select(Function(d) d.Fichier).ToArray
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
