' Prints the grid on the selected tab, either the anomalies grid or the zone passages grid, as a
' paged table with a title, a footer and a page number on each page. BeginPrint resets the page
' state and picks portrait for anomalies or landscape otherwise. Then PrintPage runs once per
' sheet and works out the usable area. It draws the header, which moves the top edge down, and the
' footer, which moves the bottom edge up. On page one it counts the pages, then prints rows from
' the shared row index onward, and it asks for another page until the count is reached.
Partial Public Class FormTriathlon
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


#End Region

#Region "Impression - Preview"
    Friend WithEvents PrintDocument As System.Drawing.Printing.PrintDocument


    ''' <summary>
    ''' Edges of the usable area, reset on every page and then narrowed by the header and footer;
    ''' PosYNumeroPage is the height where the page label is drawn.
    ''' </summary>
    Dim PosXMin, PosYMin, PosXMax, PosYMax, PosYNumeroPage, LargeurPage As Single
    ''' <summary>
    ''' Index of the next grid row to print; it persists across PrintPage calls so each page resumes
    ''' where the previous one stopped.
    ''' </summary>
    Dim IndexImpression As Integer
    Dim TitreFont, TexteFont, PageFont As Font
    ''' <summary>
    ''' The rows per page and the total page count are computed on page one only and reused for the
    ''' rest of the job.
    ''' </summary>
    Dim NbLigneParPage, NbPagesTotal, NumeroPage As Integer

    Private Sub PrintDocument_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument.BeginPrint
        ' Initialisation de l'impression
        IndexImpression = 0
        NumeroPage = 1
        ' The fonts are created on the first print job and kept for later jobs on this form.
        If TitreFont Is Nothing Then
            TitreFont = New Font(Me.Font.FontFamily, 11, FontStyle.Bold)
            TexteFont = New Font(Me.Font.FontFamily, 8)
            PageFont = New Font(Me.Font.FontFamily, 8)
        End If

        PrintDocument.DefaultPageSettings.Margins = _
            New Printing.Margins(0, 0, 0, 0)

        If TabControl1.SelectedTab Is tpAnomalies Then
            PrintDocument.DefaultPageSettings.Landscape = False
        Else
            PrintDocument.DefaultPageSettings.Landscape = True
        End If

    End Sub

    Private Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument.PrintPage
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso Not PrintDocument.PrintController.IsPreview Then
            ' Under Mono the printer loses the texts drawn in a rectangle unless the page counts in
            ' points, scaled by 0.72 back to hundredths of an inch (as FormApercuImpression does).
            e.Graphics.PageUnit = GraphicsUnit.Point
            e.Graphics.ScaleTransform(0.72F, 0.72F)
        End If
        ' Coordonnées de la zone d'impression
        PosXMin = e.MarginBounds.Left
        PosXMax = e.MarginBounds.Right - 2 * e.PageSettings.HardMarginX
        PosYMin = e.MarginBounds.Top
        PosYMax = e.MarginBounds.Bottom - 2 * e.PageSettings.HardMarginY
        ' For example, a margin width of 1100 with HardMarginX 20 gives a LargeurPage of 1060.
        LargeurPage = e.MarginBounds.Width - 2 * e.PageSettings.HardMarginX

        ' Affichage de l'entête de page
        AfficheEntetePage(e)

        ' Affichage du pied de page
        AffichePiedPage(e)

        ' Calcul du nombre de page
        If NumeroPage = 1 Then
            CalculNbPage(e)
        End If

        ' Affichage de la datagridView
        AfficherDataGridView(e)

        ' Affichage Page et Numéro de page
        e.Graphics.DrawString(My.Resources.lang.Page & " : " & NumeroPage.ToString & " / " & NbPagesTotal.ToString, _
                              PageFont, Brushes.Black, PosXMin, PosYNumeroPage)

        ' Incrémentation du numéro de page
        If NumeroPage >= NbPagesTotal Then
            e.HasMorePages = False
        Else
            e.HasMorePages = True
            NumeroPage += 1
        End If

    End Sub

    Private Sub AfficheEntetePage(ByVal e As Printing.PrintPageEventArgs)
        Dim format As New StringFormat()
        format.Alignment = StringAlignment.Near

        Dim Titre As String = ObtenirTitreImpression(senderImpression)
        Dim TailleTexte As SizeF = e.Graphics.MeasureString(Titre, TitreFont)
        ' The title box is two title-font lines tall, so a long title can wrap onto a second line.
        Dim Rectangle As New RectangleF(PosXMin, PosYMin, LargeurPage, TailleTexte.Height * 2)
        e.Graphics.DrawString(Titre, TitreFont, Brushes.Black, Rectangle, format)

        ' Actualisation des coordonnées des lignes
        PosYMin += TailleTexte.Height * 2 + 10
    End Sub
    Private Sub AffichePiedPage(ByVal e As Printing.PrintPageEventArgs)
        Dim TailleTexte As SizeF
        Dim Rectangle As RectangleF
        Dim format As New StringFormat()

        ' The word is measured only to get a line height.
        TailleTexte = e.Graphics.MeasureString("Anything", TitreFont)
        ' The footer band is one title-font line tall at the bottom; the page label is drawn at
        ' its left and the footer text is right-aligned in it.
        PosYMax -= TailleTexte.Height
        PosYNumeroPage = PosYMax

        Rectangle = New RectangleF(PosXMin, PosYMax, LargeurPage, TailleTexte.Height)
        format.Alignment = StringAlignment.Far
        e.Graphics.DrawString("www.timing-vendor.example", _
                              PageFont, Brushes.Black, Rectangle, format)
    End Sub


    Private Sub CalculNbPage(ByVal e As Printing.PrintPageEventArgs)
        Dim TailleCellule As Single
        TailleCellule = e.Graphics.MeasureString("Anything", TexteFont).Height

        ' Calcul du nombre de cellule par page
        NbLigneParPage = Math.Floor((PosYMax - PosYMin - 2 * TailleCellule - 5) / TailleCellule)

        ' Calcul du nombre de page
        If TabControl1.SelectedTab Is tpAnomalies Then
            ' For example, 100 rows at 47 per page gives Ceiling(2.13) = 3 pages.
            NbPagesTotal = Math.Ceiling(dgvAnomaliesConcurrent.RowCount / NbLigneParPage)
        Else
            NbPagesTotal = Math.Ceiling(dgvPassagesListeZone.RowCount / NbLigneParPage)
        End If
        ' An empty grid still prints one page with headers, so the count is at least 1.
        If NbPagesTotal < 1 Then NbPagesTotal = 1
    End Sub


    Private Sub AfficherDataGridView(ByVal e As Printing.PrintPageEventArgs)
        Dim dgv As DataGridView
        ' Détermination du Datagridview
        Dim NbColonneAffichage As Integer
        Dim LargeurColonneScroll As Integer
        If TabControl1.SelectedTab Is tpAnomalies Then
            dgv = dgvAnomaliesConcurrent
            ' The last column is left out of the print, and its width is removed from the grid
            ' width used to scale the other columns.
            NbColonneAffichage = dgvAnomaliesConcurrent.ColumnCount - 1
            LargeurColonneScroll = dgv.Columns.Item(dgv.ColumnCount - 1).Width
        Else
            dgv = dgvPassagesListeZone
            NbColonneAffichage = dgvPassagesListeZone.ColumnCount - 1
            LargeurColonneScroll = dgv.Columns.Item(dgv.ColumnCount - 1).Width
        End If

        ' Affichage/Impression
        Dim PosX, PosY, LargeurColonne As Single
        PosX = PosXMin
        PosY = PosYMin

        Dim format As New StringFormat()
        Dim Rectangle As RectangleF
        Dim TailleCellule As Single

        TailleCellule = e.Graphics.MeasureString("Anything", TexteFont).Height

        'Impression du header
        For numerocolonne As Integer = 0 To NbColonneAffichage - 1
            ' Each printed width is the column's share of the grid width without the last column,
            ' applied to LargeurPage; for example, 100 / (600 - 50) * 800 ≈ 145.5.
            LargeurColonne = CSng(dgv.Columns.Item(numerocolonne).Width / _
                                  (dgv.Width - LargeurColonneScroll) * LargeurPage)
            Rectangle = New RectangleF(PosX, PosY, LargeurColonne, 2 * TailleCellule)

            ' Columns whose cells are right-aligned in the grid print right-aligned; all other
            ' columns print left-aligned.
            If dgv.Columns.Item(numerocolonne).DefaultCellStyle.Alignment = _
                DataGridViewContentAlignment.MiddleRight Then
                format.Alignment = StringAlignment.Far
            Else
                format.Alignment = StringAlignment.Near
            End If

            e.Graphics.DrawString(dgv.Columns.Item(numerocolonne).HeaderText, _
                                  TexteFont, Brushes.Black, Rectangle, format)
            PosX += Rectangle.Width
        Next

        ' This two-cell header, the rule and the 5-unit gap match the space that CalculNbPage
        ' reserves before counting rows.
        PosY += 2 * TailleCellule
        e.Graphics.DrawLine(Pens.Black, PosXMin, PosY, PosXMax, PosY)
        PosY += 5

        'Dessin des lignes
        Dim NumLigne As Integer
        NumLigne = 0
        ' The loop stops at the end of the grid or after NbLigneParPage rows, whichever comes
        ' first.
        Do While IndexImpression < dgv.RowCount
            If NumLigne = NbLigneParPage Then
                Exit Do
            End If

            PosX = PosXMin
            For numerocolonne As Integer = 0 To NbColonneAffichage - 1
                LargeurColonne = CSng(dgv.Columns.Item(numerocolonne).Width / _
                                      (dgv.Width - LargeurColonneScroll) * LargeurPage)
                Rectangle = New RectangleF(PosX, PosY, LargeurColonne, TailleCellule)

                If dgv.Columns.Item(numerocolonne).DefaultCellStyle.Alignment = _
                    DataGridViewContentAlignment.MiddleRight Then
                    format.Alignment = StringAlignment.Far
                Else
                    format.Alignment = StringAlignment.Near
                End If

                e.Graphics.DrawString(dgv.Rows(IndexImpression).Cells(numerocolonne).Value.ToString, _
                                      TexteFont, Brushes.Black, Rectangle, format)
                PosX += Rectangle.Width
            Next

            PosY += TailleCellule
            NumLigne += 1
            ' Advancing the shared index here lets the next PrintPage call start at the first row
            ' not yet printed.
            IndexImpression += 1
        Loop
    End Sub
#End Region

End Class
