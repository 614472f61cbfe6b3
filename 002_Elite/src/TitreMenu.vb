''' <summary>
''' Menu title bar with a pin label: a click flips the pinned state, which swaps the icon and shows
''' or hides the title, then raises PunaiseClick. Loading starts it pinned.
''' </summary>
Public Class TitreMenu
    Public Event PunaiseClick(ByVal PunaiseAncree As Boolean)

    Private mPunaiseAncree As Boolean

    Private Sub LabelPunaise_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelPunaise.Click
        ' The setter runs before the event, so handlers already see the new icon and title
        ' visibility.
        PunaiseAncree = Not PunaiseAncree
        RaiseEvent PunaiseClick(PunaiseAncree)
    End Sub

    Property PunaiseAncree() As Boolean
        Get
            PunaiseAncree = mPunaiseAncree
        End Get
        Set(ByVal value As Boolean)
            mPunaiseAncree = value
            If value = True Then
                LabelPunaise.Image = My.Resources.MenuFermer16x16
            Else
                LabelPunaise.Image = My.Resources.MenuOuvrir16x16
            End If
            LabelTitre.Visible = value
        End Set
    End Property
    Private Sub TitreMenuGauche_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PunaiseAncree = True
    End Sub
End Class
