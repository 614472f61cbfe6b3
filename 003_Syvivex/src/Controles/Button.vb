' Draws a Windows Forms button itself, replacing the standard look with a rounded or square
' outline, a solid or gradient background, an optional image and aligned text. Mouse events and
' the Selection property set three state flags, and each change invalidates the control. OnPaint
' then picks one colour set by priority: pressed, then hovered, then selected, then normal. The
' outline is built once into a shared GraphicsPath and cleared whenever the radius, the rounded
' corners or the layout change, so the next paint rebuilds it. Image and text rectangles are
' recomputed on every paint from the client size and the radius.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Namespace MyControls
''' <summary>
''' Subclasses the framework button, so inherited behaviour such as Text, Image and focus handling
''' remains, while OnPaint below does all of the drawing.
''' </summary>
Public Class Button
        Inherits System.Windows.Forms.Button

    ''' <summary>
    ''' Normal-state colours: background start and end, plus the border. Only the start colour is
    ''' used when no gradient is applied, and the normal text colour comes from ForeColor.
    ''' </summary>
    Private _CouleurFond1 As Color
    Private _CouleurFond2 As Color
    Private _CouleurBordure As Color

    ''' <summary>
    ''' Colours used when Selection is True and the mouse is neither over the control nor pressing
    ''' it.
    ''' </summary>
    Private _CouleurSelectionFond1 As Color
    Private _CouleurSelectionFond2 As Color
    Private _CouleurSelectionTexte As Color
    Private _CouleurSelectionBordure As Color

    ''' <summary>
    ''' Hover colours, used while the pointer is over the control and no mouse button is held down
    ''' on it.
    ''' </summary>
    Private _CouleurSourisFond1 As Color
    Private _CouleurSourisFond2 As Color
    Private _CouleurSourisTexte As Color
    Private _CouleurSourisBordure As Color

    ''' <summary>
    ''' Pressed colours. They win over every other state while the mouse button is down.
    ''' </summary>
    Private _CouleurSourisClicFond1 As Color
    Private _CouleurSourisClicFond2 As Color
    Private _CouleurSourisClicTexte As Color
    Private _CouleurSourisClicBordure As Color

    Private _AppliquerDegrade As Boolean
    Private _Degrade As System.Drawing.Drawing2D.LinearGradientMode
    ''' <summary>
    ''' _Selection changes only through the Selection property, _CaptureSouris follows MouseEnter
    ''' and MouseLeave, and _CaptureSourisClic follows MouseDown and MouseUp. OnPaint reads them in
    ''' the order click, hover, selection.
    ''' </summary>
    Private _Selection As Boolean = False
    Private _CaptureSouris As Boolean = False
    Private _CaptureSourisClic As Boolean = False
    ''' <summary>
    ''' Cached outline of the control. An empty path (PointCount = 0) means it must be rebuilt, and
    ''' Rayon, Arrondi and OnLayout call Reset to force that on the next paint.
    ''' </summary>
    Private _GraphicsPath As New GraphicsPath
    ''' <summary>
    ''' Side in pixels of the square box each rounded corner arc is drawn in, so the visible corner
    ''' radius is half this value. Image and text are also inset from each side by Rayon \ 2.
    ''' </summary>
    Private _Rayon As Integer
    Private _Arrondi As EnumArrondi

    ''' <summary>
    ''' Bit flags, one per corner, combined with Or. Tous = 15 rounds all four corners, Aucun = 0
    ''' draws a plain rectangle, and CreerGraphicsPath tests each bit separately.
    ''' </summary>
    <Flags>
    Public Enum EnumArrondi
        Aucun = 0
        HautGauche = 1
        HautDroite = 2
        BasGauche = 4
        BasDroite = 8
        Tous = HautGauche Or HautDroite Or BasGauche Or BasDroite
    End Enum


    ''' <summary>
    ''' Couleur de fond de départ avec ou sans dégradé.
    ''' </summary>
    Public Property Couleur1() As Color
        Get
            Return _CouleurFond1
        End Get
        Set(ByVal Value As Color)
            ' Every colour setter invalidates so the new value shows on the next paint. The cached
            ' path is not reset because its shape does not depend on colours.
            _CouleurFond1 = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Couleur de fond de fin avec ou sans dégradé..
    ''' </summary>
    Public Property Couleur2() As Color
        Get
            Return _CouleurFond2
        End Get
        Set(ByVal Value As Color)
            _CouleurFond2 = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Couleur de la bordure par défaut.
    ''' </summary>
    Public Property CouleurBordure() As Color
        Get
            Return _CouleurBordure
        End Get
        Set(ByVal Value As Color)
            _CouleurBordure = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Couleur de texte quand la souris survole le bouton.
    ''' </summary>
    ''' <remarks>
    ''' C'est la propriété ForeColor du control qui est utilisée quand
    ''' le bouton n'est ni survolé, ni cliqué, ni sélectionné.
    ''' </remarks>
    Public Overloads Property CouleurSourisTexte() As Color
        Get
            Return _CouleurSourisTexte
        End Get
        Set(ByVal Value As Color)
            _CouleurSourisTexte = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Couleur de bordure quand la souris survole le bouton.
    ''' </summary>
    Public Property CouleurSourisBordure() As Color
        Get
            Return _CouleurSourisBordure
        End Get
        Set(ByVal Value As Color)
            _CouleurSourisBordure = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Couleur de fond de départ quand la souris survole le bouton.
    ''' </summary>
    Public Property CouleurSourisFond1() As Color
        Get
            Return _CouleurSourisFond1
        End Get
        Set(ByVal Value As Color)
            _CouleurSourisFond1 = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Couleur de fond de fin quand la souris survole le bouton.
    ''' </summary>
    Public Property CouleurSourisFond2() As Color
        Get
            Return _CouleurSourisFond2
        End Get
        Set(ByVal Value As Color)
            _CouleurSourisFond2 = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Couleur de texte quand le bouton est cliqué.
    ''' </summary>
    Public Overloads Property CouleurSourisClicTexte() As Color
        Get
            Return _CouleurSourisClicTexte
        End Get
        Set(ByVal Value As Color)
            _CouleurSourisClicTexte = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Couleur de bordure quand le bouton est cliqué.
    ''' </summary>
    Public Property CouleurSourisClicBordure() As Color
        Get
            Return _CouleurSourisClicBordure
        End Get
        Set(ByVal Value As Color)
            _CouleurSourisClicBordure = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Couleur de fond de départ quand le bouton est cliqué.
    ''' </summary>
    Public Property CouleurSourisClicFond1() As Color
        Get
            Return _CouleurSourisClicFond1
        End Get
        Set(ByVal Value As Color)
            _CouleurSourisClicFond1 = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Couleur de fond de fin quand le bouton est cliqué.
    ''' </summary>
    Public Property CouleurSourisClicFond2() As Color
        Get
            Return _CouleurSourisClicFond2
        End Get
        Set(ByVal Value As Color)
            _CouleurSourisClicFond2 = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Couleur de fond de départ quand le bouton est sélectionné.
    ''' </summary>
    Public Property CouleurSelectionFond1() As Color
        Get
            Return _CouleurSelectionFond1
        End Get
        Set(ByVal Value As Color)
            _CouleurSelectionFond1 = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Couleur de fond de fin quand le bouton est sélectionné.
    ''' </summary>
    Public Property CouleurSelectionFond2() As Color
        Get
            Return _CouleurSelectionFond2
        End Get
        Set(ByVal Value As Color)
            _CouleurSelectionFond2 = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Couleur de texte quand le bouton est sélectionné.
    ''' </summary>
    Public Overloads Property CouleurSelectionTexte() As Color
        Get
            Return _CouleurSelectionTexte
        End Get
        Set(ByVal Value As Color)
            _CouleurSelectionTexte = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Couleur de bordure quand le bouton est sélectionné.
    ''' </summary>
    Public Property CouleurSelectionBordure() As Color
        Get
            Return _CouleurSelectionBordure
        End Get
        Set(ByVal Value As Color)
            _CouleurSelectionBordure = Value
            Me.Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' Indique s'il faut appliquer un dégradé de couleurs pour le fond.
    ''' </summary>
    Public Property AppliquerDegrade() As Boolean
        Get
            Return _AppliquerDegrade
        End Get
        Set(ByVal Value As Boolean)
            ' Decides both which brush OnPaint creates and which one it fills with. When False,
            ' only the ...Fond1 colour of the current state is used.
            _AppliquerDegrade = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Direction du paramétrage du dégradé.
    ''' </summary>
    Public Property Degrade() As System.Drawing.Drawing2D.LinearGradientMode
        Get
            Return _Degrade
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.LinearGradientMode)
            ' Passed straight to LinearGradientBrush, so it has no effect while AppliquerDegrade
            ' is False.
            _Degrade = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Indique si le control est sélectionné ou non.
    ''' </summary>
    <Browsable(False)>
    Public Property Selection() As Boolean
        Get
            Return _Selection
        End Get
        Set(ByVal Value As Boolean)
            ' Hidden from the designer property grid and meant to be set from code. Hover and
            ' pressed colours still take precedence while the mouse is over or pressing the
            ' button.
            _Selection = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property Rayon As Integer
        Get
            Return _Rayon
        End Get
        Set(ByVal value As Integer)
            _Rayon = value
            ' Clearing the path makes OnPaint rebuild the outline with the new radius. Without
            ' this, the old shape would stay cached.
            _GraphicsPath.Reset()
            Invalidate()
        End Set
    End Property

    Public Property Arrondi As EnumArrondi
        Get
            Return _Arrondi
        End Get
        Set(ByVal value As EnumArrondi)
            _Arrondi = value
            ' Same reason as for Rayon: the set of rounded corners is baked into the cached path.
            _GraphicsPath.Reset()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' MARGE_IMAGE is the gap in pixels kept above and below the image and between the image and
    ''' the text.
    ''' </summary>
    Private Const MARGE_IMAGE As Integer = 4
    Private Const TAILLE_MAX_IMAGE As Integer = 32

    Public Overrides Property TextAlign As ContentAlignment
        Get
            Return MyBase.TextAlign
        End Get
        Set(value As ContentAlignment)
            ' OnPaint reads MyBase.TextAlign to choose its text flags, so a change must trigger a
            ' repaint.
            MyBase.TextAlign = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Shadows the protected base property to expose it publicly. Setting it does not repaint.
    ''' </summary>
    Public Overloads Property DoubleBuffered As Boolean
        Get
            Return MyBase.DoubleBuffered
        End Get
        Set(ByVal Value As Boolean)
            MyBase.DoubleBuffered = Value
        End Set
    End Property


    Private _UtiliserGdi As Boolean
    ''' <summary>
    ''' True draws the text with TextRenderer (GDI), False with Graphics.DrawString (GDI+). The two
    ''' render and wrap text differently.
    ''' </summary>
    Public Property UtiliserGDI As Boolean
        Get
            Return _UtiliserGdi
        End Get
        Set(ByVal value As Boolean)
            _UtiliserGdi = value
            Invalidate()
        End Set
    End Property

    Private _Curseur As Cursor

    Public Property Curseur As Cursor
        Get
            Return _Curseur
        End Get
        Set(ByVal value As Cursor)
            ' Only stored here. OnMouseEnter copies it to the control's Cursor, so a change made
            ' while the pointer is already over the button shows on the next entry.
            _Curseur = value
        End Set
    End Property

    ''' <summary>
    ''' Double buffering is turned on because OnPaint clears and redraws the whole client area each
    ''' time. The other defaults are system caption colours, grey borders, no gradient, vertical
    ''' gradient direction, all corners rounded, a Segoe UI font and GDI text rendering.
    ''' </summary>
    Public Sub New()

        'Flicker dans le rendu graphique de la forme
        MyBase.DoubleBuffered = True
        'Valeurs par defaut des couleurs de fond et commutation de transition
        _CouleurFond1 = SystemColors.GradientInactiveCaption
        _CouleurFond2 = SystemColors.InactiveCaption
        _CouleurBordure = Color.Gray

        _CouleurSelectionTexte = SystemColors.WindowText
        _CouleurSelectionBordure = Color.Gray

        _CouleurSelectionFond1 = SystemColors.GradientActiveCaption
        _CouleurSelectionFond2 = SystemColors.ActiveCaption
        _CouleurSourisTexte = SystemColors.WindowText
        _CouleurSourisBordure = Color.Gray

        _CouleurSourisFond1 = SystemColors.GradientActiveCaption
        _CouleurSourisFond2 = SystemColors.InactiveCaption
        _CouleurSourisClicTexte = SystemColors.WindowText
        _CouleurSourisClicBordure = Color.Gray

        _CouleurSourisClicFond1 = SystemColors.GradientActiveCaption
        _CouleurSourisClicFond2 = SystemColors.InactiveCaption
        _AppliquerDegrade = False
        _Degrade = LinearGradientMode.Vertical

        ' With 15, corner arcs are drawn in 15x15 boxes, and image and text are inset by 15 \ 2 =
        ' 7 pixels on each side.
        _Rayon = 15
        _Arrondi = EnumArrondi.Tous

        Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular)
        _UtiliserGdi = True
    End Sub


    ''' <summary>
    ''' Paints in four steps: choose colours from the state flags, fill and stroke the cached
    ''' outline, draw the image, then draw the text with GDI or GDI+. Any exception thrown while
    ''' drawing ends this paint pass without propagating, and the GDI objects created so far are
    ''' still disposed in Finally.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim DegradeFond As LinearGradientBrush = Nothing
        Dim BrosseFond As SolidBrush = Nothing
        Dim CouleurTexte As Color
        Dim BrosseTexte As Brush = Nothing
        Dim recDessin As Rectangle
        Dim recText As Rectangle
        Dim sfFormat As StringFormat = Nothing
        Dim tffFormat As TextFormatFlags

        Dim Stylo As Pen = Nothing

        Try
            ' Clears with the parent's colour so the pixels outside the rounded outline match what
            ' lies behind the button. With no Parent this throws, and the Catch block ends the
            ' paint.
            e.Graphics.Clear(Parent.BackColor)
            e.Graphics.CompositingQuality = CompositingQuality.HighQuality
            e.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
            e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
            e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic

            ' With a width or height of 0 or 1, nothing beyond the cleared background is drawn.
            If Me.ClientRectangle.Width > 1 Then
                ' States are checked by priority: pressed, hovered, selected, normal. Each branch
                ' creates exactly one of DegradeFond or BrosseFond according to _AppliquerDegrade,
                ' and sets the text colour and the border pen.
                If Me.ClientRectangle.Height > 1 Then

                    '=== sélectionne la couleur, le dégradé de fonds (selon les états) et paramétrage du dégradé de couleurs
                    If _CaptureSourisClic = True Then
                        If _AppliquerDegrade Then
                            ' The gradient spans the whole client rectangle, so Fond1 sits at the
                            ' starting edge and Fond2 at the opposite edge in the direction given
                            ' by _Degrade.
                            DegradeFond = New LinearGradientBrush(Me.ClientRectangle, _CouleurSourisClicFond1, _CouleurSourisClicFond2, _Degrade)
                        Else
                            BrosseFond = New SolidBrush(_CouleurSourisClicFond1)
                        End If
                        CouleurTexte = _CouleurSourisClicTexte
                        Stylo = New Pen(_CouleurSourisClicBordure)
                    ElseIf _CaptureSouris = True Then
                        If _AppliquerDegrade Then
                            DegradeFond = New LinearGradientBrush(Me.ClientRectangle, _CouleurSourisFond1, _CouleurSourisFond2, _Degrade)
                        Else
                            BrosseFond = New SolidBrush(_CouleurSourisFond1)
                        End If
                        CouleurTexte = _CouleurSourisTexte
                        Stylo = New Pen(_CouleurSourisBordure)
                    Else
                        If _Selection = True Then
                            If _AppliquerDegrade Then
                                DegradeFond = New LinearGradientBrush(Me.ClientRectangle, _CouleurSelectionFond1, _CouleurSelectionFond2, _Degrade)
                            Else
                                BrosseFond = New SolidBrush(_CouleurSelectionFond1)
                            End If
                            CouleurTexte = _CouleurSelectionTexte
                            Stylo = New Pen(_CouleurSelectionBordure)
                        Else
                            If _AppliquerDegrade Then
                                DegradeFond = New LinearGradientBrush(Me.ClientRectangle, _CouleurFond1, _CouleurFond2, _Degrade)
                            Else
                                BrosseFond = New SolidBrush(_CouleurFond1)
                            End If
                            ' Normal text uses the inherited ForeColor, while the other states
                            ' each have their own text colour.
                            CouleurTexte = Me.ForeColor

                            Stylo = New Pen(_CouleurBordure)
                        End If
                    End If

                    '=== applique le fond
                    If (_GraphicsPath.PointCount = 0) Then
                        ' Rebuilt lazily here after any Reset, so the outline matches the current
                        ' size, radius and corners.
                        CreerGraphicsPath()
                    End If

                    ' Tests the same flag that chose which brush was created above, so the brush
                    ' passed here is the one that is not Nothing.
                    If (_AppliquerDegrade = True) Then
                        e.Graphics.FillPath(DegradeFond, _GraphicsPath)
                    Else
                        e.Graphics.FillPath(BrosseFond, _GraphicsPath)
                    End If

                    ' The border is drawn after the fill so it stays visible over the edge of the
                    ' background.
                    e.Graphics.DrawPath(Stylo, _GraphicsPath)

                    ' Computed on every paint. recDessin comes back Empty when there is no Image.
                    ObtenirRectangleImageTexte(recDessin, recText)

                    If (recDessin <> Rectangle.Empty) Then
                        ' DrawImage scales the image into recDessin, so a large image is shrunk to
                        ' the square chosen in ObtenirRectangleImageTexte.
                        e.Graphics.DrawImage(Me.Image, recDessin)
                    End If

                    If (Me.Text <> "") Then
                        If (_UtiliserGdi = True) Then
                            ' EndEllipsis ends overflowing text with an ellipsis, WordBreak wraps
                            ' at word boundaries, and TextBoxControl lays text out the way an edit
                            ' control does.
                            tffFormat = TextFormatFlags.EndEllipsis Or TextFormatFlags.TextBoxControl Or TextFormatFlags.WordBreak
                            ' Each ContentAlignment maps to one vertical and one horizontal flag.
                            ' TextFormatFlags.Default is 0, meaning top and left, so the Left
                            ' cases add nothing horizontally.
                            Select Case MyBase.TextAlign
                                Case ContentAlignment.TopLeft : tffFormat = tffFormat Or TextFormatFlags.Top Or TextFormatFlags.Default
                                Case ContentAlignment.TopCenter : tffFormat = tffFormat Or TextFormatFlags.Top Or TextFormatFlags.HorizontalCenter
                                Case ContentAlignment.TopRight : tffFormat = tffFormat Or TextFormatFlags.Top Or TextFormatFlags.Right
                                Case ContentAlignment.MiddleLeft : tffFormat = tffFormat Or TextFormatFlags.VerticalCenter Or TextFormatFlags.Default
                                Case ContentAlignment.MiddleCenter : tffFormat = tffFormat Or TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter
                                Case ContentAlignment.MiddleRight : tffFormat = tffFormat Or TextFormatFlags.VerticalCenter Or TextFormatFlags.Right
                                Case ContentAlignment.BottomLeft : tffFormat = tffFormat Or TextFormatFlags.Bottom Or TextFormatFlags.Default
                                Case ContentAlignment.BottomCenter : tffFormat = tffFormat Or TextFormatFlags.Bottom Or TextFormatFlags.HorizontalCenter
                                Case ContentAlignment.BottomRight
                                    tffFormat = tffFormat Or TextFormatFlags.Bottom Or TextFormatFlags.Right

                            End Select

                            TextRenderer.DrawText(e.Graphics, Me.Text, Me.Font, recText, CouleurTexte, tffFormat)
                        Else
                            ' In the GDI+ branch, the same nine alignments map to Alignment
                            ' (horizontal) and LineAlignment (vertical). Near, Center and Far mean
                            ' left or top, middle, and right or bottom for left-to-right text.
                            sfFormat = New StringFormat()
                            ' Overflowing text is cut at a character boundary, with no ellipsis.
                            sfFormat.Trimming = StringTrimming.Character
                            'Vertical alignment
                            Select Case MyBase.TextAlign
                                Case ContentAlignment.TopLeft
                                    sfFormat.Alignment = StringAlignment.Near
                                    sfFormat.LineAlignment = StringAlignment.Near

                                Case ContentAlignment.TopCenter
                                    sfFormat.Alignment = StringAlignment.Center
                                    sfFormat.LineAlignment = StringAlignment.Near

                                Case ContentAlignment.TopRight
                                    sfFormat.Alignment = StringAlignment.Far
                                    sfFormat.LineAlignment = StringAlignment.Near

                                Case ContentAlignment.MiddleLeft
                                    sfFormat.Alignment = StringAlignment.Near
                                    sfFormat.LineAlignment = StringAlignment.Center

                                Case ContentAlignment.MiddleCenter
                                    sfFormat.Alignment = StringAlignment.Center
                                    sfFormat.LineAlignment = StringAlignment.Center

                                Case ContentAlignment.MiddleRight
                                    sfFormat.Alignment = StringAlignment.Far
                                    sfFormat.LineAlignment = StringAlignment.Center

                                Case ContentAlignment.BottomLeft
                                    sfFormat.Alignment = StringAlignment.Near
                                    sfFormat.LineAlignment = StringAlignment.Far

                                Case ContentAlignment.BottomCenter
                                    sfFormat.Alignment = StringAlignment.Center
                                    sfFormat.LineAlignment = StringAlignment.Far

                                Case ContentAlignment.BottomRight
                                    sfFormat.Alignment = StringAlignment.Far
                                    sfFormat.LineAlignment = StringAlignment.Far

                            End Select
                            ' Created only in this branch. It is disposed in Finally along with
                            ' the other GDI objects.
                            BrosseTexte = New SolidBrush(CouleurTexte)

                            e.Graphics.DrawString(Me.Text, Me.Font, BrosseTexte, recText, sfFormat)

                        End If
                    End If

                End If
            End If

        Catch ex As Exception

        Finally

            ' Each object is checked before disposal because only the branches actually taken
            ' create them, and an exception may stop painting before some are made.
            If Not sfFormat Is Nothing Then sfFormat.Dispose()
            If Not DegradeFond Is Nothing Then DegradeFond.Dispose()
            If Not BrosseFond Is Nothing Then BrosseFond.Dispose()
            If Not BrosseTexte Is Nothing Then BrosseTexte.Dispose()
            If Not Stylo Is Nothing Then Stylo.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Builds the outline clockwise from the top-left corner. Each corner flagged in _Arrondi gets
    ''' a 90-degree arc in a _Rayon by _Rayon box at that corner; otherwise a straight segment
    ''' starting at the corner is added. For a 100x30 client area with _Rayon = 15, the arc boxes
    ''' sit at (0,0), (84,0), (84,14) and (0,14), so each rounded corner has a visible radius of 7.5
    ''' pixels.
    ''' </summary>
    Private Sub CreerGraphicsPath()
        If ((_Arrondi And EnumArrondi.HautGauche) = EnumArrondi.HautGauche) Then
            ' An arc starting at 180 degrees and sweeping 90 runs from the left side of its box up
            ' to the top side, keeping the clockwise order.
            _GraphicsPath.AddArc(ClientRectangle.Left, ClientRectangle.Top, _Rayon, _Rayon, 180, 90)
        Else
            ' GDI+ joins each segment to the previous and next ones in the same figure with
            ' straight lines, so a square corner only needs a line that starts at the corner
            ' point.
            _GraphicsPath.AddLine(ClientRectangle.Left, ClientRectangle.Top, ClientRectangle.Right - 1 - _Rayon, ClientRectangle.Top)
        End If

        If ((_Arrondi And EnumArrondi.HautDroite) = EnumArrondi.HautDroite) Then
            ' Using Right - 1 and Bottom - 1 keeps the outline on the last pixel column and row
            ' inside the control, so the one-pixel border is not clipped.
            _GraphicsPath.AddArc(ClientRectangle.Right - 1 - _Rayon, ClientRectangle.Top, _Rayon, _Rayon, 270, 90)
        Else
            _GraphicsPath.AddLine(ClientRectangle.Right - 1, ClientRectangle.Top, ClientRectangle.Right - 1, ClientRectangle.Bottom - 1 - _Rayon)
        End If

        If ((_Arrondi And EnumArrondi.BasDroite) = EnumArrondi.BasDroite) Then
            _GraphicsPath.AddArc(ClientRectangle.Right - 1 - _Rayon, ClientRectangle.Bottom - 1 - _Rayon, _Rayon, _Rayon, 0, 90)
        Else
            _GraphicsPath.AddLine(ClientRectangle.Right - 1, ClientRectangle.Bottom - 1, ClientRectangle.Left + _Rayon, ClientRectangle.Bottom - 1)
        End If


        If ((_Arrondi And EnumArrondi.BasGauche) = EnumArrondi.BasGauche) Then
            _GraphicsPath.AddArc(ClientRectangle.Left, ClientRectangle.Bottom - 1 - _Rayon, _Rayon, _Rayon, 90, 90)
        Else
            _GraphicsPath.AddLine(ClientRectangle.Left, ClientRectangle.Bottom - 1, ClientRectangle.Left, ClientRectangle.Top + _Rayon)
        End If

        ' Closing joins the last point back to the first, giving one closed shape for both
        ' FillPath and DrawPath.
        _GraphicsPath.CloseFigure()
    End Sub

    ''' <summary>
    ''' Returns, through its ByRef arguments, the image rectangle (Empty when there is no Image) and
    ''' the text rectangle. Horizontally both stay inside an inset of _Rayon \ 2 from each side; the
    ''' image takes the left part and the text the rest.
    ''' </summary>
    Private Sub ObtenirRectangleImageTexte(ByRef RectangleImage As Rectangle, ByRef RectangleTexte As Rectangle)
        If (Me.Image IsNot Nothing) Then
            ' marge is the width left after the two half-radius insets, and Hauteur is the height
            ' left after MARGE_IMAGE above and below.
            Dim marge As Integer = Me.ClientRectangle.Width - _Rayon
            Dim Hauteur As Integer = Me.ClientRectangle.Height - MARGE_IMAGE * 2

            ' Example: a 100x30 control with _Rayon = 15 and a 16x16 image gives marge 85 and
            ' Hauteur 22. The image fits, so it is drawn at its own size at (7, 4), since (30 -
            ' 22) \ 2 = 4.
            If (marge > Me.Image.Width AndAlso Hauteur > Me.Image.Height) Then
                RectangleImage = New Rectangle(Me.ClientRectangle.X + _Rayon \ 2, (Me.ClientRectangle.Height - Hauteur) \ 2, Me.Image.Width, Me.Image.Height)
            ElseIf (marge > Hauteur) Then
                ' The image is too big but the area is wider than tall, so it is squeezed into a
                ' Hauteur-sized square. For example, a 64x64 image in the 100x30 control becomes
                ' 22x22 at (7, 4).
                RectangleImage = New Rectangle(Me.ClientRectangle.X + _Rayon \ 2, MARGE_IMAGE, Hauteur, Hauteur)
            Else
                ' On a narrow control, the square side is marge instead, centred vertically.
                RectangleImage = New Rectangle(Me.ClientRectangle.X + _Rayon \ 2, (Me.ClientRectangle.Height - marge) \ 2, marge, marge)
            End If

            If (Me.Text = "") Then
                ' With no text, the image is centred in the marge by Hauteur area. For the 16x16
                ' example the offsets are CInt(34.5) = 34, because CInt rounds halves to even, and
                ' 3, which moves the image to (41, 7).
                RectangleImage.Offset(CInt((marge - RectangleImage.Width) / 2), CInt((Hauteur - RectangleImage.Height) / 2))
            End If

            ' The text starts MARGE_IMAGE pixels right of the image and ends _Rayon \ 2 before the
            ' right edge. In the 16x16 example it spans x from 27 to 93.
            RectangleTexte = Rectangle.FromLTRB(RectangleImage.Right + MARGE_IMAGE, Me.ClientRectangle.Top, Me.ClientRectangle.Right - _Rayon \ 2, Me.ClientRectangle.Height)
        Else
            RectangleImage = Rectangle.Empty
            RectangleTexte = Rectangle.FromLTRB(Me.ClientRectangle.X + _Rayon \ 2, Me.ClientRectangle.Top, Me.ClientRectangle.Right - _Rayon \ 2, Me.ClientRectangle.Height)
        End If

        ' Moves the whole text rectangle 2 pixels down, both its top and its bottom.
        RectangleTexte.Offset(0, 2)
    End Sub

    Protected Overrides Sub OnLayout(ByVal levent As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(levent)

        ' Size changes arrive through layout, so the path is cleared and rebuilt to the new client
        ' size on the next paint.
        _GraphicsPath.Reset()
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        _CaptureSouris = True
        ' Applies Curseur only while the pointer is over the button.
        MyBase.Cursor = Curseur
        Me.Invalidate()
    End Sub


    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        _CaptureSouris = False
        ' Always resets to the default arrow, not to any cursor the control had before the pointer
        ' entered.
        MyBase.Cursor = Cursors.Default
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal mevent As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(mevent)
        ' The pressed state overrides hover and selection in OnPaint until MouseUp.
        _CaptureSourisClic = True
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal mevent As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(mevent)
        ' The hover flag is still set if the pointer remains inside, so the hover colours come
        ' back on release.
        _CaptureSourisClic = False
        Me.Invalidate()
    End Sub


End Class
End Namespace
