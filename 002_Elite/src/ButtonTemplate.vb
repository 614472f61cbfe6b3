''' <summary>
''' Bouton "Modèles" : un clic ouvre un menu Charger / Sauvegarder / Supprimer sur les modèles
''' (fichiers *.xml) du répertoire RepertoireModele. Le contrôle gère la liste des fichiers, la
''' saisie du nom d'un nouveau modèle, les confirmations et la suppression ; la fenêtre qui
''' l'héberge lit ou écrit le fichier dans ChargerModele et SauvegarderModele.
''' </summary>
Public Class ButtonTemplate
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Un modèle a été choisi dans le menu Charger : la fenêtre lit FichierModele.
    ''' </summary>
    Public Event ChargerModele(ByVal FichierModele As String)
    ''' <summary>
    ''' Le modèle FichierModele doit être écrit (nouveau modèle, ou modèle existant dont
    ''' l'écrasement a été confirmé). Le répertoire existe.
    ''' </summary>
    Public Event SauvegarderModele(ByVal FichierModele As String)

    ' Extension des fichiers modèles
    Private Const EXTENSION_MODELE As String = ".xml"

    Friend WithEvents btModele As System.Windows.Forms.Button
    Friend WithEvents cmsModele As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiCharger As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSauvegarder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSupprimer As System.Windows.Forms.ToolStripMenuItem

    Private _RepertoireModele As String
    Private _TexteNouveauModele As String
    Private _TexteMessageNouveauModele As String
    Private _TexteEcraserModele As String
    Private _TexteMessageEcraserModele As String
    Private _TexteSupprimerModele As String
    Private _TexteMessageSupprimerModele As String

    Public Sub New()
        MyBase.New()
        Me.SuspendLayout()

        btModele = New System.Windows.Forms.Button
        btModele.Name = "btModele"
        btModele.Dock = DockStyle.Fill
        btModele.Text = My.Resources.lang.Modeles
        btModele.TextImageRelation = TextImageRelation.TextBeforeImage
        btModele.ImageAlign = ContentAlignment.MiddleRight
        btModele.UseVisualStyleBackColor = True

        tsmiCharger = New System.Windows.Forms.ToolStripMenuItem(My.Resources.lang.Charger)
        tsmiCharger.Name = "tsmiCharger"
        tsmiSauvegarder = New System.Windows.Forms.ToolStripMenuItem(My.Resources.lang.Sauvegarder)
        tsmiSauvegarder.Name = "tsmiSauvegarder"
        tsmiSupprimer = New System.Windows.Forms.ToolStripMenuItem(My.Resources.lang.Supprimer)
        tsmiSupprimer.Name = "tsmiSupprimer"

        cmsModele = New System.Windows.Forms.ContextMenuStrip
        cmsModele.Name = "cmsModele"
        cmsModele.Items.AddRange(New ToolStripItem() {tsmiCharger, tsmiSauvegarder, tsmiSupprimer})

        Me.Controls.Add(btModele)
        Me.Name = "ButtonTemplate"
        Me.ResumeLayout(False)
    End Sub

    Protected Overrides ReadOnly Property DefaultSize() As System.Drawing.Size
        Get
            Return New System.Drawing.Size(100, 23)
        End Get
    End Property

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso cmsModele IsNot Nothing Then cmsModele.Dispose()
        MyBase.Dispose(disposing)
    End Sub

#Region "Propriétés"

    ''' <summary>
    ''' Image du bouton, à droite du texte (flèche du menu).
    ''' </summary>
    Public Property ImageBouton() As System.Drawing.Image
        Get
            Return btModele.Image
        End Get
        Set(ByVal value As System.Drawing.Image)
            btModele.Image = value
        End Set
    End Property

    Public Property TexteBouton() As String
        Get
            Return btModele.Text
        End Get
        Set(ByVal value As String)
            btModele.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Répertoire des modèles ; Nothing ou vide : menus désactivés.
    ''' </summary>
    Public Property RepertoireModele() As String
        Get
            Return _RepertoireModele
        End Get
        Set(ByVal value As String)
            _RepertoireModele = value
        End Set
    End Property

    Public Property TexteMenuCharger() As String
        Get
            Return tsmiCharger.Text
        End Get
        Set(ByVal value As String)
            tsmiCharger.Text = value
        End Set
    End Property

    Public Property TexteMenuSauvegarder() As String
        Get
            Return tsmiSauvegarder.Text
        End Get
        Set(ByVal value As String)
            tsmiSauvegarder.Text = value
        End Set
    End Property

    Public Property TexteMenuSupprimer() As String
        Get
            Return tsmiSupprimer.Text
        End Get
        Set(ByVal value As String)
            tsmiSupprimer.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Titre de la saisie du nom et texte du premier élément du menu Sauvegarder.
    ''' </summary>
    Public Property TexteNouveauModele() As String
        Get
            Return _TexteNouveauModele
        End Get
        Set(ByVal value As String)
            _TexteNouveauModele = value
        End Set
    End Property

    ''' <summary>
    ''' Question de la saisie du nom d'un nouveau modèle.
    ''' </summary>
    Public Property TexteMessageNouveauModele() As String
        Get
            Return _TexteMessageNouveauModele
        End Get
        Set(ByVal value As String)
            _TexteMessageNouveauModele = value
        End Set
    End Property

    ''' <summary>
    ''' Titre de la confirmation d'écrasement d'un modèle existant.
    ''' </summary>
    Public Property TexteEcraserModele() As String
        Get
            Return _TexteEcraserModele
        End Get
        Set(ByVal value As String)
            _TexteEcraserModele = value
        End Set
    End Property

    Public Property TexteMessageEcraserModele() As String
        Get
            Return _TexteMessageEcraserModele
        End Get
        Set(ByVal value As String)
            _TexteMessageEcraserModele = value
        End Set
    End Property

    ''' <summary>
    ''' Titre de la confirmation de suppression.
    ''' </summary>
    Public Property TexteSupprimerModele() As String
        Get
            Return _TexteSupprimerModele
        End Get
        Set(ByVal value As String)
            _TexteSupprimerModele = value
        End Set
    End Property

    ''' <summary>
    ''' Question de la suppression, suivie du nom du modèle.
    ''' </summary>
    Public Property TexteMessageSupprimerModele() As String
        Get
            Return _TexteMessageSupprimerModele
        End Get
        Set(ByVal value As String)
            _TexteMessageSupprimerModele = value
        End Set
    End Property

#End Region

#Region "Menu"

    Private Sub btModele_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btModele.Click
        ConstruireMenu()
        cmsModele.Show(btModele, New Point(0, btModele.Height))
    End Sub

    ' Noms des modèles du répertoire (sans extension), triés
    Private Function ObtenirModeles() As String()
        If String.IsNullOrEmpty(_RepertoireModele) OrElse Not Directory.Exists(_RepertoireModele) Then Return New String() {}
        Dim Liste As New List(Of String)
        For Each Fichier As String In Directory.GetFiles(_RepertoireModele, "*" & EXTENSION_MODELE)
            Liste.Add(Path.GetFileNameWithoutExtension(Fichier))
        Next
        Liste.Sort(StringComparer.CurrentCultureIgnoreCase)
        Return Liste.ToArray()
    End Function

    Private Function ObtenirFichierModele(ByVal NomModele As String) As String
        Return Path.Combine(_RepertoireModele, NomModele & EXTENSION_MODELE)
    End Function

    ' Les sous-menus sont reconstruits à chaque ouverture : le répertoire a pu changer
    Private Sub ConstruireMenu()
        Dim Modeles As String() = ObtenirModeles()
        Dim RepertoireDefini As Boolean = Not String.IsNullOrEmpty(_RepertoireModele)

        tsmiCharger.DropDownItems.Clear()
        tsmiSauvegarder.DropDownItems.Clear()
        tsmiSupprimer.DropDownItems.Clear()

        For Each NomModele As String In Modeles
            tsmiCharger.DropDownItems.Add(CreerElementModele(NomModele, AddressOf tsmiModeleCharger_Click))
            tsmiSupprimer.DropDownItems.Add(CreerElementModele(NomModele, AddressOf tsmiModeleSupprimer_Click))
        Next

        'Sauvegarder : nouveau modèle, puis les modèles existants à écraser
        Dim tsmiNouveau As New ToolStripMenuItem(_TexteNouveauModele & "...", Nothing, AddressOf tsmiModeleNouveau_Click)
        tsmiNouveau.Name = "tsmiNouveauModele"
        tsmiSauvegarder.DropDownItems.Add(tsmiNouveau)
        If Modeles.Length > 0 Then
            tsmiSauvegarder.DropDownItems.Add(New ToolStripSeparator)
            For Each NomModele As String In Modeles
                tsmiSauvegarder.DropDownItems.Add(CreerElementModele(NomModele, AddressOf tsmiModeleEcraser_Click))
            Next
        End If

        tsmiCharger.Enabled = Modeles.Length > 0
        tsmiSupprimer.Enabled = Modeles.Length > 0
        tsmiSauvegarder.Enabled = RepertoireDefini
    End Sub

    Private Function CreerElementModele(ByVal NomModele As String, ByVal Action As EventHandler) As ToolStripMenuItem
        Dim Element As New ToolStripMenuItem(NomModele, Nothing, Action)
        Element.Tag = NomModele
        Return Element
    End Function

    Private Sub tsmiModeleCharger_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim NomModele As String = CType(CType(sender, ToolStripMenuItem).Tag, String)
        RaiseEvent ChargerModele(ObtenirFichierModele(NomModele))
    End Sub

    Private Sub tsmiModeleNouveau_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim NomModele As String = Interaction.InputBox(_TexteMessageNouveauModele, _TexteNouveauModele, "")
        If NomModele Is Nothing Then Exit Sub
        NomModele = NomModele.Trim()
        If NomModele = "" Then Exit Sub

        ' le nom devient un nom de fichier : les caractères interdits sont remplacés
        For Each Caractere As Char In Path.GetInvalidFileNameChars()
            NomModele = NomModele.Replace(Caractere, "_"c)
        Next

        Dim FichierModele As String = ObtenirFichierModele(NomModele)
        If File.Exists(FichierModele) Then
            If MessageBox.Show(_TexteMessageEcraserModele, _TexteEcraserModele, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        End If

        Directory.CreateDirectory(_RepertoireModele)
        RaiseEvent SauvegarderModele(FichierModele)
    End Sub

    Private Sub tsmiModeleEcraser_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim NomModele As String = CType(CType(sender, ToolStripMenuItem).Tag, String)
        If MessageBox.Show(_TexteMessageEcraserModele, _TexteEcraserModele & " : " & NomModele, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        RaiseEvent SauvegarderModele(ObtenirFichierModele(NomModele))
    End Sub

    Private Sub tsmiModeleSupprimer_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim NomModele As String = CType(CType(sender, ToolStripMenuItem).Tag, String)
        If MessageBox.Show(_TexteMessageSupprimerModele & " " & NomModele & " ?", _TexteSupprimerModele, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        Try
            File.Delete(ObtenirFichierModele(NomModele))
        Catch ex As Exception
            MessageBox.Show(ex.Message, _TexteSupprimerModele, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
