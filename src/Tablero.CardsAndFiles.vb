' Handles mouse-ups on the card pile and on spread cards in run, design and open modes, lays the
' cards out, loads card images, changes the form background, and saves the current reading to a
' file. The ImgCards array is the shared state: a card's Tag is -1 until a card number is drawn
' into it, and its numeric Name is its 1-based position. CurrentCard is set by the click handlers
' and then read by Reading, Visor and the two Alinear routines. GetCardImage can overwrite
' DeckOfCardsName and DeckOfCardsNumber, so a failed deck lookup changes the deck used by later
' draws and exports. The HTML and text exports both walk the rows of GetData and number the
' positions from 1.
Option Explicit On
Option Infer Off

Partial Public Class Tablero
#Region "DECLARACION VARIABLES"
#End Region

    Private Sub PbMonton_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PbMonton.MouseUp
        ' Pending window messages are processed before the click is handled.
        My.Application.DoEvents()
        ' Outside design mode, a click on the pile only acts as a shortcut: left presses
        ' BtnSpread, right presses BtnDeckOfCard, and nothing below runs.
        If sender.Name = PbMonton.Name And Not Mode = Modes.Design Then
            If e.Button = MouseButtons.Left Then
                BtnSpread.PerformClick()
            End If
            If e.Button = MouseButtons.Right Then
                BtnDeckOfCard.PerformClick()
            End If
            Exit Sub
        End If

        ' A Tag of "ignorekey" on the form swallows exactly one mouse-up, then clears itself.
        If Tag = "ignorekey" Then
            Tag = Nothing
            Exit Sub
        End If

        Select Case Mode
            Case Modes.Run
                ' While MovementEffect is set, run-mode clicks are dropped.
                If MovementEffect Then
                    Exit Sub
                End If
                Select Case e.Button
                    Case MouseButtons.Left
                        ' No Tag equal to -1 means every position has been drawn, so a left click
                        ' only refreshes the reading for the clicked card.
                        If ImgCards.All(Function(x As PictureBox) x.Tag <> -1) Then
                            StatusMessage(My.Resources.Text.HTML_ENDOFCARDS_TEXT)
                            If Reading.Visible AndAlso TypeOf sender Is PictureBox Then
                                CurrentCard = CType(sender, PictureBox)
                                If My.Settings.InterpretationWindow Then
                                    Reading.UpdateContent()
                                End If
                            End If
                            ' BtnSameSpread is revealed once, the first time the spread is
                            ' complete, and the button positions are recomputed to fit it.
                            If Not BtnSameSpread.Visible Then
                                BtnSameSpread.Visible = True
                                BtnCalcLocation()
                            End If
                        Else
                            ' Positions are revealed in array order, whichever card was clicked.
                            ' For example, Tags {5, -1, -1} give Position 1.
                            Position = Array.FindIndex(ImgCards, Function(c As PictureBox) c.Tag = -1)
                            If Position <> -1 Then
                                ' The number from Aleatory is kept in Tag, and GetCardImage
                                ' converts it to an image on the next line.
                                ImgCards(Position).Tag = Aleatory(DeckOfCardsNumber, SpreadPositionsNumber)
                                ImgCards(Position).Image = GetCardImage(DeckOfCardsName, CInt(ImgCards(Position).Tag))
                                ' Update repaints the card at once, before the possibly slow
                                ' Reading panel load.
                                ImgCards(Position).Update()
                                ImgCards(Position).BringToFront()
                                CurrentCard = ImgCards(Position)
                                If My.Settings.InterpretationWindow Then
                                    Cursor = Cursors.WaitCursor
                                    ShowFormInPanel(Reading)
                                    Reading.UpdateContent()
                                    Cursor = Cursors.Default
                                End If
                            End If
                        End If
                        SubMenuShow(True)
                    Case MouseButtons.Right
                        ' A right click shows the clicked card's image in the modal Visor, which
                        ' is disposed after it closes.
                        CurrentCard = CType(sender, PictureBox)
                        Visor.PbCard.Image = CurrentCard.Image
                        Visor.ShowDialog()
                        Visor.Dispose()
                    Case Else
                        Exit Sub
                End Select
            Case Modes.Design
                If e.Button = MouseButtons.Left Then
                    ' Releasing the pile after a drag adds a new card at the drop point while
                    ' fewer cards exist than DeckOfCardsNumber. The pile then snaps back to
                    ' InitialLocation.
                    If sender.Name = PbMonton.Name And Moving And ArrayCount(ImgCards) < DeckOfCardsNumber Then
                        LblXY.Text = String.Format("Y1 = {0} X1 = {1}", sender.Location.Y, sender.Location.X)
                        CurrentCard = AddCard(True, -1, True)
                        PbMonton.Location = InitialLocation
                        PbMonton.Invalidate()
                        LblPosiciones.Text = String.Format(My.Resources.Text.LABEL_POSITIONS_TEXT, ArrayCount(ImgCards), DeckOfCardsNumber)
                        SubMenuShow(True)
                    End If
                ElseIf IsNumeric(sender.Name) Then
                    MnuCards.Show(New Point(sender.Right + 1, sender.Top + (sender.Height - MnuCards.Height) / 2 + MnuCards.Items(0).Height))
                    CurrentCard = CType(sender, PictureBox)
                End If
                ' Every design-mode mouse-up ends the drag, whether or not a card was added.
                Moving = False
                FirstMovement = False
            Case Modes.Open
                ' In open mode, a left click shows the clicked card's reading; any other button
                ' shows its enlarged image.
                CurrentCard = CType(sender, PictureBox)
                If e.Button = MouseButtons.Left Then
                    Cursor = Cursors.WaitCursor
                    ShowFormInPanel(Reading)
                    Reading.UpdateContent()
                    Cursor = Cursors.Default
                Else
                    Visor.PbCard.Image = CurrentCard.Image
                    Visor.ShowDialog()
                    Visor.Dispose()
                End If
        End Select
        Focus()
    End Sub

    ''' <summary>
    ''' Enables or disables every card in ImgCards; the pile is not affected.
    ''' </summary>
    Private Sub CardsEnable(ByVal Enabled As Boolean)
        For Cnt As Integer = 0 To ArrayCount(ImgCards) - 1
            ImgCards(Cnt).Enabled = Enabled
        Next
    End Sub

    ''' <summary>
    ''' Shifts all cards by one offset so that their bounding box is centred in the width left after
    ''' PnlForms (while Reading is visible) and MenuPanel. Half of MenuPanel's width is added back,
    ''' plus 16 while MenuTarot's vertical scrollbar shows. On Error Resume Next silently skips any
    ''' step that fails.
    ''' </summary>
    Protected Friend Sub CenterHorizontal()
        On Error Resume Next
        Dim NumCards As Integer = ArrayCount(ImgCards)
        If NumCards = 0 Then
            Exit Sub
        End If
        Dim Min As Integer = Integer.MaxValue
        Dim Max As Integer = Integer.MinValue
        Dim MinRef As Integer = -1
        Dim NewX As Integer
        For Cnt As Integer = 0 To NumCards - 1
            If ImgCards(Cnt).Location.X < Min Then
                Min = ImgCards(Cnt).Location.X
                MinRef = Cnt
            End If
            Max = Math.Max(ImgCards(Cnt).Right, Max)
        Next
        ' Example: Width 1000, Reading hidden, MenuPanel 200, cards from X 100 to Right 401. The
        ' box is 302 wide, so Centro = (1000-302-200)/2 = 249. Corrector = 249-100+100 = 249, and
        ' the leftmost card moves to 349.
        Dim Centro As Integer = CInt((Me.Width - If(Reading.Visible, PnlForms.Width, 0) - (Max - Min + 1) - MenuPanel.Width) / 2)
        Dim Corrector As Integer = CInt(Centro - ImgCards(MinRef).Location.X + (MenuPanel.Width / 2) + If(MenuTarot.VerticalScroll.Visible, 16, 0))
        For Cnt As Integer = 0 To NumCards - 1
            NewX = ImgCards(Cnt).Location.X + Corrector
            If NewX <> ImgCards(Cnt).Location.X Then
                ImgCards(Cnt).Location = New Point(NewX, ImgCards(Cnt).Location.Y)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Moves all cards by one offset so that the span from the highest Top to the lowest Bottom is
    ''' centred in the form's height, then raised 16 pixels.
    ''' </summary>
    Protected Friend Sub CenterVertical()
        On Error Resume Next
        ' Zero or one card leaves the layout unchanged.
        Dim LastCard As Integer = ArrayCount(ImgCards) - 1
        If LastCard <= 0 Then
            Exit Sub
        End If
        Dim MinRef As Integer = 0
        Dim Min As Integer = ImgCards(MinRef).Top
        Dim Max As Integer = 0
        For Cnt As Integer = 0 To LastCard
            If ImgCards(Cnt).Top < Min Then
                Min = ImgCards(Cnt).Top
                MinRef = Cnt
            End If
            Max = Math.Max(ImgCards(Cnt).Bottom, Max)
        Next
        ' Example: Height 700, tops from 100, bottoms to 400. Centro = (700-300)/2-16 = 184, so
        ' every card moves down by 84.
        Dim Centro As Integer = CInt(((Me.Height - (Max - Min)) / 2) - 16)
        Dim Corrector As Integer = Centro - ImgCards(MinRef).Top
        For Cnt As Integer = 0 To LastCard
            ImgCards(Cnt).Top += Corrector
        Next
    End Sub

    ''' <summary>
    ''' Snaps CurrentCard's Y to the nearest card row above it, meaning the largest Y smaller than
    ''' its own. If no card is above it, it snaps to the topmost Y. The pile or no current card does
    ''' nothing.
    ''' </summary>
    Private Sub AlinearVertical()
        Dim NewY As Integer = 0
        Dim Vertical_Min As Integer = Integer.MaxValue
        Dim CardY As Integer
        If IsNothing(CurrentCard) OrElse CurrentCard.Name = PbMonton.Name Then Exit Sub
        ' The card's Name is its 1-based position, so Name "3" reads ImgCards(2).
        CardY = ImgCards(CInt(CDbl(CurrentCard.Name) - 1)).Location.Y
        For Cnt As Integer = 0 To ArrayCount(ImgCards) - 1
            Vertical_Min = Math.Min(ImgCards(Cnt).Location.Y, Vertical_Min)
            If ImgCards(Cnt).Location.Y < CardY Then
                If NewY < ImgCards(Cnt).Location.Y Then NewY = ImgCards(Cnt).Location.Y
            End If
        Next
        ' Example: rows at Y 50, 120 and 300. A card at 300 moves to 120. A card at 50 finds
        ' nothing above it, NewY stays 0, and Max gives 50, so it stays put.
        NewY = Math.Max(NewY, Vertical_Min)
        CurrentCard.Location = New Point(CurrentCard.Location.X, NewY)
    End Sub

    ''' <summary>
    ''' Same as AlinearVertical on the X axis: snaps CurrentCard to the nearest column to its left,
    ''' or to the leftmost X.
    ''' </summary>
    Private Sub AlinearHorizontal()
        Dim NewX As Integer = 0
        Dim Horizontal_Min As Integer = Integer.MaxValue
        Dim CardX As Integer
        If IsNothing(CurrentCard) OrElse CurrentCard.Name = PbMonton.Name Then Exit Sub
        CardX = ImgCards(CInt(CDbl(CurrentCard.Name) - 1)).Location.X
        For Cnt As Integer = 0 To ArrayCount(ImgCards) - 1
            Horizontal_Min = Math.Min(ImgCards(Cnt).Location.X, Horizontal_Min)
            If ImgCards(Cnt).Location.X < CardX Then
                If NewX < ImgCards(Cnt).Location.X Then NewX = ImgCards(Cnt).Location.X
            End If
        Next
        NewX = Math.Max(NewX, Horizontal_Min)
        CurrentCard.Location = New Point(NewX, CurrentCard.Location.Y)
    End Sub

    ''' <summary>
    ''' Returns DEFAULT_CARD unless a deck table row or a built-in resource supplies an image.
    ''' CardNumber -1 selects the pile image in the built-in deck.
    ''' </summary>
    Protected Friend Function GetCardImage(ByVal DeckName As String, ByVal CardNumber As Integer) As Image
        Dim Img As Image = My.Resources.DEFAULT_CARD
        ' A number past the end of the deck is scaled by 21/78. For example, 40 with a 22-card
        ' deck gives CInt(10.77) = 11.
        If CardNumber > DeckOfCardsNumber - 1 Then CardNumber = CInt(CardNumber * 21 / 78)
        If DeckName.ToUpper <> "LUDUS TRIUMPHORUM" Then
            ' Each deck has its own table, named "C" plus the deck name. The image row for a card
            ' has ID equal to the card number plus 2, so card 0 reads ID 2.
            Dim DtImages As DataTable = GetDataTable(String.Format("C{0}", DeckName), String.Format("WHERE ID={0}", CardNumber + 2), False)
            If Not IsNothing(DtImages) Then
                ' The first row's IMAGEN bytes are decoded, and a new Bitmap is copied from them
                ' so the decoded image can be disposed straight away.
                Dim ImgTmp As Image = ByteArrayToImage(CType(DtImages.Rows(0)("IMAGEN"), Byte()))
                If Not IsNothing(ImgTmp) Then
                    Img = New Bitmap(ImgTmp)
                End If
                ImgTmp?.Dispose()
            Else
                ' If the deck has no table, the built-in deck is used instead, with its 22 cards,
                ' so that a card past them is scaled into them.
                DeckOfCardsNumber = 22
                Img = GetCardImage("LUDUS TRIUMPHORUM", CardNumber)
            End If
        Else
            ' Choosing the built-in deck also resets the shared deck name and count. Later draws,
            ' scaling and exports then use its 22 cards.
            DeckOfCardsName = "LUDUS TRIUMPHORUM"
            DeckOfCardsNumber = 22
            ' The resource key is the deck name without spaces plus "MONTON" for -1, or the number
            ' padded to two digits: 7 gives "LUDUSTRIUMPHORUM07" and 15 gives
            ' "LUDUSTRIUMPHORUM15".
            DeckName = DeckOfCardsName.Replace(" ", "") & If(CardNumber = -1, "MONTON", If(CardNumber <= 9, "0", "") & CStr(CardNumber))
            Img = CType(My.Resources.ResourceManager.GetObject(DeckName, Language.LastCulture), Image)
        End If
        Return Img
    End Function

    ''' <summary>
    ''' Previews a chosen colour by clearing the background image, then asks the user. No restores
    ''' the old image and colour; Yes saves the colour and clears the saved image path.
    ''' </summary>
    Protected Friend Sub ChangeColor()
        Dim NewColor As Color
        Using ColorSelector As New ColorDialog With {.FullOpen = True, .SolidColorOnly = True}
            If ColorSelector.ShowDialog(Me) <> DialogResult.OK Then
                Exit Sub
            End If
            If NewColor = Color.Transparent Then
                Exit Sub
            End If
            NewColor = ColorSelector.Color
        End Using

        ' A clone of the current background is kept so that the No answer can put it back after
        ' BackgroundImage is cleared.
        Dim ImgBackup As Image = Nothing
        If Not IsNothing(BackgroundImage) Then
            ImgBackup = CType(BackgroundImage.Clone, Image)
        End If
        BackgroundImage = Nothing

        BackColor = NewColor
        Focus()
        If MsgBox(My.Resources.Text.DIALOG_COLOR, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            BackgroundImage = ImgBackup
            ' A saved BackColor of Transparent means the saved look is an image, which
            ' ChangeBackGround records. In that case the preview colour stays behind the restored
            ' image.
            If My.Settings.BackColor <> Color.Transparent Then BackColor = My.Settings.BackColor
        Else
            If Not IsNothing(BackgroundImage) Then BackgroundImage.Dispose()
            My.Settings.BackGroundImage = Nothing
            My.Settings.BackColor = NewColor
            My.Settings.Save()
            ' The menu, Reading and Config panels are repainted so they pick up the new colour.
            MenuPanel.Invalidate()
            Reading.Invalidate()
            Config.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Previews a user-chosen picture as the form background, then keeps it or restores the
    ''' previous one. Returns False when the file dialog is cancelled or the user answers No.
    ''' </summary>
    Public Function ChangeBackGround() As Boolean
        Dim Result As Boolean
        Dim FileName As String = Nothing
        Using FileSelector As New OpenFileDialog With {.Filter = My.Resources.Text.IMPORT_FILTER, .CheckFileExists = True, .CheckPathExists = True}
            If FileSelector.ShowDialog(Me) <> DialogResult.OK Then
                Return False
            Else
                FileName = FileSelector.FileName
            End If
        End Using
        Result = True

        ' The menu is collapsed and hidden during the preview. It is reopened with BtnMenu
        ' afterwards only if it was expanded before.
        Dim IsCollapse As Boolean = IsMenuCollapse
        If Not IsCollapse Then MenuCollapse()
        MenuPanel.Hide()

        Dim ImgBackup As Image = Nothing
        If Not IsNothing(BackgroundImage) Then
            ImgBackup = CType(BackgroundImage.Clone, Image)
        End If

        Dim IoError As Boolean = False
        Try
            ' The file is scaled to 1024x640 through RedimImage. Disposing the source Bitmap
            ' releases the file. Any exception while loading counts as a load error.
            Using Source As New Bitmap(FileName)
                BackgroundImage = ByteArrayToImage(RedimImage(Source, 1024, 640))
            End Using
        Catch
            IoError = True
        End Try

        If Not IoError Then
            If MsgBox(My.Resources.Text.DIALOG_BACKGROUND_IMAGE, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                BackgroundImage = ImgBackup
                Result = False
            Else
                ' Settings keep the file path rather than the image. BackColor set to Transparent
                ' marks that an image, not a colour, is the saved background.
                My.Settings.BackColor = Color.Transparent
                My.Settings.BackGroundImage = FileName
                My.Settings.Save()
            End If
        Else
            MsgBox(String.Format(My.Resources.Text.IMPORT_LOAD_IMAGE_ERROR, FileName), MsgBoxStyle.Exclamation)
            ' After a failed load the previous image is put back, if there was one.
            If Not IsNothing(ImgBackup) Then BackgroundImage = ImgBackup
        End If

        MenuPanel.Show()
        If Not IsCollapse Then BtnMenu.PerformClick()

        Return Result
    End Function

    ''' <summary>
    ''' Chooses the output by the file's extension. The .lts and .doc/.docx builders write the file
    ''' themselves, and their file is deleted when they report failure. The .html and .txt builders
    ''' return text that is written below. Any other extension shows a message and returns False.
    ''' </summary>
    Protected Friend Function SaveSpreadAs(ByVal filename As String) As Boolean

        Dim Result As Boolean = False
        Dim Temp As String = Nothing

        StatusMessage(String.Format(My.Resources.Text.STATUS_SAVING, My.Computer.FileSystem.GetName(filename)))
        Select Case My.Computer.FileSystem.GetFileInfo(filename).Extension
            Case ".lts"
                Result = MakeFileLTS(filename)
                If Result = False Then
                    DeleteFile(filename)
                End If
            Case ".html"
                Temp = Me.MakeFileHtml()
            Case ".txt"
                Temp = MakeFileText()
            Case ".doc", ".docx"
                Result = MakeFileDoc(filename)
                If Result = False Then
                    DeleteFile(filename)
                End If
            Case Else
                MsgBox(My.Resources.Text.SAVE_RUN_FORMAT_NOT_VALID, MsgBoxStyle.Exclamation)
        End Select

        ' Temp is only set by the HTML and text branches, so this write is skipped for the other
        ' formats. A failed write deletes the partial file and logs the error.
        If Not IsNothing(Temp) Then
            Try
                My.Computer.FileSystem.WriteAllText(filename, Temp, False)
                Result = True
            Catch ex As Exception
                DeleteFile(filename)
                MsgBox(String.Format(My.Resources.Text.SAVING_ERROR, ""), MsgBoxStyle.Critical)
                ErrorLog(ex)
            End Try
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Removes the file if it exists; On Error Resume Next ignores any failure.
    ''' </summary>
    Private Sub DeleteFile(ByVal filename As String)
        On Error Resume Next
        With My.Computer.FileSystem
            If .FileExists(filename) Then
                .DeleteFile(filename)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds one self-contained HTML page: a header with the spread, deck and date, one section
    ''' per reading row, and a footer with the product and website. Card images are embedded as
    ''' base64 data URIs.
    ''' </summary>
    Private Function MakeFileHtml() As String

        Dim Data As String
        Dim Title As String = String.Format("{0} - {1}", My.Resources.Text.HTML_SETOFCARD_TEXT, StrConv(Spread, VbStrConv.ProperCase))

        Data = "<!DOCTYPE html>" & vbNewLine _
               & "<html><head>" & vbNewLine _
               & "<meta http-equiv=" & """" & "content-Type" & """" & " content=" & """" & "text/html; charset=utf-8" & """" & " />" & vbNewLine _
               & "<meta name=" & """" & "viewport" & """" & " content=" & """" & "width=device-width, initial-scale=1, user-scalable=no" & """" & " />" & vbNewLine _
               & String.Format("<meta name=""description"" content=""{0}"" />", My.Application.Info.AssemblyName & " - " & My.Application.Info.ProductName) & vbNewLine _
               & String.Format("<meta name=""reply-to"" content=""{0}"" />", Cfg.Email) & vbNewLine _
               & String.Format("<title>{0}</title>", Title) & vbNewLine _
               & "<style type=""text/css"">" & vbNewLine _
               & "body {width: 80%; margin:auto;}" & vbNewLine _
               & "#header  {text-align: center;}" & vbNewLine _
               & "#content h2 {text-align: left;}" & vbNewLine _
               & "#content h3 {text-align: left;}" & vbNewLine _
               & "#content p {text-align: justify;}" & vbNewLine _
               & "#content p::after {content: ''; display:block; clear:both;}" & vbNewLine _
               & "#content p img {width:" & CStr(PbMonton.Width) & "px; height:" & CStr(PbMonton.Height) & "px; border-width: 0; padding: 0.3em; margin:0.3em; float: left; vertical-align: middle;}" & vbNewLine _
               & "#footer {padding:0.3em; text-align: center;}" & vbNewLine _
               & "</style>" & vbNewLine _
               & "</head>" & vbNewLine _
               & "<body>" & vbNewLine _
               & "<div id=" & """" & "header" & """" & ">" & vbNewLine _
               & String.Format("<h1>{0} {1} {2} {3}</h1>", My.Resources.Text.HTML_SETOFCARD_TEXT, StrConv(Spread, VbStrConv.ProperCase), My.Resources.Text.HTML_USING_TEXT, StrConv(DeckOfCardsName, VbStrConv.ProperCase)) & vbNewLine _
               & String.Format("<p>{0}</p>", MyDateTimeFormat) & vbNewLine _
               & "</div>" _
               & "<div id=" & """" & "content" & """" & ">"

        ' Each card image is resized to the pile's size, matching the img width and height set in
        ' the style block.
        Using ReadingTable As DataTable = Me.GetData
            Dim Contador As Integer = 1
            For Each Row As DataRow In ReadingTable.Rows
                Dim MyImage As String
                Using CardImage As Image = ByteArrayToImage(CType(Row("IMAGEN"), Byte()))
                    MyImage = Convert.ToBase64String(RedimImage(CardImage, PbMonton.Width, PbMonton.Height))
                End Using
                Dim Atrib() As String = ProcessText(Row, Contador)
                ' Arguments 1, 3, 5, 6, 8, 10 and 11 are line breaks. Argument 7 is the base64
                ' image, and 9 is the card's meaning.
                Data = Data & String.Format("<h2>{0}</h2>{1}
                            <p>{2}</p>{3}
                            <h3><strong>{4}</strong></h3>{5}
                            <p>{6}
                                <img src=""data:image/png;base64,{7}"" alt=""Tarot Card""/>{8}
                                {9}{10}
                            </p>{11}", Atrib(0), vbNewLine, Atrib(1), vbNewLine, Row("ARCANO"), vbNewLine, vbNewLine, MyImage, vbNewLine, Row("SIGNIFICADO"), vbNewLine, vbNewLine)
                Contador += 1
            Next
        End Using

        Data = Data & "</div>" _
               & "<div id=" & """" & "footer" & """" & ">" & vbNewLine _
               & String.Format("<p>{0} <a href=""{1}"" target=" & """" & "new" & """" & "><strong>{2} Versión: {3} - {4} &copy;</strong></a></p>", My.Resources.Text.HTML_AUTOGENERATED_TEXT, Cfg.WebSite, My.Application.Info.Trademark, My.Application.Info.Version.ToString, My.Application.Info.CompanyName) & vbNewLine _
               & "</div>" & vbNewLine _
               & "</body>" & vbNewLine _
               & "</html>" & vbNewLine

        Return Data

    End Function

    ''' <summary>
    ''' Returns a heading and an explanation for one row. A heading whose text contains both "&lt;"
    ''' and "&gt;" is replaced with the generic position label and number. For example, position 2
    ''' gives HTML_POSITION_TEXT &amp; " 2". An explanation containing both is dropped, which leaves
    ''' it blank in the page.
    ''' </summary>
    Private Function ProcessText(ByVal Row As DataRow, ByVal Pos As Integer) As String()
        Dim Temp1 As String = Pos & " - " & Row("REPRESENTA")
        If Temp1.Contains("<") And Temp1.Contains(">") Then
            Temp1 = My.Resources.Text.HTML_POSITION_TEXT & " " & CStr(Pos)
        End If
        Dim Temp2 As String = CStr(Row("EXPLICACION"))
        If Temp2.Contains("<") And Temp2.Contains(">") Then Temp2 = Nothing
        Return New String() {Temp1, Temp2}
    End Function

    ''' <summary>
    ''' Uses the current culture's day and month names, followed by the short time.
    ''' </summary>
    Private Function MyDateTimeFormat() As String
        Return Date.Now.ToString("dddd d MMMM yyyy") & " - " & Date.Now.ToShortTimeString
    End Function

    ''' <summary>
    ''' Builds a plain-text report. Header labels are padded to 30 columns and the per-card labels
    ''' to 16, so the values line up when labels are shorter than that.
    ''' </summary>
    Private Function MakeFileText() As String
        Dim Data As String
        Dim Info As ApplicationServices.AssemblyInfo = My.Application.Info

        Data = My.Resources.Text.HTML_AUTOGENERATED_TEXT.PadRight(30) & Info.Trademark & " " & My.Resources.Text.HTML_VERSION_TEXT & " " & Info.Version.ToString & vbNewLine _
               & My.Resources.Text.HTML_DATE_TEXT.PadRight(30) & Now.ToLongDateString & vbNewLine _
               & My.Resources.Text.HTML_TIME_TEXT.PadRight(30) & Now.ToLongTimeString & vbNewLine & vbNewLine _
               & My.Resources.Text.HTML_SETOFCARD_TEXT & " " & StrConv(Spread, VbStrConv.ProperCase) & " " & My.Resources.Text.HTML_USING_TEXT & " " & StrConv(DeckOfCardsName, VbStrConv.ProperCase) & vbNewLine & vbNewLine
        Info = Nothing

        Using ReadingTable As DataTable = Me.GetData
            Dim Contador As Integer = 1
            For Each Row As DataRow In ReadingTable.Rows
                ' Positions are numbered from 1 in row order, and the position and card names are
                ' shown in proper case.
                Data = Data & My.Resources.Text.HTML_POSITION_TEXT.PadRight(16) & CStr(Contador) & " - " & StrConv(Row("REPRESENTA").ToString, VbStrConv.ProperCase) & vbNewLine _
                       & My.Resources.Text.HTML_EXPLANATION_TEXT.PadRight(16) & Row("EXPLICACION").ToString & vbNewLine _
                       & My.Resources.Text.HTML_CARD_TEXT.PadRight(16) & StrConv(Row("ARCANO").ToString, VbStrConv.ProperCase) & vbNewLine _
                       & My.Resources.Text.HTML_MEANING_TEXT.PadRight(16) & Row("SIGNIFICADO").ToString & vbNewLine & vbNewLine
                Contador += 1
            Next
        End Using

        ' Ends with the end-of-cards text and a line holding the website and company name.
        Data = Data & My.Resources.Text.HTML_ENDOFCARDS_TEXT & vbNewLine
        Data = Data & Cfg.WebSite & String.Format(" {0} - (C) CopyRight", My.Application.Info.CompanyName) & vbNewLine

        Return Data
    End Function

End Class
