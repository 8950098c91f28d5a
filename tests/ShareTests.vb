Imports System.Reflection
Imports System.Text.RegularExpressions

''' <summary>Share (e-mail body, publish on the FTP and web stand-ins, copy) and the close's backup and log,
''' on the board the program's forms use (Publish works on it), with a database built from src/Database's scripts.</summary>
Public Class ShareTests
    Inherits ProgramStart
    Implements IDisposable

    Private Const Flags = BindingFlags.NonPublic Or BindingFlags.Instance
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets freshly built databases, deleted
    ''' in Dispose.
    ''' </summary>
    Private ReadOnly DataFolder As String = TestData.NewDataFolder()
    Private ReadOnly Board As Tablero
    ' The texts of the message boxes the code showed, each answered with its default button.
    Private ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' This timer ticks every 200 ms on the form message loop, records each open message box's text
    ''' and closes it, so boxes shown by the code under test never block the test.
    ''' </summary>
    Private ReadOnly Answerer As New Windows.Forms.Timer With {.Interval = 200}

    Public Sub New()
        Global.Tarot_3.My.MySettings.Default.InterpretationWindow = False
        ' My.Forms.Tablero of the program, dealt with the three-card spread.
        Dim Forms = GetType(Tablero).Assembly.GetType("Tarot_3.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Board = CType(Forms.GetType().GetProperty("Tablero").GetValue(Forms), Tablero)
        ' The spread is named first, then LoadSpread gives its number of positions, three.
        Board.Spread = "TRES CARTAS"
        Board.SpreadPositionsNumber = CInt(Invoke("LoadSpread"))
        For Each Card In CType(GetType(Tablero).GetField("ImgCards", Flags).GetValue(Board), PictureBox())
            ' OnMouseUp is protected, so a left-button mouse-up is raised on each card picture by
            ' reflection, dealing it as a click would.
            GetType(Control).GetMethod("OnMouseUp", Flags).Invoke(Card, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Next
        AddHandler Answerer.Tick, Sub()
                                      ' Boxes are found by their form type's name and read from
                                      ' the private msgbox_text field; ToArray copies the list
                                      ' first because closing a box changes OpenForms mid-loop.
                                      For Each Box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToArray()
                                          Messages.Add(CStr(Box.GetType().GetField("msgbox_text", Flags).GetValue(Box)))
                                          Box.Close()
                                      Next
                                  End Sub
        Answerer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answerer.Dispose()
        Board.Dispose()
        Directory.Delete(DataFolder, True)
    End Sub

    Private Function Invoke(Name As String, ParamArray Args() As Object) As Object
        ' Runs a private Tablero method by name on the shared board and returns its result as
        ' Object.
        Return GetType(Tablero).GetMethod(Name, Flags).Invoke(Board, Args)
    End Function

    Private Shared Function PublishedFile(Form As Publish) As String
        Return CStr(GetType(Publish).GetField("LocalFile", Flags).GetValue(Form))
    End Function

    ''' <summary>The Publish form shown, its reading's file (named by the form) in this test's folder.</summary>
    Private Function NewPublish() As Publish
        Dim Form As New Publish()
        ' The form names its file by a backslash-separated path; only the last part is kept, moved
        ' into this test's folder.
        GetType(Publish).GetField("LocalFile", Flags).SetValue(Form, Path.Combine(DataFolder, PublishedFile(Form).Split("\"c).Last()))
        Form.Show()
        Return Form
    End Function

    <Fact>
    Public Sub EmailBodyLinksTheSavedReadingsPicturesByCid()
        Dim Html = Path.Combine(DataFolder, "reading.html")
        Assert.True(Board.SaveSpreadAs(Html))

        ' ConvertImgBase64ToCid reads the saved page and returns its text with each embedded
        ' picture replaced by a content ID reference.
        Dim Body = CStr(Invoke("ConvertImgBase64ToCid", Html, "ImageCard"))

        ' Each picture's data URI becomes cid:ImageCard0, 1, 2 (the ContentIds of the linked resources); the rest
        ' of the page, the rest of each tag and its line breaks stay.
        Dim N = 0
        ' The expected text is built independently: each base64 data URI up to the closing quote
        ' becomes cid:ImageCard numbered from 0 in order of appearance.
        Dim Expected = Regex.Replace(File.ReadAllText(Html), "data:image/png;base64,[^""]*", Function(m)
                                                                                              N += 1
                                                                                              Return "cid:ImageCard" & (N - 1).ToString()
                                                                                          End Function)
        ' Carriage returns are removed from the expected text, so the body holds bare line feeds.
        Assert.Equal(Expected.Replace(vbCr, ""), Body)
        Assert.Equal(3, N)
        Assert.Contains("<img src=""cid:ImageCard2"" alt=""Tarot Card""/>", Body)
    End Sub

    <Fact>
    Public Sub PublishUploadsTheReadingToTheLinkShown()
        Using Form = NewPublish()
            ' Default fills the fields from the board's cfg, so the user name shown is the cfg's
            ' FTP user.
            Form.BtnDefault.PerformClick()
            Assert.Equal(Board.Cfg.FtpUser, Form.TxtUserName.Text)

            Form.BtnPublish.PerformClick()

            Dim Link = Form.LnkPublish.Text
            ' The link is the upload folder's web address plus the reading's file name, and
            ' downloading it must give the file's exact content.
            Assert.Equal(Board.Cfg(DynamicConfig.FolderType.Upload, True, True) & Path.GetFileName(PublishedFile(Form)), Link)
            Using Web As New Net.WebClient With {.Encoding = Text.Encoding.UTF8}
                Assert.Equal(File.ReadAllText(PublishedFile(Form)), Web.DownloadString(Link))
            End Using
            Assert.Equal(My.Resources.Text.PUBLISH_STATUS_SUCCESS, Messages.Last())
            Form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PublishWithoutPasswordSaysLoginErrorAndUploadsNothing()
        Using Form = NewPublish()
            Form.BtnDefault.PerformClick()
            ' With anonymous login off and no password, Publish stops with the login error alone,
            ' writes no reading file and clears the link to the empty string.
            Form.ChkAnonymousLogin.Checked = False
            Form.LnkPublish.Text = Nothing
            Form.TxtPassword.Text = Nothing

            Form.BtnPublish.PerformClick()

            Assert.Equal({My.Resources.Text.PUBLISH_LOGIN_ERROR}, Messages)
            Assert.False(File.Exists(PublishedFile(Form)))
            Assert.Equal("", Form.LnkPublish.Text)
            Form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AnonymousPublishGoesToTheTypedAddress()
        Using Form = NewPublish()
            Form.ChkAnonymousLogin.Checked = True
            ' The address the user typed: the users folder on the FTP stand-in's anonymous login.
            Form.TxtWebFtp.Text = "ftp://127.0.0.1:2122/public_html/users/"

            ' The upload goes to the typed FTP address, and the link shown reaches that same file
            ' over the web.
            Form.BtnPublish.PerformClick()

            Using Web As New Net.WebClient With {.Encoding = Text.Encoding.UTF8}
                Assert.Equal(File.ReadAllText(PublishedFile(Form)), Web.DownloadString(Form.LnkPublish.Text))
            End Using
            Form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CopyPutsTheReadingsTextOnTheClipboard()
        ' ShareClipboard copies the reading's text and reports COPY_SUCCESS in a box the timer
        ' records.
        Invoke("ShareClipboard")

        Dim Copied = Clipboard.GetText()
        ' Only the first line is compared with MakeFileText; each card's ARCANO value from GetData
        ' must appear too, in proper case.
        Assert.Equal(CStr(Invoke("MakeFileText")).Split(vbCr).First(), Copied.Split(vbCr).First())
        For Each Row As DataRow In CType(Invoke("GetData"), DataTable).Rows
            Assert.Contains(StrConv(CStr(Row("ARCANO")), VbStrConv.ProperCase), Copied)
        Next
        Assert.Equal({My.Resources.Text.COPY_SUCCESS}, Messages)
    End Sub

    <Fact>
    Public Sub CloseBacksTheDatabaseUp()
        Dim Db = Board.GetAppPath(Language.GetDataBaseName(Nothing)), Backup = Db.Replace(".mdb", ".bkp")
        ' The program's database and its .bkp are saved in memory and restored in Finally, so the
        ' test leaves them as found.
        Dim Kept = {Db, Backup}.Where(Function(f) File.Exists(f)).ToDictionary(Function(f) f, Function(f) File.ReadAllBytes(f))
        Try
            File.Copy(Path.Combine(DataFolder, Language.GetDataBaseName(Nothing)), Db, True)
            ' The old backup is removed so any backup found after the close was written by it.
            File.Delete(Backup)

            ' The FormClosed handler is invoked directly; the close makes the backup a
            ' byte-for-byte copy of the database.
            Invoke("Tablero_FormClosed", Board, New FormClosedEventArgs(CloseReason.UserClosing))

            Assert.Equal(File.ReadAllBytes(Db), File.ReadAllBytes(Backup))
        Finally
            File.Delete(Db) : File.Delete(Backup)
            For Each Item In Kept
                File.WriteAllBytes(Item.Key, Item.Value)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub CloseWithSendLogUploadsTheLogAndDeletesIt()
        Dim Settings = Global.Tarot_3.My.MySettings.Default
        ' My.Application is reached by reflection and its Log by late binding, giving the file
        ' writer used below.
        Dim Log = GetType(Tablero).Assembly.GetType("Tarot_3.My.MyProject").GetProperty("Application", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing).Log
        Settings.SendLog = True
        ' The error text carries this test's unique folder, so the uploaded log is known to hold
        ' this run's entry.
        Common.ErrorLog(New InvalidOperationException("share test " & DataFolder))
        Dim LogFile As String = Log.DefaultFileLogWriter.FullLogFileName
        ' The entry is flushed so it is in the file before the close uploads it.
        Log.DefaultFileLogWriter.Flush()

        Invoke("Tablero_FormClosed", Board, New FormClosedEventArgs(CloseReason.UserClosing))

        Assert.False(File.Exists(LogFile))
        ' The remote name is Tarot3_ plus the version with dots turned into underscores, under the
        ' log folder's web address.
        Dim Remote = Board.Cfg(DynamicConfig.FolderType.Log, True, True) & $"Tarot3_{Tablero.Version.Replace(".", "_")}.log"
        Using Web As New Net.WebClient
            Assert.Contains("share test " & DataFolder, Web.DownloadString(Remote))
        End Using
    End Sub

End Class
