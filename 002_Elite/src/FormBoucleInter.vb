' Dialog that edits intermediate loop sectors: a grid of start loop, end loop, distance and unit
' rows, a checked list of loops B01 to B45 for the OLED display, and a checkbox for clearing
' intermediate times on a new lap. The constructor receives a BouclesIntermediaires object, and on
' load its values are copied into the controls. The OK handler builds a new BouclesIntermediaires
' from the controls and stores it in the same field, so the caller reads the result from that
' field. Row validation rejects rows that lack either loop or have an unreadable distance, which
' the OK handler relies on when it parses each cell.
Imports MyConnections.GestionConnections 'Importation du namespace contenant les classes du dossier "Connexions"

Public Class FormBoucleInter

    ''' <summary>
    ''' Shared by the constructor, RemplirChamps and btOK_Click; after OK it refers to a newly built
    ''' object, not the one passed to the constructor.
    ''' </summary>
    Friend BouclesInter As BouclesIntermediaires

#Region "Evènements de la form "

    Sub New(ByVal BouclesInter As BouclesIntermediaires)

        ' Cet appel est nécessaire à la conception.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.BouclesInter = BouclesInter

    End Sub

    'Actions au chargement de la form
    Private Sub FormBoucleInter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        AfficheTexteCulture()
        RemplirChamps()

    End Sub

    'Dessin de la ligne de séparation sous l'en-tête
    Private Sub FormBoucleInter_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' Draws a silver line across the width of Panel1 at its bottom edge, separating the header
        ' from the rest of the form.
        e.Graphics.DrawLine(Pens.Silver, 0, Panel1.Height, Panel1.Width, Panel1.Height)

    End Sub

    'Traduire les Textes
    Private Sub AfficheTexteCulture()

        Me.Text = My.Resources.lang.GestionBoucleInter
        lblTitre.Text = My.Resources.lang.GestionBoucleInter

        lblInfo.Text = My.Resources.lang.InfoBoucleIntermediaire
        gbConfiguration.Text = My.Resources.lang.Parametres

        ColBoucleDepart.HeaderText = My.Resources.lang.BoucleDepart
        ColBoucleArrivee.HeaderText = My.Resources.lang.BoucleArrivee
        ColDistance.HeaderText = My.Resources.lang.Distance
        ColUnite.HeaderText = My.Resources.lang.Unite

        chkEffacerTempsNouveauTour.Text = My.Resources.lang.EffacerInterPassageTour
        lblBoucleIntermediaireOLED.Text = My.Resources.lang.BoucleIntermedaireOLED & " :"

        btOK.Text = My.Resources.lang.OK
        btAnnuler.Text = My.Resources.lang.Annuler

    End Sub

    Private Sub RemplirChamps()

        'Remplir les combobox
        Dim lstBouclesDepart As New List(Of String)
        ' Both loop columns get the same 47 choices: STA, BOX, then B01 to B45. These strings must
        ' match names in Passages.TypeBoucles, because loading converts enum values to names and
        ' OK parses the names back.
        lstBouclesDepart.Add("STA")
        lstBouclesDepart.Add("BOX")
        For i As Integer = 1 To 45
            lstBouclesDepart.Add("B" & i.ToString("D2"))
        Next
        ColBoucleDepart.Items.AddRange(lstBouclesDepart.ToArray())
        ColBoucleArrivee.Items.AddRange(lstBouclesDepart.ToArray())
        With ColUnite.Items
            .Add("m")
            .Add("ft")
        End With

        'Remplir la liste OLED
        For i As Integer = 1 To 45
            ' OLED loops are stored as bytes offset by 3 from the displayed number, so B01 is byte
            ' 4 and B45 is byte 48. btOK_Click applies the same mapping from a zero-based item
            ' index (index 0 plus 4 gives 4).
            If BouclesInter.BouclesOLED.IndexOf(CByte(i + 3)) <> -1 Then
                Me.clbBoucleIntermediaireOLED.Items.Add("B" & i.ToString("D2"), True)
            Else
                Me.clbBoucleIntermediaireOLED.Items.Add("B" & i.ToString("D2"), False)
            End If
        Next

        'Effacer temps Boucle inter
        Me.chkEffacerTempsNouveauTour.Checked = BouclesInter.EffacerTempsInter

        'Remplir le datagridview
        dgvBoucleIntermediaire.RowCount = BouclesInter.Boucles.Count + 1

        ' RowCount was set one above the sector count so the last row stays the grid's empty new
        ' row; only the rows before it are filled here.
        For i As Integer = 0 To BouclesInter.Boucles.Count - 1
            dgvBoucleIntermediaire.Rows(i).Cells("ColBoucleDepart").Value = [Enum].GetName(GetType(Passages.TypeBoucles), BouclesInter.Boucles(i).BoucleDepart)
            dgvBoucleIntermediaire.Rows(i).Cells("ColBoucleArrivee").Value = [Enum].GetName(GetType(Passages.TypeBoucles), BouclesInter.Boucles(i).BoucleArrivee)
            dgvBoucleIntermediaire.Rows(i).Cells("ColDistance").Value = BouclesInter.Boucles(i).Distance
            ' A True UniteMetre shows "m" (item 0), otherwise "ft" (item 1).
            If BouclesInter.Boucles(i).UniteMetre Then
                dgvBoucleIntermediaire.Rows(i).Cells("ColUnite").Value = ColUnite.Items(0)
            Else
                dgvBoucleIntermediaire.Rows(i).Cells("ColUnite").Value = ColUnite.Items(1)
            End If
        Next

    End Sub

#End Region

#Region "Evènements des contrôles "

    'Clique sur le bouton "OK"
    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click

        'Remplir la liste
        BouclesInter = New BouclesIntermediaires

        Dim bDebut, bFin As Byte
        Dim nDist As Integer
        Dim bFt As Boolean

        ' Stops at RowCount - 2 to skip the trailing new row, which holds no sector.
        For i As Integer = 0 To dgvBoucleIntermediaire.RowCount - 2

            With dgvBoucleIntermediaire.Rows(i)
                bDebut = CByte([Enum].Parse(GetType(Passages.TypeBoucles), .Cells("ColBoucleDepart").Value.ToString))
                bFin = CByte([Enum].Parse(GetType(Passages.TypeBoucles), .Cells("ColBoucleArrivee").Value.ToString))
                ' The distance is read with the invariant culture, so "12.5" is accepted, then
                ' CInt rounds to the nearest integer with ties to even: "12.5" gives 12 and "13.5"
                ' gives 14.
                nDist = CInt(Single.Parse(.Cells("ColDistance").Value.ToString, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture))
                ' The flag passed to AjouterSecteur is True for "m", the same meaning
                ' RemplirChamps gives UniteMetre when it chooses "m".
                If .Cells("ColUnite").Value.ToString = "m" Then
                    bFt = True
                Else
                    bFt = False
                End If
            End With

            ' Sectors are added in grid order, so the row order set with the up and down buttons
            ' is the order stored.
            BouclesInter.AjouterSecteur(bDebut, bFin, nDist, bFt)

        Next

        BouclesInter.EffacerTempsInter = Me.chkEffacerTempsNouveauTour.Checked

        For i As Integer = 0 To Me.clbBoucleIntermediaireOLED.Items.Count - 1
            If Me.clbBoucleIntermediaireOLED.GetItemChecked(i) Then
                ' Converts the zero-based list index back to the stored byte, e.g. item 2 (B03)
                ' gives 6.
                BouclesInter.BouclesOLED.Add(CByte(i + 4))
            End If
        Next

    End Sub

    'Disable ErrorText on RowValidating
    Private Sub dgvBoucleIntermediaire_RowValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvBoucleIntermediaire.RowValidating

        Dim nNombreDeChiffres As New Single
        Dim currentRow As DataGridViewRow = Me.dgvBoucleIntermediaire.Rows(e.RowIndex)

        'Failles Valeur Nulle (vide)
        currentRow.ErrorText = ""

        ' The empty new row is never checked, so leaving it does not block the user.
        If currentRow.IsNewRow Then Exit Sub

        'Erreur Valeur Nulle (vide)
        If currentRow.Cells("ColBoucleDepart").Value Is Nothing Then
            ' Both loop checks run. When both are empty, the current cell ends on the arrival
            ' column. The grid refuses a change of current cell while it validates a row, so each
            ' move waits until the validation is over.
            e.Cancel = True
            currentRow.ErrorText = My.Resources.lang.MsgBoucleInvalide
            Me.BeginInvoke(New Action(Sub() Me.dgvBoucleIntermediaire.CurrentCell = currentRow.Cells("ColBoucleDepart")))
        End If

        If currentRow.Cells("ColBoucleArrivee").Value Is Nothing Then
            e.Cancel = True
            currentRow.ErrorText = My.Resources.lang.MsgBoucleInvalide
            Me.BeginInvoke(New Action(Sub() Me.dgvBoucleIntermediaire.CurrentCell = currentRow.Cells("ColBoucleArrivee")))
        End If

        ' An empty distance is filled with 0 instead of being rejected. If the loop checks above
        ' also failed, the last failing check sets the error text and the last queued move decides
        ' the current cell.
        If currentRow.Cells("ColDistance").Value Is Nothing Then
            currentRow.Cells("ColDistance").Value = 0
        Else
            ' NumberStyles.Float with the invariant culture rejects "12,5" because a comma is not
            ' allowed there, so the user must type a period.
            If Not Single.TryParse(currentRow.Cells("ColDistance").FormattedValue.ToString, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, nNombreDeChiffres) Then
                e.Cancel = True
                currentRow.ErrorText = My.Resources.lang.MsgNombreInvalide
                Me.BeginInvoke(New Action(Sub() Me.dgvBoucleIntermediaire.CurrentCell = currentRow.Cells("ColDistance")))
            End If
        End If

        If currentRow.Cells("ColUnite").Value Is Nothing Then
            ' An empty unit defaults to "m", the first item.
            currentRow.Cells("ColUnite").Value = ColUnite.Items(0)
        End If

    End Sub

    Private Sub btSupprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSupprimer.Click

        ' A count of 1 means only the new row is present, so there is nothing to delete.
        If dgvBoucleIntermediaire.RowCount > 1 Then
            ' Each removal also drops the row from SelectedRows, so walking the collection from
            ' its end keeps the positions that are still to be visited valid.
            For i As Integer = dgvBoucleIntermediaire.SelectedRows.Count - 1 To 0 Step -1
                If Not dgvBoucleIntermediaire.SelectedRows(i).IsNewRow Then dgvBoucleIntermediaire.Rows.RemoveAt(dgvBoucleIntermediaire.SelectedRows(i).Index)
            Next
        End If

    End Sub

    Private Sub btHaut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHaut.Click

        If dgvBoucleIntermediaire.SelectedRows.Count = 1 Then

            Dim iIndex As Integer = dgvBoucleIntermediaire.SelectedRows(0).Index

            'Pas possible de monter le premier élément
            If iIndex <> 0 Then
                With dgvBoucleIntermediaire.SelectedRows(0)
                    ' Moving up inserts a copy above the row, which pushes the original down by
                    ' one; for a row at index 3, the copy goes to 2 and the original, now at 4, is
                    ' removed below.
                    dgvBoucleIntermediaire.Rows.Insert(iIndex - 1, New Object() {.Cells("ColBoucleDepart").Value, .Cells("ColBoucleArrivee").Value, .Cells("ColDistance").Value, .Cells("ColUnite").Value})
                End With
                dgvBoucleIntermediaire.Rows.RemoveAt(iIndex + 1)

                dgvBoucleIntermediaire.ClearSelection()
                dgvBoucleIntermediaire.Rows(iIndex - 1).Selected = True
                ' Reselects and scrolls to the moved copy so that repeated clicks keep moving the
                ' same sector.
                dgvBoucleIntermediaire.FirstDisplayedScrollingRowIndex = iIndex - 1
            End If

        End If

    End Sub

    Private Sub btBas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBas.Click

        If dgvBoucleIntermediaire.SelectedRows.Count = 1 Then

            Dim iIndex As Integer = dgvBoucleIntermediaire.SelectedRows(0).Index

            'Pas possible de descendre le dernier élément
            If iIndex < dgvBoucleIntermediaire.RowCount - 2 Then
                With dgvBoucleIntermediaire.SelectedRows(0)
                    ' The copy is inserted after the next row, then the original is removed; with
                    ' rows 0 to 3 plus the new row, moving row 1 inserts at 3, removes 1, and the
                    ' copy ends at index 2.
                    dgvBoucleIntermediaire.Rows.Insert(iIndex + 2, New Object() {.Cells("ColBoucleDepart").Value, .Cells("ColBoucleArrivee").Value, .Cells("ColDistance").Value, .Cells("ColUnite").Value})
                End With
                dgvBoucleIntermediaire.Rows.RemoveAt(iIndex)

                dgvBoucleIntermediaire.ClearSelection()
                dgvBoucleIntermediaire.Rows(iIndex + 1).Selected = True
                dgvBoucleIntermediaire.FirstDisplayedScrollingRowIndex = iIndex + 1
            End If

        End If

    End Sub

#End Region

End Class
