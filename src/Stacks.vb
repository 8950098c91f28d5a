''' <summary>
''' Dialog for choosing one of three stacks, left, center or right, or closing without a choice. A
''' click only sets Mount and Result and starts Timer1, which fades the form out and then hands
''' Result to DialogResult, so the dialog closes once the fade ends. Mouse hover and keyboard focus
''' share one green-border highlight, tracked through Highlighted.
''' </summary>
Public Class Stacks

    ''' <summary>
    ''' Left, center and right give 0, 1 and 2; -1 means closed without choosing.
    ''' </summary>
    Public Mount As Integer = -1
    ''' <summary>
    ''' Held back until the fade ends, because setting DialogResult closes the form.
    ''' </summary>
    Dim Result As DialogResult
    Dim Highlighted As Button

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Mount = -1
        Timer1.Start()
        Result = DialogResult.Cancel
    End Sub

    Private Sub SelectMount_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = Tablero.Icon
        Me.LblTitle.Text = My.Resources.Text.STACKS_TEXT
        Me.ChkNoShow.Text = My.Resources.Text.STACKS_NOSHOW
        Me.BtnCenter.BackgroundImage = Tablero.PbMonton.Image
        Me.BtnLeft.BackgroundImage = Me.BtnCenter.BackgroundImage
        Me.BtnRight.BackgroundImage = Me.BtnCenter.BackgroundImage
        Me.BtnCenter.Select()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' From full opacity, about ten ticks reach zero.
        Me.Opacity -= 0.1
        If Me.Opacity <= 0 Then
            Me.Timer1.Stop()
            DialogResult = Result
        End If
    End Sub

    Private Sub ChkNoShow_CheckedChanged(sender As Object, e As EventArgs) Handles ChkNoShow.CheckedChanged
        ' Stored inverted: a checked box saves StackShow as False.
        My.Settings.StackShow = Me.ChkNoShow.CheckState <> CheckState.Checked
        My.Settings.Save()
    End Sub

    Private Sub BtnCenter_MouseHover(sender As Object, e As EventArgs) Handles BtnCenter.MouseHover, BtnLeft.MouseHover, BtnRight.MouseHover
        Highlighted = sender
        sender.FlatAppearance.BorderColor = Color.LimeGreen
    End Sub

    Private Sub BtnCenter_MouseLeave(sender As Object, e As EventArgs) Handles BtnCenter.MouseLeave, BtnLeft.MouseLeave, BtnRight.MouseLeave
        sender.FlatAppearance.BorderColor = Me.BackColor
    End Sub

    Private Sub BtnCenter_Click(sender As Object, e As EventArgs) Handles BtnCenter.Click, BtnLeft.Click, BtnRight.Click

        ' Substring(3) drops "Btn", so "BtnLeft" gives "Left"; any other name leaves Mount
        ' unchanged.
        Select Case sender.Name.Substring(3)

            Case "Left"
                Mount = 0

            Case "Center"
                Mount = 1

            Case "Right"
                Mount = 2

        End Select

        Timer1.Start()
        Result = DialogResult.OK
    End Sub

    Private Sub BtnCenter_GotFocus(sender As Object, e As EventArgs) Handles BtnCenter.GotFocus, BtnLeft.GotFocus, BtnRight.GotFocus
        ' Clears the previous highlight so only one button keeps the green border.
        If Not IsNothing(Highlighted) Then BtnCenter_MouseLeave(Highlighted, New EventArgs)
        BtnCenter_MouseHover(sender, New EventArgs)
    End Sub

    Private Sub BtnCenter_LostFocus(sender As Object, e As EventArgs) Handles BtnCenter.LostFocus
        BtnCenter_MouseLeave(sender, New EventArgs)
    End Sub

    Private Sub Stacks_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Tablero.DrawBorder(sender, e)
    End Sub
End Class
