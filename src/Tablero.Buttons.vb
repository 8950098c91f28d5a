Partial Public Class Tablero
    ' ---------------------
    ' Variables del juego 
    ' --------------------- 

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click

        ' Save As has already called SetMark before delegating here; a second call would overwrite
        ' the saved mark with the Save As position, and RestoreMark would then not return to the
        ' previous menu item.
        If sender.Name <> BtnSaveAs.Name Then SetMark(sender) ' Asignar la marca al menú

        If Not ImgCards.Any Then
            ' <<Guardar>> no existen cartas, no hay nada que guardar
            MsgBox(My.Resources.Text.SAVE_NOTHING, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If Mode = Modes.Design Then
            '-- Modo Diseño ----
            ' Se lanza una ventana de texto, donde se escribe el nombre 
            ' del nuevo juego de cartas y se guarda en la base de datos
            ' ---------------------------------------------------------

            CenterHorizontal()
            CenterVertical()
            Dim Name = InputBox(My.Resources.Text.SAVE_DESING_SET_NAME).Trim.ToUpper(Language.LastCulture)

            ' InputBox returns an empty string on Cancel, and in VB an empty string equals
            ' Nothing, so Cancel and a blank name both leave here.
            If Name = Nothing Then
                RestoreMark() : Exit Sub
            ElseIf IsPredefined(Name) Then
                Dim tmp = String.Format(My.Resources.Text.SET_ALREADY_EXIST, Name)
                ' The text is cut at its last period to drop the closing question, because a
                ' predefined set cannot be overwritten; the resource text must contain a period.
                MsgBox(tmp.Substring(0, tmp.LastIndexOf(".")), MsgBoxStyle.Exclamation)
                RestoreMark() : Exit Sub
            End If

            ' Each design is stored as a table named "T" followed by the upper-cased name.
            If (IsTableExist($"T{Name}")) Then
                ' ya existe
                If MsgBox(String.Format(My.Resources.Text.SET_ALREADY_EXIST, Name), MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                    RestoreMark() : Exit Sub ' salir
                End If
            End If

            Reading.TableName = Name
            Reading.ShowDialog(Me) : Reading.Dispose()
            TabletClear()

            RestoreMark()
            MsgBox(String.Format(My.Resources.Text.SAVE_DESING_SUCCESS, Name), MsgBoxStyle.Information)

            ' 2do paso. Ejecución automatica del diseño
            If (sender.Name = BtnSave.Name) Then
                Selection.SelectedText = Name
                BtnSpread.PerformClick()
                Exit Sub
            End If

        Else
            '-- Modo Abrir Juego de Cartas ----
            ' Validar que las cartas esten volteadas correctamente
            ' En la ventana <<Guardar como>> (SaveFileDialog), Validar que la extensión * lts solo aplique para el 
            ' archivo de juego de cartas, para todas las demas se guarda como * txt
            ' 
            ' Los archivos de plantillas Predeterminados (Defaults) se generan en el folder de documentos del Usuario
            ' El nombre de la carpeta es My.Documents \ ProductName
            ' --------------------------------------------------------------------------------------------------------

            ' Validar el estado de las cartas
            If Not ImgCards.All(Function(x) x.Tag <> -1) Then
                ' porque cuando el estado es False no hay ID de carta sino -1
                MsgBox(String.Format(My.Resources.Text.SAVE_RUN_SET_NOT_END, Spread), MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' The folder is created first so that the dialog can open in it.
            CheckUserFolder()

            Using SaveDialog As New SaveFileDialog()
                With SaveDialog
                    .OverwritePrompt = True ' si existe el archivo Hay una advertencia 

                    ' Si se va exportar solo el JC, el filtro es esta extensión,
                    ' en caso contrario es la extensión por default [.txt]
                    .Filter = My.Resources.Text.SAVE_RUN_FILTER

                    ' El cuadro de dialogo ya responde a la variables de entorno [My.Documents]
                    .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\" & My.Application.Info.ProductName

                    ' Save keeps only the .lts filter; Save As keeps the full filter from the
                    ' resources.
                    If sender.Name = BtnSave.Name Then
                        .Filter = $"{My.Application.Info.AssemblyName} (*.lts)|*.lts" ' Descartandolas [|*.txt]
                    End If

                    .ValidateNames = True

                    If .ShowDialog = DialogResult.OK Then
                        If SaveSpreadAs(.FileName) Then
                            Dim Msg = String.Format(My.Resources.Text.SAVE_RUN_SUCCESS, Spread, .FileName)
                            ' For .lts files the message is cut at its last comma and the file is
                            ' not opened, so the resource text must contain a comma; any other
                            ' extension is opened with its associated program.
                            If My.Computer.FileSystem.GetFileInfo(.FileName).Extension = ".lts" Then
                                Msg = Msg.Substring(0, Msg.LastIndexOf(","))
                            Else
                                TarotRunOpen(.FileName)
                            End If

                            MsgBox(Msg, MsgBoxStyle.Information)
                        End If
                    End If
                End With
            End Using

        End If

        RestoreMark()
    End Sub

    Private Sub CheckUserFolder()
        With My.Computer.FileSystem
            If Not .DirectoryExists(.SpecialDirectories.MyDocuments & "\" & My.Application.Info.ProductName) Then
                .CreateDirectory(.SpecialDirectories.MyDocuments & "\" & My.Application.Info.ProductName)
            End If
        End With
    End Sub

    Private Sub BtnSaveAs_Click(sender As Object, e As EventArgs) Handles BtnSaveAs.Click
        SetMark(sender) : BtnSave_Click(sender, e)
    End Sub

    Private Sub BtnShowCards_Click(sender As Object, e As EventArgs) Handles BtnShowCards.Click
        SetMark(sender)
        Dim MyMode = Mode

        ' mostrar el monton
        Dim VisiblePanel = PnlForms.Visible
        ' Reading is the form hosted in the panel; it is taken out before being shown modally and
        ' is put back below.
        If VisiblePanel Then ' ocultar el panel del diseño
            ClosePanel()
            CenterHorizontal()
            CenterVertical()
            BtnCalcLocation()
        End If

        ' Reading is shown in Show mode, and the previous mode is restored after it closes.
        Mode = Modes.Show
        Reading.ShowDialog(Me) : Reading.Dispose()

        ' restaurar el modo
        Mode = MyMode

        ' actualizar el mazo de cartas, para restaurar
        ' el aspecto de las cartas, si se utilizo la baraja
        ChangeCardsDeck(Nothing)

        ' The panel is re-hosted only if it was open before and is now closed.
        If Not PnlForms.Visible And VisiblePanel Then
            ShowFormInPanel(Reading)
            Reading.UpdateContent()
        End If

        RestoreMark()
    End Sub

    Protected Friend Sub BtnImport_Click(sender As Object, e As EventArgs) Handles BtnImport.Click
        SetMark(sender)
        Dim Result As DialogResult = Import.ShowDialog(Me)
        Import.Dispose()
        If Result = DialogResult.OK Then
            ' The mark is restored first so that the deck button saves the original position as
            ' its own mark.
            RestoreMark() : BtnDeckOfCard.PerformClick()
        End If

        RestoreMark()
    End Sub

    Private Sub BtnNew_Click(sender As Object, e As EventArgs) Handles BtnNew.Click
        SetMark(sender)
        ChangeMode(Modes.Design)
        PbMonton.Invalidate()

        StatusMessage(My.Resources.Text.STATUS_DESING_MODE)
    End Sub

    Private Sub BtnAbout_Click(sender As Object, e As EventArgs) Handles BtnAbout.Click
        SetMark(sender)
        Dim VisibleReading = Reading.Visible

        If VisibleReading Then PnlForms.Hide()
        AboutTarot.ShowDialog() : AboutTarot.Dispose()
        If VisibleReading Then PnlForms.Show()

        RestoreMark()
    End Sub

    Private Sub BtnHelp_Click(sender As Object, e As EventArgs) Handles BtnHelp.Click
        Me.Tag = "ignorekey"

        SetMark(sender)
        TarotRunOpen(Cfg(Common.DynamicConfig.FolderType.Help, True, True))
        RestoreMark()

    End Sub

    Private Sub BtnShare_Click(sender As Object, e As EventArgs) Handles BtnShare.Click
        SetMark(sender)

        With Selection
            .Mode = Selection.Modes.Share
            If .ShowDialog() = DialogResult.Cancel Then
                .Dispose() : RestoreMark() : Exit Sub
            End If
            ' The first character of the selection picks the share option; any other character
            ' does nothing, and an empty selection fails in Substring.
            Select Case CChar(.SelectedText.Substring(0, 1))
                Case "1"c
                    ShareEmail()
                Case "2"c
                    SharePublish()
                Case "3"c
                    ShareClipboard()
            End Select
            .Dispose()
        End With

        RestoreMark()
    End Sub

    Private Sub BtnConfig_Click(sender As Object, e As EventArgs) Handles BtnConfig.Click
        SetMark(sender)

        ' Pending messages are processed first so that the collapsed menu and the mark are painted
        ' before the modal dialog blocks.
        My.Application.DoEvents()
        Config.ShowDialog(Me) : Config.Dispose()

        ' The settings may leave the current spread without its table; the board then falls back
        ' to "CRUZ CELTA" and deals it again.
        If Not IsTableExist("T" & Spread) Then
            TabletClear()
            MsgBox(String.Format(My.Resources.Text.CHANGE_NOT_FOUND, Spread), MsgBoxStyle.Exclamation)
            Spread = "CRUZ CELTA"
            BtnSpread.PerformClick()
        End If

        If Mode = Modes.Design Then
            LblPosiciones.Text = String.Format(My.Resources.Text.LABEL_POSITIONS_TEXT, ImgCards.Length, DeckOfCardsNumber)
            LblPosiciones.Visible = True
            LblXY.Visible = True
        End If

        RestoreMark()
    End Sub

#Region "           Menu Button Click"

    '-- Funciones de Configuración del Diseño de Tablero ---
    '-------------------------------------------------------

    Protected Friend Sub ShowFormInPanel(Form As Form)
        My.Application.DoEvents()
        PnlForms.Dock = DockStyle.Right
        ' A form must stop being top-level before it can be added as a child control.
        Form.TopLevel = False
        Form.FormBorderStyle = FormBorderStyle.None
        Form.Dock = DockStyle.Fill

        ' Only the first form is added; if the panel already holds a control, the form passed in
        ' is shown but not hosted.
        If (PnlForms.Controls.Count = 0) Then
            PnlForms.Controls.Add(Form)
        End If

        PnlForms.Show() : Form.Show()
        ' Pending layout is processed before centering so that the panel's width is counted.
        My.Application.DoEvents()

        CenterMessage()
        CenterHorizontal()
        CenterVertical()
        BtnCalcLocation()
    End Sub

    Protected Friend Sub ClosePanel()
        With PnlForms
            .Hide()
            CenterMessage()

            ' Only the first child is closed, removed and disposed (Mono does not dispose a child
            ' form closed while a modal dialog runs), so that the next Reading is a new top-level form.
            If (.Controls.Count >= 1) Then
                Dim frmChild As Form = .Controls(0)
                frmChild.Hide()
                frmChild.Close()
                .Controls.Remove(frmChild)
                frmChild.Dispose()
            End If
        End With
    End Sub

#End Region

#Region "           Menu Button Click"

    Private Sub BtnMenu_Click(sender As Object, e As EventArgs) Handles BtnMenu.Click
        If IsMenuCollapse Then
            MenuExpand()
        Else
            MenuCollapse()
        End If
    End Sub

    Protected Friend Sub BtnOpen_Click(sender As Object, e As EventArgs) Handles BtnOpen.Click
        ' Validar que el juego de cartas exista, en caso de
        ' que no exista en el dispositivo, Advertencia en la descarga

        WarnIfUnsavedDesign()

        SetMark(sender)

        ' When called from anywhere other than the Open button, Filename must already be set.
        If sender.Name = BtnOpen.Name Then
            Using OpenDialog As New OpenFileDialog
                With OpenDialog
                    .DefaultExt = "lts"
                    .CheckFileExists = True
                    .CheckPathExists = True
                    .Filter = ("(*.lts)|*.lts")

                    If (.ShowDialog = DialogResult.Cancel) Then RestoreMark() : Exit Sub

                    Filename = .FileName
                End With
            End Using
        End If

        ' The button stays disabled while loading so that no second load can start, and every exit
        ' path below enables it again.
        BtnOpen.Enabled = False
        StatusMessage(String.Format(My.Resources.Text.STATUS_LOADING, My.Computer.FileSystem.GetName(Filename)))

            Dim TxiFile As TXI = New TXI(Nothing)
            If Not TxiFile.ReadText(Filename) Then
                MsgBox(String.Format(My.Resources.Text.LOAD_SET_ERROR, ""), MsgBoxStyle.Exclamation)
                BtnOpen.Enabled = True : Exit Sub
            End If

            ' Table 1 holds the spread layout and its name; the name of table 0 is the deck.
            Dim TableSpreadName = TxiFile.Tables(1).Name

            ' Si no existe el diseño importarlo, reproducirlo
            ' y salvarlo en la db
            If Not IsTableExist($"T{TableSpreadName}") Then
                If MsgBox(String.Format(My.Resources.Text.DIALOG_IMPORT_DESING, TableSpreadName), MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then

                    ' Reproducir el diseño para integrarlo a la db
                    Dim TableSpread = TxiFile.Tables(1)

                    Dim ColTableSpread As New DataTable("T" & TableSpreadName)
                    For Each dc In TableSpread.Columns
                        ColTableSpread.Columns.Add(dc.Name, dc.Value.GetType)
                    Next
                    ' A column's DataType can only change while it holds no data, so column 0 is
                    ' forced to Integer before any row is added.
                    ColTableSpread.Columns(0).DataType = GetType(Integer)

                    For i As Integer = 0 To TableSpread.RowsCount - 1
                        Dim row As Object() = TableSpread.Rows(i).Items
                        ' Rows.Add returns the new row, and its first column is overwritten with
                        ' 1..n, so three layout rows get keys 1, 2 and 3 whatever the file held.
                        ColTableSpread.Rows.Add(row.ToArray)(0) = i + 1
                    Next

                    ' AutoIncrement and the primary key are set only after the rows are filled, so
                    ' the explicit keys above are kept.
                    ColTableSpread.Columns(0).AutoIncrement = True
                    ColTableSpread.PrimaryKey = New DataColumn() {ColTableSpread.Columns(0)}

                    ' Grabar la tabla en la db
                    If Not SqlCreateTable(ColTableSpread, False) Then BtnOpen.Enabled = True : Exit Sub

                    ' -1 from SaveData means the layout was not stored, and the load stops.
                    If SaveData(ColTableSpread) = -1 Then
                        '** ERROR FATAL **
                        BtnOpen.Enabled = True : Exit Sub
                    Else
                        MsgBox(String.Format(My.Resources.Text.DIALOG_IMPORT_DESING_OK, TableSpread.Name), MsgBoxStyle.Information)
                    End If

                Else
                    StatusMessage(My.Resources.Text.HTML_SETOFCARD_TEXT & " " & Spread)
                    BtnOpen.Enabled = True : Exit Sub
                End If
            End If

            Spread = TableSpreadName

            ChangeMode(Modes.Open)
            ChangeCardsDeck(TxiFile.Tables(0).Name)

            ' Cargar el montón de cartas
            Dim Montón = TxiFile.Tables(1)
            ' This is the last index, not the count: ten layout rows give 9, and the loop adds ten
            ' cards.
            SpreadPositionsNumber = Montón.Rows.Count - 1
            For i As Integer = 0 To SpreadPositionsNumber
                Dim NewCard = AddCard(False, SpreadPositionsNumber + 1, True)
                NewCard.Tag = Montón.Items(i, "POSICION")
                NewCard.Location = CardLocation(Montón.Items(i, "X"), Montón.Items(i, "Y"), False)
                NewCard.Image = GetCardImage(DeckOfCardsName, NewCard.Tag)
            Next

            TxiFile.Dispose()
            Position = 0 : CurrentCard = ImgCards(0)

            CardsShow()

            StatusMessage(My.Resources.Text.STATUS_RUN_MODE)
        BtnOpen.Enabled = True

    End Sub

    Private Sub CardsShow(Optional Effect As Boolean = True)
        ' Any statement that fails here is skipped and the next one runs, so the method never
        ' raises.
        On Error Resume Next

        ' The window cannot be minimized or maximized while the cards are dealt; both boxes are
        ' enabled again at the end.
        Me.MinimizeBox = False : Me.MaximizeBox = False

        CenterVertical()
        CenterHorizontal()

        PbMonton.Invalidate() : PbMonton.BringToFront()

        If ImgCards.Any Then ' asegurar que la colección de fotos no este vacia
            If My.Settings.InterpretationWindow And Mode <> Modes.Design Then
                ShowFormInPanel(Reading)
            End If

            For i As Integer = 0 To Common.ArrayCount(ImgCards) - 1
                ImgCards(i).Enabled = False
                ImgCards(i).Visible = True

                If My.Settings.Effect And Effect Then
                    ' The card is animated from the pile to its final location.
                    Bresenham(ImgCards(i), PbMonton.Location.X, PbMonton.Location.Y, ImgCards(i).Location.X, ImgCards(i).Location.Y)
                Else
                    ImgCards(i).Location = New Point(ImgCards(i).Location.X, ImgCards(i).Location.Y)
                End If

                ImgCards(i).BringToFront()
            Next

            ' The current position is the number of face-up cards minus one; four face-up cards
            ' out of ten give 3, and no face-up card gives 0.
            Me.Position = (From x In ImgCards Where x.Tag <> -1).Count - 1
            If Position = -1 Then Position = 0

            CurrentCard = ImgCards(Position)

            If Reading.Visible Then Reading.UpdateContent()
            SubMenuShow(True)
        End If

        CardsEnable(True)
        Me.MinimizeBox = True : Me.MaximizeBox = True

        Me.Focus()

    End Sub

    Private Sub BtnPrintPreview_Click(sender As Object, e As EventArgs) Handles BtnPrintPreview.Click
        SetMark(sender) : MsgBox(My.Resources.Text.DEMO_VERSION, MsgBoxStyle.Information)
    End Sub

    Private Sub SetMark(sender As Object)
        ' Resaltar el Menu Activo con el marcador
        If TypeOf sender Is Button Then
            ' The mark's current top and height are saved before it moves, for RestoreMark.
            MenuMark = {LblMark.Top, LblMark.Height}

            LblMark.Top = sender.Top
            LblMark.Height = sender.Height
        End If

        MenuCollapse()
    End Sub

    Private Sub RestoreMark()
        ' IsArray guards the case where SetMark has not yet run with a button.
        If IsArray(MenuMark) Then
            LblMark.Top = MenuMark(0)
            LblMark.Height = MenuMark(1)
        End If
    End Sub

    Private Sub BtnBuy_Click(sender As Object, e As EventArgs) Handles BtnBuy.Click

        Me.Tag = "ignorekey"

        SetMark(sender) : TarotRunOpen(Cfg.BuyLink) : RestoreMark()

    End Sub

    Protected Friend Sub TarotRunOpen(cmd As String)
        StatusMessage(My.Resources.Text.STATUS_OPENING)
        Common.RunOpen(cmd)
    End Sub

    Private Sub MnuCardsDel_Click(sender As Object, e As EventArgs) Handles TSMCardsDel.Click
        ' Delaber una carta, eliminarla del mazo
        MnuCards.Enabled = False
        ' Card names are 1-based positions, so the name minus one is the index in ImgCards.
        Dim IdxCard = CInt(CurrentCard.Name) - 1
        ' The new array is one shorter: five cards give slots 0 to 3.
        Dim ImgTmp(0 To Common.ArrayCount(ImgCards) - 1 - 1) As PictureBox : Dim y = 0
        For x As Integer = 0 To Common.ArrayCount(ImgCards) - 1
            If x <> IdxCard Then
                ' The remaining cards are renamed 1, 2, 3 and so on, in order, so that names stay
                ' equal to index plus one.
                ImgCards(x).Name = y + 1.ToString
                ImgCards(x).Invalidate()
                ImgTmp(y) = ImgCards(x)
                y += 1
            Else
                ImgCards(x).Visible = False
            End If
            My.Application.DoEvents()
        Next

        ImgCards = ImgTmp.Clone

        ' After a deletion the position points one past the last card.
        Position = Common.ArrayCount(ImgCards)
        PbMonton.Invalidate()
        LblPosiciones.Text = String.Format(My.Resources.Text.LABEL_POSITIONS_TEXT, ImgCards.Length, DeckOfCardsNumber)
        SubMenuShow(True) : MnuCards.Enabled = True

    End Sub

#End Region

    Private Sub AlignHorinzontal_Click(sender As Object, e As EventArgs) Handles AlignHorinzontal.Click
        AlinearHorizontal()
    End Sub

    Private Sub AlignVertical_Click(sender As Object, e As EventArgs) Handles AlignVertical.Click
        AlinearVertical()
    End Sub

    Public Sub DrawBorder(sender As Object, e As PaintEventArgs)
        If My.Settings.BackColor = Color.Black Then
            If TypeOf sender Is Form Or TypeOf sender Is Panel Then
                ControlPaint.DrawBorder(e.Graphics, sender.DisplayRectangle, Color.DodgerBlue, ButtonBorderStyle.Solid)
            End If
        End If
    End Sub

    Private Sub Tablero_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        If e.X > MenuPanel.Width And Not IsMenuCollapse Then
            MenuCollapse() : Me.Focus()
        End If

        ' The menu opens when the pointer comes within 50 pixels of the form's left edge.
        If e.X <= 50 And IsMenuCollapse Then
            MenuExpand() : MenuPanel.Focus()
        End If
    End Sub

    Private Sub MenuTarot_MouseMove(sender As Object, e As MouseEventArgs) Handles MenuTarot.MouseMove, MenuPanel.MouseMove
        If e.X <= MenuPanel.Width And e.Y > BtnMenu.Bottom And IsMenuCollapse Then
            MenuExpand()
        End If
    End Sub

    Private Sub Tablero_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        MenuCollapse()
        CenterVertical()
        CenterHorizontal()
        BtnCalcLocation()
    End Sub

    Private Sub Tablero_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        MenuCollapse()
        CenterVertical()
        CenterHorizontal()
        BtnCalcLocation()
    End Sub

    Private Sub CenterMessage()
        ' The message is centered in the space between the menu and the side panel: a width of
        ' 1000 with panel 300, message 200 and menu 100 gives 400, so x is 200 before the menu
        ' offset is added.
        Dim AvailableWidth = Me.Width - If(PnlForms.Visible, PnlForms.Width, 0) - PnlMessage.Width - MenuPanel.Width
        Dim x = CInt(AvailableWidth / 2)

        If PnlMessage.Left <> x Then
            PnlMessage.Left = (x + MenuPanel.Right)
        End If
    End Sub

    Private Sub TmrClose_Tick(sender As Object, e As EventArgs) Handles TmrClose.Tick
        PnlMessage.SendToBack()
        PnlMessage.Hide() : TmrClose.Stop()
    End Sub

    Private Sub BtnSameSpread_Click(sender As Object, e As EventArgs) Handles BtnSameSpread.Click
        BtnSameSpread.Visible = False
        BtnSpread_Click(sender, e)
    End Sub

    Private Sub BtnLink_Click(sender As Object, e As EventArgs) Handles BtnLink.Click
        ' The last link is stored as Base64 of its UTF-8 text.
        Dim Link As String = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(My.Settings.LastLink))
        If My.Settings.LastLink <> Nothing Then
            Clipboard.SetText(Link)
            StatusMessage(My.Resources.Text.PUBLISH_SUCCESS.Substring(My.Resources.Text.PUBLISH_SUCCESS.IndexOf("}") + 6))
            TarotRunOpen(Link)
        End If
    End Sub

    Private Sub PnlMessage_Paint(sender As Object, e As PaintEventArgs) Handles PnlMessage.Paint
        DrawBorder(sender, e)
    End Sub

    Private Function SaveFile(Optional FileName As String = Nothing) As String

        Dim TxiFile As TXI = New TXI(Nothing)
        With TxiFile
            .HeaderID = "Tarot Ludus Triumphorum"

            ' Each DATA row holds X, Y and Tag, in the order in which the cards are shown;
            ' LoadFile reads them back from table 0.
            Dim tb = .AddTable("DATA", True)
            For i As Integer = 0 To Common.ArrayCount(ImgCards) - 1
                tb.AddRow({ImgCards(i).Location.X, ImgCards(i).Location.Y, ImgCards(i).Tag})
            Next

            ' Guardar estado de las cartas, boca arriba o abajo, y la tirada que da sus textos
            .AddTable("MODE", True).AddRow({Me.Mode.ToString.ToUpper, Spread})

        End With

        ' With no name given, a new temporary file is used, and its path is returned.
        If IsNothing(FileName) Then FileName = My.Computer.FileSystem.GetTempFileName
        TxiFile.SaveAsText(FileName) : TxiFile.Dispose()

        Return FileName
    End Function

    Private Function LoadFile(FileName As String) As Boolean
        Dim TxiFile As New TXI(Nothing)
        LoadFile = TxiFile.ReadText(FileName)
        If LoadFile Then
            ' A board saved while dealt ("RUN") or opened ("OPEN") loads as a reading; any other MODE
            ' value loads the board in design mode.
            ChangeMode(If(TxiFile.Tables("MODE").Rows(0).Items(0) = "RUN" Or TxiFile.Tables("MODE").Rows(0).Items(0) = "OPEN", Modes.Open, Modes.Design))
            ' The spread kept beside the mode gives the positions their texts; a file kept without
            ' it leaves the spread as it is.
            If TxiFile.Tables("MODE").Rows(0).ItemsCount > 1 Then Spread = TxiFile.Tables("MODE").Rows(0).Items(1)
            For Each row In TxiFile.Tables(0).Rows
                ' Las cartas estan ordenadas respecto a la posición en el archivo
                Dim pbImagen = AddCard(False, -1, True)
                pbImagen.Location = New Point(row.Items(0), row.Items(1))
                pbImagen.Tag = row.Items(2)
                If pbImagen.Tag <> -1 Then
                    pbImagen.Image = GetCardImage(DeckOfCardsName, pbImagen.Tag)
                End If
            Next

            ' A restored board is shown without the dealing animation.
            CardsShow(False)
        End If

        TxiFile.Dispose()
        Return LoadFile
    End Function

    ''' <summary>
    ''' Las protecciones MSDN nos exigen que la ubicación inicial
    ''' sea almacenada al final del proceso de carga, debido a esto
    ''' no se almacena nada y debe ser consultada en la rutina +SHOWN+
    ''' El escenario es idenfificar cuando existe un archivo para abrir
    ''' </summary>
    Private Sub Tablero_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The pile's starting location is read here because layout is only final once the form is
        ' shown.
        InitialLocation = PbMonton.Location

        If IsNothing(Filename) Then
            ' Aqui empieza el proceso de carga del formulario (Tablero)
            ' que es llamado desde el Splash, en el ShowDialog o desde el Main
            ' Load de Tablero con me.show() el Hilo Principal es bloqueado
            ' hasta que el formulario sea invisible, con algun otro formulario
            ' modal es necesario invocar ShowDialog de otra manera es un proceso normal

            If LoadFile(File) Then
                My.Computer.FileSystem.DeleteFile(File)
                ' El archivo es un objeto temporal, debe ser eliminado
            Else
                BtnSpread.PerformClick()
            End If
        End If
    End Sub

    Private Sub BtnFolder_Click(sender As Object, e As EventArgs) Handles BtnFolder.Click
        SetMark(sender)
        TarotRunOpen(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\" & My.Application.Info.ProductName)
        RestoreMark()
    End Sub

End Class
