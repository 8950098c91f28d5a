Option Explicit On
Option Infer Off
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

Partial Public Class Tablero
    ''' <summary>
    ''' Writes the reading as a Word document: the same title, date, position texts, card names,
    ''' meanings and pictures as MakeFileHtml, sized like the pile.
    ''' </summary>
    Private Function MakeFileDoc(ByVal filename As String) As Boolean
        ' Any exception from creating the package, reading the rows or feeding a picture is logged
        ' and turned into False, so the caller only sees a success flag.
        Try
            ' The package is written out to filename when this Using block disposes it, so the
            ' Return True below is reached only after the file is closed.
            Using Doc As WordprocessingDocument = WordprocessingDocument.Create(filename, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
                Dim Main As MainDocumentPart = Doc.AddMainDocumentPart()
                Dim Body As New W.Body()
                ' The body is attached first and filled afterwards; the document holds this same
                ' Body object, so everything appended later still lands in it.
                Main.Document = New W.Document(Body)
                ' The title is bold at 36 half points (18 pt) and the date line below it is plain
                ' text, so each reading opens with two paragraphs.
                Body.Append(DocParagraph(String.Format("{0} {1} {2} {3}", My.Resources.Text.HTML_SETOFCARD_TEXT, StrConv(Spread, VbStrConv.ProperCase), My.Resources.Text.HTML_USING_TEXT, StrConv(DeckOfCardsName, VbStrConv.ProperCase)), 36), DocParagraph(MyDateTimeFormat()))
                Using ReadingTable As DataTable = Me.GetData
                    ' Contador starts at 1 and is passed to ProcessText and to DocPicture, where
                    ' it becomes the drawing's id, so the pictures are numbered 1, 2, 3 in row
                    ' order.
                    Dim Contador As Integer = 1
                    For Each Row As DataRow In ReadingTable.Rows
                        Dim Atrib() As String = ProcessText(Row, Contador)
                        ' Each row gets its own image part, even when two rows hold the same
                        ' bytes.
                        Dim Picture As ImagePart = Main.AddImagePart(ImagePartType.Png)
                        ' A row whose IMAGEN is DBNull fails this cast and ends the export through
                        ' the Catch.
                        Using MS As New IO.MemoryStream(CType(Row("IMAGEN"), Byte()))
                            Picture.FeedData(MS)
                        End Using
                        ' For each card the paragraphs come in this order: the first text at 14
                        ' pt, the second text plain, the card name at 12 pt, the picture, then the
                        ' meaning. GetIdOfPart gives the relationship id that the picture's blip
                        ' points to.
                        Body.Append(DocParagraph(Atrib(0), 28), DocParagraph(Atrib(1)), DocParagraph(Row("ARCANO").ToString, 24),
                                    New W.Paragraph(New W.Run(DocPicture(Main.GetIdOfPart(Picture), Contador))), DocParagraph(Row("SIGNIFICADO").ToString))
                        Contador += 1
                    Next
                End Using
            End Using
            Return True
        Catch ex As Exception
            ErrorLog(ex)
            Return False
        End Try
    End Function

    ''' <summary>A paragraph keeping the text's line breaks; a size (half points) makes it a bold heading.</summary>
    Private Function DocParagraph(ByVal Text As String, Optional ByVal Size As Integer = 0) As W.Paragraph
        ' With the default Size of 0 the run has no properties, so the text is plain.
        Dim MyRun As New W.Run()
        If Size > 0 Then MyRun.Append(New W.RunProperties(New W.Bold(), New W.FontSize() With {.Val = CStr(Size)}))
        ' CRLF is turned into LF before the split, so "a\r\nb" gives two lines, not a line with a
        ' stray CR. A Nothing text gives one empty line.
        Dim Lines() As String = If(Text, "").Replace(vbCrLf, vbLf).Split(CChar(vbLf))
        For i As Integer = 0 To Lines.Length - 1
            ' A break goes between lines but not before the first one, so two lines give Text,
            ' Break, Text.
            If i > 0 Then MyRun.Append(New W.Break())
            ' Preserve keeps leading and trailing spaces, which Word would otherwise drop.
            MyRun.Append(New W.Text(Lines(i)) With {.Space = DocumentFormat.OpenXml.SpaceProcessingModeValues.Preserve})
        Next
        Return New W.Paragraph(MyRun)
    End Function

    ''' <summary>An inline picture of the pile's size (9525 EMU to a pixel).</summary>
    Private Function DocPicture(ByVal RelationshipId As String, ByVal Id As Integer) As W.Drawing
        ' The 9525L makes the product Long; at 96 dpi a pixel is 914400 / 96 = 9525 EMU. For
        ' example, a pile 100 pixels wide gives cx = 952500.
        Dim cx As Long = PbMonton.Width * 9525L, cy As Long = PbMonton.Height * 9525L
        ' The XML literal is serialized without formatting and parsed as the drawing's outer XML.
        ' The extent and the transform carry the same size, both ids take the card number, and
        ' r:embed links to the image part.
        Return New W.Drawing(
            <w:drawing xmlns:w="http://schemas.openxmlformats.org/wordprocessingml/2006/main"
                xmlns:wp="http://schemas.openxmlformats.org/drawingml/2006/wordprocessingDrawing"
                xmlns:a="http://schemas.openxmlformats.org/drawingml/2006/main"
                xmlns:pic="http://schemas.openxmlformats.org/drawingml/2006/picture"
                xmlns:r="http://schemas.openxmlformats.org/officeDocument/2006/relationships">
                <wp:inline><wp:extent cx=<%= cx %> cy=<%= cy %>/><wp:docPr id=<%= Id %> name=<%= "Card " & Id %>/>
                    <a:graphic><a:graphicData uri="http://schemas.openxmlformats.org/drawingml/2006/picture">
                        <pic:pic><pic:nvPicPr><pic:cNvPr id=<%= Id %> name=<%= "Card " & Id %>/><pic:cNvPicPr/></pic:nvPicPr>
                            <pic:blipFill><a:blip r:embed=<%= RelationshipId %>/><a:stretch><a:fillRect/></a:stretch></pic:blipFill>
                            <pic:spPr><a:xfrm><a:off x="0" y="0"/><a:ext cx=<%= cx %> cy=<%= cy %>/></a:xfrm><a:prstGeom prst="rect"><a:avLst/></a:prstGeom></pic:spPr>
                        </pic:pic>
                    </a:graphicData></a:graphic>
                </wp:inline>
            </w:drawing>.ToString(SaveOptions.DisableFormatting))
    End Function
End Class
