' Keeps a championship's settings in an XML file and builds its overall ranking from the results
' of several races, called rounds. LireParamFusionChampionnat and EcrireParamFusionChampionnat
' load and save the settings; CollecterManches loads each round's competitors once and saves them
' in a companion file. CalculClassement groups each round's rows by RegrouperChamps and records
' every counted result in a working CalculFusion table. It then formats the per-round columns,
' combines the points according to MethodeCalcul, ranks with AttribuerPositionConcurrents and
' DepartagerConcurrents, applies position penalties and gaps, and writes the result. TypeFusion 2
' ranks higher points first; TypeFusion 3 ranks lower points first.
Imports System.IO
Imports System.Xml.Serialization
''' <summary>
''' Public fields are what the XML serializer saves. The fields marked XmlIgnore are runtime state,
''' rebuilt after each read.
''' </summary>
<Serializable()> Public Class FusionChampionnat
    Public Id As Guid = Guid.Empty
    Public NomChampionnat As String = My.Resources.lang.NouveauChampionnat
    ''' <summary>
    ''' Only the values 2 and 3 are handled by the calculation methods below; any other value leaves
    ''' points, positions and gaps untouched. With 2 the best result is the highest, and with 3 it
    ''' is the lowest.
    ''' </summary>
    Public TypeFusion As Integer = 2
    ''' <summary>
    ''' Chooses how round results are combined in CalculClassement: 0 sum, 1 single best, 2 sum of
    ''' the InfoCalcul best, 3 spread between highest and lowest, 4 average. Other values leave
    ''' Points at its reset value.
    ''' </summary>
    Public MethodeCalcul As Integer = 0
    ''' <summary>
    ''' Read only by SommeXMeilleursResultats, as the number of best results to add. For example, 2
    ''' keeps the two best of three rounds.
    ''' </summary>
    Public InfoCalcul As Integer = 1
    ''' <summary>
    ''' Negative round results are set to 0 only for a competitor who has at least one positive
    ''' result. A competitor with only negative results keeps them.
    ''' </summary>
    Public AnnulerPointsNegatif As Boolean = False
    Public ModeleDiscipline As Integer = -1
    Public CodeCategorie As String = ""
    ''' <summary>
    ''' Index i holds round number i+1. The array's length sets how many ResultatManche entries
    ''' exist and how many Info columns are filled. It must be set before CollecterManches or
    ''' CalculClassement runs.
    ''' </summary>
    Public FichiersCourses() As String = Nothing
    Public TitreCourses() As String = Nothing
    Public NomsCourses() As String = Nothing
    ''' <summary>
    ''' Tie-break rule: 0 last round position, 1 first round position, 2 position in the tie-break
    ''' race. Values 3 to 8 compare result lists, and 6 to 8 count only positive results.
    ''' </summary>
    Public TypeDepartage As Integer = 0
    Public TitreDepartage As String = ""
    ''' <summary>
    ''' Path of the tie-break race, relative to the data directory. An empty string means no
    ''' tie-break race is loaded.
    ''' </summary>
    Public CourseDepartage As String = ""
    ''' <summary>
    ''' Name of the competitor column used to match the same competitor across rounds. In crew mode
    ''' the same name is used with suffixes 1 to 9 to find each member's column.
    ''' </summary>
    Public RegrouperChamps As String = "Id"
    ''' <summary>
    ''' When True, every row of a group in a round is counted. When False, only the
    ''' XmeilleursConcurrents best-placed rows are counted.
    ''' </summary>
    Public RegrouperTousConcurrents As Boolean = True
    Public ClassementEquipage As Boolean = False
    Public XmeilleursConcurrents As Integer = 1
    ''' <summary>
    ''' Competitors with fewer counted results (NbStand) than this value are always ranked after
    ''' those who reach it, whatever their points.
    ''' </summary>
    Public NbResultatsObligatoire As Integer = 1
    Public FiltreActif As String = ""
    Public FiltreActifAfficher As String = ""
    Public MonModeleImpression As New ModeleImpression
    Public MonModeleFiltre As New ModeleFiltre
    ''' <summary>
    ''' Loaded lazily from the file derived from PathFichier. It is saved by
    ''' EcrireParamFusionChampionnat only when it is set.
    ''' </summary>
    <XmlIgnore()> Public ManchesFusionChampionnat As FusionChampionnatManches
    ''' <summary>
    ''' Not serialized. LireParamFusionChampionnat sets it from the path that was read, and the
    ''' competitor and round files are derived from it.
    ''' </summary>
    <XmlIgnore()> Public PathFichier As String
    ''' <summary>
    ''' Rebuilt from the rounds' tie-break race on every CalculClassement pass. In crew mode it is
    ''' expanded per member, and it is Nothing when no tie-break race exists.
    ''' </summary>
    <XmlIgnore()> Public MesConcurrentsDepartage As Concurrents
    ''' <summary>
    ''' When set, the calculation works on this in-memory table instead of the championship's
    ''' competitor file and skips writing to disk.
    ''' </summary>
    Dim _ConcurrentsFusionTV As Concurrents

    ''' <summary>
    ''' Returns Nothing when the XML cannot be read. Because PathFichier is not serialized, it is
    ''' restored here; the round results are not loaded until needed.
    ''' </summary>
    Public Shared Function LireParamFusionChampionnat(fichier As String) As FusionChampionnat
        Dim MaFusionChampionnat As FusionChampionnat = XmlSerialiser.Lire(fichier, GetType(Elite.FusionChampionnat))
        If Not MaFusionChampionnat Is Nothing Then
            MaFusionChampionnat.PathFichier = fichier
            MaFusionChampionnat.MonModeleImpression.Initialisation()
        End If
        Return MaFusionChampionnat
    End Function

    ''' <summary>
    ''' Saves the settings first, then the round results only if they are loaded. A settings-only
    ''' save therefore leaves the existing round file as it is.
    ''' </summary>
    Public Shared Sub EcrireParamFusionChampionnat(fichier As String, MaFusionChampionnat As FusionChampionnat)
        XmlSerialiser.Ecrire(fichier, MaFusionChampionnat)
        If Not MaFusionChampionnat.ManchesFusionChampionnat Is Nothing Then FusionChampionnatManches.EcrireFusionChampionnatManche(Fichiers.ObtenirFichierChampionnatManche(fichier), MaFusionChampionnat.ManchesFusionChampionnat)
    End Sub

    Public Shared Function CreerChampionnat(MaFusionChampionnat As FusionChampionnat) As String
        ' The "ChampionShip" prefix and a fresh GUID give a unique name that
        ' ObtenirToutesFusionsChampionnat's search pattern finds again.
        Dim fichier As String = Constantes.REPERTOIRE_CHAMPIONNAT & "\ChampionShip" & Guid.NewGuid.ToString & ".xml"
        EcrireParamFusionChampionnat(fichier, MaFusionChampionnat)
        Return fichier
    End Function

    ''' <summary>
    ''' Removes the settings file together with the competitor file and the round file derived from
    ''' its path. File.Delete does not raise an error when a file is already absent.
    ''' </summary>
    Public Shared Sub SupprimerFusionChampionnat(fichier As String)
        File.Delete(fichier)
        File.Delete(Fichiers.ObtenirFichierConcurrent(fichier))
        File.Delete(Fichiers.ObtenirFichierChampionnatManche(fichier))
    End Sub

    ''' <summary>
    ''' Returns Nothing when the folder holds no championship file. Each node shows the name and
    ''' keeps the file path in Tag, so a selection can be read back with LireParamFusionChampionnat.
    ''' </summary>
    Public Shared Function AfficherFusionChampionnat(path As String) As TreeNode()
        Dim MesFusionsChampionnat() As FusionChampionnat
        MesFusionsChampionnat = ObtenirToutesFusionsChampionnat(path)
        If MesFusionsChampionnat Is Nothing Then Return Nothing
        Dim i As Integer
        Dim MesNoeuds(MesFusionsChampionnat.Length - 1) As TreeNode
        For i = 0 To MesFusionsChampionnat.Length - 1
            MesNoeuds(i) = New TreeNode(MesFusionsChampionnat(i).ToString)
            MesNoeuds(i).Tag = MesFusionsChampionnat(i).PathFichier
            MesNoeuds(i).ImageIndex = 10
            MesNoeuds(i).SelectedImageIndex = 10
        Next

        Return MesNoeuds
    End Function

    ''' <summary>
    ''' Returns Nothing only when no file matches. Files that read back as Nothing are skipped, so
    ''' the result can be an empty array. The list is sorted by name, ignoring case.
    ''' </summary>
    Public Shared Function ObtenirToutesFusionsChampionnat(path As String) As FusionChampionnat()
        Dim MesFichiersChampionnat() As String = Directory.GetFiles(path, "ChampionShip*.xml")
        If MesFichiersChampionnat.Length = 0 Then Return Nothing
        Dim i As Integer
        Dim MaFusionChampionnat As FusionChampionnat
        Dim AFusionChampionnat As New List(Of FusionChampionnat)
        For i = 0 To MesFichiersChampionnat.Length - 1
            MaFusionChampionnat = LireParamFusionChampionnat(MesFichiersChampionnat(i))
            If Not MaFusionChampionnat Is Nothing Then AFusionChampionnat.Add(MaFusionChampionnat)
        Next

        AFusionChampionnat.Sort(New FusionChampionnatComparer)

        Return AFusionChampionnat.ToArray
    End Function

    ''' <summary>
    ''' Remplit les manches du championnat avec les résultats de ses courses (FichiersCourses,
    ''' chemins relatifs au répertoire Data), filtrés par son modèle de filtre, et la course de
    ''' départage, puis les enregistre ; CalculClassement les reprend ensuite.
    ''' </summary>
    Public Sub CollecterManches()
        Dim MesManches As New FusionChampionnatManches
        ' One slot per race. ReDim to Length - 1 gives an empty array when FichiersCourses is
        ' empty.
        ReDim MesManches.ResultatManche(FichiersCourses.Length - 1)
        For i As Integer = 0 To FichiersCourses.Length - 1
            ' Each round reads the competitor file derived from its race file. The round's results
            ' are therefore the race's stored competitors, not a new calculation.
            MesManches.ResultatManche(i) = New Concurrents(Fichiers.ObtenirFichierConcurrent(Constantes.REPERTOIRE_DATA & "\" & FichiersCourses(i)))
            ' The filter applies only to the rounds; the tie-break race below is loaded without
            ' it.
            FusionChampionnatManches.AppliquerFiltre(MesManches.ResultatManche(i), MonModeleFiltre)
        Next
        If CourseDepartage <> "" Then MesManches.CourseDepartage = New Concurrents(Fichiers.ObtenirFichierConcurrent(Constantes.REPERTOIRE_DATA & "\" & CourseDepartage))
        ' Kept on the instance so that a following CalculClassement finds it set and does not read
        ' the round file again.
        ManchesFusionChampionnat = MesManches
        FusionChampionnatManches.EcrireFusionChampionnatManche(Fichiers.ObtenirFichierChampionnatManche(PathFichier), MesManches)
    End Sub

    Public Overrides Function ToString() As String
        Return NomChampionnat
    End Function

    ''' <summary>
    ''' Rebuilds the championship ranking. With SupprimeConcurrentFusion the merged rows are rebuilt
    ''' from scratch, otherwise their penalties are kept. Passing ConcurrentsFusionTV computes into
    ''' that table without saving anything.
    ''' </summary>
    Public Sub CalculClassement(SupprimeConcurrentFusion As Boolean, Optional ConcurrentsFusionTV As Concurrents = Nothing)
        Dim i, Z, j As Integer
        Dim NomsChamps() As String
        Dim MaCalculFusion As New DataSetElite.CalculFusionDataTable
        _ConcurrentsFusionTV = ConcurrentsFusionTV
        Dim MesConcurrentsFusion As Concurrents
        ' The file-backed table is reloaded on each call, so the calculation starts from the saved
        ' state.
        If _ConcurrentsFusionTV Is Nothing Then
            MesConcurrentsFusion = New Concurrents(Fichiers.ObtenirFichierConcurrent(Me.PathFichier))
        Else
            MesConcurrentsFusion = _ConcurrentsFusionTV
        End If
        Dim MaCourse As Course
        Dim LstConcurrents As Concurrents
        Dim MonConcurrent As DataSetElite.ConcurentsRow
        Dim ROWCalculFusion() As DataSetElite.CalculFusionRow
        Dim RowConcurrentsInscrit() As DataSetElite.ConcurentsRow
        Dim RowCourseConcurrentsInscrit() As DataSetElite.ConcurentsRow
        Dim Filtre As String
        Dim Strg As String
        Dim Nb As Integer
        Dim MesConcurrentsCopies As ConcurrentsCopies

        ' Lazy load for instances read from disk. CollecterManches must have saved the round file
        ' at least once, or ResultatManche is unavailable below.
        If Me.ManchesFusionChampionnat Is Nothing Then Me.ManchesFusionChampionnat = FusionChampionnatManches.LireFusionChampionnatManche(Fichiers.ObtenirFichierChampionnatManche(Me.PathFichier))

        'Supprimer tous les points des concurrents de la fusion
        If SupprimeConcurrentFusion Then
            ' Clearing drops every merged row, so competitors are re-created from the rounds.
            ' Otherwise rows are kept and only Points, VitesseMoyTotal and the result count NbStand
            ' are reset, which keeps their penalties.
            MesConcurrentsFusion.dtConcurrents.Clear()
        Else
            RowCourseConcurrentsInscrit = MesConcurrentsFusion.dtConcurrents.Select()
            For i = 0 To RowCourseConcurrentsInscrit.Length - 1
                RowCourseConcurrentsInscrit(i).BeginEdit()
                RowCourseConcurrentsInscrit(i).Points = 0
                RowCourseConcurrentsInscrit(i).VitesseMoyTotal = 0
                RowCourseConcurrentsInscrit(i).NbStand = 0
                RowCourseConcurrentsInscrit(i).EndEdit()
            Next
        End If

        ' The active filter is cleared on each calculation, so the stored result is not tied to a
        ' previous display filter.
        Me.FiltreActif = ""
        Me.FiltreActifAfficher = ""

        For i = 0 To Me.FichiersCourses.Length - 1
            ' Only the round matching the race currently in progress, and whose file name contains
            ' "Race", is recalculated in place. Its ResultatManche positions and points are then
            ' up to date before they are merged.
            If Path.GetFileName(Me.FichiersCourses(i)).IndexOf("Race") <> -1 AndAlso FormDemarrage.MySettings.CourseEnCours = Me.FichiersCourses(i) Then
                MaCourse = Course.LireParamCourse(Constantes.REPERTOIRE_DATA & "\" & Me.FichiersCourses(i))
                MaCourse.CalculClassement(Me.ManchesFusionChampionnat.ResultatManche(i), False)
            End If

            ' In crew mode each crew row becomes one row per filled member slot, so members are
            ' grouped individually. The tie-break race is expanded the same way, so its lookups
            ' use the same column.
            If Me.ClassementEquipage Then
                LstConcurrents = GetConcurrentsSansEquipage(Me.ManchesFusionChampionnat.ResultatManche(i))
                If Not Me.ManchesFusionChampionnat.CourseDepartage Is Nothing Then
                    Me.MesConcurrentsDepartage = GetConcurrentsSansEquipage(Me.ManchesFusionChampionnat.CourseDepartage)
                Else
                    Me.MesConcurrentsDepartage = Nothing
                End If
            Else
                LstConcurrents = Me.ManchesFusionChampionnat.ResultatManche(i)
                Me.MesConcurrentsDepartage = Me.ManchesFusionChampionnat.CourseDepartage
            End If

            'On regroupe les concurrents par id (Code Transpondeur)
            NomsChamps = LstConcurrents.GetChampsDistinct(Me.RegrouperChamps, "StatutMasquer=False")
            ' Each distinct value of the grouping column, among visible rows, is one championship
            ' competitor for this round.
            For j = 0 To NomsChamps.Length - 1
                ' Single quotes are doubled so that a value such as O'Neil stays a valid DataTable
                ' filter literal.
                Strg = Me.RegrouperChamps & "='" & NomsChamps(j).Replace("'", "''") & "'"
                'MonConcurrent est dans ordre de position de la manche
                RowConcurrentsInscrit = LstConcurrents.dtConcurrents.Select(Strg & " AND StatutMasquer=False", "Position")
                ' Zero matches can occur only when every row with this value is masked, so the
                ' group is skipped.
                If RowConcurrentsInscrit.Length > 0 Then
                    ' Looks for the merged row that already carries this group value from an
                    ' earlier round.
                    RowCourseConcurrentsInscrit = MesConcurrentsFusion.dtConcurrents.Select(Strg)
                    'Si le Concurrent n'est pas dans la course, on l'ajoute
                    If RowCourseConcurrentsInscrit.Length = 0 Then
                        ' A new Id only when the group is not the Id itself, or the row would no longer be found.
                        If Me.RegrouperChamps <> "Id" Then RowConcurrentsInscrit(0).Id = Guid.NewGuid
                        ' The round's best-placed row (index 0, sorted by Position) supplies the
                        ' data for the new merged competitor.
                        MesConcurrentsCopies = New ConcurrentsCopies
                        MesConcurrentsCopies.CopierConcurrent(New ConcurrentCopie(RowConcurrentsInscrit(0)))
                        MesConcurrentsCopies.CollerConcurrent(MesConcurrentsFusion, False, True, False, False, False, False, ConcurrentsCopies.TypeDestination.Course)
                        ' The rows are looked up again so the code below works on the row just
                        ' pasted.
                        RowCourseConcurrentsInscrit = MesConcurrentsFusion.dtConcurrents.Select(Strg)
                    End If

                    ' Still empty only if the paste did not produce a row with this group value;
                    ' the round's results for it are then dropped.
                    If RowCourseConcurrentsInscrit.Length <> 0 Then
                        ' Example: XmeilleursConcurrents = 2 with three rows in the group counts
                        ' the two best positions. With one row, Nb is 1 and the merged row's
                        ' VitesseMoyTour is set to 1.
                        If Me.RegrouperTousConcurrents Then
                            Nb = RowConcurrentsInscrit.Length
                        Else
                            If RowConcurrentsInscrit.Length < Me.XmeilleursConcurrents Then
                                Nb = RowConcurrentsInscrit.Length
                                RowCourseConcurrentsInscrit(0).VitesseMoyTour = 1
                            Else
                                Nb = Me.XmeilleursConcurrents
                            End If
                        End If

                        ' Each counted row adds 1 to NbStand and records one working row: the
                        ' group value, the round's TotalPoints (penalties included), round number
                        ' i+1, the position and the penalty points. Both TypeFusion branches
                        ' record the same data.
                        For Z = 0 To Nb - 1
                            If Me.TypeFusion = 2 Then
                                RowCourseConcurrentsInscrit(0).NbStand += 1
                                MaCalculFusion.AddCalculFusionRow(NomsChamps(j), RowConcurrentsInscrit(Z).TotalPoints, 0, 0, i + 1, RowConcurrentsInscrit(Z).Position, RowConcurrentsInscrit(Z).PenalitePoints)
                            ElseIf Me.TypeFusion = 3 Then
                                RowCourseConcurrentsInscrit(0).NbStand += 1
                                MaCalculFusion.AddCalculFusionRow(NomsChamps(j), RowConcurrentsInscrit(Z).TotalPoints, 0, 0, i + 1, RowConcurrentsInscrit(Z).Position, RowConcurrentsInscrit(Z).PenalitePoints)
                            End If
                        Next
                    End If
                End If
            Next
        Next

        'On franchit tous les ID des concurrents boucle principal
        For Each MonConcurrent In MesConcurrentsFusion.dtConcurrents.Rows
            ' The working table stores group values in its ID column, so the merged row's own
            ' grouping value is used as the key here.
            Filtre = "ID='" & MonConcurrent(Me.RegrouperChamps).ToString.Replace("'", "''") & "'"
            ' Info columns are filled before negative results are cancelled below, so they show
            ' the round results as recorded.
            CumulResultatParManche(MonConcurrent, MaCalculFusion, Filtre)

            If Me.AnnulerPointsNegatif Then
                ' Example: results -3 and 5 sort as 5, -3; the top is positive, so -3 becomes 0
                ' and a sum gives 5. With -2 and -1 the top is -1, and nothing changes.
                ROWCalculFusion = MaCalculFusion.Select(Filtre, "Points DESC")
                'Si il y a eu au moins une course et un resultat positif, on annule les points negatifs
                If ROWCalculFusion.Length > 0 AndAlso ROWCalculFusion(0).Points > 0 Then
                    For i = 0 To ROWCalculFusion.Length - 1
                        If ROWCalculFusion(i).Points < 0 Then ROWCalculFusion(i).Points = 0
                    Next
                End If
            End If

            ' SommeXMeilleursResultats adds onto Points, and RegulariterResultats leaves Points
            ' untouched with fewer than two results. Both rely on Points having been reset or
            ' cleared above.
            If Me.MethodeCalcul = 0 Then
                SommeResultats(MonConcurrent, MaCalculFusion, Filtre)
            ElseIf Me.MethodeCalcul = 1 Then
                MeilleursResultats(MonConcurrent, MaCalculFusion, Filtre)
            ElseIf Me.MethodeCalcul = 2 Then
                SommeXMeilleursResultats(MonConcurrent, MaCalculFusion, Filtre)
            ElseIf Me.MethodeCalcul = 3 Then
                RegulariterResultats(MonConcurrent, MaCalculFusion, Filtre)
            ElseIf Me.MethodeCalcul = 4 Then
                MoyenneResultats(MonConcurrent, MaCalculFusion, Filtre)
            End If
            ' The ranking below sorts on TotalPoints, the points with the penalty points, as in a race.
            MonConcurrent.TotalPoints = MonConcurrent.Points + MonConcurrent.PenalitePoints
        Next

        ' Ranking uses TotalPoints set in the loop just above and the working rows for tie-breaks,
        ' so it must follow that loop.
        AttribuerPositionConcurrents(MesConcurrentsFusion, MaCalculFusion)

        ' Gaps are computed in the new position order, with the leader first.
        CalculerEcarts(MesConcurrentsFusion.dtConcurrents.Select("", "Position"), "")

        ' Position penalties are applied only when the merged rows were kept rather than cleared,
        ' so the penalties entered on them override the computed positions.
        If Not SupprimeConcurrentFusion Then
            CalculPenalitePosition(MesConcurrentsFusion)
        End If

        ' The in-memory table from the caller is left unsaved; only the file-backed table is
        ' written.
        If _ConcurrentsFusionTV Is Nothing Then
            MesConcurrentsFusion.Ecrire()
        End If
    End Sub

    ''' <summary>
    ''' Returns the distinct values of one column of the working table, sorted and optionally
    ''' filtered, through DataView.ToTable with distinct = True. With no matching rows, ReDim to -1
    ''' gives an empty array.
    ''' </summary>
    Private Function GetChampsCalculFusionDistinct(CalculFusion As DataSetElite.CalculFusionDataTable, champs As String, Optional Filtre As String = "") As String()
        Dim dv As New DataView(CalculFusion)
        Dim table As DataTable
        Dim i As Integer
        Dim Valeurs() As String

        dv.Sort = champs
        dv.RowFilter = Filtre
        table = dv.ToTable(True, champs)
        ReDim Valeurs(table.Rows.Count - 1)
        For i = 0 To table.Rows.Count - 1
            Valeurs(i) = table.Rows(i).Item(0).ToString
        Next
        Return Valeurs
    End Function

    ''' <summary>
    ''' Builds one row per crew member: for each visible crew row, every slot 1 to 9 whose grouping
    ''' column is filled gives a new row. That row carries the crew's Numero, Position, Points and
    ''' PenalitePoints and the member's Nom and Licence. For example, a crew placed 3rd with two
    ''' filled slots gives two rows, both at Position 3.
    ''' </summary>
    Private Function GetConcurrentsSansEquipage(MesConcurrentsEquipage As Concurrents) As Concurrents
        Dim LstConcurrents As New Concurrents("Equipage")
        Dim i As Integer
        Dim MonNouveauConcurrent As DataSetElite.ConcurentsRow

        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrentsEquipage.dtConcurrents.Rows
            'On ignore les concurrents masqués
            If Not MonConcurrent.StatutMasquer Then
                For i = 1 To 9
                    If MonConcurrent(Me.RegrouperChamps & i.ToString).ToString <> "" Then
                        MonNouveauConcurrent = LstConcurrents.dtConcurrents.NewConcurentsRow
                        MonNouveauConcurrent.BeginEdit()
                        ' Each member row gets a fresh Id, so the rows stay distinct within the
                        ' new table.
                        MonNouveauConcurrent.Id = Guid.NewGuid
                        MonNouveauConcurrent.Numero = MonConcurrent.Numero
                        MonNouveauConcurrent.Position = MonConcurrent.Position
                        MonNouveauConcurrent.Nom = MonConcurrent("Nom" & i.ToString).ToString
                        MonNouveauConcurrent.Licence = MonConcurrent("Licence" & i.ToString).ToString
                        MonNouveauConcurrent.Points = MonConcurrent.Points
                        MonNouveauConcurrent.PenalitePoints = MonConcurrent.PenalitePoints
                        MonNouveauConcurrent.EndEdit()
                        LstConcurrents.dtConcurrents.AddConcurentsRow(MonNouveauConcurrent)
                    End If
                Next
            End If
        Next

        Return LstConcurrents
    End Function

    ''' <summary>
    ''' Adds up every working row for this competitor. Compute returns DBNull when no row matches,
    ''' which gives 0. Example: 12, 8 and 10 give 30. Both TypeFusion branches compute the same sum.
    ''' </summary>
    Private Sub SommeResultats(MonConcurrent As DataSetElite.ConcurentsRow, MonCalculFusion As DataSetElite.CalculFusionDataTable, Filtre As String)
        Dim Valeur As Object

        If Me.TypeFusion = 2 Then
            'Parcours automobile
            Valeur = MonCalculFusion.Compute("SUM(Points)", Filtre)
            If Valeur Is System.DBNull.Value Then
                MonConcurrent.Points = 0
            Else
                MonConcurrent.Points = CType(Valeur, Single)
            End If
        ElseIf Me.TypeFusion = 3 Then
            'Parcours auto par Temps
            Valeur = MonCalculFusion.Compute("SUM(Points)", Filtre)
            If Valeur Is System.DBNull.Value Then
                MonConcurrent.Points = 0
            Else
                MonConcurrent.Points = CType(Valeur, Single)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the single best result: the maximum for TypeFusion 2 and the minimum for TypeFusion 3.
    ''' Example: 12, 8 and 10 give 12 or 8. With no rows the result is 0.
    ''' </summary>
    Private Sub MeilleursResultats(MonConcurrent As DataSetElite.ConcurentsRow, MonCalculFusion As DataSetElite.CalculFusionDataTable, Filtre As String)
        Dim Valeur As Object

        If Me.TypeFusion = 2 Then
            'Parcours automobile
            Valeur = MonCalculFusion.Compute("MAX(Points)", Filtre)
            If Valeur Is System.DBNull.Value Then
                MonConcurrent.Points = 0
            Else
                MonConcurrent.Points = CType(Valeur, Single)
            End If
        ElseIf Me.TypeFusion = 3 Then
            Valeur = MonCalculFusion.Compute("MIN(Points)", Filtre)
            If Valeur Is System.DBNull.Value Then
                MonConcurrent.Points = 0
            Else
                MonConcurrent.Points = CType(Valeur, Single)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sorts results best first and adds the first InfoCalcul of them to Points. Example:
    ''' InfoCalcul = 2 with 12, 8 and 10 gives 12 + 10 = 22 for TypeFusion 2, or 8 + 10 = 18 for
    ''' TypeFusion 3.
    ''' </summary>
    Private Sub SommeXMeilleursResultats(MonConcurrent As DataSetElite.ConcurentsRow, MonCalculFusion As DataSetElite.CalculFusionDataTable, Filtre As String)
        Dim Nb As Integer
        Dim ROWCalculFusion() As DataSetElite.CalculFusionRow
        Dim i As Integer

        If Me.TypeFusion = 2 Then
            'Parcours automobile
            ROWCalculFusion = MonCalculFusion.Select(Filtre, "Points DESC")
            If ROWCalculFusion.Length <> 0 Then
                ' The comparison is strict, so exactly InfoCalcul results also takes the else
                ' branch and sets DistanceTotal to 1. Nb gives the same count either way.
                If ROWCalculFusion.Length > Me.InfoCalcul Then
                    Nb = Me.InfoCalcul
                Else
                    Nb = ROWCalculFusion.Length
                    MonConcurrent.DistanceTotal = 1
                End If

                For i = 0 To Nb - 1
                    MonConcurrent.Points += ROWCalculFusion(i).Points
                Next
            Else
                ' With no result at all, Points stays at its reset value and DistanceTotal is set
                ' to 1.
                MonConcurrent.DistanceTotal = 1
            End If
        ElseIf Me.TypeFusion = 3 Then
            'Parcours auto par Temps
            ROWCalculFusion = MonCalculFusion.Select(Filtre, "Points")
            If ROWCalculFusion.Length <> 0 Then
                If ROWCalculFusion.Length > Me.InfoCalcul Then
                    Nb = Me.InfoCalcul
                Else
                    Nb = ROWCalculFusion.Length
                    MonConcurrent.DistanceTotal = 1
                End If

                For i = 0 To Nb - 1
                    MonConcurrent.Points += ROWCalculFusion(i).Points
                Next
            Else
                MonConcurrent.DistanceTotal = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Points becomes the spread between the highest and lowest result. Example: 12, 8 and 10 sort
    ''' as 8, 10, 12, giving 12 - 8 = 4. Both TypeFusion branches compute it the same way.
    ''' </summary>
    Private Sub RegulariterResultats(MonConcurrent As DataSetElite.ConcurentsRow, MonCalculFusion As DataSetElite.CalculFusionDataTable, Filtre As String)
        Dim ROWCalculFusion() As DataSetElite.CalculFusionRow

        If Me.TypeFusion = 2 Then
            'Parcours automobile
            ROWCalculFusion = MonCalculFusion.Select(Filtre, "Points")
            ' At least two results are needed. With fewer, Points keeps its reset value and
            ' DistanceTotal is set to 1.
            If ROWCalculFusion.Length > 1 Then
                MonConcurrent.Points = ROWCalculFusion(ROWCalculFusion.Length - 1).Points - ROWCalculFusion(0).Points
            Else
                MonConcurrent.DistanceTotal = 1
            End If
        ElseIf Me.TypeFusion = 3 Then
            'Parcours auto par Temps
            ROWCalculFusion = MonCalculFusion.Select(Filtre, "Points")
            If ROWCalculFusion.Length > 1 Then
                MonConcurrent.Points = ROWCalculFusion(ROWCalculFusion.Length - 1).Points - ROWCalculFusion(0).Points
            Else
                MonConcurrent.DistanceTotal = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Points becomes the mean of all recorded results. Example: 12, 8 and 10 give 10, and results
    ''' such as 10 and 5 give 7.5. Compute returns DBNull without rows, which gives 0.
    ''' </summary>
    Private Sub MoyenneResultats(MonConcurrent As DataSetElite.ConcurentsRow, MonCalculFusion As DataSetElite.CalculFusionDataTable, Filtre As String)
        Dim Valeur As Object

        If Me.TypeFusion = 2 Then
            'Parcours automobile
            Valeur = MonCalculFusion.Compute("AVG(Points)", Filtre)
            If Valeur Is System.DBNull.Value Then
                MonConcurrent.Points = 0
            Else
                MonConcurrent.Points = CType(Valeur, Single)
            End If
        ElseIf Me.TypeFusion = 3 Then
            'Parcours auto par Temps
            Valeur = MonCalculFusion.Compute("AVG(Points)", Filtre)
            If Valeur Is System.DBNull.Value Then
                MonConcurrent.Points = 0
            Else
                MonConcurrent.Points = CType(Valeur, Single)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills Info1 to InfoN, one text column per round, from this competitor's working rows. A
    ''' round without a result shows "0".
    ''' </summary>
    Private Sub CumulResultatParManche(MonConcurrent As DataSetElite.ConcurentsRow, MonCalculFusion As DataSetElite.CalculFusionDataTable, Filtre As String)
        Dim ROWCalculFusion() As DataSetElite.CalculFusionRow = Nothing
        Dim ResultatPoints() As Single
        Dim ResultatPointsPenalite() As Single
        Dim ResultatBrut As Single
        Dim InfoCalculBrut As String
        Dim i, j As Integer
        Dim AbreviationTours As String
        Dim AbreviationTour As String
        Dim AbreviationSpeciale As String
        Dim abbrEn As String

        ' One slot per round; slot k holds round k+1, the same indexing as NumManche - 1 below.
        ReDim ResultatPoints(Me.FichiersCourses.Length - 1)
        ReDim ResultatPointsPenalite(Me.FichiersCourses.Length - 1)
        AbreviationTours = FormMain.MesIntitulesChamps("AbreviationTours")
        AbreviationTour = FormMain.MesIntitulesChamps("AbreviationTour")
        AbreviationSpeciale = FormMain.MesIntitulesChamps("AbreviationSpeciale")

        abbrEn = My.Resources.lang.En

        ' Sorting changes nothing in the per-round sums below. When TypeFusion is neither 2 nor 3,
        ' ROWCalculFusion stays Nothing.
        If Me.TypeFusion = 2 Then
            'Parcours automobile
            ROWCalculFusion = MonCalculFusion.Select(Filtre, "Points DESC, NumManche")
        ElseIf Me.TypeFusion = 3 Then
            'Parcours auto par Temps
            ROWCalculFusion = MonCalculFusion.Select(Filtre, "Points, NumManche")
        End If

        For j = 0 To ROWCalculFusion.Length - 1
            ' Several counted rows of one group in the same round, when they are not all
            ' regrouped, add into the same round slot.
            ResultatPoints(ROWCalculFusion(j).NumManche - 1) += ROWCalculFusion(j).Points
            ResultatPointsPenalite(ROWCalculFusion(j).NumManche - 1) += ROWCalculFusion(j).PenalitePoints
        Next

        For i = 0 To Me.FichiersCourses.Length - 1
            ' Shows the round total unless the setting is on and the round carries penalty points.
            ' Totals with a fraction use up to two decimals, so 12.5 gives "12.5" and 12 gives
            ' "12", always with a dot.
            If Not FormDemarrage.MySettings.AfficherPointsPenaliteDansManche OrElse ResultatPointsPenalite(i) = 0 Then
                'Moins de deux decimales
                If ResultatPoints(i) <> Math.Floor(ResultatPoints(i)) Then
                    MonConcurrent("Info" & (i + 1).ToString) = ResultatPoints(i).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture)
                Else
                    MonConcurrent("Info" & (i + 1).ToString) = ResultatPoints(i).ToString("0", System.Globalization.CultureInfo.InvariantCulture)
                End If
            Else
                ' With a penalty the column shows result before penalty, then "+", then the
                ' penalty. Example: total 10 with penalty 3 gives "7+3".
                ResultatBrut = ResultatPoints(i) - ResultatPointsPenalite(i)
                If ResultatBrut <> Math.Floor(ResultatBrut) Then
                    InfoCalculBrut = ResultatBrut.ToString("0.##", System.Globalization.CultureInfo.InvariantCulture)
                Else
                    InfoCalculBrut = ResultatBrut.ToString("0", System.Globalization.CultureInfo.InvariantCulture)
                End If
                If ResultatPointsPenalite(i) <> Math.Floor(ResultatPointsPenalite(i)) Then
                    InfoCalculBrut &= "+" & ResultatPointsPenalite(i).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture)
                Else
                    InfoCalculBrut &= "+" & ResultatPointsPenalite(i).ToString("0", System.Globalization.CultureInfo.InvariantCulture)
                End If
                MonConcurrent("Info" & (i + 1).ToString) = InfoCalculBrut
            End If
        Next
    End Sub

    ''' <summary>
    ''' Ranks merged competitors and resolves ties. Those reaching NbResultatsObligatoire come
    ''' first, sorted by TotalPoints. The others follow, sorted by NbStand, then by TotalPoints. The
    ''' best comes first: highest points for TypeFusion 2, lowest for TypeFusion 3.
    ''' </summary>
    Private Sub AttribuerPositionConcurrents(ConcurrentsFusion As Concurrents, CalculPositionManche As DataSetElite.CalculFusionDataTable)
        Dim MonConcurrent() As DataSetElite.ConcurentsRow
        Dim MonConcurrentADepartager As New List(Of DataSetElite.ConcurentsRow)
        Dim LstConcurrents As New List(Of DataSetElite.ConcurentsRow)
        Dim i, j As Integer

        If Me.TypeFusion = 2 Then
            'Parcours automobile
            LstConcurrents.AddRange(ConcurrentsFusion.dtConcurrents.Select("NbStand>=" & Me.NbResultatsObligatoire, "TotalPoints DESC"))

            LstConcurrents.AddRange(ConcurrentsFusion.dtConcurrents.Select("NbStand<" & Me.NbResultatsObligatoire, "NbStand DESC, TotalPoints DESC"))
            MonConcurrent = LstConcurrents.ToArray

            ' Example: TotalPoints A 30, B 25, C 25, D 20. A gets 1, and B and C form a group that
            ' is tie-broken to positions 2 and 3. i then lands on 3 after Continue For, so the
            ' loop ends and the check below gives D position 4.
            For i = 0 To MonConcurrent.Length - 2
                If MonConcurrent(i).TotalPoints = MonConcurrent(i + 1).TotalPoints Then
                    ' A tie counts only between neighbours on the same side of the minimum result
                    ' count. A tie across that boundary is ignored, because the sort already
                    ' separates the two sides.
                    If (MonConcurrent(i).NbStand >= Me.NbResultatsObligatoire AndAlso MonConcurrent(i + 1).NbStand >= Me.NbResultatsObligatoire) OrElse (MonConcurrent(i).NbStand < Me.NbResultatsObligatoire AndAlso MonConcurrent(i + 1).NbStand < Me.NbResultatsObligatoire) Then
                        'Si egalite total alors, le/les concurrents sont departagés
                        MonConcurrentADepartager.Clear()
                        MonConcurrentADepartager.Add(MonConcurrent(i))
                        MonConcurrent(i).VitesseMoyTotal = 1
                        For j = i + 1 To MonConcurrent.Length - 1
                            ' The group is extended while raw Points stay equal, starting from the
                            ' first tied row. VitesseMoyTotal = 1 marks every row taken into a
                            ' tie.
                            If MonConcurrent(i).Points <> MonConcurrent(j).Points Then Exit For
                            MonConcurrentADepartager.Add(MonConcurrent(j))
                            MonConcurrent(j).VitesseMoyTotal = 1
                        Next
                        DepartagerConcurrents(MonConcurrentADepartager, CalculPositionManche)
                        For j = 0 To MonConcurrentADepartager.Count - 1
                            ' Positions are handed out in the order DepartagerConcurrents leaves,
                            ' and i moves past the group. The i -= 1 offsets the increment from
                            ' Continue For.
                            MonConcurrentADepartager(j).Position = i + 1
                            i += 1
                        Next
                        i -= 1
                        Continue For
                    End If
                End If
                MonConcurrent(i).Position = i + 1
            Next
            ' The last row is not reached by the loop, which stops at Length - 2. After a normal
            ' end i equals Length - 1 and the last row is placed here. After a tie group that
            ' reaches the end, i is past it, so nothing is overwritten. A single row gets position
            ' 1, and an empty table gets nothing.
            If i = MonConcurrent.Length - 1 Then
                MonConcurrent(i).Position = i + 1
            End If
        ElseIf Me.TypeFusion = 3 Then
            'Parcours auto par Temps
            LstConcurrents.AddRange(ConcurrentsFusion.dtConcurrents.Select("NbStand>=" & Me.NbResultatsObligatoire, "TotalPoints"))

            LstConcurrents.AddRange(ConcurrentsFusion.dtConcurrents.Select("NbStand<" & Me.NbResultatsObligatoire, "NbStand DESC, TotalPoints"))
            MonConcurrent = LstConcurrents.ToArray

            ' Same pass as for TypeFusion 2, with the lower TotalPoints ranked first.
            For i = 0 To MonConcurrent.Length - 2
                If MonConcurrent(i).TotalPoints = MonConcurrent(i + 1).TotalPoints Then
                    If (MonConcurrent(i).NbStand >= Me.NbResultatsObligatoire AndAlso MonConcurrent(i + 1).NbStand >= Me.NbResultatsObligatoire) OrElse (MonConcurrent(i).NbStand < Me.NbResultatsObligatoire AndAlso MonConcurrent(i + 1).NbStand < Me.NbResultatsObligatoire) Then
                        MonConcurrentADepartager.Clear()
                        MonConcurrentADepartager.Add(MonConcurrent(i))
                        MonConcurrent(i).VitesseMoyTotal = 1
                        For j = i + 1 To MonConcurrent.Length - 1
                            If MonConcurrent(i).Points <> MonConcurrent(j).Points Then Exit For
                            MonConcurrentADepartager.Add(MonConcurrent(j))
                            MonConcurrent(j).VitesseMoyTotal = 1
                        Next

                        DepartagerConcurrents(MonConcurrentADepartager, CalculPositionManche)
                        For j = 0 To MonConcurrentADepartager.Count - 1
                            MonConcurrentADepartager(j).Position = i + 1
                            i += 1
                        Next
                        i -= 1
                        Continue For
                    End If
                End If
                MonConcurrent(i).Position = i + 1
            Next
            If i = MonConcurrent.Length - 1 Then
                MonConcurrent(i).Position = i + 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reorders the tied list in place, best first, according to TypeDepartage. The caller then
    ''' numbers the list in its new order.
    ''' </summary>
    Private Sub DepartagerConcurrents(ByRef ConcurrentsDepartager As List(Of DataSetElite.ConcurentsRow), CalculPositionManche As DataSetElite.CalculFusionDataTable)
        Dim MonConcurrentChange As DataSetElite.ConcurentsRow
        Dim Filtre As String
        Dim i, j, Nb As Integer
        Dim KeyPosition() As Integer
        Dim Valeur As Object
        Dim Change As Boolean
        Dim NumChamp As Integer
        Dim ChampsConcurrents As List(Of DataSetElite.CalculFusionRow())
        Dim ChampsDepartage() As DataSetElite.CalculFusionRow
        Dim ChampsSuppMancheConcurrentsDepartager As List(Of DataSetElite.CalculFusionRow())
        Dim ChampsSuppMancheDepartage() As DataSetElite.CalculFusionRow

        ' One sort key per tied competitor. The lower key ranks higher, and Integer.MaxValue puts
        ' a competitor without data last.
        ReDim KeyPosition(ConcurrentsDepartager.Count - 1)

        If Me.TypeDepartage = 0 Then
            'Ordre Derniere manche
            For i = 0 To ConcurrentsDepartager.Count - 1
                ' The last round is round number FichiersCourses.Length. Example: keys 5, MaxValue
                ' and 2 are sorted to 2, 5, MaxValue.
                Filtre = "ID='" & ConcurrentsDepartager(i).Item(Me.RegrouperChamps).ToString.Replace("'", "''") & "' AND NumManche=" & Me.FichiersCourses.Length.ToString
                Valeur = CalculPositionManche.Compute("MIN(PosManche)", Filtre)
                If Valeur Is System.DBNull.Value Then
                    KeyPosition(i) = Integer.MaxValue
                Else
                    KeyPosition(i) = CType(Valeur, Integer)
                End If
            Next

            ' Each pass puts the lowest remaining key at position i. Equal keys keep their order,
            ' so competitors still tied stay as the ranking left them.
            For i = 0 To ConcurrentsDepartager.Count - 2
                For j = i + 1 To ConcurrentsDepartager.Count - 1
                    If KeyPosition(i) > KeyPosition(j) Then
                        Nb = KeyPosition(i)
                        MonConcurrentChange = ConcurrentsDepartager(i)

                        KeyPosition(i) = KeyPosition(j)
                        ConcurrentsDepartager(i) = ConcurrentsDepartager(j)

                        KeyPosition(j) = Nb
                        ConcurrentsDepartager(j) = MonConcurrentChange
                    End If
                Next
            Next
        ElseIf Me.TypeDepartage = 1 Then
            'Ordre Premiere manche
            For i = 0 To ConcurrentsDepartager.Count - 1
                ' Same as the previous rule, using the position in round 1.
                Filtre = "ID='" & ConcurrentsDepartager(i).Item(Me.RegrouperChamps).ToString.Replace("'", "''") & "' AND NumManche=1"
                Valeur = CalculPositionManche.Compute("MIN(PosManche)", Filtre)
                If Valeur Is System.DBNull.Value Then
                    KeyPosition(i) = Integer.MaxValue
                Else
                    KeyPosition(i) = CType(Valeur, Integer)
                End If
            Next

            For i = 0 To ConcurrentsDepartager.Count - 2
                For j = i + 1 To ConcurrentsDepartager.Count - 1
                    If KeyPosition(i) > KeyPosition(j) Then
                        Nb = KeyPosition(i)
                        MonConcurrentChange = ConcurrentsDepartager(i)

                        KeyPosition(i) = KeyPosition(j)
                        ConcurrentsDepartager(i) = ConcurrentsDepartager(j)

                        KeyPosition(j) = Nb
                        ConcurrentsDepartager(j) = MonConcurrentChange
                    End If
                Next
            Next
        ElseIf Me.TypeDepartage = 2 Then
            'Meilleur classement dans la course Departage
            If Me.MesConcurrentsDepartage Is Nothing Then Exit Sub

            For i = 0 To ConcurrentsDepartager.Count - 1
                ' Looks up the tie-break race by the grouping column itself, because its rows are
                ' competitor rows, not working rows.
                Filtre = Me.RegrouperChamps & "='" & ConcurrentsDepartager(i).Item(Me.RegrouperChamps).ToString.Replace("'", "''") & "'"
                Valeur = Me.MesConcurrentsDepartage.dtConcurrents.Compute("MIN(Position)", Filtre)
                If Valeur Is System.DBNull.Value Then
                    KeyPosition(i) = Integer.MaxValue
                Else
                    KeyPosition(i) = CType(Valeur, Integer)
                End If
            Next

            For i = 0 To ConcurrentsDepartager.Count - 2
                For j = i + 1 To ConcurrentsDepartager.Count - 1
                    If KeyPosition(i) > KeyPosition(j) Then
                        Nb = KeyPosition(i)
                        MonConcurrentChange = ConcurrentsDepartager(i)

                        KeyPosition(i) = KeyPosition(j)
                        ConcurrentsDepartager(i) = ConcurrentsDepartager(j)

                        KeyPosition(j) = Nb
                        ConcurrentsDepartager(j) = MonConcurrentChange
                    End If
                Next
            Next
        Else
            'derniers/carres velocité points
            ChampsConcurrents = New List(Of DataSetElite.CalculFusionRow())
            ' For rules 3 to 8, each competitor gets two lists: results sorted best first, and
            ' results in round order. The round order is latest round first for 3 and 6, and first
            ' round first for 4, 5, 7 and 8.
            ChampsSuppMancheConcurrentsDepartager = New List(Of DataSetElite.CalculFusionRow())
            For i = 0 To ConcurrentsDepartager.Count - 1
                If Me.TypeDepartage >= 3 AndAlso Me.TypeDepartage <= 5 Then
                    Filtre = "ID='" & ConcurrentsDepartager(i).Item(Me.RegrouperChamps).ToString.Replace("'", "''") & "'"
                Else
                    ' Rules 6 to 8 keep only results with Points > 0, so rounds with zero or
                    ' negative scores do not count for them.
                    Filtre = "ID='" & ConcurrentsDepartager(i).Item(Me.RegrouperChamps).ToString.Replace("'", "''") & "' AND Points > 0"
                End If
                If Me.TypeFusion = 2 Then
                    ChampsDepartage = CalculPositionManche.Select(Filtre, "Points DESC")
                Else
                    ChampsDepartage = CalculPositionManche.Select(Filtre, "Points")
                End If
                ChampsConcurrents.Add(ChampsDepartage)
                ' Only the first entry of this round-ordered list is compared later, so the sort
                ' direction chooses whether the last or the first round decides.
                If Me.TypeDepartage = 3 OrElse Me.TypeDepartage = 6 Then
                    ChampsSuppMancheDepartage = CalculPositionManche.Select(Filtre, "NumManche DESC")
                Else
                    ChampsSuppMancheDepartage = CalculPositionManche.Select(Filtre, "NumManche")
                End If
                ChampsSuppMancheConcurrentsDepartager.Add(ChampsSuppMancheDepartage)
            Next

            ' Each competitor j is compared with the one currently at i, and the better one is
            ' moved to i. Each pair comparison ends as soon as Change is True.
            For i = 0 To ConcurrentsDepartager.Count - 2
                For j = i + 1 To ConcurrentsDepartager.Count - 1
                    Change = False
                    NumChamp = 0
                    Do
                        ' For rules 6 to 8, more positive results always ranks higher. The
                        ' competitor with fewer goes after, and the pair is decided without
                        ' comparing any values.
                        If (Me.TypeDepartage >= 6 AndAlso Me.TypeDepartage <= 8) AndAlso _
                           ChampsConcurrents(i).Length <> ChampsConcurrents(j).Length Then
                            'Mettre le concurrent manquant de course au dernier rang
                            If ChampsConcurrents(i).Length < ChampsConcurrents(j).Length Then
                                ChampsDepartage = ChampsConcurrents(i)
                                ChampsSuppMancheDepartage = ChampsSuppMancheConcurrentsDepartager(i)
                                MonConcurrentChange = ConcurrentsDepartager(i)

                                ChampsConcurrents(i) = ChampsConcurrents(j)
                                ChampsSuppMancheConcurrentsDepartager(i) = ChampsSuppMancheConcurrentsDepartager(j)
                                ConcurrentsDepartager(i) = ConcurrentsDepartager(j)

                                ChampsConcurrents(j) = ChampsDepartage
                                ChampsSuppMancheConcurrentsDepartager(j) = ChampsSuppMancheDepartage
                                ConcurrentsDepartager(j) = MonConcurrentChange

                            End If
                            Change = True
                            Exit Do
                        ElseIf NumChamp <= ChampsConcurrents(i).Length - 1 AndAlso NumChamp <= ChampsConcurrents(j).Length - 1 Then
                            If ChampsConcurrents(i)(NumChamp).Points <> ChampsConcurrents(j)(NumChamp).Points Then
                                If (Me.TypeFusion = 2 AndAlso ChampsConcurrents(i)(NumChamp).Points < ChampsConcurrents(j)(NumChamp).Points) OrElse _
                                   (Me.TypeFusion = 3 AndAlso ChampsConcurrents(i)(NumChamp).Points > ChampsConcurrents(j)(NumChamp).Points) Then
                                    'Mettre le meilleur champions d'abord
                                    'Exemple, meilleur rang(point le plus haut dans Auto) ou
                                    'Meilleur temps (point le plus bas dans Temps)
                                    ChampsDepartage = ChampsConcurrents(i)
                                    ChampsSuppMancheDepartage = ChampsSuppMancheConcurrentsDepartager(i)
                                    MonConcurrentChange = ConcurrentsDepartager(i)

                                    ChampsConcurrents(i) = ChampsConcurrents(j)
                                    ChampsSuppMancheConcurrentsDepartager(i) = ChampsSuppMancheConcurrentsDepartager(j)
                                    ConcurrentsDepartager(i) = ConcurrentsDepartager(j)

                                    ChampsConcurrents(j) = ChampsDepartage
                                    ChampsSuppMancheConcurrentsDepartager(j) = ChampsSuppMancheDepartage
                                    ConcurrentsDepartager(j) = MonConcurrentChange
                                End If
                                Change = True
                            End If
                        Else
                            ' Reached when one result list is exhausted without a difference.
                            ' Except for rules 5 and 8, the first round-ordered result then
                            ' decides: the last round for 3 and 6, the first round for 4 and 7.
                            If Not Me.TypeDepartage = 5 AndAlso _
                               Not Me.TypeDepartage = 8 AndAlso _
                               ChampsSuppMancheConcurrentsDepartager(i).Length <> 0 AndAlso _
                               ChampsSuppMancheConcurrentsDepartager(j).Length <> 0 AndAlso _
                               ChampsSuppMancheConcurrentsDepartager(i)(0).Points <> ChampsSuppMancheConcurrentsDepartager(j)(0).Points Then

                                If (Me.TypeFusion = 2 AndAlso ChampsSuppMancheConcurrentsDepartager(i)(0).Points < ChampsSuppMancheConcurrentsDepartager(j)(0).Points) OrElse _
                                   (Me.TypeFusion = 3 AndAlso ChampsSuppMancheConcurrentsDepartager(i)(0).Points > ChampsSuppMancheConcurrentsDepartager(j)(0).Points) Then

                                    'Mettre le meilleur champions d'abord 
                                    'Exemple, meilleur rang(point le plus haut dans Auto) ou
                                    'Meilleur temps (point le plus bas dans Temps)
                                    ChampsDepartage = ChampsConcurrents(i)
                                    ChampsSuppMancheDepartage = ChampsSuppMancheConcurrentsDepartager(i)
                                    MonConcurrentChange = ConcurrentsDepartager(i)

                                    ChampsConcurrents(i) = ChampsConcurrents(j)
                                    ChampsSuppMancheConcurrentsDepartager(i) = ChampsSuppMancheConcurrentsDepartager(j)
                                    ConcurrentsDepartager(i) = ConcurrentsDepartager(j)

                                    ChampsConcurrents(j) = ChampsDepartage
                                    ChampsSuppMancheConcurrentsDepartager(j) = ChampsSuppMancheDepartage
                                    ConcurrentsDepartager(j) = MonConcurrentChange
                                End If
                                Change = True
                            End If

                            ' When the round check decided, or no tie-break race exists, the pair
                            ' is left as it stands. Otherwise the tie-break race position below
                            ' decides.
                            If Me.MesConcurrentsDepartage Is Nothing OrElse Change Then Change = True : Exit Do
                            Filtre = Me.RegrouperChamps & "='" & ConcurrentsDepartager(i).Item(Me.RegrouperChamps).ToString.Replace("'", "''") & "'"
                            Valeur = Me.MesConcurrentsDepartage.dtConcurrents.Compute("MIN(Position)", Filtre)
                            If Valeur Is System.DBNull.Value Then
                                KeyPosition(i) = Integer.MaxValue
                            Else
                                KeyPosition(i) = CType(Valeur, Integer)
                            End If

                            Filtre = Me.RegrouperChamps & "='" & ConcurrentsDepartager(j).Item(Me.RegrouperChamps).ToString.Replace("'", "''") & "'"
                            Valeur = Me.MesConcurrentsDepartage.dtConcurrents.Compute("MIN(Position)", Filtre)
                            If Valeur Is System.DBNull.Value Then
                                KeyPosition(j) = Integer.MaxValue
                            Else
                                KeyPosition(j) = CType(Valeur, Integer)
                            End If

                            ' Only a strictly better tie-break position swaps. Equal positions, or
                            ' both missing (MaxValue), keep the current order. Change is set
                            ' anyway to end the comparison.
                            If KeyPosition(i) > KeyPosition(j) Then
                                MonConcurrentChange = ConcurrentsDepartager(i)
                                ChampsDepartage = ChampsConcurrents(i)
                                ChampsSuppMancheDepartage = ChampsSuppMancheConcurrentsDepartager(i)

                                ConcurrentsDepartager(i) = ConcurrentsDepartager(j)
                                ChampsConcurrents(i) = ChampsConcurrents(j)
                                ChampsSuppMancheConcurrentsDepartager(i) = ChampsSuppMancheConcurrentsDepartager(j)

                                ConcurrentsDepartager(j) = MonConcurrentChange
                                ChampsConcurrents(j) = ChampsDepartage
                                ChampsSuppMancheConcurrentsDepartager(j) = ChampsSuppMancheDepartage
                            End If
                            Change = True
                            Exit Do
                        End If
                        NumChamp += 1
                    Loop Until Change
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Re-ranks an existing merged table without recomputing points, then applies position
    ''' penalties and gaps and always saves the table.
    ''' </summary>
    Public Sub CalculClassementPenalite(ConcurrentsFusion As Concurrents)
        Dim MonConcurrent() As DataSetElite.ConcurentsRow
        Dim i As Integer
        Dim LstConcurrents As New List(Of DataSetElite.ConcurentsRow)

        ' Five blocks are ranked in turn: visible with Normal status reaching the minimum result
        ' count, visible Normal below it, visible other statuses reaching it, then below it, and
        ' masked rows last. Inside each block, the existing Position breaks equal totals.
        If Me.TypeFusion = 2 Then
            'Parcours automobile
            LstConcurrents.AddRange(ConcurrentsFusion.dtConcurrents.Select("StatutMasquer=False AND NbStand>=" & Me.NbResultatsObligatoire & " AND Statut=" & Concurrents.StatutCourse.Normal, "TotalPoints DESC, Position"))
            LstConcurrents.AddRange(ConcurrentsFusion.dtConcurrents.Select("StatutMasquer=False AND NbStand<" & Me.NbResultatsObligatoire & " AND Statut=" & Concurrents.StatutCourse.Normal, "NbStand DESC, TotalPoints DESC, Position"))
            LstConcurrents.AddRange(ConcurrentsFusion.dtConcurrents.Select("StatutMasquer=False AND NbStand>=" & Me.NbResultatsObligatoire & " AND Statut<>" & Concurrents.StatutCourse.Normal, "Statut, TotalPoints DESC, Position"))
            LstConcurrents.AddRange(ConcurrentsFusion.dtConcurrents.Select("StatutMasquer=False AND NbStand<" & Me.NbResultatsObligatoire & " AND Statut<>" & Concurrents.StatutCourse.Normal, "NbStand DESC, Statut, TotalPoints DESC, Position"))
            LstConcurrents.AddRange(ConcurrentsFusion.dtConcurrents.Select("StatutMasquer=True", "Position"))

            MonConcurrent = LstConcurrents.ToArray
            ' Positions are assigned 1..n straight down the list, with no tie-break. Equal
            ' neighbours with the same masking get VitesseMoyTotal = 1. Example: totals 30, 25, 25
            ' give flags 0, 1, 1 and positions 1, 2, 3.
            For i = 0 To MonConcurrent.Length - 1
                If i > 0 Then
                    If MonConcurrent(i).TotalPoints = MonConcurrent(i - 1).TotalPoints AndAlso _
                       MonConcurrent(i).StatutMasquer = MonConcurrent(i - 1).StatutMasquer Then
                        MonConcurrent(i).VitesseMoyTotal = 1
                        MonConcurrent(i - 1).VitesseMoyTotal = 1
                    Else
                        MonConcurrent(i).VitesseMoyTotal = 0
                    End If
                Else
                    MonConcurrent(i).VitesseMoyTotal = 0
                End If

                MonConcurrent(i).Position = i + 1
            Next
            Me.CalculPenalitePosition(ConcurrentsFusion)
        ElseIf Me.TypeFusion = 3 Then
            'Parcours auto par Temps
            LstConcurrents.AddRange(ConcurrentsFusion.dtConcurrents.Select("StatutMasquer=False AND NbStand>=" & Me.NbResultatsObligatoire & " AND Statut=" & Concurrents.StatutCourse.Normal, "TotalPoints, Position"))

            ' Same blocks as for TypeFusion 2, with the lower TotalPoints ranked first.
            LstConcurrents.AddRange(ConcurrentsFusion.dtConcurrents.Select("StatutMasquer=False AND NbStand<" & Me.NbResultatsObligatoire & " AND Statut=" & Concurrents.StatutCourse.Normal, "NbStand DESC, TotalPoints, Position"))

            LstConcurrents.AddRange(ConcurrentsFusion.dtConcurrents.Select("StatutMasquer=False AND NbStand>=" & Me.NbResultatsObligatoire & " AND Statut<>" & Concurrents.StatutCourse.Normal, "Statut, TotalPoints, Position"))
            LstConcurrents.AddRange(ConcurrentsFusion.dtConcurrents.Select("StatutMasquer=False AND NbStand<" & Me.NbResultatsObligatoire & " AND Statut<>" & Concurrents.StatutCourse.Normal, "NbStand DESC, Statut, TotalPoints, Position"))
            LstConcurrents.AddRange(ConcurrentsFusion.dtConcurrents.Select("StatutMasquer=True", "Position"))

            MonConcurrent = LstConcurrents.ToArray
            For i = 0 To MonConcurrent.Length - 1
                If i > 0 Then
                    If MonConcurrent(i).TotalPoints = MonConcurrent(i - 1).TotalPoints AndAlso _
                       MonConcurrent(i).StatutMasquer = MonConcurrent(i - 1).StatutMasquer Then
                        MonConcurrent(i).VitesseMoyTotal = 1
                        MonConcurrent(i - 1).VitesseMoyTotal = 1
                    Else
                        MonConcurrent(i).VitesseMoyTotal = 0
                    End If
                Else
                    MonConcurrent(i).VitesseMoyTotal = 0
                End If

                MonConcurrent(i).Position = i + 1
            Next
            Me.CalculPenalitePosition(ConcurrentsFusion)
        End If

        CalculerEcarts(ConcurrentsFusion.dtConcurrents.Select("", "Position"), "")

        ConcurrentsFusion.Ecrire()
    End Sub

    ''' <summary>
    ''' A nonzero PenalitePosition forces that position. All other rows are renumbered in their
    ''' current position order, skipping the forced numbers. Example: one row forced to 2 among four
    ''' gives the others 1, 3 and 4.
    ''' </summary>
    Private Sub CalculPenalitePosition(Concurrents As Concurrents)
        Dim MonConcurrent As DataSetElite.ConcurentsRow
        Dim RowConcurrents() As DataSetElite.ConcurentsRow
        Dim i, y As Integer
        Dim LstPenalite As New List(Of Integer)

        For Each MonConcurrent In Concurrents.dtConcurrents.Rows
            If MonConcurrent.PenalitePosition <> 0 Then
                MonConcurrent.Position = MonConcurrent.PenalitePosition
                LstPenalite.Add(MonConcurrent.PenalitePosition)
            End If
        Next

        ' Nothing to do when no row carries a penalty; the positions already given are kept.
        If LstPenalite.Count Then
            RowConcurrents = Concurrents.dtConcurrents.Select("PenalitePosition=0", "Position")
            y = 1
            For i = 0 To RowConcurrents.Length - 1
                ' Skips every number taken by a penalty. Several rows forced to the same number
                ' all keep it, and the number is skipped once.
                While LstPenalite.IndexOf(y) <> -1
                    y += 1
                End While

                RowConcurrents(i).Position = y
                y += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes gap columns whose names end with Champs, following the order of the rows given. Both
    ''' callers pass rows sorted by Position, so row 0 is the leader.
    ''' </summary>
    Public Sub CalculerEcarts(RowConcurrents() As DataSetElite.ConcurentsRow, 
                              Optional Champs As String = "")
        Dim MonConcurrent As DataSetElite.ConcurentsRow

        Dim Ecart1er As String = "Ecart1er" & Champs
        Dim Info As Single
        Dim EcartPrec As String = "EcartPrec" & Champs
        Dim Ecart As String = "Ecart" & Champs
        Dim i As Integer

        If Me.TypeFusion = 2 Then
            For i = 0 To RowConcurrents.Length - 1
                MonConcurrent = RowConcurrents(i)
                MonConcurrent.BeginEdit()

                ' The leader has no gap, so all three columns show "-".
                If i = 0 Then
                    MonConcurrent(Ecart1er) = "-"
                    MonConcurrent(EcartPrec) = "-"
                    MonConcurrent(Ecart) = "-"
                Else
                    ' Gaps to the leader and to the previous row are positive when the ranking
                    ' holds. A negative value, such as a row placed above a better total by a
                    ' penalty, shows "-". Example: totals 30, 25.5 and 25 give "4.5" and "4.5",
                    ' then "5" and "0.5".
                    Info = RowConcurrents(0).TotalPoints - RowConcurrents(i).TotalPoints
                    If Info >= 0 Then
                        If Info <> Math.Floor(Info) Then
                            MonConcurrent(Ecart1er) = Info.ToString("0.##", System.Globalization.CultureInfo.InvariantCulture)
                        Else
                            MonConcurrent(Ecart1er) = Info.ToString("0", System.Globalization.CultureInfo.InvariantCulture)
                        End If
                    Else
                        MonConcurrent(Ecart1er) = "-"
                    End If

                    Info = RowConcurrents(i - 1).TotalPoints - RowConcurrents(i).TotalPoints
                    If Info >= 0 Then
                        If Info <> Math.Floor(Info) Then
                            MonConcurrent(EcartPrec) = Info.ToString("0.##", System.Globalization.CultureInfo.InvariantCulture)
                        Else
                            MonConcurrent(EcartPrec) = Info.ToString("0", System.Globalization.CultureInfo.InvariantCulture)
                        End If
                    Else
                        MonConcurrent(EcartPrec) = "-"
                    End If

                    ' Ecart repeats the gap to the leader.
                    MonConcurrent(Ecart) = MonConcurrent(Ecart1er)
                End If
                MonConcurrent.EndEdit()
                MonConcurrent = Nothing
            Next
        ElseIf Me.TypeFusion = 3 Then
            For i = 0 To RowConcurrents.Length - 1
                MonConcurrent = RowConcurrents(i)
                MonConcurrent.BeginEdit()
                If i = 0 Then
                    MonConcurrent(Ecart1er) = "-"
                    MonConcurrent(EcartPrec) = "-"
                    MonConcurrent(Ecart) = "-"
                Else
                    ' With lower totals ranked first, the subtraction is reversed. Example: times
                    ' 60, 62.5 and 63 give "2.5" and "2.5", then "3" and "0.5".
                    Info = RowConcurrents(i).TotalPoints - RowConcurrents(0).TotalPoints
                    If Info >= 0 Then
                        If Info <> Math.Floor(Info) Then
                            MonConcurrent(Ecart1er) = Info.ToString("0.##", System.Globalization.CultureInfo.InvariantCulture)
                        Else
                            MonConcurrent(Ecart1er) = Info.ToString("0", System.Globalization.CultureInfo.InvariantCulture)
                        End If
                    Else
                        MonConcurrent(Ecart1er) = "-"
                    End If

                    Info = RowConcurrents(i).TotalPoints - RowConcurrents(i - 1).TotalPoints
                    If Info >= 0 Then
                        If Info <> Math.Floor(Info) Then
                            MonConcurrent(EcartPrec) = Info.ToString("0.##", System.Globalization.CultureInfo.InvariantCulture)
                        Else
                            MonConcurrent(EcartPrec) = Info.ToString("0", System.Globalization.CultureInfo.InvariantCulture)
                        End If
                    Else
                        MonConcurrent(EcartPrec) = "-"
                    End If

                    MonConcurrent(Ecart) = MonConcurrent(Ecart1er)
                End If
                MonConcurrent.EndEdit()
                MonConcurrent = Nothing
            Next
        End If

    End Sub
End Class

''' <summary>
''' Championships sort by name, ignoring case.
''' </summary>
Public Class FusionChampionnatComparer
    Implements IComparer(Of FusionChampionnat)
    ''' <summary>
    ''' Case-insensitive name order, used by ObtenirToutesFusionsChampionnat. String.Compare places
    ''' a name that is Nothing before any other.
    ''' </summary>
    Public Function Compare(ByVal x As FusionChampionnat, ByVal y As FusionChampionnat) As Integer Implements IComparer(Of FusionChampionnat).Compare
        Return String.Compare(x.NomChampionnat, y.NomChampionnat, True)
    End Function
End Class
