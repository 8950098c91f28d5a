Imports System.Drawing.Imaging

''' <summary>The board's database work on a database built from src/Database's scripts in a temporary data folder.</summary>
Public Class DatabaseTests
    Inherits ProgramStart
    Implements IDisposable

    ''' <summary>
    ''' VB runs field initializers before the rest of the constructor, so the temporary data folder
    ''' exists before the board below is created.
    ''' </summary>
    Private ReadOnly DataFolder As String = TestData.NewDataFolder()
    Private ReadOnly Board As Tablero

    Public Sub New()
        Board = New Tablero()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Board.Dispose()
        ' Deletes the folder recursively, together with every table the test wrote to it.
        Directory.Delete(DataFolder, True)
    End Sub

    <Fact>
    Public Sub DesignedSpreadIsStoredAndReadBack()
        ' As in design mode, each drop of the pile adds a position where the pile lies.
        Dim Places = {New Point(300, 200), New Point(450, 260), New Point(600, 320)}
        For Each Place In Places
            Board.PbMonton.Location = Place
            ' AddCard is not public, so it is called through reflection once for each place, with
            ' the pile moved there first.
            GetType(Tablero).GetMethod("AddCard", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Board, {True, -1, True})
        Next

        Assert.NotNull(Board.CreateSpreadTable("TMY SPREAD"))

        Assert.Contains("TMY SPREAD", Board.GetTables())
        ' This passes with a leading space and lower case, so the name lookup is expected to trim
        ' and ignore case.
        Assert.True(Board.IsTableExist(" tmy spread"))
        Dim Stored = Board.GetDataTable("TMY SPREAD")
        ' The positions are numbered from 1 in the order they were added, and X and Y keep the
        ' pile's locations.
        Assert.Equal({1, 2, 3}, Stored.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("POSICION"))))
        Assert.Equal(Places, Stored.Rows.Cast(Of DataRow).Select(Function(r) New Point(CInt(r("X")), CInt(r("Y")))))
    End Sub

    <Fact>
    Public Sub ImportedDeckReadsBackItsPicture()
        Dim Picture As New Bitmap(6, 9)
        Using G = Graphics.FromImage(Picture)
            G.Clear(Color.Red)
        End Using
        ' As Import does: the base deck's table copied under the new name, then filled row by row.
        Dim Deck = Board.GetDataTable("CLUDUS TRIUMPHORUM", Nothing, True)
        Deck.TableName = "CMY DECK"
        ' The primary key on the first column gives the insert its key.
        Deck.PrimaryKey = {Deck.Columns(0)}
        ' Only Rows(1) gets the red picture, and GetCardImage(…, 0) reads that row back below.
        Deck.Rows(1)("IMAGEN") = Common.ConvertToByteArray(Picture)
        Assert.True(Board.SqlCreateTable(Deck))
        Assert.True(Board.SqlInsertRows(Deck, Deck.Rows))
        ' Importing again under the same name replaces the table rather than failing on its keys.
        Assert.True(Board.SqlCreateTable(Deck, True))
        Assert.True(Board.SqlInsertRows(Deck, Deck.Rows))

        ' GetCardImage takes the deck's name without the leading C that its table name carries.
        Dim Card = CType(Board.GetCardImage("MY DECK", 0), Bitmap)
        Assert.Equal(Picture.Size, Card.Size)
        Assert.Equal(Color.Red.ToArgb, Card.GetPixel(3, 4).ToArgb)
        ' The count is 23, not 46, so the second import replaced the rows instead of adding to
        ' them.
        Assert.Equal(23, Board.GetDataTable("CMY DECK").Rows.Count)
    End Sub

    <Fact>
    Public Sub MissingDeckFallsBackToTheBuiltInOne()
        Board.DeckOfCardsName = "NO SUCH DECK"
        Assert.NotNull(Board.GetCardImage("NO SUCH DECK", 3))
        ' Asking for a missing deck also resets DeckOfCardsName to the built-in deck.
        Assert.Equal("LUDUS TRIUMPHORUM", Board.DeckOfCardsName)
    End Sub

    <Fact>
    Public Sub UndecodableCardPictureGivesTheDefaultCard()
        Dim Deck = Board.GetDataTable("CLUDUS TRIUMPHORUM", Nothing, True)
        Deck.TableName = "CMY DECK"
        Deck.PrimaryKey = {Deck.Columns(0)}
        ' These three bytes are not a picture, yet GetCardImage still returns an image.
        Deck.Rows(1)("IMAGEN") = New Byte() {1, 2, 3}
        Assert.True(Board.SqlCreateTable(Deck) AndAlso Board.SqlInsertRows(Deck, Deck.Rows))
        Assert.NotNull(Board.GetCardImage("MY DECK", 0))
    End Sub

    <Fact>
    Public Sub DatabaseWithoutANameIsNotFound()
        Assert.False(Board.CheckDataBaseFile(Nothing, False))
    End Sub

    <Fact>
    Public Sub SaveDataWritesAnEditedRow()
        Dim Spread = Board.GetDataTable("TTRES CARTAS")
        Dim Untouched = Spread.Rows(0)("EXPLICACION")
        Spread.Rows(1)("EXPLICACION") = "Edited"

        Assert.Equal(1, Board.SaveData(Spread))
        ' The second save writes nothing, because the first one already stored the edited row.
        Assert.Equal(0, Board.SaveData(Spread))

        Dim Stored = Board.GetDataTable("TTRES CARTAS")
        Assert.Equal("Edited", CStr(Stored.Rows(1)("EXPLICACION")))
        ' Only the edited row changes; row 0 is read back exactly as it was.
        Assert.Equal(Untouched, Stored.Rows(0)("EXPLICACION"))
    End Sub

End Class
