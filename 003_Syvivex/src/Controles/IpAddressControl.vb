' A DomainUpDown turned into an IPv4 address editor showing four zero-padded fields as "000 . 000
' . 000 . 000". _Valeur holds the four bytes, _index the selected field and _Nombre the number
' being edited for that field. Keys, typed digits, the wheel and the spin buttons change _Nombre
' and call CalculerValeur, which wraps it, stores it, redraws the text, reselects the field and
' raises ValueChanged when the byte changed. Mouse clicks are mapped to a field through cumulative
' character widths measured after each redraw. The base Text, Items and InterceptArrowKeys setters
' ignore values, so only _Valeur drives the display.
Imports System.Net
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing.Text
Imports System.Security.Permissions

Namespace MyControls

    Public Class IpAddressControl
        Inherits DomainUpDown

        ' ------------------------- PROPRIETES -------------------------

#Region "PROPRIETES PERSONNALISEES"

        ' Variables
        Private _Valeur(3) As Byte
        ''' <summary>
        ''' Selected field, 0 to 3. Field i starts at character i*6, since each field is three
        ''' digits followed by " . ".
        ''' </summary>
        Private _index As Integer
        ''' <summary>
        ''' Working value for the selected field; it may briefly leave 0..255 until CalculerValeur
        ''' wraps it.
        ''' </summary>
        Private _Nombre As Integer
        ''' <summary>
        ''' Entry i is the width of the first i+1 characters of the text, used to turn a click's X
        ''' into a character position.
        ''' </summary>
        Private _LargeurCaracteres As Single()
        ''' <summary>
        ''' When set, the next typed digit starts a new number instead of being appended.
        ''' </summary>
        Private _ResetNombreSaisie As Boolean

        ' Naturalisation
        Private _LectureSeule As Boolean
        ''' <summary>
        ''' Set by UpButton and DownButton and cleared in OnMouseUp; while set, OnMouseDown does not
        ''' pick a field from the click position.
        ''' </summary>
        Private _ClicBouton As Boolean

#End Region

        ' ------------------------- EVENEMENTS -------------------------

#Region "EVENEMENTS PERSONNALISES"

        Public Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

#End Region

        ' ------------------------- INITIALISATION -------------------------

#Region "INSTANCIATION"

        Public Sub New()

            ' double-buffer
            MyBase.DoubleBuffered = False
            MyBase.InterceptArrowKeys = False

            Controls(1).Cursor = Cursors.Default    ' point to the DomainUpDown of the control instead of an I-Beam

            ' appearance
            _index = 0
            _Nombre = 0
            _ResetNombreSaisie = False
            Font = New Font("Segoe UI", 8.25!, FontStyle.Regular)
            ' The bytes start at 0, so the control first shows "000 . 000 . 000 . 000".
            AfficherTexte()

            _LectureSeule = False
            _ClicBouton = False
            ' Mouse moves over this child control also keep the selection snapped to the field.
            AddHandler Controls(1).MouseMove, AddressOf Me.MouseMoveControl2

        End Sub

#End Region

        ' ------------------------- PROPRIETES -------------------------

#Region "PROPRIETES PERSONNALISEES"

        ' ------------------------- NATURALISATION -------------------------

        ' double-buffering
        Public Overloads Property DoubleBuffered() As Boolean
            Get
                Return MyBase.DoubleBuffered
            End Get
            Set(ByVal value As Boolean)
                MyBase.DoubleBuffered = value
            End Set
        End Property

        ' intercept up/down arrow keys
        <Browsable(False)> _
        Public Overloads Property InterceptArrowKeys() As Boolean
            Get
                Return MyBase.InterceptArrowKeys
            End Get
            Set(ByVal value As Boolean)
                ' off
            End Set
        End Property

        ' item collection (overridden)
        <Browsable(False)> _
        Public Overloads Property Items() As DomainUpDownItemCollection
            Get
                Return MyBase.Items
            End Get
            Set(ByVal value As DomainUpDownItemCollection)
                ' off
            End Set
        End Property

        ' text property
        <Browsable(False)> _
        Public Overrides Property Text() As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                ' off
            End Set
        End Property

        ' readonly
        Public Shadows Property [ReadOnly]() As Boolean
            Get
                Return _LectureSeule
            End Get
            Set(ByVal value As Boolean)
                ' The base stays editable; read-only is enforced here by ignoring edits while
                ' _LectureSeule is set and clearing the selection.
                MyBase.ReadOnly = False
                _LectureSeule = value
            End Set
        End Property

        ' ------------------------- VALEUR -------------------------

        ' Valeur stockée en interne
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Property Value() As IPAddress
            Get
                ' A new IPAddress is built from the four bytes on every read.
                Return New IPAddress(_Valeur)
            End Get
            Set(ByVal value As IPAddress)
                ' setting and displaying the value
                _Valeur = value.GetAddressBytes
                ' Redrawing also re-measures the characters used for mouse hit-testing.
                AfficherTexte()
                SelectionnerChamps()
            End Set
        End Property

#End Region

        ' ------------------------- OUTILS -------------------------

#Region "OUTILS"

        ' Calculer la valeur
        Private Sub CalculerValeur()
            ' tmp value in case the value hasn't changed
            Dim tmp As Byte = _Valeur(_index)

            ' hack ...
            If _Nombre < 0 Then
                ' Stepping wraps around: Down from 000 gives 255 and Up from 255 gives 000.
                _Nombre = 255
            ElseIf _Nombre > 255 Then
                _Nombre = 0
            End If

            ' sets the value
            _Valeur(_index) = CType(_Nombre, Byte)
            AfficherTexte()
            SelectionnerChamps()

            'raises the ValueChanged event
            If _Valeur(_index) <> tmp Then
                ' Raised only when the stored byte differs, so re-entering the same value is
                ' silent.
                RaiseEvent ValueChanged(Me, New EventArgs)
            End If
        End Sub

        ' Affiche la valeur numérique sur trois chiffres séparants
        Private Sub AfficherTexte()
            ' displaying
            MyBase.Text = String.Format("{0:D3} . {1:D3} . {2:D3} . {3:D3}", _Valeur(0), _Valeur(1), _Valeur(2), _Valeur(3))

            ' measuring each character
            MesurerLargeurCaracteres()
        End Sub

        ' Mesurer la largeur de chaque caractère de la chaîne de caractère
        Private Sub MesurerLargeurCaracteres()
            ' width of each character
            ReDim _LargeurCaracteres(MyBase.Text.Length - 1)
            ' Each entry measures a growing prefix; the typographic format with
            ' MeasureTrailingSpaces makes the spaces of " . " count, e.g. entry 5 is the width of
            ' "000 . ".
            Dim g As Graphics = CreateGraphics()
            g.TextRenderingHint = TextRenderingHint.AntiAlias
            Dim sf As New StringFormat(StringFormat.GenericTypographic)
            sf.FormatFlags = (StringFormatFlags.MeasureTrailingSpaces)

            Dim i As Integer
            For i = 0 To _LargeurCaracteres.Length - 1
                _LargeurCaracteres(i) = g.MeasureString(MyBase.Text.Substring(0, i + 1), Font, Width, sf).Width
            Next

            g.Dispose()
            sf.Dispose()
        End Sub

        ' Sélectionner les champs
        Private Sub SelectionnerChamps()
            If _LectureSeule = False Then
                ' The index wraps, so Left on the first field goes to the last and Right on the
                ' last goes to the first.
                If _index < 0 Then _index = 3
                If _index > 3 Then _index = 0
                ' Loading the stored byte makes arrow steps and appended digits start from the
                ' field's current value.
                _Nombre = _Valeur(_index)
                Me.Select(_index * 6, 3)
            Else
                ' In read-only mode nothing stays selected.
                Me.Select(0, 0)
            End If
        End Sub

#End Region

        ' ------------------------- EVENEMENTS -------------------------

#Region "EVENEMENTS"

        ' When the control gets the focus
        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            ' The first digit typed after gaining focus replaces the field instead of extending
            ' it.
            _ResetNombreSaisie = True
            Fonctions.API.HideCaret(Controls(1).Handle)
            MyBase.OnGotFocus(e)
        End Sub

        ' When the user uses the mouse wheel
        Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
            If _LectureSeule = False Then
                If e.Delta > 0 Then
                    _Nombre += 1
                Else
                    _Nombre -= 1
                End If
                CalculerValeur()
            End If
            ' The field has already been stepped above, so the base class must not step it again.
            Dim MonEvenement As HandledMouseEventArgs = TryCast(e, HandledMouseEventArgs)
            If MonEvenement IsNot Nothing Then MonEvenement.Handled = True
            Fonctions.API.HideCaret(Controls(1).Handle)
            MyBase.OnMouseWheel(e)
        End Sub

        ' On change de position quand on fait glisser la souris
        Private Sub MouseMoveControl2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            ' While any mouse button is held, the selection is forced back onto the current field,
            ' so dragging cannot select across fields.
            If MouseButtons Then
                SelectionnerChamps()
                Fonctions.API.HideCaret(Controls(1).Handle)
            End If
        End Sub

        ' On change le champ sélectionné quand on fait glisser la souris
        Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
            If MouseButtons Then
                SelectionnerChamps()
                Fonctions.API.HideCaret(Controls(1).Handle)
            End If

            MyBase.OnMouseMove(e)
        End Sub

        ' Déplacement de la sélection avec les clics de la souris
        Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
            ' Hit-testing is skipped in read-only mode and right after a spin-button press.
            If _LectureSeule = False AndAlso _ClicBouton = False Then

                Dim lettre As Integer
                Dim champ As Integer
                Dim oldindex As Integer = _index

                ' cherche la lettre ou le chiffre le plus proche
                For lettre = 0 To _LargeurCaracteres.Length - 1

                    ' Stops at the first character whose prefix width reaches the click's X; a
                    ' click past the end leaves lettre at the text length, 21.
                    If e.X <= _LargeurCaracteres(lettre) Then
                        Exit For
                    End If

                Next

                ' cherche le champ
                For champ = 0 To 3

                    ' Field champ covers characters up to champ*6+3, its digits and the following
                    ' space. E.g. character 8 fails for field 0 (8 > 3) and passes for field 1 (8
                    ' ≤ 9); 21 lands in field 3.
                    If lettre <= (champ * 6) + 3 Then Exit For

                Next
                _index = champ

                ' si on a changé de champs
                If oldindex <> _index Then _ResetNombreSaisie = True
                SelectionnerChamps()
            End If

            Fonctions.API.HideCaret(Controls(1).Handle)
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal mevent As System.Windows.Forms.MouseEventArgs)
            ' Ends the spin-button press so the next click selects by position again.
            _ClicBouton = False
            SelectionnerChamps()
            Fonctions.API.HideCaret(Controls(1).Handle)
            MyBase.OnMouseUp(mevent)
        End Sub

        ' Interception des touches directionnelles
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If _LectureSeule = False Then
                ' laisser passer les chiffres
                If (e.KeyCode >= Keys.D0 AndAlso e.KeyCode <= Keys.D9) OrElse (e.KeyCode >= Keys.NumPad0 AndAlso e.KeyCode <= Keys.NumPad9) Then
                    e.Handled = False
                Else
                    ' traitement des touches
                    If e.KeyCode = Keys.Up Then
                        _Nombre += 1
                        CalculerValeur()
                    ElseIf e.KeyCode = Keys.Down Then
                        _Nombre -= 1
                        CalculerValeur()
                    ElseIf e.KeyCode = Keys.Delete Then
                        ' Delete sets the current field to 000 and stays on it.
                        _Nombre = 0
                        CalculerValeur()
                    ElseIf e.KeyCode = Keys.Back Then
                        ' Backspace zeroes the current field, then moves to the previous one.
                        _Nombre = 0
                        CalculerValeur()
                        _index -= 1
                        SelectionnerChamps()
                        _ResetNombreSaisie = True
                    ElseIf e.KeyCode = Keys.Left Then
                        _index -= 1
                        SelectionnerChamps()
                        _ResetNombreSaisie = True
                    ElseIf e.KeyCode = Keys.Right Or e.KeyCode = Keys.Space Then
                        ' Space moves to the next field like Right.
                        _index += 1
                        SelectionnerChamps()
                        _ResetNombreSaisie = True
                    End If
                    ' apply
                    e.Handled = True
                    ' Suppressing the key keeps the base control from editing the text or
                    ' producing a KeyPress for it.
                    e.SuppressKeyPress = True
                End If
            ElseIf e.KeyCode = Keys.Delete Then
                ' In read-only mode Delete is still suppressed so the base cannot delete the shown
                ' text.
                e.SuppressKeyPress = True
            End If
            MyBase.OnKeyDown(e)
        End Sub

        ' Les chiffres en frappe directe
        Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)

            If _LectureSeule = False Then
                Dim chiffre As Integer
                ' The digit is appended to the last two digits, and the number restarts if the
                ' result exceeds 255 or a reset is pending. E.g. 1, 9, 2 give 1, 19, 192; typing 5
                ' next gives 925, so the field becomes 5.
                If Integer.TryParse(e.KeyChar, chiffre) Then
                    ' horrible hack ...
                    _Nombre = (_Nombre Mod 100) * 10 + chiffre

                    ' Saisie d'un nouveau nombre (cas de réinitialisation, ou valeur trop élevée)
                    If _ResetNombreSaisie OrElse _Nombre > 255 Then _Nombre = chiffre
                    _ResetNombreSaisie = False
                    CalculerValeur()   'set the value
                End If
            End If
            ' Every character is marked handled, so the base never inserts text itself.
            e.Handled = True
            MyBase.OnKeyPress(e)

        End Sub

        ' Juste pour activer l'affichage du nouveau champ sélectionné
        Public Overrides Sub UpButton()
            If _LectureSeule = False Then
                ' Marks a spin-button press so the matching mouse-down does not reselect a field
                ' by position.
                _ClicBouton = True
                _Nombre += 1
                CalculerValeur()
            End If
            ' The caret of the inner control is hidden again after each interaction, as in the
            ' other handlers.
            Fonctions.API.HideCaret(Controls(1).Handle)
        End Sub
        ' Juste pour activer l'affichage du nouveau champ sélectionné
        Public Overrides Sub DownButton()
            If _LectureSeule = False Then
                ' Steps like the Down key; from 000 CalculerValeur wraps the field to 255.
                _ClicBouton = True
                _Nombre -= 1
                CalculerValeur()
            End If
            Fonctions.API.HideCaret(Controls(1).Handle)
        End Sub

#End Region

    End Class

End Namespace
