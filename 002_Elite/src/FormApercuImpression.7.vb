Imports Syvivex.Fonctions
Imports System.Drawing.Printing
Imports System.Globalization

Partial Public Class FormApercuImpression
    Inherits Form

#Region "Memo Passage"

    ''' <summary>
    ''' Remplir le datatable de se passage avec le passage
    ''' </summary>
    ''' <param name="MonPassage">Passage à remplir dans le datatable</param>
    ''' <param name="Tour">Tour current of the premier drapeau non chrono</param>
    ''' <param name="Precision">Précision souhaité pour les champs affichant un temps</param>
    Private Sub RemplirPassageDrapeau(ByVal MonPassage As Passage, ByVal Tour As Integer, ByVal Precision As ConversionHeure.PrecisionTemps)
        Dim Row As DataRow

        Row = DataTablePassageConcurrent.NewRow
        ' A fresh Guid means flag rows never match the Id lookups used for competitor passages.
        ' PiloteActif -1 keeps them apart from any driver.
        Row.Item("Id") = Guid.NewGuid

        Row.Item("NbTour") = Tour

        Row.Item("PiloteActif") = -1

        Row.Item("intTpsCumule") = MonPassage.TpsCumule
        ' A zero cumulative is printed as "0.000" without going through the formatter.
        If MonPassage.TpsCumule <> 0 Then
            Row.Item("TpsCumule") = ConversionHeure.FromMillseconde(MonPassage.TpsCumule, ConversionHeure.AfficherFormat.SansLesZeros, Precision)
        Else
            Row.Item("TpsCumule") = "0.000"
        End If

        'Passage avec un drapeau autre que vert
        'On rempli la colonne info un temps tour avec l'information du drapeau
        Select Case MonPassage.Drapeau
            ' Flag states with no case here leave TpsTour unset.
            Case IconesManager.EtatDrapeau.DrapeauVert
                If MonPassage.IndexChronometre = 0 Then
                    Row.Item("TpsTour") = My.Resources.lang.DrapeauVert & " : " & Row.Item("TpsCumule").ToString
                Else
                    ' A non-zero IndexChronometre adds the sector number to the label, e.g. " S2".
                    Row.Item("TpsTour") = My.Resources.lang.DrapeauVert & " S" & MonPassage.IndexChronometre & " : " & Row.Item("TpsCumule").ToString
                End If
            Case IconesManager.EtatDrapeau.DrapeauJaune
                ' When TypeClassement is 1, a yellow flag is labelled as safety car.
                If MaCourse.TypeClassement = 1 Then
                    Row.Item("TpsTour") = My.Resources.lang.SafetyCar & " : " & Row.Item("TpsCumule").ToString
                Else
                    Row.Item("TpsTour") = My.Resources.lang.DrapeauJaune & " : " & Row.Item("TpsCumule").ToString
                End If
            Case IconesManager.EtatDrapeau.DrapeauJauneChrono
                Row.Item("TpsTour") = My.Resources.lang.DrapeauJaune & " S" & MonPassage.IndexChronometre & " : " & Row.Item("TpsCumule").ToString
            Case IconesManager.EtatDrapeau.DrapeauZoneLente
                Row.Item("TpsTour") = My.Resources.lang.ZoneLente & " : " & Row.Item("TpsCumule").ToString
            Case IconesManager.EtatDrapeau.DrapeauRouge
                Row.Item("TpsTour") = My.Resources.lang.DrapeauRouge & " : " & Row.Item("TpsCumule").ToString
            Case IconesManager.EtatDrapeau.DrapeauDam
                Row.Item("TpsTour") = My.Resources.lang.DrapeauDamier & " : " & Row.Item("TpsCumule").ToString
        End Select

        'Horaire passage
        Row.Item("Heure") = MonPassage.HeurePassage

        DataTablePassageConcurrent.Rows.Add(Row)

    End Sub

    ''' <summary>
    ''' Remplir le datatable de se passage avec le passage
    ''' </summary>
    ''' <param name="MonPassage">Passage à remplir dans le datatable</param>
    ''' <param name="MonConcurrent">Détails concurrent</param>
    ''' <param name="Precision">Précision souhaité pour les champs affichant un temps</param>
    Private Sub RemplirPassage(ByVal MonPassage As Passage, ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal Precision As ConversionHeure.PrecisionTemps)
        Dim Row As DataRow
        Dim EstPiloteActif As Integer
        Dim RowTab() As DataRow
        Dim TempsCumule As Integer

        If ImprimerPassageEquipage Then
            ' Bits 4 to 7 of Info hold the driver index. Example: Info = 53 gives (53 And 240) >>
            ' 4 = 3. The index addresses the per-driver arrays of ten entries, so it must stay
            ' within 0 to 9.
            EstPiloteActif = ((MonPassage.Info) And 240) >> 4
        Else
            EstPiloteActif = 0
        End If

        'Verifier si le passage existe deja
        RowTab = DataTablePassageConcurrent.Select("Id='" & MonPassage.IdConcurrent.ToString & "' AND NbTour=" & MonPassage.NbTour)
        If RowTab.Length <> 0 Then
            Row = RowTab(0)
        Else
            Row = Nothing
        End If

        TempsCumule = Passages.ObtenirTempsCumule(MonPassage, MesCanauxChronometrage, MonConcurrent.HoraireDepart)

        'Tenir compte du decalage dans le temps du concurrent
        If Not MaCourse.DepartDecale Then
            ' For a staggered start only the passage object is shifted by the competitor's offset;
            ' the row columns below use the unshifted TempsCumule.
            MonPassage.TpsCumule = TempsCumule
        Else
            MonPassage.TpsCumule = TempsCumule - MonConcurrent.TpsDepartDecale
        End If
        If Row IsNot Nothing Then 'Passage existe
            ' Loop counter passages mark the row where a joker lap starts. With
            ' BoucleJokerAnnuleTour that row keeps its times and only the sector 1 start reference
            ' moves, so the cancelled lap gets no lap time, no flags and no completion mark.
            If MaCourse.BoucleJokerAnnuleTour AndAlso CBool(Row("EstDepartTourJoker")) Then 'ce passage était un joker qui était le début d'un tour annulé
                Row.Item("TpsCumuleInter1") = TempsCumule
                Exit Sub
            End If
            RemplirChampsIntermediaire(MonPassage, Row, MonConcurrent, Precision)
            Row.Item("Numero") = MonConcurrent.Numero
            Row.Item("PiloteActif") = EstPiloteActif

            'Methode derapage
            If MonPassage.Drapeau = IconesManager.EtatDrapeau.DrapeauMemoChrono AndAlso _
            MonPassage.Statut = Passages.EtatPassage.Memo AndAlso MonPassage.TpsTour >= 0 Then
                ' Here intTpsCumule normally still holds the previous lap's cumulative, copied in
                ' when the intermediate passage created this row, so the difference is the lap
                ' time. Example: 125000 - 62000 = 63000 ms. This must run before the cumulative is
                ' overwritten below.
                MonPassage.TpsTour = TempsCumule - CInt(Row("intTpsCumule"))
            End If

            Row.Item("intTpsCumule") = TempsCumule
            Row.Item("TpsCumule") = ConversionHeure.FromMillseconde(TempsCumule, ConversionHeure.AfficherFormat.SansLesZeros, Precision)
            If MonPassage.TpsTour >= 0 Then
                'Cas boucle +,- 3 : On affiche temps cumulé au lieu du temps de la boucle pour le premier tour
                If MaCourse.MAC3 AndAlso MonPassage.NbTour >= 2 AndAlso MonPassage.NbTour <= 3 Then
                    Row.Item("intTpsTour") = TempsCumule - MonConcurrent.TpsDepartDecale
                    Row.Item("TpsTour") = ConversionHeure.FromMillseconde(TempsCumule - MonConcurrent.TpsDepartDecale, ConversionHeure.AfficherFormat.SansLesZeros, Precision)
                Else
                    Row.Item("intTpsTour") = MonPassage.TpsTour
                    ' A zero lap time leaves the text already in the row, "-" when an intermediate
                    ' passage created it.
                    If MonPassage.TpsTour > 0 Then
                        Row.Item("TpsTour") = ConversionHeure.FromMillseconde(MonPassage.TpsTour, ConversionHeure.AfficherFormat.SansLesZeros, Precision)
                    End If
                End If
            Else
                ' A negative lap time marks a pit passage.
                Row.Item("intTpsTour") = 0
                Row.Item("TpsTour") = MesIntitulesChamps("AbreviationPassageEntreeStand")
            End If
            Row.Item("Heure") = MonPassage.HeurePassage.ToLongTimeString
            Row.Item("TpsCumuleInter1") = TempsCumule

            ' Best-lap flags are never set in MAC3 races.
            If MonPassage.TpsTour = MonConcurrent.MeilleurTour AndAlso Not MaCourse.MAC3 Then
                Row.Item("EstMeilleurTpsTour") = True
            Else
                Row.Item("EstMeilleurTpsTour") = False
            End If

            If MonPassage.Statut = Passages.EtatPassage.Jouker Then
                Row.Item("EstTpsTourSupprimer") = True
            Else
                Row.Item("EstTpsTourSupprimer") = False
            End If

            'indiquer que le tour est complet
            Row.Item("EstTourComplet") = True

        Else 'Affectation des valeurs au row

            Row = DataTablePassageConcurrent.NewRow
            Row.Item("Id") = MonPassage.IdConcurrent
            Row.Item("NbTour") = MonPassage.NbTour
            Row.Item("Numero") = MonConcurrent.Numero

            Row.Item("PiloteActif") = EstPiloteActif

            'Méthode dérapage
            If MonPassage.Drapeau = IconesManager.EtatDrapeau.DrapeauMemoChrono AndAlso MonPassage.Statut = Passages.EtatPassage.Memo Then
                ' The previous lap row supplies the cumulative for the slip method. Without that
                ' row TpsTour stays as received.
                RowTab = DataTablePassageConcurrent.Select("Id='" & MonPassage.IdConcurrent.ToString & "' AND NbTour=" & (MonPassage.NbTour - 1))
                If RowTab.Length <> 0 Then
                    MonPassage.TpsTour = TempsCumule - CInt(RowTab(0).Item("intTpsCumule"))
                End If
            End If
            Row.Item("intTpsCumule") = TempsCumule
            Row.Item("TpsCumule") = ConversionHeure.FromMillseconde(TempsCumule, ConversionHeure.AfficherFormat.SansLesZeros, Precision)
            If MonPassage.TpsTour >= 0 Then
                Row.Item("intTpsTour") = MonPassage.TpsTour
                Row.Item("TpsTour") = ConversionHeure.FromMillseconde(MonPassage.TpsTour, ConversionHeure.AfficherFormat.SansLesZeros, Precision)
            ElseIf MonPassage.TpsTour = -1 Then
                Row.Item("intTpsTour") = 0
                Row.Item("TpsTour") = MesIntitulesChamps("AbreviationPassageEntreeStand")
            Else
                Row.Item("intTpsTour") = 0
                Row.Item("TpsTour") = MesIntitulesChamps("AbreviationPassageSortieStand")
            End If
            Row.Item("Heure") = MonPassage.HeurePassage.ToLongTimeString

            If MonPassage.TpsTour = MonConcurrent.MeilleurTour AndAlso Not MaCourse.MAC3 Then
                Row.Item("EstMeilleurTpsTour") = True
            Else
                Row.Item("EstMeilleurTpsTour") = False
            End If
            If MonPassage.Statut = Passages.EtatPassage.Jouker Then
                Row.Item("EstTpsTourSupprimer") = True
            Else
                Row.Item("EstTpsTourSupprimer") = False
            End If
            Row.Item("TpsCumuleInter1") = TempsCumule
            If Not (MaCourse.BoucleJokerAnnuleTour AndAlso CBool(Row.Item("EstDepartTourJoker"))) Then
                Row.Item("EstTourComplet") = True
            End If
            DataTablePassageConcurrent.Rows.Add(Row)
        End If
    End Sub

    ''' <summary>
    ''' Remplir le datatable de se passage avec le passage où le canal est CompteurBoucle
    ''' </summary>
    ''' <param name="MonPassage">Passage à remplir dans le datatable</param>
    ''' <param name="MonConcurrent">Détails concurrent</param>
    ''' <param name="Precision">Précision souhaité pour les champs affichant un temps</param>
    Private Sub RemplirPassageCompteurBoucle(ByVal MonPassage As Passage, ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal Precision As ConversionHeure.PrecisionTemps)
        Dim RowTab() As DataRow
        Dim CompteurBoucle As Integer

        ' With Type2Canaux3Boucles the counter goes on the current lap row; otherwise it goes on
        ' NbTour + 1, the lap in progress created by intermediate passages. If no row exists the
        ' loop passage is not counted. The column must hold a number, because DBNull would make
        ' CType throw.
        If MesCanauxChronometrage.Type = ClassAutoCanalRadio.Type2Canaux3Boucles Then
            RowTab = DataTablePassageConcurrent.Select("Id='" & MonPassage.IdConcurrent.ToString & _
                                                       "' AND NbTour=" & MonPassage.NbTour.ToString)
        Else
            RowTab = DataTablePassageConcurrent.Select("Id='" & MonPassage.IdConcurrent.ToString & _
                                                       "' AND NbTour=" & (MonPassage.NbTour + 1).ToString)
        End If
        If RowTab.Length <> 0 Then
            CompteurBoucle = CType(RowTab(0).Item("CompteurBoucle"), Integer)
            CompteurBoucle += 1 'on ajoute un tour compté
            RowTab(0).Item("CompteurBoucle") = CompteurBoucle
        End If
        ' RemplirPassage reads this mark later to skip the cancelled lap.
        If MaCourse.BoucleJokerAnnuleTour Then  'pour indiquer la ligne où le joker annule le temps
            RowTab = DataTablePassageConcurrent.Select("Id='" & MonPassage.IdConcurrent.ToString & _
                                                       "' AND NbTour=" & MonPassage.NbTour.ToString)
            If RowTab.Length <> 0 Then
                RowTab(0).Item("EstDepartTourJoker") = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Remplir le datatable de se passage avec le passage où le canal est Stand
    ''' </summary>
    ''' <param name="MonPassage">Passage à remplir dans le datatable</param>
    ''' <param name="MonConcurrent">Détails concurrent</param>
    ''' <param name="Precision">Précision souhaité pour les champs affichant un temps</param>
    Private Sub RemplirPassageStand(ByVal MonPassage As Passage, ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal Precision As ConversionHeure.PrecisionTemps)
        Dim PassageEquipier As Boolean
        Dim EstPiloteActif As Integer
        Dim MonRow As DataRow
        Dim MonRow2 As DataRow
        Dim RowTab() As DataRow
        Dim Value As Object
        Dim EntreeStand As Integer
        Dim SortieStand As Integer
        Dim TpsCumule As Integer
        Dim TableauBrut(9) As Integer
        Dim TableauTab() As Integer

        PassageEquipier = MesCanauxChronometrage.MonCanalChronometrage(NumCanal.Stand).EstEgal(MonPassage.MonCanalChronometrage)

        TpsCumule = Passages.ObtenirTempsCumule(MonPassage, MesCanauxChronometrage, MonConcurrent.HoraireDepart)
        If ImprimerPassageEquipage Then
            EstPiloteActif = ((MonPassage.Info) And 240) >> 4
        Else
            EstPiloteActif = 0
        End If

        ' A passage on the stand channel is a pit exit; any other passage handled here is a pit
        ' entry.
        If Not PassageEquipier Then  'Si le passage n'est pas l'équipier alors c'est une entrée stand si non, une sortie stand
            'Creation d'un passage
            MonRow = DataTablePassageConcurrent.NewRow
            MonRow.Item("Id") = MonPassage.IdConcurrent
            MonRow.Item("NbTour") = MonPassage.NbTour

            MonRow.Item("PiloteActif") = EstPiloteActif

            MonRow.Item("intTpsCumule") = TpsCumule
            MonRow.Item("TpsCumule") = ConversionHeure.FromMillseconde(TpsCumule, ConversionHeure.AfficherFormat.SansLesZeros, Precision)
            MonRow.Item("intEntreeStand") = TpsCumule
            MonRow.Item("EntreeStand") = ConversionHeure.FromMillseconde(TpsCumule, ConversionHeure.AfficherFormat.SansLesZeros, Precision)
            MonRow.Item("Heure") = MonPassage.HeurePassage.ToLongTimeString

            'Determiner si equipier est entrer avant tour en sortie de stand
            'S'il a fait deux tours de piste consecutif Entrée stand - Sortie stand - Entrée stand - Sortie stand
            Value = DataTablePassageConcurrent.Compute("MAX(intSortieStand)", "Id='" & MonPassage.IdConcurrent.ToString & "'")
            ' Compute returns DBNull when no row of this competitor has a value, which counts as
            ' 0.
            If Value Is DBNull.Value Then
                SortieStand = 0
            Else
                SortieStand = CType(Value, Integer)
            End If
            Value = DataTablePassageConcurrent.Compute("MAX(intEntreeStand)", "Id='" & MonPassage.IdConcurrent.ToString & "'")
            If Value Is DBNull.Value Then
                EntreeStand = 0
            Else
                EntreeStand = CType(Value, Integer)
            End If

            ' Whichever is more recent, the last exit or the last entry, decides which row is the
            ' previous pit event.
            If SortieStand > EntreeStand Then
                'Le Dernier passage saisie était un passage stand sortie donc avant tour
                RowTab = DataTablePassageConcurrent.Select("Id='" & MonPassage.IdConcurrent.ToString & "'", "intSortieStand DESC")
            Else
                'Le Dernier passage qui vient d'être saisie était un passage stand entrée donc après tour                
                RowTab = DataTablePassageConcurrent.Select("Id='" & MonPassage.IdConcurrent.ToString & "'", "intEntreeStand DESC")
            End If
            If RowTab.Length <> 0 Then
                If Not ConcurrentsTempsTotalPiste.ContainsKey(MonConcurrent.Id) Then
                    ConcurrentsTempsTotalPiste.Add(MonConcurrent.Id, TableauBrut)
                End If
                ' MonRow is added only at the end of this branch, so the searches above never see
                ' it and RowTab(0) is the previous pit row. Example: a previous exit at 300000 ms
                ' and this entry at 480000 ms give a track stint of 180000 ms, credited to the
                ' active driver.
                EntreeStand = CInt(MonRow.Item("intEntreeStand"))
                SortieStand = CInt(RowTab(0).Item("intSortieStand"))
                ' If that row has no exit recorded, the stint is measured from its entry.
                If SortieStand = 0 Then
                    SortieStand = CInt(RowTab(0).Item("intEntreeStand"))
                End If
                TableauTab = ConcurrentsTempsTotalPiste.Item(MonConcurrent.Id)
                TableauTab(EstPiloteActif) = TableauTab(EstPiloteActif) + (EntreeStand - SortieStand)
                'TpsPiste = Entrée Stand - Sortie stand                
                MonRow.Item("TpsPiste") = ConversionHeure.FromMillseconde(EntreeStand - SortieStand, ConversionHeure.AfficherFormat.SansLesZeros, Precision)

                ' When the driver changes across a pit stop, a second row repeats the previous
                ' stop under the new driver, with the entry in brackets. Its stand time goes to
                ' the new driver's total. The previous row's exit and stand time are then blanked
                ' so that stop is printed only once.
                If ImprimerPassageEquipage AndAlso CInt(MonRow.Item("PiloteActif")) <> CInt(RowTab(0).Item("PiloteActif")) Then

                    MonRow2 = DataTablePassageConcurrent.NewRow
                    MonRow2.Item("Id") = RowTab(0).Item("Id")
                    MonRow2.Item("NbTour") = RowTab(0).Item("NbTour")
                    MonRow2.Item("Position") = RowTab(0).Item("Position")
                    MonRow2.Item("PiloteActif") = EstPiloteActif

                    MonRow2.Item("intTpsCumule") = RowTab(0).Item("intTpsCumule")
                    MonRow2.Item("TpsCumule") = RowTab(0).Item("TpsCumule")

                    MonRow2.Item("intEntreeStand") = RowTab(0).Item("intEntreeStand")
                    MonRow2.Item("EntreeStand") = "(" & RowTab(0).Item("EntreeStand").ToString & ")"
                    MonRow2.Item("intSortieStand") = RowTab(0).Item("intSortieStand")
                    MonRow2.Item("SortieStand") = RowTab(0).Item("SortieStand").ToString
                    MonRow2.Item("TpsStand") = ConversionHeure.FromMillseconde(CInt(RowTab(0).Item("intSortieStand")) - CInt(RowTab(0).Item("intEntreeStand")), ConversionHeure.AfficherFormat.SansLesZeros, Precision)
                    If Not ConcurrentsTempsTotalStand.ContainsKey(MonConcurrent.Id) Then
                        ConcurrentsTempsTotalStand.Add(MonConcurrent.Id, New Integer(9) {})
                    End If
                    TableauTab = ConcurrentsTempsTotalStand.Item(MonConcurrent.Id)
                    TableauTab(EstPiloteActif) = TableauTab(EstPiloteActif) + (CInt(RowTab(0).Item("intSortieStand")) - CInt(RowTab(0).Item("intEntreeStand")))

                    MonRow2.Item("Heure") = RowTab(0).Item("Heure")

                    'Boucle initial pour ne pas afficher temps stand sur la dernière entrée stand
                    RowTab(0).Item("intSortieStand") = 0
                    RowTab(0).Item("SortieStand") = ""
                    RowTab(0).Item("TpsStand") = ""

                    DataTablePassageConcurrent.Rows.Add(MonRow2)
                End If
            Else 'Dernier passage entrée stand donc après tour
                ' On the competitor's first pit entry, the whole cumulative time up to it counts
                ' as track time.
                If Not ConcurrentsTempsTotalPiste.ContainsKey(MonConcurrent.Id) Then
                    ConcurrentsTempsTotalPiste.Add(MonConcurrent.Id, TableauBrut)
                End If
                EntreeStand = CInt(MonRow.Item("intEntreeStand"))
                TableauTab = ConcurrentsTempsTotalPiste.Item(MonConcurrent.Id)
                TableauTab(EstPiloteActif) = TableauTab(EstPiloteActif) + EntreeStand

                MonRow.Item("TpsPiste") = ConversionHeure.FromMillseconde(EntreeStand, ConversionHeure.AfficherFormat.SansLesZeros, Precision)

            End If

            DataTablePassageConcurrent.Rows.Add(MonRow)
        Else
            'Le passage est l'equipier / Il s'agit d'une sortie stand
            RowTab = DataTablePassageConcurrent.Select("Id='" & MonPassage.IdConcurrent.ToString _
                                                       & "' AND NbTour=" & MonPassage.NbTour, "intEntreeStand DESC")
            If RowTab.Length <> 0 Then
                RowTab(0).Item("intSortieStand") = TpsCumule
                RowTab(0).Item("SortieStand") = ConversionHeure.FromMillseconde(TpsCumule, ConversionHeure.AfficherFormat.SansLesZeros, Precision)
                RowTab(0).Item("TpsStand") = ConversionHeure.FromMillseconde(TpsCumule - CInt(RowTab(0).Item("intEntreeStand")), ConversionHeure.AfficherFormat.SansLesZeros, Precision)
                If Not ConcurrentsTempsTotalStand.ContainsKey(MonConcurrent.Id) Then
                    ConcurrentsTempsTotalStand.Add(MonConcurrent.Id, TableauBrut)
                End If
                ' Only driver 0 is credited here. Stand time for other drivers is added when the
                ' driver change row is built on the next entry.
                If EstPiloteActif = 0 Then
                    TableauTab = ConcurrentsTempsTotalStand.Item(MonConcurrent.Id)
                    TableauTab(EstPiloteActif) = TableauTab(EstPiloteActif) + (TpsCumule - CInt(RowTab(0).Item("intEntreeStand")))
                End If

            Else
                'Aucune entrée dans el tour en cours
                MonRow = DataTablePassageConcurrent.NewRow
                ' An exit with no entry in this lap gets its own row, with no stand time.
                MonRow.Item("Id") = MonPassage.IdConcurrent
                MonRow.Item("NbTour") = MonPassage.NbTour
                MonRow.Item("PiloteActif") = EstPiloteActif
                MonRow.Item("intTpsCumule") = TpsCumule
                MonRow.Item("TpsCumule") = ConversionHeure.FromMillseconde(TpsCumule, ConversionHeure.AfficherFormat.SansLesZeros, Precision)
                MonRow.Item("intSortieStand") = TpsCumule
                MonRow.Item("SortieStand") = ConversionHeure.FromMillseconde(TpsCumule, ConversionHeure.AfficherFormat.SansLesZeros, Precision)
                MonRow.Item("Heure") = MonPassage.HeurePassage.ToLongTimeString
                DataTablePassageConcurrent.Rows.Add(MonRow)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Remplir le datatable de se passage avec le passage où le canal est un canal intermédiare
    ''' </summary>
    ''' <param name="MonPassage">Passage à remplir dans le datatable</param>
    ''' <param name="MonConcurrent">Détails concurrent</param>
    ''' <param name="Precision">Précision souhaité pour les champs affichant un temps</param>
    Private Sub RemplirPassageIntermediaire(ByVal MonPassage As Passage, ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal Precision As ConversionHeure.PrecisionTemps)
        Dim j As Integer
        Dim Column As Integer
        Dim EstPiloteActif As Integer
        Dim LigneConcurrentSuivant As DataRow
        Dim LigneConcurrentCourant As DataRow
        Dim RowTab() As DataRow
        Dim TempsCumule As Integer

        If ImprimerPassageEquipage Then
            EstPiloteActif = ((MonPassage.Info) And 240) >> 4
        Else
            EstPiloteActif = 0
        End If

        TempsCumule = Passages.ObtenirTempsCumule(MonPassage, MesCanauxChronometrage, MonConcurrent.HoraireDepart)

        'Verifier si le passage existe deja
        RowTab = DataTablePassageConcurrent.Select("Id='" & MonPassage.IdConcurrent.ToString & "' AND NbTour=" & (MonPassage.NbTour + 1).ToString)
        If RowTab.Length <> 0 Then
            LigneConcurrentSuivant = RowTab(0)
        Else
            LigneConcurrentSuivant = Nothing
        End If
        RowTab = DataTablePassageConcurrent.Select("Id='" & MonPassage.IdConcurrent.ToString & "' AND NbTour=" & MonPassage.NbTour)
        If RowTab.Length <> 0 Then
            LigneConcurrentCourant = RowTab(0)
        Else
            LigneConcurrentCourant = Nothing
        End If

        'Creation d'un tour en cours
        If MonPassage.NbTour > 0 OrElse (MonPassage.NbTour = 0 AndAlso (LigneConcurrentCourant IsNot Nothing OrElse MaCourse.Compter1erTourComplet)) Then
            'Si c'est le premier inter on créer un tour
            If LigneConcurrentSuivant Is Nothing Then
                LigneConcurrentSuivant = DataTablePassageConcurrent.NewRow
                LigneConcurrentSuivant.Item("Id") = MonPassage.IdConcurrent
                LigneConcurrentSuivant.Item("NbTour") = MonPassage.NbTour + 1

                'Reprendre les donnee du precedent tour
                If LigneConcurrentCourant Is Nothing Then
                    LigneConcurrentSuivant.Item("intTpsCumule") = 0
                    LigneConcurrentSuivant.Item("TpsCumuleInter1") = 0
                Else
                    LigneConcurrentSuivant.Item("intTpsCumule") = LigneConcurrentCourant.Item("intTpsCumule")
                    ' Carrying the previous row forward gives a sector that starts at the finish
                    ' line (TpsCumuleInter1) its start time. Older values fail the check against
                    ' intTpsCumule in RemplirChampsIntermediaire.
                    For j = 1 To 45
                        LigneConcurrentSuivant.Item("TpsCumuleInter" & j.ToString) = LigneConcurrentCourant.Item("TpsCumuleInter" & j.ToString)
                    Next
                End If

                LigneConcurrentSuivant.Item("TpsCumule") = "-"
                ' In MAC3 races the previous lap's text is kept until the finish passage fills the
                ' row.
                If LigneConcurrentCourant Is Nothing OrElse Not MaCourse.MAC3 Then
                    LigneConcurrentSuivant.Item("TpsTour") = "-"
                Else
                    LigneConcurrentSuivant.Item("TpsTour") = LigneConcurrentCourant.Item("TpsTour")
                End If
                LigneConcurrentSuivant.Item("EstMeilleurTpsTour") = False
                LigneConcurrentSuivant.Item("Heure") = "-"

                DataTablePassageConcurrent.Rows.Add(LigneConcurrentSuivant)
            ElseIf MaCourse.BoucleJokerAnnuleTour Then 'Le Tour suivant existe déjà, donc le joker est le premier passage de la boucle
                If LigneConcurrentCourant Is Nothing Then 'Si le joker est le tout premier passage du document, on initialise le reste à zéro
                    LigneConcurrentSuivant.Item("intTpsCumule") = 0
                    LigneConcurrentSuivant.Item("TpsCumuleInter1") = 0
                Else 'Le joker n'est pas le tout premier passage, on copie les données du tour en cours dans le tour suivant
                    LigneConcurrentSuivant.Item("intTpsCumule") = LigneConcurrentCourant.Item("intTpsCumule")
                    LigneConcurrentSuivant.Item("TpsCumuleInter1") = LigneConcurrentCourant.Item("TpsCumuleInter1")
                End If
            End If

            Column = MesCanauxChronometrage.ObtenirNumInfo(MonPassage.MonCanalChronometrage)
            ' -1 means the channel has no intermediate column, so the passage is not recorded.
            If Column <> -1 Then
                LigneConcurrentSuivant.Item("TpsCumuleInter" & Column) = TempsCumule
                RemplirChampsIntermediaire(MonPassage, LigneConcurrentSuivant, MonConcurrent, Precision)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Remplir le datatable de se passage avec les champs intermédiaires
    ''' </summary>
    ''' <param name="MonPassage">Passage à remplir dans le datatable</param>
    ''' <param name="RowPassageConcurrent">Datarow à remplir</param>
    ''' <param name="MonConcurrent">Détails concurrent</param>
    ''' <param name="Precision">Précision souhaité pour les champs affichant un temps</param>
    Private Sub RemplirChampsIntermediaire(ByVal MonPassage As Passage, ByVal RowPassageConcurrent As DataRow, ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal Precision As ConversionHeure.PrecisionTemps)
        Dim j As Integer
        Dim Column As Integer
        Dim Tps As Integer
        Dim TempsCumule As Integer

        ' Up to ten sectors are checked. Each sector whose end matches this passage, directly or
        ' through the other loop of a double input, gets a time or a speed in Inter1 to Inter10.
        TempsCumule = Passages.ObtenirTempsCumule(MonPassage, MesCanauxChronometrage, MonConcurrent.HoraireDepart)

        'A partir du passage
        For j = 0 To 9
            'Verifier si canal fin du secteur correspond au canal image
            If MesCanauxChronometrage.MesCanauxSecteur1(j).CanalFin.EstEgal(MonPassage.MonCanalChronometrage) Then
                If MesCanauxChronometrage.MesCanauxSecteur1(j).CanalDebut.Canal <> 255 Then
                    Column = MesCanauxChronometrage.ObtenirNumInfo(MesCanauxChronometrage.MesCanauxSecteur1(j).CanalDebut)
                Else
                    Column = 45 'Col est l'index de la table BDcourses intertox, si canaldebut = 255 cela signifie que l'on a un chrono type  linge
                End If
            ElseIf MesCanauxChronometrage.Type = ClassAutoCanalRadio.Type1Canal3Bouches AndAlso _
            MesCanauxChronometrage.MonCanalChronometrage(2).EstEgal(MonPassage.MonCanalChronometrage) AndAlso _
            MesCanauxChronometrage.MesCanauxSecteur1(j).CanalFin.EstEgal(MesCanauxChronometrage.MonCanalChronometrage(1)) Then
                'Mise en place de la double saisie cas [courses motos] 
                'Le deuxieme canal du boucle effectue la même action qu'un canal fin.                
                If MesCanauxChronometrage.MesCanauxSecteur1(j).CanalDebut.Canal <> 255 Then
                    Column = MesCanauxChronometrage.ObtenirNumInfo(MesCanauxChronometrage.MesCanauxSecteur1(j).CanalDebut)
                Else
                    Column = 45 'Col est l'index de la table BDcourses intertox, si canaldebut = 255 cela signifie que l'on a un chrono type  linge
                End If
            ElseIf MesCanauxChronometrage.Type = ClassAutoCanalRadio.Type1Canal3Bouches AndAlso _
            MesCanauxChronometrage.MonCanalChronometrage(0).EstEgal(MonPassage.MonCanalChronometrage) AndAlso _
            MesCanauxChronometrage.MesCanauxSecteur1(j).CanalFin.EstEgal(MesCanauxChronometrage.MonCanalChronometrage(1)) Then
                'Mise en place de la double saisie cas [coursemoto]
                'Le troisiemem canal du boucle effectue la même action qu'un canal debut.                    
                If MesCanauxChronometrage.MesCanauxSecteur1(j).CanalDebut.Canal <> 255 Then
                    Column = MesCanauxChronometrage.ObtenirNumInfo(MesCanauxChronometrage.MesCanauxSecteur1(j).CanalDebut)
                Else
                    Column = 45 'Col est l'index de la table BDcourses intertox, si canaldebut = 255 cela signifie que l'on a un chrono type  linge
                End If
            ElseIf MesCanauxChronometrage.Type = ClassAutoCanalRadio.Type2Canaux3Boucles AndAlso _
            MesCanauxChronometrage.MonCanalChronometrage(1).EstEgal(MonPassage.MonCanalChronometrage) AndAlso _
            MesCanauxChronometrage.MesCanauxSecteur1(j).CanalFin.EstEgal(MesCanauxChronometrage.MonCanalChronometrage(0)) Then
                'Mise en place de la double saisie cas [coursemoto]
                'Le deuxieme canal du boucle effectue la même action qu'un canal debut.                    
                If MesCanauxChronometrage.MesCanauxSecteur1(j).CanalDebut.Canal <> 255 Then
                    Column = MesCanauxChronometrage.ObtenirNumInfo(MesCanauxChronometrage.MesCanauxSecteur1(j).CanalDebut)
                Else
                    Column = 45 'Col est l'index de la table BDcourses intertox, si canaldebut = 255 cela signifie que l'on a un chrono type  linge
                End If
            ElseIf MesCanauxChronometrage.Type = ClassAutoCanalRadio.Type1Canal2Bouches AndAlso MesCanauxChronometrage.MesCanauxSecteur2(j).CanalFin.EstEgal(MonPassage.MonCanalChronometrage) Then
                'Mise en place de la double saisie
                'Le deuxieme canal du boucle effectue la même action qu'un canal debut.                   
                If MesCanauxChronometrage.MesCanauxSecteur2(j).CanalDebut.Canal <> 255 Then
                    Column = MesCanauxChronometrage.ObtenirNumInfo(MesCanauxChronometrage.MesCanauxSecteur2(j).CanalDebut)
                Else
                    Column = 45 'Col est l'index de la table BDcourses intertox, si canaldebut = 255 cela signifie que l'on a un chrono type  linge
                End If
            Else
                Column = -1
            End If
            If Column <> -1 Then
                If Column <> 45 Then
                    ' A start cumulative below the row's intTpsCumule was taken before this lap
                    ' began and is not used, and 2000000000 then stands for an infinite time.
                    ' Example: with a row cumulative of 30000, a start at 40000 and this passage
                    ' at 55500, the result is 15500 ms.
                    If Integer.TryParse(RowPassageConcurrent.Item("TpsCumuleInter" & Column).ToString, Tps) AndAlso
                    Tps >= CInt(RowPassageConcurrent.Item("intTpsCumule")) Then 'Si premier inter est un canal debut, et qu'il y avait déjà eu un passage
                        Tps = TempsCumule - Tps
                        If Tps <= 0 Then
                            Tps = Constantes.TEMPS_MAX
                        End If
                    Else     'Sinon le temps est infini
                        Tps = Constantes.TEMPS_MAX
                    End If
                Else
                    ' Column 45 means the sector runs from the competitor's start. ".000" is
                    ' literal in a DateTime format, so the start time counts in whole seconds.
                    Tps = ConversionHeure.ToMilliseconde(MonConcurrent.HoraireDepart.ToString("HH:mm:ss.000"))
                    Tps = TempsCumule - Tps
                    If Tps <= 0 Then
                        Tps = Constantes.TEMPS_MAX
                    End If
                End If
                'saving speed
                Dim VitesseCalcule As Single
                If MesCanauxChronometrage.MesCanauxSecteur1(j).Distance = 0 Then  'Temps intermediaire
                    ' In MAC3 races, on laps 1 and 2 the sector column shows the time since the
                    ' staggered start instead of the sector time.
                    If MaCourse.MAC3 AndAlso MonPassage.NbTour >= 1 AndAlso MonPassage.NbTour <= 2 Then
                        Tps = TempsCumule - MonConcurrent.TpsDepartDecale
                    End If
                    RowPassageConcurrent.Item("Inter" & (j + 1).ToString) = ConversionHeure.FromMillseconde(Tps, ConversionHeure.AfficherFormat.SansLesZeros, Precision) 'Sauvegarde temps en seconde pour comparer
                    RowPassageConcurrent.Item("intInter" & (j + 1).ToString) = Tps

                    If Tps = CInt(MonConcurrent.Item("MeilleurInter" & (j + 1).ToString)) AndAlso
                    Not MaCourse.MAC3 Then
                        RowPassageConcurrent.Item("EstMeilleurInter" & (j + 1).ToString) = True
                    Else
                        RowPassageConcurrent.Item("EstMeilleurInter" & (j + 1).ToString) = False
                    End If
                Else     'vitesse 
                    If Tps <> Constantes.TEMPS_MAX AndAlso Tps <> 0 Then
                        ' Distance times 3600 is divided by milliseconds. Example: 100 over 3600
                        ' ms gives 100.0, which is km/h when the distance is in metres. Speeds
                        ' outside the displayed range drop to 0 and print as "-".
                        VitesseCalcule = CSng(MesCanauxChronometrage.MesCanauxSecteur1(j).Distance * 3600 / Tps)
                        If VitesseCalcule < MesCanauxChronometrage.VitesseMinAffichee OrElse
                        VitesseCalcule > MesCanauxChronometrage.VitesseMaxAffichee Then
                            VitesseCalcule = 0
                        End If
                    Else
                        VitesseCalcule = 0
                    End If
                    If VitesseCalcule <> 0 Then
                        RowPassageConcurrent.Item("Inter" & (j + 1).ToString) = Conversion.Tronquer(VitesseCalcule, 1).ToString("0.0", CultureInfo.InvariantCulture)
                        RowPassageConcurrent.Item("intInter" & (j + 1).ToString) = VitesseCalcule
                    Else
                        RowPassageConcurrent.Item("Inter" & (j + 1).ToString) = "-"
                        ' A zero here keeps a dropped speed from matching a stored best speed
                        ' below.
                        RowPassageConcurrent.Item("intInter" & (j + 1).ToString) = 0
                    End If

                    'MeilleurInter stocké en 1/100 avec un signe -
                    If CInt(MonConcurrent.Item("MeilleurInter" & (j + 1).ToString)) = -CInt(Math.Floor(VitesseCalcule * 100)) AndAlso Not MaCourse.MAC3 Then
                        RowPassageConcurrent.Item("EstMeilleurInter" & (j + 1).ToString) = True
                    Else
                        RowPassageConcurrent.Item("EstMeilleurInter" & (j + 1).ToString) = False
                    End If
                End If
            End If
        Next
    End Sub
#End Region
End Class
