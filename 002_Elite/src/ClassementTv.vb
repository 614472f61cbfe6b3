' Holds the layout of a paged table display as one object graph that XmlSerializer can write and
' read: line and page settings, a top and a bottom panel each with colours, a label and a picture,
' and a grid whose header and odd/even row templates each pair a font with colours. Colours and
' bitmaps are not written directly. Each is kept in a private field hidden from XML and mirrored
' by an integer or byte-array property that converts on every get and set.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports System.IO


<Serializable()> Public Class ClassementTv
  Public NombreLignes As Int32 = 20
  Public PageDebut As Int32 = 1
  Public PageFin As Int32 = 2
  Public DureePremierePage As Int32 = 20
  Public DureeAutrePage As Int32 = 15
  Public AfficherDeuxColonnes As Boolean = False


  Public PanneauHaut As New ClassementTvCouleur
  Public PanneauHautTexte As New ClassementTvLabel
  Public PanneauHautImage As New ClassementTvImage

  Public Grille As New ClassementTvCouleur
  Public ColonnesEntete As New ClassementTvModele
  Public LigneImpaire As New ClassementTvModele
  Public LignePaire As New ClassementTvModele
  ''' <summary>
  ''' Both arrays start as Nothing and only callers fill them, so code that reads them must allow
  ''' for Nothing before the first assignment.
  ''' </summary>
  Public Colonnes As ClassementTvColonne() = Nothing
  Public Lignes As ClassementTvLigne() = Nothing

  Public PanneauBas As New ClassementTvCouleur
  Public PanneauBasTexte As New ClassementTvLabel
  Public PanneauBasImage As New ClassementTvImage
End Class

<Serializable()> Public Class ClassementTvPolice
  Public Nom As String = "Microsoft Sans Serif"
  Public Style As Int32 = 0
  Public Taille As Int32 = 16
End Class

<Serializable()> Public Class ClassementTvColonne
  Public Texte As String = ""
  Public Alignement As Int32 = 16
  Public Largeur As Int32 = 100
End Class

<Serializable()> Public Class ClassementTvModele
  Public Police As New ClassementTvPolice
  Public Couleurs As New ClassementTvCouleur
End Class

<Serializable()> Public Class ClassementTvCellule
  Public Texte As String = ""
  Public Couleurs As New ClassementTvCouleur
End Class

<Serializable()> Public Class ClassementTvLigne
  Public Colonne As ClassementTvCellule() = Nothing

  ''' <summary>
  ''' This parameterless constructor leaves Colonne as Nothing. XmlSerializer needs it to create
  ''' rows when reading, and it then fills Colonne from the XML.
  ''' </summary>
  Public Sub New()
  End Sub
  ''' <summary>
  ''' Creates one new cell per column, so no slot is Nothing. For example, 3 gives Colonne(0..2),
  ''' while 0 gives ReDim Colonne(-1), which is an empty array, and the loop then does not run.
  ''' </summary>
  Public Sub New(ByVal NombreColonnes As Int32)
    ReDim Colonne(NombreColonnes - 1)
    For i As Int32 = 0 To Colonne.Length - 1
      Colonne(i) = New ClassementTvCellule
    Next
  End Sub

End Class

<Serializable()> Public Class ClassementTvCouleur
  Private _CouleurFond As Color = Color.Black
  <XmlIgnore()> Public Property CouleurFond() As Color
    Get
      Return _CouleurFond
    End Get
    Set(ByVal value As Color)
      _CouleurFond = value
    End Set
  End Property
  ''' <summary>
  ''' Written to XML under the element name CouleurFond as a 32-bit ARGB value. Reading it rebuilds
  ''' the colour with Color.FromArgb, so a named colour comes back unnamed, and comparing it with =
  ''' against Color.Black gives False even though the components match.
  ''' </summary>
  <XmlElement("CouleurFond")> Public Property CouleurFondInt() As Int32
    Get
      Return _CouleurFond.ToArgb
    End Get
    Set(ByVal Value As Int32)
      _CouleurFond = Color.FromArgb(Value)
    End Set
  End Property

  Private _CouleurTexte As Color = Color.White
  <XmlIgnore()> Public Property CouleurTexte() As Color
    Get
      Return _CouleurTexte
    End Get
    Set(ByVal value As Color)
      _CouleurTexte = value
    End Set
  End Property
  <XmlElement("CouleurTexte")> Public Property CouleurTexteInt() As Int32
    Get
      Return _CouleurTexte.ToArgb
    End Get
    Set(ByVal Value As Int32)
      _CouleurTexte = Color.FromArgb(Value)
    End Set
  End Property
End Class

<Serializable()> Public Class ClassementTvImage

  Private _Image As Bitmap
  <XmlIgnore()> Public Property Image() As Bitmap
    Get
      Return _Image
    End Get
    Set(ByVal value As Bitmap)
      _Image = value
    End Set
  End Property
  ''' <summary>
  ''' This is the serialized form of the picture. Each get re-encodes the bitmap as JPEG into a new
  ''' array, whatever format it was loaded from, so a saved and reloaded image holds JPEG-compressed
  ''' pixels. Nothing stays Nothing in both directions.
  ''' </summary>
  <XmlElement("Image")> Public Property ImageByte() As Byte()
    Get
      'Sauvegarder Bitmap dans Array de bytes
      If _Image IsNot Nothing Then
        Using ms As New MemoryStream
          _Image.Save(ms, ImageFormat.Jpeg)
          Return ms.ToArray
        End Using
      Else
        Return Nothing
      End If

    End Get
    Set(ByVal Value As Byte())
      'Sauvegarder Array de bytes dans Bitmap
      If Value IsNot Nothing Then
        Using ms As New MemoryStream(Value)
          ' A bitmap needs its stream for as long as it lives, so the copy is kept instead.
          Using ImageLue As New Bitmap(ms)
            _Image = New Bitmap(ImageLue)
          End Using
        End Using
      Else
        _Image = Nothing
      End If
    End Set
  End Property

  Public Position As Point
  Public Taille As Size
  Public ModeImage As Int32
End Class
