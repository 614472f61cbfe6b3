Imports System.Text
Imports System.IO
Imports System.Drawing.Printing
Partial Public Class FormApercuImpression
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' List layout. A header row repeats the visible grid titles in each page column. Then, per
    ''' competitor, a summary line and its passages flow top to bottom and wrap into the next page
    ''' column.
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
        ' The printable width is split evenly. 750 units over 3 columns gives 250 per column.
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
            RowsConcurrent = Me.ListRowConcurrentTriPage(NumeroPage - 1)
            ListDebutTour = Me.ListDebutTourTriPage(NumeroPage - 1)
            For j As Integer = 0 To Me.InfoNbColonnes - 1
                Position = Me.PosXMin + (j * LargeurColonne)
                For i = 0 To Me.dgvApercu.ColumnCount - 1
                    With Me.dgvApercu.ColonnesVisibles(i)
                        ' Titles past the column's right bound are skipped, and the last one that
                        ' fits is clipped to PositionMax.
                        If Position < PositionMax Then
                            ' Converts the grid column width from pixels at DpiX into print units
                            ' of a hundredth of an inch. A width of 95 at 96 dpi gives 96 * 100 /
                            ' 96 = 100, which is one inch.
                            LargeurCellule = (.Largeur + 1) * 100 / Me.DpiX
                            If Position + LargeurCellule < PositionMax Then
                                rst = New RectangleF(Position, PositionY, LargeurCellule, Me.HauteurLigne)
                            Else
                                rst = New RectangleF(Position, PositionY, PositionMax - Position, Me.HauteurLigne)
                            End If

                            If Me.MonModeleImpression.AfficherQuadrillage Then
                                ' The last grid column's border stretches to the page column edge,
                                ' so the row has no gap on the right.
                                If i <> Me.dgvApercu.ColumnCount - 1 Then
                                    e.Graphics.DrawRectangle(Pens.Black, rst.Left, rst.Top, rst.Width, rst.Height)
                                Else
                                    e.Graphics.DrawRectangle(Pens.Black, rst.Left, rst.Top, PositionMax - rst.Left, rst.Height)
                                End If
                            End If

                            'dessin du contenu de la cellule 
                            mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, FontStyle.Bold)
                            mybrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.ForeColor.Name))
                            stf.Alignment = Me.MesIntitulesChamps.GetAlignement(.NomColonne)
                            e.Graphics.DrawString(Me.MesIntitulesChamps.Item(.NomColonne).ToString, mafont, mybrush, rst, stf)

                            'position avant le prochaine sous colonne
                            Position += rst.Width
                        End If

                        ' Titles are collected once, not once per page column.
                        If j = 0 Then
                            'Des la premiere colonne les intitules dans la string de sortie fichier export
                            If sb.Length Then sb.Append(vbTab)
                            sb.Append(Me.MesIntitulesChamps.Item(.NomColonne).ToString)
                        End If
                    End With
                Next
                PositionMax += LargeurColonne
            Next

            'ecriture fichier export
            If NumeroPage = 1 Then swFichierExport.WriteLine(sb.ToString)

            'saut ligne entete de colonne
            PositionY += Me.HauteurLigne
            ' Without grid lines, a rule separates the titles from the body.
            If Not MonModeleImpression.AfficherQuadrillage Then
                e.Graphics.DrawLine(Pens.Black, Me.PosXMin, PositionY, Me.PosXMax, PositionY)
            End If
            ' Fixed 15-unit gap between titles and the first body line.
            PositionY += 15
            Position = PosXMin

            ' Top-left of the current page column's body. Wrapping returns here.
            Dim X_origin As Single = Position
            Dim Y_origin As Single = PositionY
            Dim X_PositionMax As Single = X_origin
            ' The title loop pushed PositionMax past the last column, so it is set back to the
            ' first column's right bound.
            PositionMax = LargeurColonne
            Page = 1
            If Not Me.ListRowConcurrentTri Is Nothing Then
                'Parcours des concurrents
                For IndexPassages = 0 To RowsConcurrent.Length - 1

                    'mise a jour des positions chaines caracteres sortie fichier export
                    sb.Remove(0, sb.Length)

                    'saut de ligne entre deux tours de concurrent
                    If PositionY <> Y_origin Then
                        PositionY += HauteurLigne
                        swFichierExport.WriteLine("")
                    End If

                    'position ligne dans la liste des debuts de tours
                    ColBase = IndexPassages * 2

                    'recuperation de la liste des passages pour chaque concurrent
                    Dim LignesPassages As DataRow()
                    If Me.ImprimerPassageEquipage Then
                        ' PiloteActif=-1 rows are kept for every competitor. The other rows only
                        ' belong to this competitor's pilot at ListDebutTour(ColBase). Sorting by
                        ' intTpsCumule keeps the passages in race order.
                        LignesPassages = Me.DataTablePassageConcurrent.Select("PiloteActif=-1 OR (Id='" & RowsConcurrent(IndexPassages).Id.ToString & "' AND PiloteActif=" & ListDebutTour(ColBase) & ")", "intTpsCumule")
                    Else
                        LignesPassages = Me.DataTablePassageConcurrent.Select("PiloteActif=-1 OR Id='" & RowsConcurrent(IndexPassages).Id.ToString & "'", "intTpsCumule")
                    End If

                    'impression nom , numero , etc ....
                    rst = New RectangleF(Position, PositionY, LargeurColonne, HauteurLigne)
                    stf.Alignment = StringAlignment.Near
                    ' In MAC3 races the summary has no number and always uses Nom. Otherwise a
                    ' non-zero pilot index picks the matching Nom column.
                    If Not MaCourse.MAC3 Then
                        sb.Append(Me.MesIntitulesChamps.Item("Numero").ToString & " " & RowsConcurrent(IndexPassages).Numero.ToString & ", ")
                        If ListDebutTour(ColBase) = 0 Then
                            sb.Append(RowsConcurrent(IndexPassages).Nom)
                        Else
                            sb.Append(RowsConcurrent(IndexPassages).Item("Nom" & ListDebutTour(ColBase).ToString).ToString)
                        End If
                    Else
                        sb.Append(RowsConcurrent(IndexPassages).Nom)
                    End If
                    sb.Append(", " & Me.MesIntitulesChamps.Item("Position").ToString & " " & RowsConcurrent(IndexPassages).Position.ToString)
                    ' Competitors with no entry get no total-time segment.
                    If Me.ConcurrentsTempsTotalPiste.ContainsKey(RowsConcurrent(IndexPassages).Id) Then
                        sb.Append(", " & Me.MesIntitulesChamps.Item("TpsPiste").ToString & " : " & ConversionHeure.FromMillseconde(Me.ConcurrentsTempsTotalPiste(RowsConcurrent(IndexPassages).Id)(ListDebutTour(ColBase)), ConversionHeure.AfficherFormat.SansLesZeros, Me.MaCourse.PrecisionTemps))
                    End If
                    If Me.ConcurrentsTempsTotalStand.ContainsKey(RowsConcurrent(IndexPassages).Id) Then
                        sb.Append(", " & Me.MesIntitulesChamps.Item("TpsStand").ToString & " : " & ConversionHeure.FromMillseconde(Me.ConcurrentsTempsTotalStand(RowsConcurrent(IndexPassages).Id)(ListDebutTour(ColBase)), ConversionHeure.AfficherFormat.SansLesZeros, Me.MaCourse.PrecisionTemps))
                    End If
                    IntituleLigne = sb.ToString()
                    e.Graphics.DrawString(IntituleLigne, Me.StatutFont, Brushes.Black, rst, stf)

                    ' LigneEntete survives across pages, so a competitor whose laps continue on
                    ' the next page gets its summary line exported only once, even though it is
                    ' drawn again.
                    If IntituleLigne <> Me.LigneEntete Then
                        swFichierExport.WriteLine(IntituleLigne)
                        Me.LigneEntete = IntituleLigne
                    End If

                    PositionY += Me.HauteurLigne

                    ' ListDebutTour holds two entries per competitor: ColBase is the pilot index
                    ' (the PiloteActif filter, the Nom suffix and the index into the total-time
                    ' arrays) and ColBase + 1 is the first passage to print on this page. Because
                    ' the Do loop runs its body before testing, this index must exist in
                    ' LignesPassages; an empty selection throws.
                    IndexTour = ListDebutTour(ColBase + 1)
                    k = 1
                    Do
                        sb.Remove(0, sb.Length)
                        If Me.MonModeleImpression.LigneImpaireGrisee Then
                            If k Mod 2 = 0 Then e.Graphics.FillRectangle(Brushes.Gainsboro, Position, PositionY, LargeurColonne, Me.HauteurLigne)
                        End If
                        ' VB converts True to -1 in this comparison, so this branch takes exactly
                        ' the rows brought in by the PiloteActif=-1 part of the filter. Such a row
                        ' is drawn as one merged cell holding only TpsTour, underlined, instead of
                        ' the usual per-column cells.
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
                            sb.Append(LignesPassages(IndexTour).Item("TpsTour").ToString)
                        Else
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
                                            ' Deleted lap times are struck out, and best times are
                                            ' bold inside a 2-pixel box. Each TpsTour or Inter*
                                            ' column needs a matching EstMeilleur column in the
                                            ' passage table.
                                            If CBool(LignesPassages(IndexTour).Item("EstTpsTourSupprimer")) Then
                                                mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Style Or FontStyle.Strikeout)
                                            ElseIf CBool(LignesPassages(IndexTour).Item("EstMeilleur" & .NomColonne)) = False Then
                                                mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Style)
                                            Else
                                                mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, FontStyle.Bold)
                                                Dim pen As Pen = New Pen(Color.Black, 2)
                                                e.Graphics.DrawRectangle(pen, Rectangle.Truncate(rst))
                                            End If

                                        Else
                                            mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Style)
                                        End If

                                        stf.Alignment = Me.MesIntitulesChamps.GetAlignement(.NomColonne)
                                        mybrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.ForeColor.Name))
                                        ' Passage rows whose NbTour is past the competitor's own
                                        ' lap count print "-". Both loop columns show
                                        ' CompteurBoucle.
                                        If .NomColonne = "NbTour" AndAlso CInt(LignesPassages(IndexTour).Item(.NomColonne)) > RowsConcurrent(IndexPassages).NbTour Then
                                            IntituleLigne = "-"
                                        ElseIf Not .NomColonne = "BoucleJoker" AndAlso Not .NomColonne = "PenaliteBoucle" Then
                                            IntituleLigne = LignesPassages(IndexTour).Item(.NomColonne).ToString
                                        Else
                                            IntituleLigne = LignesPassages(IndexTour).Item("CompteurBoucle").ToString
                                        End If
                                        e.Graphics.DrawString(IntituleLigne, mafont, mybrush, rst, stf)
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
                        IndexTour += 1

                        'test si nouvelle colonne
                        If PositionY + Me.HauteurLigne > PosYMax Then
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

        ' The signature footer goes only under the last page's content.
        If Me.NumeroPage = Me.FinNumeroPage Then
            AfficherPiedPageSignature(e, PositionY)
        End If
    End Sub

    ''' <summary>
    ''' Grid layout. Competitors are columns and laps are rows. Each block has two header rows
    ''' (position and number, then name), followed by one row per lap in ListDebutTour's range.
    ''' </summary>
    Private Sub AfficherPassagesConcurrentTabulaire(ByVal e As PrintPageEventArgs)
        Dim stf As New System.Drawing.StringFormat()
        stf.LineAlignment = StringAlignment.Center
        Dim mybrush As Brush
        Dim mafont As Font
        stf.Trimming = StringTrimming.Character
        ' LineLimit shows only whole lines in each cell.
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

                ' Unlike the list layout, this selection keeps all passages of the competitor
                ' regardless of pilot.
                ListRowsConcurrentConstructionColonne.Add(Me.DataTablePassageConcurrent.Select("Id='" & rowsConcurrent(IndexPassages).Id.ToString & "'", "intTpsCumule"))

                ' Competitors are drawn in blocks of InfoNbColonnes side by side. A block closes
                ' when it is full or at the last competitor. With 3 columns and 7 competitors,
                ' blocks end at indices 2, 5 and 6, and the last block has one column.
                If (IndexPassages + 1) Mod Me.InfoNbColonnes = 0 OrElse IndexPassages = rowsConcurrent.Length - 1 Then
                    ' i = 0 writes the position and number row and i = 1 the name row. The first
                    ' cell is blank, then the "Tour" label.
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
                                ' Fall back to the default culture when the label is missing for
                                ' the current one.
                                If IntituleLigne Is Nothing Then IntituleLigne = Me.ResManager.GetString("Tour", MaCultureDefaut)
                            End If

                            e.Graphics.DrawString(IntituleLigne, mafont, mybrush, rst, stf)
                            ' The first export field has no leading tab, and the rest are prefixed
                            ' with one.
                            sb.Append(IntituleLigne)
                            'position avant le prochaine sous colonne
                            Position += rst.Width


                            ' Index in rowsConcurrent of the first competitor of the current
                            ' block. With IndexPassages 5 and 3 collected, this is 3.
                            TourSuivant = IndexPassages - (ListRowsConcurrentConstructionColonne.Count - 1)

                            For j = 0 To ListRowsConcurrentConstructionColonne.Count - 1
                                With Me.dgvApercu.ColonnesVisibles(1)
                                    ' Cells starting beyond the right margin are neither drawn nor
                                    ' exported.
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
                                            IntituleLigne = Me.MesIntitulesChamps.Item("Position").ToString & " " & rowsConcurrent(TourSuivant).Position.ToString & ", " & Me.MesIntitulesChamps.Item("Numero").ToString & " " & rowsConcurrent(TourSuivant).Numero.ToString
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

                            swFichierExport.WriteLine(sb.ToString)
                            sb.Remove(0, sb.Length)

                            PositionY += Me.HauteurLigne
                        End With
                    Next

                    ' The rule sits in the middle of the extra line added just below.
                    If Not Me.MonModeleImpression.AfficherQuadrillage Then
                        e.Graphics.DrawLine(Pens.Black, Me.PosXMin, PositionY + Me.HauteurLigne / 2, Me.PosXMax, PositionY + Me.HauteurLigne / 2)
                    End If
                    PositionY += Me.HauteurLigne

                    ' A blank export line separates the header rows from the lap rows.
                    swFichierExport.WriteLine("")

                    ' Here ListDebutTour is read in pairs per block of competitors, not per
                    ' competitor: first and last lap index, both inclusive. l carries over between
                    ' blocks, so the array needs exactly two entries for each block on the page.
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
                                ' Shading goes by the lap index k, so rows with even k are shaded.
                                ' These are the odd lap numbers printed as k + 1.
                                If k Mod 2 = 0 Then e.Graphics.FillRectangle(Brushes.Gainsboro, rst)
                            End If

                            If Me.MonModeleImpression.AfficherQuadrillage Then
                                e.Graphics.DrawRectangle(Pens.Black, rst.Left, rst.Top, rst.Width, rst.Height)
                            End If
                            mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, FontStyle.Bold)
                            mybrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.ForeColor.Name))
                            stf.Alignment = Me.MesIntitulesChamps.GetAlignement(.NomColonne)
                            ' k is zero-based, so lap numbers start at 1.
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

                                        ' A competitor with fewer laps than k gets a blank cell.
                                        ' Its tab is still exported, so the columns stay aligned
                                        ' in the file.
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
                                                End If
                                            Else
                                                mafont = New Font(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * Me.ZoomImpression, Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Style)
                                            End If
                                            mybrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(Me.dgvApercu.Columns(.NomColonne).DefaultCellStyle.ForeColor.Name))
                                            stf.Alignment = Me.MesIntitulesChamps.GetAlignement(.NomColonne)
                                            IntituleLigne = ListRowsConcurrentConstructionColonne(m)(k).Item(.NomColonne).ToString
                                            e.Graphics.DrawString(IntituleLigne, mafont, mybrush, rst, stf)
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

                    ' Empties the collection so the next block starts fresh.
                    ListRowsConcurrentConstructionColonne.Clear()
                    PositionY += Me.HauteurLigne

                End If
            Next
        End If

        If Me.NumeroPage = Me.FinNumeroPage Then
            AfficherPiedPageSignature(e, PositionY)
        End If
    End Sub

End Class
