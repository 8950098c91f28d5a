' Stand-in for the Windows shell's "open" behind Process.Start(FileName) in Common.RunOpen: Mono on
' Linux never runs the desktop's opener for a URL, document or folder, so it is handed to xdg-open
' (stubs/bin/xdg-open where the start command runs the program) here.
Friend Class Process
    Inherits System.Diagnostics.Process

    Friend Overloads Shared Function Start(fileName As String) As Process
        ' The Windows shell takes "\" in a path (Folder passes MyDocuments & "\" & product), Linux "/".
        If Not fileName.Contains("://") Then fileName = fileName.Replace("\", "/")
        Dim p As New Process With {.StartInfo = New ProcessStartInfo("xdg-open", """" & fileName & """") With {.UseShellExecute = False}}
        p.Start()
        Return p
    End Function
End Class
