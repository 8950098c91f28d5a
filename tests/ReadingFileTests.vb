Imports System.Reflection

''' <summary>Saving a reading (.lts, .txt, .html), opening a .lts and keeping the board between runs.</summary>
Public Class ReadingFileTests
    Inherits ProgramStart
    Implements IDisposable

    ''' <summary>
    ''' Only non-public instance members are needed here: the board's private fields and methods,
    ''' and the protected Control.OnMouseUp.
    ''' </summary>
    Private Const Flags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private ReadOnly DataFolder As String = TestData.NewDataFolder()
    ''' <summary>
    ''' Every board made through NewBoard is recorded, so Dispose can dispose each one before the
    ''' folder is deleted.
    ''' </summary>
    Private ReadOnly Boards As New List(Of Tablero)

    Public Sub New()
        Global.Tarot_3.My.MySettings.Default.InterpretationWindow = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Boards.ForEach(Sub(b) b.Dispose())
        Directory.Delete(DataFolder, True)
    End Sub

    Private Function NewBoard() As Tablero
        Dim Board As New Tablero()
        ' The board file of a closing board goes to this test's folder.
        GetType(Tablero).GetField("File", Flags).SetValue(Board, Path.Combine(DataFolder, "tablet.ltx"))
        Boards.Add(Board)
        Return Board
    End Function

    Private Shared Function Invoke(Board As Tablero, Name As String, ParamArray Args() As Object) As Object
        Return GetType(Tablero).GetMethod(Name, Flags).Invoke(Board, Args)
    End Function

    Private Shared Function Cards(Board As Tablero) As PictureBox()
        Return CType(GetType(Tablero).GetField("ImgCards", Flags).GetValue(Board), PictureBox())
    End Function

    ''' <summary>The spread laid out as the board lays it, then a left click on the first Dealt positions.</summary>
    Private Function Deal(Spread As String, Dealt As Integer) As Tablero
        Dim Board = NewBoard()
        Board.Spread = Spread
        ' The count LoadSpread returns is stored on the board as its number of positions.
        Board.SpreadPositionsNumber = CInt(Invoke(Board, "LoadSpread"))
        ' Only the first Dealt positions get a card, and the rest keep a tag of -1.
        For Each Card In Cards(Board).Take(Dealt)
            GetType(Control).GetMethod("OnMouseUp", Flags).Invoke(Card, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Next
        Return Board
    End Function

    Private Shared Function Tags(Board As Tablero) As Integer()
        Return Cards(Board).Select(Function(c) CInt(c.Tag)).ToArray()
    End Function

    ''' <summary>Where each card lies from the first one (a laid board is centred in the window).</summary>
    Private Shared Function Layout(Board As Tablero) As Point()
        Dim First = Cards(Board)(0).Location
        ' Cards at (410, 120) and (560, 180) give (0, 0) and (150, 60), so boards centred
        ' differently can still be compared.
        Return Cards(Board).Select(Function(c) New Point(c.Left - First.X, c.Top - First.Y)).ToArray()
    End Function

    Private Function ArcanoOf(Board As Tablero, Tag As Integer) As String
        Return CStr(Board.GetDataTable("CLUDUS TRIUMPHORUM").Select("ID = " & (Tag + 2))(0)("ARCANO"))
    End Function

    <Fact>
    Public Sub SavedReadingOpensWithTheSameCards()
        Dim Saved = Deal("CRUZ CELTA", 10)
        Dim Lts = Path.Combine(DataFolder, "lectura.lts")
        Assert.True(Saved.SaveSpreadAs(Lts))

        ' As the Open button, the first argument or a second launch do: OpenFile with the file's path.
        Dim Opened = NewBoard()
        ' OpenFile must restore Open mode, the spread, the deck, the dealt tags and the relative
        ' layout.
        Opened.OpenFile(Lts)
        Assert.Equal(Tablero.Modes.Open, Opened.Mode)
        Assert.Equal("CRUZ CELTA", Opened.Spread)
        Assert.Equal("LUDUS TRIUMPHORUM", Opened.DeckOfCardsName)
        Assert.Equal(Tags(Saved), Tags(Opened))
        Assert.DoesNotContain(-1, Tags(Opened))
        Assert.Equal(Layout(Saved), Layout(Opened))
    End Sub

    <Fact>
    Public Sub TextAndPageHoldTheReading()
        Dim Board = Deal("TRES CARTAS", 3)
        Dim Txt = Path.Combine(DataFolder, "lectura.txt")
        Dim Html = Path.Combine(DataFolder, "lectura.html")
        Assert.True(Board.SaveSpreadAs(Txt))
        Assert.True(Board.SaveSpreadAs(Html))

        Dim Text = File.ReadAllText(Txt)
        Dim Page = File.ReadAllText(Html)
        Dim Positions = {"1 - Pasado", "2 - Presente", "3 - Futuro"}
        For p = 0 To 2
            Dim Arcano = ArcanoOf(Board, Tags(Board)(p))
            Assert.Contains(Positions(p), Text)
            ' The text file holds the arcanum in proper case, while the page, checked below, holds
            ' it as stored.
            Assert.Contains(StrConv(Arcano, VbStrConv.ProperCase), Text)
            Assert.Contains($"<h2>{Positions(p)}</h2>", Page)
            Assert.Contains($"<strong>{Arcano}</strong>", Page)
        Next
        ' Each card's picture is inside the page.
        Assert.Equal(3, Page.Split({"src=""data:image/png;base64,"}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub HalfDealtBoardIsKeptOnCloseAndLaidAgain()
        Dim Closed = Deal("TRES CARTAS", 1)
        Dim Dealt = Tags(Closed)
        Dim Places = Layout(Closed)
        ' The closing handler is called directly with a user close, and with one card of three
        ' dealt it writes the kept file.
        Invoke(Closed, "Tablero_FormClosing", Closed, New FormClosingEventArgs(CloseReason.UserClosing, False))
        Dim Kept = Path.Combine(DataFolder, "tablet.ltx")
        Assert.True(File.Exists(Kept))

        Dim Started = NewBoard()
        Assert.True(CBool(Invoke(Started, "LoadFile", Kept)))
        Assert.Equal(Tablero.Modes.Open, Started.Mode)
        Assert.Equal("TRES CARTAS", Started.Spread)
        Assert.Equal(Dealt, Tags(Started))
        ' The positions not yet dealt come back undealt.
        Assert.Equal({-1, -1}, Tags(Started).Skip(1))
        Assert.Equal(Places, Layout(Started))

        ' Kept again from the board laid as a reading, it comes back as a reading again.
        Invoke(Started, "Tablero_FormClosing", Started, New FormClosingEventArgs(CloseReason.UserClosing, False))
        Dim Restarted = NewBoard()
        Assert.True(CBool(Invoke(Restarted, "LoadFile", Kept)))
        Assert.Equal(Tablero.Modes.Open, Restarted.Mode)
    End Sub

    <Fact>
    Public Sub OnlyAnUnfinishedBoardIsKept()
        Dim Kept = Path.Combine(DataFolder, "tablet.ltx")
        ' Nothing dealt yet, or every card dealt: nothing to keep.
        For Each Dealt In {0, 3}
            Dim Board = Deal("TRES CARTAS", Dealt)
            Invoke(Board, "Tablero_FormClosing", Board, New FormClosingEventArgs(CloseReason.UserClosing, False))
            Assert.False(File.Exists(Kept))
        Next

        ' A design not saved yet is kept, and comes back in design mode.
        Dim Design = NewBoard()
        Design.ChangeMode(Tablero.Modes.Design)
        For Each Place In {New Point(300, 200), New Point(450, 260)}
            Design.PbMonton.Location = Place
            ' A card is added at the pile's location each time, giving places (300, 200) and (450,
            ' 260).
            Invoke(Design, "AddCard", True, -1, True)
        Next
        Invoke(Design, "Tablero_FormClosing", Design, New FormClosingEventArgs(CloseReason.UserClosing, False))
        Dim Started = NewBoard()
        Assert.True(CBool(Invoke(Started, "LoadFile", Kept)))
        Assert.Equal(Tablero.Modes.Design, Started.Mode)
        ' The design comes back in design mode, with the second card 150 to the right of and 60
        ' below the first.
        Assert.Equal({New Point(0, 0), New Point(150, 60)}, Layout(Started))
    End Sub

    <Fact>
    Public Sub OnlyAnExistingLtsFileIsOpened()
        Dim Board = Deal("TRES CARTAS", 3)
        Dim Txt = Path.Combine(DataFolder, "lectura.txt")
        Assert.True(Board.SaveSpreadAs(Txt))
        Dim Opened = NewBoard()
        Opened.OpenFile(Txt)
        Opened.OpenFile(Path.Combine(DataFolder, "no such reading.lts"))
        ' Neither a .txt file nor a missing .lts lays out any card, and Filename stays Nothing.
        Assert.Empty(Cards(Opened))
        Assert.Null(Opened.Filename)
    End Sub

End Class
