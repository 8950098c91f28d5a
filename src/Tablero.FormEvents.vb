Imports Ionic.Zip

Partial Public Class Tablero
    Private Const BaseSpeed As Integer = 6004   'My speed

    ''' <summary>
    ''' Get a DataTable from a SQL statement
    ''' </summary>
    ''' <param name="SQL">is the SQL statement to execute</param>
    Protected Friend Function GetDataTableFromSql(ByVal SQL As String, Optional ByVal ShowError As Boolean = True) As DataTable
        Try
            'Use a DataSet to get the Datatable
            Using DA As New OleDb.OleDbDataAdapter(SQL, Language.LastConnectionString)
                Using DS As New DataSet
                    DA.Fill(DS)
                    Return DS.Tables("Table")
                End Using
            End Using

        Catch ex As Exception
            If ShowError Then MsgBox(My.Resources.Text.GET_DATA_TABLE_ERROR, MsgBoxStyle.Critical)
            Common.ErrorLog(ex)
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Show a message in a panel on the bottom of the screen
    ''' </summary>
    ''' <param name="Message">String. The message to show</param>
    Protected Friend Sub StatusMessage(ByVal Message As String)
        ' Trimming first means both the splash screen and the panel get the same text without
        ' surrounding spaces.
        Message = Message.Trim
        ' While the splash screen is up, messages go to it alone and the bottom panel is left
        ' untouched.
        If SplashScreenLD.Visible Then
            SplashScreenLD.StatusText(Message)
            Exit Sub
        End If

        ' Stopping and then starting TmrClose around the update restarts its countdown for each
        ' new message, rather than letting an earlier message's interval carry over.
        TmrClose.Stop()
        CenterMessage()

        LblTime.Text = Date.Now.ToLongTimeString
        LblMessage.Text = Message
        PnlMessage.Show()
        PnlMessage.BringToFront()
        TmrClose.Start()
    End Sub

    Private Sub Tablero_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            StatusMessage(My.Resources.Text.FORM_CLOSED_BACKUP)
            ' The backup sits beside the database with ".mdb" swapped for ".bkp".
            ' CheckDataBaseFile later looks for that same name when the database is missing.
            ' Replace acts on every ".mdb" in the full path, not only on the extension.
            Dim File As String = GetAppPath(Language.GetDataBaseName(Nothing)), FileBackup As String = File.Replace(".mdb", ".bkp")
            With My.Computer.FileSystem
                If .FileExists(File) Then
                    ' CopyFile is called without overwrite, so any earlier backup is deleted first
                    ' to keep the copy from failing.
                    If .FileExists(FileBackup) Then .DeleteFile(FileBackup)
                    .CopyFile(File, FileBackup)
                End If
            End With
        Catch ex As Exception
            MsgBox(My.Resources.Text.FORM_CLOSED_ERROR, MsgBoxStyle.Exclamation)
            Common.ErrorLog(ex)
        End Try
        ' Uploading the log is separate from the backup. Any failure here is swallowed, so closing
        ' never stops on a network or FTP error.
        Try
            If My.Settings.SendLog Then
                Dim File As String = My.Application.Log.DefaultFileLogWriter.FullLogFileName
                If My.Computer.FileSystem.FileExists(File) AndAlso My.Computer.Network.IsAvailable Then
                    StatusMessage(My.Resources.Text.FORM_CLOSED_SEND_ERRORFILE)
                    With My.Application.Log
                        Dim DestinationFile As String = String.Format("{0}_{1}", My.Application.Info.ProductName, Version.ToString.Replace(".", "_")).Replace(" ", "_")
                        ' The log writer is closed before the upload so the file is complete and
                        ' not held open. The local log is deleted only after the upload call
                        ' returns.
                        .DefaultFileLogWriter.Close()
                        My.Computer.Network.UploadFile(File, Cfg(Common.DynamicConfig.FolderType.Log, False, True) & DestinationFile & ".log", Cfg.FtpUser, Cfg.FtpPass)
                        My.Computer.FileSystem.DeleteFile(File)
                    End With
                End If
            End If
        Catch
        End Try
        My.Computer.Audio.Stop()
        My.Application.DoEvents()
    End Sub

    Private Sub Tablero_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saving is only considered when cards are on the board. TabletClear runs after any save,
        ' so SaveFile still sees the cards.
        If ImgCards.Any Then
            CardsShow(False)
            Dim MustSave As Boolean = False
            If Mode = Modes.Design Then
                MustSave = Not Saved
            Else
                ' Counts the cards still carrying the Tag value -1 that AddCard gives every new
                ' card. For example, with SpreadPositionsNumber = 10, a count of 3 triggers a
                ' save, while a count of 0 or 10 does not.
                Dim LargoTablero As Integer = ImgCards.Where(Function(x) x.Tag = -1).Count
                MustSave = LargoTablero >= 1 And LargoTablero <> SpreadPositionsNumber
            End If
            If MustSave Then
                StatusMessage(String.Format(My.Resources.Text.STATUS_SAVING, ""))
                SaveFile(File)
            End If
            TabletClear()
        End If
    End Sub

    Private Sub Tablero_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            MsgBox("Help", MsgBoxStyle.Information)
        End If
    End Sub

    Friend Sub Tablero_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyUp
        If ImgCards.Any Then
            ' The "ignorekey" tag is a one-shot flag. The first KeyUp that finds it clears it and
            ' marks the key as handled.
            If Me.Tag = "ignorekey" Then
                Me.Tag = Nothing
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Check if the file is there and if not restores the backup and if this is not found, downloads
    ''' </summary>
    ''' <param name="DataBaseName">The name of the DataBaseName to check (with extension)</param>
    ''' <param name="ShowError">If error would be shown or not</param>
    Friend Function CheckDataBaseFile(ByVal DataBaseName As String, Optional ShowError As Boolean = True) As Boolean
        ' Only the base name is kept. For example, "Data.mdb" becomes "Data", which is then used
        ' for the ".bkp" backup and the ".z02", ".z01" and ".zip" download names.
        Dim DataBase As String = IO.Path.GetFileNameWithoutExtension(DataBaseName) 'Remove the extension and point from the database name
        ' The function starts out False and only turns True on one of three paths: the file
        ' already exists, it was restored from the backup, or it was rebuilt from the download.
        CheckDataBaseFile = False
        If Not IsNothing(DataBaseName) Then
            Try
                With My.Computer.FileSystem
                    Dim Path As String = GetAppPath(Nothing) 'The folder where the current DataBase is supposed to be
                    StatusMessage(My.Resources.Text.STATUS_CHECK_TEXT) 'Checking for files
                    If .FileExists(Path & DataBaseName) Then  'If after unzipping or if it was there, nex to the executable file, all is ok and continue
                        StatusMessage(My.Resources.Text.STATUS_DATAFILE_FOUND)
                        CheckDataBaseFile = True
                    Else
                        Dim BackupFile As String = Path & DataBase & ".bkp" 'Get the name of the backup of the Database
                        If .FileExists(BackupFile) Then   'If found, restore from backup
                            ' Overwrite is true here, although this branch only runs when the
                            ' database file is absent.
                            .CopyFile(BackupFile, Path & DataBaseName, True)
                            CheckDataBaseFile = True
                            MsgBox(My.Resources.Text.FORM_LOAD_BACKUP_RESTORE, MsgBoxStyle.Information)
                        Else
                            StatusMessage(My.Resources.Text.STATUS_LASTBACKUP_NOTFOUND)
                            ' The splash screen is closed before asking, so the question box is
                            ' not hidden behind it.
                            SplashScreenLD.CloseFromAnyThread()
                            ' Each Yes answer runs one full download and extract attempt. The loop
                            ' ends when the user says No or when the database file appears after
                            ' the copy.
                            Do While (MsgBox(My.Resources.Text.FORM_LOAD_BACKUP_ERROR, MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes)
                                Msg.Text = My.Resources.Text.STATUS_DONWLOADING
                                Msg.Show(Me)
                                My.Application.DoEvents()
                                StatusMessage(My.Resources.Text.STATUS_CHECKING_FOLDERS)
                                ' The Download folder is removed and recreated on each attempt, so
                                ' files from an earlier failed try are not mixed with the new
                                ' ones.
                                If .DirectoryExists(Path & "Download") Then
                                    .DeleteDirectory(Path & "Download", FileIO.DeleteDirectoryOption.DeleteAllContents)
                                End If
                                .CreateDirectory(Path & "Download") ' Mono's DownloadFile does not make the folder it downloads into
                                TabletClear()
                                StatusMessage(My.Resources.Text.STATUS_DONWLOADING)
                                With My.Computer.Network
                                    ' The three remote and local arrays are matched by index and
                                    ' fetched in the same order. All three pieces must be present
                                    ' locally before the ".zip" is opened, because it is read
                                    ' together with its ".z01" and ".z02" parts.
                                    Dim FilesRemote() As String = {Cfg(Common.DynamicConfig.FolderType.Download, True, True) & DataBase & ".z02", Cfg(Common.DynamicConfig.FolderType.Download, True, True) & DataBase & ".z01", Cfg(Common.DynamicConfig.FolderType.Download, True, True) & DataBase & ".zip"},
                                            FilesLocal() As String = {Path & "Download\" & DataBase & ".z02", Path & "Download\" & DataBase & ".z01", Path & "Download\" & DataBase & ".zip"}
                                    For Counter As Integer = 0 To FilesRemote.Length - 1
                                        .DownloadFile(FilesRemote(Counter), FilesLocal(Counter), "", "")
                                        My.Application.DoEvents()
                                    Next
                                End With
                                StatusMessage(My.Resources.Text.STATUS_DOWNLOAD_SUCCESS)
                                ' The archive name is taken from the text before the last dot in
                                ' DataBaseName. For "Data.mdb" this gives "Download\Data.zip".
                                Dim FILE_NAME As String = Path & "Download\" & DataBaseName.Substring(0, DataBaseName.LastIndexOf(".")) & ".zip", TARGET_DIRECTORY As String = Path & "Download"
                                Using Archive As ZipFile = ZipFile.Read(FILE_NAME)
                                    For Each Entry As ZipEntry In Archive
                                        ' Existing files are overwritten silently, so a
                                        ' re-extracted entry replaces whatever is already in the
                                        ' folder.
                                        Entry.Extract(TARGET_DIRECTORY, ExtractExistingFileAction.OverwriteSilently)
                                        My.Application.DoEvents()
                                    Next
                                End Using
                                Msg.Close()
                                StatusMessage(My.Resources.Text.STATUS_GENERATING)
                                ' Copies the extracted database out of Download to the application
                                ' folder. The existence check that follows decides whether the
                                ' loop ends with success or asks again.
                                .CopyFile(Path & "Download\" & DataBaseName, Path & DataBaseName)
                                If .FileExists(Path & DataBaseName) Then
                                    CheckDataBaseFile = True
                                    StatusMessage(My.Resources.Text.STATUS_GENERATING_SUCESS)
                                    MsgBox(My.Resources.Text.FORM_LOAD_RESTORE_SUCESS, MsgBoxStyle.Information)
                                    Exit Do
                                End If
                            Loop
                        End If
                    End If
                End With
            Catch ex As Exception
                ' Any exception from the restore or download work, including one raised while the
                ' user is being asked, ends the whole check with False. Msg is closed even if it
                ' was never shown.
                Msg.Close()
                CheckDataBaseFile = False   'If after trying this, we have no luck, exit the application
                If ShowError Then MsgBox(My.Resources.Text.FORM_LOAD_RESTORE_FAIL, MsgBoxStyle.Critical)
                Common.ErrorLog(ex)
            End Try
        End If
    End Function

    Private Sub Tablero_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The form stays minimized while settings, fonts, tables and the deck load, and is
        ' maximized once the splash screen is closed.
        Me.WindowState = FormWindowState.Minimized
        My.Application.Log.DefaultFileLogWriter.Append = False
        PlaySound(My.Resources.Sound3, AudioPlayMode.Background)
        Try
            StatusMessage(My.Resources.Text.FORM_LOAD_LOADING)
            Dim Path As String = GetAppPath(Nothing)
            ' GetAppPath evidently returns the folder with a trailing separator, since file names
            ' are appended to it directly elsewhere. The last character is dropped before it
            ' becomes DataDirectory.
            Path = Path.Substring(0, Path.Length - 1)
            AppDomain.CurrentDomain.SetData("DataDirectory", Path)
            My.Settings.Reload()
            ' When no language has been saved, the default is "es-ES". This must be set before
            ' ChangeLanguage reads it.
            If My.Settings.Language = Nothing Then My.Settings.Language = "es-ES"
            ' Mono saves a setting never set as an empty value, which reads back as Color.Empty.
            If My.Settings.BackColor.IsEmpty Then My.Settings.BackColor = Color.Transparent
            DeckOfCardsName = My.Settings.DeckOfCard.ToUpper
            ChangeLanguage(My.Settings.Language)
            If Not IsInstalledFont("Papyrus") Then LoadFont(My.Resources.Papyrus)
            ChangeFont(Me)
            CalcCardsSize()

            PbMonton.Left = MenuPanel.Right + 10
            LblHoroscope.Left = MenuPanel.Right + 3

            Me.TCRUZ_CELTATableAdapter1.Fill(Me.TAROTDataSet1.TCRUZ_CELTA)
            Me.TCELESTETableAdapter1.Fill(Me.TAROTDataSet1.TCELESTE)
            ChangeBack()
            ChangeCardsDeck(My.Settings.DeckOfCard)
            AlignHorinzontal.GetCurrentParent.BackColor = Color.Black

            MenuPanel.Show()
            ' The panel's full width is stored in its Tag before MenuCollapse runs, while the
            ' panel is still expanded.
            MenuPanel.Tag = MenuPanel.Width
            MenuCollapse()
            BtnLink.Visible = (My.Settings.LastLink <> Nothing)
            ' Randomize seeds the Rnd generator once per run.
            Randomize()
            SplashScreenLD.CloseFromAnyThread()
            Me.WindowState = FormWindowState.Maximized
            ShowHoroscope()
            StatusMessage(LblHoroscope.Text)
            ' A file given at startup is opened only after the window is laid out and the
            ' horoscope is shown. OpenFile ignores Nothing, missing paths and other extensions.
            OpenFile(Filename)
        Catch ex As Exception
            MsgBox(My.Resources.Text.FORM_LOAD_APPLICATION_ERROR, MsgBoxStyle.Critical)
            Common.ErrorLog(ex)
        End Try
    End Sub

    Protected Friend Sub OpenFile(ByVal FilePath As String)
        If Not IsNothing(FilePath) Then
            If My.Computer.FileSystem.FileExists(FilePath) Then
                Dim FileExtension As String = My.Computer.FileSystem.GetFileInfo(FilePath).Extension
                ' The extension is compared exactly, so only a lowercase ".lts" opens. Any other
                ' file is ignored without a message.
                If FileExtension = ".lts" Then
                    Me.Filename = FilePath
                    BtnOpen_Click(Me, New EventArgs)
                End If
            End If
        End If
    End Sub

    Private Sub ChangeBack()
        With My.Settings
            ' A solid colour wins over the image setting. Transparent is the value that lets the
            ' saved background image be used instead.
            If .BackColor <> Color.Transparent Then
                BackgroundImage = Nothing
                BackColor = My.Settings.BackColor
            Else
                If .BackGroundImage <> Nothing Then
                    If My.Computer.FileSystem.FileExists(My.Settings.BackGroundImage) Then
                        Try
                            ' The image is loaded, resized to 1024 by 640 and converted through a
                            ' byte array, so the file handle is released when Source is disposed.
                            ' If loading fails, the built-in background is used. A missing or
                            ' empty path leaves the current background unchanged.
                            Using Source As Image = Bitmap.FromFile(.BackGroundImage)
                                BackgroundImage = Common.ByteArrayToImage(Common.RedimImage(Source, 1024, 640))
                            End Using
                        Catch
                            BackgroundImage = My.Resources.background
                        End Try
                    End If
                End If
            End If
        End With
    End Sub

    Private Sub PbMonton_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PbMonton.MouseDown
        ' When 22 cards are already out, a press on the pile itself plays a beep and no drag
        ' starts. Presses on dealt cards still pass through to the normal drag check.
        If ((Common.ArrayCount(ImgCards) = 22) And sender.Name = PbMonton.Name) Then
            My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Asterisk)
            Moving = False
        Else
            Moving = e.Button = Windows.Forms.MouseButtons.Left
        End If
        If Moving Then
            Me.Cursor = Cursors.Hand
            LblXY.Text = String.Format("Y1 = {0} - X1 = {1}", sender.Location.Y, sender.Location.X)
        End If
    End Sub

    Private Sub PbMonton_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PbMonton.MouseMove
        If Mode = Modes.Design Then
            LblXY.Text = String.Format("Y1 = {0} X1 = {1}", sender.Location.Y, sender.Location.X)
            If e.Button = Windows.Forms.MouseButtons.Left Then
                If Moving Then
                    ' The grab point is recorded once, on the first move of a drag. Each later
                    ' move shifts the card by the pointer's offset from that point. For example,
                    ' with a grab at (20,30) and the pointer now at (25,28) in card coordinates,
                    ' the card moves by (+5,-2).
                    If Not FirstMovement Then
                        FirstMovement = True
                        PosX = e.Location.X
                        PosY = e.Location.Y
                    End If
                    sender.BringToFront()
                    sender.Location = New Point((sender.Location.X + e.Location.X) - PosX, (sender.Location.Y + e.Location.Y) - PosY)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Add a card to the tablet destinated to didatic spread
    ''' </summary>
    ''' <param name="Visible">State of the card. Can be visible (true) or invisible (false). By default is TRUE</param>
    ''' <param name="NumberOfCards">The number of the card</param>
    ''' <param name="ToolTips">If must use tool tips (true) or not (false). By default are shown (TRUE)</param>
    ''' <returns>Returns the new card</returns>
    Private Function AddCard(Optional ByVal Visible As Boolean = True, Optional ByVal NumberOfCards As Integer = -1, Optional ByVal ToolTips As Boolean = True) As PictureBox
        ' The array grows by one with each call. The 1-based Name is the new element's index plus
        ' one, so the first card is named "1".
        Dim N As Integer = Common.ArrayCount(ImgCards)
        ReDim Preserve ImgCards(N)
        ' Every new card starts at the pile's size and position with Tag -1. FormClosing and
        ' SubMenuShow treat Tag -1 as a card that has not been placed.
        ImgCards(N) = New PictureBox With {.Anchor = AnchorStyles.Top, .Name = N + 1, .Width = PbMonton.Width, .Height = PbMonton.Height, .SizeMode = PictureBoxSizeMode.StretchImage, .BackColor = Color.Transparent, .Tag = -1, .Visible = Visible}
        ImgCards(N).Image = GetCardImage(DeckOfCardsName, ImgCards(N).Tag)
        ImgCards(N).Location = PbMonton.Location
        ' The new card shares the pile's paint and mouse handlers, so dragging and drawing work
        ' the same for every card.
        AddHandler ImgCards(N).Paint, AddressOf PbMonton_Paint
        AddHandler ImgCards(N).MouseUp, AddressOf PbMonton_MouseUp
        AddHandler ImgCards(N).MouseDown, AddressOf PbMonton_MouseDown
        AddHandler ImgCards(N).MouseMove, AddressOf PbMonton_MouseMove
        If ToolTips Then
            If Mode = Modes.Design Then
                ToolTip1.SetToolTip(ImgCards(N), String.Format(My.Resources.Text.ADD_CARD_TOOLTIP_TEXT, (N + 1).ToString))
            Else
                ' Outside design mode, the tooltip shows the card's Name together with
                ' NumberOfCards. This is the only place NumberOfCards is used.
                ToolTip1.SetToolTip(ImgCards(N), String.Format(My.Resources.Text.LOAD_SET_TOOLTIP_TEXT, ImgCards(N).Name, NumberOfCards))
            End If
        End If
        Me.Controls.Add(ImgCards(N)) : ImgCards(N).BringToFront()
        Return ImgCards(N)
    End Function

    Protected Friend Sub SubMenuShow(Optional ByVal Show As Boolean = True)
        If Show Then
            ' In design mode the save buttons need at least one card. In run mode every card must
            ' have a Tag other than -1. All on an empty array is True, so run mode with no cards
            ' also shows them. Open mode always shows them, and passing False always hides them.
            Dim DesignSaved As Boolean = (Mode = Modes.Design And ImgCards.Any),
                    RunCards As Boolean = (Mode = Modes.Run And ImgCards.All(Function(x) x.Tag <> -1))
            Show = DesignSaved Or RunCards Or (Mode = Modes.Open)
        End If
        BtnShare.Visible = Show
        BtnSave.Visible = Show
        BtnSaveAs.Visible = Show

        If Mode = Modes.Run Then SetMark(BtnSpread)
    End Sub

    Private Sub BtnCalcLocation()
        ' The button is only moved if it is already visible. It is hidden first and shown again 3
        ' pixels inside the first card's bottom-right corner, or left hidden when there are no
        ' cards.
        If BtnSameSpread.Visible Then
            BtnSameSpread.Visible = False
            If ImgCards.Any Then
                BtnSameSpread.Top = ImgCards(0).Bottom - BtnSameSpread.Height - 3
                BtnSameSpread.Left = ImgCards(0).Right - BtnSameSpread.Width - 3
                BtnSameSpread.Visible = True : BtnSameSpread.BringToFront()
            End If
        End If
    End Sub

    Private Sub CardsEffect(ByVal Direction As Int16)
        If My.Settings.Effect Then
            ' MovementEffect stays True for the whole animation and is cleared at the end. Nothing
            ' happens when the Effect setting is off.
            MovementEffect = True
            My.Application.DoEvents()
            Dim TotalCards As Integer = Common.ArrayCount(ImgCards)
            Dim YMonton As Integer, YType As Integer

            ' Cards are gathered from the last one back to the first. Each card slides to the
            ' pile, is hidden, and is put back at its original location while still hidden.
            For Counter As Integer = TotalCards - 1 To 0 Step -1
                With ImgCards(Counter)
                    Dim PosicionPadre As Point = .Location
                    .Visible = False
                    With ImgCards(Counter)
                        .Visible = True
                        YType = .Location.Y
                        YMonton = PbMonton.Location.Y
                        ' The step is negative, so the card climbs one pile-height per frame. If
                        ' the card is already above the pile, the loop does not run and the card
                        ' snaps straight to the pile. For example, from Y=500 to a pile at Y=100
                        ' with a height of 150, the frames are at 500, 350 and 200, and then the
                        ' card snaps to 100. X moves left by Height/1.5 per frame but never past
                        ' the pile's X.
                        For PosY As Integer = YType To YMonton Step 0 - PbMonton.Height
                            Dim PosX As Integer = .Location.X - (.Height / 1.5)
                            If PosX < PbMonton.Location.X Then PosX = PbMonton.Location.X
                            .Location = New Point(PosX, PosY)
                            ' DoEvents lets each frame repaint before the pause.
                            My.Application.DoEvents()
                            ScaledSleep(15)
                        Next
                        .Location = New Point(PbMonton.Location.X, PbMonton.Location.Y)
                        ScaledSleep(5)
                        .Visible = False
                    End With
                    .Location = New Point(PosicionPadre.X, PosicionPadre.Y)
                End With
            Next Counter
            PbMonton.BringToFront()
            MovementEffect = False
        End If
    End Sub

    Private Sub CardEffect(ByVal Card As PictureBox)
        If My.Settings.Effect Then
            MovementEffect = True
            My.Application.DoEvents()
            Dim YMonton As Integer, YType As Integer

            ' Unlike CardsEffect, the single card is left visible and on top at the pile's
            ' position, not returned to where it started.
            With Card
                .Visible = True
                YType = .Location.Y
                YMonton = PbMonton.Location.Y
                For PosY As Integer = YType To YMonton Step 0 - PbMonton.Height
                    Dim PosX As Integer = .Location.X - (.Height / 1.5)
                    If PosX < PbMonton.Location.X Then PosX = PbMonton.Location.X
                    .Location = New Point(PosX, PosY)
                    My.Application.DoEvents()
                    ScaledSleep(15)
                Next
                .Location = New Point(PbMonton.Location.X, PbMonton.Location.Y)
                .BringToFront()
                ScaledSleep(5)
            End With
            MovementEffect = False
        End If
    End Sub

    ''' <summary>
    ''' Pauses are scaled only when ClockSpeed is below BaseSpeed. At or above it, the requested
    ''' time is used as given.
    ''' </summary>
    Private Sub ScaledSleep(ByVal Miliseconds As Integer)
        Dim MiliSecondsCPU As Integer = Miliseconds
        If ClockSpeed < BaseSpeed Then
            ' The ratio is applied twice: once here, with the result rounded into the Integer, and
            ' once more inside Int. For example, with ClockSpeed 3002 and 15 ms, this line gives
            ' 8, and the next line gives Int(0.5 × 8) = 4 ms.
            Miliseconds = ClockSpeed * Miliseconds / BaseSpeed
            MiliSecondsCPU = Int(1 / BaseSpeed * ClockSpeed * Miliseconds)
            ' Comparing to Nothing tests for zero, so a scaled pause that truncates to 0 skips the
            ' sleep entirely.
            If MiliSecondsCPU = Nothing Then Exit Sub
        End If
        Threading.Thread.Sleep(MiliSecondsCPU)
    End Sub
End Class
