' Builds the in-memory tables this form lays out: rankings by best sector and by best lap per
' pilot, a per-passage lap table read from the race's binary passage file, best sectors per lap
' with an ideal lap time, a history table and a lap-leader table. LirePassagesConcurrents is the
' hub: it rebuilds DataTablePassageConcurrent from the file, and the pilot ranking, history and
' leader readers call it first. LirePassagesMeilleursSecteurs reads that table without calling it,
' so it must already be filled. Every method works on the competitor groups in
' ListRowConcurrentTri and assigns a new DataTableMeilleursClassement or
' DataTablePassageConcurrent on each call. LireTeteCourse overwrites DataTablePassageConcurrent
' with a smaller schema, so a later reader that needs passage columns must call
' LirePassagesConcurrents again.
Imports Syvivex

Partial Public Class FormApercuImpression
    Inherits System.Windows.Forms.Form

#Region "Declaration Variables"

#End Region


#Region "Classement"
    ''' <summary>
    ''' Ranks each group by each of 10 sectors: the k-th row added for a group holds, for every
    ''' sector, the competitor in k-th place in that sector, so one row is a rank position across
    ''' all sectors rather than one competitor.
    ''' </summary>
    Private Sub LireClassementMeilleurSecteur()
        Dim lInter As Integer
        Dim lNumConcurrent As Integer
        Dim lDataRow As DataRow
        Dim MonConcurrents As Concurrents
        Dim lRows() As DataSetElite.ConcurentsRow
        Dim lTempsInter As Integer
        ' The race's precision setting is cast once and used to format every positive sector time
        ' below.
        Dim MyPrecisionTemps As ConversionHeure.PrecisionTemps = CType(MaCourse.PrecisionTemps, ConversionHeure.PrecisionTemps)

        ' A new table replaces the previous one on each call, so rows from an earlier ranking
        ' never mix in.
        Me.DataTableMeilleursClassement = New DataTable
        Me.DataTableMeilleursClassement.Columns.Add("Id", GetType(System.Guid))
        Me.DataTableMeilleursClassement.PrimaryKey = New DataColumn() {Me.DataTableMeilleursClassement.Columns("Id")}

        For lInter = 1 To 10
            Me.DataTableMeilleursClassement.Columns.Add("Numero" & lInter.ToString(), GetType(System.String))
            Me.DataTableMeilleursClassement.Columns.Add("Nom" & lInter.ToString(), GetType(System.String))
            Me.DataTableMeilleursClassement.Columns.Add("MeilleurInter" & lInter.ToString(), GetType(System.String))
            Me.DataTableMeilleursClassement.Columns.Add("AuTourMeilleurInter" & lInter.ToString(), GetType(System.Int32))

            Me.DataTableMeilleursClassement.Columns("Numero" & lInter.ToString()).DefaultValue = ""
            Me.DataTableMeilleursClassement.Columns("Nom" & lInter.ToString()).DefaultValue = ""
            ' "-" is the text shown for a sector that has no time.
            Me.DataTableMeilleursClassement.Columns("MeilleurInter" & lInter.ToString()).DefaultValue = "-"
            Me.DataTableMeilleursClassement.Columns("AuTourMeilleurInter" & lInter.ToString()).DefaultValue = 0
        Next

        ' With no groups the table keeps its columns but has no rows.
        If Me.ListRowConcurrentTri Is Nothing = False Then
            ' The Concurrents instance serves only as a scratch table with the competitor schema;
            ' its dtConcurrents is emptied and refilled for each group so that Select can sort one
            ' group at a time.
            MonConcurrents = New Concurrents("temp.tmp")

            For lNumConcurrent = 0 To Me.ListRowConcurrentTri.Count - 1
                MonConcurrents.dtConcurrents.Clear()
                MonConcurrents.dtConcurrents.BeginLoadData()
                For lInter = 0 To Me.ListRowConcurrentTri(lNumConcurrent).Length - 1
                    ' Statut is reset on the shared source row itself, so the change stays on
                    ' ListRowConcurrentTri after this method returns.
                    Me.ListRowConcurrentTri(lNumConcurrent)(lInter).Statut = 0
                    MonConcurrents.dtConcurrents.ImportRow(Me.ListRowConcurrentTri(lNumConcurrent)(lInter))
                Next lInter
                MonConcurrents.dtConcurrents.EndLoadData()

                For lInter = 0 To Me.ListRowConcurrentTri(lNumConcurrent).Length - 1
                    ' The Id comes from the k-th competitor in the group's own order, while the
                    ' sector columns come from the k-th ranked row, so the Id need not match the
                    ' number and name shown in that row.
                    lDataRow = Me.DataTableMeilleursClassement.NewRow()
                    lDataRow("Id") = Me.ListRowConcurrentTri(lNumConcurrent)(lInter).Id
                    For lNum = 1 To 10
                        ' Ascending sort on the sector value, then the lap it was set on, then
                        ' Position; for sector 3 the sort string is "MeilleurInter3,
                        ' AuTourMeilleurInter3,Position". The sort is rerun for every rank and
                        ' sector, and index lInter picks the rank.
                        lRows = MonConcurrents.dtConcurrents.Select("", "MeilleurInter" & lNum & ", " & "AuTourMeilleurInter" & lNum & ",Position")

                        lDataRow("Numero" & lNum) = lRows(lInter).Numero
                        lDataRow("Nom" & lNum) = lRows(lInter).Nom

                        ' The stored integer has three cases: positive is a time formatted by
                        ' ConversionHeure, negative is shown as a decimal number, and zero shows
                        ' "-".
                        lTempsInter = CType(lRows(lInter)("MeilleurInter" & lNum), Integer)
                        If lTempsInter > 0 Then
                            lDataRow("MeilleurInter" & lNum) = ConversionHeure.FromMillseconde(lTempsInter, ConversionHeure.AfficherFormat.SansLesZeros, MyPrecisionTemps)
                        Else
                            If lTempsInter <> 0 Then
                                ' The sign is dropped and the value divided by 100 before Tronquer
                                ' with 1 and "0.0" invariant formatting; for example -1234 gives
                                ' 12.34 before Tronquer.
                                lDataRow("MeilleurInter" & lNum) = Fonctions.Conversion.Tronquer((-lTempsInter) / 100, 1).ToString("0.0", System.Globalization.CultureInfo.InvariantCulture)
                            Else
                                lDataRow("MeilleurInter" & lNum) = "-"
                            End If
                        End If

                        lDataRow("AuTourMeilleurInter" & lNum) = lRows(lInter)("AuTourMeilleurInter" & lNum)
                    Next lNum
                    Me.DataTableMeilleursClassement.Rows.Add(lDataRow)
                Next
            Next lNumConcurrent
        End If
        ' Rows go to the Unchanged state so the table holds no pending edits.
        Me.DataTableMeilleursClassement.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Ranks each group by best lap per pilot (8 pilots), first optionally replacing each pilot's
    ''' best lap with the average of their X fastest laps, where X is MoyenneXMeilleursTours, then
    ''' sorting the same way as the sector ranking.
    ''' </summary>
    Private Sub LireClassementMeilleurPilote()
        Dim lInter As Integer
        Dim lNumConcurrent As Integer
        Dim lNumTour As Integer
        Dim lDataRow As DataRow
        Dim lPilote As Integer
        Dim lTempsTour As Integer
        Dim lNbPiloteMax As Integer
        Dim MonConcurrents As Concurrents
        Dim lRows() As DataSetElite.ConcurentsRow
        Dim lPassageConcurrents() As DataRow
        Dim MyPrecisionTemps As ConversionHeure.PrecisionTemps = CType(MaCourse.PrecisionTemps, ConversionHeure.PrecisionTemps)

        Me.DataTableMeilleursClassement = New DataTable
        Me.DataTableMeilleursClassement.Columns.Add("Id", GetType(System.Guid))
        Me.DataTableMeilleursClassement.PrimaryKey = New DataColumn() {Me.DataTableMeilleursClassement.Columns("Id")}

        For lInter = 1 To 8
            Me.DataTableMeilleursClassement.Columns.Add("Numero" & lInter.ToString(), GetType(System.String))
            Me.DataTableMeilleursClassement.Columns.Add("Nom" & lInter.ToString(), GetType(System.String))
            Me.DataTableMeilleursClassement.Columns.Add("MeilleurTour" & lInter.ToString(), GetType(System.String))
            Me.DataTableMeilleursClassement.Columns.Add("AuTourMeilleurTour" & lInter.ToString(), GetType(System.Int32))

            Me.DataTableMeilleursClassement.Columns("Numero" & lInter.ToString()).DefaultValue = ""
            Me.DataTableMeilleursClassement.Columns("Nom" & lInter.ToString()).DefaultValue = ""
            Me.DataTableMeilleursClassement.Columns("MeilleurTour" & lInter.ToString()).DefaultValue = "-"
            Me.DataTableMeilleursClassement.Columns("AuTourMeilleurTour" & lInter.ToString()).DefaultValue = 0
        Next
        If Me.ListRowConcurrentTri Is Nothing = False Then
            ' With the setting equal to 1 no averaging is done and the MeilleurTourN and
            ' AuTourMeilleurTourN values already on the competitor rows are ranked as they are.
            If FormDemarrage.MySettings.MoyenneXMeilleursTours <> 1 Then

                ' The flag is set before reading passages and is left True afterwards.
                Me.ImprimerPassageEquipage = True
                Me.LirePassagesConcurrents()

                For lNumConcurrent = 0 To Me.ListRowConcurrentTri.Count - 1
                    For lNum = 0 To Me.ListRowConcurrentTri(lNumConcurrent).Length - 1
                        For lPilote = 1 To 8
                            ' Only this competitor's passages with a positive lap time driven by
                            ' this pilot are kept, fastest lap first, so the first X entries are
                            ' the X best laps.
                            lPassageConcurrents = Me.DataTablePassageConcurrent.Select("Id='" & Me.ListRowConcurrentTri(lNumConcurrent)(lNum).Id.ToString() & "' AND intTpsTour>0 AND PiloteActif=" & lPilote, "intTpsTour")

                            ' A non-zero length converts to True, so this runs only when the pilot
                            ' has at least one timed lap.
                            If lPassageConcurrents.Length Then
                                lTempsTour = 0

                                ' Caps the last index at the laps available: with X=3 and 5 laps
                                ' it sums laps 0 to 2, with X=3 and 2 laps it sums laps 0 and 1.
                                lNbPiloteMax = Math.Min(lPassageConcurrents.Length - 1, FormDemarrage.MySettings.MoyenneXMeilleursTours - 1)
                                For lNumTour = 0 To lNbPiloteMax
                                    lTempsTour += CType(lPassageConcurrents(lNumTour)("intTpsTour"), Integer)
                                Next

                                ' Integer division by the number of laps actually summed; for
                                ' 60000, 61000 and 65000 with X=3 the average is 186000 \ 3 =
                                ' 62000 and AuTourMeilleurTourN becomes 3, while with only 60000
                                ' and 62000 it is 122000 \ 2 = 61000 and the count is 2.
                                If FormDemarrage.MySettings.MoyenneXMeilleursTours <= lPassageConcurrents.Length Then
                                    lTempsTour = lTempsTour \ FormDemarrage.MySettings.MoyenneXMeilleursTours
                                    Me.ListRowConcurrentTri(lNumConcurrent)(lNum).Item("AuTourMeilleurTour" & lPilote) = FormDemarrage.MySettings.MoyenneXMeilleursTours
                                Else
                                    lTempsTour = lTempsTour \ lPassageConcurrents.Length
                                    Me.ListRowConcurrentTri(lNumConcurrent)(lNum).Item("AuTourMeilleurTour" & lPilote) = lPassageConcurrents.Length
                                End If

                                ' The average is written to the source competitor row so the copy
                                ' and sort below rank on it; AuTourMeilleurTourN here holds the
                                ' number of laps averaged.
                                Me.ListRowConcurrentTri(lNumConcurrent)(lNum).Item("MeilleurTour" & lPilote) = lTempsTour
                            End If
                        Next
                    Next
                Next

            End If

            ' Same per-group scratch copy and rank-position rows as the sector ranking.
            MonConcurrents = New Concurrents("temp.tmp")
            For lNumConcurrent = 0 To Me.ListRowConcurrentTri.Count - 1
                MonConcurrents.dtConcurrents.Clear()
                MonConcurrents.dtConcurrents.BeginLoadData()
                For lInter = 0 To Me.ListRowConcurrentTri(lNumConcurrent).Length - 1
                    Me.ListRowConcurrentTri(lNumConcurrent)(lInter).Statut = 0
                    MonConcurrents.dtConcurrents.ImportRow(Me.ListRowConcurrentTri(lNumConcurrent)(lInter))
                Next lInter
                MonConcurrents.dtConcurrents.EndLoadData()

                For lInter = 0 To Me.ListRowConcurrentTri(lNumConcurrent).Length - 1
                    lDataRow = Me.DataTableMeilleursClassement.NewRow()
                    lDataRow("Id") = Me.ListRowConcurrentTri(lNumConcurrent)(lInter).Id
                    For lNum = 1 To 8
                        ' Ascending on the pilot's lap time, then AuTourMeilleurTourN, then
                        ' Position.
                        lRows = MonConcurrents.dtConcurrents.Select("", "MeilleurTour" & lNum & ", " & "AuTourMeilleurTour" & lNum & ",Position")

                        lDataRow("Numero" & lNum) = lRows(lInter).Numero
                        ' The name comes from the per-pilot column NomN of the ranked row, not
                        ' from the competitor's Nom.
                        lDataRow("Nom" & lNum) = lRows(lInter)("Nom" & lNum).ToString()

                        lTempsTour = CType(lRows(lInter)("MeilleurTour" & lNum), Integer)
                        ' Every value is formatted as a time, including zero.
                        lDataRow("MeilleurTour" & lNum) = ConversionHeure.FromMillseconde(lTempsTour, ConversionHeure.AfficherFormat.SansLesZeros, MyPrecisionTemps)

                        lDataRow("AuTourMeilleurTour" & lNum) = lRows(lInter)("AuTourMeilleurTour" & lNum)
                    Next lNum
                    Me.DataTableMeilleursClassement.Rows.Add(lDataRow)
                Next
            Next
        End If
        Me.DataTableMeilleursClassement.AcceptChanges()
    End Sub
#End Region

#Region "Fonction de lectures"

    ''' <summary>
    ''' Reads every record of the passage file, keeps those that pass the status filter and belong
    ''' to a listed competitor, classifies each by timing channel, and hands it to one of the
    ''' Remplir routines. It then ranks complete laps by cumulative time and removes rows outside
    ''' the competitor filter or on lap 0.
    ''' </summary>
    Private Sub LirePassagesConcurrents()
        Dim l As Integer
        Dim lDrapeauVu()() As Boolean
        Dim lNbTour()() As Integer
        Dim lArrivee()() As Boolean

        Dim lTrouver As Boolean
        Dim lArrivee1 As Boolean
        Dim lArrivee2 As Boolean
        Dim lComplet1 As Boolean
        Dim lComplet2 As Boolean
        Dim lComplet As Boolean

        Dim MonNomFichier As System.Text.StringBuilder

        Dim MonFileStreamPassage As System.IO.FileStream = Nothing
        Dim lConc As Integer
        Dim lIndex As Integer
        Dim lPassageProvisoire As Passage

        Dim lnbpassage As Integer
        Dim MaPrecisionTemps As ConversionHeure.PrecisionTemps = CType(MaCourse.PrecisionTemps, ConversionHeure.PrecisionTemps)

        Me.DataTablePassageConcurrent = New DataTable
        Me.DataTablePassageConcurrent.Columns.Add("Id", GetType(System.Guid))
        Me.DataTablePassageConcurrent.Columns.Add("Position", GetType(System.Int32))
        Me.DataTablePassageConcurrent.Columns.Add("Numero", GetType(System.String))
        Me.DataTablePassageConcurrent.Columns.Add("intTpsCumule", GetType(System.Int32))
        Me.DataTablePassageConcurrent.Columns.Add("intEntreeStand", GetType(System.Int32))
        Me.DataTablePassageConcurrent.Columns.Add("intSortieStand", GetType(System.Int32))

        Me.DataTablePassageConcurrent.Columns.Add("NbTour", GetType(System.Int32))
        Me.DataTablePassageConcurrent.Columns.Add("TpsTour", GetType(System.String))
        Me.DataTablePassageConcurrent.Columns.Add("intTpsTour", GetType(System.Int32))
        Me.DataTablePassageConcurrent.Columns.Add("TpsStand", GetType(System.String))
        Me.DataTablePassageConcurrent.Columns.Add("TpsPiste", GetType(System.String))
        Me.DataTablePassageConcurrent.Columns.Add("EstMeilleurTpsTour", GetType(System.Boolean))
        Me.DataTablePassageConcurrent.Columns.Add("EstTpsTourSupprimer", GetType(System.Boolean))

        Me.DataTablePassageConcurrent.Columns.Add("TpsCumule", GetType(System.String))
        Me.DataTablePassageConcurrent.Columns.Add("EntreeStand", GetType(System.String))
        Me.DataTablePassageConcurrent.Columns.Add("SortieStand", GetType(System.String))
        Me.DataTablePassageConcurrent.Columns.Add("Heure", GetType(System.String))
        Me.DataTablePassageConcurrent.Columns.Add("PiloteActif", GetType(System.Int32))
        Me.DataTablePassageConcurrent.Columns.Add("Ecart1er", GetType(System.String))
        Me.DataTablePassageConcurrent.Columns.Add("EcartPrec", GetType(System.String))
        Me.DataTablePassageConcurrent.Columns.Add("CompteurBoucle", GetType(System.Int32))
        Me.DataTablePassageConcurrent.Columns.Add("EstDepartTourJoker", GetType(System.Boolean))
        Me.DataTablePassageConcurrent.Columns.Add("EstTourComplet", GetType(System.Boolean))

        ' The key allows one row per competitor, lap number and active pilot.
        Me.DataTablePassageConcurrent.PrimaryKey = New DataColumn() {Me.DataTablePassageConcurrent.Columns("Id"), Me.DataTablePassageConcurrent.Columns("NbTour"), Me.DataTablePassageConcurrent.Columns("PiloteActif")}

        Me.DataTablePassageConcurrent.Columns("Position").DefaultValue = 0
        Me.DataTablePassageConcurrent.Columns("Numero").DefaultValue = ""
        Me.DataTablePassageConcurrent.Columns("intTpsCumule").DefaultValue = 0
        Me.DataTablePassageConcurrent.Columns("intEntreeStand").DefaultValue = 0
        Me.DataTablePassageConcurrent.Columns("intSortieStand").DefaultValue = 0
        Me.DataTablePassageConcurrent.Columns("NbTour").DefaultValue = 0
        Me.DataTablePassageConcurrent.Columns("TpsTour").DefaultValue = ""
        Me.DataTablePassageConcurrent.Columns("intTpsTour").DefaultValue = 0
        Me.DataTablePassageConcurrent.Columns("TpsStand").DefaultValue = ""
        Me.DataTablePassageConcurrent.Columns("TpsPiste").DefaultValue = ""
        Me.DataTablePassageConcurrent.Columns("EstMeilleurTpsTour").DefaultValue = False
        Me.DataTablePassageConcurrent.Columns("EstTpsTourSupprimer").DefaultValue = False
        Me.DataTablePassageConcurrent.Columns("TpsCumule").DefaultValue = ""
        Me.DataTablePassageConcurrent.Columns("EntreeStand").DefaultValue = ""
        Me.DataTablePassageConcurrent.Columns("SortieStand").DefaultValue = ""
        Me.DataTablePassageConcurrent.Columns("Heure").DefaultValue = ""
        Me.DataTablePassageConcurrent.Columns("PiloteActif").DefaultValue = 0
        Me.DataTablePassageConcurrent.Columns("Ecart1er").DefaultValue = ""
        Me.DataTablePassageConcurrent.Columns("EcartPrec").DefaultValue = ""
        Me.DataTablePassageConcurrent.Columns("CompteurBoucle").DefaultValue = 0
        Me.DataTablePassageConcurrent.Columns("EstDepartTourJoker").DefaultValue = False
        Me.DataTablePassageConcurrent.Columns("EstTourComplet").DefaultValue = False

        Dim lMaxTour As Object
        Dim lPassageConcurrents() As DataRow
        Dim lNbTourTemp As Integer
        Dim lTempsCumule As Integer

        For l = 1 To 45
            Me.DataTablePassageConcurrent.Columns.Add("TpsCumuleInter" & l.ToString(), GetType(System.Int32))
            ' Cumulative split columns start at TEMPS_MAX, so a split that is never filled sorts
            ' after any real time.
            Me.DataTablePassageConcurrent.Columns("TpsCumuleInter" & l.ToString()).DefaultValue = Constantes.TEMPS_MAX
        Next

        For l = 1 To 10
            Me.DataTablePassageConcurrent.Columns.Add("Inter" & l.ToString(), GetType(System.String))
            Me.DataTablePassageConcurrent.Columns.Add("EstMeilleurInter" & l.ToString(), GetType(System.Boolean))
            Me.DataTablePassageConcurrent.Columns.Add("intInter" & l.ToString(), GetType(System.Int32))
            Me.DataTablePassageConcurrent.Columns("Inter" & l.ToString()).DefaultValue = "-"
            Me.DataTablePassageConcurrent.Columns("EstMeilleurInter" & l.ToString()).DefaultValue = False
            Me.DataTablePassageConcurrent.Columns("intInter" & l.ToString()).DefaultValue = 0
        Next

        If Me.ListRowConcurrentTri Is Nothing = False Then
            ' Three jagged arrays hold per-competitor state across the file loop, indexed like
            ' ListRowConcurrentTri: whether a flag-3 passage was seen, the lap counter used after
            ' it, and the joker-loop state.
            ReDim lDrapeauVu(0 To Me.ListRowConcurrentTri.Count - 1)
            ReDim lNbTour(0 To Me.ListRowConcurrentTri.Count - 1)
            ReDim lArrivee(0 To Me.ListRowConcurrentTri.Count - 1)
            For l = 0 To Me.ListRowConcurrentTri.Count - 1
                ReDim lDrapeauVu(l)(0 To Me.ListRowConcurrentTri(l).Length - 1)
                ReDim lNbTour(l)(0 To Me.ListRowConcurrentTri(l).Length - 1)
                ReDim lArrivee(l)(0 To Me.ListRowConcurrentTri(l).Length - 1)
            Next

            Me.ConcurrentsTempsTotalPiste.Clear()
            Me.ConcurrentsTempsTotalStand.Clear()
            lNbTourTemp = 0

            Try
                ' The file is opened read-only but shared for read and write, so another process
                ' can keep appending passages while it is read.
                MonFileStreamPassage = New System.IO.FileStream(Fichiers.ObtenirFichierPassage(Me.MaCourse.PathFichier), System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
                ' Integer division counts only whole records; a partial record at the end of the
                ' file is not read.
                lnbpassage = CInt(MonFileStreamPassage.Length \ Passages.TAILLE_PASSAGE)
                For l = 0 To lnbpassage - 1
                    lPassageProvisoire = Passages.LirePassage(MonFileStreamPassage, l)
                    ' Records with TR = -1 go only to the flag routine, and only when
                    ' ImprimerPassageDrapeau is set; otherwise they continue through the normal
                    ' filter.
                    If lPassageProvisoire.TR = -1 AndAlso Me.ImprimerPassageDrapeau Then
                        RemplirPassageDrapeau(lPassageProvisoire, lNbTourTemp, MaPrecisionTemps)
                        GoTo NextPassage
                    End If

                    ' A record is kept only if Statut is 1 or 2, or if it is a flag-3 passage with
                    ' Statut 5 and ImprimerPassagesApresDamier is True; everything else jumps to
                    ' the end of the loop.
                    If lPassageProvisoire.Statut <> 1 _
                        AndAlso lPassageProvisoire.Statut <> 2 _
                        AndAlso (lPassageProvisoire.Drapeau <> 3 OrElse lPassageProvisoire.Statut <> 5 OrElse Me.ImprimerPassagesApresDamier = False) Then
                        GoTo NextPassage
                    End If


                    ' Linear search over all groups; after Exit For, lConc and lIndex still point
                    ' at the matching competitor, and the code below relies on them.
                    lTrouver = False
                    For lConc = 0 To Me.ListRowConcurrentTri.Count - 1
                        For lIndex = 0 To Me.ListRowConcurrentTri(lConc).Length - 1
                            If Me.ListRowConcurrentTri(lConc)(lIndex).Id = lPassageProvisoire.IdConcurrent Then
                                lTrouver = True
                                Exit For
                            End If
                        Next
                        If lTrouver Then Exit For
                    Next

                    If lTrouver = False Then Continue For

                    lPassageProvisoire.MonCanalChronometrage = New CanalChronometrage(lPassageProvisoire.IndexChronometre, lPassageProvisoire.Canal)
                    ' Whether the channel counts as standard depends on the competitor's Piste, so
                    ' the same channel can be standard for one competitor and not for another.
                    lPassageProvisoire.EstCanalStandard = Me.MesCanauxChronometrage.EstCanalStandard(lPassageProvisoire.MonCanalChronometrage, Me.ListRowConcurrentTri(lConc)(lIndex).Piste)

                    ' Non-standard channels are treated as intermediate splits unless the race
                    ' counts splits as laps; they are never written as lap rows.
                    If lPassageProvisoire.EstCanalStandard = False AndAlso Not MaCourse.CompterInterCommeTour Then
                        If Me.ImprimerStand = False Then
                            ' Splits are recorded only for Statut 1 or flag-3 passages, and not
                            ' while the competitor is inside a joker loop (lArrivee set).
                            If (lPassageProvisoire.Statut = 1 OrElse lPassageProvisoire.Drapeau = 3) AndAlso lArrivee(lConc)(lIndex) = False Then
                                If lDrapeauVu(lConc)(lIndex) Then
                                    ' After the first flag-3 passage, splits take the lap number
                                    ' from the competitor's flag lap counter instead of their own.
                                    lPassageProvisoire.NbTour = lNbTour(lConc)(lIndex)
                                End If
                                RemplirPassageIntermediaire(lPassageProvisoire, Me.ListRowConcurrentTri(lConc)(lIndex), MaPrecisionTemps)
                            End If
                        End If
                        GoTo NextPassage
                    End If

                    ' lComplet1 marks a passage on channel 1. lComplet set to True means the
                    ' passage is not written as an ordinary lap row; lComplet2 then selects the
                    ' loop-counter row instead.
                    lComplet1 = Me.MesCanauxChronometrage.MonCanalChronometrage(1).EstEgal(lPassageProvisoire.MonCanalChronometrage)
                    ' CHRONO4 has no arrival channels: a channel-2 passage goes to the
                    ' loop-counter routine and every other one is an ordinary lap row.
                    If Me.MesCanauxChronometrage.Type = CanauxChronometrage.TypeConstantes.CHRONO4 Then
                        lComplet2 = Me.MesCanauxChronometrage.MonCanalChronometrage(2).EstEgal(lPassageProvisoire.MonCanalChronometrage)
                        lComplet = lComplet2
                    ElseIf Me.MesCanauxChronometrage.Type = CanauxChronometrage.TypeConstantes.CHRONO1 Then
                        lArrivee1 = Me.MesCanauxChronometrage.MonCanalChronometrage(2).EstEgal(lPassageProvisoire.MonCanalChronometrage)
                        lArrivee2 = Me.MesCanauxChronometrage.MonCanalChronometrage(3).EstEgal(lPassageProvisoire.MonCanalChronometrage)
                        lComplet2 = Me.MesCanauxChronometrage.MonCanalChronometrage(4).EstEgal(lPassageProvisoire.MonCanalChronometrage)

                        ' The passage's lap number is raised by one when it is on channel 1 or
                        ' channel 2 and that channel's CompterTour is False.
                        If lComplet1 Then
                            If Me.MesCanauxChronometrage.MonCanalChronometrage(1).CompterTour = False Then
                                lPassageProvisoire.NbTour += 1
                            End If
                        ElseIf lArrivee1 = True AndAlso Me.MesCanauxChronometrage.MonCanalChronometrage(2).CompterTour = False Then
                            lPassageProvisoire.NbTour += 1
                        End If
                        ' A channel-3 passage whose CompterTour is False is kept out of the
                        ' ordinary lap rows. So is a channel-2 passage whose CompterTour is False,
                        ' and otherwise only a channel-4 passage is.
                        If lArrivee1 = False OrElse Me.MesCanauxChronometrage.MonCanalChronometrage(2).CompterTour Then
                            If lArrivee2 AndAlso Me.MesCanauxChronometrage.MonCanalChronometrage(3).CompterTour = False Then
                                lComplet = True
                            Else
                                lComplet = lComplet2
                            End If
                        Else
                            lComplet = True
                        End If

                        ' An arrival-2 passage on lap 0 is always written as an ordinary row.
                        If lArrivee2 AndAlso lPassageProvisoire.NbTour = 0 Then
                            lComplet = False

                        End If
                        ' A channel-4 passage opens the joker state and becomes a loop-counter
                        ' row. While the state is open every passage is kept out of the ordinary
                        ' lap rows, and a channel-4 passage still becomes a loop-counter row. The
                        ' next channel-1 passage closes the state and is written as an ordinary
                        ' lap.
                        If MaCourse.BoucleJokerAnnuleTour Then
                            If lArrivee(lConc)(lIndex) = True Then
                                If lComplet1 Then
                                    lArrivee(lConc)(lIndex) = False
                                    lComplet = False
                                Else
                                    lComplet = True
                                End If
                            Else
                                If lComplet2 Then
                                    lArrivee(lConc)(lIndex) = True
                                    lComplet = True
                                End If
                            End If
                        End If
                    Else
                        ' Any other channel type writes every standard-channel passage as an
                        ' ordinary lap row.
                        lComplet = False
                        lComplet2 = False
                    End If


                    ' The first flag-3 passage keeps its own lap number as the counter start; each
                    ' later flag-3 passage gets the counter plus one. For example, a first flag
                    ' passage on lap 50 is followed by flag passages on laps 51 and 52.
                    If lPassageProvisoire.Drapeau = 3 Then
                        If lDrapeauVu(lConc)(lIndex) = False Then
                            lDrapeauVu(lConc)(lIndex) = True
                            lNbTour(lConc)(lIndex) = lPassageProvisoire.NbTour
                        Else
                            lNbTour(lConc)(lIndex) += 1
                            lPassageProvisoire.NbTour = lNbTour(lConc)(lIndex)
                        End If
                    End If

                    If Me.ImprimerStand = False Then
                        If lComplet = False Then
                            RemplirPassage(lPassageProvisoire, Me.ListRowConcurrentTri(lConc)(lIndex), MaPrecisionTemps)
                        ElseIf lComplet2 Then
                            RemplirPassageCompteurBoucle(lPassageProvisoire, Me.ListRowConcurrentTri(lConc)(lIndex), MaPrecisionTemps)
                        End If
                    Else
                        lTempsCumule = Passages.ObtenirTempsCumule(lPassageProvisoire, Me.MesCanauxChronometrage, Me.ListRowConcurrentTri(lConc)(lIndex).HoraireDepart)
                        ' AndAlso binds tighter than OrElse, so this keeps any passage off channel
                        ' 1, or a channel-1 passage on a lap above 0 whose computed cumulative
                        ' time equals the competitor's TpsCumule.
                        If lComplet1 = False OrElse lTempsCumule = Me.ListRowConcurrentTri(lConc)(lIndex).TpsCumule AndAlso lPassageProvisoire.NbTour > 0 Then
                            RemplirPassageStand(lPassageProvisoire, Me.ListRowConcurrentTri(lConc)(lIndex), MaPrecisionTemps)
                        End If
                    End If

                    ' The label sits at the end of the loop body, so every GoTo NextPassage skips
                    ' the rest of the body, like Continue For.
                    Continue For
NextPassage:

                Next
                ' MAX over an empty table returns DBNull, which gives 0 and skips the ranking
                ' loop.
                lMaxTour = Me.DataTablePassageConcurrent.Compute("MAX(NbTour)", "")
                If lMaxTour Is DBNull.Value Then
                    lNbTourTemp = 0
                Else
                    lNbTourTemp = CType(lMaxTour, Integer)
                End If

                ' Complete laps are ranked by cumulative time across every group in the table, not
                ' within each group; ranking runs before the filter deletions below, so deleting
                ' rows leaves gaps in Position.
                For l = 1 To lNbTourTemp
                    lPassageConcurrents = Me.DataTablePassageConcurrent.Select("NbTour=" & l & " AND EstTourComplet='True'", "intTpsCumule")

                    For lIndex = 0 To lPassageConcurrents.Length - 1
                        lPassageConcurrents(lIndex).Item("Position") = lIndex + 1
                        If lIndex > 0 Then
                            ' Gaps use sorted neighbours: cumulative times 600000, 601500 and
                            ' 603000 give Ecart1er values for 0, 1500 and 3000 and EcartPrec
                            ' values for 0, 1500 and 1500.
                            lPassageConcurrents(lIndex).Item("Ecart1er") = ConversionHeure.FromMillseconde(CType(lPassageConcurrents(lIndex)("intTpsCumule"), Integer) - CType(lPassageConcurrents(0)("intTpsCumule"), Integer), ConversionHeure.AfficherFormat.SansLesZeros, MaPrecisionTemps)
                            lPassageConcurrents(lIndex).Item("EcartPrec") = ConversionHeure.FromMillseconde(CType(lPassageConcurrents(lIndex)("intTpsCumule"), Integer) - CType(lPassageConcurrents(lIndex - 1)("intTpsCumule"), Integer), ConversionHeure.AfficherFormat.SansLesZeros, MaPrecisionTemps)
                        Else
                            lPassageConcurrents(lIndex).Item("Ecart1er") = ConversionHeure.FromMillseconde(0, ConversionHeure.AfficherFormat.SansLesZeros, MaPrecisionTemps)
                            lPassageConcurrents(lIndex).Item("EcartPrec") = ConversionHeure.FromMillseconde(0, ConversionHeure.AfficherFormat.SansLesZeros, MaPrecisionTemps)
                        End If
                    Next
                Next

                If Me.RowConcurrentFiltreId Is Nothing = False Then
                    MonNomFichier = New System.Text.StringBuilder
                    For l = 0 To Me.RowConcurrentFiltreId.Length - 1
                        ' The string is a filter expression, not a file name: "Id<>'a' AND Id<>'b'
                        ' AND PiloteActif<>-1" selects every row outside the listed Ids for
                        ' deletion.
                        MonNomFichier.Append("Id<>'" & Me.RowConcurrentFiltreId(l).ToString() & "' AND ")
                    Next
                    ' With an empty Id list the filter is just "PiloteActif<>-1", which deletes
                    ' every row except those with PiloteActif = -1.
                    MonNomFichier.Append("PiloteActif<>-1")

                    lPassageConcurrents = Me.DataTablePassageConcurrent.Select(MonNomFichier.ToString())
                    For l = 0 To lPassageConcurrents.Length - 1
                        lPassageConcurrents(l).Delete()
                    Next
                End If

                ' Rows left on lap 0 are removed, except rows with PiloteActif = -1, which survive
                ' this and the Id filter.
                lPassageConcurrents = Me.DataTablePassageConcurrent.Select("NbTour=0 AND PiloteActif<>-1")
                For l = 0 To lPassageConcurrents.Length - 1
                    lPassageConcurrents(l).Delete()
                Next

                ' Deleted rows are removed for good only here; Select and Compute calls made
                ' earlier already skip them.
                Me.DataTablePassageConcurrent.AcceptChanges()

            Catch ex As Exception
                ' Any exception is only traced, so the table is left as far as it got and the
                ' caller continues with it.
                MyTrace.TraceApp.Ecrire(ex)
            Finally
                ' The stream is closed whether or not reading failed.
                If MonFileStreamPassage Is Nothing = False Then
                    MonFileStreamPassage.Close()
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds one row per lap with the fastest lap, the fastest time in each of 10 sectors with the
    ''' competitor's number, and an ideal lap from the sectors flagged TempsIdeal. It reads
    ''' DataTablePassageConcurrent as it stands, so that table must hold passage rows already.
    ''' </summary>
    Private Sub LirePassagesMeilleursSecteurs()
        Dim l As Boolean
        Dim lNumInter As Integer
        Dim lNumTour As Integer
        Dim lDataRow As DataRow
        Dim lPassageConcurrents() As DataRow
        Dim lTempsTour As Integer
        Dim lTempsIdeal As Integer
        Dim lNbTour As Object
        Dim MaPrecisionTemps As ConversionHeure.PrecisionTemps = CType(MaCourse.PrecisionTemps, ConversionHeure.PrecisionTemps)

        Me.DataTableMeilleursClassement = New DataTable
        Me.DataTableMeilleursClassement.Columns.Add("NbTour", GetType(System.Int32))
        Me.DataTableMeilleursClassement.Columns("NbTour").DefaultValue = 0
        Me.DataTableMeilleursClassement.Columns.Add("MeilleurTour", GetType(System.String))
        Me.DataTableMeilleursClassement.Columns("MeilleurTour").DefaultValue = ""
        Me.DataTableMeilleursClassement.Columns.Add("TempsIdeal", GetType(System.String))
        Me.DataTableMeilleursClassement.Columns("TempsIdeal").DefaultValue = ""
        Me.DataTableMeilleursClassement.Columns.Add("EcartMeilleurTour", GetType(System.String))
        Me.DataTableMeilleursClassement.Columns("EcartMeilleurTour").DefaultValue = ""

        For lNumInter = 1 To 10
            Me.DataTableMeilleursClassement.Columns.Add("MeilleurInter" & lNumInter.ToString(), GetType(System.String))
            ' The default 0 is stored as the string "0" in these text columns.
            Me.DataTableMeilleursClassement.Columns("MeilleurInter" & lNumInter.ToString()).DefaultValue = 0
        Next

        ' One row per lap number, so each lap appears once.
        Me.DataTableMeilleursClassement.PrimaryKey = New DataColumn() {Me.DataTableMeilleursClassement.Columns("NbTour")}

        lNbTour = Me.DataTablePassageConcurrent.Compute("MAX(NbTour)", "")
        If lNbTour Is DBNull.Value Then
            lNbTour = 0
        Else
            lNbTour = CType(lNbTour, Integer)
        End If

        For lNumTour = 1 To lNbTour
            lTempsIdeal = 0
            l = True
            lDataRow = Me.DataTableMeilleursClassement.NewRow()
            lDataRow("NbTour") = lNumTour

            ' The fastest positive lap time for this lap number across all competitors; the text
            ' is the lap time followed by the number in brackets.
            lPassageConcurrents = Me.DataTablePassageConcurrent.Select("NbTour=" & lNumTour & " AND intTpsTour>0", "intTpsTour")
            If lPassageConcurrents.Length Then
                lDataRow("MeilleurTour") = lPassageConcurrents(0)("TpsTour").ToString() & "   (" & lPassageConcurrents(0)("Numero").ToString() & ")"
                lTempsTour = CType(lPassageConcurrents(0)("intTpsTour"), Integer)
            Else
                lDataRow("MeilleurTour") = ""
                lTempsTour = 0
            End If

            For lNumInter = 1 To 10
                ' Sorting on intInterN with non-zero values only puts the best value of this
                ' sector for the lap at index 0.
                lPassageConcurrents = Me.DataTablePassageConcurrent.Select("NbTour=" & lNumTour & " AND intInter" & lNumInter & "<>0", "intInter" & lNumInter)
                If lPassageConcurrents.Length Then
                    lDataRow("MeilleurInter" & lNumInter) = lPassageConcurrents(0)("Inter" & lNumInter).ToString() & "   (" & lPassageConcurrents(0)("Numero").ToString() & ")"
                    ' Only sectors whose channel at index lNumInter - 1 of MesCanauxSecteur1 is
                    ' flagged TempsIdeal add to the ideal time.
                    If MesCanauxChronometrage.MesCanauxSecteur1(lNumInter - 1).TempsIdeal Then
                        lTempsIdeal += CType(lPassageConcurrents(0)("intInter" & lNumInter), Integer)
                    End If
                Else
                    lDataRow("MeilleurInter" & lNumInter) = ""
                End If
            Next

            ' The ideal time and its gap are shown only when the best lap is at least the ideal.
            ' For example, a best lap of 62000 and flagged sectors 20000 + 21000 + 20500 = 61500
            ' give a gap of 500. A lap with no timed lap but flagged sectors gives a negative
            ' difference and stays blank.
            If (lTempsTour - lTempsIdeal) >= 0 Then
                lDataRow("TempsIdeal") = ConversionHeure.FromMillseconde(lTempsIdeal, ConversionHeure.AfficherFormat.SansLesZeros, MaPrecisionTemps)
                lDataRow("EcartMeilleurTour") = ConversionHeure.FromMillseconde(lTempsTour - lTempsIdeal, ConversionHeure.AfficherFormat.SansLesZeros, MaPrecisionTemps)
            Else
                lDataRow("TempsIdeal") = ""
                lDataRow("EcartMeilleurTour") = ""
            End If

            Me.DataTableMeilleursClassement.Rows.Add(lDataRow)
        Next

    End Sub

#End Region

#Region "Historique et tête de course"

    ''' <summary>
    ''' Every passage of the race for the history: the lap table without the laps that splits
    ''' have opened and no finish passage has closed yet.
    ''' </summary>
    Private Sub LireHistorique()
        ' LirePassagesConcurrents replaces the table, so the history always starts from a fresh
        ' read of the passage file.
        Me.LirePassagesConcurrents()
        If Me.DataTablePassageConcurrent Is Nothing Then Return

        ' Only rows with PiloteActif = -1 are kept even when they are not complete laps.
        For Each MonPassage As DataRow In Me.DataTablePassageConcurrent.Select("EstTourComplet='False' AND PiloteActif<>-1")
            MonPassage.Delete()
        Next
        Me.DataTablePassageConcurrent.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Leader of each lap in each group: the first competitor of the group to complete the lap.
    ''' The result replaces DataTablePassageConcurrent with one row per group and lap, numbered in
    ''' Id, and the group index in IndexTri, as CalculMiseEnPageTeteCourse reads it. The other
    ''' columns of the competitor come through IdConcurrent.
    ''' </summary>
    Private Sub LireTeteCourse()
        Dim TableTeteCourse As New DataTable
        Dim MaxTour As Object
        Dim NbTourMax As Integer
        Dim IdsGroupe As HashSet(Of Guid)
        Dim Ligne As DataRow
        Dim NumeroLigne As Integer = 0

        ' The passage table is rebuilt first, because it is replaced below and a previous call may
        ' already have replaced it.
        Me.LirePassagesConcurrents()

        TableTeteCourse.Columns.Add("Id", GetType(System.Int32))
        TableTeteCourse.Columns.Add("IndexTri", GetType(System.Int32))
        TableTeteCourse.Columns.Add("IdConcurrent", GetType(System.Guid))
        TableTeteCourse.Columns.Add("NbTour", GetType(System.Int32))
        TableTeteCourse.Columns.Add("Numero", GetType(System.String))
        TableTeteCourse.Columns.Add("TpsCumule", GetType(System.String))
        TableTeteCourse.Columns.Add("intTpsCumule", GetType(System.Int32))
        TableTeteCourse.Columns.Add("TpsTour", GetType(System.String))
        TableTeteCourse.Columns.Add("EstMeilleurTpsTour", GetType(System.Boolean))
        TableTeteCourse.Columns.Add("EstTpsTourSupprimer", GetType(System.Boolean))
        TableTeteCourse.Columns.Add("Heure", GetType(System.String))

        ' Without passages or groups the result is an empty table with this schema.
        If Me.DataTablePassageConcurrent IsNot Nothing AndAlso Me.ListRowConcurrentTri IsNot Nothing Then
            MaxTour = Me.DataTablePassageConcurrent.Compute("MAX(NbTour)", "")
            If MaxTour Is DBNull.Value Then
                NbTourMax = 0
            Else
                NbTourMax = CInt(MaxTour)
            End If

            For Groupe As Integer = 0 To Me.ListRowConcurrentTri.Count - 1
                ' A set of the group's Ids makes the membership test per passage constant-time.
                IdsGroupe = New HashSet(Of Guid)
                For Each MonConcurrent As DataSetElite.ConcurentsRow In Me.ListRowConcurrentTri(Groupe)
                    IdsGroupe.Add(MonConcurrent.Id)
                Next

                ' A lap for which no competitor of the group has a complete passage adds no row,
                ' so a group's laps can have gaps.
                For NumTour As Integer = 1 To NbTourMax
                    ' Complete laps in race order: the first one of the group leads that lap.
                    For Each MonPassage As DataRow In Me.DataTablePassageConcurrent.Select("NbTour=" & NumTour & " AND EstTourComplet='True' AND PiloteActif<>-1", "intTpsCumule")
                        If Not IdsGroupe.Contains(CType(MonPassage("Id"), Guid)) Then Continue For
                        ' Row numbers run on across groups: with 3 laps in each of two groups,
                        ' group 0 gets Ids 1 to 3 and group 1 gets Ids 4 to 6.
                        NumeroLigne += 1
                        Ligne = TableTeteCourse.NewRow
                        Ligne("Id") = NumeroLigne
                        Ligne("IndexTri") = Groupe
                        Ligne("IdConcurrent") = MonPassage("Id")
                        Ligne("NbTour") = NumTour
                        Ligne("Numero") = MonPassage("Numero")
                        Ligne("TpsCumule") = MonPassage("TpsCumule")
                        Ligne("intTpsCumule") = MonPassage("intTpsCumule")
                        Ligne("TpsTour") = MonPassage("TpsTour")
                        Ligne("EstMeilleurTpsTour") = MonPassage("EstMeilleurTpsTour")
                        Ligne("EstTpsTourSupprimer") = MonPassage("EstTpsTourSupprimer")
                        Ligne("Heure") = MonPassage("Heure")
                        TableTeteCourse.Rows.Add(Ligne)
                        Exit For
                    Next
                Next
            Next
        End If

        TableTeteCourse.AcceptChanges()
        ' DataTablePassageConcurrent now has the leader schema; code that needs the passage
        ' columns must read passages again first.
        Me.DataTablePassageConcurrent = TableTeteCourse
    End Sub

#End Region


End Class
