Imports System.Reflection

''' <summary>Design a spread, delete a spread or deck, import a deck, on the program's own board (its default
''' instance, which Reading, Selection and Import join) over a database built in a temporary data folder.</summary>
Public Class DesignTests
    Inherits ProgramStart
    Implements IDisposable

    ''' <summary>
    ''' Both public and non-public instance members are reachable, so the tests can call private
    ''' handlers such as BtnNew_Click as well as protected members such as Control.OnMouseDown.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    ''' <summary>
    ''' Each test gets its own data folder with its own database, and Dispose deletes the folder
    ''' recursively.
    ''' </summary>
    Private ReadOnly DataFolder As String = TestData.NewDataFolder()
    ''' <summary>
    ''' My.Forms is read through its non-public shared Forms property, so the tests drive the
    ''' program's own default form instances rather than new ones; DefaultForm and Dispose reach
    ''' each form by its property name.
    ''' </summary>
    Private ReadOnly Forms As Object = GetType(Tablero).Assembly.GetType("Tarot_3.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
    Private ReadOnly Board As Tablero

    Public Sub New()
        Global.Tarot_3.My.MySettings.Default.InterpretationWindow = False
        ' The first read of a My.Forms property creates that default form, so the board exists
        ' from here until Dispose clears it.
        Board = DefaultForm("Tablero")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Setting a default-form property to Nothing disposes that instance, so the next test's
        ' constructor gets a new board and new dependent forms.
        For Each Name In {"Reading", "Selection", "Import", "Tablero"}
            Forms.GetType().GetProperty(Name).SetValue(Forms, Nothing)
        Next
        Directory.Delete(DataFolder, True)
    End Sub

    Private Function DefaultForm(Name As String) As Object
        ' The result is an Object, and callers assign it straight to a typed variable, which
        ' relies on late-bound conversion.
        Return Forms.GetType().GetProperty(Name).GetValue(Forms)
    End Function

    Private Shared Function Invoke(Target As Object, Name As String, ParamArray Args() As Object) As Object
        ' The method is looked up by name only on the target's runtime type, so an overloaded name
        ' makes GetMethod throw; exceptions from the called method come back wrapped in
        ' TargetInvocationException.
        Return Target.GetType().GetMethod(Name, Flags).Invoke(Target, Args)
    End Function

    Private Shared Sub Mouse(Target As Control, Name As String, Button As MouseButtons, X As Integer, Y As Integer)
        ' The protected OnMouse* method runs with one click at client point X, Y and no wheel
        ' delta, so the control raises its mouse event as if the user had acted there.
        GetType(Control).GetMethod(Name, Flags).Invoke(Target, {New MouseEventArgs(Button, 1, X, Y, 0)})
    End Sub

    Private Function Cards() As PictureBox()
        ' The board's private array is read again on every call, so after a deletion the caller
        ' sees the renumbered positions.
        Return CType(GetType(Tablero).GetField("ImgCards", Flags).GetValue(Board), PictureBox())
    End Function

    ''' <summary>Design mode, then the pile dragged and dropped at each place.</summary>
    Private Sub DesignPositions(ParamArray Places() As Point)
        ' The New button puts the board into design mode, and each place then takes one drag of
        ' the pile.
        Invoke(Board, "BtnNew_Click", Board.BtnNew, EventArgs.Empty)
        For Each Place In Places
            Mouse(Board.PbMonton, "OnMouseDown", MouseButtons.Left, 5, 5)
            Mouse(Board.PbMonton, "OnMouseMove", MouseButtons.Left, 5, 5)
            ' The press is 5 pixels inside the pile, and this move shifts it by the place minus
            ' the pile's location; with the pile at (20, 30) and a place at (300, 200), the move
            ' goes to (285, 175), which leaves the pile's corner on the place.
            Mouse(Board.PbMonton, "OnMouseMove", MouseButtons.Left, 5 + Place.X - Board.PbMonton.Left, 5 + Place.Y - Board.PbMonton.Top)
            ' After each release the test expects a new card at that place, in the order the
            ' places were given.
            Mouse(Board.PbMonton, "OnMouseUp", MouseButtons.Left, 5, 5)
        Next
    End Sub

    Private Shared Function Picture(Colour As Color) As String
        ' GetTempFileName creates an empty file, which Save then overwrites with PNG data; each
        ' test deletes the files it made.
        Dim FileName = Path.GetTempFileName()
        ' The bitmap is a plain colour, so two calls with the same colour give pictures that
        ' CompareImage scores as equal.
        Using Bmp As New Bitmap(12, 20)
            Using G = Graphics.FromImage(Bmp)
                G.Clear(Colour)
            End Using
            Bmp.Save(FileName, Imaging.ImageFormat.Png)
        End Using
        Return FileName
    End Function

    <Fact>
    Public Sub DesignedSpreadIsSavedWithItsTextsAndDealt()
        Dim Places = {New Point(300, 200), New Point(450, 260), New Point(600, 320)}
        DesignPositions(Places)
        Assert.Equal(Places, Cards().Select(Function(c) c.Location))

        ' Save's definitions form, as the board opens it for the name given.
        Invoke(Board, "LoadFont", Global.Tarot_3.My.Resources.Resources.Papyrus)
        ' TableName is set through the class rather than the instance, before the default Reading
        ' form is shown, so the form opens on the named spread.
        Reading.TableName = "MI TIRADA"
        Dim Definitions As Reading = DefaultForm("Reading")
        Definitions.Show()
        ' Each position's text typed in turn, moving on with the navigator, then saved once.
        Definitions.TxtRepresenta.Text = "Origen"
        ' MoveNext moves the binding to the second position, so the EXPLICACION text lands in row
        ' 1.
        Definitions.TiradaBindingSource.MoveNext()
        Definitions.TxtExplicacion.Text = "Lo que lleva al centro"
        ' A single save stores the edits made on both rows.
        Definitions.BtnSavePosition.PerformClick()
        Definitions.Close()

        ' The stored table is named after the spread with a leading T, the form IsSetOfCards
        ' accepts.
        Dim Stored = Board.GetDataTable("TMI TIRADA")
        ' POSICION runs 1 to 3, in the order the pile was dropped.
        Assert.Equal({1, 2, 3}, Stored.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("POSICION"))))
        Assert.Equal("Origen", CStr(Stored.Rows(0)("REPRESENTA")))
        Assert.Equal("Lo que lleva al centro", CStr(Stored.Rows(1)("EXPLICACION")))

        ' Dealt: laid out from the table, then every position clicked gets a different card.
        Board.Spread = "MI TIRADA"
        Board.ChangeMode(Tablero.Modes.Run)
        ' In Run mode LoadSpread lays out the saved spread and returns its number of positions.
        Assert.Equal(3, Invoke(Board, "LoadSpread"))
        For Each Card In Cards()
            ' A left-button release on a position deals a card to it, and its Tag stops being
            ' negative.
            Mouse(Card, "OnMouseUp", MouseButtons.Left, 1, 1)
        Next
        ' Three distinct non-negative tags mean every position was dealt and no card was dealt
        ' twice.
        Assert.Equal(3, Cards().Select(Function(c) CInt(c.Tag)).Where(Function(t) t >= 0).Distinct().Count())
    End Sub

    <Fact>
    Public Sub DeletingAPositionRenumbersTheRest()
        DesignPositions(New Point(300, 200), New Point(450, 260), New Point(600, 320))
        ' A reference to the third card is kept to show later that the same control survives under
        ' a new name.
        Dim Third = Cards()(2)
        ' The delete handler removes CurrentCard, so the middle position is chosen here.
        Board.CurrentCard = Cards()(1)
        Invoke(Board, "MnuCardsDel_Click", Board.TSMCardsDel, EventArgs.Empty)

        ' Card names are their position numbers, so after position 2 is deleted, the old "3" is
        ' renamed "2".
        Assert.Equal({"1", "2"}, Cards().Select(Function(c) c.Name))
        Assert.Same(Third, Cards()(1))
        ' The private Position counter drops from 3 to 2.
        Assert.Equal(2, GetType(Tablero).GetField("Position", Flags).GetValue(Board))
    End Sub

    <Fact>
    Public Sub UserDeckIsDeletableAndTheDeckInUseFallsBack()
        Dim Deck = Board.GetDataTable("CLUDUS TRIUMPHORUM")
        ' A copy of the built-in deck is stored under a user table name with the deck prefix C,
        ' and its first column is made the primary key before the table is created.
        Deck.TableName = "CMI BARAJA"
        Deck.PrimaryKey = {Deck.Columns(0)}
        ' AndAlso runs the insert only if the create succeeded.
        Assert.True(Board.SqlCreateTable(Deck) AndAlso Board.SqlInsertRows(Deck, Deck.Rows))
        Board.ChangeCardsDeck("MI BARAJA")

        Dim List As Selection = DefaultForm("Selection")
        List.Mode = Selection.Modes.DeckOfCards
        List.Show()
        ' The deck in use is the one selected, and Delete is offered for it but not for a predefined one.
        Assert.Equal("Mi Baraja", List.LstData.SelectedItem)
        Assert.True(List.BtnDelete.Enabled)
        List.LstData.SelectedItem = "Ludus Triumphorum"
        Assert.False(List.BtnDelete.Enabled)

        ' Dropped, it leaves the list, and the board falls back to the built-in deck.
        Assert.True(Board.SqlExecute(Language.LastConnectionString, "DROP TABLE [CMI BARAJA]"))
        List.LoadItems()
        Assert.DoesNotContain("Mi Baraja", List.LstData.Items.Cast(Of String))
        ' Given no name, once the user deck is gone, the board ends up on the built-in deck.
        Board.ChangeCardsDeck(Nothing)
        Assert.Equal("LUDUS TRIUMPHORUM", Board.DeckOfCardsName)
        List.Close()
    End Sub

    <Fact>
    Public Sub ImportedDeckSkipsRepeatedPicturesAndIsDealt()
        ' There are 22 grey pictures with levels 0 to 210 in steps of 10, all different from each
        ' other.
        Dim Files = Enumerable.Range(0, 22).Select(Function(i) Picture(Color.FromArgb(i * 10, i * 10, i * 10))).ToList()
        ' The first picture is repeated at index 5, which makes 23 files; everything after it
        ' shifts by one, so Files(6) holds level 50.
        Files.Insert(5, Files(0))
        Dim Form As Import = DefaultForm("Import")
        Form.Show()
        Form.ChkIgnoreRepeat.Checked = True
        ' With repeats ignored, AddCard returns False for the copy only, so 22 of the 23 files are
        ' accepted, each with one panel image.
        Assert.Equal(22, Files.Where(Function(f) CBool(Invoke(Form, "AddCard", f))).Count())
        Assert.Equal(22, Form.PnlImages.Controls.Count)
        ' The name has lower-case letters and surrounding spaces, yet the deck is loaded below as
        ' MI BARAJA.
        Form.TxtSetName.Text = " mi baraja "
        Form.BtnSave.PerformClick()
        Assert.Equal(DialogResult.OK, Form.DialogResult)
        Form.Close()

        Board.ChangeCardsDeck("MI BARAJA")
        Assert.Equal("MI BARAJA", Board.DeckOfCardsName)
        Assert.Equal(22, Board.DeckOfCardsNumber)
        ' Card 5, counted from 0 among the accepted pictures, is the sixth one, level 50, which is
        ' Files(6); a score of 100 means the pictures match.
        Using Expected As New Bitmap(Files(6)), Card As Bitmap = Board.GetCardImage("MI BARAJA", 5)
            Assert.Equal(100, Common.CompareImage(Expected, Card))
        End Using
        ' Distinct leaves out the second copy of Files(0)'s path.
        For Each F In Files.Distinct()
            File.Delete(F)
        Next
    End Sub

    <Fact>
    Public Sub RepeatedPictureAddedAfterADeletionIsTheOneSkipped()
        Dim Files = {Picture(Color.Black), Picture(Color.Gray), Picture(Color.White)}
        Dim Form As Import = DefaultForm("Import")
        Form.Show()
        ' Repeats are allowed at first, so all three pictures are added.
        Form.ChkIgnoreRepeat.Checked = False
        For Each F In Files
            Invoke(Form, "AddCard", F)
        Next
        ' The second card deleted from its menu, the first picture added again, then repeated pictures skipped.
        GetType(Import).GetProperty("PicSelected", Flags).SetValue(Form, 1)
        Invoke(Form, "MnuCardsDelete_Click", Form.MnuCardDelete, EventArgs.Empty)
        ' Black is added again, which leaves black, white, black.
        Invoke(Form, "AddCard", Files(0))
        Form.ChkIgnoreRepeat.Checked = True
        ' Checking the box removes the repeat already on the panel, leaving two cards.
        Assert.Equal(2, Form.PnlImages.Controls.Count)
        Using White As New Bitmap(Files(2))
            ' The card in second place is still white, so the later black copy was the one
            ' removed.
            Assert.Equal(100, Common.CompareImage(White, CType(CType(Form.PnlImages.Controls(1), PictureBox).Image, Bitmap)))
        End Using
        Form.Close()
        For Each F In Files
            File.Delete(F)
        Next
    End Sub

    <Fact>
    Public Sub OnlyACardIsDroppedOnACard()
        Dim Form As Import = DefaultForm("Import")
        ' One drop carries a list of file names and the other a PictureBox.
        For Each Dropped In {New DataObject(DataFormats.FileDrop, {"card.png"}), New DataObject(New PictureBox)}
            Dim Drag As New DragEventArgs(Dropped, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
            Invoke(Form, "PbBackCard_DragEnter", Form.PbBackCard, Drag)
            ' Move is expected only when the dropped data holds a PictureBox.
            Assert.Equal(Dropped.GetDataPresent(GetType(PictureBox)), Drag.Effect = DragDropEffects.Move)
        Next
    End Sub

    <Fact>
    Public Sub DeleteWithNothingSelectedDeletesNothing()
        Dim List As Selection = DefaultForm("Selection")
        List.Mode = Selection.Modes.DeckOfCards
        List.Show()
        List.LstData.ClearSelected()
        ' With no item selected, the delete handler must leave every deck in the list.
        Invoke(List, "BtnDelete_Click", List.BtnDelete, EventArgs.Empty)
        Assert.Contains("Ludus Triumphorum", List.LstData.Items.Cast(Of String))
        List.Close()
    End Sub

    <Fact>
    Public Sub ImportFromTheDeckListListsTheNewDeck()
        Dim Files = Enumerable.Range(0, 22).Select(Function(i) Picture(Color.FromArgb(i * 10, 0, 0))).ToArray()
        Dim Pressed = False, Listed As String() = Nothing
        ' Each modal window is answered as a user would: Import in the deck list, then 22 pictures and a
        ' name in the Import form, then the list, shown again, is read and closed.
        Using Answerer As New Windows.Forms.Timer With {.Interval = 200}
            AddHandler Answerer.Tick, Sub()
                                          For Each Frm In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible AndAlso f.Opacity > 0).ToArray()
                                              If TypeOf Frm Is Import Then
                                                  For Each F In Files
                                                      Invoke(Frm, "AddCard", F)
                                                  Next
                                                  CType(Frm, Import).TxtSetName.Text = "Mi Baraja"
                                                  CType(Frm, Import).BtnSave.PerformClick()
                                              ElseIf Not Pressed Then
                                                  Pressed = True
                                                  ' The click is posted with BeginInvoke so this tick
                                                  ' can return before the Import dialog starts its own
                                                  ' modal loop, and Pressed makes sure it is posted
                                                  ' only once.
                                                  Frm.BeginInvoke(Sub() CType(Frm, Selection).BtnAdd.PerformClick())
                                              Else
                                                  ' The second time the deck list is shown, it is read
                                                  ' and closed, which ends the modal call on the
                                                  ' board.
                                                  Listed = CType(Frm, Selection).LstData.Items.Cast(Of String).ToArray()
                                                  Frm.Close()
                                              End If
                                          Next
                                      End Sub
            Answerer.Start()
            TestData.ShowBoard(Board)
            ' This call returns only after every modal window the timer answered has closed.
            Board.BtnDeckOfCard.PerformClick()
        End Using
        Assert.Contains("Mi Baraja", Listed)
        Assert.True(Board.IsTableExist("CMI BARAJA"))
        For Each F In Files
            File.Delete(F)
        Next
    End Sub

    <Fact>
    Public Sub TableKindsAndPredefinedNames()
        Assert.True(Tablero.IsSetOfCards("TCRUZ CELTA"))
        ' Letter case matters: the same name in lower case is not taken as a spread table.
        Assert.False(Tablero.IsSetOfCards("tcruz celta"))
        Assert.False(Tablero.IsSetOfCards("CLUDUS TRIUMPHORUM"))
        Assert.True(Tablero.IsDeckOfCards("CLUDUS TRIUMPHORUM"))
        Assert.False(Tablero.IsDeckOfCards("TCRUZ CELTA"))
        Assert.False(Tablero.IsDeckOfCards(""))
        Assert.True(Tablero.IsPredefined("Cruz Celta"))
        Assert.True(Tablero.IsPredefined("LUDUS TRIUMPHORUM"))
        Assert.False(Tablero.IsPredefined("MI TIRADA"))
        ' Nothing is not taken as a predefined name.
        Assert.False(Tablero.IsPredefined(Nothing))
    End Sub

    <Fact>
    Public Sub CompareImageTellsEqualFromDifferentPictures()
        Dim Black = Picture(Color.Black), White = Picture(Color.White)
        Using One As New Bitmap(Black), Same As New Bitmap(Black), Other As New Bitmap(White)
            Assert.Equal(100, Common.CompareImage(One, Same))
            ' Black against white scores 0, and identical pictures score 100.
            Assert.Equal(0, Common.CompareImage(One, Other))
        End Using
        File.Delete(Black) : File.Delete(White)
    End Sub

End Class
