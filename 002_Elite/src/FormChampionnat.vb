''' <summary>
''' Vue Championnat de FormMain : le classement du championnat choisi dans l'arbre.
''' </summary>
Public Class FormChampionnat
    Inherits Form

    Friend WithEvents dgvChampionnat As New DataGridViewConcurrent
    Public MonChampionnat As FusionChampionnat

    Public Sub New()
        Me.TopLevel = False
        Me.FormBorderStyle = FormBorderStyle.None
        Me.Dock = DockStyle.Fill
        dgvChampionnat.Dock = DockStyle.Fill
        Me.Controls.Add(dgvChampionnat)
    End Sub

    ''' <summary>
    ''' Lit le championnat du dernier noeud choisi et affiche ses concurrents (FormMain.ConcurrentsAfficher).
    ''' </summary>
    Public Sub InitialiserChampionnat()
        MonChampionnat = FusionChampionnat.LireParamFusionChampionnat(FormMain.ChampionnatDernierNoeud)
        If MonChampionnat Is Nothing Then
            dgvChampionnat.RowCount = 0
            Exit Sub
        End If
        dgvChampionnat.AfficherColonnes(DataGridViewConcurrent.TypeModeleColonnes.Championnat, Constantes.FICHIER_TEMPLATE_CHAMPIONNAT, False, MonChampionnat)
        dgvChampionnat.AfficherConcurrents(CType(FormMain.ConcurrentsAfficher.dtConcurrents.Select("", "StatutMasquer, Position"), DataSetElite.ConcurentsRow()), MonChampionnat)
    End Sub

    Public Sub SupprimerConcurrents(ByVal IdsConcurrents() As Guid)
        If IdsConcurrents.Length = 0 Then Exit Sub
        If MessageBox.Show(My.Resources.lang.Supprimer & " (" & IdsConcurrents.Length & ") ?", My.Resources.lang.MsgQuestion, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        For Each MonConcurrent As DataSetElite.ConcurentsRow In FormMain.ConcurrentsAfficher.ObtenirConcurrentParId(IdsConcurrents)
            If MonConcurrent IsNot Nothing Then MonConcurrent.Delete()
        Next
        FormMain.ConcurrentsAfficher.Ecrire()
        InitialiserChampionnat()
    End Sub
End Class
