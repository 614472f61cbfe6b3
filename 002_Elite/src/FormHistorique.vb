''' <summary>
''' Historique d'une course (drapeau jaune, messages, actions) : ses lignes, en lecture seule.
''' </summary>
Public Class FormHistorique
    Inherits Form

    Friend ReadOnly txtHistorique As New TextBox

    Public Sub New(ByVal Titre As String, ByVal Lignes As IEnumerable(Of String))
        Me.Text = Titre
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        Me.ShowInTaskbar = False
        Me.Size = New Size(600, 400)

        txtHistorique.Dock = DockStyle.Fill
        txtHistorique.Multiline = True
        txtHistorique.ReadOnly = True
        txtHistorique.ScrollBars = ScrollBars.Both
        txtHistorique.WordWrap = False
        txtHistorique.Font = New Font(FontFamily.GenericMonospace, 9)
        txtHistorique.Lines = Lignes.ToArray
        Me.Controls.Add(txtHistorique)
    End Sub

End Class
