''' <summary>
''' Saves TXI documents as text files in the temp folder, reads them into a new TXI and checks that
''' the header, tables, column names and types, and values come back. Every value reads back as a
''' string: numbers as their digits, image bytes as base64. A table added with True as its second
''' argument keeps rows without columns. Reading twice into the same TXI leaves one table, not two,
''' and an unknown type name or column raises an exception.
''' </summary>
Public Class TxiTests
    Inherits ProgramStart

    <Fact>
    Public Sub SavedTextReadsBackTheSameTables()
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".lts")
        Dim picture As Byte() = {1, 2, 3, 250}
        Dim saved As New TXI("TAROT TEST")
        saved.AddTable("INFO", True).AddRow("CRUZ CELTA", "LUDUS TRIUMPHORUM")
        Dim cards = saved.AddTable("CARDS")
        ' Columns come as one string of name and type pairs, where a name may hold a space, as
        ' "CARD NAME" before its type Text.
        cards.AddColumns("CARD NAME Text POSITION Number PICTURE Image")
        cards.AddRow("EL LOCO", 3, picture)
        cards.AddRow("LA LUNA", 7, picture)
        Assert.True(saved.SaveAsText(file))

        Dim read As New TXI()
        Assert.True(read.ReadText(file))
        IO.File.Delete(file)
        Assert.Equal("TAROT TEST", read.HeaderID)
        Assert.Equal(2, read.Count)
        Assert.True(read.Tables("INFO").WithOutColumns)
        Assert.Equal({"CRUZ CELTA", "LUDUS TRIUMPHORUM"}, read.Tables("INFO").Rows(0).Items())
        Dim back = read.Tables("CARDS")
        Assert.Equal({"CARD NAME", "POSITION", "PICTURE"}, back.Columns().Select(Function(c) c.Name).ToArray())
        Assert.Equal({TxiTypes.Text, TxiTypes.Number, TxiTypes.Image}, back.Columns().Select(Function(c) c.Type).ToArray())
        Assert.Equal(2, back.RowsCount)
        Assert.Equal("LA LUNA", back.Items(1, "CARD NAME"))
        Assert.Equal("7", back.Items(1, "POSITION"))
        Assert.Equal(Convert.ToBase64String(picture), back.Items(0, "PICTURE"))
    End Sub

    <Fact>
    Public Sub TextWithoutHeaderReadsBack()
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".lts")
        Dim saved As New TXI()
        saved.AddTable("DATA").AddColumns("X Number Y Number")
        saved.Tables("DATA").AddRow(10, 20)
        Assert.True(saved.SaveAsText(file))

        Dim read As New TXI()
        Assert.True(read.ReadText(file))
        IO.File.Delete(file)
        ' A TXI made without an ID reads back an empty header, not Nothing.
        Assert.Equal("", read.HeaderID)
        Assert.Equal("20", read.Tables("DATA").Items(0, "Y"))
    End Sub

    <Fact>
    Public Sub RowsByColumnGivesTheChosenRowAndAReadReplacesTheTables()
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".lts")
        Dim saved As New TXI("TAROT TEST")
        saved.AddTable("DATA").AddColumns("X Number Y Number")
        saved.Tables("DATA").AddRow(10, 20)
        saved.Tables("DATA").AddRow(30, 40)
        Assert.True(saved.SaveAsText(file))

        Dim read As New TXI()
        Assert.True(read.ReadText(file))
        Dim back = read.Tables("DATA")
        Assert.Equal("30", back.Items(1, "X"))
        ' Rows with a column name gives that column's value from the second row, "40", not the
        ' first row's "20".
        Assert.Equal("40", back.Rows("Y"))
        ' The same file read again, as a reload does.
        Assert.True(read.ReadText(file))
        IO.File.Delete(file)
        Assert.Equal(1, read.Count)
    End Sub

    <Fact>
    Public Sub UnknownTypeAndMissingColumnThrow()
        ' TextToType throws a plain Exception for an unknown type name, while ColumnIndex throws
        ' ArgumentException for a missing column.
        Assert.Throws(Of Exception)(Function() Data.TextToType("COLOUR"))
        Dim table As New Table("CARDS")
        table.AddColumns("NAME Text")
        Assert.Throws(Of ArgumentException)(Function() table.ColumnIndex("NUMBER"))
    End Sub

End Class
