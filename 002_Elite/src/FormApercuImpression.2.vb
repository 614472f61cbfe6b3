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
                            ' True, the whole block moves to the next page, unless the page holds
                            ' that block alone: a block taller than a page is split even then.
                            If NbLignesTypeTransfert >= 5 Then
                                If Me.ImprimerPassagesConcurrentMemePage = False OrElse ListRowConcurrent.Count = LigneTour Then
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
            ' The signature goes under the first page column, so only the lines left in it count.
            ' Example: 40 lines, 3 columns and 130 rows leave 10 rows on page 2, so 30 lines. A
            ' last page with more rows than one column holds leaves none.
            NombreMaxLignesDerniereEtLocalPage = ObtenirLignesLibresDernierePage(Me.DataTableMeilleursClassement.Rows.Count, NombreMaxLignesPage)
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
            NombreMaxLignesDerniereEtLocalPage = ObtenirLignesLibresDernierePage(Me.DataTablePassageConcurrent.Rows.Count, NombreMaxLignesPage)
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
    ''' Counts lines per sort group. A group with a sort heading uses LignesTitreTri more lines for
    ''' its first row, for the heading, and so does a group carried on at the top of a page.
    ''' </summary>
    Private Sub CalculMiseEnPageTeteCourse(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim NombreMaxLignesPage As Integer
        Dim NombreLignesTable As Integer
        Dim NombreLignesDernierePage As Integer = 1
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

        ' A sort heading is drawn in the automatic title font, which may be taller than a line.
        Me.LignesTitreTri = 1
        If Me.Tri1 <> "" Then
            With Me.MonModeleImpression.TitreAutomatiquePolice
                If .NomFont IsNot Nothing AndAlso .NomFont <> "" AndAlso .TailleFont > 0 Then
                    Me.LignesTitreTri = Math.Max(1, CInt(Math.Ceiling(e.Graphics.MeasureString("Anything", New Font(.NomFont, .TailleFont, .StyleFont)).Height / Me.HauteurLigne)))
                End If
            End With
        End If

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
                        If NombreLignesTable + 1 + Me.LignesTitreTri <= NombreMaxLignesPage Then
                            NombreLignesTable = NombreLignesTable + 1 + Me.LignesTitreTri
                            k = k + 1
                        Else
                            ' When the heading does not fit, the page closes with last row k = -1
                            ' for this group. That empty triple is followed by the group
                            ' restarting at row 0 on the next page.
                            ListStartEndRowPage.Add(k)
                            Me.NbPagesTotal = Me.NbPagesTotal + 1
                            NombreLignesTable = 1 + Me.LignesTitreTri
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
                                NombreLignesTable = NombreLignesTable + Me.LignesTitreTri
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
                    ' The lines of the page just closed, for the signature test below.
                    NombreLignesDernierePage = NombreLignesTable
                    NombreLignesTable = 1
                    Me.ListDebutTourTriPage.Add(ListStartEndRowPage.ToArray)
                    ListStartEndRowPage.Clear()
                End If
            Next i
        End If

        '   Intégration de la signature sur la dernière page                    

        Call CalculMiseEnPageSignature(e)

        ' Example: 40 lines with 30 in use on the last page leave 11 lines for the signature.
        If Me.HauteurSignature > Me.HauteurLigne * (NombreMaxLignesPage - NombreLignesDernierePage + 1) Then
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

            ' The bands start at lap 0, the starting order, so laps 0 to NombreMaxTour make
            ' NombreMaxTour + 1 lines. Example: 95 laps at 40 lines per page give 3 lap bands, 0
            ' to 39, 40 to 79 and 80 to 95.
            NombreMaxPageLignes = CInt(Math.Ceiling((NombreMaxTour + 1) / CInt(NombreMaxLignesPage)))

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

        ' The room left is one page of lines minus the laps of the last band, e.g. 40 - 25 = 15
        ' lines. A signature-only page gets an empty row array and {0,0,0,0}.
        If Me.HauteurSignature > Me.HauteurLigne * (NombreMaxLignesPage - ((NombreMaxTour + 1) - (NombreMaxPageLignes - 1) * NombreMaxLignesPage)) Then
            Me.NbPagesTotal = Me.NbPagesTotal + 1
            Me.ListRowConcurrentTriPage.Add(ListRowConcurrent.ToArray)
            Me.ListDebutTourTriPage.Add(New Integer() {0, 0, 0, 0})
            ListRowConcurrent.Clear()
        End If

        If Me.NbPagesTotal = 0 Then Me.NbPagesTotal = 1

    End Sub

    ''' <summary>
    ''' Draws the heading of the current sort group from up to three sort fields. Tri1 is always
    ''' read and must name a column. Suite marks a group carried on from the page before.
    ''' </summary>
    Private Sub AfficherTri(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal RowConcurrent As DataSetElite.ConcurentsRow, Optional ByVal Suite As Boolean = False)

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
        If Suite Then
            TitleDetailText = TitleDetailText & " (" & My.Resources.lang.MotSuite & ")"
        End If

        e.Graphics.DrawString(TitleDetailText, NewFont, NewSolidBrush, Me.PosXMin, Me.PosYTri)

    End Sub

    ''' <summary>
    ''' Lines left under the first page column of the last page of a table laid out by
    ''' NombreMaxLignesPage lines in InfoNbColonnes page columns.
    ''' </summary>
    Private Function ObtenirLignesLibresDernierePage(ByVal NombreLignes As Integer, ByVal NombreMaxLignesPage As Integer) As Integer
        Dim LignesDernierePage As Integer

        If NombreLignes = 0 OrElse Me.NbPagesTotal = 0 Then Return NombreMaxLignesPage
        LignesDernierePage = NombreLignes - (Me.NbPagesTotal - 1) * NombreMaxLignesPage * Me.InfoNbColonnes
        If LignesDernierePage >= NombreMaxLignesPage Then Return 0
        Return NombreMaxLignesPage - LignesDernierePage
    End Function

    ''' <summary>
    ''' Puts the column grid over the printable width of the page, as the other layouts do, so
    ''' the columns can be resized against the page.
    ''' </summary>
    Private Sub PositionnerGrilleApercu(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim ScreenWorkArea As System.Drawing.Rectangle = Screen.PrimaryScreen.WorkingArea

        If Me.PrintDocument.DefaultPageSettings.Landscape = False OrElse ScreenWorkArea.Width >= Me.LargeurPage Then
            Me.dgvApercu.Width = CInt(Me.LargeurPage * Me.DpiX / 100)
            Me.dgvApercu.Left = Math.Max(0, (ScreenWorkArea.Width - Me.dgvApercu.Width) \ 2)
            Me.dgvApercu.Height = Me.dgvApercu.ColumnHeadersHeight
            Me.dgvApercu.ScrollBars = ScrollBars.None
        Else
            Me.dgvApercu.Left = CInt(Me.PosXMin / 100 * Me.DpiX) + 10
            Me.dgvApercu.Width = ScreenWorkArea.Width - Me.dgvApercu.Left - 20
            Me.dgvApercu.Height = Me.dgvApercu.ColumnHeadersHeight + 10
            Me.dgvApercu.ScrollBars = ScrollBars.Horizontal
        End If
        Me.dgvApercu.Top = CInt(Me.PosYMin / 100 * Me.DpiY) + Me.ToolStrip1.Height + 6
    End Sub

    ''' <summary>
    ''' Line height of the body: the tallest column font in bold underline, times the print
    ''' zoom. StatutFont gets that column's font in bold, at print scale.
    ''' </summary>
    Private Sub CalculerHauteurLigne(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim SizeF As SizeF
        Dim Police As Font

        Me.HauteurLigne = 0
        For i As Integer = 0 To Me.dgvApercu.ColumnCount - 1
            Police = Me.dgvApercu.Columns(i).DefaultCellStyle.Font
            If Police Is Nothing Then Police = Me.dgvApercu.DefaultCellStyle.Font
            SizeF = e.Graphics.MeasureString("Anything", New Font(Police, FontStyle.Bold Or FontStyle.Underline))
            If SizeF.Height > Me.HauteurLigne Then
                Me.HauteurLigne = SizeF.Height
                Me.StatutFont = New Font(Police.Name, Police.Size * Me.ZoomImpression, FontStyle.Bold)
            End If
        Next
        If Me.HauteurLigne = 0 Then
            Police = Me.dgvApercu.DefaultCellStyle.Font
            Me.HauteurLigne = e.Graphics.MeasureString("Anything", New Font(Police, FontStyle.Bold Or FontStyle.Underline)).Height
            Me.StatutFont = New Font(Police.Name, Police.Size * Me.ZoomImpression, FontStyle.Bold)
        End If
        Me.HauteurLigne = Me.HauteurLigne * Me.ZoomImpression
    End Sub

    ''' <summary>
    ''' Ranking layout. It follows AfficherClassementConcurrents line by line: the column titles,
    ''' then for each row its group heading (a Nothing marker before the row), its status heading
    ''' and its one or two lines. A group cut by a page starts the next page with its heading
    ''' again. Each race of a copy of competitors, and each group with SautPageTri, starts a new
    ''' page. The end-of-race lines and the signature go on the last page, or on a page of their
    ''' own when they do not fit.
    ''' </summary>
    Private Sub CalculMiseEnPageClassement(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim PosY As Single
        Dim PosYDebut As Single
        Dim PosYDernierePage As Single
        Dim HauteurTitre As Single
        Dim HauteurRang As Single
        Dim Hauteur As Single
        Dim HauteurFin As Single
        Dim ListePage As New List(Of DataSetElite.ConcurentsRow)
        Dim NomGroupe As String = ""
        Dim StatutActuel As Integer = 0
        Dim AvecTitreTri As Boolean
        Dim IndexLigne As Integer
        Dim DebutGroupe As Boolean
        Dim Groupe() As DataSetElite.ConcurentsRow

        PositionnerGrilleApercu(e)
        CalculerHauteurLigne(e)

        If Me.ImprimerChampsInfo2emeLigne OrElse Me.ImprimerChampsNom2emeLigne Then
            Me.HauteurLigne2eme = e.Graphics.MeasureString("Anything", Me.dgvInfo.Columns(0).DefaultCellStyle.Font).Height * Me.ZoomImpression
            ' The drawing adds 3 under the second line, with or without the grid.
            HauteurRang = Me.HauteurLigne + Me.HauteurLigne2eme + 3
        Else
            Me.HauteurLigne2eme = 0
            HauteurRang = Me.HauteurLigne
        End If
        HauteurTitre = Me.HauteurLigne + Me.HauteurLigne2eme
        ' Column titles, then the 15 units under them.
        PosYDebut = Me.PosYMin + Me.HauteurLigne + 15

        Me.ListRowConcurrentTriPage = New List(Of DataSetElite.ConcurentsRow())
        Me.ListNomCoursesCopieConcurrentTri = New List(Of String)
        Me.PremiersConcurrentsGroupes = New HashSet(Of DataSetElite.ConcurentsRow)
        Me.NbPagesTotal = 0
        PosY = PosYDebut
        PosYDernierePage = PosYDebut

        ' The status heading starts again on each page, as StatutActuel does in the drawing.
        Dim FermerPage As Action = Sub()
                                       Me.ListRowConcurrentTriPage.Add(ListePage.ToArray)
                                       Me.ListNomCoursesCopieConcurrentTri.Add(NomGroupe)
                                       Me.NbPagesTotal += 1
                                       PosYDernierePage = PosY
                                       ListePage.Clear()
                                       PosY = PosYDebut
                                       StatutActuel = 0
                                   End Sub

        If Me.ListRowConcurrentTri IsNot Nothing Then
            For g As Integer = 0 To Me.ListRowConcurrentTri.Count - 1
                Groupe = Me.ListRowConcurrentTri(g)
                If Groupe.Length <> 0 Then Me.PremiersConcurrentsGroupes.Add(Groupe(0))
                If ListePage.Count <> 0 AndAlso (Me.NomCoursesCopieConcurrent IsNot Nothing OrElse (Me.Tri1 <> "" AndAlso Me.SautPageTri)) Then
                    FermerPage()
                End If
                If Me.NomCoursesCopieConcurrent IsNot Nothing AndAlso g < Me.NomCoursesCopieConcurrent.Length Then
                    NomGroupe = Me.NomCoursesCopieConcurrent(g)
                End If
                DebutGroupe = True

                For Each MonConcurrent As DataSetElite.ConcurentsRow In Groupe
                    ' The second pass measures the row again at the top of a new page.
                    For Essai As Integer = 1 To 2
                        AvecTitreTri = Me.Tri1 <> "" AndAlso (DebutGroupe OrElse ListePage.Count = 0)
                        IndexLigne = ListePage.Count
                        Hauteur = 0
                        If AvecTitreTri Then
                            If IndexLigne <> 0 Then Hauteur += HauteurTitre
                            Hauteur += HauteurTitre
                            IndexLigne += 1
                        End If
                        If MonConcurrent.Statut <> 0 AndAlso MonConcurrent.Statut <> StatutActuel Then
                            If IndexLigne <> 0 Then Hauteur += HauteurTitre
                            Hauteur += HauteurTitre
                        End If
                        Hauteur += HauteurRang
                        If PosY + Hauteur <= Me.PosYMax OrElse ListePage.Count = 0 Then Exit For
                        FermerPage()
                    Next

                    If AvecTitreTri Then ListePage.Add(Nothing)
                    ListePage.Add(MonConcurrent)
                    PosY += Hauteur
                    StatutActuel = MonConcurrent.Statut
                    DebutGroupe = False
                Next
            Next
        End If
        If ListePage.Count <> 0 OrElse Me.NbPagesTotal = 0 Then FermerPage()

        '   Intégration de la fin de classement et de la signature sur la dernière page

        CalculMiseEnPageSignature(e)
        HauteurFin = Me.HauteurSignature
        If Me.TypeImpression <> Constantes.TypeModeleImpression.CLASSEMENT_SECTEUR AndAlso Me.TypeImpression <> Constantes.TypeModeleImpression.CLASSEMENT_PILOTE AndAlso Not Me.MaCourse Is Nothing AndAlso (Me.MaCourse.StatutCourse = 2 OrElse Me.MesCanauxChronometrage.Type <> 1) Then
            If Not (Me.MaCourse.Exigence1erCategorie OrElse ((Not Me.MaCourse.Exigence1 OrElse Me.Exigence1Afficher) AndAlso (Me.MaCourse.Exigence2 = 0 OrElse Me.Exigence2Afficher))) Then
                HauteurFin += HauteurTitre
            End If
            If Me.MonModeleImpression.AfficherMeilleurTour AndAlso Me.InfoMeilleurTour <> "" Then
                HauteurFin += HauteurTitre
            End If
            If Me.MonModeleImpression.AfficherMeilleurTourCategorie AndAlso Me.InfoMeilleurTourCategorie <> "" Then
                HauteurFin += HauteurTitre * (1 + ObtenirNombreLigne(Me.InfoMeilleurTourCategorie))
            End If
        End If
        If HauteurFin > 0 AndAlso PosYDernierePage + HauteurFin > Me.PosYMax Then
            Me.ListRowConcurrentTriPage.Add(New DataSetElite.ConcurentsRow() {})
            Me.ListNomCoursesCopieConcurrentTri.Add(NomGroupe)
            Me.NbPagesTotal += 1
        End If
    End Sub

    ''' <summary>
    ''' Start grid layout. The fonts and the width of the text beside each number are chosen so
    ''' the widest row fills the page. Whole rows are then put on pages, top to bottom or bottom
    ''' to top as AfficherGrilleDepart draws them, with the checkered band on page 1 and the
    ''' signature kept free on the last page.
    ''' </summary>
    Private Sub CalculMiseEnPageGrilleDepart(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim TailleNumeroConcurrent As SizeF
        Dim TailleNumeroMuserolle As SizeF
        Dim HauteurTexte As Single
        Dim NbColonnes As Integer
        Dim Decale As Boolean
        Dim DeuxParRang As Boolean
        Dim LargeurSans As Single
        Dim LargeurAvec As Single
        Dim Espacement As Single
        Dim Hauteur As Single = Me.PosYMax - Me.PosYMin
        Dim Position As Single
        Dim Utilise As Single
        Dim Impaire As Boolean = True
        Dim NbRang As Integer
        Dim Tous As New List(Of DataSetElite.ConcurentsRow)
        Dim ListePage As New List(Of DataSetElite.ConcurentsRow)
        Dim k As Integer

        Me.FontNumero = New Font("Microsoft Sans Serif", 12 * Me.ZoomImpression, FontStyle.Bold)
        Me.FontTexte = New Font("Microsoft Sans Serif", 8 * Me.ZoomImpression, FontStyle.Regular)
        Me.StatutFont = New Font("Microsoft Sans Serif", 8 * Me.ZoomImpression, FontStyle.Bold)
        TailleNumeroConcurrent = e.Graphics.MeasureString("99", Me.FontNumero)
        TailleNumeroMuserolle = e.Graphics.MeasureString("999", Me.FontNumero)
        HauteurTexte = e.Graphics.MeasureString("Anything", Me.FontTexte).Height
        Me.HauteurLigne = HauteurTexte

        With Me.MaGrilleDepart
            NbColonnes = Math.Max(.NbConcurrentLigneImpaire, .NbConcurrentLignePaire)
            DeuxParRang = .NbConcurrentLigneImpaire <= 2 AndAlso .NbConcurrentLignePaire <= 2
            ' Only rows of the same size are staggered, by half a box, on a circuit grid.
            Decale = Me.TypeImpression = Constantes.TypeModeleImpression.GRILLE_CIRCUIT AndAlso .GrilleDepartDecale AndAlso .NbConcurrentLigneImpaire = .NbConcurrentLignePaire
            Espacement = .EspacementVertical * Me.ZoomImpression
        End With

        ' Width of the widest row for a text width L: row number, margin, the half-text push of
        ' narrow grids, the stagger, then the boxes (number box, text, and 10 between boxes).
        Dim LargeurRang As Func(Of Single, Single) = Function(L As Single) As Single
                                                         Dim Total As Single = TailleNumeroConcurrent.Width + DECALAGE_HORIZONTAL
                                                         If DeuxParRang Then Total += L / 2
                                                         If Decale Then Total += (TailleNumeroMuserolle.Width + L + 8) / 2
                                                         Return Total + (NbColonnes - 1) * (TailleNumeroMuserolle.Width + L + 8) + TailleNumeroMuserolle.Width + L
                                                     End Function
        LargeurSans = LargeurRang(0)
        LargeurAvec = LargeurRang(1) - LargeurSans
        Me.LargeurRectangleTexte = (Me.LargeurPage - LargeurSans) / LargeurAvec
        Me.LargeurRectangleTexte = Math.Max(20, Math.Min(Me.LargeurRectangleTexte, 300 * Me.ZoomImpression))
        If Decale Then
            Me.DecalageLigne = (TailleNumeroMuserolle.Width + Me.LargeurRectangleTexte + 8) / 2
        Else
            Me.DecalageLigne = 0
        End If

        ' Height of a row of n boxes on the page (Etendue) and step to the next row (Pas), as
        ' AfficherGrilleDepart moves PositionY: a box is 2 lines and its position 1 more.
        Dim Etendue As Func(Of Integer, Single) = Function(n As Integer) As Single
                                                      If Not Me.MaGrilleDepart.AjouterInterligneEntreConcurrent Then Return HauteurTexte * 3
                                                      If Me.MaGrilleDepart.PolePositionHaut Then Return (n - 1) * (HauteurTexte * 2 - Espacement) + HauteurTexte * 3
                                                      Return (n - 1) * (HauteurTexte * 2 + Espacement) + HauteurTexte * 3
                                                  End Function
        Dim Pas As Func(Of Integer, Single) = Function(n As Integer) As Single
                                                  If Not Me.MaGrilleDepart.AjouterInterligneEntreConcurrent Then Return HauteurTexte * 4
                                                  If Me.MaGrilleDepart.PolePositionHaut Then Return (n - 1) * (HauteurTexte * 2 - Espacement) + (HauteurTexte * 3 - Espacement)
                                                  Return (n - 1) * (HauteurTexte * 2 + Espacement) + (HauteurTexte * 3 + Espacement)
                                              End Function

        '   La signature est gardée libre sur la dernière page
        CalculMiseEnPageSignature(e)
        Me.OffsetGrilleDepart = Me.HauteurSignature

        If Me.ListRowConcurrentTri IsNot Nothing Then
            For Each Groupe As DataSetElite.ConcurentsRow() In Me.ListRowConcurrentTri
                Tous.AddRange(Groupe)
            Next
        End If

        Me.ListRowConcurrentTriPage = New List(Of DataSetElite.ConcurentsRow())
        Me.NbPagesTotal = 0
        ' Page 1 keeps 40 for the checkered band and the pole label.
        Position = 40
        Utilise = 40
        k = 0
        While k < Tous.Count
            If Impaire Then
                NbRang = Math.Min(Me.MaGrilleDepart.NbConcurrentLigneImpaire, Tous.Count - k)
            Else
                NbRang = Math.Min(Me.MaGrilleDepart.NbConcurrentLignePaire, Tous.Count - k)
            End If
            If Position + Etendue(NbRang) > Hauteur AndAlso ListePage.Count <> 0 Then
                Me.ListRowConcurrentTriPage.Add(ListePage.ToArray)
                Me.NbPagesTotal += 1
                ListePage.Clear()
                Position = 0
            End If
            ListePage.AddRange(Tous.GetRange(k, NbRang))
            Utilise = Position + Etendue(NbRang)
            Position += Pas(NbRang)
            k += NbRang
            Impaire = Not Impaire
        End While
        Me.ListRowConcurrentTriPage.Add(ListePage.ToArray)
        Me.NbPagesTotal += 1

        ' The signature goes on a page of its own when the last rows leave no room for it.
        If Me.OffsetGrilleDepart > 0 AndAlso Tous.Count <> 0 AndAlso Math.Max(Position, Utilise) + Me.OffsetGrilleDepart > Hauteur Then
            Me.ListRowConcurrentTriPage.Add(New DataSetElite.ConcurentsRow() {})
            Me.NbPagesTotal += 1
        End If
    End Sub

    ''' <summary>
    ''' List layout of the passages, following AfficherPassagesConcurrent: per competitor (and
    ''' per driver of a crew) a summary line and its passages, flowing down the page columns. A
    ''' competitor cut by the end of a page starts the next page at its next passage, under its
    ''' summary again. Each page gets the competitors and, per competitor, the pair (driver, first
    ''' passage).
    ''' </summary>
    Private Sub CalculMiseEnPagePassagesListe(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim YOrigine As Single
        Dim Y As Single
        Dim YFin As Single
        Dim Colonne As Integer = 1
        Dim ColonneFin As Integer
        Dim YEssai As Single
        Dim ColonneEssai As Integer
        Dim NbPassages As Integer
        Dim Index As Integer
        Dim ListePage As New List(Of DataSetElite.ConcurentsRow)
        Dim ListeDebut As New List(Of Integer)

        PositionnerGrilleApercu(e)
        CalculerHauteurLigne(e)
        If Me.InfoNbColonnes < 1 Then Me.InfoNbColonnes = 1

        ' Column titles, then the 15 units under them.
        YOrigine = Me.PosYMin + Me.HauteurLigne + 15
        Y = YOrigine
        Me.ListRowConcurrentTriPage = New List(Of DataSetElite.ConcurentsRow())
        Me.ListDebutTourTriPage = New List(Of Integer())
        Me.NbPagesTotal = 0

        Dim FermerPage As Action = Sub()
                                       Me.ListRowConcurrentTriPage.Add(ListePage.ToArray)
                                       Me.ListDebutTourTriPage.Add(ListeDebut.ToArray)
                                       Me.NbPagesTotal += 1
                                       ListePage.Clear()
                                       ListeDebut.Clear()
                                       Y = YOrigine
                                       Colonne = 1
                                   End Sub

        For Each MonConcurrent As DataSetElite.ConcurentsRow In Me.ListRowConcurrentTri(0)
            For Each Pilote As Integer In ObtenirPilotesPassages(MonConcurrent)
                NbPassages = ObtenirPassagesListe(MonConcurrent, Pilote).Length

                If ListePage.Count <> 0 AndAlso (Me.PageParConcurrent OrElse Colonne > Me.InfoNbColonnes) Then FermerPage()
                ' Moved whole to the next page when its passages would not end on this one.
                If Me.ImprimerPassagesConcurrentMemePage AndAlso ListePage.Count <> 0 Then
                    YEssai = Y
                    ColonneEssai = Colonne
                    If SimulerPassagesListe(YEssai, ColonneEssai, 0, NbPassages, YOrigine) < NbPassages Then FermerPage()
                End If

                Index = 0
                Do
                    ListePage.Add(MonConcurrent)
                    ListeDebut.Add(Pilote)
                    ListeDebut.Add(Index)
                    Index = SimulerPassagesListe(Y, Colonne, Index, NbPassages, YOrigine)
                    If Index < NbPassages Then FermerPage()
                Loop While Index < NbPassages

                ' As the drawing does, fewer than 3 lines left send the next one to the next column.
                If Y + Me.HauteurLigne * 3 > Me.PosYMax Then
                    Colonne += 1
                    Y = YOrigine
                End If
            Next
        Next

        YFin = Y
        ColonneFin = Colonne
        If ListePage.Count <> 0 OrElse Me.NbPagesTotal = 0 Then FermerPage()

        '   Intégration de la signature sur la dernière page

        CalculMiseEnPageSignature(e)
        ' The signature spans the page, so it only goes under passages of the first page column.
        If Me.HauteurSignature > 0 AndAlso (ColonneFin > 1 OrElse YFin + Me.HauteurSignature > Me.PosYMax) Then
            Me.ListRowConcurrentTriPage.Add(New DataSetElite.ConcurentsRow() {})
            Me.ListDebutTourTriPage.Add(New Integer() {})
            Me.NbPagesTotal += 1
        End If
    End Sub

    ''' <summary>
    ''' Moves Y and the page column as AfficherPassagesConcurrent does for one competitor,
    ''' starting at passage Index, and returns the first passage left for the next page.
    ''' </summary>
    Private Function SimulerPassagesListe(ByRef Y As Single, ByRef Colonne As Integer, ByVal Index As Integer, ByVal NbPassages As Integer, ByVal YOrigine As Single) As Integer
        ' Blank line between two competitors, then the summary line.
        If Y <> YOrigine Then Y += Me.HauteurLigne
        Y += Me.HauteurLigne
        Do
            Y += Me.HauteurLigne
            Index += 1
            If Y + Me.HauteurLigne > Me.PosYMax Then
                Colonne += 1
                Y = YOrigine
            End If
        Loop While Index <= NbPassages - 1 AndAlso Colonne <= Me.InfoNbColonnes
        Return Index
    End Function

    ''' <summary>
    ''' The passages AfficherPassagesConcurrent prints for a competitor and driver: its own, and
    ''' the flags (PiloteActif -1) in race order.
    ''' </summary>
    Private Function ObtenirPassagesListe(ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal Pilote As Integer) As DataRow()
        If Me.ImprimerPassageEquipage Then
            Return Me.DataTablePassageConcurrent.Select("PiloteActif=-1 OR (Id='" & MonConcurrent.Id.ToString & "' AND PiloteActif=" & Pilote & ")", "intTpsCumule")
        Else
            Return Me.DataTablePassageConcurrent.Select("PiloteActif=-1 OR Id='" & MonConcurrent.Id.ToString & "'", "intTpsCumule")
        End If
    End Function

    ''' <summary>
    ''' The drivers of a competitor that have passages, in order; driver 0 alone outside crews.
    ''' None when the competitor has no passage, so it is not printed.
    ''' </summary>
    Private Function ObtenirPilotesPassages(ByVal MonConcurrent As DataSetElite.ConcurentsRow) As List(Of Integer)
        Dim Pilotes As New List(Of Integer)
        Dim Pilote As Integer

        For Each MonPassage As DataRow In Me.DataTablePassageConcurrent.Select("Id='" & MonConcurrent.Id.ToString & "' AND PiloteActif>=0")
            Pilote = CInt(MonPassage("PiloteActif"))
            If Not Me.ImprimerPassageEquipage Then Pilote = 0
            If Not Pilotes.Contains(Pilote) Then Pilotes.Add(Pilote)
        Next
        Pilotes.Sort()
        Return Pilotes
    End Function

End Class
