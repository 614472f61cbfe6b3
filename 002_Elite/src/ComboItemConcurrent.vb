' Provides a combo item shown as Numero and Nom joined by " - " and carrying a Guid Id, plus a
' helper that turns what was typed into a combo box into a selected index.
Imports System.Windows.Forms

Public Class ComboItemConcurrent
  Public Id As Guid
  Public Numero As String
  Public Nom As String

  Public Sub New(ByVal Id As Guid, ByVal Numero As String, ByVal Nom As String)
    Me.Id = Id
    Me.Numero = Numero
    Me.Nom = Nom
  End Sub

  Public Overrides Function ToString() As String
    Return Numero + " - " + Nom
  End Function

  ''' <summary>
  ''' An existing selection is kept. With nothing selected, typed text without / or \ must equal a
  ''' whole item text such as "12 - Nom" (case ignored), while text containing either character
  ''' takes the first item starting with it. Empty text with no selection gives -1. SelectedIndex is
  ''' assigned only when it differs, which avoids a redundant change.
  ''' </summary>
  Public Shared Sub SelectionnerIndexConcurrent(ByVal cbConcurrent As ComboBox)
    Dim newSelectedIndex As Int32
    If cbConcurrent.Text <> "" OrElse cbConcurrent.SelectedIndex <> -1 Then
      If cbConcurrent.SelectedIndex = -1 Then
        If cbConcurrent.Text.IndexOfAny(New Char() {"/"c, "\"c}) = -1 Then
          newSelectedIndex = cbConcurrent.FindStringExact(cbConcurrent.Text)
        Else
          newSelectedIndex = cbConcurrent.FindString(cbConcurrent.Text)
        End If
      Else
        newSelectedIndex = cbConcurrent.SelectedIndex
      End If
    Else
      newSelectedIndex = -1
    End If
    If cbConcurrent.SelectedIndex <> newSelectedIndex Then
      cbConcurrent.SelectedIndex = newSelectedIndex
    End If
  End Sub

End Class
