' Draws the pages of a race passage print and, at the same time, writes the same content as
' tab-separated lines to swFichierExport. Each layout reads its page's share of data from
' ListRowConcurrentTriPage and/or ListDebutTourTriPage at index NumeroPage - 1, so those lists
' must already hold an entry for the page being printed. Each layout draws the signature footer
' when NumeroPage equals FinNumeroPage. Two lap-by-lap layouts place the competitors' passages
' either stacked in page columns or side by side. The best sectors, history and race leader tables
' share DessinerTitresColonnes and DessinerLigneTable, which clip cells to a horizontal band and
' get their values through ObtenirValeurCellule, while the lap chart builds its lines from
' ObtenirOrdreTour. Cell widths come from the visible grid columns' widths scaled by 100/DpiX, and
' text sizes are scaled by ZoomImpression.
Imports System.Text
Imports System.IO
Imports System.Drawing.Printing
Partial Public Class FormApercuImpression
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lap-by-lap print, one competitor after another. The grid's column titles are repeated in
    ''' each of InfoNbColonnes page columns. Each competitor of the page then gets a summary line
    ''' and its passages, which run down a page column and carry on at the top of the next one when
    ''' the bottom margin is reached. ListDebutTour holds two integers per competitor: a value
    ''' matched against PiloteActif and used for the name column and the totals, then the index of
    ''' the first passage row to print on this page.
    ''' </summary>
    Private Sub AfficherPassagesConcurrent(ByVal e As PrintPageEventArgs)
        Dim stf As New System.Drawing.StringFormat()
        stf.LineAlignment = StringAlignment.Center
        Dim mybrush As Brush
        Dim mafont As Font
        stf.Trimming = StringTrimming.Character
        Dim Position, PositionY As Single
        Dim i, k, ColBase As Integer
        Dim LargeurCellule, PositionMax As Single

        Position = PosXMin
        PositionY = PosYMin
        ' Each page column gets an equal share of the printable width. With LargeurPage 750 and
        ' InfoNbColonnes 3, each column is 250 wide, and PositionMax holds the right limit of the
        ' column being drawn.
        Dim LargeurColonne As Single = Me.LargeurPage / Me.InfoNbColonnes
        PositionMax = LargeurColonne
        Dim ColonneImpression As Integer
        Dim Page As Integer
        Dim ListDebutTour As Integer()
        Dim RowsConcurrent As DataSetElite.ConcurentsRow()
        Dim rst As RectangleF

        'Récuperation des Row pour chaque page
        Dim IndexPassages, IndexTour As Integer
        Dim IntituleLigne As String

        Dim sb As New System.Text.StringBuilder()

        If Not Me.ListRowConcurrentTri Is Nothing Then
            ' NumeroPage starts at 1 while the per-page lists start at 0, so page 1 reads entry 0.
            RowsConcurrent = Me.ListRowConcurrentTriPage(NumeroPage - 1)
            ListDebutTour = Me.ListDebutTourTriPage(NumeroPage - 1)
            ' Titles are drawn once per page column. A cell whose left edge has reached
            ' PositionMax is skipped, and the cell that crosses PositionMax is cut to the
            ' remaining width.
            For j As Integer = 0 To Me.InfoNbColonnes - 1
                Position = Me.PosXMin + (j * LargeurColonne)
                For i = 0 To Me.dgvApercu.ColumnCount - 1
                    With Me.dgvApercu.ColonnesVisibles(i)
                        If Position < PositionMax Then
                            ' The grid width is scaled by 100/DpiX. A 95-pixel column at 96 dpi
                            ' gives (95 + 1) * 100 / 96 = 100 print units.
                            LargeurCellule = (.Largeur + 1) * 100 / Me.DpiX
                            If Position + LargeurCellule < PositionMax Then
                                rst = New RectangleF(Position, PositionY, LargeurCellule, Me.HauteurLigne)
                            Else
                                rst = New RectangleF(Position, PositionY, PositionMax - Position, Me.HauteurLigne)
                            End If

                            If Me.MonModeleImpression.AfficherQuadrillage Then
                                ' The box of the last visible column is drawn up to the column's
                                ' right limit, so the grid closes off the page column.
                                If i <> Me.dgvApercu.ColumnCount - 1 Then
                                    e.Graphics.DrawRectangle(Pens.Black, rst.Left, rst.Top, rst.Width, rst.Height)
                                Else
                                    e.Graphics.DrawRectangle(Pens.Black, rst.Left, rst.Top, PositionMax - rst.Left, rst.Height)
                                End If
                            End If

                            'dessin du contenu de la cellule 
                            mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, FontStyle.Bold)
                            mybrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.ForeColor.Name))
                            ' The alignment of each field comes from MesIntitulesChamps, the same
                            ' lookup the data cells use below.
                            stf.Alignment = Me.MesIntitulesChamps.GetAlignement(.NomColonne)
                            e.Graphics.DrawString(Me.MesIntitulesChamps(.NomColonne).ToString, mafont, mybrush, rst, stf)

                            'position avant le prochaine sous colonne
                            Position += rst.Width
                        End If

                        ' The header text collected here reaches the export file only when
                        ' NumeroPage is 1, so later pages never repeat it in the file.
                        If j = 0 Then
                            'Des la premiere colonne les intitules dans la string de sortie fichier export
                            If sb.Length Then sb.Append(vbTab)
                            sb.Append(Me.MesIntitulesChamps(.NomColonne).ToString)
                        End If
                    End With
                Next
                PositionMax += LargeurColonne
            Next

            'ecriture fichier export
            If NumeroPage = 1 Then swFichierExport.WriteLine(sb.ToString)

            'saut ligne entete de colonne
            PositionY += Me.HauteurLigne
            ' Without the grid, a rule under the titles stands in for the boxes. The 15-unit gap
            ' that follows is the same one the other tables leave under their titles.
            If Not MonModeleImpression.AfficherQuadrillage Then
                e.Graphics.DrawLine(Pens.Black, Me.PosXMin, PositionY, Me.PosXMax, PositionY)
            End If
            PositionY += 15
            Position = PosXMin

            ' Y_origin is the top of the data area, so comparing PositionY with it tells whether
            ' the current page column is still empty. X_PositionMax is the left edge of the
            ' current page column and moves right by LargeurColonne at each column break.
            Dim X_origin As Single = Position
            Dim Y_origin As Single = PositionY
            Dim X_PositionMax As Single = X_origin
            ' PositionMax and Page restart for the data rows. Page counts the page columns used,
            ' and the lap loop stops once it passes InfoNbColonnes.
            PositionMax = LargeurColonne
            Page = 1
            If Not Me.ListRowConcurrentTri Is Nothing Then
                'Parcours des concurrents
                For IndexPassages = 0 To RowsConcurrent.Length - 1

                    'mise a jour des positions chaines caracteres sortie fichier export
                    sb.Remove(0, sb.Length)

                    'saut de ligne entre deux tours de concurrent
                    If PositionY <> Y_origin Then
                        ' A competitor that does not start at the top of a page column is
                        ' separated from the previous one by an empty line, matched by a blank
                        ' line in the export file.
                        PositionY += HauteurLigne
                        swFichierExport.WriteLine("")
                    End If

                    'position ligne dans la liste des debuts de tours
                    ColBase = IndexPassages * 2

                    'recuperation de la liste des passages pour chaque concurrent
                    Dim LignesPassages As DataRow()
                    ' With ImprimerPassageEquipage, the competitor's rows are narrowed to those
                    ' whose PiloteActif equals the value from ListDebutTour. Rows whose
                    ' PiloteActif is -1 are taken whatever their Id, so they appear in every
                    ' competitor's list. The order by intTpsCumule is the order in which IndexTour
                    ' walks the rows.
                    If Me.ImprimerPassageEquipage Then
                        LignesPassages = Me.DataTablePassageConcurrent.Select("PiloteActif=-1 OR (Id='" & RowsConcurrent(IndexPassages).Id.ToString & "' AND PiloteActif=" & ListDebutTour(ColBase) & ")", "intTpsCumule")
                    Else
                        LignesPassages = Me.DataTablePassageConcurrent.Select("PiloteActif=-1 OR Id='" & RowsConcurrent(IndexPassages).Id.ToString & "'", "intTpsCumule")
                    End If

                    'impression nom , numero , etc ....
                    rst = New RectangleF(Position, PositionY, LargeurColonne, HauteurLigne)
                    stf.Alignment = StringAlignment.Near
                    ' When MaCourse.MAC3 is set, the number is left out and Nom is used as it
                    ' stands. Otherwise a non-zero ListDebutTour value picks the matching name
                    ' column; for example, 2 reads Nom2.
                    If Not MaCourse.MAC3 Then
                        sb.Append(Me.MesIntitulesChamps("Numero").ToString & " " & RowsConcurrent(IndexPassages).Numero.ToString & ", ")
                        If ListDebutTour(ColBase) = 0 Then
                            sb.Append(RowsConcurrent(IndexPassages).Nom)
                        Else
                            sb.Append(RowsConcurrent(IndexPassages).Item("Nom" & ListDebutTour(ColBase).ToString).ToString)
                        End If
                    Else
                        sb.Append(RowsConcurrent(IndexPassages).Nom)
                    End If
                    sb.Append(", " & Me.MesIntitulesChamps("Position").ToString & " " & RowsConcurrent(IndexPassages).Position.ToString)
                    ' Track and stand totals are added only for competitors present in these
                    ' dictionaries. Each entry is indexed by the same ListDebutTour value as the
                    ' name and formatted by ConversionHeure at the race's time precision.
                    If Me.ConcurrentsTempsTotalPiste.ContainsKey(RowsConcurrent(IndexPassages).Id) Then
                        sb.Append(", " & Me.MesIntitulesChamps("TpsPiste").ToString & " : " & ConversionHeure.FromMillseconde(Me.ConcurrentsTempsTotalPiste(RowsConcurrent(IndexPassages).Id)(ListDebutTour(ColBase)), ConversionHeure.AfficherFormat.SansLesZeros, Me.MaCourse.PrecisionTemps))
                    End If
                    If Me.ConcurrentsTempsTotalStand.ContainsKey(RowsConcurrent(IndexPassages).Id) Then
                        sb.Append(", " & Me.MesIntitulesChamps("TpsStand").ToString & " : " & ConversionHeure.FromMillseconde(Me.ConcurrentsTempsTotalStand(RowsConcurrent(IndexPassages).Id)(ListDebutTour(ColBase)), ConversionHeure.AfficherFormat.SansLesZeros, Me.MaCourse.PrecisionTemps))
                    End If
                    IntituleLigne = sb.ToString()
                    e.Graphics.DrawString(IntituleLigne, Me.StatutFont, Brushes.Black, rst, stf)

                    ' LigneEntete is kept between pages. A competitor whose passages carry on to
                    ' the next page draws its summary line again there, but writes it to the
                    ' export file only once.
                    If IntituleLigne <> Me.LigneEntete Then
                        swFichierExport.WriteLine(IntituleLigne)
                        Me.LigneEntete = IntituleLigne
                    End If

                    PositionY += Me.HauteurLigne

                    ' Passages start at the row index stored after the pilot value. The Do body
                    ' runs before its test, so this index has to point at an existing row of
                    ' LignesPassages.
                    IndexTour = ListDebutTour(ColBase + 1)
                    k = 1
                    Do
                        sb.Remove(0, sb.Length)
                        ' k restarts at 1 in each page column, so the second, fourth and later
                        ' even lines of a column are shaded.
                        If Me.MonModeleImpression.LigneImpaireGrisee Then
                            If k Mod 2 = 0 Then e.Graphics.FillRectangle(Brushes.Gainsboro, Position, PositionY, LargeurColonne, Me.HauteurLigne)
                        End If
                        ' Comparing an Integer with True converts True to -1 in Visual Basic, so
                        ' this branch takes the rows whose PiloteActif is -1. Such a row is drawn
                        ' as one cell across the rest of the page column, showing TpsTour
                        ' underlined in the TpsTour column's style when that column is shown, and
                        ' in the header style otherwise.
                        If CInt(LignesPassages(IndexTour).Item("PiloteActif")) = True Then
                            'impression cellule temp du tour
                            rst = New RectangleF(Position, PositionY, PositionMax - Position, Me.HauteurLigne)
                            If Me.MonModeleImpression.AfficherQuadrillage Then
                                If ColonneImpression <> Me.dgvApercu.ColumnCount - 1 Then
                                    e.Graphics.DrawRectangle(Pens.Black, rst.Left, rst.Top, rst.Width, rst.Height)
                                Else
                                    e.Graphics.DrawRectangle(Pens.Black, rst.Left, rst.Top, PositionMax - rst.Left, rst.Height)
                                End If
                            End If

                            If Me.dgvApercu.Columns.Contains("TpsTour") Then
                                mafont = New Font(Me.dgvApercu.Columns("TpsTour").DefaultCellStyle.Font.Name, Me.dgvApercu.Columns("TpsTour").DefaultCellStyle.Font.Size * Me.ZoomImpression, FontStyle.Underline)
                                mybrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(Me.dgvApercu.Columns("TpsTour").DefaultCellStyle.ForeColor.Name))
                            Else
                                mafont = New Font(Me.dgvApercu.ColumnHeadersDefaultCellStyle.Font.Name, Me.dgvApercu.ColumnHeadersDefaultCellStyle.Font.Size * Me.ZoomImpression, FontStyle.Underline)
                                mybrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(Me.dgvApercu.ColumnHeadersDefaultCellStyle.ForeColor.Name))
                            End If
                            stf.Alignment = StringAlignment.Center
                            e.Graphics.DrawString(LignesPassages(IndexTour).Item("TpsTour").ToString, mafont, mybrush, rst, stf)
                            ' For these rows only the TpsTour value goes to the export line.
                            sb.Append(LignesPassages(IndexTour).Item("TpsTour").ToString)
                        Else
                            ' Ordinary passage rows get one cell per visible column, clipped to
                            ' the page column in the same way as the titles.
                            For ColonneImpression = 0 To Me.dgvApercu.ColumnCount - 1
                                With Me.dgvApercu.ColonnesVisibles(ColonneImpression)
                                    If Position < PositionMax Then
                                        LargeurCellule = (.Largeur + 1) * 100 / Me.DpiX
                                        If Position + LargeurCellule < PositionMax Then
                                            rst = New RectangleF(Position, PositionY, LargeurCellule, Me.HauteurLigne)
                                        Else
                                            rst = New RectangleF(Position, PositionY, PositionMax - Position, Me.HauteurLigne)
                                        End If
                                        If Me.MonModeleImpression.AfficherQuadrillage Then
                                            If ColonneImpression <> Me.dgvApercu.ColumnCount - 1 Then
                                                e.Graphics.DrawRectangle(Pens.Black, rst.Left, rst.Top, rst.Width, rst.Height)
                                            Else
                                                e.Graphics.DrawRectangle(Pens.Black, rst.Left, rst.Top, PositionMax - rst.Left, rst.Height)
                                            End If
                                        End If

                                        'dessin du contenu de la cellule 
                                        If .NomColonne = "TpsTour" OrElse .NomColonne.StartsWith("Inter") Then
                                            ' For lap times and splits, a deleted time keeps the
                                            ' column's style and adds strikeout. A best time,
                                            ' flagged in the EstMeilleur column named after this
                                            ' column (for example EstMeilleurTpsTour), is drawn in
                                            ' bold inside a box drawn with a 2-unit pen.
                                            If CBool(LignesPassages(IndexTour).Item("EstTpsTourSupprimer")) Then
                                                mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Style Or FontStyle.Strikeout)
                                            ElseIf CBool(LignesPassages(IndexTour).Item("EstMeilleur" & .NomColonne)) = False Then
                                                mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Style)
                                            Else
                                                mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, FontStyle.Bold)
                                                Dim pen As Pen = New Pen(Color.Black, 2)
                                                e.Graphics.DrawRectangle(pen, Rectangle.Truncate(rst))
                                                pen.Dispose()
                                            End If

                                        Else
                                            mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Style)
                                        End If

                                        stf.Alignment = Me.MesIntitulesChamps.GetAlignement(.NomColonne)
                                        mybrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.ForeColor.Name))
                                        ' The NbTour column shows "-" for rows whose lap count is
                                        ' above the competitor's own NbTour. The BoucleJoker and
                                        ' PenaliteBoucle columns both print CompteurBoucle.
                                        If .NomColonne = "NbTour" AndAlso CInt(LignesPassages(IndexTour).Item(.NomColonne)) > RowsConcurrent(IndexPassages).NbTour Then
                                            IntituleLigne = "-"
                                        ElseIf Not .NomColonne = "BoucleJoker" AndAlso Not .NomColonne = "PenaliteBoucle" Then
                                            IntituleLigne = LignesPassages(IndexTour).Item(.NomColonne).ToString
                                        Else
                                            IntituleLigne = LignesPassages(IndexTour).Item("CompteurBoucle").ToString
                                        End If
                                        e.Graphics.DrawString(IntituleLigne, mafont, mybrush, rst, stf)
                                        mafont.Dispose()
                                        mybrush.Dispose()
                                        ' sb.Length used as a Boolean is True once the buffer
                                        ' holds text, so no tab comes before the first value of
                                        ' the line.
                                        If sb.Length Then sb.Append(vbTab)
                                        sb.Append(IntituleLigne)

                                        'position avant le prochaine sous colonne
                                        Position += rst.Width
                                    End If
                                End With
                            Next
                        End If

                        'ecriture fichier export
                        swFichierExport.WriteLine(sb.ToString)
                        'passage tour suivant
                        PositionY += Me.HauteurLigne
                        k += 1

                        'decalage a gauche
                        Position = X_PositionMax
                        ' IndexTour moves to the next passage, and the loop test stops at the last
                        ' row of LignesPassages.
                        IndexTour += 1

                        'test si nouvelle colonne
                        If PositionY + Me.HauteurLigne > PosYMax Then
                            ' The next line would cross PosYMax, so drawing moves to the top of
                            ' the next page column. The left edge and the right limit both shift
                            ' by LargeurColonne, shading restarts, and Page counts one more column
                            ' used.
                            X_PositionMax += LargeurColonne
                            Position = X_PositionMax
                            PositionY = Y_origin
                            PositionMax += LargeurColonne
                            k = 1
                            Page += 1
                        End If
                    Loop While IndexTour <= LignesPassages.Length - 1 AndAlso Page <= InfoNbColonnes

                    'saut ligne
                    If PositionY + Me.HauteurLigne * 3 > PosYMax Then
                        ' After a competitor, if fewer than three lines remain (with HauteurLigne
                        ' 20, less than 60 units above PosYMax), the next competitor starts in the
                        ' next page column, so its summary line is not left alone at the bottom.
                        X_PositionMax += LargeurColonne
                        Position = X_PositionMax
                        PositionY = Y_origin
                        PositionMax += LargeurColonne
                        k = 1
                        Page += 1
                    End If
                Next
            End If
        End If

        ' The signature footer goes on the last page only, just below the final PositionY.
        If Me.NumeroPage = Me.FinNumeroPage Then
            AfficherPiedPageSignature(e, PositionY)
        End If
    End Sub

    ''' <summary>
    ''' Side-by-side lap print. Competitors are grouped by InfoNbColonnes, and each group gets two
    ''' title rows and then one line per lap with one cell per competitor. Only the first two
    ''' visible grid columns are used: the first for the lap label, and the second, repeated for
    ''' each competitor, for the value. ListDebutTour holds one pair per group: first lap index and
    ''' last lap index, both inclusive.
    ''' </summary>
    Private Sub AfficherPassagesConcurrentTabulaire(ByVal e As PrintPageEventArgs)
        Dim stf As New System.Drawing.StringFormat()
        stf.LineAlignment = StringAlignment.Center
        Dim mybrush As Brush
        Dim mafont As Font
        stf.Trimming = StringTrimming.Character
        ' LineLimit lays out only the lines that fit whole inside each cell's rectangle.
        stf.FormatFlags = StringFormatFlags.LineLimit
        Dim Position, PositionY As Single

        Position = Me.PosXMin
        PositionY = Me.PosYMin
        If Not Me.ListRowConcurrentTri Is Nothing Then
            Dim i, j, k, l, m, TourSuivant As Integer
            Dim LargeurCellule As Single

            Dim ListDebutTour As Integer()
            Dim rst As RectangleF

            'Récuperation des Row pour chaque page
            Dim IndexPassages As Integer
            Dim rowsConcurrent As DataSetElite.ConcurentsRow() = Me.ListRowConcurrentTriPage(Me.NumeroPage - 1)
            ListDebutTour = Me.ListDebutTourTriPage(Me.NumeroPage - 1)
            l = 0
            Dim ListRowsConcurrentConstructionColonne As New List(Of DataRow())
            Dim IntituleLigne As String
            Dim sb As New System.Text.StringBuilder()

            For IndexPassages = 0 To rowsConcurrent.Length - 1

                ' Every passage of the competitor is taken, ordered by intTpsCumule; unlike the
                ' stacked layout, no PiloteActif filter is applied here.
                ListRowsConcurrentConstructionColonne.Add(Me.DataTablePassageConcurrent.Select("Id='" & rowsConcurrent(IndexPassages).Id.ToString & "'", "intTpsCumule"))

                ' A group closes after every InfoNbColonnes competitors, or at the last
                ' competitor. With InfoNbColonnes 3 and 7 competitors, the groups are 0-2, 3-5,
                ' and 6 alone.
                If (IndexPassages + 1) Mod Me.InfoNbColonnes = 0 OrElse IndexPassages = rowsConcurrent.Length - 1 Then
                    ' Two title rows. For i = 0 the label is empty and each competitor gets its
                    ' position and number. For i = 1 the label is the localized Tour text, taken
                    ' from the default culture when the current one lacks it, and each competitor
                    ' gets its name.
                    For i = 0 To 1
                        Position = Me.PosXMin
                        With Me.dgvApercu.ColonnesVisibles(0)
                            LargeurCellule = (.Largeur + 1) * 100 / Me.DpiX
                            If Position + LargeurCellule < Me.PosXMax Then
                                rst = New RectangleF(Position, PositionY, LargeurCellule, Me.HauteurLigne)
                            Else
                                rst = New RectangleF(Position, PositionY, Me.PosXMax - Position, Me.HauteurLigne)
                            End If
                            If Me.MonModeleImpression.AfficherQuadrillage Then
                                e.Graphics.DrawRectangle(Pens.Black, rst.Left, rst.Top, rst.Width, rst.Height)
                            End If

                            mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, FontStyle.Bold)
                            mybrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.ForeColor.Name))
                            stf.Alignment = Me.MesIntitulesChamps.GetAlignement(.NomColonne)

                            If i = 0 Then
                                IntituleLigne = ""
                            Else
                                IntituleLigne = Me.ResManager.GetString("Tour", Me.MaCulture)
                                If IntituleLigne Is Nothing Then IntituleLigne = Me.ResManager.GetString("Tour", MaCultureDefaut)
                            End If

                            e.Graphics.DrawString(IntituleLigne, mafont, mybrush, rst, stf)
                            If i = 0 Then sb.Remove(0, sb.Length)
                            sb.Append(IntituleLigne)
                            'position avant le prochaine sous colonne
                            Position += rst.Width


                            ' This is the index of the group's first competitor. With 3 collected
                            ' lists at IndexPassages 5, it is 5 - 2 = 3, and it then steps through
                            ' 3, 4 and 5.
                            TourSuivant = IndexPassages - (ListRowsConcurrentConstructionColonne.Count - 1)

                            For j = 0 To ListRowsConcurrentConstructionColonne.Count - 1
                                With Me.dgvApercu.ColonnesVisibles(1)
                                    If Position < Me.PosXMax Then
                                        LargeurCellule = (.Largeur + 1) * 100 / Me.DpiX
                                        If Position + LargeurCellule < Me.PosXMax Then
                                            rst = New RectangleF(Position, PositionY, LargeurCellule, Me.HauteurLigne)
                                        Else
                                            rst = New RectangleF(Position, PositionY, Me.PosXMax - Position, Me.HauteurLigne)
                                        End If

                                        If Me.MonModeleImpression.AfficherQuadrillage Then
                                            e.Graphics.DrawRectangle(Pens.Black, rst.Left, rst.Top, rst.Width, rst.Height)
                                        End If

                                        mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, FontStyle.Bold)
                                        mybrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.ForeColor.Name))
                                        stf.Alignment = Me.MesIntitulesChamps.GetAlignement(.NomColonne)
                                        If i = 0 Then
                                            IntituleLigne = Me.MesIntitulesChamps("Position").ToString & " " & rowsConcurrent(TourSuivant).Position.ToString & ", " & Me.MesIntitulesChamps("Numero").ToString & " " & rowsConcurrent(TourSuivant).Numero.ToString
                                        Else
                                            IntituleLigne = rowsConcurrent(TourSuivant).Nom
                                        End If


                                        TourSuivant += 1
                                        e.Graphics.DrawString(IntituleLigne, mafont, mybrush, rst, stf)
                                        sb.Append(vbTab & IntituleLigne)

                                        'position avant le prochaine sous colonne
                                        Position += rst.Width


                                    End If
                                End With
                            Next

                            ' Each title row is exported for every group, whereas the stacked
                            ' layout writes its titles on page 1 only.
                            swFichierExport.WriteLine(sb.ToString)
                            sb.Remove(0, sb.Length)

                            PositionY += Me.HauteurLigne
                        End With
                    Next

                    If Not Me.MonModeleImpression.AfficherQuadrillage Then
                        ' Without the grid, a rule is drawn halfway down the spacing line that
                        ' follows the titles.
                        e.Graphics.DrawLine(Pens.Black, Me.PosXMin, PositionY + Me.HauteurLigne / 2, Me.PosXMax, PositionY + Me.HauteurLigne / 2)
                    End If
                    PositionY += Me.HauteurLigne

                    swFichierExport.WriteLine("")

                    ' l moves on by two for each group, reading that group's first and last lap
                    ' indexes. With {0, 24} the loop prints laps labelled 1 to 25, since the label
                    ' is k + 1.
                    i = ListDebutTour(l)
                    l += 1
                    j = ListDebutTour(l)
                    l += 1
                    For k = i To j
                        sb.Remove(0, sb.Length)
                        Position = Me.PosXMin

                        With Me.dgvApercu.ColonnesVisibles(0)
                            LargeurCellule = (.Largeur + 1) * 100 / Me.DpiX
                            If Position + LargeurCellule < Me.PosXMax Then
                                rst = New RectangleF(Position, PositionY, LargeurCellule, Me.HauteurLigne)
                            Else
                                rst = New RectangleF(Position, PositionY, Me.PosXMax - Position, Me.HauteurLigne)
                            End If

                            If Me.MonModeleImpression.LigneImpaireGrisee Then
                                ' k Mod 2 = 0 shades the laps whose printed number k + 1 is odd.
                                If k Mod 2 = 0 Then e.Graphics.FillRectangle(Brushes.Gainsboro, rst)
                            End If

                            If Me.MonModeleImpression.AfficherQuadrillage Then
                                e.Graphics.DrawRectangle(Pens.Black, rst.Left, rst.Top, rst.Width, rst.Height)
                            End If
                            mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, FontStyle.Bold)
                            mybrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.ForeColor.Name))
                            stf.Alignment = Me.MesIntitulesChamps.GetAlignement(.NomColonne)
                            IntituleLigne = (k + 1).ToString
                            e.Graphics.DrawString(IntituleLigne, mafont, mybrush, rst, stf)
                            sb.Append(IntituleLigne)

                            'position avant le prochaine sous colonne
                            Position += rst.Width

                            For m = 0 To ListRowsConcurrentConstructionColonne.Count - 1
                                With Me.dgvApercu.ColonnesVisibles(1)
                                    If Position < Me.PosXMax Then
                                        LargeurCellule = (.Largeur + 1) * 100 / Me.DpiX
                                        If Position + LargeurCellule < Me.PosXMax Then
                                            rst = New RectangleF(Position, PositionY, LargeurCellule, Me.HauteurLigne)
                                        Else
                                            rst = New RectangleF(Position, PositionY, Me.PosXMax - Position, Me.HauteurLigne)
                                        End If

                                        If Me.MonModeleImpression.LigneImpaireGrisee Then
                                            If k Mod 2 = 0 Then e.Graphics.FillRectangle(Brushes.Gainsboro, rst)
                                        End If
                                        If Me.MonModeleImpression.AfficherQuadrillage Then
                                            e.Graphics.DrawRectangle(Pens.Black, rst.Left, rst.Top, rst.Width, rst.Height)
                                        End If

                                        ' A competitor with fewer passages than this lap gets an
                                        ' empty cell and an empty export field. The tab is still
                                        ' written, so the export columns stay aligned.
                                        If k < ListRowsConcurrentConstructionColonne(m).Length Then
                                            'dessin du contenu de la cellule 
                                            If .NomColonne = "TpsTour" OrElse .NomColonne.StartsWith("Inter") Then
                                                If CBool(ListRowsConcurrentConstructionColonne(m)(k).Item("EstTpsTourSupprimer")) Then
                                                    mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Style Or FontStyle.Strikeout)
                                                ElseIf CBool(ListRowsConcurrentConstructionColonne(m)(k).Item("EstMeilleur" & .NomColonne)) = False Then
                                                    mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Style)
                                                Else
                                                    mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, FontStyle.Bold)
                                                    Dim pen As Pen = New Pen(Color.Black, 2)
                                                    e.Graphics.DrawRectangle(pen, Rectangle.Truncate(rst))
                                                    pen.Dispose()
                                                End If
                                            Else
                                                mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Style)
                                            End If
                                            mybrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.ForeColor.Name))
                                            stf.Alignment = Me.MesIntitulesChamps.GetAlignement(.NomColonne)
                                            IntituleLigne = ListRowsConcurrentConstructionColonne(m)(k).Item(.NomColonne).ToString
                                            e.Graphics.DrawString(IntituleLigne, mafont, mybrush, rst, stf)
                                            mafont.Dispose()
                                            mybrush.Dispose()
                                        Else
                                            IntituleLigne = ""
                                        End If
                                        sb.Append(vbTab & IntituleLigne)


                                        'position avant le prochaine sous colonne
                                        Position += rst.Width

                                    End If
                                End With
                            Next

                            PositionY += Me.HauteurLigne

                            swFichierExport.WriteLine(sb.ToString)

                        End With
                    Next

                    ' The lists are emptied so that the next group collects its own rows and
                    ' TourSuivant again counts from that group's first competitor.
                    ListRowsConcurrentConstructionColonne.Clear()
                    PositionY += Me.HauteurLigne

                End If
            Next
        End If

        If Me.NumeroPage = Me.FinNumeroPage Then
            AfficherPiedPageSignature(e, PositionY)
        End If
    End Sub

#Region "Tableaux de passages"

    ''' <summary>
    ''' Value of a column for a row of a passage table: the table's own column when it has one,
    ''' otherwise the field of the competitor of the row (column IdConcurrent, or a Guid Id).
    ''' Flag rows, whose Id is nobody's, give "".
    ''' </summary>
    Private Function ObtenirValeurCellule(ByVal Ligne As DataRow, ByVal NomColonne As String) As String
        Dim Id As Object = Nothing
        Dim MonConcurrent As DataSetElite.ConcurentsRow

        ' A column of the table itself takes priority over the competitor field of the same name.
        If Ligne.Table.Columns.Contains(NomColonne) Then Return Ligne(NomColonne).ToString

        If Ligne.Table.Columns.Contains("IdConcurrent") Then
            Id = Ligne("IdConcurrent")
        ElseIf Ligne.Table.Columns.Contains("Id") AndAlso Ligne.Table.Columns("Id").DataType Is GetType(Guid) Then
            Id = Ligne("Id")
        End If
        ' A row without a usable Id, or a missing competitor set, gives an empty cell instead of a
        ' lookup.
        If Id Is Nothing OrElse IsDBNull(Id) OrElse Me.ConcurrentsImpression Is Nothing Then Return ""

        MonConcurrent = Me.ConcurrentsImpression.dtConcurrents.FindById(CType(Id, Guid))
        If MonConcurrent Is Nothing Then Return ""
        ' When MaCourse is missing, the precision argument falls back to 0.
        Return Concurrents.GetChampsConcurrents(Me.MesIntitulesChamps, MonConcurrent, NomColonne, If(Me.MaCourse Is Nothing, 0, CInt(Me.MaCourse.PrecisionTemps)), FormDemarrage.MySettings.AfficherPenaliteImpression, False, True).ToString
    End Function

    ''' <summary>
    ''' Column titles of the grid from X to XMax, one line high at Y. Returns the export line.
    ''' </summary>
    Private Function DessinerTitresColonnes(ByVal e As PrintPageEventArgs, ByVal Colonnes() As DataGridViewConcurrent.PoliceTexte, ByVal X As Single, ByVal XMax As Single, ByVal Y As Single) As String
        Dim stf As New StringFormat
        Dim sb As New StringBuilder
        Dim rst As RectangleF
        Dim LargeurCellule As Single
        Dim Intitule As String

        stf.LineAlignment = StringAlignment.Center
        stf.Trimming = StringTrimming.Character
        stf.FormatFlags = StringFormatFlags.NoWrap

        For i As Integer = 0 To Colonnes.Length - 1
            With Colonnes(i)
                ' Cells stop at XMax, and a cell wider than the room left is cut. For example, a
                ' cell 100 wide with 40 left is drawn 40 wide; X then equals XMax and the loop
                ' ends.
                If X >= XMax Then Exit For
                LargeurCellule = (.Largeur + 1) * 100 / Me.DpiX
                rst = New RectangleF(X, Y, Math.Min(LargeurCellule, XMax - X), Me.HauteurLigne)
                If Me.MonModeleImpression.AfficherQuadrillage Then
                    ' The last column's box runs to the right edge, as in the other tables.
                    If i <> Colonnes.Length - 1 Then
                        e.Graphics.DrawRectangle(Pens.Black, rst.Left, rst.Top, rst.Width, rst.Height)
                    Else
                        e.Graphics.DrawRectangle(Pens.Black, rst.Left, rst.Top, XMax - rst.Left, rst.Height)
                    End If
                End If
                Intitule = Me.MesIntitulesChamps(.NomColonne)
                stf.Alignment = CType(Me.MesIntitulesChamps.GetAlignement(.NomColonne), StringAlignment)
                ' Each title uses the column's own font name, its size scaled by ZoomImpression, a
                ' bold style, and its named colour.
                e.Graphics.DrawString(Intitule, New Font(.NomFont, .TailleFont * Me.ZoomImpression, FontStyle.Bold), New SolidBrush(Color.FromName(.CouleurFont)), rst, stf)
                ' The export text is the titles joined by tabs.
                If sb.Length <> 0 Then sb.Append(vbTab)
                sb.Append(Intitule)
                X += rst.Width
            End With
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' One row of a passage table from X to XMax at Y. Lap times and splits are struck out when
    ''' deleted and boxed in bold when best, as in the lap-by-lap print. Returns the export line.
    ''' </summary>
    Private Function DessinerLigneTable(ByVal e As PrintPageEventArgs, ByVal Ligne As DataRow, ByVal Colonnes() As DataGridViewConcurrent.PoliceTexte, ByVal X As Single, ByVal XMax As Single, ByVal Y As Single, ByVal Grisee As Boolean) As String
        Dim stf As New StringFormat
        Dim sb As New StringBuilder
        Dim rst As RectangleF
        Dim LargeurCellule As Single
        Dim Valeur As String
        Dim Style As FontStyle

        stf.LineAlignment = StringAlignment.Center
        stf.Trimming = StringTrimming.Character
        stf.FormatFlags = StringFormatFlags.NoWrap

        ' Grisee comes from the caller's row parity. The fill covers the whole band from X to
        ' XMax, and only when the print template asks for shading.
        If Grisee AndAlso Me.MonModeleImpression.LigneImpaireGrisee Then
            e.Graphics.FillRectangle(Brushes.Gainsboro, X, Y, XMax - X, Me.HauteurLigne)
        End If

        For i As Integer = 0 To Colonnes.Length - 1
            With Colonnes(i)
                If X >= XMax Then Exit For
                LargeurCellule = (.Largeur + 1) * 100 / Me.DpiX
                rst = New RectangleF(X, Y, Math.Min(LargeurCellule, XMax - X), Me.HauteurLigne)
                If Me.MonModeleImpression.AfficherQuadrillage Then
                    If i <> Colonnes.Length - 1 Then
                        e.Graphics.DrawRectangle(Pens.Black, rst.Left, rst.Top, rst.Width, rst.Height)
                    Else
                        e.Graphics.DrawRectangle(Pens.Black, rst.Left, rst.Top, XMax - rst.Left, rst.Height)
                    End If
                End If

                Style = .StyleFont
                ' Strikeout and best-time marks need the EstTpsTourSupprimer column, so a table
                ' without it prints every value in the column's plain style. A missing or null
                ' EstMeilleur value counts as not best.
                If (.NomColonne = "TpsTour" OrElse .NomColonne.StartsWith("Inter")) AndAlso Ligne.Table.Columns.Contains("EstTpsTourSupprimer") Then
                    If CBool(Ligne("EstTpsTourSupprimer")) Then
                        Style = Style Or FontStyle.Strikeout
                    ElseIf Ligne.Table.Columns.Contains("EstMeilleur" & .NomColonne) AndAlso Not IsDBNull(Ligne("EstMeilleur" & .NomColonne)) AndAlso CBool(Ligne("EstMeilleur" & .NomColonne)) Then
                        Style = FontStyle.Bold
                        e.Graphics.DrawRectangle(New Pen(Color.Black, 2), Rectangle.Truncate(rst))
                    End If
                End If

                ' Values come through ObtenirValeurCellule, so a table that lacks a column can
                ' show the competitor's field of that name instead.
                Valeur = ObtenirValeurCellule(Ligne, .NomColonne)
                stf.Alignment = CType(Me.MesIntitulesChamps.GetAlignement(.NomColonne), StringAlignment)
                e.Graphics.DrawString(Valeur, New Font(.NomFont, .TailleFont * Me.ZoomImpression, Style), New SolidBrush(Color.FromName(.CouleurFont)), rst, stf)
                ' A tab comes before every value after the first, so empty values still hold their
                ' place in the export line.
                If i <> 0 Then sb.Append(vbTab)
                sb.Append(Valeur)
                X += rst.Width
            End With
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Rows of a table laid out by ListDebutTourTriPage ({first row, end row} per page) in
    ''' InfoNbColonnes page columns of as many lines as CalculMiseEnPageHistorique counted.
    ''' </summary>
    Private Sub AfficherTableColonnes(ByVal e As PrintPageEventArgs, ByVal Lignes() As DataRow)
        Dim Colonnes() As DataGridViewConcurrent.PoliceTexte = Me.dgvApercu.ColonnesVisibles
        Dim NombreMaxLignesPage As Integer
        Dim LargeurColonnePage As Single
        Dim Bornes() As Integer = Nothing
        Dim X As Single
        Dim XMax As Single
        Dim PositionY As Single
        Dim PosYFin As Single = Me.PosYMin
        Dim Ligne As String
        Dim Debut As Integer
        Dim Fin As Integer

        If Colonnes Is Nothing Then Colonnes = New DataGridViewConcurrent.PoliceTexte() {}
        ' At least one page column is kept, and the value is written back to InfoNbColonnes, so
        ' each column width below is LargeurPage divided by a positive count.
        If Me.InfoNbColonnes < 1 Then Me.InfoNbColonnes = 1
        ' Lines per page column are the height left after the title line and the 15-unit gap, in
        ' whole lines, with a minimum of 1. With 1000 units of height and HauteurLigne 20, this is
        ' Floor((1000 - 20 - 15) / 20) = 48.
        NombreMaxLignesPage = Math.Max(1, CInt(Math.Floor((Me.PosYMax - Me.PosYMin - Me.HauteurLigne - 15) / Me.HauteurLigne)))
        LargeurColonnePage = Me.LargeurPage / Me.InfoNbColonnes
        ' The page's bounds are read only when the list has an entry for this page; otherwise only
        ' the titles and the footer are drawn.
        If Me.ListRowConcurrentTri IsNot Nothing AndAlso Me.ListDebutTourTriPage IsNot Nothing AndAlso Me.NumeroPage - 1 < Me.ListDebutTourTriPage.Count Then
            Bornes = Me.ListDebutTourTriPage(Me.NumeroPage - 1)
        End If

        For c As Integer = 0 To Me.InfoNbColonnes - 1
            X = Me.PosXMin + c * LargeurColonnePage
            XMax = X + LargeurColonnePage
            PositionY = Me.PosYMin

            Ligne = DessinerTitresColonnes(e, Colonnes, X, XMax, PositionY)
            ' The titles go to the export file once, on page 1.
            If c = 0 AndAlso Me.NumeroPage = 1 Then swFichierExport.WriteLine(Ligne)
            PositionY += Me.HauteurLigne
            If Not Me.MonModeleImpression.AfficherQuadrillage Then
                e.Graphics.DrawLine(Pens.Black, X, PositionY, XMax, PositionY)
            End If
            PositionY += 15

            If Bornes IsNot Nothing AndAlso Bornes.Length >= 2 Then
                ' Rows flow from one page column to the next. With bounds {96, 200} and 48 lines,
                ' column 0 takes rows 96 to 143 and column 1 takes rows 144 to 191. The second
                ' bound is exclusive, and the range is also kept inside Lignes.
                Debut = Bornes(0) + c * NombreMaxLignesPage
                Fin = Math.Min(Bornes(1), Debut + NombreMaxLignesPage) - 1
                For k As Integer = Debut To Math.Min(Fin, Lignes.Length - 1)
                    ' k Mod 2 = 0 passes the row's parity within the whole table, so shading stays
                    ' consistent across page columns and pages.
                    swFichierExport.WriteLine(DessinerLigneTable(e, Lignes(k), Colonnes, X, XMax, PositionY, k Mod 2 = 0))
                    PositionY += Me.HauteurLigne
                Next
            End If
            ' PosYFin keeps the lowest point reached by any page column, so the footer goes below
            ' the longest one.
            PosYFin = Math.Max(PosYFin, PositionY)
        Next

        If Me.NumeroPage = Me.FinNumeroPage Then
            AfficherPiedPageSignature(e, PosYFin)
        End If
    End Sub

    ''' <summary>
    ''' Best sectors and best lap of each lap number, from LirePassagesMeilleursSecteurs.
    ''' </summary>
    Private Sub AfficherPassagesMeilleursSecteurs(ByVal e As PrintPageEventArgs)
        ' The array stays empty when there is no sort list or no table, so the titles and the
        ' footer are still printed.
        Dim Lignes() As DataRow = New DataRow() {}
        If Me.ListRowConcurrentTri IsNot Nothing AndAlso Me.DataTableMeilleursClassement IsNot Nothing Then
            Lignes = Me.DataTableMeilleursClassement.Select("", "NbTour")
        End If
        AfficherTableColonnes(e, Lignes)
    End Sub

    ''' <summary>
    ''' Every passage of the race in time order, flags included, from LireHistorique.
    ''' </summary>
    Private Sub AfficherHistorique(ByVal e As PrintPageEventArgs)
        ' Same fallback as the best sectors table: an empty array still yields the titles and the
        ' footer.
        Dim Lignes() As DataRow = New DataRow() {}
        If Me.ListRowConcurrentTri IsNot Nothing AndAlso Me.DataTablePassageConcurrent IsNot Nothing Then
            Lignes = Me.DataTablePassageConcurrent.Select("", "intTpsCumule")
        End If
        AfficherTableColonnes(e, Lignes)
    End Sub

    ''' <summary>
    ''' Leader of each lap, group by group, from LireTeteCourse. ListDebutTourTriPage holds per
    ''' page the triples (group, first row, last row); a group starting on the page, or carried
    ''' on at its top, gets its heading.
    ''' </summary>
    Private Sub AfficherTeteCourse(ByVal e As PrintPageEventArgs)
        Dim Colonnes() As DataGridViewConcurrent.PoliceTexte = Me.dgvApercu.ColonnesVisibles
        Dim PositionY As Single = Me.PosYMin
        Dim Triplets() As Integer
        Dim Groupe As Integer
        Dim Debut As Integer
        Dim Fin As Integer
        Dim Lignes() As DataRow
        Dim Ligne As String

        If Colonnes Is Nothing Then Colonnes = New DataGridViewConcurrent.PoliceTexte() {}

        ' Titles span the full printable width and reach the export file on page 1 only.
        Ligne = DessinerTitresColonnes(e, Colonnes, Me.PosXMin, Me.PosXMax, PositionY)
        If Me.NumeroPage = 1 Then swFichierExport.WriteLine(Ligne)
        PositionY += Me.HauteurLigne
        If Not Me.MonModeleImpression.AfficherQuadrillage Then
            e.Graphics.DrawLine(Pens.Black, Me.PosXMin, PositionY, Me.PosXMax, PositionY)
        End If
        PositionY += 15

        If Me.ListRowConcurrentTri IsNot Nothing AndAlso Me.ListDebutTourTriPage IsNot Nothing AndAlso Me.NumeroPage - 1 < Me.ListDebutTourTriPage.Count Then
            Triplets = Me.ListDebutTourTriPage(Me.NumeroPage - 1)
            ' Integer division by 3 ignores any incomplete triple at the end of the list.
            For t As Integer = 0 To Triplets.Length \ 3 - 1
                Groupe = Triplets(3 * t)
                Debut = Triplets(3 * t + 1)
                Fin = Triplets(3 * t + 2)
                ' A heading that did not fit leaves an empty triple before the page break.
                If Fin < Debut Then Continue For

                ' The group's rows are ordered by Id. Debut and Fin are indexes into this
                ' selection, and Fin is inclusive.
                Lignes = Me.DataTablePassageConcurrent.Select("IndexTri=" & Groupe, "Id")
                ' The group heading is drawn when Tri1 is not empty and the group exists with
                ' competitors, provided the group either begins here (Debut 0) or is the first
                ' triple of the page. AfficherTri receives True when the group started on an
                ' earlier page. PosYTri must be set before the call, and the heading takes
                ' LignesTitreTri lines.
                If Me.Tri1 <> "" AndAlso (Debut = 0 OrElse t = 0) AndAlso Groupe < Me.ListRowConcurrentTri.Count AndAlso Me.ListRowConcurrentTri(Groupe).Length <> 0 Then
                    Me.PosYTri = PositionY
                    AfficherTri(e, Me.ListRowConcurrentTri(Groupe)(0), Debut <> 0)
                    PositionY += Me.HauteurLigne * Me.LignesTitreTri
                End If
                For k As Integer = Debut To Math.Min(Fin, Lignes.Length - 1)
                    ' Shading follows the row's index within the group, so it stays consistent
                    ' when a group is split across pages.
                    swFichierExport.WriteLine(DessinerLigneTable(e, Lignes(k), Colonnes, Me.PosXMin, Me.PosXMax, PositionY, k Mod 2 = 0))
                    PositionY += Me.HauteurLigne
                Next
            Next
        End If

        If Me.NumeroPage = Me.FinNumeroPage Then
            AfficherPiedPageSignature(e, PositionY)
        End If
    End Sub

    ''' <summary>
    ''' Lap chart: one line per lap (lap 0 is the starting order), one column per position, the
    ''' number of the competitor holding that position at the end of the lap. ListDebutTourTriPage
    ''' gives per page {first lap, last lap, first position, last position}.
    ''' </summary>
    Private Sub AfficherLapChart(ByVal e As PrintPageEventArgs)
        Dim Info() As Integer
        Dim sf As New StringFormat
        Dim sb As New StringBuilder
        Dim LargeurCellule As Single
        Dim LargeurEntete As Single
        Dim X As Single
        Dim PositionY As Single = Me.PosYMin
        Dim Tour As String
        Dim Libelle As String
        Dim Numeros As List(Of String)
        Dim rst As RectangleF

        ' Positions are read below as Numeros(Position - 1), so they start at 1, and a first
        ' position of 0 marks a page with no chart columns.
        If Me.ListRowConcurrentTri Is Nothing OrElse Me.ListDebutTourTriPage Is Nothing OrElse Me.NumeroPage - 1 >= Me.ListDebutTourTriPage.Count _
            OrElse Me.ListDebutTourTriPage(Me.NumeroPage - 1).Length < 4 OrElse Me.ListDebutTourTriPage(Me.NumeroPage - 1)(2) = 0 Then
            ' Nothing to chart, or the page kept for the signature.
            If Me.NumeroPage = Me.FinNumeroPage Then AfficherPiedPageSignature(e, PositionY)
            Return
        End If
        Info = Me.ListDebutTourTriPage(Me.NumeroPage - 1)

        Tour = Me.ResManager.GetString("Tour", Me.MaCulture)
        If Tour Is Nothing Then Tour = Me.ResManager.GetString("Tour", Me.MaCultureDefaut)
        ' The same widths as CalculMiseEnPageLapChart.
        LargeurCellule = e.Graphics.MeasureString("999", Me.StatutFont).Width + 3
        LargeurEntete = e.Graphics.MeasureString(Tour & " 999", Me.StatutFont).Width
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        sf.Trimming = StringTrimming.EllipsisCharacter
        sf.FormatFlags = StringFormatFlags.NoWrap

        '   Ligne des positions
        X = Me.PosXMin
        ' The header row holds the Position caption and then one cell per position from Info(2) to
        ' Info(3). X ends at the chart's right edge, which is reused for the rule and the shading
        ' below.
        rst = New RectangleF(X, PositionY, LargeurEntete, Me.HauteurLigne)
        If Me.MonModeleImpression.AfficherQuadrillage Then e.Graphics.DrawRectangle(Pens.Black, rst.X, rst.Y, rst.Width, rst.Height)
        e.Graphics.DrawString(Me.MesIntitulesChamps("Position"), Me.StatutFont, Brushes.Black, rst, sf)
        sb.Append(Me.MesIntitulesChamps("Position"))
        X += LargeurEntete
        For Position As Integer = Info(2) To Info(3)
            rst = New RectangleF(X, PositionY, LargeurCellule, Me.HauteurLigne)
            If Me.MonModeleImpression.AfficherQuadrillage Then e.Graphics.DrawRectangle(Pens.Black, rst.X, rst.Y, rst.Width, rst.Height)
            e.Graphics.DrawString(Position.ToString, Me.StatutFont, Brushes.Black, rst, sf)
            sb.Append(vbTab & Position.ToString)
            X += LargeurCellule
        Next
        ' Each page of the chart goes to the export file as drawn, after a blank line.
        If Me.NumeroPage <> 1 Then swFichierExport.WriteLine("")
        swFichierExport.WriteLine(sb.ToString)
        PositionY += Me.HauteurLigne
        If Not Me.MonModeleImpression.AfficherQuadrillage Then
            e.Graphics.DrawLine(Pens.Black, Me.PosXMin, PositionY, X, PositionY)
        End If
        PositionY += 15

        '   Une ligne par tour
        For NumTour As Integer = Info(0) To Info(1)
            ' ObtenirOrdreTour returns numbers in position order, so position p reads index p - 1.
            ' With Info {0, 30, 1, 20}, each line shows positions 1 to 20, for laps 0 to 30.
            Numeros = ObtenirOrdreTour(NumTour)
            If NumTour = 0 Then
                Libelle = Me.MesIntitulesChamps("PositionDepart")
            Else
                Libelle = Tour & " " & NumTour.ToString
            End If

            sb.Length = 0
            ' Odd laps are shaded across the label and every position cell, up to the right edge X
            ' found in the header row.
            If Me.MonModeleImpression.LigneImpaireGrisee AndAlso NumTour Mod 2 = 1 Then
                e.Graphics.FillRectangle(Brushes.Gainsboro, Me.PosXMin, PositionY, X - Me.PosXMin, Me.HauteurLigne)
            End If
            rst = New RectangleF(Me.PosXMin, PositionY, LargeurEntete, Me.HauteurLigne)
            If Me.MonModeleImpression.AfficherQuadrillage Then e.Graphics.DrawRectangle(Pens.Black, rst.X, rst.Y, rst.Width, rst.Height)
            ' Lap labels are left-aligned and numbers centred, so the alignment is put back right
            ' after the label is drawn.
            sf.Alignment = StringAlignment.Near
            e.Graphics.DrawString(Libelle, Me.StatutFont, Brushes.Black, rst, sf)
            sf.Alignment = StringAlignment.Center
            sb.Append(Libelle)

            rst.X += LargeurEntete
            rst.Width = LargeurCellule
            For Position As Integer = Info(2) To Info(3)
                If Me.MonModeleImpression.AfficherQuadrillage Then e.Graphics.DrawRectangle(Pens.Black, rst.X, rst.Y, rst.Width, rst.Height)
                ' Positions past the number of entries for that lap stay empty, but the tab keeps
                ' the export columns aligned.
                If Position - 1 < Numeros.Count Then
                    e.Graphics.DrawString(Numeros(Position - 1), Me.StatutFont, Brushes.Black, rst, sf)
                    sb.Append(vbTab & Numeros(Position - 1))
                Else
                    sb.Append(vbTab)
                End If
                rst.X += LargeurCellule
            Next
            swFichierExport.WriteLine(sb.ToString)
            PositionY += Me.HauteurLigne
        Next

        If Me.NumeroPage = Me.FinNumeroPage Then
            AfficherPiedPageSignature(e, PositionY)
        End If
    End Sub

    ''' <summary>
    ''' Numbers of the competitors in position order at the end of a lap. Lap 0 is the starting
    ''' order, by start position.
    ''' </summary>
    Private Function ObtenirOrdreTour(ByVal NumTour As Integer) As List(Of String)
        Dim Numeros As New List(Of String)

        If NumTour = 0 Then
            ' The starting order comes from the first sort group only and skips competitors whose
            ' PositionDepart is 0 or below.
            For Each MonConcurrent As DataSetElite.ConcurentsRow In Me.ListRowConcurrentTri(0).Where(Function(r As DataSetElite.ConcurentsRow) r.PositionDepart > 0).OrderBy(Function(r As DataSetElite.ConcurentsRow) r.PositionDepart)
                Numeros.Add(MonConcurrent.Numero)
            Next
        Else
            ' For later laps, the passages of that lap marked as complete are taken, without the
            ' rows whose PiloteActif is -1, sorted by Position. EstTourComplet is compared with
            ' the text 'True' in the filter.
            For Each MonPassage As DataRow In Me.DataTablePassageConcurrent.Select("NbTour=" & NumTour & " AND EstTourComplet='True' AND PiloteActif<>-1", "Position")
                Numeros.Add(MonPassage("Numero").ToString)
            Next
        End If
        Return Numeros
    End Function

#End Region


End Class
