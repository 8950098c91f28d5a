' Stand-in for the order in which Windows raises a form's events: Mono raises Shown as soon as a
' form is first made visible, which ChangeLanguage does in the middle of Tablero_Load, while
' Tablero_Shown expects the load to be over. Here Shown waits for the end of Load.
Partial Public Class Tablero
    Private Loading, ShownPending As Boolean

    Protected Overrides Sub OnLoad(e As EventArgs)
        Loading = True
        MyBase.OnLoad(e)
        Loading = False
        If ShownPending Then MyBase.OnShown(EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        ShownPending = Loading
        If Not Loading Then MyBase.OnShown(e)
    End Sub
End Class
