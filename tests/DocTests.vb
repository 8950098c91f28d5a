Imports System.Reflection
Imports DocumentFormat.OpenXml.Packaging

' The board's tests share the data folder, the connection string and the log file of one process: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class DocTests
    Inherits ProgramStart

    Private Shared Function Invoke(target As Object, type As Type, name As String, ParamArray args() As Object) As Object
        Return type.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

    <Fact>
    Public Sub WordFileHoldsTheDealtReading()
        ' The program's database, built from src/Database's scripts in a folder of its own.
        Dim folder = TestData.NewDataFolder()
        Global.Tarot_3.My.MySettings.Default.InterpretationWindow = False
        Dim board As New Tablero()

        ' Dealt as the board deals: the spread laid out, then a left click on each position.
        board.Spread = "TRES CARTAS"
        Assert.Equal(3, Invoke(board, GetType(Tablero), "LoadSpread"))
        Dim cards = CType(GetType(Tablero).GetField("ImgCards", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(board), PictureBox())
        For Each card In cards
            Invoke(card, GetType(Control), "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Next

        Dim docx = Path.Combine(folder, "lectura.docx")
        Assert.True(board.SaveSpreadAs(docx))
        Dim deck = board.GetDataTable("CLUDUS TRIUMPHORUM")
        Using doc = WordprocessingDocument.Open(docx, False)
            Dim text = doc.MainDocumentPart.Document.Body.InnerText
            Dim positions = {"1 - Pasado", "2 - Presente", "3 - Futuro"}
            For p = 0 To 2
                Assert.Contains(positions(p), text)
                Assert.Contains(CStr(deck.Select("ID = " & (CInt(cards(p).Tag) + 2))(0)("ARCANO")), text)
            Next
            Assert.Equal(3, doc.MainDocumentPart.ImageParts.Count())
        End Using

        ' A file that cannot be written gives False and leaves no file behind.
        Dim bad = Path.Combine(folder, "no such folder", "lectura.docx")
        Assert.False(board.SaveSpreadAs(bad))
        Assert.False(File.Exists(bad))
        board.Dispose()
        Directory.Delete(folder, True)
    End Sub

End Class
