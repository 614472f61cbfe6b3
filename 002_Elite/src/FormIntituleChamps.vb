''' <summary>
''' Intitulés des champs d'une langue (IntituleChamps, fichier Field-langue.bin des modèles) :
''' le titre et l'alignement de chaque champ. La validation enregistre le fichier.
''' </summary>
Public Class FormIntituleChamps
    Inherits Form

    Private MesIntitules As IntituleChamps
    Friend WithEvents dgvChamps As New DataGridView
    Private ColChamps As New DataGridViewTextBoxColumn
    Private ColIntitule As New DataGridViewTextBoxColumn
    Private ColAlignement As New DataGridViewComboBoxColumn
    Private WithEvents btOK As New Button
    Private btAnnuler As New Button

    ' Champs lus par leur nom en dehors des listes de Constantes (niveaux des décodeurs, messages)
    Private Shared ReadOnly CHAMPS_AUTRES() As String =
        {"Niveau", "Reception", "Accus", "Bruit", "Heure", "TpsCellule",
         "MessageDrapeauVertMT", "MessageDrapeauVertNT", "MessageDrapeauJauneMT", "MessageDrapeauJauneNT", "MessageSecteurJauneMT", "MessageSecteurJauneNT",
         "MessageZoneLenteMT", "MessageZoneLenteNT", "MessageDrapeauRougeMT", "MessageDrapeauRougeNT", "MessageDrapeauDamierMT", "MessageDrapeauDamierNT"}

    ''' <summary>
    ''' Opens the editor on the field titles of this language (the titles of the resources when
    ''' the language has no file yet).
    ''' </summary>
    Public Sub New(ByVal Langue As String)
        MesIntitules = New IntituleChamps(Langue)
        Me.Text = My.Resources.lang.IntitulesChamps & " (" & Langue & ")"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(520, 500)

        dgvChamps.SetBounds(12, 12, 496, 446)
        dgvChamps.AllowUserToAddRows = False
        dgvChamps.AllowUserToDeleteRows = False
        dgvChamps.AllowUserToResizeRows = False
        dgvChamps.RowHeadersVisible = False
        dgvChamps.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        ColChamps.HeaderText = My.Resources.lang.Champ
        ColChamps.ReadOnly = True
        ColIntitule.HeaderText = My.Resources.lang.Intitule
        ColAlignement.HeaderText = My.Resources.lang.Alignement
        ' L'index dans la liste est la valeur de StringAlignment (Near, Center, Far)
        ColAlignement.Items.AddRange(My.Resources.lang.Gauche, My.Resources.lang.Centre, My.Resources.lang.Droite)
        dgvChamps.Columns.AddRange(New DataGridViewColumn() {ColChamps, ColIntitule, ColAlignement})

        btOK.SetBounds(352, 468, 75, 23)
        btOK.Text = My.Resources.lang.OK
        btAnnuler.SetBounds(433, 468, 75, 23)
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.DialogResult = DialogResult.Cancel
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler
        Me.Controls.AddRange(New Control() {dgvChamps, btOK, btAnnuler})

        For Each Champs As String In Constantes.CHAMPS_GENERAUX.Concat(Constantes.CHAMPS_COURSES).Concat(Constantes.CHAMPS_PARTIELS).Concat(Constantes.CHAMPS_STATUTS).Concat(Constantes.CHAMPS_ABREVIATION).Concat(CHAMPS_AUTRES)
            If MesIntitules.ChampsExiste(Champs) Then
                Dim Alignement As Integer = Math.Max(0, Math.Min(ColAlignement.Items.Count - 1, MesIntitules.GetAlignement(Champs)))
                dgvChamps.Rows.Add(Champs, MesIntitules(Champs), ColAlignement.Items(Alignement))
            End If
        Next
    End Sub

    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        dgvChamps.EndEdit()
        For Each Ligne As DataGridViewRow In dgvChamps.Rows
            Dim Champs As String = CStr(Ligne.Cells(ColChamps.Index).Value)
            MesIntitules(Champs) = If(CStr(Ligne.Cells(ColIntitule.Index).Value), "")
            MesIntitules.GetAlignement(Champs) = Math.Max(0, ColAlignement.Items.IndexOf(Ligne.Cells(ColAlignement.Index).Value))
        Next
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(MesIntitules.GetFichier))
        MesIntitules.EcrireIntituleChamps()
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
