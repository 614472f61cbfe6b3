Partial Public Class FormApercuImpression
    Inherits System.Windows.Forms.Form

    '===================================================================================
    'Déclaration des variables
    '===================================================================================

    '===================================================================================

    ''' <summary>
    ''' Splits competitors into blocks of InfoNbColonnes columns, and each block's height follows
    ''' its longest lap list. For each page, ListRowConcurrentTriPage gets the rows and
    ''' ListDebutTourTriPage gets pairs (first lap index, last lap index), one pair per block.
    ''' </summary>
    Private Sub CalculMiseEnPagePassagesTabulaire(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim i As Integer
        Dim InfoContinue As Boolean
        Dim Position As Integer
        Dim NombreMaxLignesPage As Integer
        Dim ListRowConcurrent As List(Of DataSetElite.ConcurentsRow)
        Dim ListDebutTour As List(Of Integer)
        Dim NbLignesTypeTransfert As Integer
        Dim NbLignesTransferees As Integer
        Dim NombreMaxTourPrecedent As Integer
        Dim LigneTour As Integer
        Dim NombreLigneTour As Integer
        Dim InfoPremierPassage As Boolean
        Dim LigneRowConcurrent() As DataSetElite.ConcurentsRow
        Dim SizeF As SizeF
        Dim RowsAffichage As Object
        Dim ScreenWorkArea As System.Drawing.Rectangle = Screen.PrimaryScreen.WorkingArea

        '   Spécification de l'aspect de la datagridview en fonction de l'espace visible (écran) et de l'espace imprimable (page)                    

        If Me.PrintDocument.DefaultPageSettings.Landscape = False Then
            ' LargeurPage is in hundredths of an inch and is converted to screen pixels, e.g. 750
            ' * 96 / 100 = 720 pixels.
            Me.dgvApercu.Width = CInt(Me.LargeurPage * Me.DpiX / 100)
            Me.dgvApercu.Left = (ScreenWorkArea.Width - Me.dgvApercu.Width) \ 2
            Me.dgvApercu.Top = CInt(Me.PosYMin / 100 * Me.DpiY) + Me.ToolStrip1.Height + 6
            ' The grid is given only its header height, so just the column headers show on screen.
            Me.dgvApercu.Height = Me.dgvApercu.ColumnHeadersHeight
            Me.dgvApercu.ScrollBars = ScrollBars.None
        Else
            If ScreenWorkArea.Width >= Me.LargeurPage Then
                Me.dgvApercu.Width = CInt(Me.LargeurPage * Me.DpiX / 100)
                Me.dgvApercu.Left = (ScreenWorkArea.Width - Me.dgvApercu.Width) \ 2
                Me.dgvApercu.Height = Me.dgvApercu.ColumnHeadersHeight
                Me.dgvApercu.ScrollBars = ScrollBars.None
            Else
                Me.dgvApercu.Left = CInt(Me.PosXMin / 100 * Me.DpiX) + 10
                Me.dgvApercu.Width = ScreenWorkArea.Width - Me.dgvApercu.Left - 20
                Me.dgvApercu.Height = Me.dgvApercu.ColumnHeadersHeight + 10
                Me.dgvApercu.ScrollBars = ScrollBars.Horizontal
            End If

            If ScreenWorkArea.Height >= e.MarginBounds.Height Then
                ' The page height is centred between the tool strip and the status strip, then
                ' shifted down by the top margin.
                Me.dgvApercu.Top = (ScreenWorkArea.Height - e.MarginBounds.Height - Me.ToolStrip1.Height - Me.StatusStrip.Height) \ 2 + Me.ToolStrip1.Height + CInt(Me.PosYMin / 100 * Me.DpiY)
            Else
                Me.dgvApercu.Top = CInt(Me.PosYMin / 100 * Me.DpiY) + Me.ToolStrip1.Height + 6
            End If
        End If

        '   Calcul de la hauteur d'une ligne 

        Me.HauteurLigne = 0
        For i = 0 To Me.dgvApercu.ColumnCount - 1
            ' Rows are measured in bold underline so that the tallest styled text still fits. The
            ' zoom is applied after the loop.
            SizeF = e.Graphics.MeasureString("Anything", New Font(Me.dgvApercu.Columns(i).DefaultCellStyle.Font, FontStyle.Bold Or FontStyle.Underline))
            If SizeF.Height > Me.HauteurLigne Then
                Me.HauteurLigne = SizeF.Height
                Me.StatutFont = New Font(Me.dgvApercu.Columns(i).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(i).DefaultCellStyle.Font.Size * Me.ZoomImpression, FontStyle.Bold)
            End If
        Next i
        Me.HauteurLigne = HauteurLigne * Me.ZoomImpression

        '   Calcul du nombre de lignes par page

        NombreMaxLignesPage = CInt(Math.Floor((Me.PosYMax - Me.PosYMin) / Me.HauteurLigne))

        '   Affectation des lignes par page pour les passages

        Me.NbPagesTotal = 0

        ListRowConcurrent = New List(Of DataSetElite.ConcurentsRow)
        ListDebutTour = New List(Of Integer)

        If Me.ListRowConcurrentTri Is Nothing = False Then
            ListRowConcurrentTriPage = New List(Of DataSetElite.ConcurentsRow())
            Me.ListDebutTourTriPage = New List(Of Integer())

            NbLignesTypeTransfert = NombreMaxLignesPage
            InfoPremierPassage = True
            NombreMaxTourPrecedent = 0

            LigneTour = 0

            For i = 0 To Me.ListRowConcurrentTri(0).Length - 1

                ' A DBNull result counts as zero laps for the competitor.
                RowsAffichage = Me.DataTablePassageConcurrent.Compute("Count(NbTour)", "Id='" & Me.ListRowConcurrentTri(0)(i).Id.ToString & "'")
                If RowsAffichage Is DBNull.Value = True Then
                    NombreLigneTour = 0
                Else
                    NombreLigneTour = CInt(RowsAffichage)
                End If
                ' The block is as tall as the competitor with the most laps in the column group.
                If NombreLigneTour > NombreMaxTourPrecedent Then
                    NombreMaxTourPrecedent = NombreLigneTour
                End If

                ListRowConcurrent.Add(Me.ListRowConcurrentTri(0)(i))

                LigneTour = LigneTour + 1

                ' A block closes every InfoNbColonnes competitors and at the last one, e.g. 10
                ' competitors in 4 columns give blocks of 4, 4 and 2.
                If (i + 1) Mod Me.InfoNbColonnes = 0 OrElse i = Me.ListRowConcurrentTri(0).Length - 1 Then
                    Position = 0
                    InfoContinue = False
                    ' Each pass places what is left of the current block from Position on. The
                    ' first block on a page needs 3 lines beyond its laps and later blocks need 4.
                    ' Example: 40 lines per page, a first block of 30 laps takes 33 and leaves 7.
                    ' A 20-lap block then needs 24, so it is split: laps 0 to 2 go in the 7 lines
                    ' and laps 3 to 19 start the next page.
                    Do
                        If InfoPremierPassage Then
                            NbLignesTransferees = NombreMaxTourPrecedent - Position + 3
                        Else
                            NbLignesTransferees = NombreMaxTourPrecedent - Position + 4
                        End If
                        If NbLignesTransferees <= NbLignesTypeTransfert Then
                            NbLignesTypeTransfert = NbLignesTypeTransfert - NbLignesTransferees
                            ListDebutTour.Add(Position)
                            ListDebutTour.Add(NombreMaxTourPrecedent - 1)
                            InfoContinue = True
                            InfoPremierPassage = False
                        Else
                            ' A block is split across pages only when at least 5 lines remain.
                            ' With fewer lines, or when ImprimerPassagesConcurrentMemePage is
                            ' True, the whole block moves to the next page.
                            If NbLignesTypeTransfert >= 5 Then
                                If Me.ImprimerPassagesConcurrentMemePage = False OrElse ListRowConcurrent.Count = 0 Then
                                    ListDebutTour.Add(Position)
                                    If InfoPremierPassage Then
                                        Position = Position + NbLignesTypeTransfert - 3
                                    Else
                                        Position = Position + NbLignesTypeTransfert - 4
                                    End If
                                    ListDebutTour.Add(Position - 1)
                                    ' The page stored here includes the current block, because its
                                    ' first laps are printed on it. Jumping to Suite1 skips
                                    ' storing the page a second time without that block.
                                    Me.ListRowConcurrentTriPage.Add(ListRowConcurrent.ToArray)
                                    GoTo Suite1
                                End If
                            End If
                            ' This array holds every row except the current block (Count -
                            ' LigneTour elements), since the block moves whole to the next page.
                            ReDim LigneRowConcurrent(ListRowConcurrent.Count - LigneTour - 1)
                            ListRowConcurrent.CopyTo(0, LigneRowConcurrent, 0, LigneRowConcurrent.Length)
                            Me.ListRowConcurrentTriPage.Add(LigneRowConcurrent)
Suite1:
                            NbLignesTypeTransfert = NombreMaxLignesPage
                            Me.NbPagesTotal = Me.NbPagesTotal + 1
                            Me.ListDebutTourTriPage.Add(ListDebutTour.ToArray)
                            ListDebutTour.Clear()
                            ' Only the last LigneTour rows, the current block, stay in the list
                            ' for the next page.
                            ListRowConcurrent.RemoveRange(0, ListRowConcurrent.Count - LigneTour)
                            InfoPremierPassage = True
                        End If

                    Loop Until InfoContinue

                    NombreMaxTourPrecedent = 0
                    LigneTour = 0
                End If
            Next i

            ' The rows left after the loop always make one final page.
            Me.NbPagesTotal = Me.NbPagesTotal + 1
            Me.ListRowConcurrentTriPage.Add(ListRowConcurrent.ToArray)
            Me.ListDebutTourTriPage.Add(ListDebutTour.ToArray)
            ListRowConcurrent.Clear()
            ListDebutTour.Clear()
        End If

        '   Intégration de la signature sur la dernière page

        Call CalculMiseEnPageSignature(e)

        ' If the signature is taller than the lines left on the last page, an empty page is added
        ' for it.
        If Me.HauteurSignature > Me.HauteurLigne * NbLignesTypeTransfert Then
            Me.NbPagesTotal = Me.NbPagesTotal + 1
            Me.ListRowConcurrentTriPage.Add(ListRowConcurrent.ToArray)
            Me.ListDebutTourTriPage.Add(ListDebutTour.ToArray)
            ListRowConcurrent.Clear()
            ListDebutTour.Clear()
        End If

        If Me.NbPagesTotal = 0 Then Me.NbPagesTotal = 1

    End Sub

    ''' <summary>
    ''' Fills pages with DataTableMeilleursClassement rows, NombreMaxLignesPage per column and
    ''' InfoNbColonnes columns per page.
    ''' </summary>
    Private Sub CalculMiseEnPagePassagesMeilleursSecteurs(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim i As Integer
        Dim NumPassageFin As Integer
        Dim NombreMaxLignesPage As Integer
        Dim NombreMaxLignesDerniereEtLocalPage As Integer
        Dim SizeF As SizeF
        Dim ScreenWorkArea As System.Drawing.Rectangle = Screen.PrimaryScreen.WorkingArea

        '   Spécification de l'aspect de la datagridview en fonction de l'espace visible (écran) et de l'espace imprimable (page)                    

        If Me.PrintDocument.DefaultPageSettings.Landscape = False Then
            Me.dgvApercu.Width = CInt(Me.LargeurPage * Me.DpiX / 100)
            Me.dgvApercu.Left = (ScreenWorkArea.Width - Me.dgvApercu.Width) \ 2
            Me.dgvApercu.Top = CInt(Me.PosYMin / 100 * Me.DpiY) + Me.ToolStrip1.Height + 6
            Me.dgvApercu.Height = Me.dgvApercu.ColumnHeadersHeight
            Me.dgvApercu.ScrollBars = ScrollBars.None
        Else
            If ScreenWorkArea.Width >= Me.LargeurPage Then
                Me.dgvApercu.Width = CInt(Me.LargeurPage * Me.DpiX / 100)
                Me.dgvApercu.Left = (ScreenWorkArea.Width - Me.dgvApercu.Width) \ 2
                Me.dgvApercu.Height = Me.dgvApercu.ColumnHeadersHeight
                Me.dgvApercu.ScrollBars = ScrollBars.None
            Else
                Me.dgvApercu.Left = CInt(Me.PosXMin / 100 * Me.DpiX) + 10
                Me.dgvApercu.Width = ScreenWorkArea.Width - Me.dgvApercu.Left - 20
                Me.dgvApercu.Height = Me.dgvApercu.ColumnHeadersHeight + 10
                Me.dgvApercu.ScrollBars = ScrollBars.Horizontal
            End If

            If ScreenWorkArea.Height >= e.MarginBounds.Height Then
                Me.dgvApercu.Top = (ScreenWorkArea.Height - e.MarginBounds.Height - Me.ToolStrip1.Height - Me.StatusStrip.Height) \ 2 + Me.ToolStrip1.Height + CInt(Me.PosYMin / 100 * Me.DpiY)
            Else
                Me.dgvApercu.Top = CInt(Me.PosYMin / 100 * Me.DpiY) + Me.ToolStrip1.Height + 6
            End If
        End If

        '   Calcul de la hauteur d'une ligne 

        Me.HauteurLigne = 0
        For i = 0 To Me.dgvApercu.ColumnCount - 1
            SizeF = e.Graphics.MeasureString("Anything", Me.dgvApercu.Columns(i).DefaultCellStyle.Font)
            If SizeF.Height > Me.HauteurLigne Then
                Me.HauteurLigne = SizeF.Height
                Me.StatutFont = New Font(Me.dgvApercu.Columns(i).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(i).DefaultCellStyle.Font.Size * Me.ZoomImpression, FontStyle.Bold)
            End If
        Next i

        Me.HauteurLigne = HauteurLigne * Me.ZoomImpression

        '   Calcul du nombre total de lignes par page                    

        NombreMaxLignesPage = CInt(Math.Floor((Me.PosYMax - Me.PosYMin - Me.HauteurLigne - 15) / Me.HauteurLigne))

        Me.NbPagesTotal = 0

        If Me.ListRowConcurrentTri Is Nothing = False Then

            '   On effectue le calcul de la mise en page en calculant le nombres de passage                    

            Me.NbPagesTotal = CInt(Math.Ceiling(Me.DataTableMeilleursClassement.Rows.Count / CInt(NombreMaxLignesPage * Me.InfoNbColonnes)))
            ' Example: 40 lines, 3 columns and 130 rows give 120 - (130 Mod 40) = 110. An exact
            ' multiple of 40 gives the full 120.
            NombreMaxLignesDerniereEtLocalPage = NombreMaxLignesPage * Me.InfoNbColonnes - CInt(Math.Ceiling(Me.DataTableMeilleursClassement.Rows.Count Mod (NombreMaxLignesPage * Me.InfoNbColonnes / Me.InfoNbColonnes)))
            Me.ListDebutTourTriPage = New List(Of Integer())

            For i = 0 To Me.NbPagesTotal - 1
                NumPassageFin = (i + 1) * (NombreMaxLignesPage * Me.InfoNbColonnes)
                If NumPassageFin > Me.DataTableMeilleursClassement.Rows.Count Then
                    NumPassageFin = Me.DataTableMeilleursClassement.Rows.Count
                End If
                ' Each entry is {first row, end row}, and the end is exclusive. Example: 130 rows
                ' at 120 per page give {0,120} and {120,130}.
                Me.ListDebutTourTriPage.Add(New Integer() {i * (NombreMaxLignesPage * Me.InfoNbColonnes), NumPassageFin})
            Next i
        Else
            ' Without a sorted list everything fits on one page, and the whole page counts as room
            ' for the signature.
            Me.ListDebutTourTriPage = Nothing
            Me.NbPagesTotal = 1
            NombreMaxLignesDerniereEtLocalPage = NombreMaxLignesPage
        End If

        '   Intégration de la signature sur la dernière page                    

        Call CalculMiseEnPageSignature(e)

        If Me.HauteurSignature > Me.HauteurLigne * NombreMaxLignesDerniereEtLocalPage Then
            Me.NbPagesTotal = Me.NbPagesTotal + 1
        End If

        ' An empty table still gives one page.
        If Me.NbPagesTotal = 0 Then Me.NbPagesTotal = 1

    End Sub

    ''' <summary>
    ''' This is the same layout as the best sectors, counted on DataTablePassageConcurrent rows.
    ''' </summary>
    Private Sub CalculMiseEnPageHistorique(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim i As Integer
        Dim NumPassageFin As Integer
        Dim NombreMaxLignesPage As Integer
        Dim NombreMaxLignesDerniereEtLocalPage As Integer
        Dim SizeF As SizeF
        Dim ScreenWorkArea As System.Drawing.Rectangle = Screen.PrimaryScreen.WorkingArea

        '   Spécification de l'aspect de la datagridview en fonction de l'espace visible (écran) et de l'espace imprimable (page)                    

        If Me.PrintDocument.DefaultPageSettings.Landscape = False Then
            Me.dgvApercu.Width = CInt(Me.LargeurPage * Me.DpiX / 100)
            Me.dgvApercu.Left = (ScreenWorkArea.Width - Me.dgvApercu.Width) \ 2
            Me.dgvApercu.Top = CInt(Me.PosYMin / 100 * Me.DpiY) + Me.ToolStrip1.Height + 6
            Me.dgvApercu.Height = Me.dgvApercu.ColumnHeadersHeight
            Me.dgvApercu.ScrollBars = ScrollBars.None
        Else
            If ScreenWorkArea.Width >= Me.LargeurPage Then
                Me.dgvApercu.Width = CInt(Me.LargeurPage * Me.DpiX / 100)
                Me.dgvApercu.Left = (ScreenWorkArea.Width - Me.dgvApercu.Width) \ 2
                Me.dgvApercu.Height = Me.dgvApercu.ColumnHeadersHeight
                Me.dgvApercu.ScrollBars = ScrollBars.None
            Else
                Me.dgvApercu.Left = CInt(Me.PosXMin / 100 * Me.DpiX) + 10
                Me.dgvApercu.Width = ScreenWorkArea.Width - Me.dgvApercu.Left - 20
                Me.dgvApercu.Height = Me.dgvApercu.ColumnHeadersHeight + 10
                Me.dgvApercu.ScrollBars = ScrollBars.Horizontal
            End If

            If ScreenWorkArea.Height >= e.MarginBounds.Height Then
                Me.dgvApercu.Top = (ScreenWorkArea.Height - e.MarginBounds.Height - Me.ToolStrip1.Height - Me.StatusStrip.Height) \ 2 + Me.ToolStrip1.Height + CInt(Me.PosYMin / 100 * Me.DpiY)
            Else
                Me.dgvApercu.Top = CInt(Me.PosYMin / 100 * Me.DpiY) + Me.ToolStrip1.Height + 6
            End If
        End If

        '   Calcul de la hauteur d'une ligne 

        Me.HauteurLigne = 0
        For i = 0 To Me.dgvApercu.ColumnCount - 1
            SizeF = e.Graphics.MeasureString("Anything", Me.dgvApercu.Columns(i).DefaultCellStyle.Font)
            If SizeF.Height > Me.HauteurLigne Then
                Me.HauteurLigne = SizeF.Height
                Me.StatutFont = New Font(Me.dgvApercu.Columns(i).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(i).DefaultCellStyle.Font.Size * Me.ZoomImpression, FontStyle.Bold)
            End If
        Next i

        Me.HauteurLigne = HauteurLigne * Me.ZoomImpression

        '   Calcul du nombre total de lignes par page                    

        NombreMaxLignesPage = CInt(Math.Floor((Me.PosYMax - Me.PosYMin - Me.HauteurLigne - 15) / Me.HauteurLigne))

        Me.NbPagesTotal = 0

        If Me.ListRowConcurrentTri Is Nothing = False Then

            '   On effectue le calcul de la mise en page en calculant le nombres de passage                    

            Me.NbPagesTotal = CInt(Math.Ceiling(Me.DataTablePassageConcurrent.Rows.Count / CInt(NombreMaxLignesPage * Me.InfoNbColonnes)))
            NombreMaxLignesDerniereEtLocalPage = NombreMaxLignesPage * Me.InfoNbColonnes - CInt(Math.Ceiling(Me.DataTablePassageConcurrent.Rows.Count Mod (NombreMaxLignesPage * Me.InfoNbColonnes / Me.InfoNbColonnes)))
            Me.ListDebutTourTriPage = New List(Of Integer())

            For i = 0 To Me.NbPagesTotal - 1
                NumPassageFin = (i + 1) * (NombreMaxLignesPage * Me.InfoNbColonnes)
                If NumPassageFin > Me.DataTablePassageConcurrent.Rows.Count Then
                    NumPassageFin = Me.DataTablePassageConcurrent.Rows.Count
                End If
                Me.ListDebutTourTriPage.Add(New Integer() {i * (NombreMaxLignesPage * Me.InfoNbColonnes), NumPassageFin})
            Next i
        Else
            Me.ListDebutTourTriPage = Nothing
            Me.NbPagesTotal = 1
            NombreMaxLignesDerniereEtLocalPage = NombreMaxLignesPage
        End If

        '   Intégration de la signature sur la dernière page                    

        Call CalculMiseEnPageSignature(e)

        If Me.HauteurSignature > Me.HauteurLigne * NombreMaxLignesDerniereEtLocalPage Then
            Me.NbPagesTotal = Me.NbPagesTotal + 1
        End If

        If Me.NbPagesTotal = 0 Then Me.NbPagesTotal = 1

    End Sub

    ''' <summary>
    ''' Counts lines per sort group. A group with a sort heading uses 2 lines for its first row, for
    ''' the heading and the row.
    ''' </summary>
    Private Sub CalculMiseEnPageTeteCourse(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim NombreMaxLignesPage As Integer
        Dim NombreLignesTable As Integer
        Dim LignesTableDataExport As System.Data.DataRow()
        Dim SizeF As SizeF
        Dim ListStartEndRowPage As List(Of Integer)
        Dim ScreenWorkArea As System.Drawing.Rectangle = Screen.PrimaryScreen.WorkingArea

        '   Spécification de l'aspect de la datagridview en fonction de l'espace visible (écran) et de l'espace imprimable (page)                    

        If Me.PrintDocument.DefaultPageSettings.Landscape = False Then
            Me.dgvApercu.Width = CInt(Me.LargeurPage * Me.DpiX / 100)
            Me.dgvApercu.Left = (ScreenWorkArea.Width - Me.dgvApercu.Width) \ 2
            Me.dgvApercu.Top = CInt(Me.PosYMin / 100 * Me.DpiY) + Me.ToolStrip1.Height + 6
            Me.dgvApercu.Height = Me.dgvApercu.ColumnHeadersHeight
            Me.dgvApercu.ScrollBars = ScrollBars.None
        Else
            If ScreenWorkArea.Width >= Me.LargeurPage Then
                Me.dgvApercu.Width = CInt(Me.LargeurPage * Me.DpiX / 100)
                Me.dgvApercu.Left = (ScreenWorkArea.Width - Me.dgvApercu.Width) \ 2
                Me.dgvApercu.Height = Me.dgvApercu.ColumnHeadersHeight
                Me.dgvApercu.ScrollBars = ScrollBars.None
            Else
                Me.dgvApercu.Left = CInt(Me.PosXMin / 100 * Me.DpiX) + 10
                Me.dgvApercu.Width = ScreenWorkArea.Width - Me.dgvApercu.Left - 20
                Me.dgvApercu.Height = Me.dgvApercu.ColumnHeadersHeight + 10
                Me.dgvApercu.ScrollBars = ScrollBars.Horizontal
            End If

            If ScreenWorkArea.Height >= e.MarginBounds.Height Then
                Me.dgvApercu.Top = (ScreenWorkArea.Height - e.MarginBounds.Height - Me.ToolStrip1.Height - Me.StatusStrip.Height) \ 2 + Me.ToolStrip1.Height + CInt(Me.PosYMin / 100 * Me.DpiY)
            Else
                Me.dgvApercu.Top = CInt(Me.PosYMin / 100 * Me.DpiY) + Me.ToolStrip1.Height + 6
            End If
        End If

        '   Calcul de la hauteur d'une ligne 

        Me.HauteurLigne = 0
        For i = 0 To Me.dgvApercu.ColumnCount - 1
            SizeF = e.Graphics.MeasureString("Anything", Me.dgvApercu.Columns(i).DefaultCellStyle.Font)
            If SizeF.Height > Me.HauteurLigne Then
                Me.HauteurLigne = SizeF.Height
                Me.StatutFont = New Font(Me.dgvApercu.Columns(i).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(i).DefaultCellStyle.Font.Size * Me.ZoomImpression, FontStyle.Bold Or FontStyle.Underline)
            End If
        Next i
        ' StatutFont already carries the zoom, so this width is at print scale, unlike
        ' HauteurLigne before the next line.
        Me.LargeurRectangleTexte = e.Graphics.MeasureString("000", Me.StatutFont).Width
        Me.HauteurLigne = HauteurLigne * Me.ZoomImpression

        '   Calcul du nombre total de lignes par page                    

        NombreMaxLignesPage = CInt(Math.Floor((Me.PosYMax - Me.PosYMin - Me.HauteurLigne - 15) / Me.HauteurLigne))

        Me.NbPagesTotal = 0

        If Me.ListRowConcurrentTri Is Nothing = False Then
            Me.ListDebutTourTriPage = New List(Of Integer())
            ListStartEndRowPage = New List(Of Integer)

            ' The count starts at 1 for the column header line.
            NombreLignesTable = 1

            For i = 0 To Me.ListRowConcurrentTri.Count - 1
                ' For each sort group, its rows are taken in Id order. A page entry holds triples
                ' (group index, first row, last row), with row indexes relative to the group's
                ' selection.
                LignesTableDataExport = Me.DataTablePassageConcurrent.Select("IndexTri=" & i, "Id")
                ListStartEndRowPage.Add(i)
                ListStartEndRowPage.Add(0)

                'On effectue le calcul de la mise en page                    
                k = -1
                For j = 0 To LignesTableDataExport.Length - 1
                    If j = 0 AndAlso Me.Tri1 <> "" Then
                        If NombreLignesTable + 2 <= NombreMaxLignesPage Then
                            NombreLignesTable = NombreLignesTable + 2
                            k = k + 1
                        Else
                            ' When the heading does not fit, the page closes with last row k = -1
                            ' for this group. That empty triple is followed by the group
                            ' restarting at row 0 on the next page.
                            ListStartEndRowPage.Add(k)
                            Me.NbPagesTotal = Me.NbPagesTotal + 1
                            NombreLignesTable = 2
                            k = k + 1
                            Me.ListDebutTourTriPage.Add(ListStartEndRowPage.ToArray)
                            ListStartEndRowPage.Clear()
                            ListStartEndRowPage.Add(i)
                            ListStartEndRowPage.Add(k)
                        End If
                    Else
                        If NombreLignesTable <= NombreMaxLignesPage Then
                            NombreLignesTable = NombreLignesTable + 1
                            k = k + 1
                        Else
                            ListStartEndRowPage.Add(k)
                            Me.NbPagesTotal = Me.NbPagesTotal + 1
                            NombreLignesTable = 1
                            k = k + 1
                            Me.ListDebutTourTriPage.Add(ListStartEndRowPage.ToArray)
                            ListStartEndRowPage.Clear()
                            ListStartEndRowPage.Add(i)
                            ListStartEndRowPage.Add(k)
                            ' The sort heading is repeated at the top of the continuation page, so
                            ' one more line is counted.
                            If Me.Tri1 <> "" Then
                                NombreLignesTable = NombreLignesTable + 1
                            End If
                        End If
                    End If
                Next j

                ListStartEndRowPage.Add(k)
                ' A page is closed after the last group, or after every group when a sort heading
                ' is printed and SautPageTri asks for a page break per group. Otherwise triples
                ' for several groups share a page.
                If i = Me.ListRowConcurrentTri.Count - 1 OrElse (Me.Tri1 <> "" AndAlso Me.SautPageTri) Then
                    Me.NbPagesTotal = Me.NbPagesTotal + 1
                    NombreLignesTable = 1
                    Me.ListDebutTourTriPage.Add(ListStartEndRowPage.ToArray)
                    ListStartEndRowPage.Clear()
                End If
            Next i
        End If

        '   Intégration de la signature sur la dernière page                    

        Call CalculMiseEnPageSignature(e)

        ' Example: 40 lines with 30 in use leave 11 lines for the signature.
        If Me.HauteurSignature > Me.HauteurLigne * (NombreMaxLignesPage - NombreLignesTable + 1) Then
            Me.NbPagesTotal = Me.NbPagesTotal + 1
        End If

        If Me.NbPagesTotal = 0 Then Me.NbPagesTotal = 1

    End Sub

    ''' <summary>
    ''' The lap chart has competitors across the page and laps down it. Pages run first by lap band,
    ''' then by groups of competitor columns.
    ''' </summary>
    Private Sub CalculMiseEnPageLapChart(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim NumPassageDepart As Integer
        Dim NumPassageFin As Integer
        Dim NumLigneDepart As Integer
        Dim NumLigneFin As Integer
        Dim NombreEntete As String
        Dim NombreEnteteSize As Single
        Dim NombreMaxLignesPage As Integer
        Dim NombreMaxPageColonnes As Integer
        Dim NombreMaxPageLignes As Integer
        Dim j As Integer
        Dim k As Integer
        Dim ListRowConcurrent As List(Of DataSetElite.ConcurentsRow)
        Dim SizeF As SizeF
        Dim RowsAffichage As Object
        Dim NombreMaxTour As Integer

        Me.StatutFont = New Font("Microsoft Sans Serif", 8 * Me.ZoomImpression, FontStyle.Bold)

        SizeF = e.Graphics.MeasureString("Anything", Me.StatutFont)
        ' The font already carries the zoom, so this line height is not scaled again.
        Me.HauteurLigne = SizeF.Height

        '   Calcul du nombre total de lignes par page

        NombreMaxLignesPage = CInt(Math.Floor((Me.PosYMax - Me.PosYMin - Me.HauteurLigne - 15) / Me.HauteurLigne))

        Me.NbPagesTotal = 0

        '   On détermine le nombre de page nécessaires pour transférer l'intégralité des tours
        '   Calcul pour la première en tête
        SizeF = e.Graphics.MeasureString("999", Me.StatutFont)
        SizeF.Width = SizeF.Width + 3
        NombreEntete = ResManager.GetString("Tour", MaCulture)
        NombreEnteteSize = e.Graphics.MeasureString(NombreEntete & " 999", Me.StatutFont).Width
        ' The first column holds the lap label, and each other column is as wide as "999" plus 3.
        ' Example: (750 - 60) / 20 gives 34 competitors per page.
        NombreMaxPageColonnes = CInt(Math.Floor((Me.LargeurPage - NombreEnteteSize) / SizeF.Width))

        '   Calcul du nombre total de page
        NombreMaxPageLignes = CInt(Math.Ceiling(Me.ListRowConcurrentTri(0).Length / NombreMaxPageColonnes))

        Me.ListRowConcurrentTriPage = New List(Of DataSetElite.ConcurentsRow())
        Me.ListDebutTourTriPage = New List(Of Integer())

        '   On effectue le calcul de la mise en page en calculant le nombres de passage
        ListRowConcurrent = New List(Of DataSetElite.ConcurentsRow)
        If Me.ListRowConcurrentTri Is Nothing = False Then

            RowsAffichage = Me.DataTablePassageConcurrent.Compute("MAX(NbTour)", "")
            If RowsAffichage Is DBNull.Value Then
                NombreMaxTour = 0
            Else
                NombreMaxTour = CInt(RowsAffichage)
            End If

            ' Example: 95 laps at 40 lines per page give 3 lap bands, 0 to 39, 40 to 79 and 80 to
            ' 95.
            NombreMaxPageLignes = CInt(Math.Ceiling(NombreMaxTour / CInt(NombreMaxLignesPage)))

            ' There is always one band, even when no lap is recorded.
            If NombreMaxPageLignes = 0 Then
                NombreMaxPageLignes = 1
            End If

            'la limite de nb de concurrents par colonne est déterminante sur la première page dans la mesure où cette limite
            'conditionnera le nombre de passages par page
            'Exemple on a 10 colonnes de lignes, la première page aura 8 colonnes d'entête, on aura donc forcément seulement 8 passage
            'dans un premier temps.
            'On calque donc, cette limite sur touts les pages

            NumPassageDepart = 0
            NumPassageFin = 0
            For j = 0 To NombreMaxPageLignes - 1 Step 1
                NumPassageDepart = j * NombreMaxLignesPage
                NumPassageFin = NumPassageDepart + NombreMaxLignesPage - 1
                If NumPassageFin > NombreMaxTour Then
                    NumPassageFin = NombreMaxTour
                End If
                NumLigneDepart = 1
                NumLigneFin = 0
                For k = 0 To Me.ListRowConcurrentTri(0).Length - 1 Step 1
                    ListRowConcurrent.Add(Me.ListRowConcurrentTri(0)(k))
                    NumLigneFin = NumLigneFin + 1
                    If (k + 1) Mod NombreMaxPageColonnes = 0 Then
                        Me.NbPagesTotal = Me.NbPagesTotal + 1
                        Me.ListRowConcurrentTriPage.Add(ListRowConcurrent.ToArray)
                        ' Each entry is {first lap, last lap, first competitor, last competitor}.
                        ' Competitor numbers are 1-based positions in ListRowConcurrentTri(0) and
                        ' restart for each lap band. Example: 70 competitors at 34 per page give
                        ' {1,34}, {35,68} and {69,70} in every band.
                        Me.ListDebutTourTriPage.Add(New Integer() {NumPassageDepart, NumPassageFin, NumLigneDepart, NumLigneFin})
                        ListRowConcurrent.Clear()
                        NumLigneDepart = NumLigneFin + 1
                    End If
                Next k
                ' The partial group of competitors left at the end of a band makes its own page.
                If ListRowConcurrent.Count <> 0 Then
                    Me.NbPagesTotal = Me.NbPagesTotal + 1
                    Me.ListRowConcurrentTriPage.Add(ListRowConcurrent.ToArray)
                    Me.ListDebutTourTriPage.Add(New Integer() {NumPassageDepart, NumPassageFin, NumLigneDepart, NumLigneFin})
                    ListRowConcurrent.Clear()
                End If
            Next j
        End If

        ' When no page holds a competitor, the sorted list is cleared.
        If Me.ListRowConcurrentTriPage.Count = 0 Then
            Me.ListRowConcurrentTri = Nothing
        End If


        '   Intégration de la signature sur la dernière page

        Call CalculMiseEnPageSignature(e)

        ' The room left is one page of lines minus the longest lap count, e.g. 40 - 25 = 15 lines.
        ' A signature-only page gets an empty row array and {0,0,0,0}.
        If Me.HauteurSignature > Me.HauteurLigne * (NombreMaxLignesPage - NombreMaxTour) Then
            Me.NbPagesTotal = Me.NbPagesTotal + 1
            Me.ListRowConcurrentTriPage.Add(ListRowConcurrent.ToArray)
            Me.ListDebutTourTriPage.Add(New Integer() {0, 0, 0, 0})
            ListRowConcurrent.Clear()
        End If

        If Me.NbPagesTotal = 0 Then Me.NbPagesTotal = 1

    End Sub

    ''' <summary>
    ''' Draws the heading of the current sort group from up to three sort fields. Tri1 is always
    ''' read and must name a column.
    ''' </summary>
    Private Sub AfficherTri(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal RowConcurrent As DataSetElite.ConcurentsRow)

        Dim NewFont As Font
        Dim NewSolidBrush As SolidBrush
        Dim TitleDetailText As String

        With Me.MonModeleImpression
            NewFont = New Font(.TitreAutomatiquePolice.NomFont, .TitreAutomatiquePolice.TailleFont, .TitreAutomatiquePolice.StyleFont)
            NewSolidBrush = New SolidBrush(Color.FromName(.TitreAutomatiquePolice.CouleurFont))
        End With

        TitleDetailText = MesIntitulesChamps(Tri1) & " : " & RowConcurrent(Tri1).ToString

        If Me.Tri2 <> "" Then
            TitleDetailText = TitleDetailText & ", " & MesIntitulesChamps(Tri2) & " : " & RowConcurrent(Tri2).ToString
        End If
        If Me.Tri3 <> "" Then
            TitleDetailText = TitleDetailText & ", " & MesIntitulesChamps(Tri3) & " : " & RowConcurrent(Tri3).ToString
        End If

        ' The heading goes to the export file only when it differs from the last one written, so a
        ' group printed again on later pages appears once in the file.
        If TitleDetailText <> Me.LigneEntete Then
            swFichierExport.WriteLine(TitleDetailText)
            Me.LigneEntete = TitleDetailText
        End If

        ' The continuation marker is added after the export write, so the file never holds it.
        If RowConcurrent.Position > 1 Then
            TitleDetailText = TitleDetailText & " (" & My.Resources.lang.MotSuite & ")"
        End If

        e.Graphics.DrawString(TitleDetailText, NewFont, NewSolidBrush, Me.PosXMin, Me.PosYTri)

    End Sub

End Class
