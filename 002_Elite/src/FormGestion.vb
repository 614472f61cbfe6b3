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
        dgvGestion.AllowUserToAddRows = False
        dgvGestion.ReadOnly = True
        dgvGestion.SelectionMode = DataGridViewSelectionMode.FullRowSelect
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

    ' Sans les concurrents masqués tant que le bouton de FormMain qui les masque est enfoncé
    Private Function TrierConcurrents(ByVal Tri As String) As DataSetElite.ConcurentsRow()
        Return CType(FormMain.ConcurrentsAfficher.dtConcurrents.Select(If(FormMain.tsbConcurrentMasquer.Checked, "StatutMasquer=False", ""), Tri), DataSetElite.ConcurentsRow())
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
        AfficherConcurrents()
    End Sub

    ''' <summary>
    ''' Fiche du concurrent double-cliqué : ses changements sont enregistrés dans la liste et, si
    ''' demandé, dans les autres listes de l'épreuve et dans la base de données.
    ''' </summary>
    Friend Sub dgvGestion_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvGestion.CellDoubleClick
        If e.RowIndex < 0 OrElse FormMain.EpreuveLectureSeule Then Exit Sub
        Dim MonConcurrent As DataSetElite.ConcurentsRow = FormMain.ConcurrentsAfficher.dtConcurrents.FindById(CType(dgvGestion.Rows(e.RowIndex).Tag, Guid))
        Dim MesCopies As New ConcurrentsCopies
        If MonConcurrent Is Nothing Then Exit Sub

        Using frmFiche As New FormFicheConcurrent(New DataSetElite.ConcurentsRow() {MonConcurrent}, My.Resources.lang.ModifierConcurrent)
            If frmFiche.ShowDialog(FormMain) <> DialogResult.OK Then Exit Sub
            FormMain.ConcurrentsAfficher.Ecrire()
            MesCopies.CopierConcurrent(MonConcurrent)
            If frmFiche.chkEnregistrerDossier.Checked Then MesCopies.UpdateConcurrentDansEvenement(FormMain.ConcurrentsAfficher.Fichier)
            If frmFiche.chkEnregistrerDatabase.Checked Then MesCopies.UpdateConcurrentDansDatabase()
        End Using
        AfficherConcurrents()
    End Sub

    ''' <summary>
    ''' Remontre les concurrents du noeud choisi : une course ou une fusion dans l'ordre du
    ''' classement, la base ou un dossier dans l'ordre de leur tri.
    ''' </summary>
    Friend Sub AfficherConcurrents()
        If Affichage = TypeNoeudGestion.Course OrElse Affichage = TypeNoeudGestion.Fusion Then
            RafraichirConcurrent()
        ElseIf Affichage = TypeNoeudGestion.Database Then
            GetConcurrentsDatabase(FormDemarrage.MySettings.TriDatabaseClick)
        Else
            GetConcurrentsDossier(FormDemarrage.MySettings.TriGestionClick)
        End If
    End Sub

#Region "Dossiers, courses, fusions et copies de concurrents"

    ''' <summary>
    ''' Numéro du dossier du noeud choisi : le dossier lui-même, ou celui de la course, de la
    ''' fusion ou de la copie ; -1 pour la base de l'épreuve.
    ''' </summary>
    Private Function ObtenirNumeroDossierSelection() As Integer
        Select Case Affichage
            Case TypeNoeudGestion.Dossier
                Return Fichiers.ObtenirNumeroDossier(FormMain.GestionDernierNoeud)
            Case TypeNoeudGestion.Course
                If MaCourse IsNot Nothing Then Return MaCourse.NumeroDossier
            Case TypeNoeudGestion.Fusion
                If MaFusion IsNot Nothing Then Return MaFusion.NumeroDossier
            Case TypeNoeudGestion.CopieConcurrent
                If MaCopieConcurrent IsNot Nothing Then Return MaCopieConcurrent.NumeroDossier
        End Select
        Return -1
    End Function

    ' Une épreuve ouverte en écriture est nécessaire pour créer ou modifier
    Private Function EpreuveModifiable() As Boolean
        Return FormMain.MonEvenementOuvert IsNot Nothing AndAlso Not FormMain.EpreuveLectureSeule
    End Function

    ''' <summary>
    ''' Crée un dossier dans l'épreuve ouverte (Creer) ou modifie le dossier choisi, puis recharge
    ''' l'arbre sur ce dossier. Le dossier chargé par le chronométrage est modifié en mémoire, pour
    ''' que le chronométrage le voie.
    ''' </summary>
    Public Sub AjouterModifierDossier(ByVal Creer As Boolean)
        If Not EpreuveModifiable() Then Exit Sub
        Dim MonDossierEdite As Dossier
        If Creer Then
            MonDossierEdite = New Dossier
        ElseIf FormChronometrage.ChronoParamDossier IsNot Nothing AndAlso FormChronometrage.ChronoParamDossier.PathFichier = FormMain.GestionDernierNoeud Then
            MonDossierEdite = FormChronometrage.ChronoParamDossier
        Else
            MonDossierEdite = Dossier.LireParamDossier(FormMain.GestionDernierNoeud)
        End If
        If MonDossierEdite Is Nothing Then Exit Sub

        Using frm As New FormDossier(MonDossierEdite)
            If frm.ShowDialog() <> DialogResult.OK Then Exit Sub
        End Using

        If Creer Then
            FormMain.GestionDernierNoeud = Dossier.CreerDossier(FormMain.MonEvenementOuvert.Path, MonDossierEdite)
        Else
            Dossier.EcrireParamDossier(MonDossierEdite.PathFichier, MonDossierEdite)
        End If
        FormMain.GestionAfficherDossierMenuGauche()
    End Sub

    ''' <summary>
    ''' Crée une course dans le dossier du noeud choisi (Creer) ou modifie la course choisie, puis
    ''' recharge l'arbre sur cette course. La course chargée par le chronométrage est modifiée en
    ''' mémoire, pour que le chronométrage la voie.
    ''' </summary>
    Public Sub AjouterModifierCourse(ByVal Creer As Boolean)
        If Not EpreuveModifiable() Then Exit Sub
        Dim MaCourseEditee As Course
        If Creer Then
            Dim NumeroDossier As Integer = ObtenirNumeroDossierSelection()
            If NumeroDossier = -1 Then Exit Sub
            MaCourseEditee = New Course
            MaCourseEditee.NumeroDossier = NumeroDossier
            ' Une nouvelle course est au premier jour de l'épreuve, à l'heure actuelle
            If FormMain.MonEvenementOuvert.DateDebutEvenement <> Nothing Then
                MaCourseEditee.DateHeure = FormMain.MonEvenementOuvert.DateDebutEvenement.Date.Add(New TimeSpan(Date.Now.Hour, Date.Now.Minute, 0))
                MaCourseEditee.DateHeureGrille = MaCourseEditee.DateHeure
            End If
        ElseIf FormChronometrage.ChronoParamCourse IsNot Nothing AndAlso FormChronometrage.ChronoParamCourse.PathFichier = FormMain.GestionDernierNoeud Then
            MaCourseEditee = FormChronometrage.ChronoParamCourse
        Else
            MaCourseEditee = Course.LireParamCourse(FormMain.GestionDernierNoeud)
        End If
        If MaCourseEditee Is Nothing Then Exit Sub

        Using frm As New FormCourse(MaCourseEditee)
            If frm.ShowDialog() <> DialogResult.OK Then Exit Sub
        End Using

        If Creer Then
            FormMain.GestionDernierNoeud = Course.CreerCourse(FormMain.MonEvenementOuvert.Path, MaCourseEditee)
        Else
            Course.EcrireParamCourse(MaCourseEditee.PathFichier, MaCourseEditee)
        End If
        FormMain.GestionAfficherDossierMenuGauche()
    End Sub

    ''' <summary>
    ''' Crée une fusion dans le dossier du noeud choisi (Creer) ou modifie la fusion choisie, puis
    ''' recharge l'arbre sur cette fusion. Le classement de la fusion se recalcule par
    ''' Fusion.CalculClassement.
    ''' </summary>
    Public Sub AjouterModifierFusion(ByVal Creer As Boolean)
        If Not EpreuveModifiable() Then Exit Sub
        Dim MaFusionEditee As Fusion
        If Creer Then
            Dim NumeroDossier As Integer = ObtenirNumeroDossierSelection()
            If NumeroDossier = -1 Then Exit Sub
            MaFusionEditee = New Fusion
            MaFusionEditee.NumeroDossier = NumeroDossier
        Else
            MaFusionEditee = Fusion.LireParamFusion(FormMain.GestionDernierNoeud)
        End If
        If MaFusionEditee Is Nothing Then Exit Sub

        Using frm As New FormFusion(MaFusionEditee, FormMain.MonEvenementOuvert.Path)
            If frm.ShowDialog() <> DialogResult.OK Then Exit Sub
        End Using

        If Creer Then
            FormMain.GestionDernierNoeud = Fusion.CreerFusion(FormMain.MonEvenementOuvert.Path, MaFusionEditee)
        Else
            Fusion.EcrireParamFusion(MaFusionEditee.PathFichier, MaFusionEditee)
        End If
        FormMain.GestionAfficherDossierMenuGauche()
    End Sub

    ''' <summary>
    ''' Crée une copie de concurrents dans le dossier du noeud choisi (Creer) ou modifie la copie
    ''' choisie, puis recharge l'arbre sur cette copie. La copie s'exécute par
    ''' CopieConcurrent.ExecuterCopie.
    ''' </summary>
    Public Sub AjouterModifierCopieConcurrent(ByVal Creer As Boolean)
        If Not EpreuveModifiable() Then Exit Sub
        Dim MaCopieEditee As CopieConcurrent
        If Creer Then
            Dim NumeroDossier As Integer = ObtenirNumeroDossierSelection()
            If NumeroDossier = -1 Then Exit Sub
            MaCopieEditee = New CopieConcurrent
            MaCopieEditee.NumeroDossier = NumeroDossier
        Else
            MaCopieEditee = CopieConcurrent.LireParamCopieConcurrent(FormMain.GestionDernierNoeud)
        End If
        If MaCopieEditee Is Nothing Then Exit Sub

        Using frm As New FormCopieConcurrent(MaCopieEditee, FormMain.MonEvenementOuvert.Path)
            If frm.ShowDialog() <> DialogResult.OK Then Exit Sub
        End Using

        If Creer Then
            FormMain.GestionDernierNoeud = CopieConcurrent.CreerCopieConcurrent(FormMain.MonEvenementOuvert.Path, MaCopieEditee)
        Else
            CopieConcurrent.EcrireParamCopieConcurrent(MaCopieEditee.PathFichier, MaCopieEditee)
        End If
        FormMain.GestionAfficherDossierMenuGauche()
    End Sub

    ''' <summary>
    ''' Donne aux concurrents de la fusion choisie les points d'une table de points, choisie (ou
    ''' modifiée) dans l'éditeur des tables : selon leur place parmi les concurrents visibles, ou
    ''' selon leur statut quand la table donne des points à ce statut. Le total des points
    ''' reprend la pénalité de points. Les concurrents sont enregistrés et affichés.
    ''' </summary>
    Public Sub AttribuerPointsFusion()
        If MaFusion Is Nothing OrElse FormMain.EpreuveLectureSeule Then Exit Sub
        Dim MaTable As TablePoints
        Using frm As New FormTablePoints("")
            If frm.ShowDialog() <> DialogResult.OK Then Exit Sub
            MaTable = TablePoints.LireTablePoints(Constantes.REPERTOIRE_POINTS & "\" & frm.NomTable & ".xml")
        End Using
        If MaTable Is Nothing OrElse MaTable.Points Is Nothing Then Exit Sub

        Dim MesConcurrents As New Concurrents(Fichiers.ObtenirFichierConcurrent(MaFusion.PathFichier))
        Dim Rang As Integer = 0
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Select("StatutMasquer=False", "Position")
            If MonConcurrent.Statut > Constantes.StatutConcurrent.Normal AndAlso MonConcurrent.Statut <= MaTable.Statut.Length AndAlso MaTable.Statut(MonConcurrent.Statut - 1) <> TablePoints.POINTS_NORMAUX Then
                MonConcurrent.Points = MaTable.Statut(MonConcurrent.Statut - 1)
            Else
                MonConcurrent.Points = MaTable.ObtenirPoints(Rang)
                Rang += 1
            End If
            MonConcurrent.TotalPoints = MonConcurrent.Points + MonConcurrent.PenalitePoints
        Next
        MesConcurrents.Ecrire()

        If Affichage = TypeNoeudGestion.Fusion Then
            FormMain.ConcurrentsAfficher = MesConcurrents
            RafraichirConcurrent()
        End If
    End Sub

#End Region
End Class
