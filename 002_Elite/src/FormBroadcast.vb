''' <summary>
''' Paramètres du broadcast (FormMain, Paramètres › Broadcasting) : ce qui part par le serveur TV
''' (classement, passages, passages instantanés, passages modifiés, position maximale) et, pour
''' chaque type de classement et pour les passages, le modèle de colonnes utilisé. Les modèles de
''' colonnes se chargent et s'enregistrent par le bouton Modèles dans le répertoire du type
''' (REPERTOIRE_MODELE_BROADCASTING_*) ; les réglages ne changent qu'à la validation (OK).
''' </summary>
Public Class FormBroadcast
    Inherits Form

    Friend ReadOnly chkActiverClassement As New CheckBox
    Friend ReadOnly chkActiverPassage As New CheckBox
    Friend ReadOnly chkActiverPassageInstantanee As New CheckBox
    Friend ReadOnly chkActiverPassageModifie As New CheckBox
    Friend ReadOnly numPositionMax As New NumericUpDown
    Friend WithEvents cbTypeModele As New ComboBox
    Friend WithEvents cbModeleParDefaut As New ComboBox
    Friend WithEvents dgvColonnes As New DataGridView
    Friend WithEvents btTemplate As New ButtonTemplate
    Private WithEvents btOK As New Button
    Private ReadOnly btAnnuler As New Button
    Private ReadOnly colChamp As New DataGridViewTextBoxColumn
    Private ReadOnly colSelectionChamp As New DataGridViewButtonColumn
    Private ReadOnly colLargeur As New DataGridViewTextBoxColumn
    Private ReadOnly colPolice As New DataGridViewTextBoxColumn
    Private ReadOnly colTaille As New DataGridViewTextBoxColumn
    Private ReadOnly colStyle As New DataGridViewComboBoxColumn
    Private ReadOnly colCouleur As New DataGridViewTextBoxColumn

    Private ReadOnly MonBroadcast As Broadcast
    ' Modèle par défaut choisi pour chaque type (index de TYPES_MODELE), écrit dans MonBroadcast à OK
    Private ReadOnly ModelesParDefaut(5) As String
    Private IndexType As Integer = -1

    ' Types de modèle : classements MT, MT3, NT, distance, championnat, puis passages
    Private Shared Function RepertoireType(ByVal Index As Integer) As String
        Return {Constantes.REPERTOIRE_MODELE_BROADCASTING_MT, Constantes.REPERTOIRE_MODELE_BROADCASTING_MT3, Constantes.REPERTOIRE_MODELE_BROADCASTING_NT,
                Constantes.REPERTOIRE_MODELE_BROADCASTING_DISTANCE, Constantes.REPERTOIRE_MODELE_BROADCASTING_CHAMPIONNAT, Constantes.REPERTOIRE_MODELE_BROADCASTING_PASSAGES}(Index)
    End Function

    Public Sub New(ByVal MonBroadcast As Broadcast)
        Dim lblPositionMax As New Label
        Dim lblTypeModele As New Label
        Dim lblModeleParDefaut As New Label
        Dim MesTypes As New List(Of ComboItemIntString)
        Dim MesStyles As New List(Of ComboItemIntString)

        Me.MonBroadcast = MonBroadcast
        Me.Text = My.Resources.lang.Broadcast
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(640, 440)

        ' Ce qui part
        chkActiverClassement.SetBounds(12, 10, 300, 20)
        chkActiverClassement.Text = My.Resources.lang.Classement
        chkActiverClassement.Checked = MonBroadcast.ActiverClassement
        chkActiverPassage.SetBounds(12, 32, 300, 20)
        chkActiverPassage.Text = My.Resources.lang.Passages
        chkActiverPassage.Checked = MonBroadcast.ActiverPassage
        chkActiverPassageInstantanee.SetBounds(32, 54, 280, 20)
        chkActiverPassageInstantanee.Text = My.Resources.lang.Passages & " (" & My.Resources.lang.HeureReelle & ")"
        chkActiverPassageInstantanee.Checked = MonBroadcast.ActiverPassageInstantanee
        chkActiverPassageModifie.SetBounds(12, 76, 300, 20)
        chkActiverPassageModifie.Text = My.Resources.lang.PassageModifier
        chkActiverPassageModifie.Checked = MonBroadcast.ActiverPassageModifie
        lblPositionMax.SetBounds(330, 13, 170, 18)
        lblPositionMax.Text = My.Resources.lang.NbLignesClassement & " :"
        numPositionMax.SetBounds(506, 10, 90, 20)
        numPositionMax.Minimum = 1
        numPositionMax.Maximum = 99999
        numPositionMax.Value = Math.Max(1, Math.Min(99999, MonBroadcast.PositionMax))

        ' Modèles de colonnes
        ModelesParDefaut(0) = MonBroadcast.ModelesBroadcastingMTParDefaut
        ModelesParDefaut(1) = MonBroadcast.ModelesBroadcastingMT3ParDefaut
        ModelesParDefaut(2) = MonBroadcast.ModelesBroadcastingNTParDefaut
        ModelesParDefaut(3) = MonBroadcast.ModelesBroadcastingDistanceParDefaut
        ModelesParDefaut(4) = MonBroadcast.ModelesBroadcastingChampionshipParDefaut
        ModelesParDefaut(5) = MonBroadcast.ModelesBroadcastingPassageParDefaut

        lblTypeModele.SetBounds(12, 111, 170, 18)
        lblTypeModele.Text = My.Resources.lang.SelectionnerTypeModele & " :"
        cbTypeModele.SetBounds(188, 108, 300, 21)
        cbTypeModele.DropDownStyle = ComboBoxStyle.DropDownList
        MesTypes.Add(New ComboItemIntString(0, My.Resources.lang.TypeClassementMT))
        MesTypes.Add(New ComboItemIntString(1, My.Resources.lang.TypeClassementMT3))
        MesTypes.Add(New ComboItemIntString(2, My.Resources.lang.TypeClassementNT))
        MesTypes.Add(New ComboItemIntString(3, My.Resources.lang.TypeClassementDistance))
        MesTypes.Add(New ComboItemIntString(4, My.Resources.lang.Championnat))
        MesTypes.Add(New ComboItemIntString(5, My.Resources.lang.Passages))
        cbTypeModele.Items.AddRange(MesTypes.ToArray)
        cbTypeModele.DisplayMember = "Valeur"

        lblModeleParDefaut.SetBounds(12, 139, 170, 18)
        lblModeleParDefaut.Text = My.Resources.lang.ModeleParDefaut & " :"
        cbModeleParDefaut.SetBounds(188, 136, 300, 21)
        cbModeleParDefaut.DropDownStyle = ComboBoxStyle.DropDownList
        cbModeleParDefaut.DisplayMember = "Valeur"
        btTemplate.SetBounds(506, 135, 110, 23)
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

        ' Colonnes du modèle : champ (choisi par "..."), largeur, police, taille, style et couleur
        colChamp.HeaderText = My.Resources.lang.Champ
        colChamp.ReadOnly = True
        colSelectionChamp.HeaderText = ""
        colSelectionChamp.Width = 30
        colLargeur.HeaderText = My.Resources.lang.Largeur
        colPolice.HeaderText = My.Resources.lang.Police
        colTaille.HeaderText = My.Resources.lang.Taille
        colStyle.HeaderText = My.Resources.lang.Style
        MesStyles.Add(New ComboItemIntString(FontStyle.Regular, My.Resources.lang.Normal))
        MesStyles.Add(New ComboItemIntString(FontStyle.Bold, My.Resources.lang.Gras))
        MesStyles.Add(New ComboItemIntString(FontStyle.Italic, My.Resources.lang.Italique))
        MesStyles.Add(New ComboItemIntString(FontStyle.Bold Or FontStyle.Italic, My.Resources.lang.Gras & " " & My.Resources.lang.Italique))
        colStyle.ValueMember = "Id"
        colStyle.DisplayMember = "Valeur"
        colStyle.DataSource = MesStyles.ToArray
        colCouleur.HeaderText = My.Resources.lang.Couleurs
        With dgvColonnes
            .SetBounds(12, 166, 616, 228)
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            .AllowUserToResizeRows = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .Columns.AddRange(New DataGridViewColumn() {colChamp, colSelectionChamp, colLargeur, colPolice, colTaille, colStyle, colCouleur})
        End With
        colSelectionChamp.AutoSizeMode = DataGridViewAutoSizeColumnMode.None

        btOK.Text = My.Resources.lang.OK
        btOK.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btOK.SetBounds(ClientSize.Width - 170, ClientSize.Height - 34, 75, 23)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btAnnuler.SetBounds(ClientSize.Width - 85, ClientSize.Height - 34, 75, 23)
        btAnnuler.DialogResult = DialogResult.Cancel

        Me.Controls.AddRange(New Control() {chkActiverClassement, chkActiverPassage, chkActiverPassageInstantanee, chkActiverPassageModifie, lblPositionMax, numPositionMax,
                                            lblTypeModele, cbTypeModele, lblModeleParDefaut, cbModeleParDefaut, btTemplate, dgvColonnes, btOK, btAnnuler})
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler

        cbTypeModele.SelectedIndex = 0
    End Sub

#Region "Modèles de colonnes"

    ' Un type choisi : ses modèles, le modèle par défaut choisi et ses colonnes
    Private Sub cbTypeModele_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbTypeModele.SelectedIndexChanged
        IndexType = cbTypeModele.SelectedIndex
        btTemplate.RepertoireModele = RepertoireType(IndexType)
        AfficherModelesType()
    End Sub

    ' Le modèle intégré (nom vide), puis les modèles du répertoire du type
    Private Sub AfficherModelesType()
        Dim MesModeles As New List(Of ComboItemStringString) From {New ComboItemStringString("", My.Resources.lang.ModeleParDefaut)}
        If IO.Directory.Exists(RepertoireType(IndexType)) Then
            For Each Fichier As String In IO.Directory.GetFiles(RepertoireType(IndexType), "*.xml")
                MesModeles.Add(New ComboItemStringString(IO.Path.GetFileNameWithoutExtension(Fichier), IO.Path.GetFileNameWithoutExtension(Fichier)))
            Next
        End If
        cbModeleParDefaut.Items.Clear()
        cbModeleParDefaut.Items.AddRange(MesModeles.ToArray)
        ' Un modèle par défaut dont le fichier n'existe plus revient au modèle intégré
        cbModeleParDefaut.SelectedIndex = Math.Max(0, MesModeles.FindIndex(Function(m) String.Compare(m.Id, ModelesParDefaut(IndexType), True) = 0))
    End Sub

    Private Sub cbModeleParDefaut_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbModeleParDefaut.SelectedIndexChanged
        Dim MonModele As ComboItemStringString = TryCast(cbModeleParDefaut.SelectedItem, ComboItemStringString)
        If MonModele Is Nothing Then Exit Sub
        ModelesParDefaut(IndexType) = MonModele.Id
        AfficherColonnes(Broadcast.LireModeleColonneBroadcasting(RepertoireType(IndexType) & "\" & MonModele.Id & ".xml"))
    End Sub

    Private Sub btTemplate_ChargerModele(ByVal FichierModele As String) Handles btTemplate.ChargerModele
        AfficherColonnes(Broadcast.LireModeleColonneBroadcasting(FichierModele))
    End Sub

    ' Les colonnes de la grille sont écrites dans le modèle, qui devient le modèle par défaut du type
    Private Sub btTemplate_SauvegarderModele(ByVal FichierModele As String) Handles btTemplate.SauvegarderModele
        Broadcast.EcrireModeleColonneBroadcasting(FichierModele, ObtenirColonnes())
        ModelesParDefaut(IndexType) = IO.Path.GetFileNameWithoutExtension(FichierModele)
        AfficherModelesType()
    End Sub

    Private Sub AfficherColonnes(ByVal MesColonnes As DataGridViewConcurrent.PoliceTexte())
        dgvColonnes.Rows.Clear()
        If MesColonnes Is Nothing Then Exit Sub
        For Each MaColonne As DataGridViewConcurrent.PoliceTexte In MesColonnes
            Dim Index As Integer = dgvColonnes.Rows.Add(FormMain.MesIntitulesChamps(MaColonne.NomColonne), "...", MaColonne.Largeur.ToString, MaColonne.NomFont,
                                                        MaColonne.TailleFont.ToString, CInt(MaColonne.StyleFont), MaColonne.CouleurFont)
            dgvColonnes.Rows(Index).Cells(colChamp.Index).Tag = MaColonne.NomColonne
        Next
    End Sub

    ''' <summary>
    ''' Les colonnes de la grille, dans l'ordre des lignes ; une ligne sans champ est laissée de côté,
    ''' une largeur ou une taille illisible vaut 100 et 12.
    ''' </summary>
    Friend Function ObtenirColonnes() As DataGridViewConcurrent.PoliceTexte()
        Dim MesColonnes As New List(Of DataGridViewConcurrent.PoliceTexte)
        dgvColonnes.EndEdit()
        For Each Ligne As DataGridViewRow In dgvColonnes.Rows
            If Ligne.IsNewRow OrElse Ligne.Cells(colChamp.Index).Tag Is Nothing Then Continue For
            Dim MaColonne As New DataGridViewConcurrent.PoliceTexte
            MaColonne.NomColonne = Ligne.Cells(colChamp.Index).Tag.ToString
            If Not Integer.TryParse(Convert.ToString(Ligne.Cells(colLargeur.Index).Value), MaColonne.Largeur) OrElse MaColonne.Largeur < 0 Then MaColonne.Largeur = 100
            MaColonne.NomFont = Convert.ToString(Ligne.Cells(colPolice.Index).Value)
            If Not Single.TryParse(Convert.ToString(Ligne.Cells(colTaille.Index).Value), MaColonne.TailleFont) OrElse MaColonne.TailleFont <= 0 Then MaColonne.TailleFont = 12
            MaColonne.StyleFont = CType(If(Ligne.Cells(colStyle.Index).Value, 0), FontStyle)
            MaColonne.CouleurFont = Convert.ToString(Ligne.Cells(colCouleur.Index).Value)
            MesColonnes.Add(MaColonne)
        Next
        Return MesColonnes.ToArray
    End Function

    ' "..." : le champ de la colonne est choisi parmi ceux des concurrents
    Private Sub dgvColonnes_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvColonnes.CellClick
        If e.RowIndex = -1 OrElse e.ColumnIndex <> colSelectionChamp.Index Then Exit Sub
        Using frm As New FormModeleColonnes(Nothing, 2, FormModeleColonnes.ModeAffichage.Normal, Nothing)
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Dim MonChamp As ComboItemStringString = TryCast(frm.clbColonnes.SelectedItem, ComboItemStringString)
            If MonChamp Is Nothing Then Exit Sub
            Dim Index As Integer = e.RowIndex
            If dgvColonnes.Rows(Index).IsNewRow Then
                Index = dgvColonnes.Rows.Add("", "...", "100", "", "12", CInt(FontStyle.Regular), "White")
            End If
            dgvColonnes.Rows(Index).Cells(colChamp.Index).Tag = MonChamp.Id
            dgvColonnes.Rows(Index).Cells(colChamp.Index).Value = MonChamp.Valeur
        End Using
    End Sub

    Private Sub dgvColonnes_RowsAdded(ByVal sender As Object, ByVal e As DataGridViewRowsAddedEventArgs) Handles dgvColonnes.RowsAdded
        For Index As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            dgvColonnes.Rows(Index).Cells(colSelectionChamp.Index).Value = "..."
        Next
    End Sub

    ' Une valeur de style hors de la liste n'ouvre pas de message d'erreur
    Private Sub dgvColonnes_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgvColonnes.DataError
        e.ThrowException = False
    End Sub

#End Region

    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        With MonBroadcast
            .ActiverClassement = chkActiverClassement.Checked
            .ActiverPassage = chkActiverPassage.Checked
            .ActiverPassageInstantanee = chkActiverPassageInstantanee.Checked
            .ActiverPassageModifie = chkActiverPassageModifie.Checked
            .PositionMax = CInt(numPositionMax.Value)
            .ModelesBroadcastingMTParDefaut = ModelesParDefaut(0)
            .ModelesBroadcastingMT3ParDefaut = ModelesParDefaut(1)
            .ModelesBroadcastingNTParDefaut = ModelesParDefaut(2)
            .ModelesBroadcastingDistanceParDefaut = ModelesParDefaut(3)
            .ModelesBroadcastingChampionshipParDefaut = ModelesParDefaut(4)
            .ModelesBroadcastingPassageParDefaut = ModelesParDefaut(5)
        End With
        Me.DialogResult = DialogResult.OK
    End Sub

#Region "Commandes de FormMain"

    ''' <summary>
    ''' Paramètres › Broadcasting : les réglages du broadcast sont modifiés et enregistrés ; le serveur
    ''' TV du chronométrage relit les modèles de colonnes de la course chronométrée.
    ''' </summary>
    Friend Shared Sub Modifier(ByVal Proprietaire As IWin32Window)
        If FormDemarrage.MySettings.BroadCast Is Nothing Then FormDemarrage.MySettings.BroadCast = New Broadcast
        Using frm As New FormBroadcast(FormDemarrage.MySettings.BroadCast)
            If frm.ShowDialog(Proprietaire) <> DialogResult.OK Then Exit Sub
        End Using
        FormDemarrage.MySettings.EcrireConfig()
        AppliquerServeurTv()
    End Sub

    ''' <summary>
    ''' Bouton broadcast du classement : le classement part ou s'arrête (réglage enregistré) ; rend
    ''' le nouvel état. Activé, le classement part aussitôt complet.
    ''' </summary>
    Friend Shared Function BasculerClassement() As Boolean
        If FormDemarrage.MySettings.BroadCast Is Nothing Then FormDemarrage.MySettings.BroadCast = New Broadcast
        With FormDemarrage.MySettings.BroadCast
            .ActiverClassement = Not .ActiverClassement
            FormDemarrage.MySettings.EcrireConfig()
            If AppliquerServeurTv() AndAlso .ActiverClassement Then
                FormChronometrage.MesParametresTvServeur.GenererDonneesBroadcastCourse()
                FormChronometrage.MesParametresTvServeur.GenererDonneesBroadcastResultat(True, -1)
            End If
            Return .ActiverClassement
        End With
    End Function

    ''' <summary>
    ''' Bouton broadcast des passages : les passages partent ou s'arrêtent (réglage enregistré) ; rend
    ''' le nouvel état.
    ''' </summary>
    Friend Shared Function BasculerPassage() As Boolean
        If FormDemarrage.MySettings.BroadCast Is Nothing Then FormDemarrage.MySettings.BroadCast = New Broadcast
        With FormDemarrage.MySettings.BroadCast
            .ActiverPassage = Not .ActiverPassage
            FormDemarrage.MySettings.EcrireConfig()
            AppliquerServeurTv()
            Return .ActiverPassage
        End With
    End Function

    ' Le serveur TV du chronométrage, s'il existe, suit les réglages du broadcast et relit les
    ' modèles de la course chronométrée ; rend False sans serveur
    Private Shared Function AppliquerServeurTv() As Boolean
        With FormChronometrage
            If .MesParametresTvServeur Is Nothing Then Return False
            .MesParametresTvServeur.MonBroadcast = FormDemarrage.MySettings.BroadCast
            If .ChronoParamCourse IsNot Nothing Then .MesParametresTvServeur.InitialiserConcurrentsBroadcast(.ChronoConcurrents, .ChronoParamDossier, .ChronoParamCourse)
            Return True
        End With
    End Function

#End Region

End Class
