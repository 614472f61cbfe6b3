' Shows a byte array as uppercase hexadecimal pairs separated by spaces, and lets the user edit it
' one byte at a time. The bytes live in _Valeur, with _TotalOctets as their count. Every setter
' and edit ends in AfficherTexte, which rebuilds the text and then calls SelectionnerChamps to
' select the two characters of the byte at _Index. The mouse and arrow keys move _Index, and
' OnKeyDown lets only hex keys through. OnKeyPress folds each hex digit into _Nombre and writes it
' back through CalculerValeur.
Imports System.Drawing.Text

Namespace MyControls
''' <summary>
''' Affichage d'octets hexadecimaux
''' </summary>
Public Class ByteTextBox
    Inherits TextBox
    Private _Valeur As Byte()
    Private _Index As Integer
    Private _Nombre As Integer
    ''' <summary>
    ''' Size of "00 " in the current font, set by MesurerLargeurCaracteres. OnMouseDown divides the
    ''' click abscissa by its width to find the column.
    ''' </summary>
    Private _TailleOctet As SizeF
    ''' <summary>
    ''' When True, the next hex digit replaces the byte instead of shifting in beside the previous
    ''' digit. It is set on focus and after each move of _Index.
    ''' </summary>
    Private _ResetNombreSaisie As Boolean
    Private _OctetsParLigne As Integer
    Private _TotalOctets As Integer
    Private _TaillePolice As Single
    ''' <summary>
    ''' Edit lock kept apart from the base ReadOnly, which stays False.
    ''' </summary>
    Private _LectureSeule As Boolean
    Public Property OctetsParLigne As Integer
        Get
            Return _OctetsParLigne
        End Get
        Set
            _OctetsParLigne = Value
            MesurerLargeurCaracteres()
            AfficherTexte()
        End Set
    End Property
    Public Property TotalOctets As Integer
        Get
            Return _TotalOctets
        End Get
        Set
            _TotalOctets = Value
            _Index = 0
            If _TotalOctets = 0 Then
                _Valeur = Nothing
            Else
                ' ReDim Preserve keeps the existing bytes and zero-fills any added ones. The
                ' minimum width is not remeasured here.
                ReDim Preserve _Valeur(_TotalOctets - 1)
            End If
            AfficherTexte()
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Value As Byte()
        Get
            If _TotalOctets = 0 Then Return Nothing
            ' Returns a copy trimmed to _TotalOctets, so callers cannot change the shown bytes
            ' through it.
            Dim Retour(_TotalOctets - 1) As Byte
            Array.Copy(_Valeur, Retour, Retour.Length)
            Return Retour
        End Get
        Set
            ' Keeps a reference to the caller's array, not a copy.
            _Valeur = Value
            _Index = 0
            If _Valeur IsNot Nothing Then
                _TotalOctets = _Valeur.Length
            Else
                _TotalOctets = 0
            End If
            MesurerLargeurCaracteres()
            AfficherTexte()
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set
            _Index = 0
            If Value <> "" Then
                ' Tokens are split on dash or space. A token that fails hex parsing, such as an
                ' empty one from doubled separators, becomes 0. For example, "0A-FF 1" gives 0A,
                ' FF, 01.
                Dim Chaines As String() = Value.Split("-"c, " "c)
                If Chaines.Length Then
                    ReDim _Valeur(Chaines.Length - 1)
                    _TotalOctets = _Valeur.Length
                    For Compteur As Integer = 0 To Chaines.Length - 1
                        Dim Octet As Byte
                        Byte.TryParse(Chaines(Compteur), Globalization.NumberStyles.HexNumber, Globalization.CultureInfo.InvariantCulture, Octet)
                        _Valeur(Compteur) = Octet
                    Next
                Else
                    _Valeur = Nothing
                    _TotalOctets = 0
                End If
            Else
                _Valeur = Nothing
                _TotalOctets = 0
            End If
            AfficherTexte()
        End Set
    End Property
    Public Property TaillePolice As Single
        Get
            Return _TaillePolice
        End Get
        Set
            _TaillePolice = Value
            ' Only a generic monospace font is used, so every byte takes the same width, which the
            ' click hit-testing relies on.
            MyBase.Font = New Font(FontFamily.GenericMonospace, _TaillePolice, FontStyle.Regular)
            MesurerLargeurCaracteres()
            AfficherTexte()
        End Set
    End Property
    ''' <summary>
    ''' The setter ignores assignments; the font changes only through TaillePolice.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Overrides Property Font As Font
        Get
            Return MyBase.Font
        End Get
        Set(value As Font)
        End Set
    End Property
    ''' <summary>
    ''' Always reports the default cursor and ignores assignments.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Overrides Property Cursor As Cursor
        Get
            Return System.Windows.Forms.Cursors.Default
        End Get
        Set(value As Cursor)
        End Set
    End Property
    Public Property [ReadOnly] As Boolean
        Get
            Return _LectureSeule
        End Get
        Set(value As Boolean)
            ' Base ReadOnly stays False. This flag blocks editing in the key and mouse handlers,
            ' while Ctrl+C still copies.
            MyBase.ReadOnly = False
            _LectureSeule = value
        End Set
    End Property


    Public Sub New()
        MyBase.New()
        MyBase.Cursor = System.Windows.Forms.Cursors.Default
        _Valeur = Nothing
        _Index = 0
        _Nombre = 0
        _TotalOctets = 0
        _OctetsParLigne = 0
        _ResetNombreSaisie = False
        _LectureSeule = False
        ' Setting the size builds the font, measures the byte width and draws the empty text.
        TaillePolice = 10I
    End Sub

    Public Sub RemiseZero()
        ' Zeros every byte but keeps the length.
        If _TotalOctets Then
            For Compteur = 0 To _Valeur.Length - 1
                _Valeur(Compteur) = 0
            Next
        End If
        AfficherTexte()
    End Sub
    Private Sub CalculerValeur()
        If _TotalOctets Then
            ' _Nombre stays within 0 to 255, because OnKeyPress keeps at most two hex digits.
            _Valeur(_Index) = _Nombre
            AfficherTexte()
        End If
    End Sub
    Private Sub AfficherTexte()
        If _TotalOctets Then
            Dim Affichage As New System.Text.StringBuilder(BitConverter.ToString(_Valeur))
            Affichage.Replace("-"c, " "c)
            If _OctetsParLigne Then
                Dim EspacementLigne As Integer = _OctetsParLigne * 3
                ' Each step adds one to the spacing, which matches the one character each CR LF
                ' adds. For example, with 4 per line the breaks fall at 11 and then 24. The bound
                ' follows the length as it grows.
                Dim Position As Integer = EspacementLigne - 1
                While Position < Affichage.Length
                    Affichage.Replace(" ", vbCrLf, Position, 1)
                    Position += EspacementLigne + 1
                End While
            End If
            MyBase.Text = Affichage.ToString
        Else
            MyBase.Text = ""
        End If
        Call SelectionnerChamps()
    End Sub
    Private Sub MesurerLargeurCaracteres()
        Dim VectorGraphics As Graphics = Me.CreateGraphics
        VectorGraphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        Dim SF As New StringFormat(StringFormat.GenericTypographic)
        SF.FormatFlags = StringFormatFlags.MeasureTrailingSpaces
        ' Width of one byte with its separator. The minimum width is this times the bytes per
        ' line, plus the scrollbar width and 3 when Multiline.
        _TailleOctet = VectorGraphics.MeasureString("00 ", Me.Font, Me.Width, SF)
        Dim Largeur As Integer
        If Me.Multiline = False Then
            Largeur = 0
        Else
            Largeur = SystemInformation.VerticalScrollBarWidth + 3
        End If
        If _OctetsParLigne Then
            Largeur = Math.Ceiling(_TailleOctet.Width * _OctetsParLigne + Largeur)
        Else
            ' With no per-line limit, it leaves room for all the bytes on one line.
            Largeur = Math.Ceiling(_TailleOctet.Width * _TotalOctets + Largeur)
        End If
        Me.MinimumSize = New Size(Largeur, 0)
        VectorGraphics.Dispose()
        SF.Dispose()
    End Sub
    Private Sub SelectionnerChamps()
        If _TotalOctets Then
            ' Moving past either end wraps: -1 goes to the last byte, and one past the end goes to
            ' the first.
            If _Index < 0 Then
                _Index = _Valeur.Length - 1
            ElseIf _Index > _Valeur.Length - 1 Then
                _Index = 0
            End If
            ' Loads the current byte into _Nombre, so the next digit shifts in beside its low
            ' digit.
            _Nombre = _Valeur(_Index)
            If _OctetsParLigne Then
                ' Each earlier line break adds one character on top of three per byte. With 4 per
                ' line, index 5 starts at 15 + 1 = 16.
                MyBase.Select((_Index * 3) + CInt(Math.Floor(_Index \ _OctetsParLigne)), 2)
            Else
                MyBase.Select(_Index * 3, 2)
            End If
        Else
            MyBase.Select(0, 0)
        End If
    End Sub
    Protected Overrides Sub OnGotFocus(e As EventArgs)
        _ResetNombreSaisie = True
        SelectionnerChamps()
        Fonctions.API.HideCaret(Handle)
        MyBase.OnGotFocus(e)
    End Sub

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        ' While a button is held, it snaps the selection back to the current byte.
        If MouseButtons Then
            Call SelectionnerChamps()
            Fonctions.API.HideCaret(Handle)
        End If
        MyBase.OnMouseMove(e)
    End Sub
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        If _LectureSeule = False AndAlso _TotalOctets Then
            Dim OldIndex As Integer = _Index
            Dim Abscisse As Integer = Math.Floor(e.X / _TailleOctet.Width)
            If _OctetsParLigne AndAlso Abscisse > _OctetsParLigne - 1 Then Abscisse = _OctetsParLigne - 1
            Dim Ordonnee As Integer = GetLineFromCharIndex(GetCharIndexFromPosition(e.Location))
            ' With no per-line limit the row term is zero. An index past the end wraps to 0 in
            ' SelectionnerChamps.
            _Index = Abscisse + Ordonnee * _OctetsParLigne
            Call SelectionnerChamps()
            ' Clicking the byte that is already selected keeps a partial digit entry going.
            If OldIndex <> _Index Then
                _ResetNombreSaisie = True
            End If
        End If
        Fonctions.API.HideCaret(Handle)
        MyBase.OnMouseDown(e)
    End Sub
    Protected Overrides Sub OnMouseUp(mevent As MouseEventArgs)
        Call SelectionnerChamps()
        Fonctions.API.HideCaret(Handle)
        MyBase.OnMouseUp(mevent)
    End Sub
    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        If e.Control Then
            If e.KeyCode = Keys.C Then
                ' Copies the displayed text, line breaks included.
                If Text <> "" Then Clipboard.SetText(Text, TextDataFormat.Text)
            ElseIf e.KeyCode = Keys.V AndAlso _LectureSeule = False Then
                If Clipboard.ContainsText(TextDataFormat.Text) Then
                    Dim Contenu As String = Clipboard.GetText(TextDataFormat.Text)
                    ' Line breaks become spaces so the Text setter's split sees one token per
                    ' byte. A paste is taken only when its token count equals the current length.
                    Contenu = Contenu.Replace(vbCrLf, " ")
                    If _Valeur IsNot Nothing AndAlso Contenu.Split("-"c, " "c).Length = _Valeur.Length Then
                        Me.Text = Contenu
                    End If
                End If
            End If
        End If
        If _LectureSeule = False Then
            If _TotalOctets Then
                ' Hex digit keys pass on to OnKeyPress. Any other key is handled here and
                ' suppressed.
                If e.KeyCode >= Keys.D0 AndAlso e.KeyCode <= Keys.D9 OrElse
                    (e.KeyCode >= Keys.NumPad0 AndAlso e.KeyCode <= Keys.NumPad9) OrElse
                    (e.KeyCode >= Keys.A AndAlso e.KeyCode <= Keys.F) Then
                    e.Handled = False
                Else
                    If e.KeyCode = Keys.Up Then
                        ' Up and Down move a whole line and wrap through SelectionnerChamps. With
                        ' 4 per line, Up from index 1 gives -3, which jumps to the last byte.
                        If _TotalOctets > _OctetsParLigne Then
                            _Index -= _OctetsParLigne
                            Call SelectionnerChamps()
                            _ResetNombreSaisie = True
                        End If
                    ElseIf e.KeyCode = Keys.Down Then
                        If _TotalOctets > _OctetsParLigne Then
                            _Index += _OctetsParLigne
                            Call SelectionnerChamps()
                            _ResetNombreSaisie = True
                        End If
                    ElseIf e.KeyCode = Keys.Delete Then
                        ' Delete zeros the byte in place; Backspace zeros it and then moves left.
                        _Nombre = 0
                        Call CalculerValeur()
                    ElseIf e.KeyCode = Keys.Back Then
                        _Nombre = 0
                        Call CalculerValeur()
                        _Index -= 1
                        Call SelectionnerChamps()
                        _ResetNombreSaisie = True
                    ElseIf e.KeyCode = Keys.Left Then
                        _Index -= 1
                        Call SelectionnerChamps()
                        _ResetNombreSaisie = True
                    ElseIf e.KeyCode = Keys.Right OrElse e.KeyCode = Keys.Space Then
                        _Index += 1
                        Call SelectionnerChamps()
                        _ResetNombreSaisie = True
                    End If
                    e.Handled = True
                    e.SuppressKeyPress = True
                End If
            Else
                ' With no bytes, every key is swallowed.
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        End If
        MyBase.OnKeyDown(e)
    End Sub
    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        If _LectureSeule = False Then
            e.KeyChar = Char.ToUpperInvariant(e.KeyChar)
            Dim Nombre As Integer
            ' The first digit after a move replaces the byte, and later digits push the previous
            ' low digit up. For example, byte 3A with no reset becomes (A << 4) Or 7 = A7 when 7
            ' is typed.
            If Integer.TryParse(e.KeyChar, Globalization.NumberStyles.HexNumber, Globalization.CultureInfo.InvariantCulture, Nombre) Then
                If _ResetNombreSaisie Then
                    _Nombre = Nombre
                Else
                    _Nombre = ((_Nombre And &HF) << 4) Or Nombre
                End If
                _ResetNombreSaisie = False
                Call CalculerValeur()
            End If
            ' Every character is swallowed, so the base text box never edits its text directly.
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub
End Class
End Namespace
