' Draws one printed page of a competitor ranking and, alongside the drawing, writes the body's
' text as tab-separated lines to swFichierExport. AfficherClassementConcurrents takes the page's
' rows from ListRowConcurrentTriPage and moves PosY down the sheet between PosXMin and PosXMax: a
' column header, then group and status headings, one line per competitor and an optional second
' line, then the last-page footer blocks. The header, footer and end-of-document functions share
' one layout path for measuring and drawing, chosen by Dessiner, so the heights they return match
' what they draw. State crosses calls through fields: AfficherEntete sets PosYTri,
' CalculMiseEnPageSignature sets HauteurSignature, and both are read later when the body of a page
' is drawn.
Imports System.Drawing.Printing
Imports System.Resources
Imports System.Globalization

Partial Public Class FormApercuImpression
    Inherits System.Windows.Forms.Form

    'Classement à trier par page

    'Position des limites de la feuille



    Private Sub AfficherClassementConcurrents(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' PosX moves right across the columns and is reset to PosXMin for each row, while PosY
        ' only moves down. Both are in the same units as the PosXMin, PosXMax, PosYMin and PosYMax
        ' bounds.
        Dim PosX As Single = PosXMin
        Dim PosY As Single = PosYMin
        Dim i As Integer
        Dim NbPageX As Integer
        Dim InfoTexte As String
        Dim PoliceImpressionBrush As Drawing.Brush
        Dim InfoConcurrent As String
        Dim LargeurColonne As Single
        Dim PoliceConcurrent As Font
        Dim ChampActuel As Integer
        Dim RecConcurrents() As DataSetElite.ConcurentsRow
        Dim RowInfoTri() As DataRow
        Dim k As Integer
        Dim AffichageFichierExportImpression As String
        Dim RectangleInfoBas As RectangleF
        Dim StatutActuel As Integer
        Dim Nombreligne As Integer

        ' One StringFormat serves every cell. Text is centred vertically, kept on one line and cut
        ' with an ellipsis, so a long value stays inside its cell. Only Alignment is changed from
        ' cell to cell.
        Dim sfCentreG As StringFormat = New StringFormat()
        sfCentreG.LineAlignment = StringAlignment.Center
        sfCentreG.Trimming = StringTrimming.EllipsisCharacter
        sfCentreG.FormatFlags = StringFormatFlags.NoWrap

        'Page d'impression
        If Not ListRowConcurrentTri Is Nothing Then
            ' NumeroPage counts from 1 and the per-page lists count from 0, so page 1 reads index
            ' 0. When ListRowConcurrentTri is Nothing, RecConcurrents stays Nothing and the row
            ' loop below is skipped, so the page shows only the column header and the last-page
            ' blocks.
            RecConcurrents = ListRowConcurrentTriPage(NumeroPage - 1)
            ' With no first sort key (Tri1 empty) or no rows on this page there are no group
            ' headings, so the race name of a copy of competitors is shown on the automatic title
            ' line.
            If Tri1 = "" OrElse RecConcurrents.Length = 0 Then
                'Classement global
                If Not NomCoursesCopieConcurrent Is Nothing Then
                    With MonModeleImpression
                        ' PosYTri is the top of the automatic title line as placed by
                        ' AfficherEntete, so AfficherEntete has to run before this draw. The name
                        ' is taken from the per-page list at index NumeroPage - 1.
                        e.Graphics.DrawString(ListNomCoursesCopieConcurrentTri(NumeroPage - 1), New Font(.TitreAutomatiquePolice.NomFont, .TitreAutomatiquePolice.TailleFont, .TitreAutomatiquePolice.StyleFont), New SolidBrush(Color.FromName(.TitreAutomatiquePolice.CouleurFont)), PosXMin, PosYTri)
                    End With
                    'Fichier export
                    swFichierExport.WriteLine(ListNomCoursesCopieConcurrentTri(NumeroPage - 1))
                    'FIN Fichier export
                End If
            End If
        Else
            ' Nothing here is what makes the row loop further down skip, because that loop runs
            ' only when ListRowConcurrentTri is set.
            RecConcurrents = Nothing
        End If

        'Fichier export
        AffichageFichierExportImpression = ""

        'Entete (Classement, Nom, Infos...)
        For i = 0 To dgvApercu.ColumnCount - 1
            ' Each visible column gets one header cell. The data cells below use the same width
            ' and clipping rules, so headers and values line up. A column whose left edge has
            ' reached PosXMax is left out, both on the sheet and in the export line.
            With dgvApercu.ColonnesVisibles(i)
                If Not PosX >= PosXMax Then
                    ' The width of the grid column is converted from screen pixels to page units.
                    ' For example, Largeur 95 at DpiX 96 gives (95 + 1) × 100 / 96 = 100, which is
                    ' one inch in the hundredths-of-an-inch units that printing uses by default.
                    LargeurColonne = ((.Largeur + 1) * 100 / DpiX)

                    ' The column that crosses PosXMax is narrowed so that it ends exactly at
                    ' PosXMax. Every following column then starts at PosXMax and fails the test
                    ' above.
                    If PosX + LargeurColonne <= PosXMax Then
                        RectangleInfoBas = New RectangleF(PosX, PosY, LargeurColonne, HauteurLigne)
                    Else
                        RectangleInfoBas = New RectangleF(PosX, PosY, PosXMax - PosX, HauteurLigne)
                    End If

                    If MonModeleImpression.AfficherQuadrillage Then
                        ' The last column index gets a frame that reaches PosXMax, so the framed
                        ' header row closes at the right margin even when that column is narrower
                        ' than the space left.
                        If i <> (dgvApercu.ColumnCount - 1) Then
                            e.Graphics.DrawRectangle(Pens.Black, RectangleInfoBas.Left, RectangleInfoBas.Top, RectangleInfoBas.Width, RectangleInfoBas.Height)
                        Else
                            e.Graphics.DrawRectangle(Pens.Black, RectangleInfoBas.Left, RectangleInfoBas.Top, PosXMax - RectangleInfoBas.Left, RectangleInfoBas.Height)
                        End If
                    End If

                    ' Header cells use the column's font family and size, scaled by
                    ' ZoomImpression, and are always bold. Data cells further down keep the
                    ' column's own style. The font and brush are created per cell and disposed at
                    ' the end of the cell.
                    PoliceConcurrent = New Font(dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * ZoomImpression, FontStyle.Bold)
                    PoliceImpressionBrush = New SolidBrush(Color.FromName(dgvApercu.Columns(.NomColonne).DefaultCellStyle.ForeColor.Name))
                    sfCentreG.Alignment = MesIntitulesChamps.GetAlignement(.NomColonne)

                    ' A column named "Info" plus a number shows that entry of NomsCourses from the
                    ' first source object that is set, tested in the order MaCourse, MaFusion,
                    ' MaFusionChampionnat, MaCopieConcurrent. For example, "Info3" gives
                    ' Substring(4) = "3", so the cell shows NomsCourses(2).
                    If Not MaCourse Is Nothing AndAlso .NomColonne.StartsWith("Info") Then
                        ChampActuel = CInt(.NomColonne.Substring(4))
                        e.Graphics.DrawString(MaCourse.NomsCourses(ChampActuel - 1), PoliceConcurrent, PoliceImpressionBrush, RectangleInfoBas, sfCentreG)

                        'Fichier export
                        If AffichageFichierExportImpression <> "" Then
                            AffichageFichierExportImpression &= vbTab & MaCourse.NomsCourses(ChampActuel - 1)
                        Else
                            AffichageFichierExportImpression &= MaCourse.NomsCourses(ChampActuel - 1)
                        End If
                        'FIN Fichier export
                    ElseIf Not MaFusion Is Nothing AndAlso .NomColonne.StartsWith("Info") Then
                        ChampActuel = CInt(.NomColonne.Substring(4))
                        e.Graphics.DrawString(MaFusion.NomsCourses(ChampActuel - 1), PoliceConcurrent, PoliceImpressionBrush, RectangleInfoBas, sfCentreG)

                        'Fichier export
                        If AffichageFichierExportImpression <> "" Then
                            AffichageFichierExportImpression &= vbTab & MaFusion.NomsCourses(ChampActuel - 1)
                        Else
                            AffichageFichierExportImpression &= MaFusion.NomsCourses(ChampActuel - 1)
                        End If
                        'FIN Fichier export
                    ElseIf Not MaFusionChampionnat Is Nothing AndAlso .NomColonne.StartsWith("Info") Then
                        ChampActuel = CInt(.NomColonne.Substring(4))

                        e.Graphics.DrawString(MaFusionChampionnat.NomsCourses(ChampActuel - 1), PoliceConcurrent, PoliceImpressionBrush, RectangleInfoBas, sfCentreG)

                        'Fichier export
                        If AffichageFichierExportImpression <> "" Then
                            AffichageFichierExportImpression &= vbTab & MaFusionChampionnat.NomsCourses(ChampActuel - 1)
                        Else
                            AffichageFichierExportImpression &= MaFusionChampionnat.NomsCourses(ChampActuel - 1)
                        End If
                        'FIN Fichier export
                    ElseIf Not MaCopieConcurrent Is Nothing AndAlso .NomColonne.StartsWith("Info") Then
                        ChampActuel = CInt(.NomColonne.Substring(4))

                        e.Graphics.DrawString(MaCopieConcurrent.NomsCourses(ChampActuel - 1), PoliceConcurrent, PoliceImpressionBrush, RectangleInfoBas, sfCentreG)

                        'Fichier export
                        If AffichageFichierExportImpression <> "" Then
                            AffichageFichierExportImpression &= vbTab & MaCopieConcurrent.NomsCourses(ChampActuel - 1)
                        Else
                            AffichageFichierExportImpression &= MaCopieConcurrent.NomsCourses(ChampActuel - 1)
                        End If
                        'FIN Fichier export
                    Else
                        ' Sector and driver rankings repeat columns with a suffix. "Numero2", for
                        ' example, takes the title of "Numero", and in sector rankings any "Nom"
                        ' column takes the title of "Nom". Every other column uses its own title.
                        If TypeImpression <> Constantes.TypeModeleImpression.CLASSEMENT_SECTEUR AndAlso TypeImpression <> Constantes.TypeModeleImpression.CLASSEMENT_PILOTE Then
                            InfoConcurrent = MesIntitulesChamps(.NomColonne).ToString
                        Else
                            If .NomColonne.StartsWith("Numero") Then
                                InfoConcurrent = MesIntitulesChamps("Numero").ToString
                            ElseIf TypeImpression = Constantes.TypeModeleImpression.CLASSEMENT_SECTEUR AndAlso .NomColonne.StartsWith("Nom") Then
                                InfoConcurrent = MesIntitulesChamps("Nom").ToString
                            Else
                                InfoConcurrent = MesIntitulesChamps(.NomColonne).ToString
                            End If
                        End If

                        ' For a merge, the column that holds the merged value gets a prefix that
                        ' shows how it was computed. TypeFusion selects the column and
                        ' MethodeCalcul selects the prefix. For example, TypeFusion 1 on column
                        ' "TpsCumule" with MethodeCalcul 3 gives the AbreviationRegularite title,
                        ' a space, then the column title. Any other MethodeCalcul leaves the title
                        ' unchanged.
                        If Not MaFusion Is Nothing Then
                            Dim ExigenceCategorieTexteAfficher As Boolean = False
                            If MaFusion.TypeFusion = 2 Or MaFusion.TypeFusion = 3 Then
                                If .NomColonne = "Points" Then
                                    ExigenceCategorieTexteAfficher = True
                                End If
                            ElseIf MaFusion.TypeFusion = 1 Then
                                If .NomColonne = "NbTour" OrElse .NomColonne = "TpsCumule" Then
                                    ExigenceCategorieTexteAfficher = True
                                End If
                            ElseIf MaFusion.TypeFusion = 0 OrElse MaFusion.TypeFusion = 6 OrElse MaFusion.TypeFusion = 7 Then
                                If .NomColonne = "MeilleurTour" Then
                                    ExigenceCategorieTexteAfficher = True
                                End If
                            ElseIf MaFusion.TypeFusion = 4 Then
                                If .NomColonne = "MoyenneMeilleurTour" Then
                                    ExigenceCategorieTexteAfficher = True
                                End If
                            ElseIf MaFusion.TypeFusion = 5 Then
                                If .NomColonne = "DistanceParcourue" Then
                                    ExigenceCategorieTexteAfficher = True
                                End If
                            End If

                            If ExigenceCategorieTexteAfficher Then
                                'Affichage Regularite
                                If MaFusion.MethodeCalcul = 4 OrElse MaFusion.MethodeCalcul = 7 Then
                                    InfoConcurrent = MesIntitulesChamps("AbreviationMoyenne") & " " & InfoConcurrent
                                ElseIf MaFusion.MethodeCalcul = 3 OrElse MaFusion.MethodeCalcul = 5 Then
                                    InfoConcurrent = MesIntitulesChamps("AbreviationRegularite") & " " & InfoConcurrent
                                End If
                            End If
                        End If

                        e.Graphics.DrawString(InfoConcurrent, PoliceConcurrent, PoliceImpressionBrush, RectangleInfoBas, sfCentreG)

                        'Fichier export
                        If AffichageFichierExportImpression <> "" Then
                            AffichageFichierExportImpression &= vbTab & InfoConcurrent
                        Else
                            AffichageFichierExportImpression &= InfoConcurrent
                        End If
                    End If
                    PoliceConcurrent.Dispose()
                    PoliceImpressionBrush.Dispose()

                    ' PosX moves by the width actually drawn, which is the clipped width for the
                    ' last column, so the next cell starts where this one ended.
                    PosX += RectangleInfoBas.Width
                End If
            End With
        Next
        'Fichier export
        If NumeroPage = 1 Then
            ' The column header goes to the export only from page 1. The export therefore has a
            ' single header line even though every page draws the header.
            swFichierExport.WriteLine(AffichageFichierExportImpression)
        End If
        'FIN Fichier export

        PosY += HauteurLigne

        ' Without a grid, a rule under the header separates it from the rows. With a grid, the
        ' frames already do this.
        If MonModeleImpression.AfficherQuadrillage = False Then
            e.Graphics.DrawLine(Pens.Black, PosXMin, PosY, PosXMax, PosY)
        End If

        ' A fixed gap of 15 units is left between the header and the first row.
        PosY += 15

        ' StatutActuel is reset on every page. The first row with a non-zero status on a page
        ' therefore always gets its status heading again, even when the previous page ended in the
        ' same status.
        StatutActuel = 0

        If Not ListRowConcurrentTri Is Nothing Then
            ' A Nothing entry in RecConcurrents marks the start of a group. The code reads the
            ' entry after it as the group's first row on this page, so a marker is expected to be
            ' followed by a row.
            For i = 0 To RecConcurrents.Length - 1 Step 1
                PosX = PosXMin
                AffichageFichierExportImpression = ""

                'Info Tri = classement global
                If RecConcurrents(i) Is Nothing Then
                    ' The first heading of a page needs no gap above it. Later headings add a
                    ' two-line gap on the sheet and a blank line in the export.
                    If i <> 0 Then
                        PosY += HauteurLigne + HauteurLigne2eme
                        'Fichier export
                        swFichierExport.WriteLine("")
                        'FIN Fichier export
                    End If

                    ' The loop index moves onto the row after the marker. The heading then reads
                    ' that row's sort values, and the rest of this pass draws the same row, after
                    ' which the For loop continues with the next entry.
                    i += 1

                    ' The heading lists each sort key that is set, as "title : value", joined by
                    ' commas. With Tri1 and Tri2 set and Tri3 empty, the result is "title1 :
                    ' value1, title2 : value2".
                    InfoTexte = MesIntitulesChamps(Tri1) & " : " & RecConcurrents(i)(Tri1).ToString

                    If Tri2 <> "" Then
                        InfoTexte &= ", " & MesIntitulesChamps(Tri2) & " : " & RecConcurrents(i)(Tri2).ToString
                    End If
                    If Tri3 <> "" Then
                        InfoTexte &= ", " & MesIntitulesChamps(Tri3) & " : " & RecConcurrents(i)(Tri3).ToString
                    End If

                    ' When the group's first row on this page is not the first row of its
                    ' group, the group goes on from the page before and the continuation word is
                    ' added to the heading.
                    If Not PremiersConcurrentsGroupes.Contains(RecConcurrents(i)) Then
                        InfoTexte &= " (" & My.Resources.lang.MotSuite & ")"
                    End If
                    e.Graphics.DrawString(InfoTexte, StatutFont, Brushes.Black, PosXMin, PosY)
                    'Fichier export
                    swFichierExport.WriteLine(InfoTexte)
                    'FIN Fichier export

                    PosY += HauteurLigne + HauteurLigne2eme
                End If

                ' A status heading is drawn only when the status is not zero and differs from the
                ' previous row's status. A run of rows with the same status shares one heading,
                ' and rows with status 0 never get one.
                If RecConcurrents(i).Statut <> 0 AndAlso StatutActuel <> RecConcurrents(i).Statut Then
                    'Si on ne vient pas de commencer on fait un saut de ligne
                    If i <> 0 Then
                        PosY += HauteurLigne + HauteurLigne2eme
                        'Fichier export
                        swFichierExport.WriteLine("")
                        'FIN Fichier export
                    End If

                    ' The heading box spans the full page width and two line heights, the same
                    ' height as a row with its second line.
                    RectangleInfoBas = New RectangleF(PosXMin, PosY, LargeurPage, HauteurLigne + HauteurLigne2eme)

                    ' Both the alignment and the text of the heading come from the entry "Statut"
                    ' plus the number. Status 2, for example, reads "Statut2".
                    sfCentreG.Alignment = MesIntitulesChamps.GetAlignement("Statut" & RecConcurrents(i).Statut.ToString)

                    InfoTexte = MesIntitulesChamps("Statut" & RecConcurrents(i).Statut.ToString).ToString
                    ' For a race, a status that equals Statut1 while Exigence1 is on adds the
                    ' finish-line requirement. A status that equals Statut2 while Exigence2 is not
                    ' zero adds the requirement text for the row's category. When both apply, they
                    ' share one bracket, joined by the word for "or".
                    If Not MaCourse Is Nothing Then
                        If MaCourse.Exigence1 AndAlso MaCourse.Statut1 = RecConcurrents(i).Statut Then
                            InfoTexte &= " (" & My.Resources.lang.Exigences & " : " & My.Resources.lang.ObligationLigneArrivee
                            If MaCourse.Exigence2 <> 0 AndAlso MaCourse.Statut2 = RecConcurrents(i).Statut Then
                                InfoTexte &= " " & My.Resources.lang.Ou & " " & MaCourse.ObtenirExigenceTexte(RecConcurrents(i).Categorie) & ")"
                            Else
                                InfoTexte &= ")"
                            End If
                        ElseIf MaCourse.Exigence2 <> 0 AndAlso MaCourse.Statut2 = RecConcurrents(i).Statut Then
                            InfoTexte &= " (" & My.Resources.lang.Exigences & " : " & MaCourse.ObtenirExigenceTexte(RecConcurrents(i).Categorie) & ")"
                        End If
                    End If

                    e.Graphics.DrawString(InfoTexte, StatutFont, Brushes.Black, RectangleInfoBas, sfCentreG)

                    'Fichier export
                    If LigneEntete2 <> InfoTexte Then
                        swFichierExport.WriteLine(InfoTexte)

                        LigneEntete2 = InfoTexte
                    End If
                    'FIN Fichier export

                    PosY += HauteurLigne + HauteurLigne2eme
                End If

                ' The status is recorded after any heading has been drawn, so the next row is
                ' compared with this one.
                StatutActuel = RecConcurrents(i).Statut

                If MonModeleImpression.LigneImpaireGrisee Then
                    ' The Gainsboro band spans two line heights, so it covers both the main line
                    ' and the second line. The parity comes from the position in RecConcurrents,
                    ' and group markers take positions too, so the shading can shift after each
                    ' group heading.
                    If i Mod 2 = 0 Then 'je sais c'est inversé
                        e.Graphics.FillRectangle(Brushes.Gainsboro, PosXMin, PosY, LargeurPage, HauteurLigne + HauteurLigne2eme)
                    End If
                End If

                ' Data cells repeat the header's geometry: the same width conversion, clipping at
                ' PosXMax and closing frame on the last column.
                For j = 0 To dgvApercu.ColumnCount - 1
                    With dgvApercu.ColonnesVisibles(j)
                        If Not PosX >= PosXMax Then
                            LargeurColonne = ((.Largeur + 1) * 100 / DpiX)

                            If PosX + LargeurColonne <= PosXMax Then
                                RectangleInfoBas = New RectangleF(PosX, PosY, LargeurColonne, HauteurLigne)
                            Else
                                RectangleInfoBas = New RectangleF(PosX, PosY, PosXMax - PosX, HauteurLigne)
                            End If

                            If MonModeleImpression.AfficherQuadrillage Then
                                If j <> (dgvApercu.ColumnCount - 1) Then
                                    e.Graphics.DrawRectangle(Pens.Black, RectangleInfoBas.Left, RectangleInfoBas.Top, RectangleInfoBas.Width, RectangleInfoBas.Height)
                                Else
                                    e.Graphics.DrawRectangle(Pens.Black, RectangleInfoBas.Left, RectangleInfoBas.Top, PosXMax - RectangleInfoBas.Left, RectangleInfoBas.Height)
                                End If
                            End If

                            ' Values come from Concurrents.GetChampsConcurrents. A race or a merge
                            ' passes its own time precision, while championship merges, copies and
                            ' the case with no source pass 0. Only the case with no source passes
                            ' True for penalties instead of the AfficherPenaliteImpression
                            ' setting.
                            If Not MaCourse Is Nothing Then
                                If .NomColonne.StartsWith("Inter") Then
                                    ' An intermediate column is mapped to its field by replacing
                                    ' the prefix: "Inter4" gives Substring(5) = "4", so the field
                                    ' read is "InterMT4".
                                    InfoConcurrent = Concurrents.GetChampsConcurrents(MesIntitulesChamps, RecConcurrents(i), "InterMT" & .NomColonne.Substring(5), MaCourse.PrecisionTemps, FormDemarrage.MySettings.AfficherPenaliteImpression, True, True).ToString
                                ElseIf TypeImpression <> Constantes.TypeModeleImpression.CLASSEMENT_SECTEUR AndAlso TypeImpression <> Constantes.TypeModeleImpression.CLASSEMENT_PILOTE Then
                                    InfoConcurrent = Concurrents.GetChampsConcurrents(MesIntitulesChamps, RecConcurrents(i), .NomColonne, MaCourse.PrecisionTemps, FormDemarrage.MySettings.AfficherPenaliteImpression, True, True).ToString
                                Else
                                    ' In sector and driver rankings, a column that carries a
                                    ' suffix after one of these six base names takes an empty
                                    ' branch and falls through to the lookup in
                                    ' DataTableMeilleursClassement. A base name or any other
                                    ' column is read from the row itself, and the GoTo then skips
                                    ' the lookup. "MeilleurTour2", for example, is looked up,
                                    ' while "MeilleurTour" is not.
                                    If .NomColonne <> "Numero" AndAlso .NomColonne.StartsWith("Numero") Then
                                    ElseIf .NomColonne <> "Nom" AndAlso .NomColonne.StartsWith("Nom") Then
                                    ElseIf .NomColonne <> "MeilleurInter" AndAlso .NomColonne.StartsWith("MeilleurInter") Then
                                    ElseIf .NomColonne <> "AuTourMeilleurInter" AndAlso .NomColonne.StartsWith("AuTourMeilleurInter") Then
                                    ElseIf .NomColonne <> "MeilleurTour" AndAlso .NomColonne.StartsWith("MeilleurTour") Then
                                    ElseIf .NomColonne <> "AuTourMeilleurTour" AndAlso .NomColonne.StartsWith("AuTourMeilleurTour") Then
                                    Else
                                        InfoConcurrent = Concurrents.GetChampsConcurrents(MesIntitulesChamps, RecConcurrents(i), .NomColonne, MaCourse.PrecisionTemps, FormDemarrage.MySettings.AfficherPenaliteImpression, True, True).ToString
                                        GoTo LabelAffichageChamp
                                    End If

                                    ' The lookup matches on the competitor Id as text and reads
                                    ' the value from the column with the same name. When no row
                                    ' matches, the cell is left empty.
                                    RowInfoTri = DataTableMeilleursClassement.Select("Id='" & RecConcurrents(i).Id.ToString & "'", "")
                                    If RowInfoTri.Length <> 0 Then
                                        InfoConcurrent = RowInfoTri(0)(.NomColonne).ToString
                                    Else
                                        InfoConcurrent = ""
                                    End If
LabelAffichageChamp:
                                    ' Every Numero column, whether the base one or a suffixed one,
                                    ' gets a vertical line on its left edge, drawn whether or not
                                    ' the grid is on.
                                    If .NomColonne.StartsWith("Numero") Then
                                        e.Graphics.DrawLine(Pens.Black, RectangleInfoBas.X, RectangleInfoBas.Y, RectangleInfoBas.X, RectangleInfoBas.Bottom)
                                    End If
                                End If
                            ElseIf Not MaFusion Is Nothing Then
                                InfoConcurrent = Concurrents.GetChampsConcurrents(MesIntitulesChamps, RecConcurrents(i), .NomColonne, MaFusion.PrecisionTemps, FormDemarrage.MySettings.AfficherPenaliteImpression, True, True).ToString
                            ElseIf Not MaFusionChampionnat Is Nothing Then
                                InfoConcurrent = Concurrents.GetChampsConcurrents(MesIntitulesChamps, RecConcurrents(i), .NomColonne, 0, FormDemarrage.MySettings.AfficherPenaliteImpression, True, True).ToString
                            ElseIf Not MaCopieConcurrent Is Nothing Then
                                InfoConcurrent = Concurrents.GetChampsConcurrents(MesIntitulesChamps, RecConcurrents(i), .NomColonne, 0, FormDemarrage.MySettings.AfficherPenaliteImpression, True, True).ToString
                            Else
                                InfoConcurrent = Concurrents.GetChampsConcurrents(MesIntitulesChamps, RecConcurrents(i), .NomColonne, 0, True, True, True).ToString
                            End If


                            ' The font and brush are created per cell from the column's style,
                            ' with the size scaled by ZoomImpression, and disposed right after the
                            ' draw.
                            sfCentreG.Alignment = MesIntitulesChamps.GetAlignement(.NomColonne)
                            PoliceConcurrent = New Font(dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Name, dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Size * ZoomImpression, dgvApercu.Columns(.NomColonne).DefaultCellStyle.Font.Style)
                            PoliceImpressionBrush = New SolidBrush(Color.FromName(dgvApercu.Columns(.NomColonne).DefaultCellStyle.ForeColor.Name))

                            e.Graphics.DrawString(InfoConcurrent, PoliceConcurrent, PoliceImpressionBrush, RectangleInfoBas, sfCentreG)
                            PoliceConcurrent.Dispose()
                            PoliceImpressionBrush.Dispose()

                            'Fichier export
                            If AffichageFichierExportImpression <> "" Then
                                AffichageFichierExportImpression &= vbTab & InfoConcurrent
                            Else
                                AffichageFichierExportImpression &= InfoConcurrent
                            End If
                            'FIN Fichier export

                            PosX += RectangleInfoBas.Width
                        End If
                    End With
                Next
                'Fichier export
                swFichierExport.WriteLine(AffichageFichierExportImpression)
                'FIN Fichier export

                PosY += HauteurLigne

                ' The second line under a competitor shows either its Info fields or its Nom1 to
                ' Nom9 fields. When both flags are on, the Info fields win.
                If ImprimerChampsInfo2emeLigne OrElse ImprimerChampsNom2emeLigne Then
                    sfCentreG.Alignment = StringAlignment.Near

                    With dgvInfo.Columns(0)
                        ' Every cell of the second line takes the width, font and colour of the
                        ' first column of dgvInfo, converted with the same pixel-to-page formula
                        ' as the main columns.
                        LargeurColonne = ((.Width + 1) * 100 / DpiX)

                        PoliceConcurrent = New Font(.DefaultCellStyle.Font.Name, .DefaultCellStyle.Font.Size * ZoomImpression, .DefaultCellStyle.Font.Style)
                        PoliceImpressionBrush = New SolidBrush(Color.FromName(.DefaultCellStyle.ForeColor.Name))

                        k = 1

                        'Si il y a 24 heures et 1 concurrent alors il faut faire 25 champs + 1 de titre soit 27 champs
                        If ImprimerChampsInfo2emeLigne Then
                            If Not MaCourse Is Nothing Then
                                ' There is one cell per race name. NomsCourses with 5 entries
                                ' gives NbPageX = 4, so j runs from 0 to 4 and reads Info1 to
                                ' Info5. For names, NbPageX = 8 gives the nine fields Nom1 to
                                ' Nom9.
                                NbPageX = MaCourse.NomsCourses.Length - 1
                            ElseIf Not MaFusion Is Nothing Then
                                NbPageX = MaFusion.NomsCourses.Length - 1
                            ElseIf Not MaFusionChampionnat Is Nothing Then
                                NbPageX = MaFusionChampionnat.NomsCourses.Length - 1
                            Else
                                NbPageX = MaCopieConcurrent.NomsCourses.Length - 1
                            End If
                        Else
                            NbPageX = 8
                        End If

                        ' ChampInfoAlignement 0 places the cells on the left, 1 centres them and
                        ' any other value places them on the right. For a centred line with
                        ' LargeurPage 700, a cell width of 50 and 9 cells, the line is 450 wide,
                        ' so PosX = (700 - 450) / 2 + PosXMin = 125 + PosXMin. A negative offset
                        ' is clamped to PosXMin.
                        If FormDemarrage.MySettings.ChampInfoAlignement = 0 Then
                            PosX = PosXMin 'gauche
                        ElseIf FormDemarrage.MySettings.ChampInfoAlignement = 1 Then
                            PosX = ((LargeurPage - (LargeurColonne * (NbPageX + 1))) / 2) + PosXMin 'centre
                            If PosX < PosXMin Then
                                PosX = PosXMin
                            End If
                        Else
                            PosX = LargeurPage - (LargeurColonne * (NbPageX + 1)) + PosXMin 'droit
                            If PosX < PosXMin Then
                                PosX = PosXMin
                            End If
                        End If

                        'Fichier export
                        AffichageFichierExportImpression = ""
                        'FIN Fichier export

                        For j = 0 To NbPageX
                            ' The cells are clipped at PosXMax in the same way as the main
                            ' columns. Cells that start past PosXMax are neither drawn nor
                            ' exported.
                            If Not PosX >= PosXMax Then
                                If PosX + LargeurColonne <= PosXMax Then
                                    RectangleInfoBas = New RectangleF(PosX, PosY, LargeurColonne, HauteurLigne2eme)
                                Else
                                    RectangleInfoBas = New RectangleF(PosX, PosY, PosXMax - PosX, HauteurLigne2eme)
                                End If

                                If ImprimerChampsInfo2emeLigne Then
                                    ' Without titles, each cell shows only its value. With titles,
                                    ' it shows "name : value", where the name comes from the
                                    ' source's NomsCourses at the same index as the field.
                                    If Not ImprimerChampsInfoTitre2emeLigne Then
                                        e.Graphics.DrawString(RecConcurrents(i)("Info" & (j + 1).ToString).ToString, PoliceConcurrent, PoliceImpressionBrush, RectangleInfoBas, sfCentreG)

                                        'Fichier export
                                        If AffichageFichierExportImpression <> "" Then
                                            AffichageFichierExportImpression &= vbTab & RecConcurrents(i)("Info" & (j + 1).ToString).ToString
                                        Else
                                            AffichageFichierExportImpression &= RecConcurrents(i)("Info" & (j + 1).ToString).ToString
                                        End If
                                        'FIN Fichier export
                                    Else
                                        If Not MaCourse Is Nothing Then
                                            e.Graphics.DrawString(MaCourse.NomsCourses(j) & " : " & RecConcurrents(i)("Info" & (j + 1).ToString).ToString, PoliceConcurrent, PoliceImpressionBrush, RectangleInfoBas, sfCentreG)

                                            'Fichier export
                                            If AffichageFichierExportImpression <> "" Then
                                                AffichageFichierExportImpression &= vbTab & MaCourse.NomsCourses(j) & " : " & RecConcurrents(i)("Info" & (j + 1).ToString).ToString
                                            Else
                                                AffichageFichierExportImpression &= MaCourse.NomsCourses(j) & " : " & RecConcurrents(i)("Info" & (j + 1).ToString).ToString
                                            End If
                                            'FIN Fichier export
                                        ElseIf Not MaFusion Is Nothing Then
                                            e.Graphics.DrawString(MaFusion.NomsCourses(j) & " : " & RecConcurrents(i)("Info" & (j + 1).ToString).ToString, PoliceConcurrent, PoliceImpressionBrush, RectangleInfoBas, sfCentreG)

                                            'Fichier export
                                            If AffichageFichierExportImpression <> "" Then
                                                AffichageFichierExportImpression &= vbTab & MaFusion.NomsCourses(j) & " : " & RecConcurrents(i)("Info" & (j + 1).ToString).ToString
                                            Else
                                                AffichageFichierExportImpression &= MaFusion.NomsCourses(j) & " : " & RecConcurrents(i)("Info" & (j + 1).ToString).ToString
                                            End If
                                            'FIN Fichier export
                                        ElseIf Not MaFusionChampionnat Is Nothing Then
                                            e.Graphics.DrawString(MaFusionChampionnat.NomsCourses(j) & " : " & RecConcurrents(i)("Info" & (j + 1).ToString).ToString, PoliceConcurrent, PoliceImpressionBrush, RectangleInfoBas, sfCentreG)

                                            'Fichier export
                                            If AffichageFichierExportImpression <> "" Then
                                                AffichageFichierExportImpression &= vbTab & MaFusionChampionnat.NomsCourses(j) & " : " & RecConcurrents(i)("Info" & (j + 1).ToString).ToString
                                            Else
                                                AffichageFichierExportImpression &= MaFusionChampionnat.NomsCourses(j) & " : " & RecConcurrents(i)("Info" & (j + 1).ToString).ToString
                                            End If
                                            'FIN Fichier export
                                        End If
                                    End If
                                Else
                                    If Not ImprimerChampsInfoTitre2emeLigne Then
                                        e.Graphics.DrawString(RecConcurrents(i)("Nom" & (j + 1).ToString).ToString, PoliceConcurrent, PoliceImpressionBrush, RectangleInfoBas, sfCentreG)
                                        'Fichier export
                                        If AffichageFichierExportImpression <> "" Then
                                            AffichageFichierExportImpression &= vbTab & RecConcurrents(i)("Nom" & (j + 1).ToString).ToString
                                        Else
                                            AffichageFichierExportImpression &= RecConcurrents(i)("Nom" & (j + 1).ToString).ToString
                                        End If
                                        'FIN Fichier export
                                    Else
                                        ' For name fields, the title is the label of "Nom" plus
                                        ' the number, taken from MesIntitulesChamps.
                                        e.Graphics.DrawString(MesIntitulesChamps("Nom" & (j + 1).ToString) & " : " & RecConcurrents(i)("Nom" & (j + 1).ToString).ToString, PoliceConcurrent, PoliceImpressionBrush, RectangleInfoBas, sfCentreG)

                                        'Fichier export
                                        If AffichageFichierExportImpression <> "" Then
                                            AffichageFichierExportImpression &= vbTab & MesIntitulesChamps("Nom" & (j + 1).ToString) & " : " & RecConcurrents(i)("Nom" & (j + 1).ToString).ToString
                                        Else
                                            AffichageFichierExportImpression &= MesIntitulesChamps("Nom" & (j + 1).ToString) & " : " & RecConcurrents(i)("Nom" & (j + 1).ToString).ToString
                                        End If
                                        'FIN Fichier export
                                    End If
                                End If

                                PosX += RectangleInfoBas.Width
                            End If
                        Next


                        'Fichier export
                        swFichierExport.WriteLine(AffichageFichierExportImpression)
                        'FIN Fichier export
                        PoliceConcurrent.Dispose()
                        ' This font and brush belong to the second line and are disposed once,
                        ' after all of its cells have been drawn.
                        PoliceImpressionBrush.Dispose()
                    End With

                    ' With a grid, one frame surrounds the second line. Without a grid, a double
                    ' rule closes the competitor's block. In both cases PosY advances by
                    ' HauteurLigne2eme + 3, so the layout is the same with or without a grid.
                    If MonModeleImpression.AfficherQuadrillage Then
                        e.Graphics.DrawRectangle(Pens.Black, PosXMin, PosY, LargeurPage, HauteurLigne2eme)
                        PosY += HauteurLigne2eme + 3
                    Else
                        PosY += HauteurLigne2eme
                        e.Graphics.DrawLine(Pens.Black, PosXMin, PosY, PosXMax, PosY)
                        PosY += 1
                        e.Graphics.DrawLine(Pens.Black, PosXMin, PosY, PosXMax, PosY)
                        PosY += 2
                    End If
                End If
            Next
        End If

        'Affichage en bas de page
        If TypeImpression <> Constantes.TypeModeleImpression.CLASSEMENT_SECTEUR AndAlso TypeImpression <> Constantes.TypeModeleImpression.CLASSEMENT_PILOTE AndAlso NumeroPage = FinNumeroPage AndAlso Not MaCourse Is Nothing AndAlso (MaCourse.StatutCourse = 2 OrElse MesCanauxChronometrage.Type <> 1) Then
            'affichage valeur par defaut
            If MaCourse.Exigence1erCategorie OrElse ((Not MaCourse.Exigence1 OrElse Exigence1Afficher) AndAlso (MaCourse.Exigence2 = 0 OrElse Exigence2Afficher)) Then
            Else
                'Saut de ligne
                PosY += HauteurLigne + HauteurLigne2eme

                ' This block runs only on the last page of a race ranking that is neither a sector
                ' nor a driver ranking, and only when StatutCourse is 2 or the timing channel type
                ' is not 1. The requirement line is skipped when Exigence1erCategorie is on, or
                ' when every active requirement has already been shown, as recorded by
                ' Exigence1Afficher and Exigence2Afficher.
                RectangleInfoBas = New RectangleF(PosXMin, PosY, LargeurPage, HauteurLigne + HauteurLigne2eme)

                ' Only the requirements that have not yet been shown are listed. When both remain,
                ' they are joined with a comma.
                InfoTexte = ResManager.GetString("Exigences", MaCulture) & " : "
                If MaCourse.Exigence1 AndAlso Not Exigence1Afficher Then
                    InfoTexte &= My.Resources.lang.ObligationLigneArrivee
                    If MaCourse.Exigence2 <> 0 AndAlso Not Exigence2Afficher Then
                        InfoTexte &= ", " & MaCourse.ObtenirExigenceTexte("")
                    End If
                ElseIf MaCourse.Exigence2 <> 0 AndAlso Not Exigence2Afficher Then
                    InfoTexte &= MaCourse.ObtenirExigenceTexte("")
                End If

                sfCentreG.Alignment = StringAlignment.Near
                ' Lines written to the export in this block start with vbCrLf, so a blank line
                ' separates them from the ranking.
                e.Graphics.DrawString(InfoTexte, StatutFont, Brushes.Black, RectangleInfoBas, sfCentreG)

                'Fichier export
                swFichierExport.WriteLine(vbCrLf & InfoTexte)
                'FIN Fichier export
            End If

            ' The best-lap line is drawn centred across the page, and only when the model asks for
            ' it and the text is not empty.
            If MonModeleImpression.AfficherMeilleurTour AndAlso InfoMeilleurTour <> "" Then
                'Saut de ligne
                PosY += HauteurLigne + HauteurLigne2eme

                RectangleInfoBas = New RectangleF(PosXMin, PosY, LargeurPage, HauteurLigne + HauteurLigne2eme)

                sfCentreG.Alignment = StringAlignment.Center
                e.Graphics.DrawString(InfoMeilleurTour, StatutFont, Brushes.Black, RectangleInfoBas, sfCentreG)

                'Fichier export
                swFichierExport.WriteLine(vbCrLf & InfoMeilleurTour)
                'FIN Fichier export
            End If

            If MonModeleImpression.AfficherMeilleurTourCategorie AndAlso InfoMeilleurTourCategorie <> "" Then
                'Saut de ligne
                PosY += HauteurLigne + HauteurLigne2eme

                ' The box grows with the number of lines of the text. Three lines, for example,
                ' give a height of 3 × (HauteurLigne + HauteurLigne2eme). The text is drawn and
                ' exported only when the box ends above PosYMax, but PosY advances in either case.
                Nombreligne = ObtenirNombreLigne(InfoMeilleurTourCategorie)

                RectangleInfoBas = New RectangleF(PosXMin, PosY, LargeurPage, (HauteurLigne + HauteurLigne2eme) * Nombreligne)

                If RectangleInfoBas.Bottom < PosYMax Then
                    sfCentreG.Alignment = StringAlignment.Center
                    e.Graphics.DrawString(InfoMeilleurTourCategorie, StatutFont, Brushes.Black, RectangleInfoBas, sfCentreG)

                    'Fichier export
                    swFichierExport.WriteLine(vbCrLf & InfoMeilleurTourCategorie)
                    'FIN Fichier export
                End If

                PosY += ((HauteurLigne + HauteurLigne2eme) * Nombreligne)
            End If
        End If

        If NumeroPage = FinNumeroPage Then
            ' The end of the document is drawn only on the last page, starting just below the last
            ' line drawn.
            AfficherPiedPageSignature(e, PosY)
        End If
    End Sub

#Region "Entête, pied de page et signature"

    ''' <summary>
    ''' Font of a model entry. A font left empty in an old template falls back to the default
    ''' title font.
    ''' </summary>
    Private Shared Function ObtenirPolice(ByVal Police As DataGridViewConcurrent.PoliceTexte) As Font
        ' A missing name or a size of zero or less falls back to the default font, because the
        ' Font constructor rejects sizes that are not positive.
        If Police.NomFont Is Nothing OrElse Police.NomFont = "" OrElse Police.TailleFont <= 0 Then
            Return New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        End If
        Return New Font(Police.NomFont, Police.TailleFont, Police.StyleFont)
    End Function

    Private Shared Function ObtenirPinceau(ByVal Police As DataGridViewConcurrent.PoliceTexte) As Brush
        ' A missing colour name falls back to black.
        If Police.CouleurFont Is Nothing OrElse Police.CouleurFont = "" Then Return New SolidBrush(Color.Black)
        Return New SolidBrush(Color.FromName(Police.CouleurFont))
    End Function

    ''' <summary>
    ''' Size of an image in hundredths of an inch, reduced to fit LargeurMax and HauteurMax.
    ''' </summary>
    Private Shared Function ObtenirTailleImage(ByVal MonImage As System.Drawing.Image, ByVal LargeurMax As Single, ByVal HauteurMax As Single) As SizeF
        ' Pixels are converted to hundredths of an inch as pixels × 100 / dpi, using 96 dpi when
        ' the image reports no resolution. For example, 300 px at 150 dpi gives 200.
        Dim Largeur As Single = MonImage.Width * 100.0F / If(MonImage.HorizontalResolution > 0, MonImage.HorizontalResolution, 96.0F)
        Dim Hauteur As Single = MonImage.Height * 100.0F / If(MonImage.VerticalResolution > 0, MonImage.VerticalResolution, 96.0F)
        Dim Echelle As Single = 1

        ' The width limit is applied first. The height limit is then checked against the already
        ' scaled height, so a single factor satisfies both limits and the image keeps its
        ' proportions. For example, 200 × 100 with limits 700 and 80 gives a factor of 0.8, so the
        ' size is 160 × 80.
        If Largeur > LargeurMax Then Echelle = LargeurMax / Largeur
        If Hauteur * Echelle > HauteurMax Then Echelle = HauteurMax / Hauteur
        Return New SizeF(Largeur * Echelle, Hauteur * Echelle)
    End Function

    ''' <summary>
    ''' 1 gives centre and 2 gives far. 0 and any other value give near.
    ''' </summary>
    Private Shared Function ObtenirAlignement(ByVal Alignement As Integer) As StringAlignment
        Select Case Alignement
            Case 1
                Return StringAlignment.Center
            Case 2
                Return StringAlignment.Far
            Case Else
                Return StringAlignment.Near
        End Select
    End Function

    ''' <summary>
    ''' Header of every page, from the top margin down: the header image, the main titles (under
    ''' the image, or beside it when Titre1ApresImageEntete is off), the secondary titles in two
    ''' columns, and the line of the automatic title (start grid time, or the race of a copy of
    ''' competitors, drawn by the ranking at PosYTri). With Dessiner off it only measures. Returns
    ''' the height used, gap to the body included.
    ''' </summary>
    Private Function AfficherEntete(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Dessiner As Boolean) As Single
        ' Every position is taken from MarginBounds. With Dessiner off, each step still measures
        ' text and moves PosY, so the measured height matches a real draw.
        Dim Gauche As Single = e.MarginBounds.Left
        Dim Largeur As Single = e.MarginBounds.Width
        Dim PosY As Single = e.MarginBounds.Top
        Dim RectangleImage As RectangleF = RectangleF.Empty
        Dim TailleImage As SizeF
        Dim ZoneX As Single
        Dim ZoneLargeur As Single
        Dim Y As Single
        Dim Hauteur As Single
        Dim HauteurGauche As Single
        Dim HauteurDroite As Single
        Dim Police As Font
        Dim Texte As String
        Dim sf As New StringFormat

        With Me.MonModeleImpression
            '   Image entête
            If .ImageEnteteAfficher AndAlso Me.ImageEnteteImpression IsNot Nothing Then
                TailleImage = ObtenirTailleImage(Me.ImageEnteteImpression, Largeur, HAUTEUR_IMAGE_MAX)
                ' The image is centred when the main titles go below it or are hidden. Otherwise
                ' it sits on the left so that the titles can be placed beside it.
                If .Titre1ApresImageEntete OrElse Not .Titre1Afficher Then
                    RectangleImage = New RectangleF(Gauche + (Largeur - TailleImage.Width) / 2, PosY, TailleImage.Width, TailleImage.Height)
                Else
                    RectangleImage = New RectangleF(Gauche, PosY, TailleImage.Width, TailleImage.Height)
                End If
                If Dessiner Then e.Graphics.DrawImage(Me.ImageEnteteImpression, RectangleImage)
                PosY = RectangleImage.Bottom + 5
            End If

            '   Titres principaux
            If .Titre1Afficher Then
                ZoneX = Gauche
                ZoneLargeur = Largeur
                Y = PosY
                If Not RectangleImage.IsEmpty AndAlso Not .Titre1ApresImageEntete Then
                    ' Beside the image, centred in what is left of the width.
                    ZoneX = RectangleImage.Right + ECART_ENTETE
                    ' Math.Max keeps the zone at least 1 wide, because the width is passed to
                    ' MeasureString as a whole number.
                    ZoneLargeur = Math.Max(1, Gauche + Largeur - ZoneX)
                    Y = RectangleImage.Top
                End If
                sf.Alignment = StringAlignment.Center
                ' At most three main titles are used, and fewer when the array is shorter. An
                ' empty title is skipped and takes no height.
                For i As Integer = 0 To Math.Min(2, .Titre1.Length - 1)
                    Texte = .Titre1(i)
                    If Texte Is Nothing OrElse Texte = "" Then Continue For
                    Police = ObtenirPolice(.Titre1Police(i))
                    Hauteur = e.Graphics.MeasureString(Texte, Police, CInt(ZoneLargeur), sf).Height
                    If Dessiner Then e.Graphics.DrawString(Texte, Police, ObtenirPinceau(.Titre1Police(i)), New RectangleF(ZoneX, Y, ZoneLargeur, Hauteur), sf)
                    Y += Hauteur
                Next
                ' PosY ends below whichever is lower, the last title or the image with its 5-unit
                ' gap, so the next block never overlaps either one.
                PosY = Math.Max(Y, If(RectangleImage.IsEmpty, Y, RectangleImage.Bottom + 5))
                If .Titre1TraitSeparation Then
                    PosY += 3
                    If Dessiner Then e.Graphics.DrawLine(Pens.Black, Gauche, PosY, Gauche + Largeur, PosY)
                    PosY += 3
                End If
            End If

            '   Titres secondaires : 1, 3 et 5 à gauche, 2, 4 et 6 à droite
            If .Titre2Afficher Then
                For Rang As Integer = 0 To 2
                    HauteurGauche = 0
                    HauteurDroite = 0
                    ' Each pair shares one row whose height is the taller of its two texts. An
                    ' index past the end of Titre2 or an empty text counts as zero height.
                    If 2 * Rang < .Titre2.Length AndAlso .Titre2(2 * Rang) IsNot Nothing AndAlso .Titre2(2 * Rang) <> "" Then
                        Police = ObtenirPolice(.Titre2Police(2 * Rang))
                        sf.Alignment = StringAlignment.Near
                        HauteurGauche = e.Graphics.MeasureString(.Titre2(2 * Rang), Police, CInt(Largeur / 2), sf).Height
                        If Dessiner Then e.Graphics.DrawString(.Titre2(2 * Rang), Police, ObtenirPinceau(.Titre2Police(2 * Rang)), New RectangleF(Gauche, PosY, Largeur / 2, HauteurGauche), sf)
                    End If
                    If 2 * Rang + 1 < .Titre2.Length AndAlso .Titre2(2 * Rang + 1) IsNot Nothing AndAlso .Titre2(2 * Rang + 1) <> "" Then
                        Police = ObtenirPolice(.Titre2Police(2 * Rang + 1))
                        sf.Alignment = StringAlignment.Far
                        HauteurDroite = e.Graphics.MeasureString(.Titre2(2 * Rang + 1), Police, CInt(Largeur / 2), sf).Height
                        If Dessiner Then e.Graphics.DrawString(.Titre2(2 * Rang + 1), Police, ObtenirPinceau(.Titre2Police(2 * Rang + 1)), New RectangleF(Gauche + Largeur / 2, PosY, Largeur / 2, HauteurDroite), sf)
                    End If
                    PosY += Math.Max(HauteurGauche, HauteurDroite)
                Next
                If .Titre2TraitSeparation Then
                    PosY += 3
                    If Dessiner Then e.Graphics.DrawLine(Pens.Black, Gauche, PosY, Gauche + Largeur, PosY)
                    PosY += 3
                End If
            End If

            '   Titre automatique
            If Me.TitreGrilleDepart <> "" OrElse Me.NomCoursesCopieConcurrent IsNot Nothing Then
                PosY += 3
                ' PosYTri is set in both modes, so measuring the header is enough to place the
                ' race name that AfficherClassementConcurrents draws later.
                Me.PosYTri = PosY
                Police = ObtenirPolice(.TitreAutomatiquePolice)
                ' Measuring a sample text gives the height of one line in this font.
                Hauteur = e.Graphics.MeasureString("Anything", Police).Height
                If Dessiner AndAlso Me.TitreGrilleDepart <> "" Then
                    e.Graphics.DrawString(Me.TitreGrilleDepart, Police, ObtenirPinceau(.TitreAutomatiquePolice), Gauche, PosY)
                End If
                PosY += Hauteur
                If .TitreAutomatiqueTraitSeparation Then
                    PosY += 3
                    If Dessiner Then e.Graphics.DrawLine(Pens.Black, Gauche, PosY, Gauche + Largeur, PosY)
                    PosY += 3
                End If
            End If
        End With

        ' The height is counted from the top margin and includes the ECART_ENTETE gap before the
        ' body.
        Return PosY + ECART_ENTETE - e.MarginBounds.Top
    End Function

    ''' <summary>
    ''' Footer of every page, from the bottom margin up: the page line (free page text on the
    ''' left, page number on the right), the second free text and the footer image. Returns the
    ''' height used, gap to the body included.
    ''' </summary>
    Private Function AfficherPiedPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Dessiner As Boolean) As Single
        Dim Gauche As Single = e.MarginBounds.Left
        Dim Largeur As Single = e.MarginBounds.Width
        Dim PosY As Single = e.MarginBounds.Bottom
        ' The page line always uses a fixed small font, whatever the model says.
        Dim PolicePage As New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        Dim Police As Font
        Dim Hauteur As Single
        Dim TailleImage As SizeF
        Dim Texte As String
        Dim sf As New StringFormat

        With Me.MonModeleImpression
            '   Numéro de page
            Hauteur = e.Graphics.MeasureString("Anything", PolicePage).Height
            ' The page line always reserves its height, even when Dessiner is off, so the measured
            ' height matches the drawn one.
            PosY -= Hauteur
            If Dessiner Then
                If .TexteLibrePage IsNot Nothing AndAlso .TexteLibrePage <> "" Then
                    e.Graphics.DrawString(.TexteLibrePage, PolicePage, Brushes.Black, Gauche, PosY)
                End If
                ' Math.Max shows a total of at least 1, so a total of 0 appears as "/ 1".
                Texte = My.Resources.lang.Page & " " & Me.NumeroPage.ToString & " / " & Math.Max(1, Me.NbPagesTotal).ToString
                sf.Alignment = StringAlignment.Far
                e.Graphics.DrawString(Texte, PolicePage, Brushes.Black, New RectangleF(Gauche, PosY, Largeur, Hauteur), sf)
            End If

            '   Texte libre 2
            If .TexteLibre2Afficher AndAlso .TexteLibre2 IsNot Nothing AndAlso .TexteLibre2 <> "" Then
                Police = ObtenirPolice(.TexteLibre2Police)
                sf.Alignment = ObtenirAlignement(.TexteLibre2Alignement)
                Hauteur = e.Graphics.MeasureString(.TexteLibre2, Police, CInt(Largeur), sf).Height
                ' The second free text sits 2 units above the page line, and it wraps inside the
                ' margin width.
                PosY -= Hauteur + 2
                If Dessiner Then e.Graphics.DrawString(.TexteLibre2, Police, ObtenirPinceau(.TexteLibre2Police), New RectangleF(Gauche, PosY, Largeur, Hauteur), sf)
            End If

            '   Image pied de page
            If .ImagePiedPageAfficher AndAlso Me.ImagePiedPageImpression IsNot Nothing Then
                TailleImage = ObtenirTailleImage(Me.ImagePiedPageImpression, Largeur, HAUTEUR_IMAGE_MAX)
                ' The footer image sits 3 units above the blocks below it and is centred
                ' horizontally after being scaled to HAUTEUR_IMAGE_MAX.
                PosY -= TailleImage.Height + 3
                If Dessiner Then e.Graphics.DrawImage(Me.ImagePiedPageImpression, Gauche + (Largeur - TailleImage.Width) / 2, PosY, TailleImage.Width, TailleImage.Height)
            End If
        End With

        ' The height is counted from the bottom margin up and includes the ECART_ENTETE gap to the
        ' body.
        Return e.MarginBounds.Bottom - PosY + ECART_ENTETE
    End Function

    ''' <summary>
    ''' The end of the document under the last lines of the body: the first free text, with its
    ''' separation line above, then the signatures, three columns of four lines with room to sign
    ''' under them, each column framed with SignatureCadreSeparation. Returns the height used.
    ''' </summary>
    Private Function DessinerSignature(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PosY As Single, ByVal Dessiner As Boolean) As Single
        ' Drawing starts ECART_ENTETE below PosY, which leaves a gap between the body and the end
        ' of the document.
        Dim Y As Single = PosY + ECART_ENTETE
        Dim Police As Font
        Dim Pinceau As Brush
        Dim Hauteur As Single
        Dim HauteurPolice As Single
        Dim LargeurColonne As Single
        Dim NbRangs As Integer
        Dim ColonneUtilisee As Boolean
        Dim Texte As String
        Dim sf As New StringFormat

        With Me.MonModeleImpression
            '   Texte libre 1
            If .TexteLibre1Afficher AndAlso .TexteLibre1 IsNot Nothing AndAlso .TexteLibre1 <> "" Then
                ' The separation line, when enabled, is drawn at the top of the free text across
                ' the full body width and pushes the text down 3 units.
                If .TexteLibre1TraitSeparation Then
                    If Dessiner Then e.Graphics.DrawLine(Pens.Black, Me.PosXMin, Y, Me.PosXMax, Y)
                    Y += 3
                End If
                Police = ObtenirPolice(.TexteLibre1Police)
                sf.Alignment = ObtenirAlignement(.TexteLibre1Alignement)
                Hauteur = e.Graphics.MeasureString(.TexteLibre1, Police, CInt(Me.LargeurPage), sf).Height
                If Dessiner Then e.Graphics.DrawString(.TexteLibre1, Police, ObtenirPinceau(.TexteLibre1Police), New RectangleF(Me.PosXMin, Y, Me.LargeurPage, Hauteur), sf)
                Y += Hauteur + 5
            End If

            '   Signatures
            If .SignatureAfficher AndAlso .Signature IsNot Nothing Then
                For i As Integer = 0 To .Signature.Length - 1
                    ' The number of rows comes from the highest non-empty index. For example, a
                    ' text at index 7 gives 7 \ 3 + 1 = 3 rows, and empty entries below it still
                    ' keep their rows.
                    If .Signature(i) IsNot Nothing AndAlso .Signature(i) <> "" Then NbRangs = i \ 3 + 1
                Next
                If NbRangs > 0 Then
                    Police = ObtenirPolice(.SignaturePolice)
                    Pinceau = ObtenirPinceau(.SignaturePolice)
                    HauteurPolice = e.Graphics.MeasureString("Anything", Police).Height
                    LargeurColonne = Me.LargeurPage / 3
                    ' Three empty lines under the texts to sign in.
                    Hauteur = HauteurPolice * (NbRangs + 3)
                    If Dessiner Then
                        sf.Alignment = StringAlignment.Center
                        For Colonne As Integer = 0 To 2
                            ColonneUtilisee = False
                            For Rang As Integer = 0 To NbRangs - 1
                                ' Entry Rang × 3 + Colonne fills the cell at that row and column.
                                ' Indexes past the end of the array and empty texts are skipped
                                ' without moving the other cells.
                                If Rang * 3 + Colonne >= .Signature.Length Then Continue For
                                Texte = .Signature(Rang * 3 + Colonne)
                                If Texte Is Nothing OrElse Texte = "" Then Continue For
                                ColonneUtilisee = True
                                e.Graphics.DrawString(Texte, Police, Pinceau, New RectangleF(Me.PosXMin + Colonne * LargeurColonne, Y + Rang * HauteurPolice, LargeurColonne, HauteurPolice), sf)
                            Next
                            ' Only columns that hold at least one text are framed. Each frame is
                            ' inset by 2 units on each side and spans the full signature height.
                            If .SignatureCadreSeparation AndAlso ColonneUtilisee Then
                                e.Graphics.DrawRectangle(Pens.Black, Me.PosXMin + Colonne * LargeurColonne + 2, Y, LargeurColonne - 4, Hauteur)
                            End If
                        Next
                    End If
                    Y += Hauteur
                End If
            End If
        End With

        ' When nothing is shown, the result is 0, so the gap is not counted. Otherwise the result
        ' is the height from PosY, gap included. Because the result does not depend on PosY,
        ' measuring at any position gives the same value.
        If Y = PosY + ECART_ENTETE Then Return 0
        Return Y - PosY
    End Function

    ''' <summary>
    ''' Height of the end of the document (free text 1 and signatures), for the layouts.
    ''' </summary>
    Private Sub CalculMiseEnPageSignature(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' The height is measured without drawing. The starting position does not change the
        ' result, so PosYMin is used.
        Me.HauteurSignature = DessinerSignature(e, Me.PosYMin, False)
    End Sub

    ''' <summary>
    ''' Draws the end of the document at PosY, moved up when it would run past the body.
    ''' </summary>
    Private Sub AfficherPiedPageSignature(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PosY As Single)
        ' A height of 0 means there is neither free text nor signature, so there is nothing to
        ' draw.
        If Me.HauteurSignature <= 0 Then Return
        ' When the block would pass PosYMax, it is moved up so that it ends at PosYMax, but never
        ' above PosYMin. For example, PosYMax 1000, a height of 150 and PosY 900 give 900 + 150 >
        ' 1000, so PosY becomes 850.
        If PosY + Me.HauteurSignature > Me.PosYMax Then PosY = Math.Max(Me.PosYMin, Me.PosYMax - Me.HauteurSignature)
        DessinerSignature(e, PosY, True)
    End Sub

    ''' <summary>
    ''' Number of lines of a text; an empty text has none.
    ''' </summary>
    Private Function ObtenirNombreLigne(ByVal Texte As String) As Integer
        If Texte Is Nothing OrElse Texte = "" Then Return 0
        ' Windows line breaks are first turned into single line feeds, then the parts are counted.
        ' "a", CRLF, "b", LF, "c" gives 3, and a text ending with a line break counts one more,
        ' empty line.
        Return Texte.Replace(vbCrLf, vbLf).Split(CChar(vbLf)).Length
    End Function

#End Region


End Class
