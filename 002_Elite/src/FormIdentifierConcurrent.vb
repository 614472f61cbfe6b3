''' <summary>
''' Choix du concurrent auquel rattacher un transpondeur inconnu (concurrent "non identifié") :
''' la liste montre les concurrents donnés, filtrés par le texte tapé. OK rend MonConcurrentSelect
''' (Nothing avec le bouton "Aucun" : le concurrent non identifié devient un concurrent ordinaire)
''' et les choix d'enregistrement chkEnregistrerDossier / chkEnregistrerDatabase.
''' </summary>
Public Class FormIdentifierConcurrent

    ''' <summary>
    ''' Le concurrent choisi, une ligne de la table donnée au constructeur ; Nothing pour "Aucun".
    ''' </summary>
    Public MonConcurrentSelect As DataSetElite.ConcurentsRow

    Private ReadOnly _MesConcurrents As Concurrents
    Private ReadOnly _MaCourse As Course
    Private ReadOnly _AfficherNonIdentifies As Boolean

    ''' <param name="MesConcurrents">Concurrents proposés (ceux de la course affichée).</param>
    ''' <param name="MaCourse">Course dont les colonnes d'information sont montrées.</param>
    ''' <param name="AfficherNonIdentifies">Faux : les concurrents non identifiés ne sont pas proposés.</param>
    Public Sub New(ByVal MesConcurrents As Concurrents, ByVal MaCourse As Course, ByVal AfficherNonIdentifies As Boolean)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        _MesConcurrents = MesConcurrents
        _MaCourse = MaCourse
        _AfficherNonIdentifies = AfficherNonIdentifies

    End Sub

    Private Sub FormIdentifierConcurrent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        AfficheTexteCulture()

        chkEnregistrerDossier.Checked = FormDemarrage.MySettings.CocherEnregistrerChangementDossier
        chkEnregistrerDatabase.Checked = FormDemarrage.MySettings.CocherEnregistrerChangementDatabase

        dgvConcurrents.AfficherColonnes(DataGridViewConcurrent.TypeModeleColonnes.IdentifierTR, Constantes.FICHIER_TEMPLATE_IDENTIFIER, False, _MaCourse)
        AfficherListe()

        txtRecherche.Select()

    End Sub

    Private Sub AfficheTexteCulture()

        Me.Text = My.Resources.lang.IdentifierConcurrent
        Me.lblRecherche.Text = My.Resources.lang.SelectConcurrent & " :"
        Me.chkEnregistrerDossier.Text = My.Resources.lang.EnregistrerChangementDossier
        Me.chkEnregistrerDatabase.Text = My.Resources.lang.EnregistrerChangementDatabase

        Me.btValider.Text = My.Resources.lang.Valider
        Me.btAucun.Text = My.Resources.lang.Aucun
        Me.btAnnuler.Text = My.Resources.lang.Annuler

        ErrorProvider1.SetIconAlignment(dgvConcurrents, ErrorIconAlignment.TopLeft)

    End Sub

    ''' <summary>
    ''' Remplit la grille : concurrents dont le numéro ou le nom contient le texte tapé, triés comme
    ''' la dernière fois (Settings.TriIdentifierTRClick).
    ''' </summary>
    Private Sub AfficherListe()

        Dim Filtre As String = ""
        Dim Texte As String = txtRecherche.Text.Trim
        Dim Tri As String = FormDemarrage.MySettings.TriIdentifierTRClick
        Dim MesRows() As DataSetElite.ConcurentsRow

        If _MesConcurrents Is Nothing Then Exit Sub

        If Not _AfficherNonIdentifies Then Filtre = "NonIdentifier = False"
        If Texte <> "" Then
            Texte = EchapperFiltre(Texte)
            If Filtre <> "" Then Filtre &= " AND "
            Filtre &= "(Numero LIKE '*" & Texte & "*' OR Nom LIKE '*" & Texte & "*')"
        End If

        If String.IsNullOrEmpty(Tri) Then Tri = "Numero"
        Try
            MesRows = CType(_MesConcurrents.dtConcurrents.Select(Filtre, Tri), DataSetElite.ConcurentsRow())
        Catch ex As Exception
            ' Un tri enregistré sur une colonne de grille absente de la table.
            Tri = "Numero"
            MesRows = CType(_MesConcurrents.dtConcurrents.Select(Filtre, Tri), DataSetElite.ConcurentsRow())
        End Try

        dgvConcurrents.AfficherConcurrents(MesRows, _MaCourse)
        dgvConcurrents.TriActif = Tri

        dgvConcurrents.ClearSelection()
        If dgvConcurrents.RowCount > 0 Then dgvConcurrents.Rows(0).Selected = True

    End Sub

    ''' <summary>
    ''' Protège les caractères spéciaux d'un motif LIKE de DataTable.Select.
    ''' </summary>
    Private Shared Function EchapperFiltre(ByVal Texte As String) As String
        Dim Resultat As New System.Text.StringBuilder
        For Each Caractere As Char In Texte
            Select Case Caractere
                Case "'"c
                    Resultat.Append("''")
                Case "*"c, "%"c, "["c, "]"c
                    Resultat.Append("[").Append(Caractere).Append("]")
                Case Else
                    Resultat.Append(Caractere)
            End Select
        Next
        Return Resultat.ToString
    End Function

    Private Sub txtRecherche_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecherche.TextChanged
        AfficherListe()
    End Sub

    ''' <summary>
    ''' Les flèches passent de la recherche à la grille ; Entrée valide la ligne choisie.
    ''' </summary>
    Private Sub txtRecherche_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtRecherche.KeyDown
        If e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up Then
            dgvConcurrents.Select()
            e.Handled = True
        End If
    End Sub

    Private Sub dgvConcurrents_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgvConcurrents.KeyDown
        If e.KeyCode = Keys.Enter Then
            Valider()
            e.Handled = True
        End If
    End Sub

    Private Sub dgvConcurrents_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvConcurrents.CellDoubleClick
        If e.RowIndex >= 0 Then Valider()
    End Sub

    Private Sub Valider()

        Dim Index As Integer = dgvConcurrents.GetFirstIndexSelected()

        If Index = -1 Then
            ErrorProvider1.SetError(dgvConcurrents, My.Resources.lang.MsgSelectionnerConcurrent)
            Exit Sub
        End If
        ErrorProvider1.SetError(dgvConcurrents, "")

        MonConcurrentSelect = _MesConcurrents.dtConcurrents.FindById(CType(dgvConcurrents.Rows(Index).Tag, Guid))
        Terminer(DialogResult.OK)

    End Sub

    Private Sub Terminer(ByVal Resultat As DialogResult)

        ' Le tri choisi en cliquant les en-têtes est repris à la prochaine ouverture.
        If Resultat = DialogResult.OK AndAlso dgvConcurrents.TriActif <> "" Then
            FormDemarrage.MySettings.TriIdentifierTRClick = dgvConcurrents.TriActif
        End If
        Me.DialogResult = Resultat

    End Sub

    Private Sub btValider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btValider.Click
        Valider()
    End Sub

    Private Sub btAucun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAucun.Click
        MonConcurrentSelect = Nothing
        Terminer(DialogResult.OK)
    End Sub

    Private Sub btAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnnuler.Click
        Terminer(DialogResult.Cancel)
    End Sub

End Class
