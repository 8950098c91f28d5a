Imports System.Reflection
Imports System.Runtime.Serialization

''' <summary>Settings and languages, About, Help and the remote configuration's rules.</summary>
Public Class SettingsTests
    Inherits ProgramStart

    ''' <summary>
    ''' Private instance members of the program's types are reached through reflection with these
    ''' flags, both fields such as Buffer and SelectCi and methods such as Load, ChangeBack and
    ''' BtnHelp_Click.
    ''' </summary>
    Private Const Flags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>A DynamicConfig holding the given cfg text, read by its own Load (no file, no server).</summary>
    Private Shared Function CfgFrom(Text As String) As DynamicConfig
        ' GetUninitializedObject makes the object without running any constructor, so no cfg file
        ' is read and no server is contacted; every field keeps its default until set next.
        Dim Cfg = CType(FormatterServices.GetUninitializedObject(GetType(DynamicConfig)), DynamicConfig)
        GetType(DynamicConfig).GetField("Buffer", Flags).SetValue(Cfg, Text)
        ' Load is invoked on the text planted in Buffer, so the values checked come from the same
        ' parsing the program itself uses.
        GetType(DynamicConfig).GetMethod("Load", Flags).Invoke(Cfg, Nothing)
        Return Cfg
    End Function

    ''' <summary>
    ''' Each folder key has a value unlike every other, so a wrong key picked by GetFolder shows up
    ''' as a wrong path; the lines are joined with CRLF.
    ''' </summary>
    Private Shared ReadOnly CfgText As String = String.Join(vbCrLf, {"WebSite=http://web.test", "RootFolder=/root",
        "CfgFolder=/cfg", "Downloads=/down", "Uploads=/up", "Logs=/logs", "Images=/img", "Scripts=/js", "HelpFolder=/help",
        "FtpSite=ftp://ftp.test"})

    ''' <summary>
    ''' Adding 0 turns each FolderType member into an Integer for the Integer parameter, and the
    ''' test converts it back to the enum before use.
    ''' </summary>
    <Theory>
    <InlineData(DynamicConfig.FolderType.Download + 0, "/down/")>
    <InlineData(DynamicConfig.FolderType.Upload + 0, "/up/")>
    <InlineData(DynamicConfig.FolderType.Log + 0, "/logs/")>
    <InlineData(DynamicConfig.FolderType.Images + 0, "/img/")>
    <InlineData(DynamicConfig.FolderType.Scripts + 0, "/js/")>
    <InlineData(DynamicConfig.FolderType.Help + 0, "/help/tarot3/")>
    Public Sub GetFolderPutsTheSiteBeforeEachFolder(Type As Integer, Expected As String)
        Dim Folder = CType(Type, DynamicConfig.FolderType)
        Dim Cfg = CfgFrom(CfgText)
        Assert.Equal("http://web.test" & Expected, Cfg.GetFolder(Folder))
        Assert.Equal("ftp://ftp.test/root" & Expected, Cfg.GetFolder(Folder, False))
        Assert.Equal(Expected, Cfg(Folder, False, False))
    End Sub

    <Fact>
    Public Sub RootFolderIsBareAndAnEmptyRootIsLeftOutOnFtp()
        ' Root in the FTP form gives only the RootFolder value, with neither the FTP site before
        ' it nor a trailing slash after it.
        Assert.Equal("/root", CfgFrom(CfgText).GetFolder(DynamicConfig.FolderType.Root, False))
        Assert.Equal("ftp://ftp.test/down/", CfgFrom(CfgText.Replace("RootFolder=/root", "RootFolder=")).GetFolder(DynamicConfig.FolderType.Download, False))
    End Sub

    <Fact>
    Public Sub GetValueTakesTheFirstLineContainingTheKey()
        ' EmailUserName's line comes first and contains "Email": it answers for Email too.
        Dim Cfg = CfgFrom("EmailUserName = ""user@a.test""" & vbCrLf & "Email=b@a.test" & vbCrLf & "EMAILSMTP=smtp.test" & vbCrLf & "WebSite=http://x.test/?a=b")
        ' The Email key matches the first line containing it, the EmailUserName line, so both
        ' properties read it; the spaces round "=" and the quotes are stripped from the value.
        Assert.Equal("user@a.test", Cfg.Email)
        Assert.Equal("user@a.test", Cfg.EmailUser)
        Assert.Equal("smtp.test", Cfg.EmailSmtp)
        ' The value is all that follows the first "=".
        Assert.Equal("http://x.test/?a=b", Cfg.WebSite)
        ' A key no line holds leaves its value empty.
        Assert.Null(Cfg.FtpSite)
    End Sub

    <Fact>
    Public Sub DataBaseNameFollowsTheCulture()
        ' Under es-ES the connection string stays the default and the name is the bare TAROT.mdb,
        ' while en-US and en-GB put their code before the extension.
        Assert.Equal(Language.DefaultConnectionString, Language.ChangeLocaleDataBaseName("es-ES"))
        Assert.Equal("TAROT.mdb", Language.GetDataBaseName())
        ' The string keeps the |DataDirectory| placeholder, so the file is resolved from whatever
        ' data folder the application domain holds.
        Dim English = Language.ChangeLocaleDataBaseName("en-US")
        Assert.Contains("|DataDirectory|\TAROT.en-US.mdb;", English)
        ' Without an argument GetDataBaseName reads the name from the connection string the last
        ' change stored.
        Assert.Equal("TAROT.en-US.mdb", Language.GetDataBaseName())
        ' Each call starts again from the default name: codes never pile up.
        Language.ChangeLocaleDataBaseName("en-GB")
        Assert.Equal("TAROT.en-GB.mdb", Language.GetDataBaseName(Language.LastConnectionString))
    End Sub

    <Fact>
    Public Sub CultureComesFromTheCheckedMenuItemAndTheListText()
        Dim Menu As New ToolStripMenuItem("Idioma")
        Menu.DropDownItems.Add(New ToolStripMenuItem("Español [es-ES]"))
        Menu.DropDownItems.Add(New ToolStripMenuItem("English (UK) [en-GB]"))
        ' With no item checked the result is the empty string, not Nothing; once one is checked,
        ' its bracketed code is returned.
        Assert.Equal("", Language.GetCultureFromMenu(Menu))
        CType(Menu.DropDownItems(1), ToolStripMenuItem).Checked = True
        Assert.Equal("en-GB", Language.GetCultureFromMenu(Menu))

        ' The older MenuItem type goes through the same GetCultureFromMenu and yields the checked
        ' item's code too.
        Dim OldMenu As New MenuItem("Idioma", {New MenuItem("English [en-US]"), New MenuItem("Español (México) [es-MX]") With {.Checked = True}})
        Assert.Equal("es-MX", Language.GetCultureFromMenu(OldMenu))

        ' The bracketed code is taken whether or not a parenthesised region comes before it.
        Assert.Equal("es-MX", Language.ExtractLanguageCode("Español (México) [es-MX]"))
        Assert.Equal("en-US", Language.ExtractLanguageCode("English [en-US]"))
    End Sub

    <Fact>
    Public Sub ConfigAppliesAChangedOption()
        ' The form works on a data folder built for this test, deleted in Finally after the form
        ' is disposed.
        Dim Folder = TestData.NewDataFolder()
        Dim Settings = Global.Tarot_3.My.MySettings.Default
        Dim Form As New Config()
        Try
            Form.Show()
            ' The first five list items mirror, in order, InterpretationWindow, ShowNumbers,
            ' Effect, SendLog and StackShow, so index 2 below is the dealing effect.
            Assert.Equal({Settings.InterpretationWindow, Settings.ShowNumbers, Settings.Effect, Settings.SendLog, Settings.StackShow},
                         Enumerable.Range(0, 5).Select(Function(i) Form.ChkLstDecks.GetItemChecked(i)))
            ' Apply starts disabled because nothing differs yet from the stored settings.
            Assert.False(Form.BtnApply.Enabled)
            ' As a click does: the dealing effect's check changes, then the selection.
            Dim Effect = Settings.Effect
            ' Both steps are made, check first and selection second, before Apply is expected to
            ' be enabled.
            Form.ChkLstDecks.SetItemChecked(2, Not Effect)
            Form.ChkLstDecks.SelectedIndex = 2
            Assert.True(Form.BtnApply.Enabled)
            ' Applying writes the flipped value into the settings and disables Apply again until
            ' the next change.
            Form.BtnApply.PerformClick()
            Assert.Equal(Not Effect, Settings.Effect)
            Assert.False(Form.BtnApply.Enabled)
        Finally
            Form.Dispose()
            Directory.Delete(Folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub LanguageChangesTextsAndDatabase()
        ' The form is never shown, yet ChangeLocaleCultureRunTime still reapplies its texts from
        ' the form's resources.
        Dim Form As New Config()
        Try
            Dim English As New Globalization.CultureInfo("en-US")
            Assert.True(Language.ChangeLocaleCultureRunTime(Form, English, Nothing, False))
            ' Expected texts come from resource managers at the same culture, so the switch is
            ' checked without any translated wording written into the test.
            Assert.Equal(New ComponentModel.ComponentResourceManager(GetType(Config)).GetString("BtnApply.Text", English), Form.BtnApply.Text)
            Assert.Equal(New Resources.ResourceManager("Tarot_3.Text", GetType(Config).Assembly).GetString("DEMO_VERSION", English), Global.Tarot_3.My.Resources.Text.DEMO_VERSION)
            ' The switch to English also renames the database to TAROT.en-US.mdb.
            Assert.Equal("TAROT.en-US.mdb", Language.GetDataBaseName())

            ' Going back to es-ES moves the resource culture and the button text off English and
            ' restores the bare database name.
            Assert.True(Language.ChangeLocaleCultureRunTime(Form, New Globalization.CultureInfo("es-ES"), Nothing, False))
            Assert.NotEqual(English.Name, Global.Tarot_3.My.Resources.Text.Culture.Name)
            Assert.NotEqual(New ComponentModel.ComponentResourceManager(GetType(Config)).GetString("BtnApply.Text", English), Form.BtnApply.Text)
            Assert.Equal("TAROT.mdb", Language.GetDataBaseName())
        Finally
            Form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CheckingALanguageChoosesThatLanguage()
        ' Reset checks the first language while another one is selected: the checked one is chosen.
        Dim Settings = Global.Tarot_3.My.MySettings.Default
        ' The saved language en-US puts the selection on the second item, index 1, once the form
        ' loads.
        Settings.Language = "en-US"
        Dim Form As New Config()
        Try
            Form.Show()
            Assert.Equal(1, Form.ChkLstLanguage.SelectedIndex)
            ' Item 0, es-ES, is checked while item 1 stays selected, so SelectCi must follow the
            ' check, not the selection.
            Form.ChkLstLanguage.SetItemChecked(0, True)
            Assert.Equal("es-ES", GetType(Config).GetField("SelectCi", Flags).GetValue(Form))
        Finally
            Form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ResetRestoresTheDefaults()
        Dim Folder = TestData.NewDataFolder()
        Dim Settings = Global.Tarot_3.My.MySettings.Default
        ' Three settings are moved off their defaults first, so the reset has something to
        ' restore.
        Settings.SendLog = True : Settings.ShowNumbers = False : Settings.BackColor = Color.Teal
        Dim Form As New Config()
        Try
            Form.Show()
            Form.BtnReset.PerformClick()
            ' The defaults are every option on except SendLog, a transparent background colour and
            ' es-ES.
            Assert.Equal({True, True, True, False, True}, {Settings.InterpretationWindow, Settings.ShowNumbers, Settings.Effect, Settings.SendLog, Settings.StackShow})
            Assert.Equal(Color.Transparent, Settings.BackColor)
            Assert.Equal("es-ES", Settings.Language)
        Finally
            Form.Dispose()
            Directory.Delete(Folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub BackgroundIsLaidAgainFromTheSettings()
        Dim Settings = Global.Tarot_3.My.MySettings.Default
        ' A uniquely named 40 by 30 PNG serves as the chosen picture and is deleted in Finally.
        Dim Picture = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".png")
        Using Bmp As New Bitmap(40, 30)
            Bmp.Save(Picture, Imaging.ImageFormat.Png)
        End Using
        Dim Board As New Tablero()
        Dim ChangeBack = GetType(Tablero).GetMethod("ChangeBack", Flags)
        Try
            ' As the start lays it: a picture chosen before, then a colour chosen before.
            Settings.BackColor = Color.Transparent
            Settings.BackGroundImage = Picture
            ' ChangeBack is private, so it is invoked directly with the settings already in place.
            ChangeBack.Invoke(Board, Nothing)
            ' The picture is not kept at its own 40 by 30 size: the board's background comes out
            ' at 1024 by 640.
            Assert.Equal(New Size(1024, 640), Board.BackgroundImage.Size)
            ' A non-transparent colour wins over the picture still set: the image is dropped and
            ' the colour laid.
            Settings.BackColor = Color.Teal
            ChangeBack.Invoke(Board, Nothing)
            Assert.Null(Board.BackgroundImage)
            ' Colours are compared by ARGB value, since Color's equality also compares how a
            ' colour was named, not only its value.
            Assert.Equal(Color.Teal.ToArgb, Board.BackColor.ToArgb)
        Finally
            Board.Dispose()
            File.Delete(Picture)
        End Try
    End Sub

    <Fact>
    Public Sub AboutShowsVersionYearAndSite()
        Dim Form As New AboutTarot()
        Try
            Form.Show()
            Assert.Contains("3.0.0", Form.LabelVersion.Text)
            Assert.EndsWith(" - " & Date.Now.Year, Form.LabelCopyRight.Text)
            ' The site of the board's own cfg (the window About reads it from).
            Dim Forms = GetType(Tablero).Assembly.GetType("Tarot_3.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
            Dim Board = CType(Forms.GetType().GetProperty("Tablero").GetValue(Forms), Tablero)
            Assert.Equal(Board.Cfg.WebSite, Form.LinkLabelWeb.Text)
        Finally
            Form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub HelpOpensTheHelpPageWithTheDesktopsOpener()
        ' The desktop's opener is the stand-in in stubs/bin, logging into a state folder of this test.
        Dim State = Path.Combine(Path.GetTempPath(), "tarot-open-" & Guid.NewGuid().ToString("N"))
        ' The opener's folder goes before the existing PATH, with the ":" separator, so a process
        ' started by name finds it first; PATH and TAROT3_STATE are restored in Finally.
        Dim OldPath = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", Path.Combine(TestData.RepoFolder(), "stubs", "bin") & ":" & OldPath)
        Environment.SetEnvironmentVariable("TAROT3_STATE", State)
        Dim Board As New Tablero()
        Try
            Board.Cfg = CfgFrom(CfgText)
            ' The click handler is private and is invoked by reflection with the button as sender.
            GetType(Tablero).GetMethod("BtnHelp_Click", Flags).Invoke(Board, {Board.BtnHelp, EventArgs.Empty})
            Dim Log = Path.Combine(State, "xdg-open.log")
            ' The opener runs as its own process, so the log is polled up to 50 times 100 ms
            ' apart, about five seconds, until it holds a whole line.
            For i = 1 To 50
                If File.Exists(Log) AndAlso File.ReadAllText(Log).Contains(vbLf) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            ' The log's last line ends with a space and the address passed to the opener.
            Assert.EndsWith(" http://web.test/help/tarot3/", File.ReadAllText(Log).TrimEnd())
        Finally
            Board.Dispose()
            Environment.SetEnvironmentVariable("PATH", OldPath)
            Environment.SetEnvironmentVariable("TAROT3_STATE", Nothing)
            If Directory.Exists(State) Then Directory.Delete(State, True)
        End Try
    End Sub

    Private Shared Function FreePort() As Integer
        ' Port 0 lets the system pick an unused loopback port; the listener is stopped at once so
        ' a server can bind that port.
        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Listener.Start()
        FreePort = CType(Listener.LocalEndpoint, Net.IPEndPoint).Port
        Listener.Stop()
    End Function

    <Fact>
    Public Sub NewerServerCfgIsDownloadedAndRead()
        ' A web site and an FTP server of this test's own, both serving a site folder whose cfg is newer.
        Dim Site = Path.Combine(Path.GetTempPath(), "tarot-cfg-" & Guid.NewGuid().ToString("N"))
        Dim Web = FreePort(), Ftp = FreePort()
        ' The local cfg points WebSite and FtpSite at the two ports and holds the old BuyLink; the
        ' site's copy differs only in new.test, so BuyLink tells which cfg was read.
        Dim Local = String.Join(vbCrLf, {$"WebSite=http://127.0.0.1:{Web}", "RootFolder=/public_html", "CfgFolder=/software/cfg",
            $"FtpSite=ftp://127.0.0.1:{Ftp}", "FtpUserName=u", "FtpPassword=p", "BuyLink=http://old.test/"})
        ' The site mirrors the cfg's paths, RootFolder public_html and CfgFolder software/cfg,
        ' where the newer cfg is placed.
        Directory.CreateDirectory(Path.Combine(Site, "public_html", "software", "cfg"))
        File.WriteAllText(Path.Combine(Site, "public_html", "software", "cfg", "tarot3.cfg"), Local.Replace("old.test", "new.test"))
        ' The web server serves public_html, and the FTP server the whole site with user u and
        ' password p, the cfg's credentials.
        Dim Servers = {Process.Start("/usr/bin/python3", $"-m http.server {Web} --bind 127.0.0.1 --directory ""{Path.Combine(Site, "public_html")}"""),
                       Process.Start("/usr/bin/python3", $"-m pyftpdlib -i 127.0.0.1 -p {Ftp} -d ""{Site}"" -u u -P p")}
        ' The program reads the cfg in its working folder and downloads it beside itself, as when started from its folder.
        Dim WorkFolder = Environment.CurrentDirectory
        Environment.CurrentDirectory = Path.GetDirectoryName(GetType(DynamicConfig).Assembly.Location)
        Dim CfgFile = Path.Combine(Environment.CurrentDirectory, "tarot3.cfg")
        ' A cfg already beside the assembly is held in memory and written back in Finally; with
        ' none, the file made here is deleted.
        Dim Kept = If(File.Exists(CfgFile), File.ReadAllBytes(CfgFile), Nothing)
        Try
            ' Each server is probed by connecting until it accepts, up to 50 tries 100 ms apart.
            For Each Port In {Web, Ftp}
                For i = 1 To 50
                    Try
                        Using Probe As New Net.Sockets.TcpClient("127.0.0.1", Port)
                        End Using
                        Exit For
                    Catch ex As Net.Sockets.SocketException
                        Threading.Thread.Sleep(100)
                    End Try
                Next
            Next
            ' A board made by an earlier test may still be writing a cfg download there: wait for it.
            For i = 1 To 100
                Try
                    File.WriteAllText(CfgFile, Local)
                    Exit For
                Catch ex As IOException
                    Threading.Thread.Sleep(100)
                End Try
            Next
            ' The local cfg's write time is set two days back so the server's copy counts as
            ' newer.
            File.SetLastWriteTime(CfgFile, Date.Now.AddDays(-2))

            ' The new value can arrive after construction, so BuyLink is polled for up to about
            ' ten seconds before the assert.
            Dim Cfg As New DynamicConfig()
            For i = 1 To 100
                If Cfg.BuyLink = "http://new.test/" Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.Equal("http://new.test/", Cfg.BuyLink)
            ' The download also replaced the cfg file beside the assembly.
            Assert.Contains("new.test", File.ReadAllText(CfgFile))
        Finally
            For Each Server In Servers
                Server.Kill()
                ' Each server is killed and awaited so its folders can be deleted afterwards.
                Server.WaitForExit()
            Next
            If Kept Is Nothing Then File.Delete(CfgFile) Else File.WriteAllBytes(CfgFile, Kept)
            Environment.CurrentDirectory = WorkFolder
            Directory.Delete(Site, True)
        End Try
    End Sub

End Class
