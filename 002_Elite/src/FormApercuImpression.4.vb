' Prints one page of a starting grid and, on the last page, also writes the grid as tab-separated
' text to swFichierExport. AfficherGrilleDepart draws a band of staggered black squares and the
' pole-position label on page 1. It then lays out the page's competitors row by row, switching
' between the odd-row and even-row counts of MaGrilleDepart, and mirrors the layout by
' PolePositionGauche and PolePositionHaut. Each row also becomes one string in LigneCorps, and
' PositionDepart grows by one per competitor; both live outside the method, so the export is only
' complete once every page up to FinNumeroPage has been drawn in order. AfficherChampsGrilleDepart
' turns a configured field name into the text shown beside a competitor.
Imports System.Drawing.Printing

Partial Public Class FormApercuImpression
    Inherits System.Windows.Forms.Form


#Region "Grille depart"
    ''' <summary>
    ''' Runs once per printed page and reads the page from NumeroPage. The export lines and the
    ''' signature footer are only produced when NumeroPage equals FinNumeroPage; earlier calls only
    ''' draw and add rows to LigneCorps.
    ''' </summary>
    Private Sub AfficherGrilleDepart(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal GrilleDepartDecale As Boolean)

        Dim sFormatGauche As New StringFormat
        Dim sFormatDroit As New StringFormat
        Dim TailleNumeroConcurrent As SizeF
        Dim TailleNumeroMuserolle As SizeF
        Dim TailleTexte As SizeF


        Dim FontPolePosition As Font
        Dim MarqueurDepartPageImpaire As Boolean

        ' Bold copy of FontTexte used for the grid position number drawn in each block; it is
        ' disposed at the end of the method.
        Dim FontPositionDepart As New Font(FontTexte, FontStyle.Bold)

        Dim Numero As RectangleF
        Dim Position As RectangleF
        Dim PositionY As Single
        Dim i As Integer

        ' The width of a two-digit number sets the column at the outer edge that holds each row's
        ' circled row number; most horizontal positions below are offset by it.
        TailleNumeroConcurrent = e.Graphics.MeasureString("99", FontNumero)


        Dim Decalage As Single

        ' When both row types hold at most two competitors, rows are pushed inward by half a
        ' text-area width; both branches give the same value. For example, LargeurRectangleTexte
        ' 200 gives Decalage 100, which is added to the first block of each row and to the
        ' row-number circle.
        If MaGrilleDepart.NbConcurrentLigneImpaire <= 2 AndAlso MaGrilleDepart.NbConcurrentLignePaire <= 2 Then
            'Si 2 colones par page alors on l'augmente 
            If MaGrilleDepart.NbConcurrentLigneImpaire > MaGrilleDepart.NbConcurrentLignePaire Then
                Decalage = LargeurRectangleTexte / 2
            Else
                Decalage = LargeurRectangleTexte / 2
            End If
        Else
            Decalage = 0
        End If

        ' The square band and the pole-position label appear on the first page only.
        If NumeroPage = 1 Then
            Dim NbCarre As Integer

            ' One pair of squares per 20 units of page width, rounded up so the band reaches the
            ' right edge; for example, LargeurPage 510 gives 26 pairs.
            NbCarre = Math.Ceiling(LargeurPage / 20)

            ' Two rows of squares, each DECALAGE_HORIZONTAL on a side, with the second row shifted
            ' by one square so they interlock. At the top the band starts at PosYMin; at the
            ' bottom it starts 20 units above PosYMax.
            If MaGrilleDepart.PolePositionHaut Then
                Numero = New RectangleF(PosXMin, PosYMin, DECALAGE_HORIZONTAL, DECALAGE_HORIZONTAL)
                Position = New RectangleF(PosXMin + DECALAGE_HORIZONTAL, PosYMin + DECALAGE_HORIZONTAL, DECALAGE_HORIZONTAL, DECALAGE_HORIZONTAL)
            Else
                Numero = New RectangleF(PosXMin + DECALAGE_HORIZONTAL, PosYMax - 20, DECALAGE_HORIZONTAL, DECALAGE_HORIZONTAL)
                Position = New RectangleF(PosXMin, PosYMax - DECALAGE_HORIZONTAL, DECALAGE_HORIZONTAL, DECALAGE_HORIZONTAL)

                ' When the whole grid fits on page 1, the band is lifted by OffsetGrilleDepart,
                ' the same lift the rows get below. This keeps the band clear of the signature
                ' footer, which is drawn at PosYMax - OffsetGrilleDepart.
                If NumeroPage = FinNumeroPage Then
                    Numero.Offset(0, -OffsetGrilleDepart)
                    Position.Offset(0, -OffsetGrilleDepart)
                End If
            End If

            ' Numero and Position are reused here as the two moving squares, each stepping 20
            ' units to the right.
            For i = 0 To NbCarre - 1
                e.Graphics.FillRectangle(Brushes.Black, Numero)
                Numero.Offset(20, 0)
                e.Graphics.FillRectangle(Brushes.Black, Position)
                Position.Offset(20, 0)
            Next

            Dim PolePosition As SizeF

            ' The label font size equals DECALAGE_HORIZONTAL, so the label scales with the
            ' squares.
            FontPolePosition = New Font("Microsoft Sans Serif", DECALAGE_HORIZONTAL, FontStyle.Bold)
            PolePosition = e.Graphics.MeasureString(My.Resources.lang.PolePosition, FontPolePosition)

            Dim positionx As Single

            ' On the left, the label starts after Decalage, the row-number column and the gap, so
            ' it lines up with the first block of a row. On the right, the same distances are
            ' measured from PosXMax, and the label's own width is subtracted so that it ends
            ' there.
            If MaGrilleDepart.PolePositionGauche Then
                positionx = PosXMin + Decalage + TailleNumeroConcurrent.Width + DECALAGE_HORIZONTAL
            Else
                positionx = PosXMax - Decalage - TailleNumeroConcurrent.Width - DECALAGE_HORIZONTAL - PolePosition.Width
            End If

            ' Only X changed in the loop above, so Position.Bottom and Numero.Top still give the
            ' band's edges; the label goes 2 units below the band (top) or 2 units above it
            ' (bottom).
            If MaGrilleDepart.PolePositionHaut Then
                PositionY = Position.Bottom + 2
            Else
                PositionY = Numero.Top - PolePosition.Height - 2
            End If

            e.Graphics.DrawString(My.Resources.lang.PolePosition, FontPolePosition, Brushes.Black, positionx, PositionY)
            FontPolePosition.Dispose()

            ' With the pole at the top, the pole-position line heads the export; with the pole at
            ' the bottom, the same line is written after the body at the end. On the right side,
            ' the label is preceded by NbConcurrentLigneImpaire + 1 tabs (the loop is inclusive),
            ' for example 4 tabs for 3 per odd row, or by a single tab when odd rows hold one
            ' competitor.
            If MaGrilleDepart.PolePositionHaut Then

                If MaGrilleDepart.PolePositionGauche Then
                    swFichierExport.WriteLine(vbTab & My.Resources.lang.PolePosition)
                Else
                    If MaGrilleDepart.NbConcurrentLigneImpaire = 1 Then
                        swFichierExport.WriteLine(vbTab & My.Resources.lang.PolePosition)
                    Else
                        For i = 0 To MaGrilleDepart.NbConcurrentLigneImpaire
                            swFichierExport.Write(vbTab)
                        Next
                        swFichierExport.WriteLine(My.Resources.lang.PolePosition)

                    End If
                End If

            End If

        End If

        ' The width of "999" sets the box holding a competitor number. The height of one text line
        ' is the vertical unit: a block is three lines high, with two lines beside the box and one
        ' for the grid position.
        TailleNumeroMuserolle = e.Graphics.MeasureString("999", FontNumero)

        TailleTexte = e.Graphics.MeasureString("Anything", FontTexte)


        '************** Le corps de la grille
        Dim Boucle As Integer
        Dim NbConcurrentDepart As Integer
        Dim ConcurrentsTriParDepart As DataSetElite.ConcurentsRow()
        Dim PositionRectangle As Single
        Dim NumeroCategorieConcurrent As Integer

        Dim EspacementPosition As Single

        ' The optional gap is scaled by ZoomImpression so that it follows the print zoom like the
        ' rest of the drawing.
        EspacementPosition = MaGrilleDepart.EspacementVertical * ZoomImpression

        If Not ListRowConcurrentTri Is Nothing Then

            ' ListRowConcurrentTriPage holds one array of competitors per page, in grid order, so
            ' page N uses index N - 1.
            ConcurrentsTriParDepart = ListRowConcurrentTriPage(NumeroPage - 1)
            ' Replays the rows of the earlier pages to find the number of this page's first row,
            ' with each row consuming its own count. For example, with 3 per odd row, 2 per even
            ' row and 7 competitors on page 1, Boucle goes 3, 5, 8. Rows 1 to 3 are counted, so
            ' page 2 starts at row 4, an even row.
            NumeroCategorieConcurrent = 1

            For i = 0 To NumeroPage - 2
                Boucle = 0
                While Boucle < ListRowConcurrentTriPage(i).Length
                    If NumeroCategorieConcurrent Mod 2 = 1 Then
                        Boucle += MaGrilleDepart.NbConcurrentLigneImpaire
                    Else
                        Boucle += MaGrilleDepart.NbConcurrentLignePaire
                    End If
                    NumeroCategorieConcurrent += 1
                End While
            Next

            ' The parity of the first row on this page picks both its competitor count and its
            ' horizontal layout.
            If NumeroCategorieConcurrent Mod 2 = 1 Then
                MarqueurDepartPageImpaire = True
            Else
                MarqueurDepartPageImpaire = False
            End If

            If MarqueurDepartPageImpaire Then 'Puis en fonction de la ligne sur laquel on est on met des concurrents
                If MaGrilleDepart.NbConcurrentLigneImpaire < ConcurrentsTriParDepart.Length Then
                    NbConcurrentDepart = MaGrilleDepart.NbConcurrentLigneImpaire
                Else
                    NbConcurrentDepart = ConcurrentsTriParDepart.Length
                End If
            Else
                If ((i + MaGrilleDepart.NbConcurrentLignePaire) < ConcurrentsTriParDepart.Length) Then
                    NbConcurrentDepart = MaGrilleDepart.NbConcurrentLignePaire
                Else
                    NbConcurrentDepart = ConcurrentsTriParDepart.Length
                End If
            End If
        Else
            ConcurrentsTriParDepart = Nothing
        End If

        ' Boucle counts the competitors already placed in the current row; 0 means the next
        ' competitor opens a new row.
        Boucle = 0

        ' With the pole at the top, the grid grows down from PosYMin, and page 1 skips 40 units
        ' for the band and label. With the pole at the bottom, it grows up from PosYMax, and on
        ' the last page it also rises by OffsetGrilleDepart to leave room for the footer.
        If MaGrilleDepart.PolePositionHaut Then
            If NumeroPage = 1 Then
                PositionY = PosYMin + 40
            Else
                PositionY = PosYMin
            End If
        Else
            If (NumeroPage = 1) Then
                PositionY = PosYMax - 40

                If NumeroPage = FinNumeroPage Then
                    PositionY -= OffsetGrilleDepart
                End If
            Else
                PositionY = PosYMax

                If NumeroPage = FinNumeroPage Then
                    PositionY -= OffsetGrilleDepart
                End If
            End If
        End If

        '---------- Affichage des details (Nom/ prenom /... ) sur la grille de depart page pair ou impaire
        sFormatDroit.Trimming = StringTrimming.Character
        ' sFormatDroit centres the numbers in the circle, the box and the position slot.
        ' sFormatGauche left-aligns field text and cuts it with an ellipsis when it is wider than
        ' the text area.
        sFormatDroit.Alignment = StringAlignment.Center

        sFormatGauche.Trimming = StringTrimming.EllipsisCharacter
        sFormatGauche.Alignment = StringAlignment.Near

        If Not ListRowConcurrentTri Is Nothing Then
            Dim Description As String
            Dim ValeurChamps As String
            ' For each competitor: open a row if needed, draw its block, then advance Y and X and
            ' extend the row's export line.
            For i = 0 To ConcurrentsTriParDepart.Length - 1
                ' At a row start, the count follows the current parity, and a new LigneCorps entry
                ' begins with the row number.
                If Boucle = 0 Then
                    If MarqueurDepartPageImpaire Then
                        NbConcurrentDepart = MaGrilleDepart.NbConcurrentLigneImpaire
                    Else
                        NbConcurrentDepart = MaGrilleDepart.NbConcurrentLignePaire
                    End If

                    'On détermine la marge
                    If MaGrilleDepart.PolePositionGauche Then

                        If MarqueurDepartPageImpaire AndAlso ((MaGrilleDepart.NbConcurrentLigneImpaire - MaGrilleDepart.NbConcurrentLignePaire) < 0) Then
                            ' Centring: for example, LargeurPage 500 with 2 competitors, number
                            ' width 20, text area 150 and gap 10 gives (500 - 2 * 180) / 2 = 70.
                            PositionRectangle = (LargeurPage - (NbConcurrentDepart * (TailleNumeroConcurrent.Width + LargeurRectangleTexte + DECALAGE_HORIZONTAL))) / 2
                            LigneCorps.Add(NumeroCategorieConcurrent.ToString & vbTab)
                        ElseIf Not MarqueurDepartPageImpaire AndAlso ((MaGrilleDepart.NbConcurrentLignePaire - MaGrilleDepart.NbConcurrentLigneImpaire) < 0) Then
                            PositionRectangle = (LargeurPage - (NbConcurrentDepart * (TailleNumeroConcurrent.Width + LargeurRectangleTexte + DECALAGE_HORIZONTAL))) / 2
                            LigneCorps.Add(NumeroCategorieConcurrent.ToString & vbTab)
                        ElseIf MarqueurDepartPageImpaire OrElse ((MaGrilleDepart.NbConcurrentLigneImpaire - MaGrilleDepart.NbConcurrentLignePaire) < 0) Then
                            PositionRectangle = PosXMin + TailleNumeroConcurrent.Width + DECALAGE_HORIZONTAL
                            LigneCorps.Add(NumeroCategorieConcurrent.ToString)
                        Else
                            PositionRectangle = PosXMin + TailleNumeroConcurrent.Width + DECALAGE_HORIZONTAL + DecalageLigne

                            If DecalageLigne <> 0 Then
                                LigneCorps.Add(NumeroCategorieConcurrent.ToString & vbTab)
                            Else
                                LigneCorps.Add(NumeroCategorieConcurrent.ToString)
                            End If
                        End If
                    Else

                        If MarqueurDepartPageImpaire AndAlso ((MaGrilleDepart.NbConcurrentLigneImpaire - MaGrilleDepart.NbConcurrentLignePaire) < 0) Then
                            PositionRectangle = PosXMax - ((LargeurPage - (NbConcurrentDepart * (TailleNumeroConcurrent.Width + LargeurRectangleTexte + DECALAGE_HORIZONTAL))) / 2)
                            LigneCorps.Add(NumeroCategorieConcurrent.ToString & vbTab)
                        ElseIf Not MarqueurDepartPageImpaire AndAlso ((MaGrilleDepart.NbConcurrentLignePaire - MaGrilleDepart.NbConcurrentLigneImpaire) < 0) Then
                            PositionRectangle = PosXMax - ((LargeurPage - (NbConcurrentDepart * (TailleNumeroConcurrent.Width + LargeurRectangleTexte + DECALAGE_HORIZONTAL))) / 2)
                            LigneCorps.Add(NumeroCategorieConcurrent.ToString & vbTab)
                        ElseIf MarqueurDepartPageImpaire OrElse ((MaGrilleDepart.NbConcurrentLigneImpaire - MaGrilleDepart.NbConcurrentLignePaire) < 0) Then
                            PositionRectangle = PosXMax - TailleNumeroConcurrent.Width - DECALAGE_HORIZONTAL
                            LigneCorps.Add(NumeroCategorieConcurrent.ToString)
                        Else
                            PositionRectangle = PosXMax - TailleNumeroConcurrent.Width - DECALAGE_HORIZONTAL - DecalageLigne

                            If DecalageLigne <> 0 Then
                                LigneCorps.Add(NumeroCategorieConcurrent.ToString & vbTab)
                            Else
                                LigneCorps.Add(NumeroCategorieConcurrent.ToString)
                            End If
                        End If
                    End If
                End If
                Boucle += 1

                Description = ""

                ' Decalage moves only the first block of a row inward; the following blocks
                ' inherit it through the sideways step at the end of the loop.
                If Boucle = 1 AndAlso Decalage <> 0 Then
                    If MaGrilleDepart.PolePositionGauche Then
                        PositionRectangle += Decalage
                    Else
                        PositionRectangle -= Decalage
                    End If
                End If

                ' Four branches cover the combinations of side and end. Top-left draws the block
                ' downward from PositionY: field 1 on the first line, field 2 on the second, and
                ' the grid position on the third.
                If MaGrilleDepart.PolePositionGauche AndAlso MaGrilleDepart.PolePositionHaut Then

                    ' The first competitor of a row draws the circled row number at the outer
                    ' edge. The number is then incremented, so the next row opened gets the next
                    ' number.
                    If Boucle = 1 Then
                        Numero = New RectangleF(PosXMin + Decalage, PositionY + (TailleTexte.Height * 2 - TailleNumeroMuserolle.Height) / 2, TailleNumeroConcurrent.Width, TailleNumeroConcurrent.Height)

                        e.Graphics.DrawString(NumeroCategorieConcurrent.ToString, FontNumero, Brushes.Black, Numero, sFormatDroit)
                        Using PenNumero As New Pen(Color.Black, 2)
                            e.Graphics.DrawEllipse(PenNumero, Numero)
                        End Using

                        NumeroCategorieConcurrent += 1

                    End If

                    ' Numero becomes the one-line text area, 2 units right of the box. Position
                    ' becomes the number box, centred vertically on the two text lines.
                    Numero = New RectangleF(PositionRectangle + TailleNumeroMuserolle.Width + 2, PositionY, LargeurRectangleTexte - 2, TailleTexte.Height)
                    Position = New RectangleF(PositionRectangle, PositionY + (TailleTexte.Height * 2 - TailleNumeroMuserolle.Height) / 2, TailleNumeroMuserolle.Width, TailleNumeroMuserolle.Height)   'Les muserolles

                    ' The box outline is two lines high, and a rule is drawn under the two text
                    ' lines.
                    e.Graphics.DrawRectangle(Pens.Black, PositionRectangle, PositionY, TailleNumeroMuserolle.Width, Numero.Height * 2)
                    e.Graphics.DrawLine(Pens.Black, PositionRectangle + TailleNumeroMuserolle.Width, PositionY + Numero.Height * 2, PositionRectangle + TailleNumeroMuserolle.Width + LargeurRectangleTexte, PositionY + (Numero.Height * 2))

                    'Inscrit le numéro du concurrent
                    If PositionDepart = 1 Then
                        Position.Inflate(1, 1)
                        e.Graphics.FillRectangle(Brushes.Black, Position)
                        Position.Inflate(-1, -1)
                        e.Graphics.DrawString(ConcurrentsTriParDepart(i).Numero, FontNumero, Brushes.White, Position, sFormatDroit)
                    Else
                        e.Graphics.DrawString(ConcurrentsTriParDepart(i).Numero, FontNumero, Brushes.Black, Position, sFormatDroit)
                    End If
                    ' The export cell is "(number)" followed by the fields, joined as "field1 /
                    ' field2" when both are set.
                    Description = vbTab & "(" & ConcurrentsTriParDepart(i).Numero & ")"

                    If MaGrilleDepart.ChampsInfo1 <> "" Then
                        ValeurChamps = AfficherChampsGrilleDepart(ConcurrentsTriParDepart(i), MaGrilleDepart.ChampsInfo1)
                        If ValeurChamps <> "" Then
                            e.Graphics.DrawString(ValeurChamps, FontTexte, Brushes.Black, Numero, sFormatGauche)
                            Description = Description & " " & ValeurChamps
                        End If
                    End If

                    If MaGrilleDepart.PolePositionHaut Then
                        Numero.Offset(0, TailleTexte.Height)
                    Else
                        Numero.Offset(0, -TailleTexte.Height)
                    End If

                    If MaGrilleDepart.ChampsInfo2 <> "" Then
                        ValeurChamps = AfficherChampsGrilleDepart(ConcurrentsTriParDepart(i), MaGrilleDepart.ChampsInfo2)
                        If ValeurChamps <> "" Then
                            e.Graphics.DrawString(ValeurChamps, FontTexte, Brushes.Black, Numero, sFormatGauche)

                            If MaGrilleDepart.ChampsInfo1 <> "" Then
                                Description = Description & " / " & ValeurChamps
                            Else
                                Description = Description & " " & ValeurChamps
                            End If

                        End If
                    End If

                    ' Moves the text area left by half the box width and down one more line, so
                    ' the grid position is centred on the block's third line.
                    If MaGrilleDepart.PolePositionHaut Then
                        Numero.Offset(-Position.Width / 2, TailleTexte.Height)
                    Else
                        Numero.Offset(-Position.Width / 2, -TailleTexte.Height)
                    End If

                    e.Graphics.DrawString(PositionDepart.ToString, FontPositionDepart, Brushes.Black, Numero, sFormatDroit)

                    ' The block's text goes onto the row's line, which is always the last entry of
                    ' LigneCorps.
                    LigneCorps(LigneCorps.Count - 1) &= Description

                ElseIf MaGrilleDepart.PolePositionGauche AndAlso Not MaGrilleDepart.PolePositionHaut Then

                    If Boucle = 1 Then
                        Numero = New RectangleF(PosXMin + Decalage, PositionY - (TailleTexte.Height * 3) + (TailleTexte.Height * 2 - TailleNumeroMuserolle.Height) / 2, TailleNumeroConcurrent.Width, TailleNumeroConcurrent.Height)

                        e.Graphics.DrawString(NumeroCategorieConcurrent.ToString, FontNumero, Brushes.Black, Numero, sFormatDroit)
                        Using PenNumero As New Pen(Color.Black, 2)
                            e.Graphics.DrawEllipse(PenNumero, Numero)
                        End Using

                        NumeroCategorieConcurrent += 1

                    End If

                    Numero = New RectangleF(PositionRectangle + TailleNumeroMuserolle.Width + 2, PositionY - TailleTexte.Height, LargeurRectangleTexte - 2, TailleTexte.Height)
                    Position = New RectangleF(PositionRectangle, PositionY - (TailleTexte.Height * 3) + (TailleTexte.Height * 2 - TailleNumeroMuserolle.Height) / 2, TailleNumeroMuserolle.Width, TailleNumeroMuserolle.Height)   'Les muserolles

                    e.Graphics.DrawRectangle(Pens.Black, PositionRectangle, PositionY - (Numero.Height * 3), TailleNumeroMuserolle.Width, Numero.Height * 2)
                    e.Graphics.DrawLine(Pens.Black, PositionRectangle + TailleNumeroMuserolle.Width, PositionY - TailleTexte.Height, PositionRectangle + TailleNumeroMuserolle.Width + LargeurRectangleTexte, PositionY - TailleTexte.Height)

                    'Inscrit le numéro du concurrent

                    If PositionDepart = 1 Then
                        ' Here the black fill is grown only vertically, by 2 units.
                        Position.Inflate(0, 2)
                        e.Graphics.FillRectangle(Brushes.Black, Position)
                        Position.Inflate(0, -2)
                        e.Graphics.DrawString(ConcurrentsTriParDepart(i).Numero, FontNumero, Brushes.White, Position, sFormatDroit)
                    Else
                        e.Graphics.DrawString(ConcurrentsTriParDepart(i).Numero, FontNumero, Brushes.Black, Position, sFormatDroit)
                    End If

                    ' The grid position is drawn in the bottom slot shifted by half the box width;
                    ' the shift is then undone before moving up to the field lines.
                    Numero.Offset(-(Position.Width / 2), 0)
                    e.Graphics.DrawString(PositionDepart.ToString, FontPositionDepart, Brushes.Black, Numero, sFormatDroit)
                    Numero.Offset((Position.Width / 2), 0)
                    If MaGrilleDepart.PolePositionHaut Then
                        Numero.Offset(0, TailleTexte.Height)
                    Else
                        Numero.Offset(0, -TailleTexte.Height)
                    End If

                    If MaGrilleDepart.ChampsInfo2 <> "" Then
                        ValeurChamps = AfficherChampsGrilleDepart(ConcurrentsTriParDepart(i), MaGrilleDepart.ChampsInfo2)
                        If ValeurChamps <> "" Then
                            e.Graphics.DrawString(ValeurChamps, FontTexte, Brushes.Black, Numero, sFormatGauche)
                            ' Field 2 is read before field 1 here, so field 1 is prepended later
                            ' to give the export the same "field1 / field2" order as the top
                            ' branches.
                            Description = ValeurChamps
                        End If
                    End If

                    If MaGrilleDepart.PolePositionHaut Then
                        Numero.Offset(0, TailleTexte.Height)
                    Else
                        Numero.Offset(0, -TailleTexte.Height)
                    End If

                    If MaGrilleDepart.ChampsInfo1 <> "" Then
                        ValeurChamps = AfficherChampsGrilleDepart(ConcurrentsTriParDepart(i), MaGrilleDepart.ChampsInfo1)
                        If ValeurChamps <> "" Then
                            e.Graphics.DrawString(ValeurChamps, FontTexte, Brushes.Black, Numero, sFormatGauche)

                            If Description = "" Then
                                Description = ValeurChamps
                            Else
                                Description = ValeurChamps & " / " & Description
                            End If
                        End If
                    End If

                    ' The "(number)" prefix is added last because the fields were collected bottom
                    ' to top.
                    If Description = "" Then
                        Description = vbTab & "(" & ConcurrentsTriParDepart(i).Numero & ")"
                    Else
                        Description = vbTab & "(" & ConcurrentsTriParDepart(i).Numero & ") " & Description
                    End If

                    LigneCorps(LigneCorps.Count - 1) &= Description
                ElseIf Not MaGrilleDepart.PolePositionGauche AndAlso MaGrilleDepart.PolePositionHaut Then

                    If Boucle = 1 Then
                        Numero = New RectangleF(PosXMax - Decalage - TailleNumeroConcurrent.Width, PositionY + (TailleTexte.Height * 2 - TailleNumeroMuserolle.Height) / 2, TailleNumeroConcurrent.Width, TailleNumeroConcurrent.Height)

                        e.Graphics.DrawString(NumeroCategorieConcurrent.ToString, FontNumero, Brushes.Black, Numero, sFormatDroit)
                        Using PenNumero As New Pen(Color.Black, 2)
                            e.Graphics.DrawEllipse(PenNumero, Numero)
                        End Using

                        NumeroCategorieConcurrent += 1

                    End If

                    ' The text area starts LargeurRectangleTexte - 2 units left of the block's
                    ' right edge, and the box starts a further box width to the left.
                    Numero = New RectangleF(PositionRectangle - LargeurRectangleTexte + 2, PositionY, LargeurRectangleTexte - 2, TailleTexte.Height)
                    Position = New RectangleF(PositionRectangle - TailleNumeroMuserolle.Width - LargeurRectangleTexte, PositionY + (TailleTexte.Height * 2 - TailleNumeroMuserolle.Height) / 2, TailleNumeroMuserolle.Width, TailleNumeroMuserolle.Height)   'Les muserolles

                    e.Graphics.DrawRectangle(Pens.Black, PositionRectangle - TailleNumeroMuserolle.Width - LargeurRectangleTexte, PositionY, TailleNumeroMuserolle.Width, Numero.Height * 2)
                    e.Graphics.DrawLine(Pens.Black, PositionRectangle - LargeurRectangleTexte, PositionY + Numero.Height * 2, PositionRectangle, PositionY + (Numero.Height * 2))

                    'Inscrit le numéro du concurrent
                    If PositionDepart = 1 Then
                        Position.Inflate(1, 1)
                        e.Graphics.FillRectangle(Brushes.Black, Position)
                        Position.Inflate(-1, -1)
                        e.Graphics.DrawString(ConcurrentsTriParDepart(i).Numero, FontNumero, Brushes.White, Position, sFormatDroit)
                    Else
                        e.Graphics.DrawString(ConcurrentsTriParDepart(i).Numero, FontNumero, Brushes.Black, Position, sFormatDroit)
                    End If

                    Description = vbTab & "(" & ConcurrentsTriParDepart(i).Numero & ")"

                    If MaGrilleDepart.ChampsInfo1 <> "" Then
                        ValeurChamps = AfficherChampsGrilleDepart(ConcurrentsTriParDepart(i), MaGrilleDepart.ChampsInfo1)
                        If ValeurChamps <> "" Then
                            e.Graphics.DrawString(ValeurChamps, FontTexte, Brushes.Black, Numero, sFormatGauche)
                            Description = Description & " " & ValeurChamps
                        End If
                    End If
                    If MaGrilleDepart.PolePositionHaut Then
                        Numero.Offset(0, +TailleTexte.Height)
                    Else
                        Numero.Offset(0, -TailleTexte.Height)
                    End If

                    If MaGrilleDepart.ChampsInfo2 <> "" Then
                        ValeurChamps = AfficherChampsGrilleDepart(ConcurrentsTriParDepart(i), MaGrilleDepart.ChampsInfo2)
                        If ValeurChamps <> "" Then
                            e.Graphics.DrawString(ValeurChamps, FontTexte, Brushes.Black, Numero, sFormatGauche)
                            If MaGrilleDepart.ChampsInfo1 <> "" Then
                                Description = Description & " / " & ValeurChamps
                            Else
                                Description = Description & " " & ValeurChamps
                            End If
                        End If
                    End If

                    If MaGrilleDepart.PolePositionHaut Then
                        Numero.Offset(-Position.Width / 2, TailleTexte.Height)
                    Else
                        Numero.Offset(-Position.Width / 2, -TailleTexte.Height)
                    End If

                    e.Graphics.DrawString(PositionDepart.ToString, FontPositionDepart, Brushes.Black, Numero, sFormatDroit)

                    LigneCorps(LigneCorps.Count - 1) &= Description
                ElseIf Not MaGrilleDepart.PolePositionGauche AndAlso Not MaGrilleDepart.PolePositionHaut Then

                    If Boucle = 1 Then
                        Numero = New RectangleF(PosXMax - Decalage - TailleNumeroConcurrent.Width, PositionY - (TailleTexte.Height * 3) + (TailleTexte.Height * 2 - TailleNumeroMuserolle.Height) / 2, TailleNumeroConcurrent.Width, TailleNumeroConcurrent.Height)

                        e.Graphics.DrawString(NumeroCategorieConcurrent.ToString, FontNumero, Brushes.Black, Numero, sFormatDroit)
                        Using PenNumero As New Pen(Color.Black, 2)
                            e.Graphics.DrawEllipse(PenNumero, Numero)
                        End Using

                        NumeroCategorieConcurrent += 1

                    End If
                    Numero = New RectangleF(PositionRectangle - LargeurRectangleTexte + 2, PositionY - TailleTexte.Height, LargeurRectangleTexte - 2, TailleTexte.Height)
                    Position = New RectangleF(PositionRectangle - TailleNumeroMuserolle.Width - LargeurRectangleTexte, PositionY - (TailleTexte.Height * 3) + (TailleTexte.Height * 2 - TailleNumeroMuserolle.Height) / 2, TailleNumeroMuserolle.Width, TailleNumeroMuserolle.Height)   'Les muserolles

                    e.Graphics.DrawRectangle(Pens.Black, PositionRectangle - TailleNumeroMuserolle.Width - LargeurRectangleTexte, PositionY - (Numero.Height * 3), TailleNumeroMuserolle.Width, Numero.Height * 2)

                    e.Graphics.DrawLine(Pens.Black, PositionRectangle - LargeurRectangleTexte, PositionY - TailleTexte.Height, PositionRectangle, PositionY - TailleTexte.Height)

                    'Inscrit le numéro du concurrent
                    If PositionDepart = 1 Then
                        Position.Inflate(0, 2)
                        e.Graphics.FillRectangle(Brushes.Black, Position)
                        Position.Inflate(0, -2)
                        e.Graphics.DrawString(ConcurrentsTriParDepart(i).Numero, FontNumero, Brushes.White, Position, sFormatDroit)
                    Else
                        e.Graphics.DrawString(ConcurrentsTriParDepart(i).Numero, FontNumero, Brushes.Black, Position, sFormatDroit)
                    End If

                    Numero.Offset(-(Position.Width / 2), 0)
                    e.Graphics.DrawString(PositionDepart.ToString, FontPositionDepart, Brushes.Black, Numero, sFormatDroit)
                    Numero.Offset((Position.Width / 2), 0)
                    If MaGrilleDepart.PolePositionHaut Then
                        Numero.Offset(0, TailleTexte.Height)
                    Else
                        Numero.Offset(0, -TailleTexte.Height)
                    End If

                    If MaGrilleDepart.ChampsInfo2 <> "" Then
                        ValeurChamps = AfficherChampsGrilleDepart(ConcurrentsTriParDepart(i), MaGrilleDepart.ChampsInfo2)
                        If ValeurChamps <> "" Then
                            e.Graphics.DrawString(ValeurChamps, FontTexte, Brushes.Black, Numero, sFormatGauche)
                            Description = ValeurChamps
                        End If
                    End If

                    If MaGrilleDepart.PolePositionHaut Then
                        Numero.Offset(0, TailleTexte.Height)
                    Else
                        Numero.Offset(0, -TailleTexte.Height)
                    End If

                    If MaGrilleDepart.ChampsInfo1 <> "" Then
                        ValeurChamps = AfficherChampsGrilleDepart(ConcurrentsTriParDepart(i), MaGrilleDepart.ChampsInfo1)
                        If ValeurChamps <> "" Then
                            e.Graphics.DrawString(ValeurChamps, FontTexte, Brushes.Black, Numero, sFormatGauche)

                            If Description = "" Then
                                Description = ValeurChamps
                            Else
                                Description = ValeurChamps & " / " & Description
                            End If

                        End If
                    End If

                    If Description = "" Then
                        Description = vbTab & "(" & ConcurrentsTriParDepart(i).Numero & ")"
                    Else
                        Description = vbTab & "(" & ConcurrentsTriParDepart(i).Numero & ") " & Description
                    End If

                    LigneCorps(LigneCorps.Count - 1) &= Description
                End If

                ' When the row is full, the loop resets Boucle, flips parity and moves to the next
                ' row by 4 lines (3 for the block, 1 gap), or by 3 lines adjusted by
                ' EspacementPosition when the interline option is on. For example, a line height
                ' of 14 gives rows 56 units apart.
                If NbConcurrentDepart = Boucle Then
                    Boucle = 0
                    MarqueurDepartPageImpaire = Not MarqueurDepartPageImpaire

                    If MaGrilleDepart.PolePositionHaut Then
                        If MaGrilleDepart.AjouterInterligneEntreConcurrent = False Then
                            PositionY += (TailleTexte.Height * 4)
                        Else
                            'Interligne entre catégorie
                            PositionY += ((TailleTexte.Height * 3) - EspacementPosition)
                        End If
                    Else
                        If MaGrilleDepart.AjouterInterligneEntreConcurrent = False Then
                            PositionY -= (TailleTexte.Height * 4)
                        Else
                            'Interligne entre catégorie 
                            PositionY -= ((TailleTexte.Height * 3) + EspacementPosition)
                        End If
                    End If

                Else

                    ' Inside a row, the interline option offsets each next competitor vertically,
                    ' producing a staircase. Going down, the step is 2 lines minus
                    ' EspacementPosition; going up, it is 2 lines plus EspacementPosition. For
                    ' example, a line height of 14 and a spacing of 5 give +23 or -33. Without the
                    ' option, all blocks of a row share PositionY.
                    If MaGrilleDepart.AjouterInterligneEntreConcurrent Then

                        If MaGrilleDepart.PolePositionHaut Then
                            PositionY += (TailleTexte.Height * 2) - EspacementPosition
                        Else
                            PositionY -= (TailleTexte.Height * 2) + EspacementPosition
                        End If

                    End If
                End If

                ' The sideways step is the box width plus the text-area width
                ' (LargeurRectangleTexte - 2) plus the gap; every branch leaves Position and
                ' Numero holding those widths.
                If MaGrilleDepart.PolePositionGauche Then
                    PositionRectangle += Position.Width + Numero.Width + DECALAGE_HORIZONTAL
                Else
                    PositionRectangle -= Position.Width + Numero.Width + DECALAGE_HORIZONTAL
                End If

                ' A separator tab goes between blocks of a row but not after the last one. Since
                ' each block's text also starts with a tab, a full row of N without an indent
                ' splits into 2N cells.
                If Boucle <> 0 Then
                    LigneCorps(LigneCorps.Count - 1) &= vbTab
                End If

                ' PositionDepart is not reset in this method, so grid positions continue from one
                ' page to the next.
                PositionDepart += 1
            Next
        End If

        ' The export and the footer come only once, on the last page, from the rows LigneCorps
        ' gathered over all pages.
        If NumeroPage = FinNumeroPage Then

            If Not MaGrilleDepart.PolePositionHaut Then
                ' With the pole at the bottom, rows were collected bottom-up; reversing them makes
                ' the export read top to bottom as printed.
                LigneCorps.Reverse()
            End If

            If Not MaGrilleDepart.PolePositionGauche Then

                ' After the reversal the first line is the last row, which is an odd row exactly
                ' when the line count is odd. Without reversal the first line is row 1, an odd row.
                If MaGrilleDepart.PolePositionHaut OrElse LigneCorps.Count Mod 2 = 1 Then
                    MarqueurDepartPageImpaire = True
                Else
                    MarqueurDepartPageImpaire = False
                End If

                ' With the pole on the right, each line is right-aligned and its cells are
                ' reversed, so the row number ends up on the right as on the page.
                Dim TabConcurrents() As String
                For i = 0 To LigneCorps.Count - 1
                    TabConcurrents = LigneCorps(i).Split(New String() {vbTab}, StringSplitOptions.None)

                    If MarqueurDepartPageImpaire Then
                        ' This writes TabConcurrents.Length through 2N, that is 2N - Length + 1
                        ' tabs, and none when Length exceeds 2N. For example, 4 cells with
                        ' NbConcurrentLigneImpaire 3 give 3 tabs (Boucle 4, 5 and 6).
                        For Boucle = TabConcurrents.Length To MaGrilleDepart.NbConcurrentLigneImpaire * 2
                            swFichierExport.Write(vbTab)
                        Next
                    Else
                        For Boucle = TabConcurrents.Length To MaGrilleDepart.NbConcurrentLignePaire * 2
                            swFichierExport.Write(vbTab)
                        Next
                    End If

                    ' Cells are written from last to first, so the row number comes last, followed
                    ' by the line break.
                    For j As Integer = TabConcurrents.Length - 1 To 0 Step -1
                        If j <> 0 Then
                            swFichierExport.Write(TabConcurrents(j) & vbTab)
                        Else
                            swFichierExport.Write(TabConcurrents(j) & vbCrLf)
                        End If
                    Next

                    ' Export rows alternate between odd and even, so the parity flips after every
                    ' line.
                    MarqueurDepartPageImpaire = Not MarqueurDepartPageImpaire
                Next
            Else
                ' With the pole on the left, the lines are written as built, with the row number
                ' first.
                For i = 0 To LigneCorps.Count - 1
                    swFichierExport.WriteLine(LigneCorps(i))
                Next
            End If

            ' With the pole at the bottom, the pole-position line closes the export, after the
            ' rows, as on the page.
            If Not MaGrilleDepart.PolePositionHaut Then

                If MaGrilleDepart.PolePositionGauche Then
                    swFichierExport.WriteLine(vbTab & My.Resources.lang.PolePosition)
                Else
                    If MaGrilleDepart.NbConcurrentLigneImpaire = 1 Then
                        swFichierExport.WriteLine(vbTab & My.Resources.lang.PolePosition)
                    Else
                        For i = 0 To MaGrilleDepart.NbConcurrentLigneImpaire
                            swFichierExport.Write(vbTab)
                        Next
                        swFichierExport.WriteLine(My.Resources.lang.PolePosition)

                    End If

                End If

            End If

            ' The footer goes to PosYMax - OffsetGrilleDepart when the pole is at the bottom, to
            ' the Y reached after the last row when it is at the top, and to PosYMin when there
            ' are no competitors.
            If Not MaGrilleDepart.PolePositionHaut Then
                PositionY = PosYMax - OffsetGrilleDepart
            End If

            If ConcurrentsTriParDepart Is Nothing OrElse ConcurrentsTriParDepart.Length = 0 Then
                PositionY = PosYMin
            End If

            AfficherPiedPageSignature(e, PositionY)

        End If

        ' Disposed here because a new instance is created on every call.
        FontPositionDepart.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the text for one configured field of a competitor. The callers treat an empty result
    ''' as nothing to draw and nothing to export.
    ''' </summary>
    Private Function AfficherChampsGrilleDepart(ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal Champs As String) As String

        If Champs = "" Then
            Return ""
        End If

        If Champs = "Statut" Then

            ' A competitor without a status shows no status text.
            If MonConcurrent.Statut = StatutConcurrent.Normal Then
                Return ""
            Else
                ' The label is looked up in MesIntitulesChamps under "Statut" followed by the
                ' status enum name.
                Return MesIntitulesChamps("Statut" & MonConcurrent.Statut.ToString).ToString
            End If
        ElseIf Champs = "Resultat" Then

            ' Results come from a separate competitors table, matched by Id. A competitor missing
            ' there, or no such table, shows nothing.
            If ConcurrentGrilleDepartResultat Is Nothing Then Return ""
            ' Results are matched by Id. The competitor row passed in is not read for result
            ' values.
            Dim ConcurrentResultat As DataSetElite.ConcurentsRow = ConcurrentGrilleDepartResultat.dtConcurrents.FindById(MonConcurrent.Id)

            If ConcurrentResultat IsNot Nothing Then

                ' The text depends on the ranking type: best lap, lap count plus cumulative time,
                ' average best lap, distance, or points. Times use ConversionHeure with
                ' SansLesZeros at the race's precision. Any other ranking type gives an empty
                ' string.
                Select Case TypeResultatGrilleDepart
                    Case Course.ClassementParMeilleurTour
                        Return ConversionHeure.FromMillseconde(ConcurrentResultat.TotalMeilleurTour, ConversionHeure.AfficherFormat.SansLesZeros, MaCourse.PrecisionTemps)
                    Case Course.ClassementParTempsCumule
                        Return ConcurrentResultat.TotalNbTour & " " & MesIntitulesChamps("AbreviationTour") & " " & My.Resources.lang.En & " " & ConversionHeure.FromMillseconde(ConcurrentResultat.TotalTpsCumule, ConversionHeure.AfficherFormat.SansLesZeros, MaCourse.PrecisionTemps)
                    Case Course.ClassementParMoyenneMeilleurTout
                        Return ConversionHeure.FromMillseconde(ConcurrentResultat.MoyenneMeilleurTour, ConversionHeure.AfficherFormat.SansLesZeros, MaCourse.PrecisionTemps)
                    Case Course.ClassementParDistanceParcourue
                        ' InvariantCulture keeps a point as the decimal separator whatever the
                        ' machine culture. "0.###" shows up to three decimals, so 12.5 gives
                        ' "12.5" and 3 gives "3".
                        Return ConcurrentResultat.DistanceParcourue.ToString("0.###", System.Globalization.CultureInfo.InvariantCulture)
                    Case Course.ClassementCTLR, Course.ClassementParPoint
                        Return ConcurrentResultat.TotalPoints.ToString("0.##", System.Globalization.CultureInfo.InvariantCulture)
                    Case Else
                        Return ""
                End Select
            Else
                Return ""
            End If
        End If


        ' All other field names go to Concurrents.GetChampsConcurrents with the labels table and
        ' fixed options.
        Return Concurrents.GetChampsConcurrents(MesIntitulesChamps, MonConcurrent, Champs, 0, False, True, True).ToString


    End Function
#End Region

End Class
