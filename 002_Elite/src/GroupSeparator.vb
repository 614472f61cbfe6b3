''' <summary>
''' Titre de groupe dans une fenêtre de paramètres : une image facultative (ImageSeparator), le
''' texte (TextSeparator) puis une ligne horizontale jusqu'au bord droit du contrôle.
''' </summary>
Public Class GroupSeparator
    Inherits System.Windows.Forms.Control

    ' Espace entre l'image, le texte et la ligne
    Private Const ESPACE As Integer = 4

    Private _TextSeparator As String
    Private _ImageSeparator As System.Drawing.Image

    Public Sub New()
        MyBase.New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        SetStyle(ControlStyles.Selectable, False)
        TabStop = False
        _TextSeparator = ""
    End Sub

    Protected Overrides ReadOnly Property DefaultSize() As System.Drawing.Size
        Get
            Return New System.Drawing.Size(300, 26)
        End Get
    End Property

    ''' <summary>
    ''' Texte du titre.
    ''' </summary>
    Public Property TextSeparator() As String
        Get
            Return _TextSeparator
        End Get
        Set(ByVal value As String)
            _TextSeparator = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Image affichée devant le texte (Nothing : pas d'image).
    ''' </summary>
    Public Property ImageSeparator() As System.Drawing.Image
        Get
            Return _ImageSeparator
        End Get
        Set(ByVal value As System.Drawing.Image)
            _ImageSeparator = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim x As Integer = 0
        Dim Milieu As Integer = Height \ 2

        'Image, réduite à la hauteur du contrôle si elle est plus grande
        If _ImageSeparator IsNot Nothing Then
            Dim Largeur As Integer = _ImageSeparator.Width
            Dim Hauteur As Integer = _ImageSeparator.Height
            If Hauteur > Height AndAlso Hauteur > 0 Then
                Largeur = CInt(Largeur * Height / Hauteur)
                Hauteur = Height
            End If
            Dim Zone As New Rectangle(x, (Height - Hauteur) \ 2, Largeur, Hauteur)
            If Enabled Then
                e.Graphics.DrawImage(_ImageSeparator, Zone)
            Else
                Using ImageGrise As New Bitmap(_ImageSeparator, Largeur, Hauteur)
                    ControlPaint.DrawImageDisabled(e.Graphics, ImageGrise, Zone.X, Zone.Y, BackColor)
                End Using
            End If
            x += Largeur + ESPACE
        End If

        'Texte
        If Not String.IsNullOrEmpty(_TextSeparator) Then
            Dim Flags As TextFormatFlags = TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.NoPrefix Or TextFormatFlags.EndEllipsis
            Dim Couleur As Color = If(Enabled, ForeColor, SystemColors.GrayText)
            Dim TailleTexte As Size = TextRenderer.MeasureText(e.Graphics, _TextSeparator, Font, New Size(Integer.MaxValue, Height), Flags)
            Dim LargeurTexte As Integer = Math.Min(TailleTexte.Width, Math.Max(0, Width - x))
            TextRenderer.DrawText(e.Graphics, _TextSeparator, Font, New Rectangle(x, 0, LargeurTexte, Height), Couleur, Flags)
            x += LargeurTexte + ESPACE
        End If

        'Ligne gravée jusqu'au bord droit
        If x < Width Then
            Using CrayonSombre As New Pen(SystemColors.ControlDark), CrayonClair As New Pen(SystemColors.ControlLightLight)
                e.Graphics.DrawLine(CrayonSombre, x, Milieu, Width - 1, Milieu)
                e.Graphics.DrawLine(CrayonClair, x, Milieu + 1, Width - 1, Milieu + 1)
            End Using
        End If

        MyBase.OnPaint(e)
    End Sub

End Class
