' Stand-in for the Windows behaviour of My.Computer.Network.DownloadFile, which creates the folder of
' the file it downloads: Mono's does not, and CheckDataBaseFile downloads into a Download folder that
' it has just deleted.
Namespace My
    Partial Friend Class MyComputer
        Friend Shadows ReadOnly Property Network As Network
            Get
                Return New Network
            End Get
        End Property
    End Class

    Friend Class Network
        Inherits Microsoft.VisualBasic.Devices.Network

        Friend Shadows Sub DownloadFile(address As String, destinationFileName As String, userName As String, password As String)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(destinationFileName.Replace("\", "/")))
            MyBase.DownloadFile(address, destinationFileName, userName, password)
        End Sub
    End Class
End Namespace
