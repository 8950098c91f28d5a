' Form code for the language and window title, saving the history of a spread to a file, a private
' font, sharing a spread by e-mail, publishing or the clipboard, and the menu buttons that start a
' spread or change the deck. The e-mail path saves the spread as HTML in the temp folder and
' rewrites its inline base64 images into numbered cid references. It then links one resized card
' picture to each reference and sends asynchronously; a callback reports the result and disposes
' the message and client. MenuCollapse and MenuExpand share each button's Tag to keep its width,
' text and image alignment between the two states.
#Region " Imports "

Imports System.Drawing.Text
Imports System.Net.Mail

#End Region

Partial Public Class Tablero
#Region " Programa "

#Region " General "

    ''' <summary>
    ''' A new CultureInfo is built from the code, so an unknown code throws before anything changes.
    ''' The setting is saved only when the runtime culture change reports success.
    ''' </summary>
    Protected Friend Sub ChangeLanguage(ByVal LanguageCode As String) ' solicita el cambio del idioma a LanguageCode

        Dim Culture As New System.Globalization.CultureInfo(LanguageCode)

        StatusMessage(My.Resources.Text.STATUS_CHANGING_CULTURE & " " & Culture.ToString)

        ' The menu stays hidden while the controls are re-translated and re-laid out, and is shown
        ' and repainted at the end in both outcomes.
        MenuPanel.Visible = False

        If Language.ChangeLocaleCultureRunTime(Me, Culture, ToolTip1, True) = True Then

            My.Settings.Language = LanguageCode
            My.Settings.Save()
            Me.ChangeBack()

            ' Expanding and then collapsing re-lays the menu buttons and leaves the menu in its
            ' collapsed state after the change.
            Me.MenuExpand()
            Me.MenuCollapse()

            ' Centres the title on the form and lifts it 20 pixels, e.g. a form 800 wide with a
            ' title 200 wide gives Left 300.
            Me.LblTitle.Left = (Me.Width - Me.LblTitle.Width) / 2
            Me.LblTitle.Top = (Me.Height - Me.LblTitle.Height) / 2 - 20
            Me.SetTitle()
            Me.ShowHoroscope()

            StatusMessage(String.Format("{0} {1}", My.Resources.Text.STATUS_CHANGED_CULTURE, Culture))
            ' After the culture changes, the database file for the new language is checked, and
            ' then the locale's database name is applied.
            Me.CheckDataBaseFile(Language.GetDataBaseName(Nothing), True)
            Language.ChangeLocaleDataBaseName(Nothing)
        Else
            StatusMessage(My.Resources.Text.STATUS_CHANGED_CULTURE_FAIL)
        End If

        MenuPanel.Visible = True
        MenuPanel.Invalidate()
    End Sub

    ''' <summary>
    ''' The caption is the application title plus either the design text and deck name or the
    ''' formatted spread and deck name. In Open mode the name of the loaded file is added as well.
    ''' </summary>
    Private Sub SetTitle()
        Me.Text = My.Application.Info.Title & " - "
        If Me.Mode = Modes.Design Then
            Me.Text &= My.Resources.Text.DESING_APP_TEXT & " - " & DeckOfCardsName
        Else
            Me.Text &= String.Format(My.Resources.Text.LOAD_APP_TITLEADD, Spread & " - " & DeckOfCardsName)
        End If
        If Me.Mode = Modes.Open Then
            Me.Text &= String.Format(" - Archivo {0}", My.Computer.FileSystem.GetName(Filename))
        End If
    End Sub

    ''' <summary>
    ''' Returns the current user's application-data folder with a trailing backslash, with Filename
    ''' appended when one is given.
    ''' </summary>
    Friend Function GetAppPath(Optional ByVal Filename As String = Nothing) As String
        GetAppPath = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\"

        If Filename <> Nothing Then
            GetAppPath &= Filename
        End If
    End Function

#End Region

#Region " Archivo + "

    ''' <summary>
    ''' Writes a TXI text file with the deck table and a history table named after the spread.
    ''' Returns what SaveAsText reports.
    ''' </summary>
    Private Function MakeFileLTS(ByVal outputFile As String) As Boolean

        Dim OutputDocument As New TXI(Nothing)
        With OutputDocument

            .HeaderID = "Tarot Ludus Triumphorum File"

            .AddTable(DeckOfCardsName, True) ' agrega la base solo si no existe

            ' crea la tabla del histórico
            Dim History As Table = .AddTable(Spread, False)
            ' Column types for the header come from the values in row 0, so the query must return
            ' at least one row.
            Dim dt As DataTable = GetDataTable(String.Format("T{0}", Spread), Nothing, True)
            Dim Cols As String = ""

            ' crea las cabeceras
            For Z As Integer = 0 To dt.Columns.Count - 1
                Dim ColName As String = dt.Columns(Z).ColumnName
                Cols &= String.Format("{0} {1} ", ColName, .TypeToText(dt.Rows(0)(ColName)))
            Next
            History.AddColumns(Cols)

            ' carga los distintos set. Asume que de la consulta la row 0 es el nombre de la tirada, la 1 fecha y hora de la misma
            ' y las siguientes siempre deben de ser posiciones de la tirada
            For Row As Integer = 0 To dt.Rows.Count - 1
                ' Each row starts with the Tag of the card picture at the same index, so rows and
                ' ImgCards are matched by position. Column 0 is skipped and replaced by that Tag.
                ' Fields are separated by ChrW(31) and a space, and the last field gets no
                ' separator.
                Cols = ImgCards(Row).Tag.ToString & ChrW(31) & " "
                For Col As Integer = 1 To dt.Columns.Count - 1
                    Cols &= String.Format("{0}", dt.Rows(Row)(Col)) &
                            If(Col = dt.Columns.Count - 1, "", ChrW(31)) & " "
                Next

                History.AddRow(Cols)
            Next

            Return .SaveAsText(outputFile)

        End With
    End Function

    ''' <summary>
    ''' Compares names ignoring case against every installed font family and stops at the first
    ''' match.
    ''' </summary>
    Private Function IsInstalledFont(ByVal sfont As String) As Boolean
        Dim FontFamilies As InstalledFontCollection = New InstalledFontCollection
        IsInstalledFont = False

        For Each FontFamily As FontFamily In FontFamilies.Families
            If FontFamily.Name.ToLower = sfont.ToLower Then
                IsInstalledFont = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' The private collection is created only once. Later calls do nothing, even with other font
    ''' bytes.
    ''' </summary>
    Private Sub LoadFont(ByVal fontBytes() As Byte)
        If IsNothing(Pfc) Then
            Pfc = New PrivateFontCollection()
            ' The font bytes are copied into unmanaged memory, because AddMemoryFont takes a
            ' pointer and a length rather than a managed array.
            Dim pFont As IntPtr = Runtime.InteropServices.Marshal.AllocCoTaskMem(fontBytes.Length)
            Runtime.InteropServices.Marshal.Copy(fontBytes, 0, pFont, fontBytes.Length)
            Pfc.AddMemoryFont(pFont, fontBytes.Length)
            Runtime.InteropServices.Marshal.FreeCoTaskMem(pFont)
        End If
    End Sub

    Public Function GetFont(ByVal size As Single, ByVal style As FontStyle) As Font
        Dim f As Font

        ' With no private font loaded, the Papyrus family is used. The temporary FontFamily is
        ' disposed once the Font has been created from it.
        If IsNothing(Pfc) Then
            Dim family As New FontFamily("Papyrus")
            f = New Font(family, size, style)
            family.Dispose()
        Else
            ' Only the first family in the collection is used. It is named rather than passed:
            ' Mono's libgdiplus cannot measure a font of a private collection (FontFamilyNotFound).
            f = New Font(Pfc.Families(0).Name, size, style)
        End If

        Return f
    End Function

    ''' <summary>
    ''' Keeps each control's size in points and its style but swaps the family. Only the form's
    ''' direct controls are changed, not controls nested inside panels.
    ''' </summary>
    Public Sub ChangeFont(ByVal Form As Form)
        If Not IsNothing(Form) Then
            For Each ctl As System.Windows.Forms.Control In Form.Controls
                ctl.Font = GetFont(ctl.Font.SizeInPoints, ctl.Font.Style)
            Next
            Form.Font = GetFont(Form.Font.SizeInPoints, Form.Font.Style)
        End If
    End Sub

#End Region

#Region " Compartir + "

    Private Sub Tablero_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' esto solo me simplifica los hotkey: si el tablero tiene el foco (test) al activar cualquier opcion
        ' en realidad se emula una pulsación de la tecla alt y la interceptación de ud del menú, consiguiendo
        ' el efecto que se desea

        Dim k As New KeyEventArgs(Keys.Alt) ' invoco el evento alt key

        If Me.Focused Then
            Me.OnKeyDown(k)
        End If

    End Sub
#Region " email "
    ''' <summary>
    ''' Runs when SendAsync finishes. e.UserState is the MailMessage, because ShareEmail passes the
    ''' message as its user token. Failures go to the status bar and the error log, and success
    ''' shows a message box.
    ''' </summary>
    Private Sub SendCompletedCallback(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

        If Not IsNothing(e.Error) Then
            StatusMessage(My.Resources.Text.EMAIL_ERROR)
            ErrorLog(e.Error)
        Else
            MsgBox(My.Resources.Text.EMAIL_OK, vbOKOnly Or vbInformation)
        End If
        ' The message (with its attachment and pictures) and the client are released once the send ends.
        CType(e.UserState, MailMessage).Dispose() : CType(sender, SmtpClient).Dispose()

    End Sub

    ''' <summary>
    ''' The recipient box accepts several addresses separated by commas. A trimmed empty answer,
    ''' which is also what Cancel gives, stops before any file is written.
    ''' </summary>
    Protected Friend Sub ShareEmail()

        Try

            Dim eTo As String = InputBox(My.Resources.Text.EMAIL_TO).Trim
            Dim FileEmail As String

            ' if user push cancel it are not write any mail address
            If eTo = Nothing Then
                StatusMessage(My.Resources.Text.EMAIL_NOT_VALID)
                Exit Sub
            End If

            ' primero obtenemos el path del temporal y se crea el archivo que queremos enviar
            FileEmail = My.Computer.FileSystem.SpecialDirectories.Temp & "\" &
                   String.Format("Ludus-{0}-{1}.html", Now.ToShortDateString.Replace("/", ""), Now.ToShortTimeString.Replace(":", ""))

            If Not SaveSpreadAs(FileEmail) Then
                StatusMessage(String.Format(My.Resources.Text.SAVING_ERROR, ""))
                Exit Sub
            End If

            StatusMessage(My.Resources.Text.EMAIL_SENDING)

            Dim eMail As MailMessage = New MailMessage
            Dim eAttach As Attachment = New Attachment(FileEmail)
            ' The sender is the user's saved e-mail, or the configured SMTP user when that setting
            ' is empty. The login always uses the configured account.
            Dim eFrom As String = If(My.Settings.UserEmail = Nothing, Cfg.EmailUser, My.Settings.UserEmail)

            ' creando el email
            eMail.From = New MailAddress(eFrom, My.Application.Info.ProductName)

            ' add de destinatarios
            If eTo.Contains(",") Then
                Dim s() = eTo.Split(",")
                For Each item As String In s
                    Dim to_ As MailAddress = New MailAddress(item)
                    eMail.To.Add(to_)
                Next
            Else
                Dim to_ As MailAddress = New MailAddress(eTo)
                eMail.To.Add(to_)
            End If

            eMail.Subject = String.Format(My.Resources.Text.EMAIL_SUBJECT, My.Application.Info.ProductName)
            ' The body is the saved HTML with each inline image turned into cid:ImageCard0,
            ' cid:ImageCard1 and so on, in the order the images appear in the file.
            eMail.Body = ConvertImgBase64ToCid(FileEmail, "ImageCard")
            Dim avImage As AlternateView = AlternateView.CreateAlternateViewFromString(eMail.Body, Nothing, System.Net.Mime.MediaTypeNames.Text.Html)

            ' crear una linkeresource para cada carta del monton figurativo
            For i As Integer = 0 To ArrayCount(ImgCards) - 1
                ' Each card picture is resized to the size of the pile image. Its ContentId
                ' ImageCard & i must match the numbering from ConvertImgBase64ToCid, so the n-th
                ' image in the HTML shows ImgCards(n).
                Dim linkImage As LinkedResource =
                    New LinkedResource(New System.IO.MemoryStream(RedimImage(ImgCards(i).Image, PbMonton.Width, PbMonton.Height))) With {
                    .ContentId = "ImageCard" & i.ToString}

                avImage.LinkedResources.Add(linkImage)
            Next
            eMail.AlternateViews.Add(avImage)
            eMail.Attachments.Add(eAttach)

            ' creando el motor de envio
            Dim SmtpMail As SmtpClient = New SmtpClient(Cfg.EmailSmtp)

            ' definiendo las credenciales a usar
            SmtpMail.UseDefaultCredentials = False
            SmtpMail.Credentials = New Net.NetworkCredential(Cfg.EmailUser, Cfg.EmailPass)

            ' habilita ssl (esto puede variar segun el proveedor de hosting y el numero de puerta usado)
            SmtpMail.EnableSsl = True

            ' enviando el email
            AddHandler SmtpMail.SendCompleted, AddressOf SendCompletedCallback
            ' The message is passed both as the thing to send and as the user token, so the
            ' completion callback can dispose it.
            SmtpMail.SendAsync(eMail, eMail)
        Catch ex As Exception
            MsgBox(My.Resources.Text.EMAIL_ERROR & vbNewLine, vbCritical Or vbOKOnly)
            ErrorLog(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Lines are joined back without separators, so the result has no line breaks. Example: &lt;img
    ''' src="data:image/png;base64,AAAA" /&gt; becomes &lt;img src= plus "cid:image0", and after the
    ''' base64 data the text following its closing quote is kept, giving &lt;img src="cid:image0"
    ''' /&gt;.
    ''' </summary>
    Private Function ConvertImgBase64ToCid(ByVal FileHtml As String, Optional ByVal contentId As String = "image") As String

        Dim Content As String() = IO.File.ReadAllText(FileHtml).Split(vbCrLf)
        Dim Output As String = Nothing
        Dim Z As Integer

        For Each Line In Content
            ' Only lines that hold an img tag, a data:image/ prefix and ;base64, together are
            ' rewritten. The counter Z numbers only those lines.
            If Line.Contains("<img") And Line.Contains("data:image/") And Line.Contains(";base64,") Then
                ' aqui buscamos el linkeado y lo reemplazamos por la imagen embedded
                Dim fText As String = Line.Substring(0, Line.IndexOf("src=") + "src=".Length) & String.Format("""cid:{0}{1}""", contentId, Z.ToString)
                Dim fImgB64 As String = Line.Substring(Line.IndexOf(";base64,") + ";base64,".Length)
                fImgB64 = fImgB64.Substring(fImgB64.IndexOf(Chr(34)) + 1)
                Output &= fText & fImgB64

                Z += 1
            Else
                Output &= Line
            End If
        Next

        ConvertImgBase64ToCid = Output

    End Function
#End Region

    ''' <summary>
    ''' When the forms panel is open it is closed while the publish dialog runs, and the reading
    ''' form is shown again afterwards.
    ''' </summary>
    Private Sub SharePublish()
        Dim mRead As Boolean = PnlForms.Visible

        If mRead Then ClosePanel()
        Publish.ShowDialog()
        Publish.Dispose()

        If mRead Then ShowFormInPanel(Reading)
    End Sub

    ''' <summary>
    ''' Nothing is copied and no message is shown when MakeFileText returns an empty text.
    ''' Exceptions go only to the error log.
    ''' </summary>
    Private Sub ShareClipboard()
        Try
            Dim cT As String = MakeFileText()

            If cT <> Nothing Then
                Clipboard.SetText(cT)
                MsgBox(My.Resources.Text.COPY_SUCCESS, vbOKOnly Or vbInformation)
            End If

            cT = Nothing
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

#End Region

#Region " Botones "

    Private Sub BtnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnClose.Click
        SetMark(sender)
        Close()
    End Sub

    ''' <summary>
    ''' Clicking BtnSpread asks for a spread in the Selection dialog. A sender that is not
    ''' BtnSpread, such as BtnSameSpread, skips the dialog and keeps the current spread but marks
    ''' BtnSpread. The button is disabled while this runs and enabled again on every exit path.
    ''' </summary>
    Private Sub BtnSpread_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSpread.Click

        ' This only posts a status message; it does not stop the new spread.
        WarnIfUnsavedDesign()

        SetMark(If(sender.Name = BtnSameSpread.Name, BtnSpread, sender))
        BtnSpread.Enabled = False
        Dim NewSpread As String = Spread

        If sender.Name = BtnSpread.Name Then
            Selection.Mode = Selection.Modes.Spread
            If Selection.ShowDialog(Me) = DialogResult.Cancel Then
                RestoreMark()
                BtnSpread.Enabled = True
                Exit Sub
            End If
            NewSpread = Selection.SelectedText
            Selection.Dispose()
        End If

        ' Guarda el archivo por si el usuario cancela la selección del monton y la carga de la tirada
        Dim KeptFile As String = SaveFile(Nothing)

        TabletClear()
        StatusMessage(My.Resources.Text.HTML_SETOFCARD_TEXT & " " & NewSpread)
        If MountSelect() = Nothing Then ' selecciona el monton para la tirada 
            RestoreMark()
            LoadFile(KeptFile)
            BtnSpread.Enabled = True

            Exit Sub
        End If

        ' Un éxito :D de seleccción del monton
        Spread = NewSpread
        ChangeMode(Modes.Run)
        SpreadPositionsNumber = LoadSpread() ' carga la tirada. Devuelve el numero de las posiciones

        If SpreadPositionsNumber <= 0 Then
            MsgBox(String.Format(My.Resources.Text.LOAD_SET_ERROR, Spread), vbExclamation Or vbOKOnly)
        Else
            CardsShow(True)
            StatusMessage(My.Resources.Text.STATUS_RUN_MODE)
        End If

        BtnSpread.Enabled = True
    End Sub
#Region "Monton"
    ''' <summary>
    ''' Returns the chosen pile's line from the STACKS_SELECTED resource, trimmed, or Nothing when
    ''' the Stacks dialog is cancelled. With the stack dialog turned off, Random.Next(0, 3) picks
    ''' index 0, 1 or 2, so only the first three lines are ever chosen.
    ''' </summary>
    Private Function MountSelect() As String
        MountSelect = Nothing

        If Not My.Settings.StackShow Then
            MountSelect = My.Resources.Text.STACKS_SELECTED.Split(vbLf)(New Random().Next(0, 3)).Trim

        Else
            If Stacks.ShowDialog(Me) = DialogResult.OK Then
                MountSelect = My.Resources.Text.STACKS_SELECTED.Split(vbLf)(Stacks.Mount).Trim
            End If
            Stacks.Dispose()
        End If

        If MountSelect <> Nothing Then StatusMessage(MountSelect)

    End Function

#End Region
    Private Sub WarnIfUnsavedDesign()
        If Mode = Modes.Design And ImgCards.Any And Not Saved Then
            StatusMessage(My.Resources.Text.DESIGN_ALREADY)
        End If
    End Sub

    ''' <summary>
    ''' The 155-pixel check means button state is stored only when the menu is currently expanded.
    ''' Each button keeps its width, text and alignment in its Tag and becomes a 34-pixel, icon-only
    ''' button.
    ''' </summary>
    Protected Sub MenuCollapse()

        MenuPanel.Visible = False
        If MenuTarot.Width >= 155 Then
            ' cambiar el texto del botón
            For Each Pnl As Object In MenuPanel.Controls
                If TypeOf Pnl Is Panel Then
                    For Each Btn As Object In Pnl.Controls
                        If TypeOf Btn Is Button Then
                            Btn.Tag = {Btn.Width, Btn.Text, Btn.ImageAlign}
                            Btn.ResetText()
                            Btn.Width = 34
                            Btn.ImageAlign = ContentAlignment.MiddleCenter
                        End If
                    Next
                End If
            Next

        End If

        ' The collapsed width is 49 pixels, or 64 when the vertical scrollbar is visible. The pile
        ' picture, labels and link button are then placed again from the menu's right edge.
        MenuPanel.Width = 49 + If(MenuTarot.VerticalScroll.Visible, 15, 0)
        MenuTarot.Width = MenuPanel.Width
        MenuPanel.Visible = True
        MenuPanel.SendToBack()

        PbMonton.Left = MenuPanel.Right + 10
        LblPosiciones.Left = PbMonton.Right + 3
        LblXY.Left = PbMonton.Right + 3
        BtnLink.Left = PbMonton.Left + (PbMonton.Width - BtnLink.Width) / 2
        LblHoroscope.Left = PbMonton.Left

        IsMenuCollapse = True

        My.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Restores each button from the array that MenuCollapse stored in its Tag. Expanding from a
    ''' width under 155 therefore requires a prior collapse, or the Tag holds no such array.
    ''' </summary>
    Protected Sub MenuExpand()

        MenuPanel.Visible = False
        If MenuTarot.Width < 155 Then
            ' cambiar el texto del botón 
            For Each Pnl As Object In MenuPanel.Controls
                If TypeOf Pnl Is Panel Then
                    For Each Btn As Object In Pnl.Controls
                        If TypeOf Btn Is Button Then
                            Btn.Width = Btn.Tag(0)
                            Btn.Text = Btn.Tag(1)
                            Btn.ImageAlign = Btn.Tag(2)
                        End If
                    Next

                End If
            Next
        End If

        ' The expanded width is 155 pixels, or 170 with the vertical scrollbar. Unlike the
        ' collapsed menu, it is brought to the front.
        MenuPanel.Width = 155 + If(MenuTarot.VerticalScroll.Visible, 15, 0)
        MenuTarot.Width = MenuPanel.Width
        MenuPanel.Visible = True
        MenuPanel.BringToFront()

        PbMonton.Left = MenuPanel.Right + 10
        LblPosiciones.Left = PbMonton.Right + 3
        LblXY.Left = PbMonton.Right + 3
        BtnLink.Left = PbMonton.Left + (PbMonton.Width - BtnLink.Width) / 2
        LblHoroscope.Left = PbMonton.Left

        IsMenuCollapse = False

        My.Application.DoEvents()
    End Sub

    Private Sub BtnDeckOfCard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDeckOfCard.Click
        SetMark(sender)
        BtnDeckOfCard.Enabled = False

        Selection.Mode = Selection.Modes.DeckOfCards
        If Selection.ShowDialog(Me) = DialogResult.OK Then
            ChangeCardsDeck(Selection.SelectedText)
            RestoreMark()
        End If
        Selection.Dispose()

        BtnDeckOfCard.Enabled = True
        RestoreMark()
    End Sub

    ''' <summary>
    ''' With no name given, the current deck is reloaded. The name is upper-cased, and the deck's
    ''' table is C followed by the name.
    ''' </summary>
    Public Sub ChangeCardsDeck(Optional ByVal CardsName As String = Nothing)

        If String.IsNullOrEmpty(CardsName) Then CardsName = DeckOfCardsName

        DeckOfCardsName = CardsName.ToUpper

        ' comprueba que exista las tabla
        If Not IsTableExist(String.Format("C{0}", DeckOfCardsName)) Then
            StatusMessage(String.Format(My.Resources.Text.CHANGE_NOT_FOUND, DeckOfCardsName))
            ' When the table is missing, the deck falls back to LUDUS TRIUMPHORUM with 22 cards,
            ' and that fallback is what gets saved in the settings.
            DeckOfCardsName = "LUDUS TRIUMPHORUM"
            DeckOfCardsNumber = 22
        Else
            ' The card count is the table's row count minus one, e.g. 23 rows give 22 cards.
            DeckOfCardsNumber = GetDataTable(String.Format("C{0}", DeckOfCardsName), Nothing, True).Rows.Count - 1
        End If

        My.Settings.DeckOfCard = DeckOfCardsName
        My.Settings.Save()
        Me.SetTitle()

        If Mode <> Modes.Show Then
            StatusMessage(My.Resources.Text.STATUS_DECKOFCARD_SELECT & " " & DeckOfCardsName)

            ' The reading panel is rebuilt only when it is visible, the interpretation window is
            ' enabled and the mode is not Design.
            If Reading.Visible And My.Settings.InterpretationWindow And Mode <> Modes.Design Then
                ClosePanel()
                ShowFormInPanel(Reading)
                Reading.UpdateContent()
            End If
        End If

        ' monton figurativo
        PbMonton.Tag = -1
        PbMonton.Image = GetCardImage(DeckOfCardsName, -1)
        PbMonton.Invalidate()

        ' suponiendo que no saben realizar ninguna modificacion sobre el abrigo figurativo
        If ImgCards.Any Then
            ' Each dealt card keeps its card index in its Tag. Its old image is disposed and
            ' redrawn from the new deck, with the picture hidden while the image is swapped.
            For Each pbCard As PictureBox In ImgCards
                If Not IsNothing(pbCard) Then
                    pbCard.Visible = False
                    If Not pbCard.Image Is Nothing Then pbCard.Image.Dispose()
                    pbCard.Image = GetCardImage(DeckOfCardsName, CType(pbCard.Tag, Integer))
                    pbCard.Visible = True
                    pbCard.Update()
                End If
            Next
        End If
    End Sub

#End Region

#End Region '--------------------------------------------------------------------------------------------------------

End Class
