' Hands a file path given on the command line to the Tablero form, both when the program first
' starts and when a later launch passes its arguments to the running instance.
Namespace My
    
    Partial Friend Class MyApplication
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            If e.CommandLine.Count > 0 Then
                ' Only the first argument is used, and any others are ignored; at first start it
                ' is stored in Filename rather than opened.
                My.Forms.Tablero.Filename = e.CommandLine(0)
            End If
        End Sub

        Private Sub MyApplication_StartupNextInstance(sender As Object, e As ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            If e.CommandLine.Count > 0 Then
                ' The form is already running here, so OpenFile is called directly instead of
                ' setting Filename.
                My.Forms.Tablero.OpenFile(e.CommandLine(0))
            End If
        End Sub
    End Class
End Namespace
