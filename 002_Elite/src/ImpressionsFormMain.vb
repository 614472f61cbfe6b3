''' <summary>
''' Travaux d'impression de la fenêtre principale : chaque menu d'impression prépare l'aperçu
''' (FormApercuImpression) de ce que montre la vue active, que AfficherApercu ouvre. Une
''' fonction rend Nothing quand la vue n'a rien de ce type à imprimer.
''' </summary>
Friend Module ImpressionsFormMain

    ''' <summary>
    ''' Opens the preview over the main window and frees it; Nothing opens nothing. A quick print
    ''' prints and closes by itself.
    ''' </summary>
    Friend Sub AfficherApercu(ByVal frmApercu As FormApercuImpression)
        If frmApercu Is Nothing Then Exit Sub
        Try
            frmApercu.ShowDialog(FormMain)
        Finally
            frmApercu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The list of the active view as it shows: the race or merge ranking, the copy's
    ''' destination races, the folder, the database or the championship. Rapide prints one copy
    ''' on the default printer without showing the preview.
    ''' </summary>
    Friend Function ApercuClassement(Optional ByVal Rapide As Boolean = False) As FormApercuImpression
        Dim MonParametre As Object = Nothing
        Dim MonDossier As Dossier = Nothing
        Dim MesConcurrents() As DataSetElite.ConcurentsRow = Nothing
        Dim EstBaseDonnee As Boolean = False
        Dim frmApercu As FormApercuImpression

        Select Case FormMain.IndexFormActive
            Case Constantes.FormActive.Chronometrage
                If FormChronometrage.AfficherParamCourse Is Nothing Then Return Nothing
                MonParametre = FormChronometrage.AfficherParamCourse
                MonDossier = FormChronometrage.AfficherParamDossier
                MesConcurrents = ConcurrentsAffiches("", "Position")

            Case Constantes.FormActive.Gestion
                Select Case FormGestion.Affichage
                    Case Constantes.TypeNoeudGestion.Course
                        If FormGestion.MaCourse Is Nothing Then Return Nothing
                        MonParametre = FormGestion.MaCourse
                        MonDossier = LireDossier(FormGestion.MaCourse.PathFichier, FormGestion.MaCourse.NumeroDossier)
                        MesConcurrents = ConcurrentsAffiches("", "StatutMasquer, Position")
                    Case Constantes.TypeNoeudGestion.Fusion
                        If FormGestion.MaFusion Is Nothing Then Return Nothing
                        MonParametre = FormGestion.MaFusion
                        MonDossier = LireDossier(FormGestion.MaFusion.PathFichier, FormGestion.MaFusion.NumeroDossier)
                        MesConcurrents = ConcurrentsAffiches("", "StatutMasquer, Position")
                    Case Constantes.TypeNoeudGestion.CopieConcurrent
                        Return ApercuCopieConcurrent(FormGestion.MaCopieConcurrent, Rapide)
                    Case Constantes.TypeNoeudGestion.Database
                        EstBaseDonnee = True
                        MesConcurrents = ConcurrentsAffiches("", FormDemarrage.MySettings.TriDatabaseClick)
                    Case Else
                        MonDossier = FormGestion.MonDossier
                        MesConcurrents = ConcurrentsAffiches("", FormDemarrage.MySettings.TriGestionClick)
                End Select

            Case Constantes.FormActive.Championnat
                If FormChampionnat.MonChampionnat Is Nothing Then Return Nothing
                MonParametre = FormChampionnat.MonChampionnat
                MesConcurrents = ConcurrentsAffiches("", "StatutMasquer, Position")

            Case Constantes.FormActive.BaseDonnee
                EstBaseDonnee = True
                MesConcurrents = ConcurrentsAffiches(FormDatabase.FiltreAppliquer, FormDemarrage.MySettings.TriDatabaseClick)
        End Select
        If MesConcurrents Is Nothing Then Return Nothing

        frmApercu = New FormApercuImpression
        frmApercu.InitialiserImpression(FormApercuImpression.ObtenirTypeClassement(MonParametre, EstBaseDonnee), FormMain.MonEvenementOuvert, MonDossier, MonParametre, MesConcurrents)
        frmApercu.ImpressionRapide = Rapide
        frmApercu.ImpressionNbCopies = 1
        Return frmApercu
    End Function

    ''' <summary>
    ''' A copy of competitors prints its destination races, one page each under the race's name,
    ''' in start order.
    ''' </summary>
    Private Function ApercuCopieConcurrent(ByVal MaCopie As CopieConcurrent, ByVal Rapide As Boolean) As FormApercuImpression
        Dim Groupes As New List(Of DataSetElite.ConcurentsRow())
        Dim NomsCourses As New List(Of String)
        Dim MaCourse As Course
        Dim frmApercu As FormApercuImpression

        If MaCopie Is Nothing OrElse MaCopie.CoursesDestination.Length = 0 Then Return Nothing
        For Each Destination As String In MaCopie.CoursesDestination
            MaCourse = Course.LireParamCourse(Constantes.REPERTOIRE_DATA & "\" & Destination)
            NomsCourses.Add(If(MaCourse Is Nothing, Destination, MaCourse.NomCourse))
            Groupes.Add(CType(New Concurrents(Fichiers.ObtenirFichierConcurrent(Constantes.REPERTOIRE_DATA & "\" & Destination)).dtConcurrents.Select("StatutMasquer=False", "PositionDepart"), DataSetElite.ConcurentsRow()))
        Next

        frmApercu = New FormApercuImpression
        frmApercu.InitialiserImpression(Constantes.TypeModeleImpression.COPIE_CONCURRENT, FormMain.MonEvenementOuvert, LireDossier(MaCopie.PathFichier, MaCopie.NumeroDossier), MaCopie, Groupes, NomsCourses.ToArray)
        frmApercu.ImpressionRapide = Rapide
        frmApercu.ImpressionNbCopies = 1
        Return frmApercu
    End Function

    ''' <summary>
    ''' A print of the race of the active view (the race shown in timing, or the race chosen in
    ''' management): passages, lap chart, history or leaders, with its competitors in ranking
    ''' order.
    ''' </summary>
    Friend Function ApercuCourse(ByVal TypeImpression As Constantes.TypeModeleImpression) As FormApercuImpression
        Dim MonDossier As Dossier = Nothing
        Dim MaCourse As Course = ObtenirCourseAffichee(MonDossier)
        Dim frmApercu As FormApercuImpression
        Dim Tri As String = "Position"

        If MaCourse Is Nothing OrElse FormMain.ConcurrentsAfficher Is Nothing Then Return Nothing
        If TypeImpression = Constantes.TypeModeleImpression.GRILLE_LIGNE OrElse TypeImpression = Constantes.TypeModeleImpression.GRILLE_CIRCUIT Then Tri = "PositionDepart"

        frmApercu = New FormApercuImpression
        frmApercu.InitialiserImpression(TypeImpression, FormMain.MonEvenementOuvert, MonDossier, MaCourse, ConcurrentsAffiches("", Tri))
        Return frmApercu
    End Function

    ''' <summary>
    ''' The start grid of the race of the active view, in start order: staggered as on a circuit
    ''' when the grid of the options is.
    ''' </summary>
    Friend Function ApercuGrilleDepart() As FormApercuImpression
        If FormDemarrage.MySettings.ModeleGrilleDepartDefaut IsNot Nothing AndAlso FormDemarrage.MySettings.ModeleGrilleDepartDefaut.GrilleDepartDecale Then
            Return ApercuCourse(Constantes.TypeModeleImpression.GRILLE_CIRCUIT)
        End If
        Return ApercuCourse(Constantes.TypeModeleImpression.GRILLE_LIGNE)
    End Function

    ''' <summary>
    ''' Edits the print model of the chosen championship in the template editor and saves the
    ''' championship. Returns False when nothing was changed.
    ''' </summary>
    Friend Function ModifierModeleImpressionChampionnat() As Boolean
        Dim MonChampionnat As FusionChampionnat

        If FormMain.ChampionnatDernierNoeud = "" Then Return False
        MonChampionnat = FusionChampionnat.LireParamFusionChampionnat(FormMain.ChampionnatDernierNoeud)
        If MonChampionnat Is Nothing Then Return False
        If MonChampionnat.MonModeleImpression Is Nothing Then MonChampionnat.MonModeleImpression = New ModeleImpression

        Using frm As New FormApercuImpressionModele(MonChampionnat.MonModeleImpression)
            If frm.ShowDialog(FormMain) <> DialogResult.OK Then Return False
        End Using
        FusionChampionnat.EcrireParamFusionChampionnat(FormMain.ChampionnatDernierNoeud, MonChampionnat)
        ' The championship shown prints with its new model.
        If FormChampionnat.MonChampionnat IsNot Nothing Then FormChampionnat.MonChampionnat.MonModeleImpression = MonChampionnat.MonModeleImpression
        Return True
    End Function

    ''' <summary>
    ''' The race of the active view and its folder, Nothing when the view shows no race.
    ''' </summary>
    Private Function ObtenirCourseAffichee(ByRef MonDossier As Dossier) As Course
        If FormMain.IndexFormActive = Constantes.FormActive.Chronometrage Then
            MonDossier = FormChronometrage.AfficherParamDossier
            Return FormChronometrage.AfficherParamCourse
        ElseIf FormMain.IndexFormActive = Constantes.FormActive.Gestion AndAlso FormGestion.Affichage = Constantes.TypeNoeudGestion.Course AndAlso FormGestion.MaCourse IsNot Nothing Then
            MonDossier = LireDossier(FormGestion.MaCourse.PathFichier, FormGestion.MaCourse.NumeroDossier)
            Return FormGestion.MaCourse
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' The competitors of FormMain.ConcurrentsAfficher, without the hidden ones while the main
    ''' window hides them, as the views list them.
    ''' </summary>
    Private Function ConcurrentsAffiches(ByVal Filtre As String, ByVal Tri As String) As DataSetElite.ConcurentsRow()
        If FormMain.ConcurrentsAfficher Is Nothing Then Return Nothing
        If Filtre Is Nothing Then Filtre = ""
        If FormMain.tsbConcurrentMasquer.Checked Then Filtre = If(Filtre = "", "StatutMasquer=False", "StatutMasquer=False AND (" & Filtre & ")")
        Return CType(FormMain.ConcurrentsAfficher.dtConcurrents.Select(Filtre, If(Tri, "")), DataSetElite.ConcurentsRow())
    End Function

    ''' <summary>
    ''' The folder of a race, merge or copy file.
    ''' </summary>
    Private Function LireDossier(ByVal FichierObjet As String, ByVal NumeroDossier As Integer) As Dossier
        If FichierObjet Is Nothing OrElse FichierObjet = "" Then Return Nothing
        Return Dossier.LireParamDossier(Fichiers.ObtenirFichierParametreDossier(FichierObjet, NumeroDossier.ToString))
    End Function

End Module
