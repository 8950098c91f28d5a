''' <summary>
''' Each button toggles only its own submenu's visibility, leaving the other submenu as it was.
''' </summary>
Public Class Probes

    Private Sub BtnSpread_Click(sender As Object, e As EventArgs) Handles BtnSpread.Click
        ' Each click inverts the current state, so repeated clicks alternate between shown and
        ' hidden.
        SubMenuSpread.Visible = Not (SubMenuSpread.Visible)
    End Sub

    Private Sub BtnDeck_Click(sender As Object, e As EventArgs) Handles BtnDeck.Click
        SubMenuDeck.Visible = Not (SubMenuDeck.Visible)
    End Sub
End Class
