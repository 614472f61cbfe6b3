''' <summary>
''' Shows a duration held as a non-negative count of milliseconds in a DomainUpDown, laid out as
''' text segments (hours, minutes, seconds, thousandths) according to the chosen FormatMasque.
''' Setting Valeur or Masque rebuilds the text through ConvertirVersTexte, which also measures
''' character widths so that a mouse click can be mapped to a segment. A click, focus, Left/Right
''' keys or the spin buttons pick the current segment, stored as a start, a length and a maximum in
''' shared fields. Typed digits and Up/Down steps then rewrite only that segment's digits, and
''' ConvertirVersEntier parses the whole text back into milliseconds and raises ChangementValeur. A
''' segment must be chosen before editing; focus and the spin buttons choose the first one when none
''' is set.
''' </summary>
Public Class MasqueHeure
    Inherits DomainUpDown

#Region " EVENEMENTS "
    ''' <summary>
    ''' Raised from the Valeur setter and from ConvertirVersEntier, so it fires on every key press
    ''' and every up/down step, even when the value ends up unchanged.
    ''' </summary>
    Public Event ChangementValeur(ByVal sender As Object)
#End Region

#Region " DECLARATION DE VARIABLES "
    ''' <summary>
    ''' Each member picks a text layout in ConvertirVersTexte: seconds, minutes:seconds, or
    ''' hours:minutes:seconds with a two-digit (Heure2) or three-digit (Heure3) hour field, with or
    ''' without a three-digit thousandths segment.
    ''' </summary>
    Public Enum FormatMasque As Integer
        SecondeAvecMillieme
        SecondeSansMillieme
        MinuteAvecMillieme
        MinuteSansMillieme
        Heure2AvecMillieme
        Heure2SansMillieme
        Heure3AvecMillieme
        Heure3SansMillieme
    End Enum
    Private _Masque As FormatMasque
    ''' <summary>
    ''' Duration in milliseconds; the setter keeps it at zero or above.
    ''' </summary>
    Private _Valeur As Integer
    ''' <summary>
    ''' Right edge in pixels of each character of Text, measured on the prefix ending at that
    ''' character; OnMouseClick uses it to find the clicked character.
    ''' </summary>
    Private _MesureCaractere() As Single
    ''' <summary>
    ''' Start index in Text of the segment being edited. The fixed " : " and " . " separators put
    ''' segments at 0, 5, 10, 15 (or 0, 6, 11, 16 with a three-digit hour).
    ''' </summary>
    Private _SelectionDebut As Integer
    Private _SelectionLongueur As Integer
    ''' <summary>
    ''' Numeric value of the segment being edited, reloaded from the text each time a segment is
    ''' selected.
    ''' </summary>
    Private _NombreSaisie As Integer
    ''' <summary>
    ''' Upper bound for the current segment. OnKeyPress also uses its value (59, 99, 550 or 999) to
    ''' choose the typing rule.
    ''' </summary>
    Private _NombreSaisieMax As Integer
#End Region

#Region " PROPRIETES "
    ''' <summary>
    ''' Changing the layout re-renders the current value at once; the segment fields are not touched
    ''' here.
    ''' </summary>
    Public Property Masque() As FormatMasque
        Get
            Return _Masque
        End Get
        Set(ByVal Value As FormatMasque)
            _Masque = Value
            ConvertirVersTexte()
        End Set
    End Property

    Public Property Valeur() As Integer
        Get
            Return _Valeur
        End Get
        Set(ByVal Value As Integer)
            ' Negative values are stored as 0. The text is rebuilt and the event raised even when
            ' the value is the same as before.
            If Value >= 0 Then _Valeur = Value Else _Valeur = 0
            ConvertirVersTexte()
            RaiseEvent ChangementValeur(Me)
        End Set
    End Property
#End Region

#Region " GESTION DE L AFFICHAGE "
    ''' <summary>
    ''' Splits _Valeur with integer division and Mod. Example: 3723456 in Heure2AvecMillieme gives
    ''' 456 ms, 3 s, 2 min, 1 h, so "01 : 02 : 03 . 456". The leading field takes no Mod and D2 is
    ''' only a minimum width, so 7200000 in MinuteSansMillieme shows "120 : 00".
    ''' </summary>
    Private Sub ConvertirVersTexte()
        Dim Millieme As Integer, Seconde As Integer, Minute As Integer, Heure As Integer

        Select Case _Masque
            Case FormatMasque.SecondeAvecMillieme
                Millieme = _Valeur Mod 1000
                Seconde = _Valeur \ 1000
                Me.Text = String.Format("{0:D2} . {1:D3}", Seconde, Millieme)

            Case FormatMasque.SecondeSansMillieme
                Seconde = _Valeur \ 1000
                Me.Text = String.Format("{0:D2}", Seconde)

            Case FormatMasque.MinuteAvecMillieme
                Millieme = _Valeur Mod 1000
                Seconde = (_Valeur Mod 60000) \ 1000
                Minute = _Valeur \ 60000
                Me.Text = String.Format("{0:D2} : {1:D2} . {2:D3}", Minute, Seconde, Millieme)

            Case FormatMasque.MinuteSansMillieme
                Seconde = (_Valeur Mod 60000) \ 1000
                Minute = _Valeur \ 60000
                Me.Text = String.Format("{0:D2} : {1:D2}", Minute, Seconde)

            Case FormatMasque.Heure2AvecMillieme
                Millieme = _Valeur Mod 1000
                Seconde = (_Valeur Mod 60000) \ 1000
                Minute = (_Valeur Mod 3600000) \ 60000
                Heure = _Valeur \ 3600000
                Me.Text = String.Format("{0:D2} : {1:D2} : {2:D2} . {3:D3}", Heure, Minute, Seconde, Millieme)

            Case FormatMasque.Heure2SansMillieme
                Seconde = (_Valeur Mod 60000) \ 1000
                Minute = (_Valeur Mod 3600000) \ 60000
                Heure = _Valeur \ 3600000
                Me.Text = String.Format("{0:D2} : {1:D2} : {2:D2}", Heure, Minute, Seconde)

            Case FormatMasque.Heure3AvecMillieme
                Millieme = _Valeur Mod 1000
                Seconde = (_Valeur Mod 60000) \ 1000
                Minute = (_Valeur Mod 3600000) \ 60000
                Heure = _Valeur \ 3600000
                Me.Text = String.Format("{0:D3} : {1:D2} : {2:D2} . {3:D3}", Heure, Minute, Seconde, Millieme)

            Case FormatMasque.Heure3SansMillieme
                Seconde = (_Valeur Mod 60000) \ 1000
                Minute = (_Valeur Mod 3600000) \ 60000
                Heure = _Valeur \ 3600000
                Me.Text = String.Format("{0:D3} : {1:D2} : {2:D2}", Heure, Minute, Seconde)

            ' An out-of-range mask leaves Text unchanged, but it is still measured below.
            Case Else
        End Select
        ' Measuring must follow every rebuild, because click hit-testing reads the widths of the
        ' text now shown.
        MesureCaracteresTexte()
    End Sub

    ''' <summary>
    ''' Reverses ConvertirVersTexte. Example: "01 : 02 : 03 . 456" becomes "01:02:03.456", then the
    ''' pieces "01", "02" and "03.456" give 3600000 + 120000 + 3000 + 456 = 3723456.
    ''' </summary>
    Private Sub ConvertirVersEntier()
        Dim tabSaisie() As String
        Dim Millieme As Integer, Seconde As Integer, Minute As Integer, Heure As Integer
        Dim SaisieTexte As String = Me.Text

        ' Removing the spaces leaves the '.' inside the last piece, so seconds are its first two
        ' characters and thousandths start at index 3.
        SaisieTexte = SaisieTexte.Replace(" ", "")
        tabSaisie = SaisieTexte.Split(CChar(":"))
        Select Case _Masque
            Case FormatMasque.SecondeAvecMillieme
                Heure = 0
                Minute = 0
                Integer.TryParse(tabSaisie(0).Substring(0, 2), Seconde)
                Integer.TryParse(tabSaisie(0).Substring(3), Millieme)

            Case FormatMasque.SecondeSansMillieme
                Heure = 0
                Minute = 0
                Integer.TryParse(tabSaisie(0).Substring(0, 2), Seconde)
                Millieme = 0

            Case FormatMasque.MinuteAvecMillieme
                Heure = 0
                Integer.TryParse(tabSaisie(0), Minute)
                Integer.TryParse(tabSaisie(1).Substring(0, 2), Seconde)
                Integer.TryParse(tabSaisie(1).Substring(3), Millieme)

            Case FormatMasque.MinuteSansMillieme
                Heure = 0
                Integer.TryParse(tabSaisie(0), Minute)
                Integer.TryParse(tabSaisie(1).Substring(0, 2), Seconde)
                Millieme = 0

            Case FormatMasque.Heure2AvecMillieme
                Integer.TryParse(tabSaisie(0), Heure)
                Integer.TryParse(tabSaisie(1), Minute)
                Integer.TryParse(tabSaisie(2).Substring(0, 2), Seconde)
                Integer.TryParse(tabSaisie(2).Substring(3), Millieme)

            Case FormatMasque.Heure2SansMillieme
                Integer.TryParse(tabSaisie(0), Heure)
                Integer.TryParse(tabSaisie(1), Minute)
                Integer.TryParse(tabSaisie(2).Substring(0, 2), Seconde)
                Millieme = 0

            Case FormatMasque.Heure3AvecMillieme
                Integer.TryParse(tabSaisie(0), Heure)
                Integer.TryParse(tabSaisie(1), Minute)
                Integer.TryParse(tabSaisie(2).Substring(0, 2), Seconde)
                Integer.TryParse(tabSaisie(2).Substring(3), Millieme)

            Case FormatMasque.Heure3SansMillieme
                Integer.TryParse(tabSaisie(0), Heure)
                Integer.TryParse(tabSaisie(1), Minute)
                Integer.TryParse(tabSaisie(2).Substring(0, 2), Seconde)
                Millieme = 0
        End Select
        ' A piece that fails to parse counts as 0, because TryParse sets its output to 0. A mask
        ' matching no case gives 0 for the whole value. _Valeur is set directly because the text
        ' already matches it.
        _Valeur = Heure * 3600000 + Minute * 60000 + Seconde * 1000 + Millieme
        RaiseEvent ChangementValeur(Me)
    End Sub

    Private Sub MesureCaracteresTexte()
        Dim i As Integer
        Dim Gr As Graphics

        ' An empty Text yields an empty array.
        ReDim _MesureCaractere(Me.Text.Length - 1)
        ' On a disposed control no Graphics is created and the entries stay at 0.
        If Not Me.IsDisposed() Then
            Gr = Me.CreateGraphics()
            For i = 0 To _MesureCaractere.Length - 1
                ' Measured with the control's font and Me.Width as the layout width, so each entry
                ' is the width of the prefix up to and including character i.
                _MesureCaractere(i) = Gr.MeasureString(Me.Text.Substring(0, i + 1), Me.Font, Me.Width).Width
            Next
        End If
    End Sub
#End Region

#Region " GESTION DE LA ZONE DE SAISIE "
    Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim NumeroCaractere As Integer

        ' In read-only mode a click selects no segment, so typing and stepping keep no target.
        If Me.ReadOnly Then Exit Sub

        'Recherche du caractere (numero) sur lequel l'utilisateur à cliquer
        NumeroCaractere = 0
        ' Stops at the first character whose right edge reaches e.X, or at the last character.
        ' Example: with edges 8, 16, 20 and e.X = 18, the index is 2.
        While e.X > _MesureCaractere(NumeroCaractere) And NumeroCaractere < _MesureCaractere.Length - 1
            NumeroCaractere += 1
        End While

        'Memorise le Masque sur lequel l'utilisateur à cliqué
        'Memorise le nombre de caractere du masque
        'Memorise la valeur max que peut saisir l'utilisateur
        'Exemple: un masque=2 caractere,la valeur max=99
        Select Case _Masque
            ' Each segment claims its own digits plus the separator characters around them. In "HH
            ' : MM : SS . mmm", indexes 0-2 select hours, 3-7 minutes, 8-12 seconds and the rest
            ' thousandths.
            Case FormatMasque.SecondeAvecMillieme
                If NumeroCaractere <= 2 Then
                    _SelectionDebut = 0
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 99
                Else
                    _SelectionDebut = 5
                    _SelectionLongueur = 3
                    _NombreSaisieMax = 999
                End If

            Case FormatMasque.SecondeSansMillieme
                _SelectionDebut = 0
                _SelectionLongueur = 2
                _NombreSaisieMax = 99

            Case FormatMasque.MinuteAvecMillieme
                If NumeroCaractere <= 2 Then
                    _SelectionDebut = 0
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 99
                ElseIf NumeroCaractere >= 3 And NumeroCaractere <= 7 Then
                    _SelectionDebut = 5
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                Else
                    _SelectionDebut = 10
                    _SelectionLongueur = 3
                    _NombreSaisieMax = 999
                End If

            Case FormatMasque.MinuteSansMillieme
                If NumeroCaractere <= 2 Then
                    _SelectionDebut = 0
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 99
                Else
                    _SelectionDebut = 5
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                End If

            Case FormatMasque.Heure2AvecMillieme
                If NumeroCaractere <= 2 Then
                    _SelectionDebut = 0
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 99
                ElseIf NumeroCaractere >= 3 And NumeroCaractere <= 7 Then
                    _SelectionDebut = 5
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                ElseIf NumeroCaractere >= 8 And NumeroCaractere <= 12 Then
                    _SelectionDebut = 10
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                Else
                    _SelectionDebut = 15
                    _SelectionLongueur = 3
                    _NombreSaisieMax = 999
                End If

            Case FormatMasque.Heure2SansMillieme
                If NumeroCaractere <= 2 Then
                    _SelectionDebut = 0
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 99
                ElseIf NumeroCaractere >= 3 And NumeroCaractere <= 7 Then
                    _SelectionDebut = 5
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                Else
                    _SelectionDebut = 10
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                End If

            Case FormatMasque.Heure3AvecMillieme
                ' The three-digit hour shifts every boundary right by one. Its limit of 550 is
                ' also the value that selects the three-digit typing rule.
                If NumeroCaractere <= 3 Then
                    _SelectionDebut = 0
                    _SelectionLongueur = 3
                    _NombreSaisieMax = 550
                ElseIf NumeroCaractere >= 4 And NumeroCaractere <= 8 Then
                    _SelectionDebut = 6
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                ElseIf NumeroCaractere >= 9 And NumeroCaractere <= 13 Then
                    _SelectionDebut = 11
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                Else
                    _SelectionDebut = 16
                    _SelectionLongueur = 3
                    _NombreSaisieMax = 999
                End If

            Case FormatMasque.Heure3SansMillieme
                If NumeroCaractere <= 3 Then
                    _SelectionDebut = 0
                    _SelectionLongueur = 3
                    _NombreSaisieMax = 550
                ElseIf NumeroCaractere >= 4 And NumeroCaractere <= 8 Then
                    _SelectionDebut = 6
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                Else
                    _SelectionDebut = 11
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                End If
        End Select

        ' Highlights the segment's digits and loads their number, so the next digit or step starts
        ' from what is displayed.
        Me.Select(_SelectionDebut, _SelectionLongueur)
        _NombreSaisie = CType(Me.Text.Substring(_SelectionDebut, _SelectionLongueur), Integer)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Enter reaches the base handler, and its KeyDown subscribers, even in read-only mode; no
        ' other key is passed to the base.
        If e.KeyCode = Keys.Enter Then MyBase.OnKeyDown(e)

        If Me.ReadOnly Then Exit Sub
        If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Then
            ' Digits stay unhandled so that KeyPress follows and OnKeyPress edits the segment.
            e.Handled = False
        Else
            ' Arrow keys arrive here because the constructor turns off InterceptArrowKeys.
            If e.KeyCode = Keys.Up Then
                Me.Incremente()
            ElseIf e.KeyCode = Keys.Down Then
                Me.Decremente()
            ElseIf e.KeyCode = Keys.Left Then
                Me.DeplacementGauche()
            ElseIf e.KeyCode = Keys.Right Then
                Me.DeplacementDroite()
            End If
            ' Every other key, arrows included, is consumed, so the text cannot be edited freely.
            e.Handled = True
        End If
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Me.ReadOnly Then Exit Sub
        Me.SuspendLayout()
        If Char.IsDigit(e.KeyChar) Then
            ' Typing shifts digits in from the right. Two-digit segments keep the last digit, e.g.
            ' 07 then 3 gives 73. Three-digit segments keep the last two.
            If _NombreSaisieMax = 59 Then
                _NombreSaisie = (_NombreSaisie Mod 10) * 10 + Integer.Parse(e.KeyChar)
                ' A result over 59 restarts the segment at the typed digit alone. Example: 56
                ' followed by 7 gives 67, which is over 59, so the segment becomes 7.
                If _NombreSaisie > 59 Then _NombreSaisie = Integer.Parse(e.KeyChar)
            ElseIf _NombreSaisieMax = 99 Then
                ' No check is needed here, since two shifted digits cannot go above 99.
                _NombreSaisie = (_NombreSaisie Mod 10) * 10 + Integer.Parse(e.KeyChar)
            ElseIf _NombreSaisieMax = 550 Then
                ' Example: 123 then 4 gives 234; 345 then 6 gives 456; 512 then 9 gives 129; 560
                ' then 7 gives 607, which is over 550, so the segment becomes 7.
                _NombreSaisie = (_NombreSaisie Mod 100) * 10 + Integer.Parse(e.KeyChar)
                If _NombreSaisie > 550 Then _NombreSaisie = Integer.Parse(e.KeyChar)
            Else
                ' The thousandths segment, at most 99 * 10 + 9 = 999, so no check is needed.
                _NombreSaisie = (_NombreSaisie Mod 100) * 10 + Integer.Parse(e.KeyChar)
            End If
            ' Only the selected characters are replaced, padded with zeros to the segment length,
            ' so separator positions never move.
            Me.Text = Me.Text.Substring(0, _SelectionDebut) + _NombreSaisie.ToString.PadLeft(_SelectionLongueur, "0"c) + Me.Text.Substring(_SelectionDebut + _SelectionLongueur)
            Me.Select(_SelectionDebut, _SelectionLongueur)
        End If
        ' Runs for every key press that gets here, digit or not, so the value and the event follow
        ' each key.
        ConvertirVersEntier()
        e.Handled = True
        ' The key is spent as well: under Mono the base item search runs after this handler,
        ' ignores Handled and would put the typed character in place of the separators.
        e.KeyChar = ChrW(0)
        Me.ResumeLayout()
    End Sub

    Private Sub MasqueHeure_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        If Me.ReadOnly Then Exit Sub
        ' _SelectionLongueur is 0 only until a segment has been chosen, so later focus changes
        ' keep the segment already in use.
        If 0 = _SelectionLongueur Then SelectionParDefaut()
    End Sub
#End Region

#Region " GESTION DES FLECHES "
    ''' <summary>
    ''' Replaces DomainUpDown's item stepping: the spin button changes only the current segment.
    ''' </summary>
    Public Overrides Sub UpButton()
        If Me.ReadOnly Then Exit Sub
        If 0 = _SelectionLongueur Then SelectionParDefaut()
        Incremente()
    End Sub

    Public Overrides Sub DownButton()
        If Me.ReadOnly Then Exit Sub
        If 0 = _SelectionLongueur Then SelectionParDefaut()
        Decremente()
    End Sub

    Private Sub Incremente()
        _NombreSaisie += 1
        ' Wraps without carrying into the next segment. Example: seconds at 59 become 00 and
        ' minutes stay the same.
        If _NombreSaisie > _NombreSaisieMax Then _NombreSaisie = 0
        Me.Text = Me.Text.Substring(0, _SelectionDebut) + _NombreSaisie.ToString.PadLeft(_SelectionLongueur, "0"c) + Me.Text.Substring(_SelectionDebut + _SelectionLongueur)
        Me.Select(_SelectionDebut, _SelectionLongueur)
        ConvertirVersEntier()
    End Sub

    Private Sub Decremente()
        _NombreSaisie -= 1
        ' Wraps to the segment's maximum. Example: thousandths at 000 become 999, and a leading
        ' minute field at 00 becomes 99.
        If _NombreSaisie < 0 Then _NombreSaisie = _NombreSaisieMax
        Me.Text = Me.Text.Substring(0, _SelectionDebut) + _NombreSaisie.ToString.PadLeft(_SelectionLongueur, "0"c) + Me.Text.Substring(_SelectionDebut + _SelectionLongueur)
        Me.Select(_SelectionDebut, _SelectionLongueur)
        ConvertirVersEntier()
    End Sub
#End Region

#Region " GESTION DES DEPLACEMENTS "
    Public Sub New()
        MyBase.New()
        ' With this off, DomainUpDown leaves Up/Down keys to OnKeyDown, which steps the current
        ' segment.
        Me.InterceptArrowKeys = False
    End Sub

    ''' <summary>
    ''' Selects the first segment: two digits with a limit of 99, or three digits with a limit of
    ''' 550 for the Heure3 layouts.
    ''' </summary>
    Private Sub SelectionParDefaut()
        Select Case _Masque
            Case FormatMasque.SecondeAvecMillieme, FormatMasque.SecondeSansMillieme, FormatMasque.MinuteAvecMillieme, FormatMasque.MinuteSansMillieme, FormatMasque.Heure2AvecMillieme, FormatMasque.Heure2SansMillieme
                _SelectionDebut = 0
                _SelectionLongueur = 2
                _NombreSaisieMax = 99

            Case FormatMasque.Heure3AvecMillieme, FormatMasque.Heure3SansMillieme
                _SelectionDebut = 0
                _SelectionLongueur = 3
                _NombreSaisieMax = 550
        End Select
        Me.Select(_SelectionDebut, _SelectionLongueur)
        _NombreSaisie = CType(Me.Text.Substring(_SelectionDebut, _SelectionLongueur), Integer)
    End Sub

    ''' <summary>
    ''' Moves to the next segment. On the last segment the selection stays, and its number is
    ''' reloaded from the text.
    ''' </summary>
    Private Sub DeplacementDroite()
        Select Case _Masque
            Case FormatMasque.SecondeAvecMillieme
                If _SelectionDebut = 0 Then
                    _SelectionDebut = 5
                    _SelectionLongueur = 3
                    _NombreSaisieMax = 999
                End If
            ' This layout has one segment, so nothing moves. In Visual Basic an empty Case does
            ' not run into the next Case.
            Case FormatMasque.SecondeSansMillieme
            Case FormatMasque.MinuteAvecMillieme
                If _SelectionDebut = 0 Then
                    _SelectionDebut = 5
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                ElseIf _SelectionDebut = 5 Then
                    _SelectionDebut = 10
                    _SelectionLongueur = 3
                    _NombreSaisieMax = 999
                End If
            Case FormatMasque.MinuteSansMillieme
                If _SelectionDebut = 0 Then
                    _SelectionDebut = 5
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                End If
            Case FormatMasque.Heure2AvecMillieme
                If _SelectionDebut = 0 Then
                    _SelectionDebut = 5
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                ElseIf _SelectionDebut = 5 Then
                    _SelectionDebut = 10
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                Else
                    _SelectionDebut = 15
                    _SelectionLongueur = 3
                    _NombreSaisieMax = 999
                End If
            Case FormatMasque.Heure2SansMillieme
                If _SelectionDebut = 0 Then
                    _SelectionDebut = 5
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                ElseIf _SelectionDebut = 5 Then
                    _SelectionDebut = 10
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                End If
            Case FormatMasque.Heure3AvecMillieme
                If _SelectionDebut = 0 Then
                    _SelectionDebut = 6
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                ElseIf _SelectionDebut = 6 Then
                    _SelectionDebut = 11
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                Else
                    _SelectionDebut = 16
                    _SelectionLongueur = 3
                    _NombreSaisieMax = 999
                End If
            Case FormatMasque.Heure3SansMillieme
                If _SelectionDebut = 0 Then
                    _SelectionDebut = 6
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                ElseIf _SelectionDebut = 6 Then
                    _SelectionDebut = 11
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                End If
        End Select
        Me.Select(_SelectionDebut, _SelectionLongueur)
        ' Digits typed before the move are already in Text, so reading them back keeps the new
        ' segment's number in step with the display.
        _NombreSaisie = CType(Me.Text.Substring(_SelectionDebut, _SelectionLongueur), Integer)
    End Sub

    ''' <summary>
    ''' Mirror of DeplacementDroite. On the first segment the selection stays, and the Else branches
    ''' send any other start to the first segment.
    ''' </summary>
    Private Sub DeplacementGauche()
        Select Case _Masque
            Case FormatMasque.SecondeAvecMillieme
                If _SelectionDebut = 5 Then
                    _SelectionDebut = 0
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 99
                End If

            Case FormatMasque.SecondeSansMillieme
            Case FormatMasque.MinuteAvecMillieme
                If _SelectionDebut = 10 Then
                    _SelectionDebut = 5
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                ElseIf _SelectionDebut = 5 Then
                    _SelectionDebut = 0
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 99
                End If
            Case FormatMasque.MinuteSansMillieme
                If _SelectionDebut = 5 Then
                    _SelectionDebut = 0
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 99
                End If
            Case FormatMasque.Heure2AvecMillieme
                If _SelectionDebut = 15 Then
                    _SelectionDebut = 10
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                ElseIf _SelectionDebut = 10 Then
                    _SelectionDebut = 5
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                Else
                    _SelectionDebut = 0
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 99
                End If
            Case FormatMasque.Heure2SansMillieme
                If _SelectionDebut = 10 Then
                    _SelectionDebut = 5
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                Else
                    _SelectionDebut = 0
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 99
                End If
            Case FormatMasque.Heure3AvecMillieme
                If _SelectionDebut = 16 Then
                    _SelectionDebut = 11
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                ElseIf _SelectionDebut = 11 Then
                    _SelectionDebut = 6
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                Else
                    _SelectionDebut = 0
                    _SelectionLongueur = 3
                    _NombreSaisieMax = 550
                End If
            Case FormatMasque.Heure3SansMillieme
                If _SelectionDebut = 11 Then
                    _SelectionDebut = 6
                    _SelectionLongueur = 2
                    _NombreSaisieMax = 59
                Else
                    _SelectionDebut = 0
                    _SelectionLongueur = 3
                    _NombreSaisieMax = 550
                End If
        End Select
        Me.Select(_SelectionDebut, _SelectionLongueur)
        _NombreSaisie = CType(Me.Text.Substring(_SelectionDebut, _SelectionLongueur), Integer)
    End Sub
#End Region

End Class
