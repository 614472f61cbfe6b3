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
        dgvChampionnat.AllowUserToAddRows = False
        dgvChampionnat.ReadOnly = True
        dgvChampionnat.SelectionMode = DataGridViewSelectionMode.FullRowSelect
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

    ''' <summary>
    ''' Crée un championnat (Creer) ou modifie le championnat choisi, l'enregistre, collecte ses
    ''' manches quand elles ont changé et recalcule son classement, puis recharge l'arbre des
    ''' championnats sur lui.
    ''' </summary>
    Public Sub AjouterModifierFusionChampionnat(ByVal Creer As Boolean)
        Dim MonChampionnatEdite As FusionChampionnat
        If Creer Then
            MonChampionnatEdite = New FusionChampionnat
        ElseIf FormMain.ChampionnatDernierNoeud <> "" Then
            MonChampionnatEdite = FusionChampionnat.LireParamFusionChampionnat(FormMain.ChampionnatDernierNoeud)
        Else
            Exit Sub
        End If
        If MonChampionnatEdite Is Nothing Then Exit Sub

        Dim ManchesModifiees As Boolean
        Using frm As New FormChampionnatParametres(MonChampionnatEdite)
            If frm.ShowDialog() <> DialogResult.OK Then Exit Sub
            ManchesModifiees = frm.ManchesModifiees
        End Using

        If Creer Then
            IO.Directory.CreateDirectory(Constantes.REPERTOIRE_CHAMPIONNAT)
            MonChampionnatEdite.PathFichier = FusionChampionnat.CreerChampionnat(MonChampionnatEdite)
            FormMain.ChampionnatDernierNoeud = MonChampionnatEdite.PathFichier
        Else
            FusionChampionnat.EcrireParamFusionChampionnat(MonChampionnatEdite.PathFichier, MonChampionnatEdite)
        End If

        ' Les manches suivent les courses choisies ; de nouvelles manches refont la liste des
        ' concurrents, sinon leurs pénalités restent.
        Try
            If ManchesModifiees Then MonChampionnatEdite.CollecterManches()
            MonChampionnatEdite.CalculClassement(ManchesModifiees)
        Catch ex As Exception
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
            MessageBox.Show(ex.Message, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        FormMain.MenuGauche_BoutonClick(Constantes.FormActive.Championnat)
    End Sub
End Class
