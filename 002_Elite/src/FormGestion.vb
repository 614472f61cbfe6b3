''' <summary>
''' Vue Gestion de FormMain : les concurrents du noeud choisi dans l'arbre (base de l'épreuve,
''' dossier, course, fusion), dans la grille dgvGestion, avec leur menu contextuel.
''' </summary>
Public Class FormGestion
    Inherits Form

    Friend Affichage As TypeNoeudGestion
    Public MonDossier As Dossier
    Public MaCourse As Course
    Public MaFusion As Fusion
    Public MaCopieConcurrent As CopieConcurrent
    Friend WithEvents dgvGestion As New DataGridViewConcurrent
    Friend WithEvents cmsGestion As New ContextMenuStrip
    Friend lblInfoSelection As New Label

    Public Sub New()
        Me.TopLevel = False
        Me.FormBorderStyle = FormBorderStyle.None
        Me.Dock = DockStyle.Fill
        lblInfoSelection.Dock = DockStyle.Top
        lblInfoSelection.AutoSize = False
        lblInfoSelection.Height = 20
        dgvGestion.Dock = DockStyle.Fill
        dgvGestion.ContextMenuStrip = cmsGestion
        cmsGestion.Items.Add(My.Resources.lang.Copier, My.Resources.Copier16x16, Sub() FormMain.tsmiCopier.PerformClick())
        cmsGestion.Items.Add(My.Resources.lang.Coller, My.Resources.Coller16x16, Sub() FormMain.tsmiColler.PerformClick())
        cmsGestion.Items.Add(My.Resources.lang.Supprimer, My.Resources.ConcurrentSupprimer16x16, Sub() SupprimerConcurrents(dgvGestion.GetIdConcurrentsSelected))
        Me.Controls.Add(dgvGestion)
        Me.Controls.Add(lblInfoSelection)
    End Sub

    ' Concurrents de la base de l'épreuve, dans l'ordre du tri donné
    Public Sub GetConcurrentsDatabase(ByVal Tri As String)
        lblInfoSelection.Text = My.Resources.lang.BaseDonneesEpreuve
        dgvGestion.AfficherConcurrents(TrierConcurrents(Tri))
    End Sub

    ' Concurrents du dossier, dans l'ordre du tri donné
    Public Sub GetConcurrentsDossier(ByVal Tri As String)
        lblInfoSelection.Text = If(MonDossier Is Nothing, "", MonDossier.ToString)
        dgvGestion.AfficherConcurrents(TrierConcurrents(Tri))
    End Sub

    ''' <summary>
    ''' Concurrents de la course ou de la fusion affichée, dans l'ordre du classement.
    ''' </summary>
    Public Sub RafraichirConcurrent()
        Dim MonParametre As Object = If(Affichage = TypeNoeudGestion.Fusion, CType(MaFusion, Object), MaCourse)
        lblInfoSelection.Text = If(MonParametre Is Nothing, "", MonParametre.ToString)
        dgvGestion.AfficherConcurrents(TrierConcurrents("StatutMasquer, Position"), MonParametre)
    End Sub

    Private Function TrierConcurrents(ByVal Tri As String) As DataSetElite.ConcurentsRow()
        Return CType(FormMain.ConcurrentsAfficher.dtConcurrents.Select("", Tri), DataSetElite.ConcurentsRow())
    End Function

    ''' <summary>
    ''' Supprime de la liste affichée les concurrents donnés et l'enregistre.
    ''' </summary>
    Public Sub SupprimerConcurrents(ByVal IdsConcurrents() As Guid)
        If IdsConcurrents.Length = 0 Then Exit Sub
        If MessageBox.Show(My.Resources.lang.Supprimer & " (" & IdsConcurrents.Length & ") ?", My.Resources.lang.MsgQuestion, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        For Each MonConcurrent As DataSetElite.ConcurentsRow In FormMain.ConcurrentsAfficher.ObtenirConcurrentParId(IdsConcurrents)
            If MonConcurrent IsNot Nothing Then MonConcurrent.Delete()
        Next
        FormMain.ConcurrentsAfficher.Ecrire()
        If Affichage = TypeNoeudGestion.Course OrElse Affichage = TypeNoeudGestion.Fusion Then
            RafraichirConcurrent()
        ElseIf Affichage = TypeNoeudGestion.Database Then
            GetConcurrentsDatabase(FormDemarrage.MySettings.TriDatabaseClick)
        Else
            GetConcurrentsDossier(FormDemarrage.MySettings.TriGestionClick)
        End If
    End Sub
End Class
