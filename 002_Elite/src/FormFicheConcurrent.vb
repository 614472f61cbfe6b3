Imports System.Globalization

''' <summary>
''' Fiche d'un ou de plusieurs concurrents : les champs généraux (identité, transpondeurs,
''' équipage) et le commentaire, dans une grille champ / valeur. Avec plusieurs concurrents, une
''' valeur qui diffère entre eux est laissée vide ; seules les valeurs changées sont données aux
''' concurrents, à la validation (OK). chkEnregistrerDossier et chkEnregistrerDatabase disent à
''' l'appelant s'il reporte les changements dans le dossier et dans la base de données.
''' </summary>
Public Class FormFicheConcurrent
    Inherits Form

    Private ReadOnly MesConcurrents() As DataSetElite.ConcurentsRow
    Private ReadOnly dgvChamps As New DataGridView
    Friend ReadOnly chkEnregistrerDossier As New CheckBox
    Friend ReadOnly chkEnregistrerDatabase As New CheckBox
    Private WithEvents btOK As New Button
    Private ReadOnly btAnnuler As New Button

    Public Sub New(ByVal MesConcurrents() As DataSetElite.ConcurentsRow, ByVal Titre As String)
        Dim PanelBas As New Panel
        Dim Index As Integer

        Me.MesConcurrents = MesConcurrents

        Me.Text = Titre
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.Size = New Size(460, 600)

        With dgvChamps
            .Dock = DockStyle.Fill
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeRows = False
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .EditMode = DataGridViewEditMode.EditOnEnter
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .BackgroundColor = SystemColors.Window
            .Columns.Add("Champ", My.Resources.lang.Champ)
            .Columns.Add("Valeur", If(MesConcurrents.Length = 1, Concurrents.RetourneInfoConcurrent(FormMain.MesIntitulesChamps, MesConcurrents(0)), My.Resources.lang.ModifierConcurrentPlusieurs & " (" & MesConcurrents.Length.ToString & ")"))
            .Columns(0).ReadOnly = True
            .Columns(0).DefaultCellStyle.BackColor = SystemColors.Control
            .Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        End With

        For Each NomChamp As String In ObtenirChampsFiche()
            Dim Valeur As String = ObtenirValeurCommune(NomChamp)
            Dim Intitule As String = FormMain.MesIntitulesChamps(NomChamp)
            Index = dgvChamps.Rows.Add(If(String.IsNullOrEmpty(Intitule), NomChamp, Intitule), Valeur)
            dgvChamps.Rows(Index).Tag = NomChamp
            ' La valeur de départ : seule une valeur changée est donnée aux concurrents
            dgvChamps.Rows(Index).Cells(1).Tag = Valeur
        Next

        PanelBas.Dock = DockStyle.Bottom
        PanelBas.Height = 64
        chkEnregistrerDossier.Text = My.Resources.lang.EnregistrerChangementDossier
        chkEnregistrerDossier.AutoSize = True
        chkEnregistrerDossier.Location = New Point(8, 6)
        chkEnregistrerDossier.Checked = FormDemarrage.MySettings.CocherEnregistrerChangementDossier
        chkEnregistrerDatabase.Text = My.Resources.lang.EnregistrerChangementDatabase
        chkEnregistrerDatabase.AutoSize = True
        chkEnregistrerDatabase.Location = New Point(8, 34)
        chkEnregistrerDatabase.Checked = FormDemarrage.MySettings.CocherEnregistrerChangementDatabase
        btOK.Text = My.Resources.lang.OK
        btOK.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btOK.Location = New Point(PanelBas.Width - 170, 32)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btAnnuler.Location = New Point(PanelBas.Width - 85, 32)
        btAnnuler.DialogResult = DialogResult.Cancel
        PanelBas.Controls.Add(chkEnregistrerDossier)
        PanelBas.Controls.Add(chkEnregistrerDatabase)
        PanelBas.Controls.Add(btOK)
        PanelBas.Controls.Add(btAnnuler)

        Me.Controls.Add(dgvChamps)
        Me.Controls.Add(PanelBas)
        Me.CancelButton = btAnnuler
    End Sub

    ''' <summary>
    ''' Fields of the record: the general fields but the Id, and the comment.
    ''' </summary>
    Private Shared Function ObtenirChampsFiche() As String()
        Return Constantes.CHAMPS_GENERAUX.Where(Function(NomChamp) NomChamp <> "Id").Concat({"Commentaire"}).ToArray
    End Function

    Private Shared Function ObtenirTexte(ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal NomChamp As String) As String
        Dim Valeur As Object = MonConcurrent(NomChamp)

        If Valeur Is DBNull.Value OrElse Valeur Is Nothing Then Return ""
        If TypeOf Valeur Is Date Then
            If CDate(Valeur).Year = 1 Then Return ""
            Return CDate(Valeur).ToString(CultureInfo.CurrentCulture)
        End If
        Return Convert.ToString(Valeur, CultureInfo.CurrentCulture)
    End Function

    ' Valeur du champ si tous les concurrents ont la même, sinon vide
    Private Function ObtenirValeurCommune(ByVal NomChamp As String) As String
        Dim Valeur As String = ObtenirTexte(MesConcurrents(0), NomChamp)

        For i As Integer = 1 To MesConcurrents.Length - 1
            If ObtenirTexte(MesConcurrents(i), NomChamp) <> Valeur Then Return ""
        Next
        Return Valeur
    End Function

    ''' <summary>
    ''' Converts a text to the type of the column; False when it cannot be. An empty text gives the
    ''' default value of the column.
    ''' </summary>
    Friend Shared Function Convertir(ByVal MaColonne As DataColumn, ByVal Texte As String, ByRef Valeur As Object) As Boolean
        If MaColonne.DataType Is GetType(String) Then
            If MaColonne.MaxLength > 0 AndAlso Texte.Length > MaColonne.MaxLength Then Texte = Texte.Substring(0, MaColonne.MaxLength)
            Valeur = Texte
            Return True
        End If

        If Texte = "" Then
            Valeur = If(MaColonne.DefaultValue Is DBNull.Value, Activator.CreateInstance(MaColonne.DataType), MaColonne.DefaultValue)
            Return True
        End If

        Try
            If MaColonne.DataType Is GetType(Date) Then
                Valeur = Date.Parse(Texte, CultureInfo.CurrentCulture)
            ElseIf MaColonne.DataType Is GetType(Boolean) Then
                Valeur = (Texte = "1" OrElse Boolean.Parse(Texte))
            Else
                Valeur = Convert.ChangeType(Double.Parse(Texte, NumberStyles.Number, CultureInfo.CurrentCulture), MaColonne.DataType, CultureInfo.CurrentCulture)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Every changed value is checked before any competitor is changed.
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        Dim MesValeurs As New Dictionary(Of String, Object)
        Dim Valeur As Object = Nothing

        dgvChamps.EndEdit()

        For Each MaLigne As DataGridViewRow In dgvChamps.Rows
            Dim NomChamp As String = CStr(MaLigne.Tag)
            Dim Texte As String = If(MaLigne.Cells(1).Value Is Nothing, "", MaLigne.Cells(1).Value.ToString.Trim)
            If Texte = CStr(MaLigne.Cells(1).Tag) Then Continue For

            If Not Convertir(MesConcurrents(0).Table.Columns(NomChamp), Texte, Valeur) Then
                dgvChamps.CurrentCell = MaLigne.Cells(1)
                MessageBox.Show(My.Resources.lang.MsgNombreInvalide, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            MesValeurs.Add(NomChamp, Valeur)
        Next

        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents
            For Each MaValeur As KeyValuePair(Of String, Object) In MesValeurs
                MonConcurrent(MaValeur.Key) = MaValeur.Value
            Next
        Next

        Me.DialogResult = DialogResult.OK
    End Sub

End Class
