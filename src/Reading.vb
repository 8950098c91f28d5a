Public Class Reading
    Private Saved As Boolean = False
    Private ImageChanged As Boolean = False
    Public Shared Property TableName As String = "DESING"

    ''' <summary>
    ''' Keeps the form hidden while it is laid out, then picks one of three layouts from
    ''' Tablero.Mode: Run or Open shows a spread position with its card, Design edits a new spread
    ''' table, and any other mode browses the deck on its own. The spread table is named by a T
    ''' prefix and the deck table by a C prefix.
    ''' </summary>
    Private Sub Reading_Load(sender As Object, e As EventArgs) Handles Me.Load
        Visible = False
        Icon = Tablero.Icon
        ChangeLocaleCultureRunTime(Me, Nothing, Nothing, False)
        Tablero.ChangeFont(Me)
        TxtSignificado.Text = My.Resources.Text.READING_REPRESENT_TEXT

        ' If the spread's table is missing, the board is cleared and the method returns before
        ' Visible is set back to True, so the form stays hidden.
        If Not Tablero.IsTableExist($"T{Tablero.Spread}") Then
            Tablero.TabletClear()
            Exit Sub
        End If

        TiradaBindingSource.DataSource = Tablero.GetDataTable($"T{Tablero.Spread}", Nothing, True)
        CartaBindingSource.DataSource = Tablero.GetDataTable($"C{Tablero.DeckOfCardsName}", Nothing, True)
        ' When the bound meaning field holds no value, the text box shows this placeholder in
        ' place of an empty box.
        TxtSignificado.DataBindings("Text").NullValue = My.Resources.Text.IMPORT_CARD_USER_DEFINITION

        ' Controls are stacked from top to bottom, each Top taken from the Bottom of the control
        ' above it. Predefined spreads and decks become read-only and lose their navigators, which
        ' pulls the controls below them upward.
        If Tablero.Mode = Tablero.Modes.Run Or Tablero.Mode = Tablero.Modes.Open Then
            Text = String.Format(My.Resources.Text.READING_FORM_TITLE, Tablero.Spread, Tablero.DeckOfCardsName)
            TiradaBindingNavigator.Top = TxtExplicacion.Bottom + 5
            If Tablero.IsPredefined(Tablero.Spread) Then
                TxtRepresenta.ReadOnly = True
                TxtExplicacion.ReadOnly = True
                TiradaBindingNavigator.Visible = False
                PbCard.Top = TxtExplicacion.Bottom + 10
            Else
                TxtRepresenta.ReadOnly = False
                TxtExplicacion.ReadOnly = False
                TiradaBindingNavigator.Visible = True
                PbCard.Top = TiradaBindingNavigator.Bottom + 10
            End If
            LblSign.Top = PbCard.Top
            LblSign2.Top = PbCard.Top

            If Tablero.IsPredefined(Tablero.DeckOfCardsName) Then
                TxtSignificado.ReadOnly = True
                CartaBindingNavigator.Visible = False
                LblSignificado.Top = PbCard.Bottom + 10
            Else
                TxtSignificado.ReadOnly = False
                CartaBindingNavigator.Top = PbCard.Bottom + 10
                CartaBindingNavigator.Visible = True
                LblSignificado.Top = CartaBindingNavigator.Bottom + 5
            End If
            BtnEnlarge.Top = LblSignificado.Top
            TxtSignificado.Top = LblSignificado.Bottom + 5
            ' The meaning box stretches down to 10 pixels above the form's bottom edge.
            TxtSignificado.Height = (Height - 10) - LblSignificado.Bottom
        ElseIf Tablero.Mode = Tablero.Modes.Design Then
            DesingLayout()
            ' The table loaded above is replaced by a new one from CreateSpreadTable, so edits in
            ' this mode go to that table, and BtnSavePosition saves it.
            TiradaBindingSource.DataSource = Tablero.CreateSpreadTable($"T{TableName}")
        Else
            ShowLayout()
            ' In this mode the placeholder text is set directly, not loaded from the deck. Only
            ' decks that are not predefined can be edited, saved or given new images.
            TxtSignificado.Text = My.Resources.Text.IMPORT_BACKCARD_NAME_REPRESENT

            If Tablero.IsPredefined(Tablero.DeckOfCardsName) Then
                BtnSaveCard.Visible = False
                TxtSignificado.ReadOnly = True
            Else
                BtnSaveCard.Visible = True
                TxtSignificado.ReadOnly = False
                BtnChangeImage.Visible = True
            End If
        End If

        UpdateContent()
        CenterToParent()
        Visible = True
    End Sub

    ''' <summary>
    ''' An unsaved design asks before closing: No cancels the close, and Yes saves through the save
    ''' button's handler, which updates Saved.
    ''' </summary>
    Private Sub Reading_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Tablero.Mode = Tablero.Modes.Design AndAlso Not Saved Then
            If MsgBox(String.Format(My.Resources.Text.READING_CLOSE_SETDEFINITIONS, TableName), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                e.Cancel = True
            Else
                BtnSavePosition.PerformClick()
            End If
        End If
        DialogResult = DialogResult.OK
    End Sub

    Private Sub Reading_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Setting DialogResult on a form shown with ShowDialog closes it.
        If e.KeyCode = Keys.Escape Then DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Hides every control and then shows only the position label, the represent and explanation
    ''' fields and the spread navigator. The height is the navigator's bottom plus twice its height.
    ''' </summary>
    Private Sub DesingLayout()
        FormBorderStyle = FormBorderStyle.FixedSingle

        MinimizeBox = False
        Icon = Tablero.Icon
        Text = String.Format(My.Resources.Text.READING_DEFINITION_FORM_TITLE, TableName)
        Width = 500
        Height = TiradaBindingNavigator.Bottom + TiradaBindingNavigator.Height * 2

        For Each Item As Control In Controls
            Item.Hide()
        Next

        ' Puts the position label at the vertical middle of the arcana label.
        LblPosicion.Top = LblArcano2.Top + LblArcano2.Height / 2
        LblPosicion.Visible = True

        LblRepresenta.Visible = True
        TxtRepresenta.ReadOnly = False
        TxtRepresenta.Visible = True

        LblExplicacion.Visible = True
        TxtExplicacion.ReadOnly = False
        TxtExplicacion.Visible = True

        ' Centres the navigator: with a width of 500 and a navigator 200 wide, Left becomes 150.
        TiradaBindingNavigator.Left = (Width - TiradaBindingNavigator.Width) / 2
        TiradaBindingNavigator.Anchor = AnchorStyles.Top
        TiradaBindingNavigator.Visible = True

        TxtRepresenta.Focus()
    End Sub

    ''' <summary>
    ''' Lays out the card browser: a title bar label, an enlarged card with a sign label on each
    ''' side, the deck navigator with search, and a scrolling meaning box below.
    ''' </summary>
    Private Sub ShowLayout()
        Width = 700
        Height = 570
        FormBorderStyle = FormBorderStyle.FixedSingle
        Icon = Tablero.Icon
        Text = $"{My.Application.Info.Title} - {Tablero.DeckOfCardsName}"

        For Each Item As Control In Controls
            Item.Visible = False
        Next

        LblArcano2.Dock = DockStyle.None
        LblArcano2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        LblArcano2.Width = Width - 20
        LblArcano2.Height = 25
        LblArcano2.Top = 10
        LblArcano2.Left = 10
        LblArcano2.TextAlign = ContentAlignment.MiddleCenter

        ' Grows the card by half in each direction, so 100 by 150 becomes 150 by 225. The card is
        ' then centred horizontally.
        PbCard.Width += PbCard.Width * 50 / 100
        PbCard.Height += PbCard.Height * 50 / 100
        PbCard.Top = LblArcano2.Bottom + 10
        PbCard.Left = (Width - PbCard.Width) / 2
        PbCard.Anchor = AnchorStyles.Top
        BtnExpand.Left = PbCard.Right + 5
        BtnExpand.Top = PbCard.Bottom - BtnExpand.Height

        LblSign.Anchor = AnchorStyles.None
        LblSign.Top = PbCard.Top
        ' The left sign label fills the space between its own Left and the card, less 15 pixels.
        ' The right label mirrors it by leaving the same gap after the card's right edge.
        LblSign.Width = PbCard.Left - LblSign.Left - 15
        LblSign.Height = PbCard.Height
        LblSign.Anchor = AnchorStyles.Top
        LblSign2.Anchor = AnchorStyles.None
        LblSign2.Top = LblSign.Top
        LblSign2.Width = LblSign.Width
        LblSign2.Height = LblSign.Height
        LblSign2.Left = PbCard.Right + (PbCard.Left - LblSign.Right)
        LblSign2.Anchor = LblSign.Anchor

        TxtSearch.TextBox.MinimumSize = TxtSearch.Size ' Mono sizes a ToolStripTextBox by its text, not by its Size
        TxtSearch.Visible = True
        BtnSearch.Visible = True

        CartaBindingNavigator.Top = PbCard.Bottom + 15
        CartaBindingNavigator.Left = (Width - CartaBindingNavigator.Width) / 2
        CartaBindingNavigator.Anchor = AnchorStyles.Top
        CartaBindingNavigator.AutoSize = True

        LblSignificado.Width = LblArcano2.Width
        LblSignificado.Top = CartaBindingNavigator.Bottom + 10
        LblSignificado.Left = LblArcano2.Left
        TxtSignificado.Width = LblArcano2.Width - 15
        TxtSignificado.Top = LblSignificado.Bottom + 10
        TxtSignificado.Left = LblArcano2.Left
        ' With the fixed height of 570, a box whose Top is 400 gets a height of 110, which leaves
        ' 60 pixels at the bottom.
        TxtSignificado.Height = (Height - 60) - TxtSignificado.Top
        TxtSignificado.ScrollBars = ScrollBars.Vertical

        LblArcano2.Visible = True
        PbCard.Visible = True
        LblSignificado.Visible = True
        CartaBindingNavigator.Visible = True
        TxtSearch.Visible = True
        TxtSignificado.Visible = True
        BtnSearch.Visible = True
        LblSign.Visible = True
        LblSign2.Visible = True
    End Sub

    ''' <summary>
    ''' Validate pushes a pending edit from the focused control, and EndEdit commits the current row
    ''' to the DataTable before it is saved. Saved is True unless SaveData returns -1.
    ''' </summary>
    Private Sub BtnSavePosition_Click(sender As Object, e As EventArgs) Handles BtnSavePosition.Click
        Validate()
        TiradaBindingSource.EndEdit()
        Saved = Tablero.SaveData(DirectCast(TiradaBindingSource.DataSource, DataTable)) <> -1
    End Sub

    Private Sub BtnSaveCard_Click(sender As Object, e As EventArgs) Handles BtnSaveCard.Click
        Validate()
        CartaBindingSource.EndEdit()
        ' The deck is reloaded through ChangeCardsDeck only after a successful save that follows
        ' an image change, and the image flag is then reset.
        Saved = Tablero.SaveData(DirectCast(CartaBindingSource.DataSource, DataTable)) <> -1

        If Saved And ImageChanged Then
            Tablero.ChangeCardsDeck(Nothing)
            ImageChanged = False
        End If
    End Sub

    Private Sub TxtSignificado_DoubleClick(sender As Object, e As EventArgs) Handles TxtSignificado.DoubleClick
        TxtSignificado.SelectAll()
    End Sub

    Private Sub TxtExplicacion_DoubleClick(sender As Object, e As EventArgs) Handles TxtExplicacion.DoubleClick
        TxtExplicacion.SelectAll()
    End Sub

    Private Sub TxtRepresenta_DoubleClick(sender As Object, e As EventArgs) Handles TxtRepresenta.DoubleClick
        TxtRepresenta.SelectAll()
    End Sub

    ''' <summary>
    ''' Shows the card's image in the Visor form as a modal dialog, then disposes of that form.
    ''' </summary>
    Private Sub PbCard_Click(sender As Object, e As EventArgs) Handles PbCard.Click
        Visor.PbCard.Image = PbCard.Image
        Visor.ShowDialog(Me)
        Visor.Dispose()
        Visor.Close()
    End Sub
    ''' <summary>
    ''' Loads one or more image files into consecutive cards, starting at the current card. Each
    ''' file advances the card navigator by one.
    ''' </summary>
    Private Sub BtnChangeImage_Click(sender As Object, e As EventArgs) Handles BtnChangeImage.Click
        Dim MyImportDialog As New OpenFileDialog With {.AddExtension = True, .Multiselect = True, .Filter = My.Resources.Text.IMPORT_FILTER}
        MyImportDialog.ShowDialog(Me)

        ' A cancelled dialog leaves FileNames empty, so nothing changes.
        If MyImportDialog.FileNames.Count = 0 Then MyImportDialog.Dispose() : Exit Sub

        ' A selection with more files than there are cards from the current one to the last is
        ' rejected before anything changes.
        If MyImportDialog.FileNames.Count > CartaBindingSource.Count - CartaBindingSource.Position Then
            MsgBox(My.Resources.Text.READING_CHANGE_IMAGE, MsgBoxStyle.Exclamation)
            MyImportDialog.Dispose() : Exit Sub
        End If

        If MyImportDialog.FileNames.Count > 1 Then
            If MsgBox(String.Format(My.Resources.Text.READING_MULTIPLE_IMAGES, MyImportDialog.FileNames.Count), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then MyImportDialog.Dispose() : Exit Sub
            Tablero.StatusMessage(String.Format(My.Resources.Text.READING_PROCCESSING_IMAGES, "..."))
        End If

        Cursor = Cursors.WaitCursor
        Dim myPos = CartaBindingSource.Position
        Dim ErrorImage As Boolean = False
        For i As Integer = 0 To MyImportDialog.FileNames.Count - 1
            Dim TempImage As Bitmap
            Try
                TempImage = New Bitmap(MyImportDialog.FileNames(i))
                ' The picture box gets a clone, so the bitmap loaded from the file can be disposed
                ' right away.
                PbCard.Image = TempImage.Clone
                PbCard.DataBindings("Image").WriteValue() ' Mono pushes a PictureBox's Image into its row only when asked
                TempImage.Dispose()
                ImageChanged = True
            Catch ex As Exception
                ' A file that fails is logged and skipped, but the navigator still moves on, so
                ' each later file still lands on its matching card.
                ErrorImage = True
                ErrorLog(ex)
            End Try
            CartaBindingSource.MoveNext()
            ' Progress is (i + 1) * 100 / count, so the second of 4 files reports 50 %.
            Tablero.StatusMessage(String.Format(My.Resources.Text.READING_PROCCESSING_IMAGES, $"{(((i + 1) * 100) / MyImportDialog.FileNames.Count)} %"))
        Next

        If ErrorImage Then MsgBox(String.Format(My.Resources.Text.IMPORT_LOAD_IMAGE_ERROR, ""), MsgBoxStyle.Critical)
        ' Returns to the card that was current before the loop moved through the deck.
        CartaBindingSource.Position = myPos
        MyImportDialog.Dispose()
        Cursor = Cursors.Default
    End Sub

    Private Sub Reading_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Tablero.DrawBorder(sender, e)
    End Sub

    Private Sub TxtSearch_TextChanged(sender As Object, e As EventArgs) Handles TxtSearch.TextChanged
        ' In Visual Basic, a string compared with Nothing is treated as empty, so blank or
        ' whitespace-only searches do nothing.
        If TxtSearch.Text.Trim <> Nothing Then
            With DirectCast(CartaBindingSource.DataSource, DataTable)
                For i As Integer = 0 To .Rows.Count - 1
                    Dim MyCardName As String = .Rows(i)("ARCANO").ToString
                    ' Contains is case-sensitive, so the upper-cased search text matches only
                    ' upper-case text in ARCANO. The first matching row's index is used directly
                    ' as the binding position.
                    If Not String.IsNullOrEmpty(MyCardName) AndAlso MyCardName.Contains(TxtSearch.Text.Trim.ToUpper) Then
                        CartaBindingSource.Position = i
                        Exit For
                    End If
                Next
            End With
        End If
    End Sub

    Private Sub BtnExpand_Click(sender As Object, e As EventArgs) Handles BtnExpand.Click
        PbCard_Click(sender, e)
    End Sub

    Private Sub BtnEnlarge_Click(sender As Object, e As EventArgs) Handles BtnEnlarge.Click
        ' A Tag on the meaning box that holds an array marks the enlarged state. The array stores
        ' the box's old Top and the visibility of both navigators, so the navigators can be put
        ' back as they were.
        If IsArray(TxtSignificado.Tag) Then
            TxtRepresenta.Top = TxtRepresenta.Tag
            TxtExplicacion.Top = TxtExplicacion.Tag
            LblSignificado.Top = LblSignificado.Tag
            TxtSignificado.Top = TxtSignificado.Tag(0)
            TxtSignificado.Height = (Height - 5) - TxtSignificado.Top
            BtnEnlarge.Top = BtnEnlarge.Tag
            ' Every hidden control except the navigators is shown again, and the navigators then
            ' take back their saved visibility.
            For Each Item As Control In Controls
                If Not TypeOf Item Is BindingNavigator AndAlso Not Item.Visible Then Item.Show()
            Next
            CartaBindingNavigator.Visible = TxtSignificado.Tag(1)
            TiradaBindingNavigator.Visible = TxtSignificado.Tag(2)
            TxtSignificado.Tag = Nothing
        Else
            ' Enlarging saves each moved control's Top in its Tag, hides all visible controls,
            ' then moves the text fields up to the position label's height and shows only the text
            ' areas and their labels.
            TxtSignificado.Tag = {TxtSignificado.Top, CartaBindingNavigator.Visible, TiradaBindingNavigator.Visible}
            For Each Item As Control In Controls
                If Item.Visible Then Item.Hide()
            Next
            TxtRepresenta.Tag = TxtRepresenta.Top
            TxtRepresenta.Top = LblPosicion.Top
            TxtExplicacion.Tag = TxtExplicacion.Top
            TxtExplicacion.Top = TxtRepresenta.Bottom + 5
            LblSignificado.Tag = LblSignificado.Top
            LblSignificado.Top = TxtExplicacion.Bottom + 5
            TxtSignificado.Top = LblSignificado.Bottom + 5
            TxtSignificado.Height = (Height - 5) - LblSignificado.Bottom
            BtnEnlarge.Tag = BtnEnlarge.Top
            BtnEnlarge.Top = LblSignificado.Top + 3
            LblArcano.Visible = True
            LblArcano2.Visible = True
            LblSignificado.Visible = True
            TxtSignificado.Visible = True
            TxtExplicacion.Visible = True
            TxtRepresenta.Visible = True
            BtnEnlarge.Visible = True
        End If
    End Sub
    Private Sub Reading_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' A new design starts on its first row once the form is on screen.
        If Tablero.Mode = Tablero.Modes.Design Then TiradaBindingSource.MoveFirst()
    End Sub
    ''' <summary>
    ''' Fills both sign labels from the Horoscope lookups for the card number, one entry per line,
    ''' and shows "?" when a lookup returns no entries.
    ''' </summary>
    Private Sub SignUpdate(CardNumber As Integer)
        Dim MySign As New Horoscope
        Dim MySignList As String()

        MySignList = MySign.Sign(CardNumber)
        LblSign.Text = If(MySignList.Length > 0, String.Join(vbCrLf, MySignList), "?")

        MySignList = MySign.PlanetOrElement(CardNumber)
        LblSign2.Text = If(MySignList.Length > 0, String.Join(vbCrLf, MySignList), "?")
    End Sub
    Private Sub CartaBindingNavigator_RefreshItems(sender As Object, e As EventArgs) Handles CartaBindingNavigator.RefreshItems
        ' The card number is the position minus one. This undoes the +1 that UpdateContent adds,
        ' so a CurrentCard.Tag of 5 gives position 6 and SignUpdate(5).
        SignUpdate(CartaBindingSource.Position - 1)
    End Sub

    ''' <summary>
    ''' Moves both binding sources to the board's current card. Filters are removed first, so the
    ''' positions index the full tables.
    ''' </summary>
    Protected Friend Sub UpdateContent()
        ' Lets pending window messages run before the positions change.
        My.Application.DoEvents()
        TiradaBindingSource.RemoveFilter()
        CartaBindingSource.RemoveFilter()

        If IsNothing(Tablero.CurrentCard) Then
            TxtSignificado.Text = My.Resources.Text.READING_REPRESENT_TEXT

            TiradaBindingSource.Position = 0
            CartaBindingSource.Position = 0
        Else
            ' A card named "3" selects spread row 2. The deck position is the card's Tag plus one.
            TiradaBindingSource.Position = CInt(Tablero.CurrentCard.Name) - 1
            CartaBindingSource.Position = CInt(Tablero.CurrentCard.Tag) + 1
        End If
        TxtSignificado.Select(0, 0)
        TxtSignificado.Focus()
    End Sub

    Private Sub TxtSignificado_LostFocus(sender As Object, e As EventArgs) Handles TxtSignificado.LostFocus
        ' A blank meaning box gets the placeholder text back when it loses focus, with the caret
        ' at the start.
        If TxtSignificado.Text.Trim = Nothing Then
            TxtSignificado.Text = My.Resources.Text.IMPORT_CARD_USER_DEFINITION
            TxtSignificado.SelectionStart = 0
        End If
    End Sub
End Class
