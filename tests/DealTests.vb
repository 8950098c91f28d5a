Imports System.Reflection

''' <summary>Dealing a spread, choosing a deck and showing the cards, on the program's default board (its forms reach each other through My.Forms) over a database built from src/Database's scripts.</summary>
Public Class DealTests
    Inherits ProgramStart
    Implements IDisposable

    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private ReadOnly DataFolder As String = TestData.NewDataFolder()
    Private ReadOnly Forms As Object = GetType(Tablero).Assembly.GetType("Tarot_3.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
    Private ReadOnly Board As Tablero

    Public Sub New()
        With Global.Tarot_3.My.MySettings.Default
            .StackShow = False
            .Effect = False
            .InterpretationWindow = True
        End With
        Board = Forms.Tablero
        ' The board's font, as its Load takes it when the system has none of that name.
        GetType(Tablero).GetMethod("LoadFont", Hidden).Invoke(Board, {Global.Tarot_3.My.Resources.Papyrus})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Forms.Reading = Nothing
        Forms.Tablero = Nothing
        Directory.Delete(DataFolder, True)
    End Sub

    Private Function Cards() As PictureBox()
        Return CType(GetType(Tablero).GetField("ImgCards", Hidden).GetValue(Board), PictureBox())
    End Function

    ''' <summary>The "same spread" button: the Spread button's path once Selection has given the spread.</summary>
    Private Sub DealSpread(Name As String)
        Board.Spread = Name
        GetType(Tablero).GetMethod("BtnSameSpread_Click", Hidden).Invoke(Board, {Board.BtnSameSpread, EventArgs.Empty})
    End Sub

    ''' <summary>A left click on a position of the board.</summary>
    Private Shared Sub Click(Card As Control, Optional Button As MouseButtons = MouseButtons.Left)
        GetType(Control).GetMethod("OnMouseUp", Hidden).Invoke(Card, {New MouseEventArgs(Button, 1, 0, 0, 0)})
    End Sub

    <Fact>
    Public Sub SpreadIsLaidOutDealtAndReadThenDealtAgain()
        DealSpread("TRES CARTAS")
        Dim Laid = Cards()
        Assert.Equal(3, Laid.Length)
        ' Laid out from the table's X and Y (400, 600, 800 on one row), then centred as a whole.
        Assert.Equal({0, 200, 400}, Laid.Select(Function(c) c.Left - Laid(0).Left))
        Assert.All(Laid, Sub(c) Assert.Equal(Laid(0).Top, c.Top))
        Assert.All(Laid, Sub(c) Assert.Equal(-1, CInt(c.Tag)))

        Dim Deck = Board.GetDataTable("CLUDUS TRIUMPHORUM")
        Dim Reading = CType(Forms.Reading, Reading)
        ' The board is not on screen here, so the panel's form is loaded as the screen would load it.
        GetType(Form).GetMethod("OnLoad", Hidden).Invoke(Reading, {EventArgs.Empty})
        For Each Card In Laid
            Click(Card)
            Assert.InRange(CInt(Card.Tag), 0, 21)
            Assert.NotNull(Card.Image)
            Assert.Same(Card, Board.CurrentCard)
            ' The Reading panel stands on the position's row and the card's row (its boxes are bound to them).
            Assert.Equal(CStr(Board.GetDataTable("TTRES CARTAS").Rows(CInt(Card.Name) - 1)("REPRESENTA")), CStr(Reading.TiradaBindingSource.Current("REPRESENTA")))
            Dim Row = Deck.Select("ID = " & (CInt(Card.Tag) + 2))(0)
            Assert.Equal(CStr(Row("ARCANO")), CStr(Reading.CartaBindingSource.Current("ARCANO")))
            Assert.Equal(CStr(Row("SIGNIFICADO")), CStr(Reading.CartaBindingSource.Current("SIGNIFICADO")))
        Next
        Dim Dealt = Laid.Select(Function(c) CInt(c.Tag)).ToArray()
        Assert.Equal(3, Dealt.Distinct().Count)

        ' A click once every position holds a card changes nothing.
        Click(Laid(0))
        Assert.Equal(Dealt, Laid.Select(Function(c) CInt(c.Tag)))

        DealSpread("TRES CARTAS")
        Assert.Equal(3, Cards().Length)
        Assert.All(Cards(), Sub(c) Assert.Equal(-1, CInt(c.Tag)))
        Assert.All(Laid, Sub(c) Assert.True(c.IsDisposed))
    End Sub

    <Fact>
    Public Sub ADealNeverRepeatsACardWithinASpread()
        For Round = 1 To 30
            ' A spread left after its first card, then the same spread dealt in full.
            DealSpread("TRES CARTAS")
            Click(Cards()(0))
            DealSpread("TRES CARTAS")
            For Each Card In Cards()
                Click(Card)
            Next
            Assert.Equal(3, Cards().Select(Function(c) CInt(c.Tag)).Distinct().Count)
        Next
    End Sub

    <Fact>
    Public Sub ChosenDeckReplacesTheCardsAndAMissingOneFallsBack()
        ' A user deck, as Import makes it: the built-in deck's table under another name with its own pictures.
        Dim Picture As New Bitmap(6, 9)
        Using G = Graphics.FromImage(Picture)
            G.Clear(Color.Red)
        End Using
        Dim UserDeck = Board.GetDataTable("CLUDUS TRIUMPHORUM")
        UserDeck.TableName = "CMI BARAJA"
        For Each Row As DataRow In UserDeck.Rows
            Row("IMAGEN") = Common.ConvertToByteArray(Picture)
        Next
        Assert.True(Board.SqlCreateTable(UserDeck))
        Assert.True(Board.SqlInsertRows(UserDeck, UserDeck.Rows))

        DealSpread("TRES CARTAS")
        Click(Cards()(0))
        Board.ChangeCardsDeck("mi baraja")
        Assert.Equal("MI BARAJA", Board.DeckOfCardsName)
        Assert.Equal(22, Board.DeckOfCardsNumber)
        Assert.Equal(Color.Red.ToArgb, CType(Board.PbMonton.Image, Bitmap).GetPixel(3, 4).ToArgb)
        Assert.Equal(Color.Red.ToArgb, CType(Cards()(0).Image, Bitmap).GetPixel(3, 4).ToArgb)
        Assert.Equal("MI BARAJA", Global.Tarot_3.My.MySettings.Default.DeckOfCard)

        ' The deck's table is gone: the built-in deck takes its place, pile and dealt card alike.
        Assert.True(Board.SqlExecute(Language.LastConnectionString, "DROP TABLE [CMI BARAJA]"))
        Board.ChangeCardsDeck("MI BARAJA")
        Assert.Equal("LUDUS TRIUMPHORUM", Board.DeckOfCardsName)
        Assert.Equal(22, Board.DeckOfCardsNumber)
        Assert.NotEqual(Color.Red.ToArgb, CType(Board.PbMonton.Image, Bitmap).GetPixel(3, 4).ToArgb)
        Assert.NotEqual(Color.Red.ToArgb, CType(Cards()(0).Image, Bitmap).GetPixel(3, 4).ToArgb)
    End Sub

    <Fact>
    Public Sub ShowModeBrowsesAndSearchesTheDeck()
        ' As the Show cards button does, without its modal window.
        Board.Mode = Tablero.Modes.Show
        Dim Reading = CType(Forms.Reading, Reading)
        Reading.Show()
        Assert.True(Reading.TxtSearch.Visible)
        ' Wide enough to type into (Mono sizes a ToolStripTextBox by its text).
        Assert.NotEqual(0, Reading.TxtSearch.Width)
        Assert.Equal("REVERSO", Reading.LblArcano2.Text)

        Reading.CartaBindingNavigator.MoveNextItem.PerformClick()
        Assert.Equal("EL LOCO", Reading.LblArcano2.Text)
        Assert.Equal("Comienzo, libertad, impulso.", Reading.TxtSignificado.Text)

        Reading.TxtSearch.Text = "luna"
        Assert.Equal("LA LUNA", Reading.LblArcano2.Text)
        ' A text that no card holds leaves the card shown.
        Reading.TxtSearch.Text = "xyz"
        Assert.Equal("LA LUNA", Reading.LblArcano2.Text)
        Reading.Close()
    End Sub

    <Fact>
    Public Sub ShowCardsAfterADealOpensTheDeckAndBringsThePanelBack()
        TestData.ShowBoard(Board)
        DealSpread("TRES CARTAS")
        For Each Card In Cards()
            Click(Card)
        Next
        ' Each modal window is answered as a user would: the deck is looked at and closed, the
        ' settings turn the reading window off.
        Dim Decks As New List(Of Reading)
        Using Answerer As New Windows.Forms.Timer With {.Interval = 200}
            AddHandler Answerer.Tick, Sub()
                                          For Each Frm In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible).ToArray()
                                              If TypeOf Frm Is Config Then
                                                  CType(Frm, Config).ChkLstDecks.SetItemChecked(0, False)
                                                  CType(Frm, Config).ChkLstDecks.SelectedIndex = 0
                                                  CType(Frm, Config).BtnApply.PerformClick()
                                              Else
                                                  Decks.Add(CType(Frm, Reading))
                                              End If
                                              Frm.Close()
                                          Next
                                      End Sub
            Answerer.Start()
            Board.BtnShowCards.PerformClick()
            Assert.True(Board.PnlForms.Visible)
            Assert.Same(Forms.Reading, Board.PnlForms.Controls(0))
            ' The settings close the panel while their own window is modal, then the deck is shown again.
            Board.BtnConfig.PerformClick()
            Assert.False(Board.PnlForms.Visible)
            Board.BtnShowCards.PerformClick()
        End Using
        Assert.Equal(2, Decks.Count)
        Assert.All(Decks, Sub(d) Assert.True(d.IsDisposed))
        Assert.Equal(Tablero.Modes.Run, Board.Mode)
    End Sub

    ''' <summary>A user deck, as Import makes it from the built-in one, chosen and shown as the Show cards button does.</summary>
    Private Function ShowUserDeck() As Reading
        Dim Deck = Board.GetDataTable("CLUDUS TRIUMPHORUM")
        Deck.TableName = "CMI BARAJA"
        Deck.PrimaryKey = {Deck.Columns(0)}
        Assert.True(Board.SqlCreateTable(Deck) AndAlso Board.SqlInsertRows(Deck, Deck.Rows))
        Board.ChangeCardsDeck("MI BARAJA")
        Board.Mode = Tablero.Modes.Show
        Dim Reading = CType(Forms.Reading, Reading)
        Reading.Show()
        Return Reading
    End Function

    <Fact>
    Public Sub ShowModeSavesAnEditedMeaningOfAUserDeck()
        Dim Reading = ShowUserDeck()
        Reading.CartaBindingNavigator.MoveNextItem.PerformClick()
        ' Typed into the meaning box, then the navigator's save button: the text reaches the deck's table.
        Reading.TxtSignificado.Text = "Nuevo comienzo."
        Reading.BtnSaveCard.PerformClick()
        Reading.Close()
        Assert.Equal("Nuevo comienzo.", Board.GetDataTable("CMI BARAJA").Rows(1)("SIGNIFICADO"))
    End Sub

    <Fact>
    Public Sub ShowModeRefusesMorePicturesThanCardsLeft()
        Dim Reading = ShowUserDeck()
        Reading.CartaBindingNavigator.MoveLastItem.PerformClick()
        ' Two pictures chosen in the file dialog on the last card, and each message box answered and read.
        Dim Files = {Path.GetTempFileName(), Path.GetTempFileName()}
        Dim Messages As New List(Of String)
        Using Answerer As New Windows.Forms.Timer With {.Interval = 200}
            AddHandler Answerer.Tick, Sub()
                                          For Each Frm In Application.OpenForms.Cast(Of Form).ToArray()
                                              If Frm.GetType().Name = "MessageBoxForm" Then
                                                  Messages.Add(CStr(Frm.GetType().GetField("msgbox_text", Hidden).GetValue(Frm)))
                                                  Frm.Close()
                                              ElseIf Frm.GetType().Name = "DialogForm" Then
                                                  Dim Dialog = Frm.GetType().GetField("owner", Hidden).GetValue(Frm)
                                                  CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(Dialog), ComboBox).Text = String.Join(" ", Files.Select(Function(f) $"""{f}"""))
                                                  Frm.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                                              End If
                                          Next
                                      End Sub
            Answerer.Start()
            Reading.BtnChangeImage.PerformClick()
        End Using
        Reading.Close()
        For Each F In Files
            File.Delete(F)
        Next
        Assert.Equal({My.Resources.Text.READING_CHANGE_IMAGE}, Messages)
    End Sub

    <Fact>
    Public Sub CardLocationScalesBothWays()
        ' Positions are stored for 1280x1024: on a screen 20 % smaller they are laid 20 % nearer, and a laid
        ' position is saved back where it was stored.
        GetType(Tablero).GetProperty("Percent", Hidden).SetValue(Board, 20)
        Dim Locate = GetType(Tablero).GetMethod("CardLocation", Hidden)
        Assert.Equal(New Point(400, 320), Locate.Invoke(Board, {500, 400, False}))
        Assert.Equal(New Point(500, 400), Locate.Invoke(Board, {400, 320, True}))
    End Sub

    <Fact>
    Public Sub DealtCardSlidesToAPlaceOnItsLeft()
        ' From the pile to a place above it on the left: the steps lie between the ends.
        Dim Card As New PictureBox
        Dim Steps As New List(Of Point)
        AddHandler Card.LocationChanged, Sub() Steps.Add(Card.Location)
        GetType(Tablero).GetMethod("Bresenham", Hidden).Invoke(Board, {Card, 500, 500, 100, 100})
        Assert.Equal(New Point(100, 100), Steps.Last())
        Assert.True(Steps.Where(Function(p) p.X > 100 AndAlso p.X < 500 AndAlso p.Y > 100 AndAlso p.Y < 500).Count() >= 5)
    End Sub

    <Fact>
    Public Sub CardOfALargerDeckFallsBackToTheBuiltInDeck()
        ' Card 77 of a 78-card deck whose table is gone comes from the built-in deck, scaled into its 22 cards.
        Board.DeckOfCardsName = "NO SUCH DECK"
        Board.DeckOfCardsNumber = 78
        Dim Card = Board.GetCardImage("NO SUCH DECK", 77)
        Assert.NotNull(Card)
        Assert.Equal(22, Board.DeckOfCardsNumber)
    End Sub

End Class
