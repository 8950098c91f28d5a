' A dialog form that builds a custom deck from image files and saves it as a database table. Front
' images picked with BtnCards become PictureBox cards in PnlImages, one picture loaded with
' BtnBackCard becomes the back card, and the user can reorder cards by drag and drop, delete them
' from a context menu, or drop duplicates. Each card's Tag holds its position in the panel and its
' Name holds a unique key. Both must stay in step with the panel order because painting, dragging,
' deleting and saving all read them. On save, the base deck table is copied under the name C plus
' the set name, and each row is filled with a card image in panel order.
Option Explicit On

Public Class Import
    ''' <summary>
    ''' -1 means nothing is selected, -2 means the back card, and any other value is a card's index
    ''' in PnlImages. The right-click branch of PbBackCard_MouseDown sets it and
    ''' MnuCardsDelete_Click reads it.
    ''' </summary>
    Private Property PicSelected As Integer = -1
    Private CardsAdded As Integer = 0

    ''' <summary>
    ''' Each chosen file goes through AddCard. The successes are counted so that files that were
    ''' unreadable, or rejected as duplicates, can be reported once at the end.
    ''' </summary>
    Private Sub BtnCards_Click(sender As Object, e As EventArgs) Handles BtnCards.Click
        'OBTENER ARCHIVOS
        Dim CardsSelector as New OpenFileDialog With {.Title = My.Resources.TEXT.IMPORT_TITLE_FRONTCARD, .Filter = My.Resources.TEXT.IMPORT_FILTER, .AddExtension = True, .Multiselect = True}
        CardsSelector.ShowDialog()
        ' A cancelled dialog leaves FileNames empty, so the count of 0 below is also the cancel
        ' path.
        Dim FileCount = CardsSelector.FileNames.Count
        'SI NO SELECCIONO NINGUNO, SALIR DE LA RUTINA
        If FileCount = 0 Then Exit Sub
        'INDICAR EL MEDO DE ESPERA
        PnlImages.Enabled = False
        PnlMenu.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        'AGREGAR CADA ARCHIVO
        Dim Counter As Integer = 0
        ' The label shows progress during the loop, so its current text is parked in Tag and put
        ' back afterwards.
        LblMessage.Tag = LblMessage.Text 'GUARDAR EL ULTIMO TEXTO
        Dim i as Integer = 1
        For Each Item As String In CardsSelector.FileNames
            If AddCard(Item) Then Counter += 1
            ' CInt rounds the percentage. For example, with 22 files the first one shows CInt(100
            ' / 22) = 5 % and the eleventh shows 50 %.
            LblMessage.Text = $"{CInt(i * 100 / CardsSelector.FileNames.Count)} %"
            i += 1
        Next Item
        LblMessage.Text = CStr(LblMessage.Tag) 'RECUPERAR EL ULTIMO TEXTO
        PnlImages.Invalidate()
        'PONER LA CONFIGURACION PREVIAMENTE ESTABLECIDA
        CardsSelector.Dispose()
        Me.Cursor = Cursors.Default
        'SI NO SE PUDIERON IMPORTAR TODOS LOS ARCHIVOS SELECCIONADOS
        If FileCount - Counter <> 0 Then
            ' The difference counts the files AddCard refused. Selecting 80 files of which 78 were
            ' added reports 2.
            MsgBox(String.Format(My.Resources.TEXT.IMPORT_IGNORE_FILES, FileCount - Counter), MsgBoxStyle.Information)
        End If
        LblMessage.Tag = LblMessage.Text       'GUARDAR EL ULTIMO TEXTO
        LblMessage.Text = My.Resources.TEXT.IMPORT_MESSAGE_AFTER
        ' When exactly a full deck size is selected in one go, focus moves on to picking the back
        ' card as the next step.
        If FileCount = 22 Or FileCount = 78 Then
            BtnBackCard.Focus()
        Else
            BtnCards.Focus()
        End If
        PnlImages.Enabled = True
        PnlMenu.Enabled = True
    End Sub

    ''' <summary>
    ''' The checks run in this order: deck size, name, then an existing table. Every early exit
    ''' re-enables both panels, because they were disabled above. Only after these checks pass is
    ''' the table created and filled.
    ''' </summary>
    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        ' Trimming and uppercasing make names that differ only in case or outer spaces map to the
        ' same table.
        Dim SetName as String = TxtSetName.Text.Trim.ToUpper
        'INDICAR EL MEDO DE ESPERA
        PnlImages.Enabled = False
        PnlMenu.Enabled = False
        Dim Exist as Boolean = False
        Try
            'OBTENER EL NÚMERO DE IMÁGENES CARGADAS
            Dim Cards As Integer = PnlImages.Controls.Count
            'SI EL NUMERO DE IMAGENES SELECCIONADAS NO ES MAZO DE 22, o 78
            If Cards <> 22 And Cards <> 78 Then
                ' Only the two deck sizes 22 and 78 can be saved. Cards counts the boxes AddCard
                ' put in the panel.
                MsgBox(String.Format(My.Resources.Text.IMPORT_IMAGES_MINMAX, Cards.ToString), MsgBoxStyle.Exclamation)
                BtnCards.Focus()
                PnlImages.Enabled = True
                PnlMenu.Enabled = True
                Exit Sub
            End If
            'SI EL NOMBRE ES NULO
            If SetName = vbNullString Then
                MsgBox(My.Resources.TEXT.IMPORT_NAME_NULL, MsgBoxStyle.Exclamation)
                TxtSetName.Focus()
                PnlImages.Enabled = True
                PnlMenu.Enabled = True
                Exit Sub
            End If
            'SI LA TABLA YA EXISTE
            If Tablero.IsTableExist($"C{SetName}") Then
                ' Deck tables are named C followed by the set name, so the existence check and the
                ' create use the same name.
                TxtSetName.SelectAll(): TxtSetName.Focus()
                'NO PUEDE SER UNA BARAJA PREDETERMINADA
                If Tablero.IsPredefined(SetName) Then
                    ' A predefined deck can never be replaced. For any other deck the user must
                    ' confirm the overwrite.
                    MsgBox(String.Format(My.Resources.TEXT.IMPORT_DECKCARD_ALREADY_EXIST, SetName), MsgBoxStyle.Exclamation)
                    PnlImages.Enabled = True
                    PnlMenu.Enabled = True
                    Exit Sub
                    'PREGUNTAR SI DEBE SOBREESCRIBIRSE LA TABLA
                ElseIf MsgBox(String.Format(My.Resources.TEXT.IMPORT_SAVE_EXIST, SetName), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then 
                    PnlImages.Enabled = True
                    PnlMenu.Enabled = True
                    Exit Sub
                End If
                ' Exist is passed to SqlCreateTable so that it knows the table is already there.
                Exist = True
            End If
            'BARRA DE ESTADO
            Dim str = String.Format(My.Resources.Text.STATUS_SAVING, SetName)
            Tablero.StatusMessage(str)
            LblMessage.Text = str
            'OBTENER LA TABLA DE LA BARAJA BASE
            Dim dt = Tablero.GetDataTable("CLUDUS TRIUMPHORUM", Nothing, True)
            ' The base deck table gives the schema and the starting rows. Only its name and
            ' primary key are changed before it is created as the new deck.
            dt.TableName = $"C{SetName}"
            dt.PrimaryKey = {dt.Columns(0)}
            'CREAR LA TABLA DE LA BARAJA
            If Tablero.SqlCreateTable(dt, Exist) = False Then
                MsgBox(String.Format(My.Resources.Text.IMPORT_SAVE_ERROR, SetName), MsgBoxStyle.Critical)
                PnlImages.Enabled = True
                PnlMenu.Enabled = True
                Exit Sub
            End If
            'BACKCARD DE LA BARAJA
            Dim rw = dt.Rows(0)
            ' Row 0 is always the back card. Its text comes from resources and its image from
            ' PbBackCard.
            rw.Item("ARCANO") = My.Resources.Text.IMPORT_BACKCARD_NAME
            rw.Item("SIGNIFICADO") = My.Resources.Text.IMPORT_BACKCARD_NAME_REPRESENT
            rw.Item("IMAGEN") = Common.ConvertToByteArray(PbBackCard.Image)
            'LOOP PARA RECORRER LAS IMAGENES
            Dim RowCount As Integer = 1
            ' RowCount starts at 1 because row 0 is taken, so card n in panel order goes to row n
            ' + 1. The panel order is the order set by drag and drop.
            For Each Card As PictureBox In PnlImages.Controls
                Dim NewRow = False
                'SI LA FILA ES MAYOR A LA CANTIDAD DE FILAS DE LA TABLA
                If RowCount > dt.Rows.Count - 1 Then
                    ' When there are more cards than base rows, a fresh row is made with ID =
                    ' RowCount + 1. For example, if dt has 23 rows, the card at RowCount 23 gets a
                    ' new row with ID 24. Only ID, IMAGEN and possibly SIGNIFICADO are set on such
                    ' rows.
                    rw = dt.NewRow()
                    rw.Item("ID") = RowCount + 1
                    NewRow = True
                Else
                    rw = dt.Rows(RowCount)
                End If
                'CARGAR LA IMAGEN
                rw.Item("IMAGEN") = Common.ConvertToByteArray(Card.Image)
                'SI NO SE GUARDAN LAS DEFINICIONES PREDETERMINADAS
                If chkDefaulDefinition.CheckState = CheckState.Unchecked Then rw.Item("SIGNIFICADO") = Nothing
                ' Reused base rows keep their base meaning unless the checkbox is cleared. A new
                ' row joins the table only here, after its image has been set.
                If NewRow Then dt.Rows.Add(rw)
                LblMessage.Text = CInt((RowCount * 100) / PnlImages.Controls.Count) & " %"
                RowCount += 1
                ' DoEvents lets the percentage label repaint while the loop runs.
                My.Application.DoEvents()
            Next
            'INSERTAR CADA UNA DE LAS FILAS EN LA BASE DE DATOS
            If Tablero.SqlInsertRows(dt, dt.Rows) = False Then
                MsgBox(String.Format(My.Resources.Text.IMPORT_SAVE_ERROR, SetName), MsgBoxStyle.Critical)
                ' If the insert fails, the newly created table is dropped so that an empty deck
                ' does not remain. Doubling any closing bracket keeps the name valid inside [ ].
                Tablero.SqlExecute(Language.LastConnectionString, String.Format("DROP TABLE [C{0}]", SetName.Replace("]", "]]")), Nothing, True)
                PnlMenu.Enabled = True
                PnlImages.Enabled = True
                Exit Sub
            End If
            'BARRA DE ESTADO
            Tablero.StatusMessage(String.Format(My.Resources.TEXT.IMPORT_SAVE_SUCCESS, SetName))
            ' The saved name is handed back through Selection. Setting DialogResult closes the
            ' form when it was shown with ShowDialog.
            Selection.SelectedText = setname
            DialogResult = DialogResult.OK
        Catch ex As Exception
            ' Any exception in the save path ends here: it is logged and the dialog result becomes
            ' Cancel.
            MsgBox(String.Format(My.Resources.TEXT.IMPORT_SAVE_ERROR, SetName), MsgBoxStyle.Critical)
            Common.ErrorLog(ex)
            PnlMenu.Show()
            DialogResult = DialogResult.Cancel
        End Try
        PnlMenu.Enabled = True
        PnlImages.Enabled = True
    End Sub

    ''' <summary>
    ''' Picking a file replaces the back image and stores the file path in Tag, which moves Tag away
    ''' from "DEFAULT" and so enables the Delete menu item. A load failure falls back to the
    ''' built-in back image.
    ''' </summary>
    Private Sub BtnBackCard_Click(sender As Object, e As EventArgs) Handles BtnBackCard.Click
        Dim BackSelector As New OpenFileDialog With {.Title = My.Resources.TEXT.IMPORT_TITLE_BACKCARD, .Filter = My.Resources.TEXT.IMPORT_FILTER, .AddExtension = True, .Multiselect = False}
        BackSelector.ShowDialog()
        If BackSelector.FileNames.Count = 0 Then
            BtnBackCard.Focus()
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        PnlImages.Enabled = False
        PnlMenu.Enabled = False
        Try
            ' Bitmap throws on a file that is not a readable image, and that sends control to the
            ' Catch block.
            Dim Card As New Bitmap(BackSelector.FileName)
            PbBackCard.Image = Card
            PbBackCard.Tag = BackSelector.FileName
            TxtSetName.Focus()
        Catch ex as Exception
            PbBackCard.Image = My.Resources.LUDUSTRIUMPHORUMMONTON
            MsgBox(String.Format(My.Resources.Text.IMPORT_LOAD_IMAGE_ERROR, ""), MsgBoxStyle.Critical)
            Common.ErrorLog(ex)
        End Try
        BackSelector.Dispose()
        Me.Cursor = Cursors.Default
        PnlImages.Enabled = True
        PnlMenu.Enabled = True
    End Sub

    ''' <summary>
    ''' PbBackCard and every card box share this handler. The back card is skipped, while each card
    ''' gets its Tag index drawn in a black box at the top left and a 3-pixel black frame.
    ''' </summary>
    Private Sub PbBackCard_Paint(sender As Object, e As PaintEventArgs) Handles PbBackCard.Paint
        Dim Ctrl = DirectCast(sender, PictureBox)
        If Ctrl.Name = PbBackCard.Name Then Exit Sub
        Dim gr = e.Graphics
        Dim f As New Drawing.Font("Consolas", 8, FontStyle.Bold), Br As New SolidBrush(Color.Cyan), P As New Pen(Brushes.Black, 3)
        Dim Texto = CStr(Ctrl.Tag)
        ' The box width is the font size times the character count. For example, a Tag of 12 gives
        ' 8 × 2 = 16 pixels.
        Dim RectSize As New Drawing.Rectangle(1, 1, CInt(f.Size * Texto.Length), f.Height)
        gr.FillRectangle(Brushes.Black, RectSize)
        gr.DrawString(Texto, f, Br, New Drawing.PointF(0, 0))
        gr.DrawRectangle(P, New Rectangle(0, 0, Ctrl.Width - 1, Ctrl.Height - 1))
        f.Dispose() : Br.Dispose() : P.Dispose()
    End Sub

    Private Sub Import_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = Tablero.Icon
        Language.ChangeLocaleCultureRunTime(Me, Nothing, ToolTip1, True)
        LblMessage.Text = My.Resources.Text.IMPORT_MESSAGE_BEFORE
        ChkIgnoreRepeat.Checked = My.Settings.IgnoreImages
    End Sub

    ''' <summary>
    ''' A left click on the back card opens the file picker, while a left click on a card starts a
    ''' move drag that carries the box itself. Any other button opens MnuCards and records which box
    ''' it is for.
    ''' </summary>
    Private Sub PbBackCard_MouseDown(sender As Object, e As MouseEventArgs) Handles PbBackCard.MouseDown
        Dim PicBox As PictureBox = CType(sender, PictureBox)
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            If PicBox.Name = PbBackCard.Name Then
                BtnBackCard.PerformClick()
            Else 
                PicBox.Select(): PicBox.DoDragDrop(PicBox, DragDropEffects.Move)
            End If
        Else
            Dim p As New Point
            If sender.Name = PbBackCard.Name Then
                ' The menu is placed at the box's bottom right, offset by the form's location, and
                ' is shifted up by its own height so that its bottom lines up with the box.
                p.X = Location.X + sender.Parent.Location.X + sender.Right
                p.Y = Location.Y + sender.Parent.Location.Y + sender.Bottom - MnuCards.Height
                ' Deleting the back card is pointless while the built-in image is shown, so the
                ' item is disabled when Tag is "DEFAULT".
                MnuCardDelete.Enabled = (PbBackCard.Tag <> "DEFAULT")
                MnuCardDeleteAll.Visible = False
                ' Delete All applies only to cards, so it is hidden for the back card, and -2
                ' routes the Delete click to the back-card reset.
                PicSelected = -2
            Else
                p.X = Location.X + sender.Right
                p.Y = Location.Y + sender.Bottom - MnuCards.Height
                MnuCardDelete.Enabled = True
                MnuCardDeleteAll.Visible = True
                ' This index equals the box's Tag while the tags are kept renumbered.
                PicSelected = PnlImages.Controls.IndexOf(sender)
            End If
            MnuCards.Show(p)
        End If
    End Sub

    Private Sub PbBackCard_DragEnter(sender As Object, e As DragEventArgs) Handles PbBackCard.DragEnter
        ' Without a Move effect the drop is refused and DragDrop never fires, so only a dragged card
        ' box is accepted.
        If e.Data.GetDataPresent(GetType(PictureBox)) Then e.Effect = DragDropEffects.Move
    End Sub

    ''' <summary>
    ''' Tag values give the old and new positions. SetChildIndex moves the dragged box to the target
    ''' slot and shifts the boxes between them. For example, dragging index 5 onto index 2 turns the
    ''' old 2, 3 and 4 into 3, 4 and 5.
    ''' </summary>
    Private Sub PbBackCard_DragDrop(sender As Object, e As DragEventArgs) Handles PbBackCard.DragDrop
        Dim PicBox As PictureBox = CType(e.Data.GetData(GetType(PictureBox)), PictureBox)
        Dim OldIndex As Integer = CInt(PicBox.Tag)
        Dim NewIndex As Integer = CInt(sender.Tag)
        'SI SON DIFERENTES
        If NewIndex <> OldIndex Then
            Dim pic(PnlImages.Controls.Count - 1) As PictureBox
            With PnlImages.Controls
                ' After the move, every Tag is rewritten to its array position. The collection is
                ' then rebuilt from that array so that the boxes are laid out in the new order.
                .SetChildIndex(PicBox, NewIndex)
                .CopyTo(pic, 0)
                For x = 0 To pic.Count - 1
                    pic(x).Tag = x
                Next
                .Clear()
                .AddRange(pic)
            End With
            pic = New PictureBox() {}
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the card was added. It returns False for an image that cannot be
    ''' loaded, or for a duplicate while ChkIgnoreRepeat is checked.
    ''' </summary>
    Private Function AddCard(File As String) As Boolean
        Dim DoIt As Boolean = True
        Try
            Dim NewCard As New PictureBox
            ' Name is the key used by RemoveByKey when duplicates are removed. Tag is the position
            ' index shown in the corner and used by drag and drop.
            ' A counter that no deletion takes back keeps the names unique.
            CardsAdded += 1
            NewCard.Name = CStr(CardsAdded)
            NewCard.AllowDrop = True
            NewCard.Width = 78
            NewCard.Height = 136
            NewCard.Image = New Bitmap(File)
            NewCard.SizeMode = PictureBoxSizeMode.StretchImage
            ' The count before the Add is the index the box will take. For example, with 3 cards
            ' present the new box gets Tag 3.
            NewCard.Tag = PnlImages.Controls.Count
            NewCard.Cursor = Cursors.Hand
            ' Cards reuse the back card's handlers, so painting, the menu and drag and drop behave
            ' the same way for every box.
            AddHandler NewCard.Paint, AddressOf PbBackCard_Paint
            AddHandler NewCard.MouseDown, AddressOf PbBackCard_MouseDown
            AddHandler NewCard.DragDrop, AddressOf PbBackCard_DragDrop
            AddHandler NewCard.DragEnter, AddressOf PbBackCard_DragEnter
            If ChkIgnoreRepeat.CheckState = CheckState.Checked Then
                'SI LA IMAGEN YA EXISTE EN EL PANEL, IGNORARLA X
                For Each Img As PictureBox In PnlImages.Controls
                    ' A comparison score of 100 is treated as the same image. The new box is then
                    ' disposed, and the counter number it used is simply skipped.
                    If Common.CompareImage(NewCard, Img) = 100 Then
                        NewCard.Dispose()
                        Return False
                    End If
                Next
            End If
            'AGREGAR AL TOOLTIP
            ToolTip1.SetToolTip(NewCard, File)
            'AGREGAR AL PANEL LAS IMAGENES
            PnlImages.Controls.Add(NewCard)
            ' Scrolling brings the last control, the new card, into view.
            PnlImages.ScrollControlIntoView(PnlImages.Controls.Item(PnlImages.Controls.Count - 1))
            PnlImages.Refresh()
        Catch ex As Exception
            ' The cursor is reset before the message box, because BtnCards_Click carries on with
            ' the next file after a failure.
            Me.Cursor = Cursors.Default
            MsgBox(String.Format(My.Resources.Text.IMPORT_LOAD_IMAGE_ERROR, ""), MsgBoxStyle.Critical)
            Common.ErrorLog(ex)
            DoIt = False
        End Try
        Return DoIt
    End Function

    ''' <summary>
    ''' Closing releases every card box and its image before the panel is emptied.
    ''' </summary>
    Private Sub Import_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        FreeImages()
        PnlImages.Controls.Clear()
    End Sub

    Private Sub Import_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then DialogResult = DialogResult.Cancel
    End Sub

    Private Sub FreeImages()
        ' A copy is walked, since a disposed box leaves the panel; a box does not dispose its picture.
        For Each pic As PictureBox In PnlImages.Controls.OfType(Of PictureBox).ToArray
            pic.Image.Dispose()
            pic.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Restores the label text saved earlier, which after an import is the text that was shown
    ''' before IMPORT_MESSAGE_AFTER.
    ''' </summary>
    Private Sub MnuCardDeleteAll_Click(sender As Object, e As EventArgs) Handles MnuCardDeleteAll.Click
        FreeImages()
        PnlImages.Controls.Clear()
        LblMessage.Text = CStr(LblMessage.Tag)
        BtnCards.Focus()
    End Sub

    ''' <summary>
    ''' A card delete removes the box at PicSelected and renumbers the remaining Tags so that they
    ''' match their positions again. The -2 case puts back the built-in back image and marks it
    ''' "DEFAULT".
    ''' </summary>
    Private Sub MnuCardsDelete_Click(sender As Object, e As EventArgs) Handles MnuCardDelete.Click
        If PicSelected > -1 then 
            Dim Removed As Control = PnlImages.Controls(PicSelected)
            PnlImages.Controls.RemoveAt(PicSelected) 
            Removed.Dispose()
            'REASIGNAR EL TAG
            For i = 0 to PnlImages.Controls.Count - 1 
                PnlImages.Controls.Item(i).Tag = i
            Next i
            PnlImages.Refresh
        End If
        If PicSelected = -2 then
            PbBackCard.Image.Dispose()
            PbBackCard.Image = My.Resources.LUDUSTRIUMPHORUMMONTON
            PbBackCard.Tag = "DEFAULT"
        End If
    End Sub

    ''' <summary>
    ''' Turning the option on checks every pair of loaded cards once. The Name of each later copy is
    ''' collected, those boxes are removed, and the Tags are renumbered. The setting is saved
    ''' whether the box is checked or cleared.
    ''' </summary>
    Private Sub ChkIgnoreRepeat_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIgnoreRepeat.CheckedChanged
        If ChkIgnoreRepeat.Checked Then
            If PnlImages.Controls.Count = 0 Then Exit Sub
            PnlImages.Enabled = False
            LblMessage.Tag = LblMessage.Text 'GUARDAR EL ULTIMO TEXTO
            LblMessage.Text = My.Resources.Text.IMPORT_CHECKING
            Dim Ignore As New Array2
            For i = 0 to PnlImages.Controls.Count - 1
                For x = i + 1 to PnlImages.Controls.Count - 1
                    ' Only the later box of a matching pair is collected, so the first copy of an
                    ' image stays.
                    If Common.CompareImage(PnlImages.Controls.Item(i), PnlImages.Controls.Item(x)) = 100 Then Ignore.Add(PnlImages.Controls(x).Name)
                Next
                ' Progress counts outer passes. For example, with 78 cards, pass i = 38 shows
                ' CInt(39 × 100 / 78) = 50 %.
                LblMessage.Text = $"{My.Resources.Text.IMPORT_CHECKING} {CInt((i + 1) * 100 / PnlImages.Controls.Count)} %"
                Tablero.StatusMessage(LblMessage.Text)
                My.Application.DoEvents()
            Next
            LblMessage.Text = String.Format(My.Resources.TEXT.IMPORT_IGNORE_IMAGES, Ignore.Count)
            Tablero.StatusMessage(LblMessage.Text)
            'BORRAR LAS IMAGENES REPETIDAS
            For Each img In Ignore.Items
                ' Removal is by Name, which is unique per box because of CardsAdded, so removing
                ' one box does not shift the keys of the others.
                PnlImages.Controls.RemoveByKey(Cstr(img))
            Next
            ' Tags are renumbered so they keep matching positions for drag and drop.
            For i = 0 To PnlImages.Controls.Count - 1
                PnlImages.Controls.Item(i).Tag = i
            Next
            Ignore.Dispose()
            My.Application.DoEvents()
            PnlImages.Invalidate()
            PnlImages.Update()
            LblMessage.Text = CStr(LblMessage.Tag)        'RECUPERAR EL ULTIMO TEXTO
            PnlImages.Enabled = True
        End If
        My.Settings.IgnoreImages = ChkIgnoreRepeat.Checked
        My.Settings.Save()
    End Sub

    Private Sub Import_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' Border drawing is delegated to Tablero.
        Tablero.DrawBorder(Me, e)
    End Sub

    ''' <summary>
    ''' Maximizing stores the vertical scroll position, and the next non-maximized resize restores
    ''' it. The Static variable keeps the stored value between calls, with -1 meaning nothing is
    ''' stored.
    ''' </summary>
    Private Sub Import_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Static SavedLocation As Integer = -1
        'SI ES MAXIMIZADA
        If Me.WindowState = FormWindowState.Maximized Then
            SavedLocation = Me.VerticalScroll.Value
        Else
            If SavedLocation <> -1 Then
                'RESTAURAR LA POSICION A SAVEDLOCATION
                Me.VerticalScroll.Value = SavedLocation
                ' Resetting to -1 stops later resizes from restoring the same position again.
                SavedLocation = -1
            End If
        End if
    End Sub
End Class
