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

    ' A download that fails (the web site out of reach) leaves no empty cfg for the next start to read.
    <Fact>
    Public Sub FailedDownloadLeavesNoCfg()
        Dim Left = Path.GetTempFileName()
        Dim Finish = GetType(DynamicConfig).GetMethod("DownLoadFinish", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Finish.Invoke(New DynamicConfig(), {Nothing, New ComponentModel.AsyncCompletedEventArgs(New Net.WebException(), False, Left)})
        Assert.False(File.Exists(Left))
    End Sub

    ' Started from another folder (a shortcut, a reading opened from its folder), the program still reads the
    ' cfg kept beside it.
    <Fact>
    Public Sub CfgBesideTheProgramIsReadFromAnotherWorkingFolder()
        Dim WorkFolder = Environment.CurrentDirectory
        Environment.CurrentDirectory = Path.GetTempPath()
        Try
            Assert.Equal("tarot3@localhost", New DynamicConfig().Email)
        Finally
            Environment.CurrentDirectory = WorkFolder
        End Try
    End Sub

End Class
