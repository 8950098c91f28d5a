Public Class ConfigTests
    Inherits ProgramStart

    ' stubs/services.sh has put stubs/tarot3.cfg in this working folder and on the FTP stand-in,
    ' whose copy is the older one, so the local copy is kept and must be the one read.
    <Fact>
    Public Sub KeptLocalCfgGivesTheValues()
        Dim cfg As New DynamicConfig()
        Assert.Equal("http://127.0.0.1:8080", cfg.WebSite)
        Assert.Equal("ftp://127.0.0.1:2121", cfg.FtpSite)
        Assert.Equal("tarot3", cfg.FtpUser)
        Assert.Equal("tarot3@localhost", cfg.Email)
        Assert.Equal("tarot3@localhost", cfg.EmailUser)
        Assert.Equal("tarot3mail", cfg.EmailPass)
        Assert.Equal("127.0.0.1", cfg.EmailSmtp)
        Assert.Equal("ftp://127.0.0.1:2121/public_html/users/", cfg.GetFolder(DynamicConfig.FolderType.Upload, False))
        Assert.Equal("http://127.0.0.1:8080/software/help/tarot3/", cfg.GetFolder(DynamicConfig.FolderType.Help))
    End Sub

End Class
