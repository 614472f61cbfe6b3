''' <summary>
''' Niveaux de réception des transpondeurs dans les passages de la course affichée : pour chaque
''' transpondeur, son concurrent, ses passages, son niveau moyen (ou, en fourchette, ses niveaux
''' le plus bas et le plus haut), sa réception moyenne, ses accus les plus bas et son bruit le
''' plus haut. Un niveau sous NiveauBas, ou un bruit au-dessus de BruitHaut, est en rouge.
''' </summary>
Public Class FormNiveauDecodeur
    Inherits Form

    Friend ReadOnly dgvNiveaux As New DataGridView

    Public Sub New(ByVal Titre As String, ByVal MesPassages As IEnumerable(Of Passage), ByVal Fourchette As Boolean)
        Me.Text = Titre
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        Me.ShowInTaskbar = False
        Me.Size = New Size(640, 420)

        With dgvNiveaux
            .Dock = DockStyle.Fill
            .ReadOnly = True
            .AllowUserToAddRows = False
            .RowHeadersVisible = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            For Each NomChamp As String In New String() {"TR1", "Numero", "Nom", "NbPassages", "Niveau", "Reception", "Accus", "Bruit"}
                .Columns.Add(NomChamp, If(NomChamp = "NbPassages", My.Resources.lang.NbPassages, FormMain.MesIntitulesChamps(NomChamp)))
            Next
        End With

        For Each MonTranspondeur In MesPassages.Where(Function(p) p.TR > 0).GroupBy(Function(p) p.TR).OrderBy(Function(g) g.Key)
            Dim Premier As Passage = MonTranspondeur.First
            Dim NiveauBas As Integer = MonTranspondeur.Min(Function(p) CInt(p.Niveau))
            Dim Bruit As Integer = MonTranspondeur.Max(Function(p) CInt(p.Bruit))
            Dim Niveau As String = If(Fourchette, NiveauBas.ToString & " - " & MonTranspondeur.Max(Function(p) CInt(p.Niveau)).ToString, MonTranspondeur.Average(Function(p) CInt(p.Niveau)).ToString("0"))
            Dim Index As Integer = dgvNiveaux.Rows.Add(MonTranspondeur.Key.ToString, Premier.Numero, Premier.Nom, MonTranspondeur.Count.ToString, Niveau,
                                                       MonTranspondeur.Average(Function(p) CInt(p.Reception)).ToString("0"), MonTranspondeur.Min(Function(p) CInt(p.Accus)).ToString, Bruit.ToString)
            If NiveauBas < FormDemarrage.MySettings.NiveauBas Then dgvNiveaux.Rows(Index).Cells("Niveau").Style.ForeColor = Color.Red
            If Bruit > FormDemarrage.MySettings.BruitHaut Then dgvNiveaux.Rows(Index).Cells("Bruit").Style.ForeColor = Color.Red
        Next
        Me.Controls.Add(dgvNiveaux)
    End Sub

End Class
