Imports System.ComponentModel
Imports System.Drawing.Text

Namespace MyControls
    ''' <summary>
    ''' Controle de saisi d'une valeur TimeSpan avec un format pouvant être hh:mm:ss.fff par exemple.
    ''' Il est possible de choisir entre le format complet, c'est à dire 00:00:00.000 pour les heures, minutes et secondes
    ''' ou simplement afficher des valeurs dont la plus grande unitée de temps est supérieure à la 24ème heure. Exemple Total Moins 3 Jours + 18 Heures + 45 Minutes devient -132:45
    ''' </summary>
    Public Class TimeSpanControl
        Inherits System.Windows.Forms.DomainUpDown

        Private _Format As String
        Private _FormatChamps As New List(Of FormatChamps)
        Private _Index As Integer
        ''' <summary>
        ''' Holds the magnitude only. The sign lives in _ValeurNegative, so the field arithmetic
        ''' always works on a non-negative TimeSpan.
        ''' </summary>
        Private _Valeur As TimeSpan
        Private _ValeurNegative As Boolean
        Private _LargeurCaracteres() As Single
        ''' <summary>
        ''' When True, the next typed digit replaces the field instead of shifting into it. It is
        ''' set on focus and whenever the selected field changes.
        ''' </summary>
        Private _ResetNombreSaisie As Boolean
        Private _LectureSeule As Boolean
        Private _AutoriserValeurNegatif As Boolean
        ''' <summary>
        ''' Set by UpButton and DownButton and cleared in OnMouseUp, so a press on the arrows is not
        ''' also taken as a click choosing a field.
        ''' </summary>
        Private _ClicBouton As Boolean

        Public Shadows Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

        ''' <summary>
        ''' Active le double buffering. ATTENTION mettre cette propriété à True ralenti énormement le scrolling du controle.
        ''' Cette propriété doit être mis à True seulement si le controle est transparent.
        ''' </summary>
        Public Shadows Property DoubleBuffered As Boolean
            Get
                Return MyBase.DoubleBuffered
            End Get
            Set(ByVal Value As Boolean)
                MyBase.DoubleBuffered = Value
            End Set
        End Property

        ''' <summary>
        ''' Propriété non utilisable
        ''' </summary>
        <Browsable(False)>
        Public Shadows Property InterceptArrowKeys As Boolean
            Get
                Return MyBase.InterceptArrowKeys
            End Get
            Set(ByVal Value As Boolean)
            End Set
        End Property

        ''' <summary>
        ''' Propriété non utilisable
        ''' </summary>
        <Browsable(False)>
        Public Shadows Property Items As DomainUpDownItemCollection
            Get
                Return MyBase.Items
            End Get
            Set(ByVal Value As DomainUpDownItemCollection)
            End Set
        End Property

        ''' <summary>
        ''' Propriété non utilisable
        ''' </summary>
        <Browsable(False)>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal Value As String)
            End Set
        End Property

        ''' <summary>
        ''' Format d'affichage de la valeur TimeSpan. Utilise le même fonctionnement que le control système DateTimePicker. Exemple : hh:mm:ss
        ''' </summary>
        Public Property Format As String
            Get
                Return _Format
            End Get
            Set(ByVal Value As String)
                _Format = Value

                InitialiserFormatChamps()

                AfficherTexte()
                SelectionnerChamps()
            End Set
        End Property

        ''' <summary>
        ''' Lorsque égale à True, le texte est en lecture seule mais il est possible de sélectionner le texte avec la souris.
        ''' </summary>
        Public Shadows Property [ReadOnly] As Boolean
            Get
                Return _LectureSeule
            End Get
            Set(ByVal Value As Boolean)
                ' The base stays editable. Read-only is enforced by every input handler checking
                ' _LectureSeule, which leaves the text selectable.
                MyBase.[ReadOnly] = False
                _LectureSeule = Value
            End Set
        End Property

        ''' <summary>
        ''' Valeur de la saisi qui peut être négative si le paramètre AutoriserValeurNegatif = True
        ''' </summary>
        <Browsable(False),
         DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Value As TimeSpan
            Get
                If Not _ValeurNegative Then
                    Return _Valeur
                Else
                    Return _Valeur.Negate
                End If
            End Get
            Set(ByVal Value As TimeSpan)
                ' A negative value is replaced by zero unless negatives are allowed.
                If Value < TimeSpan.Zero AndAlso Not _AutoriserValeurNegatif Then
                    _Valeur = TimeSpan.Zero
                Else
                    _Valeur = Value
                End If

                'Souci avec from hours d'une valeur négative le calcul minutes ou secondes est erroné
                If _Valeur < TimeSpan.Zero Then
                    ' Only the magnitude is stored. Example: -1:30 is kept as 1:30 with the sign
                    ' flag, whereas on -1:30 itself Floor(TotalHours) gives -2 and Minutes gives
                    ' -30.
                    _Valeur = Value.Negate
                    _ValeurNegative = True
                Else
                    _ValeurNegative = False
                End If

                ' Fields are rebuilt, not just redrawn, because the width of the first field
                ' depends on the value.
                InitialiserFormatChamps()

                AfficherTexte()
                SelectionnerChamps()
            End Set
        End Property

        ''' <summary>
        ''' Indique si la propriété Value peut avoir une valeur négative.
        ''' </summary>
        Public Property AutoriserValeurNegatif As Boolean
            Get
                Return _AutoriserValeurNegatif
            End Get
            Set(ByVal Value As Boolean)
                _AutoriserValeurNegatif = Value

                InitialiserFormatChamps()

                AfficherTexte()
                SelectionnerChamps()
            End Set
        End Property

        Public Sub New()
            MyBase.DoubleBuffered = False
            MyBase.InterceptArrowKeys = False
            Controls(1).Cursor = Cursors.Default
            _Valeur = TimeSpan.Zero
            _Index = 0
            _ResetNombreSaisie = False
            _LectureSeule = False
            _AutoriserValeurNegatif = False
            _ClicBouton = False
            ' Setting Format builds the fields and the text, so it must come after _Valeur and
            ' _AutoriserValeurNegatif are initialised.
            Format = "hh : mm : ss . fff"
            Font = New Font("Segoe UI", 8.25F, FontStyle.Regular)
            ' The child at index 1 gets its own MouseMove handler because mouse moves over a child
            ' control are not raised on this control.
            AddHandler Controls(1).MouseMove, AddressOf MouseMoveControl2
        End Sub

        ''' <summary>
        ''' Initialise les différentes sections.
        ''' </summary>
        Private Sub InitialiserFormatChamps()
            ' Each run of h, m, s or f in the pattern becomes one field, and any other character
            ' ends the run. The letter that starts a run decides its unit, and the run length
            ' gives its digit count.
            Dim i As Integer
            Dim IndexDebut As Integer = -1
            Dim NombreChiffre As Integer = 0
            Dim DecalageIndex As Integer = 0
            Dim Format As Char
            Dim PasFormat As Boolean
            Dim FormatChamps As FormatChamps
            Dim PremierFormatChamps As Boolean = True

            _FormatChamps.Clear()

            ' When negatives are allowed, field 0 is always the sign and occupies the first
            ' character of the text.
            If _AutoriserValeurNegatif Then
                _FormatChamps.Add(New FormatChamps(_ValeurNegative))
            End If

            For i = 0 To _Format.Length - 1
                PasFormat = False

                ' A character right after a backslash is neither counted as a digit nor treated as
                ' a separator.
                If i = 0 OrElse _Format(i - 1) <> "\"c Then '---- Si le caractère précédent n'est pas \ alors on analyse
                    If _Format(i) = "h"c OrElse _Format(i) = "m"c OrElse _Format(i) = "s"c OrElse _Format(i) = "f"c Then
                        NombreChiffre += 1

                        If IndexDebut = -1 Then
                            Format = _Format(i)
                            ' IndexDebut is the position in the displayed text. It is the pattern
                            ' position plus the extra digits of a widened first field, plus one
                            ' further down for the sign.
                            IndexDebut = i + DecalageIndex
                        End If
                    Else
                        PasFormat = True
                    End If
                End If

                ' The last character also closes the run, so a pattern ending with a field still
                ' yields it.
                If PasFormat OrElse i = _Format.Length - 1 Then
                    If IndexDebut <> -1 Then
                        If _AutoriserValeurNegatif Then 'On décale l'index car le premier champs est pour le signe + ou - 
                            IndexDebut += 1
                        End If

                        FormatChamps = New FormatChamps()
                        FormatChamps.Format = Format
                        FormatChamps.IndexDebut = IndexDebut
                        FormatChamps.TailleFormat = NombreChiffre

                        If Format = "h"c Then
                            ' Hours always carry the total hours and may grow wider than the
                            ' pattern, and the extra digits shift later fields right. Example: "hh
                            ' : mm" with 132:45 gives hours a width of 3, so minutes start at 5 +
                            ' 1 = 6 in "132 : 45".
                            FormatChamps.Nombre = System.Math.Floor(_Valeur.TotalHours)
                            FormatChamps.Taille = FormatChamps.Nombre.ToString.Length

                            If FormatChamps.Taille < NombreChiffre Then
                                FormatChamps.Taille = NombreChiffre
                            ElseIf FormatChamps.Taille > NombreChiffre Then 'Comme la taille a augmentée alors c'est le premier champs. on décalage tous les autres car ils seront plus loin dans le texte.
                                DecalageIndex += FormatChamps.Taille - NombreChiffre
                            End If

                            FormatChamps.NombreMin = 0
                            ' The range covers every value the width can show: 2 digits give
                            ' 0..99, and 3 give 0..999.
                            FormatChamps.NombreMax = Math.Pow(10, FormatChamps.Taille) - 1
                        ElseIf Format = "m"c Then
                            ' After another field, minutes are the 0..59 component. As the first
                            ' field they carry the total minutes, as hours do.
                            If PremierFormatChamps = False Then
                                FormatChamps.Nombre = System.Math.Floor(_Valeur.Minutes)
                                FormatChamps.Taille = NombreChiffre
                                FormatChamps.NombreMin = 0
                                FormatChamps.NombreMax = 59
                            Else
                                FormatChamps.Nombre = System.Math.Floor(_Valeur.TotalMinutes)
                                FormatChamps.Taille = FormatChamps.Nombre.ToString.Length

                                If FormatChamps.Taille < NombreChiffre Then
                                    FormatChamps.Taille = NombreChiffre
                                ElseIf FormatChamps.Taille > NombreChiffre Then 'Comme la taille a augmentée alors c'est le premier champs. on décalage tous les autres car ils seront plus loin dans le texte.
                                    DecalageIndex += FormatChamps.Taille - NombreChiffre
                                End If

                                FormatChamps.NombreMin = 0
                                FormatChamps.NombreMax = Math.Pow(10, FormatChamps.Taille) - 1
                            End If
                        ElseIf Format = "s"c Then
                            ' Seconds follow the same rule: 0..59 after another field, total
                            ' seconds when first.
                            If PremierFormatChamps = False Then
                                FormatChamps.Nombre = System.Math.Floor(_Valeur.Seconds)
                                FormatChamps.Taille = NombreChiffre
                                FormatChamps.NombreMin = 0
                                FormatChamps.NombreMax = 59
                            Else
                                FormatChamps.Nombre = System.Math.Floor(_Valeur.TotalSeconds)
                                FormatChamps.Taille = FormatChamps.Nombre.ToString.Length

                                If FormatChamps.Taille < NombreChiffre Then
                                    FormatChamps.Taille = NombreChiffre
                                ElseIf FormatChamps.Taille > NombreChiffre Then 'Comme la taille a augmentée alors c'est le premier champs. on décalage tous les autres car ils seront plus loin dans le texte.
                                    DecalageIndex += FormatChamps.Taille - NombreChiffre
                                End If

                                FormatChamps.NombreMin = 0
                                FormatChamps.NombreMax = Math.Pow(10, FormatChamps.Taille) - 1
                            End If
                        ElseIf Format = "f"c Then
                            ' The fraction is in units of 10^-n seconds. Example with fff:
                            ' 1,234,567 ticks past the second divided by 10,000 ticks per
                            ' millisecond gives 123.
                            FormatChamps.Nombre = (_Valeur.Ticks Mod TimeSpan.TicksPerSecond) \ (TimeSpan.TicksPerSecond \ Math.Pow(10, NombreChiffre))
                            FormatChamps.Taille = NombreChiffre
                            FormatChamps.NombreMin = 0
                            FormatChamps.NombreMax = Math.Pow(10, FormatChamps.Taille) - 1
                        End If

                        _FormatChamps.Add(FormatChamps)
                        PremierFormatChamps = False
                    End If

                    IndexDebut = -1
                    NombreChiffre = 0
                End If
            Next
        End Sub

        ''' <summary>
        ''' Calcul la valeur de Value.
        ''' </summary>
        Private Sub CalculerValeur()
            ' Rebuilds _Valeur from zero using the field numbers in text order. Widths and ranges
            ' are not recomputed here, so they keep the values set by the last
            ' InitialiserFormatChamps.
            Dim i, DecalX10 As Integer
            ' The signed value, so that a change of sign alone is raised too.
            Dim ValeurAncienne As TimeSpan = Value
            _Valeur = TimeSpan.Zero
            Dim PremierFormatChamps As Boolean = True

            For i = 0 To _FormatChamps.Count - 1
                ' Out-of-range numbers wrap without carrying into the next unit. Minutes at 59 + 1
                ' become 0 and 0 - 1 become 59, while the hours stay as they were.
                If _FormatChamps(i).Nombre < _FormatChamps(i).NombreMin Then
                    _FormatChamps(i).Nombre = _FormatChamps(i).NombreMax
                ElseIf _FormatChamps(i).Nombre > _FormatChamps(i).NombreMax Then
                    _FormatChamps(i).Nombre = _FormatChamps(i).NombreMin
                End If

                If _FormatChamps(i).Format = "-"c Then 'Signe -
                    If _FormatChamps(i).Nombre = 0 Then
                        _ValeurNegative = False
                    Else
                        _ValeurNegative = True
                    End If
                ElseIf _FormatChamps(i).Format = "h"c Then 'Heure
                    ' Each field adds the difference between its number and what _Valeur already
                    ' shows for its unit, so it changes only that unit. Example: after 2 hours,
                    ' minutes of 45 add 45 - 0 minutes.
                    _Valeur = _Valeur.Add(TimeSpan.FromHours(_FormatChamps(i).Nombre - CInt(System.Math.Floor(_Valeur.TotalHours))))
                    PremierFormatChamps = False
                ElseIf _FormatChamps(i).Format = "m"c Then 'Minutes
                    If PremierFormatChamps = False Then
                        _Valeur = _Valeur.Add(TimeSpan.FromMinutes(_FormatChamps(i).Nombre - _Valeur.Minutes))
                    Else
                        _Valeur = _Valeur.Add(TimeSpan.FromMinutes(_FormatChamps(i).Nombre - CInt(System.Math.Floor(_Valeur.TotalMinutes))))
                    End If

                    PremierFormatChamps = False
                ElseIf _FormatChamps(i).Format = "s"c Then 'Secondes
                    If PremierFormatChamps = False Then
                        _Valeur = _Valeur.Add(TimeSpan.FromSeconds(_FormatChamps(i).Nombre - _Valeur.Seconds))
                    Else
                        _Valeur = _Valeur.Add(TimeSpan.FromSeconds(_FormatChamps(i).Nombre - CInt(System.Math.Floor(_Valeur.TotalSeconds))))
                    End If

                    PremierFormatChamps = False
                ElseIf _FormatChamps(i).Format = "f"c Then 'Millisecondes
                    ' These are the ticks for the typed fraction: with fff, 123 × 10,000 =
                    ' 1,230,000. They replace the sub-second ticks already present.
                    DecalX10 = _FormatChamps(i).Nombre * (TimeSpan.TicksPerSecond \ Math.Pow(10, _FormatChamps(i).Taille))
                    _Valeur = _Valeur.Add(TimeSpan.FromTicks(DecalX10 - _Valeur.Ticks Mod TimeSpan.TicksPerSecond))
                    PremierFormatChamps = False
                End If
            Next

            ' The text is redrawn before ValueChanged is raised, so handlers see the new text.
            AfficherTexte()
            SelectionnerChamps()

            If Value <> ValeurAncienne Then
                RaiseEvent ValueChanged(Me, New EventArgs)
            End If
        End Sub

        ''' <summary>
        ''' Affiche texte.
        ''' </summary>
        Private Sub AfficherTexte()
            Dim i As Integer
            Dim Texte As String = _Format

            For i = 0 To _FormatChamps.Count - 1
                If _FormatChamps(i).Format <> "-"c Then
                    ' Replaces the field's letters as the pattern writes them with the number
                    ' zero-padded to Taille digits, so minutes of 5 under "mm" show as "05" and
                    ' 132 hours under "hh" show as "132".
                    Texte = Texte.Replace(New String(_FormatChamps(i).Format, _FormatChamps(i).TailleFormat), _FormatChamps(i).Nombre.ToString("D" & _FormatChamps(i).Taille))
                End If
            Next

            ' With negatives allowed, the sign column always takes one character, a space or "-",
            ' matching the +1 shift of IndexDebut.
            If Not _AutoriserValeurNegatif Then
                MyBase.Text = Texte
            Else
                If _ValeurNegative Then
                    MyBase.Text = "-" & Texte
                Else
                    MyBase.Text = " " & Texte
                End If
            End If

            ' Widths are remeasured on each redraw because mouse hit testing depends on them.
            MesurerLargeurCaracteres()
        End Sub

        ''' <summary>
        ''' Mesure la taille de chaques caractères du texte.
        ''' </summary>
        Private Sub MesurerLargeurCaracteres()
            ' Element i holds the width of the first i + 1 characters, not of character i alone.
            ' OnMouseDown relies on these cumulative widths.
            ReDim _LargeurCaracteres(MyBase.Text.Length - 1)

            Dim i As Integer
            Dim Sf As StringFormat
            Dim MyGraph As Graphics = CreateGraphics()
            MyGraph.TextRenderingHint = TextRenderingHint.AntiAlias
            ' Trailing spaces are measured so separators made of spaces still add to the widths.
            Sf = New StringFormat(StringFormat.GenericTypographic)
            Sf.FormatFlags = StringFormatFlags.MeasureTrailingSpaces

            For i = 0 To _LargeurCaracteres.Length - 1
                _LargeurCaracteres(i) = MyGraph.MeasureString(MyBase.Text.Substring(0, i + 1), Font, Width, Sf).Width
            Next

            MyGraph.Dispose()
            Sf.Dispose()
        End Sub

        ''' <summary>
        ''' Sélectionne un champs.
        ''' </summary>
        Private Sub SelectionnerChamps()
            If Not _LectureSeule Then
                ' The index wraps: before the first field it goes to the last, and past the last
                ' it goes to the first.
                If _Index < 0 Then
                    _Index = _FormatChamps.Count - 1
                ElseIf _Index > _FormatChamps.Count - 1 Then
                    _Index = 0
                End If

                If _FormatChamps.Count <> 0 Then
                    Me.Select(_FormatChamps(_Index).IndexDebut, _FormatChamps(_Index).Taille)
                End If
            Else
                ' In read-only mode the selection is cleared so no field looks active.
                Me.Select(0, 0)
            End If
        End Sub

        ''' <summary>
        ''' Permet de supprimer la flèche du clavier.
        ''' </summary>
        Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
            ' The first digit typed after focus replaces the field rather than shifting into it.
            _ResetNombreSaisie = True

            Fonctions.API.HideCaret(Controls(1).Handle)
            MyBase.OnGotFocus(e)
        End Sub

        ''' <summary>
        ''' Modification d'un champs avec la molette de la souris.
        ''' </summary>
        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            If Not _LectureSeule Then
                ' Moves one step per wheel event, whatever the size of Delta.
                If e.Delta > 0 Then
                    _FormatChamps(_Index).Nombre += 1
                Else
                    _FormatChamps(_Index).Nombre -= 1
                End If

                CalculerValeur()
            End If

            ' The field has already been stepped above, so the base class must not step it again.
            Dim MonEvenement As HandledMouseEventArgs = TryCast(e, HandledMouseEventArgs)
            If MonEvenement IsNot Nothing Then MonEvenement.Handled = True
            Fonctions.API.HideCaret(Controls(1).Handle)
            MyBase.OnMouseWheel(e)
        End Sub

        ''' <summary>
        ''' Permet de supprimer la flèche de la souris
        ''' </summary>
        Private Sub MouseMoveControl2(sender As Object, e As MouseEventArgs)
            If MouseButtons <> MouseButtons.None Then
                SelectionnerChamps()
                Fonctions.API.HideCaret(Controls(1).Handle)
            End If
        End Sub

        ''' <summary>
        ''' Permet de supprimer la flèche de la souris
        ''' </summary>
        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            If MouseButtons <> MouseButtons.None Then
                SelectionnerChamps()
                Fonctions.API.HideCaret(Controls(1).Handle)
            End If

            MyBase.OnMouseMove(e)
        End Sub

        ''' <summary>
        ''' Trouve le champs sur lequel on clique.
        ''' </summary>
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            If Not _LectureSeule AndAlso Not _ClicBouton Then
                Dim Curseur As Integer
                Dim ini As Integer = 0
                Dim IndexAncien As Integer = _Index

                ' ini ends as the number of characters whose cumulative width lies left of the
                ' cursor.
                Do While ini < _LargeurCaracteres.Length AndAlso e.X > _LargeurCaracteres(ini) '---- Pour trouver sur quel caractère le curseur de la souris se situe
                    ini += 1
                Loop

                Curseur = 0
                ' The first field whose end reaches ini is chosen. A click past the last field
                ' gives Count, which SelectionnerChamps wraps to field 0.
                Do While Curseur < _FormatChamps.Count AndAlso ini > _FormatChamps(Curseur).IndexDebut + _FormatChamps(Curseur).Taille '---- Pour trouver sur quel champs le curseur de la souris se situe
                    Curseur += 1
                Loop

                _Index = Curseur

                If IndexAncien <> _Index Then
                    _ResetNombreSaisie = True
                End If

                SelectionnerChamps()
            End If

            Fonctions.API.HideCaret(Controls(1).Handle)
            MyBase.OnMouseDown(e)
        End Sub

        ''' <summary>
        ''' Pour avoir la rond de sélection autour du bouton.
        ''' </summary>
        Protected Overrides Sub OnMouseUp(ByVal mevent As MouseEventArgs)
            ' Ends the arrow press started in UpButton or DownButton.
            _ClicBouton = False
            SelectionnerChamps()
            Fonctions.API.HideCaret(Controls(1).Handle)
            MyBase.OnMouseUp(mevent)
        End Sub

        ''' <summary>
        ''' Ne modifie que l'indexe et la modification des valeurs avec les flêches et touches du clavier.
        ''' </summary>
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If Not _LectureSeule Then
                ' Digit keys are left to OnKeyPress.
                If e.KeyCode >= Keys.D0 AndAlso e.KeyCode <= Keys.D9 OrElse e.KeyCode >= Keys.NumPad0 AndAlso e.KeyCode <= Keys.NumPad9 Then '---- Si le key down est un chiffre on ne fait rien car laisse le key press
                    e.Handled = False
                Else
                    If e.KeyCode = Keys.Up Then
                        _FormatChamps(_Index).Nombre += 1

                        CalculerValeur()
                    ElseIf e.KeyCode = Keys.Down Then
                        _FormatChamps(_Index).Nombre -= 1

                        CalculerValeur()
                    ElseIf e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Clear OrElse e.KeyCode = Keys.OemClear Then
                        _FormatChamps(_Index).Nombre = _FormatChamps(_Index).NombreMin

                        CalculerValeur()
                    ElseIf e.KeyCode = Keys.Back Then
                        _FormatChamps(_Index).Nombre = _FormatChamps(_Index).NombreMin

                        CalculerValeur()
                        ' Backspace clears the field, then moves to the previous one, wrapping to
                        ' the last field from the first.
                        _Index -= 1

                        SelectionnerChamps()

                        _ResetNombreSaisie = True
                    ElseIf e.KeyCode = Keys.Left Then
                        _Index -= 1

                        SelectionnerChamps()

                        _ResetNombreSaisie = True
                    ElseIf e.KeyCode = Keys.Right OrElse e.KeyCode = Keys.Space Then
                        _Index += 1

                        SelectionnerChamps()

                        _ResetNombreSaisie = True
                    ElseIf e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.OemMinus Then
                        ' The sign changes only while the sign field is selected.
                        If _Index = 0 AndAlso _AutoriserValeurNegatif Then 'Si on est sur le premier index alors c'est le signe -
                            _FormatChamps(_Index).Nombre = 1

                            CalculerValeur()
                            SelectionnerChamps()
                        End If
                    ElseIf e.KeyCode = Keys.Add OrElse e.KeyCode = Keys.Oemplus Then
                        If _Index = 0 AndAlso _AutoriserValeurNegatif Then 'Si on est sur le premier index alors c'est le signe +
                            _FormatChamps(_Index).Nombre = 0

                            CalculerValeur()
                            SelectionnerChamps()
                        End If
                    End If

                    ' Every other key is consumed, so the base control never acts on it and no
                    ' KeyPress follows.
                    e.Handled = True
                    e.SuppressKeyPress = True '---- Pour désactiver le comportement normal du keydown
                End If
            ElseIf e.KeyCode = Keys.Delete Then
                e.SuppressKeyPress = True
            End If

            MyBase.OnKeyDown(e)
        End Sub

        ''' <summary>
        ''' Modifie la valeur du nombre dans un champs.
        ''' </summary>
        Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
            If Not _LectureSeule Then
                Dim Nombre As Integer
                Dim FormatChamps As FormatChamps = _FormatChamps(_Index)

                ' Digits shift in from the right and drop the leftmost: in a two-digit field, 05
                ' followed by 3 gives 53. A one-digit field just takes the digit.
                If Integer.TryParse(e.KeyChar, Nombre) Then
                    '---- L'utilisateur entre un nombre
                    FormatChamps.Nombre = (FormatChamps.Nombre Mod CInt(Math.Pow(10, FormatChamps.Taille - 1))) * 10 + Nombre

                    ' The digit alone is kept after a reset or when the shifted result exceeds the
                    ' maximum. For minutes, 57 followed by 8 would give 78, so the field becomes
                    ' 8.
                    If _ResetNombreSaisie OrElse FormatChamps.Nombre > FormatChamps.NombreMax Then
                        FormatChamps.Nombre = Nombre
                    End If

                    CalculerValeur()

                    _ResetNombreSaisie = False
                ElseIf e.KeyChar = "-"c Then
                    '---- Si le nombre saisie est le signe -
                    If _Index = 0 AndAlso _AutoriserValeurNegatif Then 'Si on est sur le premier index alors c'est le signe -
                        _FormatChamps(_Index).Nombre = 1

                        CalculerValeur()
                        SelectionnerChamps()
                    End If
                ElseIf e.KeyChar = "+"c Then
                    If _Index = 0 AndAlso _AutoriserValeurNegatif Then 'Si on est sur le premier index alors c'est le signe +
                        _FormatChamps(_Index).Nombre = 0

                        CalculerValeur()
                        SelectionnerChamps()
                    End If
                End If

                FormatChamps = Nothing
            End If
            ' Marked as handled so the base never inserts the character into the text.
            e.Handled = True

            MyBase.OnKeyPress(e)
        End Sub

        ''' <summary>
        ''' Permet d'incrémenter un champs avec le bouton haut.
        ''' </summary>
        Public Overrides Sub UpButton()
            ' The base implementation is not called, so the Items list is never stepped through.
            If Not _LectureSeule Then
                _ClicBouton = True

                _FormatChamps(_Index).Nombre += 1
                CalculerValeur()
            End If

            Fonctions.API.HideCaret(Controls(1).Handle)
        End Sub

        ''' <summary>
        ''' Permet de décrémenter un champs avec le bouton bas.
        ''' </summary>
        Public Overrides Sub DownButton()
            If Not _LectureSeule Then
                _ClicBouton = True

                _FormatChamps(_Index).Nombre -= 1
                CalculerValeur()
            End If

            Fonctions.API.HideCaret(Controls(1).Handle)
        End Sub

        ''' <summary>
        ''' Classe contenant les différentes informations sur chaque section
        ''' </summary>
        Private Class FormatChamps
            Public Format As Char
            Public IndexDebut As Integer
            Public Taille As Integer
            ' Number of letters of the field in the pattern; Taille may be wider.
            Public TailleFormat As Integer
            Public Nombre As Integer
            Public NombreMin As Integer
            Public NombreMax As Integer

            ''' <summary>
            ''' Format par défaut d'un champs.
            ''' </summary>
            Public Sub New()
                Format = "h"c
                IndexDebut = 0
                Taille = 0
                Nombre = 0
                NombreMin = 0
                NombreMax = 0
            End Sub

            ''' <summary>
            ''' Format par défaut pour le signe - pour le FormatChamps.
            ''' </summary>
            Public Sub New(ByVal ValeurNegative As Boolean)
                Format = "-"c
                IndexDebut = 0
                Taille = 1

                If ValeurNegative Then
                    Nombre = 1
                Else
                    Nombre = 0
                End If

                ' The 0..1 range makes stepping toggle the sign, since 1 + 1 wraps to 0.
                NombreMin = 0
                NombreMax = 1
            End Sub
        End Class

    End Class

End Namespace
