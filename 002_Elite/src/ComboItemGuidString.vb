''' <summary>
''' Pairs a Guid Id with display text for list controls. ToString returns only the text, so a
''' ComboBox shows Valeur while callers read the Guid from the selected item.
''' </summary>
Public Class ComboItemGuidString
  Private mId As Guid
  Private mValeur As String

  Public Sub New(ByVal Id As Guid, ByVal Valeur As String)
    mId = Id
    mValeur = Valeur
  End Sub

  Public Property Id() As Guid
    Get
      Return mId
    End Get
    Set(ByVal Value As Guid)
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
