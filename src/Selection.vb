''' <summary>
''' Dialog that lists the board's spreads or decks of cards, drawn from the tables Tablero.GetTables
''' returns, or, in Share mode, three fixed sharing choices. The caller sets Mode before showing it;
''' Load lays out the controls for that mode and fills the list, and closing resets Mode to Spread.
''' The chosen name travels through SelectedText, which the list handlers and BtnOk set and the
''' caller reads after an OK result. Add creates a new spread or imports a deck; Delete drops the
''' chosen table and, if it was the one on the board, loads a default in its place.
''' </summary>
Public Class Selection


    Public Enum Modes
        Spread
        DeckOfCards
        Share ' Choose > Email, Copy to clipboard
    End Enum

#Region "Properties"
    Public Property Mode As Modes = Modes.Spread

    Public Property SelectedText As String
        Get
            ' Normalises on read, so " cruz celta " comes back as "CRUZ CELTA" and compares equal
            ' to the upper-case names the board uses, whatever case the list shows.
            Return Me._selectedText.Trim.ToUpper(Language.LastCulture)
        End Get
        Set(value As String)
            Me._selectedText = value
        End Set
    End Property
    ''' <summary>
    ''' Starts empty so the getter's Trim has a string to work on before anything is assigned.
    ''' </summary>
    Private _selectedText As String = ""

#End Region

#Region "Mouse Point"
    ''' <summary>
    ''' While True, LstData_SelectedValueChanged returns at once; Load sets it only around the line
    ''' that enables BtnDelete.
    ''' </summary>
    Private FirstTime As Boolean = False
#End Region

#Region "Form Event"

    Private Sub Selection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Application.DoEvents()
        Me.Icon = Tablero.Icon
        Language.ChangeLocaleCultureRunTime(Me, Language.LastCulture, Nothing, True)
        LblTitle.Text = If(Me.Mode = Selection.Modes.Spread, My.Resources.Text.SELECTION_SPREAD, My.Resources.Text.SELECTION_DECKOFCARDS)
        TxtSearch.Text = Nothing
        Select Case Me.Mode
            Case Selection.Modes.Spread
                Me.Text = My.Resources.Text.SELECTION_SPREAD
                BtnAdd.Image = My.Resources.new_copy_24px
                BtnAdd.Text = My.Resources.Text._NEW
                ' BtnAdd_Click reads this Tag: 0 starts a new spread, and any other value imports
                ' a deck.
                BtnAdd.Tag = 0
                Buttons(True)
            Case Selection.Modes.DeckOfCards
                Me.Text = My.Resources.Text.SELECTION_DECKOFCARDS
                BtnAdd.Text = My.Resources.Text.IMPORT
                BtnAdd.Image = My.Resources.import_24px
                BtnAdd.ImageAlign = ContentAlignment.MiddleLeft
                BtnAdd.Tag = 1
                Buttons(True)
            Case Else
                LblTitle.Text = My.Resources.Text.SHARE
                Buttons(False)
                LstData.Items.Clear()
                LstData.Items.Add(My.Resources.Text.SHARE_EMAIL)
                LstData.Items.Add(My.Resources.Text.SHARE_WEBFTP)
                LstData.Items.Add(My.Resources.Text.SHARE_CLIPBOARD)
        End Select

        If (Me.Mode <> Modes.Share) Then
            LoadItems()
            FirstTime = True
            ' Delete starts out enabled according to what is on the board now, not what the list
            ' has selected.
            BtnDelete.Enabled = Not Tablero.IsPredefined(If(Me.Mode = Selection.Modes.Spread, Tablero.Spread, Tablero.DeckOfCardsName))
            FirstTime = False
        End If
        Me.Focus()
        LstData.Focus()
    End Sub

    ''' <summary>
    ''' When hiding, moves the list up into the search box's place and shrinks the form to fit. When
    ''' showing, it lays out again only if the list sits at the search box's top, so repeated calls
    ''' don't shift the controls twice.
    ''' </summary>
    Private Sub Buttons(Visible As Boolean)
        BtnAdd.Visible = Visible
        BtnDelete.Visible = Visible
        TxtSearch.Visible = Visible
        LblLineSep.Visible = Visible
        LblSearch.Visible = Visible

        If Not Visible Then
            LstData.Top = TxtSearch.Top
            BtnOk.Top = LstData.Bottom + 10
            BtnOk.Left = BtnDelete.Left
            BtnOk.Top = LstData.Bottom + 10
            Me.Height = BtnOk.Bottom + 10
        ElseIf LstData.Top = TxtSearch.Top Then
            LstData.Top = LblLineSep.Bottom + 10
            BtnOk.Top = LstData.Bottom + 10
            BtnOk.Left = LstData.Right - BtnOk.Width
            Me.Height = BtnOk.Bottom + 15
        End If
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub LstData_SelectedValueChanged(sender As Object, e As EventArgs) Handles LstData.SelectedValueChanged
        If FirstTime Then Exit Sub
        With Me.LstData
            If .SelectedIndex <> -1 Then
                ' Items holds Objects, so the item is converted to a string on assignment; the
                ' delete check then uses the trimmed, upper-cased name.
                Me.SelectedText = .Items(.SelectedIndex)
                BtnDelete.Enabled = Not Tablero.IsPredefined(Me.SelectedText)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Each table name loses its first character before display, so a table named TCRUZ CELTA is
    ''' listed as "Cruz Celta".
    ''' </summary>
    Protected Friend Sub LoadItems()
        LstData.Items.Clear()
        Dim Tables() As String = Tablero.GetTables

        ' With no tables the list stays empty and nothing is selected.
        If (Tables Is Nothing) Then Exit Sub

        For Each Item As String In Tables
            If Me.Mode = Selection.Modes.Spread Then
                If (Tablero.IsSetOfCards(Item)) Then
                    LstData.Items.Add(StrConv(Mid(Item, 2), VbStrConv.ProperCase))
                End If
            ElseIf (Tablero.IsDeckOfCards(Item)) Then
                LstData.Items.Add(StrConv(Mid(Item, 2), VbStrConv.ProperCase))
            End If
        Next

        ' If nothing has been chosen yet, the name on the board is preselected. FindString ignores
        ' case and matches from the start, so the upper-case name finds its proper-case entry.
        If String.IsNullOrEmpty(Me.SelectedText) Then Me.SelectedText = If(Me.Mode = Selection.Modes.Spread, Tablero.Spread, Tablero.DeckOfCardsName)
        Dim Index As Integer = Me.LstData.FindString(Me.SelectedText)
        If Index <> -1 Then Me.LstData.SetSelected(Index, True)
        Me.LstData.Refresh()

    End Sub

    Private Sub Selection_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Resetting here means a later opening that doesn't set Mode shows spreads.
        Me.Mode = Selection.Modes.Spread
    End Sub

    Private Sub BtnAdd_Click(sender As Object, e As EventArgs) Handles BtnAdd.Click
        If sender.Tag = 0 Then
            Me.Close()
            Tablero.BtnNew.PerformClick()
        Else
            ' Made transparent rather than hidden: hiding a modal dialog ends it, and its caller would
            ' never get the deck chosen afterwards.
            Dim SavedOpacity As Double = Me.Opacity
            Me.Opacity = 0
            ' Called directly: Mono disables the board while this list is modal, and PerformClick of a
            ' disabled button does nothing.
            Tablero.BtnImport_Click(Tablero.BtnImport, e)
            ' Refills the list so a newly imported deck appears.
            LoadItems()
            Me.Opacity = SavedOpacity
        End If
    End Sub

    Private Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click
        If Me.LstData.SelectedIndex = -1 Then Exit Sub
        Dim Name As String = Me.LstData.SelectedItem.ToString.ToUpper(Language.LastCulture)
        If Tablero.IsPredefined(Name) Then
            MsgBox(My.Resources.Text.NO_DELETE, MsgBoxStyle.Exclamation)
        ElseIf MsgBox(String.Format(My.Resources.Text.DELETE, Name), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = vbYes Then
            ' The name goes inside brackets with each ']' doubled, so the spread "A]B" gives DROP
            ' TABLE [TA]]B]; the prefix letter puts back the character that LoadItems removed for
            ' display.
            Dim SqlDrop As String = String.Format("DROP TABLE [{0}{1}]", IIf(Me.Mode = Selection.Modes.Spread, "T", "C"), Name.Replace("]", "]]"))
            If Tablero.SqlExecute(Language.LastConnectionString, SqlDrop, Nothing, True) Then
                ' The dropped table was the one on the board, so a default spread or deck replaces
                ' it.
                If If(Me.Mode = Selection.Modes.Spread, Tablero.Spread, Tablero.DeckOfCardsName) = Name Then
                    If Me.Mode = Selection.Modes.Spread Then
                        If Reading.Visible Then Tablero.ClosePanel()
                        Tablero.TabletClear()
                        Tablero.Spread = "CRUZ CELTA"
                    Else
                        Tablero.ChangeCardsDeck("LUDUS TRIUMPHORUM")
                    End If
                End If
                If Tablero.Mode = Tablero.Modes.Open Then Tablero.ChangeMode(Tablero.Modes.Run)
                ' Clearing the choice makes LoadItems preselect whatever the board now holds.
                Me.SelectedText = "" : Me.LoadItems()

                Tablero.StatusMessage(String.Format(My.Resources.Text.DELETED_OK, Name))
            End If
        End If
        Me.LstData.Focus()
    End Sub

    Private Sub LstData_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles LstData.MouseDoubleClick
        Me.BtnOk.PerformClick()
    End Sub

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        With LstData
            If .SelectedIndex <> -1 Then
                ' Setting DialogResult closes the modal dialog; with no selection it stays open.
                Me.SelectedText = Me.LstData.SelectedItem.ToString.ToUpper
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        End With
    End Sub

    ''' <summary>
    ''' The line under the search box turns the highlight colour when the box is empty, green when a
    ''' prefix match is found and selected, and red when there is none. Selecting the match fires
    ''' LstData_SelectedValueChanged, which updates SelectedText.
    ''' </summary>
    Private Sub TxtSearch_TextChanged(sender As Object, e As EventArgs) Handles TxtSearch.TextChanged
        If String.IsNullOrEmpty(Me.TxtSearch.Text) Then
            Me.LblLineSep.BackColor = Color.FromKnownColor(KnownColor.MenuHighlight)
            Exit Sub
        End If
        Dim Index As Integer = LstData.FindString(Me.TxtSearch.Text)
        If Index <> -1 Then
            LstData.SelectedIndex = Index
            Me.LblLineSep.BackColor = Color.LimeGreen
        Else
            Me.LblLineSep.BackColor = Color.Red
        End If
    End Sub

    Private Sub Selection_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Tablero.DrawBorder(sender, e)
    End Sub

#End Region

End Class
