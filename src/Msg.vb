' Shows the form's text in a label and bounces an image sideways on a timer: Load saves the
' image's start point in its Tag and sets a step equal to the image's width, and each tick
' reverses direction at 14 pixels from the right edge or on passing back left of the start.
Option Explicit On

Public Class Msg

    Private Sub TmrEffect_Tick(sender As Object, e As EventArgs) Handles TmrEffect.Tick
        If Me.Img.Right > Me.Width - 14 Then Me.StepX = -Me.StepX
        Me.Img.Location = New Point(Me.Img.Location.X + Me.StepX, Me.Img.Location.Y)
        Application.DoEvents()
        ' Tag holds the Point saved in Load, so the timer must not tick before Load has run.
        If Me.Img.Location.X < Me.Img.Tag.X Then Me.StepX = -Me.StepX
    End Sub

    Private Sub Msg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.TmrEffect.Stop()
        e.Cancel = sender.Name <> Me.Name
    End Sub

    Private StepX As Integer = 0

    Private Sub Msg_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        Me.lblText.Text = Me.Text
    End Sub

    Private Sub Msg_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Img.Tag = Me.Img.Location
        Me.StepX = Me.Img.Width
        Me.TmrEffect.Start()

    End Sub
End Class
