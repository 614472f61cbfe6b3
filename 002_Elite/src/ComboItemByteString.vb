''' <summary>
''' Pairs a Byte Id with display text for list controls. ToString returns only the text, so a
''' ComboBox shows Valeur while callers read Id from the selected item.
''' </summary>
Public Class ComboItemByteString
  Private mId As Byte
  Private mValeur As String

  Public Sub New(ByVal Id As Byte, ByVal Valeur As String)
    mId = Id
    mValeur = Valeur
  End Sub

  Public Property Id() As Byte
    Get
      Return mId
    End Get
    Set(ByVal Value As Byte)
      mId = Value
    End Set
  End Property
  Public Property Valeur() As String
    Get
      Return mValeur
    End Get
    Set(ByVal Value As String)
      mValeur = Value
    End Set
  End Property

  Public Overrides Function ToString() As String
    Return mValeur
  End Function

End Class
