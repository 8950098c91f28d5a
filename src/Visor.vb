''' <summary>
''' Form that takes Tablero's icon and closes on a PbCard click or key release.
''' </summary>
Public Class Visor

    Private Sub Visor_Load(sender As Object, e As EventArgs) Handles Me.Load
        Icon = Tablero.Icon
        PbCard.Focus()
    End Sub

    Private Sub PbCard_Click(sender As Object, e As EventArgs) Handles PbCard.Click
        Close()
    End Sub

    ''' <summary>
    ''' The key is never inspected, so any key closes the form.
    ''' </summary>
    Private Sub Visor_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        Close()
    End Sub
End Class
