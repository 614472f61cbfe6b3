' Provides a combo item pairing an Int32 Id with display text, plus factories that build fixed
' option lists whose labels are read from the language resources each time a list is built.
Imports System.Collections.Generic

Public Class ComboItemIntString
  Private mId As Int32
  Private mValeur As String

  Public Sub New(ByVal Id As Int32, ByVal Valeur As String)
    mId = Id
    mValeur = Valeur
  End Sub

  Public Property Id() As Int32
    Get
      Return mId
    End Get
    Set(ByVal Value As Int32)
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

#Region "Champs"

  ''' <summary>
  ''' Ids 0 to 9 equal each item's position. Entries 2 and 8 join two existing labels with a comma,
  ''' so their text depends on both resource strings.
  ''' </summary>
  Public Shared Function RetourneChampsModeleImpression() As ComboItemIntString()
    Dim list As New List(Of ComboItemIntString)
    With list
      .Add(New ComboItemIntString(0, My.Resources.lang.NomEvenement))
      .Add(New ComboItemIntString(1, My.Resources.lang.DateEvenement))
      .Add(New ComboItemIntString(2, My.Resources.lang.NomEvenement & ", " & My.Resources.lang.DateEvenement))
      .Add(New ComboItemIntString(3, My.Resources.lang.NomDossier))
      .Add(New ComboItemIntString(4, My.Resources.lang.DescriptionDossier))
      .Add(New ComboItemIntString(5, My.Resources.lang.NomCircuit))
      .Add(New ComboItemIntString(6, My.Resources.lang.NomCourse))
      .Add(New ComboItemIntString(7, My.Resources.lang.DateCourse))
      .Add(New ComboItemIntString(8, My.Resources.lang.NomCourse & ", " & My.Resources.lang.DateCourse))
      .Add(New ComboItemIntString(9, My.Resources.lang.TypeImpression))
    End With
    ' ToArray gives a new array and every call creates new items, so callers may change the result
    ' without affecting other lists.
    Return list.ToArray
  End Function
  ''' <summary>
  ''' Each Id is the ConversionHeure.PrecisionTemps value of its item, the same as its index.
  ''' </summary>
  Public Shared Function RetourneChampsPrecisionTemps() As ComboItemIntString()
    Dim list As New List(Of ComboItemIntString)
    With list
      .Add(New ComboItemIntString(0, My.Resources.lang.Millieme))
      .Add(New ComboItemIntString(1, My.Resources.lang.Centieme))
      .Add(New ComboItemIntString(2, My.Resources.lang.Dixieme))
      .Add(New ComboItemIntString(3, My.Resources.lang.Seconde))
      ' Entries 4 to 6 reuse the labels of entries 1 to 3 with the Arrondi text in parentheses, so
      ' each pair differs on screen only by that suffix.
      .Add(New ComboItemIntString(4, My.Resources.lang.Centieme + " (" + My.Resources.lang.Arrondi + ")"))
      .Add(New ComboItemIntString(5, My.Resources.lang.Dixieme + " (" + My.Resources.lang.Arrondi + ")"))
      .Add(New ComboItemIntString(6, My.Resources.lang.Seconde + " (" + My.Resources.lang.Arrondi + ")"))
    End With
    Return list.ToArray
  End Function

#End Region

End Class
