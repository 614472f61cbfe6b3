' Provides three sort comparers for competitor grids and typed rows. RowComparer and
' RowConcurrentComparer walk a list of columns in order, each with a direction factor of 1 or -1.
' They return the first nonzero result multiplied by that factor, or 0 when every column ties.
' Numero, Position and TR columns compare by numeric value before text, so 9 sorts before 10.
' RowComparerNumeroControleHoraire sorts ascending only, by a number column and then an optional
' second numeric column.
Option Explicit On
Imports System.Collections
Imports System.Windows.Forms

Public Class RowComparer
    Implements IComparer

    ''' <summary>
    ''' Column names and direction factors are parallel arrays indexed together, so both must have
    ''' the same length; a factor of -1 reverses that column.
    ''' </summary>
    Private MesColonnes() As String
    Private MesOrdresTri() As Integer

    Public Sub New(ByVal Colonnes() As String, ByVal OrdresTri() As Integer)
        Me.MesColonnes = Colonnes
        Me.MesOrdresTri = OrdresTri
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
        Implements IComparer.Compare
        Dim a As DataGridViewRow = CType(x, DataGridViewRow)
        Dim b As DataGridViewRow = CType(y, DataGridViewRow)
        Dim i As Integer
        Dim iResultatA As Integer
        Dim iResultatB As Integer
        For i = 0 To Me.MesColonnes.Length - 1
            If (Me.MesColonnes(i) = "Position") Then
                ' TryParse leaves 0 on failure, so an empty or non-numeric Position sorts as 0.
                Int32.TryParse(Convert.ToString(a.Cells("Position").Value), iResultatA)
                Int32.TryParse(Convert.ToString(b.Cells("Position").Value), iResultatB)
                If iResultatA < iResultatB Then
                    Return -1 * Me.MesOrdresTri(i)
                ElseIf iResultatA > iResultatB Then
                    Return 1 * Me.MesOrdresTri(i)
                End If
            ElseIf (Me.MesColonnes(i) = "Numero") Then
                Try
                    ' Val reads the leading number of the displayed text, so "12B" gives 12; any
                    ' exception counts as 0.
                    iResultatA = Val(a.Cells("Numero").FormattedValue)
                Catch ex As Exception
                    iResultatA = 0
                End Try
                Try
                    iResultatB = Val(b.Cells("Numero").FormattedValue)
                Catch ex As Exception
                    iResultatB = 0
                End Try

                If iResultatA < iResultatB Then
                    Return -1 * Me.MesOrdresTri(i)
                ElseIf iResultatA > iResultatB Then
                    Return 1 * Me.MesOrdresTri(i)
                Else
                    ' When the numeric parts are equal, a case-insensitive text comparison breaks
                    ' the tie, so "12A" comes before "12B".
                    iResultatA = String.Compare(a.Cells("Numero").FormattedValue.ToString, b.Cells("Numero").FormattedValue.ToString, True)
                    If iResultatA <> 0 Then
                        Return iResultatA * Me.MesOrdresTri(i)
                    End If
                End If

            ElseIf Me.MesColonnes(i).StartsWith("TR") Then
                Try
                    iResultatA = Val(a.Cells(Me.MesColonnes(i)).FormattedValue)
                Catch ex As Exception
                    iResultatA = 0
                End Try
                Try
                    iResultatB = Val(b.Cells(Me.MesColonnes(i)).FormattedValue)
                Catch ex As Exception
                    iResultatB = 0
                End Try
                If iResultatA < iResultatB Then
                    Return -1 * Me.MesOrdresTri(i)
                ElseIf iResultatA > iResultatB Then
                    Return 1 * Me.MesOrdresTri(i)
                End If
            Else
                'Cas particulier de la colonne statut que l'on trie enfonction des champs saisie Numero...
                'Statut On lance le tri par le numero (date pour definir l'ordre chronologique)
                iResultatA = String.Compare(a.Cells(Me.MesColonnes(i)).Value.ToString, b.Cells(Me.MesColonnes(i)).Value.ToString, True)
                ' Any other column compares its raw Value text case-insensitively; a tie falls
                ' through to the next column.
                If iResultatA <> 0 Then
                    Return iResultatA * Me.MesOrdresTri(i)
                End If
            End If
        Next
        ' Reached only when every listed column ties, so the rows count as equal.
        Return 0
    End Function


End Class

''' <summary>
''' Compares rows ascending by the ColonneNumero column using the same number-then-text rule. When
''' ColonneAutre is non-empty, it then compares by that column's leading numeric value.
''' </summary>
Public Class RowComparerNumeroControleHoraire
    Implements IComparer

    Private ColonneNumero As String
    Private ColonneAutre As String

    Public Sub New(ByVal ColonneNumero As String, ByVal ColonneAutre As String)
        Me.ColonneNumero = ColonneNumero
        Me.ColonneAutre = ColonneAutre
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
        Implements IComparer.Compare
        Dim a As DataGridViewRow = CType(x, DataGridViewRow)
        Dim b As DataGridViewRow = CType(y, DataGridViewRow)
        Dim iA, iB, iResultat As Integer
        Try
            iA = Val(a.Cells(Me.ColonneNumero).FormattedValue)
        Catch ex As Exception
            iA = 0
        End Try
        Try
            iB = Val(b.Cells(Me.ColonneNumero).FormattedValue)
        Catch ex As Exception
            iB = 0
        End Try
        If iA < iB Then
            Return -1
        ElseIf iA > iB Then
            Return 1
        Else
            ' Example: "7" and "7b" both give 7, so the text comparison decides and puts "7"
            ' first.
            iResultat = String.Compare(a.Cells(Me.ColonneNumero).FormattedValue.ToString, b.Cells(Me.ColonneNumero).FormattedValue.ToString, True)
            If iResultat <> 0 Then
                Return iResultat
            Else
                ' An empty ColonneAutre means there is no secondary key, so text-equal numbers
                ' count as equal.
                If ColonneAutre <> "" Then
                    iA = Val(a.Cells(Me.ColonneAutre).FormattedValue)
                    iB = Val(b.Cells(Me.ColonneAutre).FormattedValue)
                    If iA < iB Then
                        Return -1
                    ElseIf iA > iB Then
                        Return 1
                    Else
                        Return 0
                    End If
                Else
                    Return 0
                End If
            End If
        End If
    End Function


End Class

''' <summary>
''' Sorts typed ConcurentsRow values from a sort string such as "Numero,Position DESC", reading
''' fields directly instead of grid cells.
''' </summary>
Public Class RowConcurrentComparer
    Implements IComparer(Of DataSetElite.ConcurentsRow)

    Private MesColonnes() As String
    Private MesOrdresTri() As Integer

    Public Sub New(ByVal tri As String)
        Dim i As Integer
        Dim MesCriteres() As String = tri.Split(","c)
        Me.MesColonnes = New String(MesCriteres.Length - 1) {}
        Me.MesOrdresTri = New Integer(MesCriteres.Length - 1) {}
        For i = 0 To MesCriteres.Length - 1
            ' A criterion containing DESC gets factor -1 and loses its last five characters, so
            ' "Position DESC" becomes "Position". Other criteria keep factor 1 and are used
            ' unchanged.
            If MesCriteres(i).IndexOf("DESC") = -1 Then
                Me.MesColonnes(i) = MesCriteres(i)
                Me.MesOrdresTri(i) = 1
            Else
                Me.MesColonnes(i) = MesCriteres(i).Substring(0, MesCriteres(i).Length - 5)
                Me.MesOrdresTri(i) = -1
            End If
        Next
    End Sub

    Public Function Compare(ByVal x As DataSetElite.ConcurentsRow, ByVal y As DataSetElite.ConcurentsRow) As Integer Implements IComparer(Of DataSetElite.ConcurentsRow).Compare
        Dim i As Integer
        Dim iResultatA, iResultatB As Integer
        For i = 0 To Me.MesColonnes.Length - 1
            If (Me.MesColonnes(i) = "Numero") Then
                Try
                    iResultatA = Val(x.Numero)
                Catch ex As Exception
                    iResultatA = 0
                End Try
                Try
                    iResultatB = Val(y.Numero)
                Catch ex As Exception
                    iResultatB = 0
                End Try
                If iResultatA < iResultatB Then
                    Return -1 * Me.MesOrdresTri(i)
                ElseIf iResultatA > iResultatB Then
                    Return 1 * Me.MesOrdresTri(i)
                Else
                    iResultatA = String.Compare(x.Numero, y.Numero, True)
                    If iResultatA <> 0 Then
                        Return iResultatA * Me.MesOrdresTri(i)
                    End If
                End If

            ElseIf (Me.MesColonnes(i) = "TempsIdeal") Then
                ' TempsIdeal and Position are compared as their typed values, with no parsing.
                If x.TempsIdeal < y.TempsIdeal Then
                    Return -1 * Me.MesOrdresTri(i)
                ElseIf x.TempsIdeal > y.TempsIdeal Then
                    Return 1 * Me.MesOrdresTri(i)
                End If

            ElseIf (Me.MesColonnes(i) = "Position") Then
                If x.Position < y.Position Then
                    Return -1 * Me.MesOrdresTri(i)
                ElseIf x.Position > y.Position Then
                    Return 1 * Me.MesOrdresTri(i)
                End If

            ElseIf Me.MesColonnes(i).StartsWith("TR") Then
                ' TR columns are read by name through the row indexer and converted with CInt.
                iResultatA = CInt(x(MesColonnes(i)))
                iResultatB = CInt(y(MesColonnes(i)))
                If iResultatA < iResultatB Then
                    Return -1 * Me.MesOrdresTri(i)
                ElseIf iResultatA > iResultatB Then
                    Return 1 * Me.MesOrdresTri(i)
                End If
            Else
                ' Remaining columns compare their ToString text case-insensitively.
                iResultatA = String.Compare(x.Item(MesColonnes(i)).ToString, y.Item(MesColonnes(i)).ToString, True)
                If iResultatA <> 0 Then
                    Return iResultatA * Me.MesOrdresTri(i)
                End If
            End If
        Next
        Return 0
    End Function


End Class
