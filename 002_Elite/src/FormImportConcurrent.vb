''' <summary>
''' Import de concurrents d'un fichier texte : une ligne par concurrent, ses valeurs séparées par
''' une tabulation, un point-virgule ou une virgule. Chaque colonne du fichier se rapporte à un
''' champ des concurrents, ou à aucun ; ces correspondances s'enregistrent en modèles
''' (ColonneImportModele).
''' </summary>
Public Class FormImportConcurrent
    Inherits Form

    Private Shared ReadOnly SEPARATEURS() As Char = {ControlChars.Tab, ";"c, ","c}
    Private ReadOnly Fichier As String
    Friend WithEvents cbSeparateur As New ComboBox
    Friend ReadOnly chkTitre As New CheckBox
    Friend WithEvents cbModele As New ComboBox
    Private WithEvents btEnregistrerModele As New Button
    Friend ReadOnly dgvColonnes As New DataGridView
    Private ReadOnly btOK As New Button
    Private ReadOnly btAnnuler As New Button

    Public Sub New(ByVal Fichier As String)
        Dim PanelHaut As New Panel
        Dim PanelBas As New Panel
        Dim ColChamp As New DataGridViewComboBoxColumn

        Me.Fichier = Fichier
        Me.Text = My.Resources.lang.Importer & " - " & IO.Path.GetFileName(Fichier)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.Size = New Size(460, 500)

        PanelHaut.Dock = DockStyle.Top
        PanelHaut.Height = 64
        cbSeparateur.DropDownStyle = ComboBoxStyle.DropDownList
        cbSeparateur.Items.AddRange(New Object() {"Tab", ";", ","})
        cbSeparateur.SetBounds(8, 8, 60, 21)
        chkTitre.Text = My.Resources.lang.EnteteColonne
        chkTitre.AutoSize = True
        chkTitre.Location = New Point(80, 10)
        cbModele.DropDownStyle = ComboBoxStyle.DropDownList
        cbModele.SetBounds(8, 36, 240, 21)
        Dim MesModeles() As String = ColonneImportModele.GetListeModele
        If MesModeles IsNot Nothing Then cbModele.Items.AddRange(MesModeles)
        btEnregistrerModele.Text = My.Resources.lang.EnregistrerModele
        btEnregistrerModele.SetBounds(256, 35, 150, 23)
        PanelHaut.Controls.AddRange(New Control() {cbSeparateur, chkTitre, cbModele, btEnregistrerModele})

        dgvColonnes.Dock = DockStyle.Fill
        dgvColonnes.AllowUserToAddRows = False
        dgvColonnes.AllowUserToDeleteRows = False
        dgvColonnes.RowHeadersVisible = False
        dgvColonnes.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgvColonnes.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Colonne", .HeaderText = My.Resources.lang.Colonne, .ReadOnly = True})
        ColChamp.Name = "Champ"
        ColChamp.HeaderText = My.Resources.lang.Champ
        ColChamp.Items.Add("")
        ColChamp.Items.AddRange(Constantes.CHAMPS_GENERAUX.Where(Function(NomChamp) NomChamp <> "Id").ToArray)
        dgvColonnes.Columns.Add(ColChamp)

        PanelBas.Dock = DockStyle.Bottom
        PanelBas.Height = 40
        btOK.Text = My.Resources.lang.OK
        btOK.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btOK.Location = New Point(PanelBas.Width - 170, 8)
        btOK.DialogResult = DialogResult.OK
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btAnnuler.Location = New Point(PanelBas.Width - 85, 8)
        btAnnuler.DialogResult = DialogResult.Cancel
        PanelBas.Controls.AddRange(New Control() {btOK, btAnnuler})

        Me.Controls.Add(dgvColonnes)
        Me.Controls.Add(PanelHaut)
        Me.Controls.Add(PanelBas)
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler
        cbSeparateur.SelectedIndex = 0
    End Sub

    Friend ReadOnly Property Separateur As Char
        Get
            Return SEPARATEURS(cbSeparateur.SelectedIndex)
        End Get
    End Property

    ''' <summary>
    ''' Champ de chaque colonne du fichier, "" pour une colonne ignorée.
    ''' </summary>
    Friend ReadOnly Property Colonnes As String()
        Get
            Return dgvColonnes.Rows.Cast(Of DataGridViewRow).Select(Function(Ligne) If(Ligne.Cells(1).Value Is Nothing, "", Ligne.Cells(1).Value.ToString)).ToArray
        End Get
    End Property

    ' Une ligne par colonne de la première ligne du fichier, qui en montre la valeur
    Private Sub cbSeparateur_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbSeparateur.SelectedIndexChanged
        Dim PremiereLigne As String = IO.File.ReadLines(Fichier, System.Text.Encoding.Default).FirstOrDefault
        dgvColonnes.Rows.Clear()
        If PremiereLigne Is Nothing Then Exit Sub
        For Each Valeur As String In PremiereLigne.Split(Separateur)
            dgvColonnes.Rows.Add(Valeur, "")
        Next
        If cbModele.SelectedIndex <> -1 Then cbModele_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub cbModele_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbModele.SelectedIndexChanged
        Dim MonModele As ColonneImportModele = ColonneImportModele.LireColonneImportModele(cbModele.Text)
        If MonModele Is Nothing OrElse MonModele.MesColonnes Is Nothing Then Exit Sub
        For i As Integer = 0 To Math.Min(MonModele.MesColonnes.Length, dgvColonnes.Rows.Count) - 1
            dgvColonnes.Rows(i).Cells(1).Value = MonModele.MesColonnes(i)
        Next
    End Sub

    Private Sub btEnregistrerModele_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btEnregistrerModele.Click
        Dim NomModele As String
        Using frm As New FormModeles(ColonneImportModele.GetListeModele, cbModele.Text)
            If frm.ShowDialog(Me) <> DialogResult.OK OrElse frm.cbListeModele.Text.Trim = "" Then Exit Sub
            NomModele = frm.cbListeModele.Text.Trim
        End Using
        IO.Directory.CreateDirectory(Constantes.REPERTOIRE_MODELE_IMPORT)
        Dim MonModele As New ColonneImportModele With {.MesColonnes = Colonnes}
        MonModele.EcrireColonneImportModele(NomModele)
        If Not cbModele.Items.Contains(NomModele) Then cbModele.Items.Add(NomModele)
    End Sub

    ''' <summary>
    ''' Ajoute à MesConcurrents un concurrent par ligne du fichier (sans la première avec
    ''' PremiereLigneTitre), avec un nouvel Id, et enregistre la liste. Une ligne dont une valeur
    ''' ne convient pas à son champ est laissée ; leur nombre est rendu.
    ''' </summary>
    Friend Shared Function ImporterConcurrents(ByVal MesConcurrents As Concurrents, ByVal Fichier As String, ByVal Separateur As Char, ByVal Colonnes() As String, ByVal PremiereLigneTitre As Boolean, ByVal Destination As ConcurrentsCopies.TypeDestination) As Integer
        Dim MaTable As New DataSetElite.ConcurentsDataTable
        Dim MesCopies As New ConcurrentsCopies
        Dim Refusees As Integer = 0
        Dim Lignes() As String = IO.File.ReadAllLines(Fichier, System.Text.Encoding.Default)

        For i As Integer = If(PremiereLigneTitre, 1, 0) To Lignes.Length - 1
            If Lignes(i).Trim = "" Then Continue For
            Dim Valeurs() As String = Lignes(i).Split(Separateur)
            Dim MonConcurrent As DataSetElite.ConcurentsRow = MaTable.NewConcurentsRow
            Dim Valide As Boolean = True
            Dim Valeur As Object = Nothing
            MonConcurrent.Id = Guid.NewGuid
            For j As Integer = 0 To Math.Min(Valeurs.Length, Colonnes.Length) - 1
                If Colonnes(j) = "" Then Continue For
                If FormFicheConcurrent.Convertir(MaTable.Columns(Colonnes(j)), Valeurs(j).Trim, Valeur) Then
                    MonConcurrent(Colonnes(j)) = Valeur
                Else
                    Valide = False
                End If
            Next
            If Valide Then MesCopies.CopierConcurrent(MonConcurrent) Else Refusees += 1
        Next

        MesCopies.CollerConcurrent(MesConcurrents, False, True, False, False, False, True, Destination)
        Return Refusees
    End Function

End Class
