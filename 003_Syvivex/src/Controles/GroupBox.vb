' A Panel that paints its own frame: a border made of chosen sides, each corner optionally
' rounded, with a title of an optional icon and text set over the top edge. Properties that change
' the border's shape reset the cached _GraphicsPath and invalidate, and OnLayout does the same
' when the size changes. OnPaint measures and places the icon and text, rebuilds the path through
' CreerGraphicsPath only when it is empty, and draws it. It then fills the title's rectangle with
' the background colour to mask the line behind it, and draws the icon and the text with either
' TextRenderer (GDI) or Graphics.DrawString (GDI+).
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Windows.Forms

Namespace MyControls

    Public Class GroupBox
        Inherits Panel

        ' ------------------------- PROPRIETES -------------------------

#Region "PROPRIETES PERSONNALISEES"

        ' Variables
        Private _Image As Image
        ''' <summary>
        ''' Computed from _Image whenever Image is set and drawn in its place while the control is
        ''' disabled.
        ''' </summary>
        Private _ImageGris As Image
        Private _Text As String
        Private _CouleurBordure As Color
        Private _EmplacementTexte As EnumEmplacementTexte
        Private _TexteSurDeuxLignes As Boolean
        Private _GraphicsPath As GraphicsPath               ' Chemin de la bordure
        Private _Rayon As Integer                           ' Rayon des coins arrondis
        Private _Arrondi As EnumArrondi
        Private _Bordure As EnumBordure
        Private _UtiliserGdi As Boolean                     ' Méthode d'affichage : GDI (True) ou GDI+ (False)
        Private _CalculerPadding As Boolean                 ' Variable provisoire

        ' Texte
        <Browsable(True)> _
        Public Overrides Property Text() As String
            Get
                Return _Text
            End Get
            Set(ByVal value As String)
                _Text = value
                ' The title's height sets the Y of the top border, so the path must be rebuilt on
                ' the next paint.
                _GraphicsPath.Reset()
                Invalidate()
            End Set
        End Property
        ' Image
        Public Property Image() As Image
            Get
                Return _Image
            End Get
            Set(ByVal Value As Image)
                _Image = Value
                If _Image IsNot Nothing Then
                    ' The grey copy is made once here rather than on every paint.
                    _ImageGris = Fonctions.Image.ConvertirNiveauGris(_Image)
                Else
                    _ImageGris = Nothing
                End If
                ' The icon's height can move the top border just like the text, hence the path
                ' reset.
                _GraphicsPath.Reset()
                Invalidate()
            End Set
        End Property
        ' Couleur de la bordure
        Public Property CouleurBordure() As Color
            Get
                Return _CouleurBordure
            End Get
            Set(ByVal value As Color)
                _CouleurBordure = value
                ' Colour is applied by the pen at draw time and is not part of the path, so only a
                ' repaint is needed.
                Invalidate()
            End Set
        End Property
        ' Rayon
        Public Property Rayon() As Integer
            Get
                Return _Rayon
            End Get
            Set(ByVal value As Integer)
                _Rayon = value
                _GraphicsPath.Reset()
                Invalidate()
            End Set
        End Property
        ' Arrondi
        Public Property Arrondi() As EnumArrondi
            Get
                Return _Arrondi
            End Get
            Set(ByVal value As EnumArrondi)
                _Arrondi = value
                _GraphicsPath.Reset()
                Invalidate()
            End Set
        End Property
        ' Emplacement de la bordure
        Public Property Bordure() As EnumBordure
            Get
                Return _Bordure
            End Get
            Set(ByVal value As EnumBordure)
                _Bordure = value
                _GraphicsPath.Reset()
                Invalidate()
            End Set
        End Property
        ' Emplacement du texte
        Public Property EmplacementTexte() As EnumEmplacementTexte
            Get
                Return _EmplacementTexte
            End Get
            Set(ByVal value As EnumEmplacementTexte)
                ' Only the title's X moves, which the path does not depend on, so the path is
                ' kept.
                _EmplacementTexte = value
                Invalidate()
            End Set
        End Property
        ' Texte sur deux lignes
        Public Property TexteSurDeuxLignes() As Boolean
            Get
                Return _TexteSurDeuxLignes
            End Get
            Set(ByVal value As Boolean)
                _TexteSurDeuxLignes = value
                ' Switching to two lines changes the title height and thus the top border's Y.
                _GraphicsPath.Reset()
                Invalidate()
            End Set
        End Property

        ' Double-buffer
        Public Overloads Property DoubleBuffered() As Boolean
            Get
                Return MyBase.DoubleBuffered
            End Get
            Set(ByVal value As Boolean)
                MyBase.DoubleBuffered = value
            End Set
        End Property
        ' Méthode d'affichage : GDI (True) ou GDI+ (False)
        Public Property UtiliserGDI() As Boolean
            Get
                Return _UtiliserGdi
            End Get
            Set(ByVal value As Boolean)
                _UtiliserGdi = value
                Invalidate()
            End Set
        End Property


        ' Enumération des arrondis
        <Flags()> _
        Public Enum EnumArrondi
            ''' <summary>
            ''' Flags that combine with Or; Tous (15) sets all four corner bits, and a corner is
            ''' rounded only when its bit is set and Rayon is not 0.
            ''' </summary>
            Aucun = 0
            HautGauche = 1
            HautDroite = 2
            BasDroite = 4
            BasGauche = 8
            Tous = 15
        End Enum

        ' Enumération des bordures
        <Flags()> _
        Public Enum EnumBordure
            ''' <summary>
            ''' Each side is drawn only if its bit is set; the default Haut gives a single line
            ''' under the title.
            ''' </summary>
            Aucun = 0
            Haut = 1
            Bas = 2
            Gauche = 4
            Droite = 8
            Tous = 15
        End Enum

        ' Enumération de l'emplacement du texte
        Public Enum EnumEmplacementTexte
            ''' <summary>
            ''' Horizontal placement of the icon-and-text block inside the title band.
            ''' </summary>
            Gauche = 0
            Centre = 1
            Droite = 2
        End Enum

#End Region

        ' ------------------------- INITIALISATION -------------------------

#Region "INSTANCIATION"

        Public Sub New()

            ' Drawing is not double-buffered by default; the DoubleBuffered property below lets
            ' callers switch it on.
            MyBase.DoubleBuffered = False
            _Image = Nothing
            _ImageGris = Nothing
            _Text = "GroupBox"
            _EmplacementTexte = EnumEmplacementTexte.Gauche
            _TexteSurDeuxLignes = False
            _CouleurBordure = Color.Gray
            _Arrondi = EnumArrondi.Aucun
            _Bordure = EnumBordure.Haut
            _GraphicsPath = New GraphicsPath
            _Rayon = 0
            _UtiliserGdi = True
            ' Keeps child controls clear of the title band and the border: 20 left, 28 top, 12
            ' right, 0 bottom.
            Padding = New Padding(20, 28, 12, 0)

        End Sub

#End Region

        ' ------------------------- EVENEMENTS -------------------------

#Region "EVENEMENTS"

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            ' reset the path when the layout changes
            MyBase.OnLayout(levent)
            ' The path uses ClientRectangle coordinates, so any resize must rebuild it.
            _GraphicsPath.Reset()
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim rectImg, rectTexte, rectFond As Rectangle
            Dim sf As StringFormat = Nothing
            Dim tf As TextFormatFlags
            Dim bgBrush As SolidBrush = Nothing
            Dim TextSize As SizeF
            Dim imgOrigin As Image
            Dim p As Pen = Nothing

            Try
                ' Nothing is drawn for a control 1 px wide or high or smaller.
                If Width > 1 AndAlso Height > 1 Then

                    ' init
                    Dim bgColor As Color
                    If BackColor = Color.Transparent Then
                        ' A transparent background is replaced by the parent's colour, because the
                        ' same colour is later used to mask the border under the title.
                        bgColor = Parent.BackColor
                    Else
                        bgColor = BackColor
                    End If
                    e.Graphics.Clear(bgColor)
                    e.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
                    e.Graphics.SmoothingMode = SmoothingMode.HighQuality

                    ' A disabled control shows the grey copy of the icon.
                    If Enabled Then
                        imgOrigin = _Image
                    Else
                        imgOrigin = _ImageGris
                    End If
                    rectImg = Rectangle.Empty
                    rectTexte = Rectangle.Empty

                    ' Dimensionnement de l'image
                    If imgOrigin IsNot Nothing Then
                        ' The longer side is capped at 32 px and the other side is scaled to keep
                        ' the aspect ratio, e.g. 64×48 gives 32×24 and 16×40 gives 13×32, while
                        ' 20×10 stays 20×10.
                        If imgOrigin.Width > imgOrigin.Height Then
                            rectImg.Width = Math.Min(32, imgOrigin.Width)
                            rectImg.Height = CInt(imgOrigin.Height / imgOrigin.Width * rectImg.Width)
                        Else
                            rectImg.Height = Math.Min(32, imgOrigin.Height)
                            rectImg.Width = CInt(imgOrigin.Width / imgOrigin.Height * rectImg.Height)
                        End If
                    End If

                    ' Marge gauche
                    Dim MargeGauche As Integer
                    ' The title is inset from the left only when a left side is drawn, so it
                    ' clears that line and any rounded corner.
                    If (_Bordure And EnumBordure.Gauche) <> EnumBordure.Gauche Then
                        MargeGauche = 0
                    Else
                        ' Rayon 20 gives 20\2+5 = 15; Rayon 0 or less gives 5.
                        MargeGauche = Math.Max(Rayon \ 2 + 5, 5)
                    End If

                    ' Texte
                    Dim rectMesure As Size

                    If _TexteSurDeuxLignes = False Then
                        ' Room for the text: the client width minus the margin on both sides and
                        ' the icon, e.g. 200 − 10 − 16 = 174, with one line of height.
                        rectMesure = New Size(ClientRectangle.Width - MargeGauche * 2 - rectImg.Width, FontHeight)
                    Else
                        rectMesure = New Size(ClientRectangle.Width - MargeGauche * 2 - rectImg.Width, FontHeight * 2)
                    End If

                    If Text <> "" Then
                        ' Text is measured with the same engine and flags that draw it, so the
                        ' measured size matches the drawn one.
                        If _UtiliserGdi Then
                            tf = TextFormatFlags.HorizontalCenter Or TextFormatFlags.TextBoxControl _
                                    Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis
                            TextSize = TextRenderer.MeasureText(_Text, Font, rectMesure, tf)
                        Else
                            sf = New StringFormat
                            sf.Trimming = StringTrimming.Character
                            sf.Alignment = StringAlignment.Center
                            sf.LineAlignment = StringAlignment.Center
                            TextSize = e.Graphics.MeasureString(_Text, Font, rectMesure, sf)
                        End If

                        ' Width is capped at the available room. In one-line mode the height is
                        ' the measured height up to two font lines; in two-line mode it is always
                        ' two lines.
                        rectTexte.Width = Math.Min(CInt(TextSize.Width), rectMesure.Width)
                        If _TexteSurDeuxLignes = False Then
                            rectTexte.Height = Math.Min(CInt(TextSize.Height), FontHeight * 2)
                        Else
                            rectTexte.Height = FontHeight * 2
                        End If
                    End If

                    ' placing the text and the icon
                    rectMesure.Width -= rectTexte.Width
                    ' After the subtraction above, rectMesure.Width is the space left over. For
                    ' example, width 200, margin 5, icon 16 and text 60 leave 114. Centre puts the
                    ' icon at X = 5 + 57 = 62. Droite puts it at X = 5 + 114 = 119, so the block
                    ' ends at 195.
                    If _EmplacementTexte = EnumEmplacementTexte.Gauche Then
                        rectImg.X = MargeGauche
                    ElseIf _EmplacementTexte = EnumEmplacementTexte.Centre Then
                        ' Centre splits the leftover width equally on both sides of the block.
                        rectImg.X = MargeGauche + rectMesure.Width \ 2
                    ElseIf _EmplacementTexte = EnumEmplacementTexte.Droite Then
                        rectImg.X = MargeGauche + rectMesure.Width
                    End If
                    If imgOrigin IsNot Nothing Then
                        ' The shorter of the icon and the title is centred vertically on the
                        ' taller one.
                        rectImg.Y = Math.Max(0, (rectTexte.Height - rectImg.Height) \ 2)
                        ' The text starts where the icon ends.
                        rectTexte.Location = New Point(rectImg.Right, Math.Max(0, (rectImg.Height - rectTexte.Height) \ 2))
                    Else
                        ' Without an icon rectImg.Width is 0, so the text starts at the X chosen
                        ' above.
                        rectTexte.Location = New Point(rectImg.Right, 0)
                    End If

                    ' creer le chemin de la bordure
                    If _GraphicsPath.PointCount = 0 Then CreerGraphicsPath(Math.Max(rectImg.Height \ 2, rectTexte.Height \ 2))

                    ' draw path
                    p = New Pen(_CouleurBordure)
                    ' The path was rebuilt just above only if a reset had emptied it. Its top edge
                    ' sits at half the taller of icon and title, e.g. a 30 px title puts it at y =
                    ' 15, so the line runs through the title's middle.
                    e.Graphics.DrawPath(p, _GraphicsPath)

                    ' draw text background and icon
                    bgBrush = New SolidBrush(bgColor)
                    ' Painting the title area in the background colour erases the part of the
                    ' border line that passes behind the icon and text.
                    rectFond = Rectangle.Union(rectImg, rectTexte)
                    If _Image IsNot Nothing Then
                        ' When an image is set the mask starts 3 px further left, leaving a gap
                        ' between the line and the icon.
                        rectFond.X -= 3
                        rectFond.Width += 3
                    End If
                    e.Graphics.FillRectangle(bgBrush, rectFond)
                    If imgOrigin IsNot Nothing Then e.Graphics.DrawImage(imgOrigin, rectImg)

                    ' draw text
                    If Text <> "" Then
                        If _UtiliserGdi Then
                            tf = TextFormatFlags.HorizontalCenter Or _
                              TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.WordBreak Or TextFormatFlags.TextBoxControl
                            ' The flags match those used for measuring, so wrapping and ellipsis
                            ' fall inside rectTexte.
                            TextRenderer.DrawText(e.Graphics, Text, Font, rectTexte, ForeColor, tf)
                        Else
                            ' crée le format pour l'affichage
                            sf = New StringFormat()
                            sf.Trimming = StringTrimming.Character
                            sf.Alignment = StringAlignment.Near
                            sf.LineAlignment = StringAlignment.Center

                            ' draws the text
                            bgBrush.Dispose()
                            ' The background brush is no longer needed, so it is replaced by the
                            ' text brush; Finally then disposes whichever brush bgBrush holds.
                            bgBrush = New SolidBrush(ForeColor)
                            e.Graphics.DrawString(Text, Font, bgBrush, rectTexte, sf)
                        End If
                    End If

                End If
            Catch Exc As Exception

            Finally
                ' dispose objects
                If sf IsNot Nothing Then sf.Dispose()
                ' Objects are created only on some paths, so each one is disposed only if it
                ' exists.
                If bgBrush IsNot Nothing Then bgBrush.Dispose()
                If p IsNot Nothing Then p.Dispose()
            End Try

            ' Called after the custom drawing and outside the Try, so Paint subscribers still run
            ' and draw on top.
            MyBase.OnPaint(e)

        End Sub

#End Region

        ' ------------------------- OUTILS -------------------------

#Region "OUTILS"

        ' creates the path for the border
        Private Sub CreerGraphicsPath(ByVal CoordonneeHaut As Integer)
            ' variables
            Dim MoitieRayon As Integer = _Rayon \ 2

            ' top line
            If (EnumBordure.Haut And _Bordure) = EnumBordure.Haut Then
                ' top left arc
                If (EnumArrondi.HautGauche And _Arrondi) = EnumArrondi.HautGauche AndAlso _Rayon <> 0 Then
                    ' Sides are added clockwise (top, right, bottom, left), each preceded by the
                    ' arc of the corner where it starts. An arc box is Rayon×Rayon, so the corner
                    ' reaches Rayon\2 along each side, e.g. with Rayon 20 the top-left arc ends at
                    ' x = Left + 10 where the top line begins.
                    _GraphicsPath.AddArc(ClientRectangle.Left, CoordonneeHaut, _Rayon, _Rayon, 180, 90)
                End If
                ' top line
                If (EnumArrondi.HautDroite And _Arrondi) = EnumArrondi.HautDroite AndAlso _Rayon <> 0 Then
                    ' The line stops Rayon\2 short of the right edge, where the top-right arc (box
                    ' starting at Right − 1 − Rayon) begins.
                    _GraphicsPath.AddLine(ClientRectangle.Left + DecalageCoin(EnumArrondi.HautGauche), CoordonneeHaut, _
                    ClientRectangle.Right - MoitieRayon - 1, CoordonneeHaut)
                Else
                    _GraphicsPath.AddLine(ClientRectangle.Left + DecalageCoin(EnumArrondi.HautGauche), CoordonneeHaut, _
                    ClientRectangle.Right - 1, CoordonneeHaut)
                End If
            End If

            ' right line
            If (EnumBordure.Droite And _Bordure) = EnumBordure.Droite Then
                ' Without a top side a new figure is started, so this side is not joined by a
                ' connecting line to an earlier point.
                If (EnumBordure.Haut And _Bordure) <> EnumBordure.Haut Then _GraphicsPath.StartFigure()
                ' top right arc
                If (EnumArrondi.HautDroite And _Arrondi) = EnumArrondi.HautDroite AndAlso _Rayon <> 0 Then
                    ' A sweep of 270° to 360° ends on the right edge at CoordonneeHaut + Rayon\2,
                    ' where the right line resumes.
                    _GraphicsPath.AddArc(ClientRectangle.Right - 1 - _Rayon, CoordonneeHaut, _Rayon, _Rayon, 270, 90)
                End If
                ' right line
                If (EnumArrondi.BasDroite And _Arrondi) = EnumArrondi.BasDroite AndAlso _Rayon <> 0 Then
                    ' The right line ends Rayon\2 above the bottom, where the bottom-right arc
                    ' starts.
                    _GraphicsPath.AddLine(ClientRectangle.Right - 1, CoordonneeHaut + DecalageCoin(EnumArrondi.HautDroite), ClientRectangle.Right - 1, ClientRectangle.Bottom - 1 - MoitieRayon)
                Else
                    _GraphicsPath.AddLine(ClientRectangle.Right - 1, CoordonneeHaut + DecalageCoin(EnumArrondi.HautDroite), ClientRectangle.Right - 1, ClientRectangle.Bottom - 1)
                End If
            End If

            ' bottom line
            If (EnumBordure.Bas And _Bordure) = EnumBordure.Bas Then
                ' When the right side is missing, a new figure stops a diagonal line from joining
                ' the end of the top side to this side.
                If (EnumBordure.Droite And _Bordure) <> EnumBordure.Droite Then _GraphicsPath.StartFigure()
                ' bottom right corner
                If (EnumArrondi.BasDroite And _Arrondi) = EnumArrondi.BasDroite AndAlso _Rayon <> 0 Then
                    ' A sweep of 0° to 90° runs from the right edge to the bottom edge.
                    _GraphicsPath.AddArc(ClientRectangle.Right - 1 - _Rayon, ClientRectangle.Bottom - 1 - _Rayon, _Rayon, _Rayon, 0, 90)
                End If
                ' bas line
                If (EnumArrondi.BasGauche And _Arrondi) = EnumArrondi.BasGauche AndAlso _Rayon <> 0 Then
                    ' The bottom line stops Rayon\2 from the left, where the bottom-left arc
                    ' begins.
                    _GraphicsPath.AddLine(ClientRectangle.Right - 1 - DecalageCoin(EnumArrondi.BasDroite), ClientRectangle.Bottom - 1, ClientRectangle.Left + MoitieRayon, ClientRectangle.Bottom - 1)
                Else
                    _GraphicsPath.AddLine(ClientRectangle.Right - 1 - DecalageCoin(EnumArrondi.BasDroite), ClientRectangle.Bottom - 1, ClientRectangle.Left, ClientRectangle.Bottom - 1)
                End If
            End If

            ' left line
            If (EnumBordure.Gauche And _Bordure) = EnumBordure.Gauche Then
                ' A new figure is needed when no bottom side precedes this one.
                If (EnumBordure.Bas And _Bordure) <> EnumBordure.Bas Then _GraphicsPath.StartFigure()
                'bottom left corner
                If (EnumArrondi.BasGauche And _Arrondi) = EnumArrondi.BasGauche AndAlso _Rayon <> 0 Then
                    ' A sweep of 90° to 180° runs from the bottom edge to the left edge.
                    _GraphicsPath.AddArc(ClientRectangle.Left, ClientRectangle.Bottom - 1 - _Rayon, _Rayon, _Rayon, 90, 90)
                End If
                ' left line
                If (EnumArrondi.HautGauche And _Arrondi) = EnumArrondi.HautGauche AndAlso _Rayon <> 0 Then
                    ' The left line stops at the top-left arc's start, Rayon\2 below the top edge;
                    ' the path is left open there.
                    _GraphicsPath.AddLine(ClientRectangle.Left, ClientRectangle.Bottom - 1 - DecalageCoin(EnumArrondi.BasGauche), ClientRectangle.Left, CoordonneeHaut + MoitieRayon)
                Else
                    _GraphicsPath.AddLine(ClientRectangle.Left, ClientRectangle.Bottom - 1 - DecalageCoin(EnumArrondi.BasGauche), ClientRectangle.Left, CoordonneeHaut)
                End If
            End If
        End Sub

        ' offset taken by a corner: half the radius when it is rounded, else 0
        Private Function DecalageCoin(ByVal Coin As EnumArrondi) As Integer
            ' A corner takes Rayon\2 only when its bit is set in Arrondi and Rayon is not 0, e.g.
            ' Rayon 15 gives 7.
            If (Coin And _Arrondi) = Coin AndAlso _Rayon <> 0 Then Return _Rayon \ 2
            Return 0
        End Function

#End Region

    End Class

End Namespace
