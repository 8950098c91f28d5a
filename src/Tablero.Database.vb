' Keeps board layouts ("spreads") in an OleDb database and handles clearing, dealing and animating
' the cards on the board. CreateSpreadTable turns the current card positions into a DataTable, and
' SqlCreateTable and SaveData write it through LastConnectionString, which every SQL method here
' shares. LoadSpread reads a stored table back and places one card per row. ImgCards and Position
' are shared with the rest of the class: TabletClear empties ImgCards and sets Position to 0, and
' Aleatory reads that 0 as the start of a new deal.
Imports System.Data.OleDb
Imports System.IO

''' <summary>
'''   TABLERO CLASE PRINCIPAL
''' </summary>
Partial Public Class Tablero

#Region "FUNCIONES GENERALES"


    Protected Friend Sub TabletClear()
        ' Lets pending UI messages run before the board is torn down.
        My.Application.DoEvents()

        If Not Me.IsMenuCollapse Then MenuCollapse()

        If Reading.Visible Then ClosePanel()

        If Me.BtnSameSpread.Visible Then Me.BtnSameSpread.Visible = False

        ' Everything from here on runs only when cards are on the board; with no cards, the method
        ' only closes menus and panels.
        If ImgCards.Any Then
            PlaySound(My.Resources.Sound3, AudioPlayMode.Background)
            ' The menu stays disabled while cards are removed, so no new action can start halfway
            ' through.
            Me.MenuPanel.Enabled = False

            For Each pbxCard As PictureBox In ImgCards
                Me.CardEffect(pbxCard)
                Me.Controls.Remove(pbxCard)
                ' The image and the PictureBox are disposed separately, after the box leaves
                ' Controls, so it cannot be painted after disposal.
                If Not IsNothing(pbxCard.Image) Then pbxCard.Image.Dispose()
                pbxCard.Dispose()
            Next

            ' Empties the array so that later counts such as ArrayCount(ImgCards) start from zero.
            ReDim ImgCards(-1)

            My.Application.DoEvents()

            ' Repaints the heap so its number label is drawn again from the now-empty ImgCards.
            Me.PbMonton.Invalidate()

            Me.LblPosiciones.Text = String.Format(My.Resources.Text.LABEL_POSITIONS_TEXT, 0, Me.DeckOfCardsNumber)

            Me.Position = 0

            Me.CurrentCard = Nothing

            Me.MenuPanel.Enabled = True

            SubMenuShow(False)
        End If
    End Sub

    Private Sub PlaySound(ByVal Sound As UnmanagedMemoryStream, ByVal PlayMode As AudioPlayMode)
        ' Audio errors are ignored, so a missing or bad sound never stops the caller.
        On Error Resume Next
        ' Stops any playing sound first so that only one sound plays at a time.
        My.Computer.Audio.Stop()
        My.Computer.Audio.Play(Sound, PlayMode)
    End Sub

    Private Function LoadSpread() As Integer
        ' With Resume Next, a failing step is skipped and the method goes on; -1 is returned only
        ' for the two checks below.
        On Error Resume Next
        ' Stored spreads are read from the table named "T" followed by the spread name, the same
        ' prefix that SaveData strips for its status message.
        Me.BindingSource.DataSource = GetDataTable("T" & Me.Spread, Nothing, True)

        If IsNothing(Me.BindingSource.DataSource) Then Return -1

        Me.BindingSource.ResetBindings(False)

        Me.BindingSource.MoveFirst()

        Dim CardsLength As Integer = Me.BindingSource.DataSource.Rows.Count
        For index As Integer = 0 To CardsLength - 1
            If IsNothing(Me.BindingSource.Current) Then Return -1
            Dim rowCurrent As DataRowView = CType(Me.BindingSource.Current, DataRowView)

            ' Each row adds one card; its stored X and Y go through CardLocation with False, while
            ' CreateSpreadTable stores them with True.
            Dim CardAdded As PictureBox = Me.AddCard(False, CardsLength, True)
            CardAdded.Location = CardLocation(CType(rowCurrent("X"), Integer), CType(rowCurrent("Y"), Integer), False)

            BindingSource.MoveNext()

        Next
        ' Returns the number of rows loaded, or -1 if there is no data source or the binding runs
        ' out of rows early.
        Return CardsLength
    End Function

    Private Function Aleatory(ByVal MaxNumber As Integer, ByVal Total As Integer) As Integer

        ' Static locals keep their values between calls, so the draw history lasts across a whole
        ' deal.
        Static Previous As Integer = Total
        Static Cards() As Integer = {}
        Static rnd As New Random

        ' The history restarts once Total values have been drawn, or when Total differs from the
        ' previous call, e.g. after switching to a spread of another size, or with the first
        ' position of a new deal, which Position holds.
        If (ArrayCount(Cards) >= Total) Or Not (Previous = Total) Or Position = 0 Then
            ReDim Cards(-1)
        End If

        Dim Value As Integer = -1

        Do
            ' Draws in [0, MaxNumber) until the value is not yet in the history. MaxNumber must be
            ' larger than the number of values already drawn, or the loop finds no unused value.
            Value = rnd.Next(0, MaxNumber)
        Loop Until Cards.All(Function(x) x <> Value)

        ' Grows the history by one slot and puts the new value in the last one; e.g. with Total
        ' 10, the eleventh call starts a fresh history.
        ReDim Preserve Cards(ArrayCount(Cards)) : Cards(ArrayCount(Cards) - 1) = Value
        Previous = Total
        Return Value
    End Function

#End Region

#Region "SQL FUNCTIONS"

    Private Function TypeToText(ByVal TypeVb As Type, Optional ByVal size As Integer = -1) As String
        Dim SqlType As String

        ' The type is matched by substring of its name, so order matters: "DateTime" hits Date
        ' before Time, and "UInt32" also matches Int32.
        If TypeVb.Name.Contains("String") Then

            ' A string with size up to 255, or -1 (no limit), becomes TEXT; larger sizes become
            ' MEMO.
            SqlType = IIf(size <= 255, "TEXT", "MEMO")

        ElseIf TypeVb.Name.Contains("Int16") Then
            SqlType = "SMALLINT"
        ElseIf TypeVb.Name.Contains("Int32") Then
            SqlType = "INT"
        ElseIf TypeVb.Name.Contains("Int64") Then
            SqlType = "BIGINT"
        ElseIf TypeVb.Name.Contains("Bool") Then
            SqlType = "Boolean"
        ElseIf TypeVb.Name.Contains("Double") Then
            SqlType = "FLOAT"
        ElseIf TypeVb.Name.Contains("Date") Then
            SqlType = "Date"
        ElseIf TypeVb.Name.Contains("Time") Then
            SqlType = "TIME"
        ElseIf TypeVb.Name.Contains("Object") Then
            SqlType = "BINARY"
        ElseIf TypeVb.Name.Contains("Byte") Then
            SqlType = "OLEOBJECT"
        Else
            ' An unmapped type is reported and its .NET name is used as the SQL type.
            SqlType = TypeVb.Name
            MsgBox("Unknown " + SqlType)
        End If

        ' A size is added only when one is given, e.g. a string column of 100 gives "TEXT(100)",
        ' and 1000 gives "MEMO(1000)".
        If size <> -1 Then SqlType &= String.Format("({0})", size)

        Return SqlType
    End Function

    Public Function SqlCreateTable(ByVal Table As DataTable, Optional ByVal Delete As Boolean = False) As Boolean
        Dim Result As Boolean = False
        If Delete AndAlso IsTableExist(Table.TableName) Then
            ' The drop is run with ShowError False, so a failed drop gives no message, and the
            ' CREATE still runs.
            SqlExecute(LastConnectionString, String.Format("DROP TABLE [{0}]", Table.TableName), Nothing, False)
        End If

        Dim SqlInstruction As String = "CREATE TABLE [" & Table.TableName & "] ("
        For iIndex As Integer = 0 To Table.Columns.Count - 1
            If Table.Columns(iIndex).AutoIncrement Then
                ' An autoincrement column gets no type or nullability, only AUTOINCREMENT.
                SqlInstruction += Table.Columns(iIndex).ColumnName + " AUTOINCREMENT "
            Else
                SqlInstruction += Table.Columns(iIndex).ColumnName + " " _
                    & TypeToText(Table.Columns(iIndex).DataType, Table.Columns(iIndex).MaxLength) _
                    + If(Table.Columns(iIndex).AllowDBNull = True, " ", " Not NULL ")
            End If
            ' Each column is checked against the primary key, so every key column gets PRIMARY KEY
            ' after its definition.
            For Each column As DataColumn In Table.PrimaryKey
                If column.ColumnName = Table.Columns(iIndex).ColumnName Then

                    SqlInstruction += "PRIMARY KEY "

                End If

            Next

            ' The comma goes between columns only, never after the last one.
            If Not (iIndex = Table.Columns.Count - 1) Then SqlInstruction += ","
        Next
        SqlInstruction += ");"

        Dim ConexionDB As New OleDbConnection(LastConnectionString)
        Dim Commando As New OleDbCommand(SqlInstruction, ConexionDB)
        Try
            ConexionDB.Open()
            Commando.ExecuteNonQuery()
            Result = True
        Catch ex As Exception
            MsgBox(String.Format(My.Resources.Text.SQL_ERROR_CREATE_TABLE, ex.Message), MsgBoxStyle.Critical)
            ErrorLog(ex)
        Finally
            ConexionDB.Close()
            ConexionDB.Dispose()
            Commando.Dispose()
        End Try

        ' True only if the CREATE statement ran without an exception.
        Return Result
    End Function

    Public Function IsTableExist(ByVal TableName As String) As Boolean
        ' Both sides are trimmed and upper-cased, so the check ignores case; when GetTables fails
        ' it returns an empty array and this gives False.
        Return Not Array.IndexOf(Me.GetTables, TableName.Trim.ToUpper) = -1
    End Function

    Protected Friend Function SqlExecute(ByVal ConnectionString As String, ByVal Query As String, Optional ByVal Parameters As Object = Nothing, Optional ByVal ShowError As Boolean = True) As Boolean
        Dim Conexion As New OleDbConnection(ConnectionString)
        Dim Comando As New OleDbCommand(Query, Conexion)
        SqlExecute = True

        ' Parameters is read as one flat sequence of name, value, name, value. For Each on the
        ' two-dimensional array from SqlInsertRows visits (0,0), (0,1), (1,0), (1,1), so that
        ' order holds there too.
        If Not IsNothing(Parameters) Then
            Dim NextIsField As String = Nothing
            For Each Parameter In Parameters
                If NextIsField = Nothing Then
                    NextIsField = Parameter.ToString
                Else
                    ' OleDb binds parameters by position, not by name, so the pairs must follow
                    ' the order of the "?" marks in the query.
                    Dim field As New OleDbParameter(NextIsField, Parameter)
                    Comando.Parameters.Add(field)
                    NextIsField = Nothing
                End If
            Next
        End If

        Try
            Conexion.Open()
            Comando.ExecuteNonQuery()
        Catch ex As Exception
            ' The result stays True unless opening or executing throws.
            SqlExecute = False
            If ShowError Then MsgBox(String.Format(My.Resources.Text.SAVING_ERROR, ex.Message), MsgBoxStyle.Critical)
            ErrorLog(ex)
        Finally
            Conexion.Close()
            Comando.Dispose()
        End Try
    End Function

    Protected Friend Function SaveData(ByVal Table As DataTable) As Integer
        Dim Result As Integer = -1
        ' A table with a DataSet and no pending changes returns 0 at once; a table without a
        ' DataSet always goes to Update.
        If Not IsNothing(Table.DataSet) Then
            If Not Table.DataSet.HasChanges Then Return 0
        End If

        Try
            ' Substring(1) drops the first character of the table name, e.g. "TCruz" is shown as
            ' "Cruz".
            StatusMessage(String.Format(My.Resources.Text.STATUS_SAVING, Table.TableName.Substring(1)))

            Using dataAdapter As New OleDbDataAdapter(String.Format("Select * FROM [{0}]", Table.TableName), LastConnectionString)
                ' The command builder makes the INSERT, UPDATE and DELETE commands from the
                ' SELECT; the brackets quote table and column names.
                Using commandBuilder As New OleDbCommandBuilder(dataAdapter)

                    commandBuilder.QuotePrefix = "["
                    commandBuilder.QuoteSuffix = "]"

                    ' Update returns the number of rows written; -1 stays only when an exception
                    ' was caught.
                    Result = dataAdapter.Update(Table)
                End Using
            End Using

        Catch ex As Exception
            MsgBox(String.Format(My.Resources.Text.SAVING_ERROR, If(IsNothing(Table), "NO DATA!", Table.TableName)), MsgBoxStyle.Critical)
            ErrorLog(ex)

        End Try

        Return Result
    End Function

    Public Function SqlInsertRows(ByVal Table As DataTable, ByVal Rows As DataRowCollection) As Boolean
        ' One INSERT with a "?" per column is built once and run for each row.
        Dim SqlInstruction As String = String.Format("INSERT INTO [{0}] (", Table.TableName)
        Dim SqlValues As String = " VALUES ("

        Dim Parameters(Table.Columns.Count - 1, 1) As Object

        SqlInsertRows = True
        'FORMATING SQL
        For FieldIndex As UShort = 0 To Table.Columns.Count - 1

            SqlInstruction &= Table.Columns(FieldIndex).ColumnName
            SqlValues += "?"

            If Not FieldIndex = (Table.Columns.Count - 1) Then
                SqlInstruction += ","
                SqlValues += ","
            End If
        Next
        SqlInstruction += ")"
        SqlValues += ");"

        For rowIndex As Integer = 0 To Rows.Count - 1
            'FILLING PARAMETERS
            For FieldIndex As UShort = 0 To Table.Columns.Count - 1
                ' The parameter array is reused for every row; each pass overwrites all names and
                ' values.
                Parameters(FieldIndex, 0) = "@" & Table.Columns(FieldIndex).ColumnName
                Parameters(FieldIndex, 1) = Rows(rowIndex).Item(FieldIndex)
            Next

            If Not SqlExecute(LastConnectionString, SqlInstruction & SqlValues, Parameters) Then
                ' Stops at the first failing row, so rows before it stay inserted; an empty
                ' collection returns True without running anything.
                Return False
            End If

            ' Keeps the UI responsive during long inserts.
            My.Application.DoEvents()
        Next
    End Function

    Public Function GetTables() As String()
        GetTables = {}

        Try
            Dim conexionDB As New OleDbConnection(LastConnectionString)
            conexionDB.Open()
            ' The "TABLE" restriction keeps only user tables, leaving out views and system tables.
            Dim Table As DataTable = conexionDB.GetSchema("Tables", New String() {Nothing, Nothing, Nothing, "TABLE"})
            conexionDB.Close()

            Dim TableNames() As String = {}

            For Each row As DataRow In Table.Rows
                ' Column 2 of the schema rows is TABLE_NAME; names are upper-cased so IsTableExist
                ' can compare them without case.
                ReDim Preserve TableNames(ArrayCount(TableNames)) : TableNames(ArrayCount(TableNames) - 1) = row(2).ToString.Trim.ToUpper
            Next

            GetTables = TableNames
        Catch ex As Exception
            MsgBox(My.Resources.Text.GET_DATA_TABLE_ERROR, MsgBoxStyle.Critical)
            ErrorLog(ex)
        End Try
    End Function

    Protected Friend Function CreateSpreadTable(ByVal TableName As String) As DataTable
        Dim SpreadTable As New DataTable(TableName)

        SpreadTable.Columns.AddRange({New DataColumn("POSICION", GetType(Integer)) With {.AutoIncrement = True},
                       New DataColumn("REPRESENTA", GetType(String)) With {.AllowDBNull = True},
                        New DataColumn("EXPLICACION", GetType(String)) With {.AllowDBNull = True},
                        New DataColumn("X", GetType(Integer)),
                       New DataColumn("Y", GetType(Integer))})

        ' POSICION is both autoincrement and primary key, and CREATE TABLE turns it into an
        ' AUTOINCREMENT PRIMARY KEY column.
        SpreadTable.PrimaryKey = {SpreadTable.Columns("POSICION")}

        ' One row per card on the board, numbered from 1 in ImgCards order.
        For compRow As Integer = 0 To Me.ImgCards.Count - 1
            Dim rowNew As DataRow = SpreadTable.NewRow

            rowNew.Item("POSICION") = compRow + 1
            ' compRow + "1" is numeric addition here, so the text gets the position number, e.g. 3
            ' for the fourth card.
            rowNew.Item("REPRESENTA") = String.Format(My.Resources.Text.SAVE_SET_POSITION_TEXT, compRow + 1.ToString)
            rowNew.Item("EXPLICACION") = My.Resources.Text.SAVE_SET_REPRESENT_TEXT

            ' Board coordinates go through CardLocation with True before storing; LoadSpread does
            ' the reverse with False.
            Dim CardLocation As Point = Me.CardLocation(Me.ImgCards(compRow).Location.X, Me.ImgCards(compRow).Location.Y, True)
            rowNew.Item("X") = CardLocation.X
            rowNew.Item("Y") = CardLocation.Y

            SpreadTable.Rows.Add(rowNew)
        Next

        ' Any existing table of the same name is dropped first.
        If Me.SqlCreateTable(SpreadTable, True) Then
            If SaveData(SpreadTable) <> -1 Then
                Return SpreadTable
            Else
                ' If the rows cannot be saved, the new empty table is dropped again, and the
                ' method returns Nothing.
                SqlExecute(LastConnectionString, String.Format("DROP TABLE [{0}]", SpreadTable.TableName), Nothing, True)
            End If
        End If

        Return Nothing
    End Function

#End Region

#Region "EFFECTS"

    Private Sub Bresenham(ByVal pCarta As PictureBox, ByVal x0 As Integer, ByVal y0 As Integer, ByVal x1 As Integer, ByVal y1 As Integer)

        Dim x, y As Integer
        ' MovementEffect stays raised while the card moves and is cleared at the end.
        MovementEffect = True

        ' The card moves 25 pixels per step along each axis instead of 1, so the walk is coarse
        ' and can go past the target.
        Dim xd As Integer = 25
        Dim yd As Integer = 25

        Dim dx As Integer = (x1 - x0)
        Dim dy As Integer = (y1 - y0)

        Dim e As Integer

        Dim yi As Integer
        If dy < 0 Then
            yi = -yd
            dy = -dy
        Else
            yi = yd
        End If

        Dim xi As Integer
        If dx < 0 Then
            xi = -xd
            dx = -dx
        Else
            xi = xd
        End If

        x = x0
        y = y0
        pCarta.Location = New Point(x, y)

        ' The axis with the larger distance drives the loop; equal distances take the second
        ' branch.
        If (dx > dy) Then
            '   ;m <= 1
            e = 2 * dy - dx
            Dim a As Integer = 2 * dy
            Dim b As Integer = 2 * (dy - dx)

            ' The card steps towards x1 from either side, and towards y1 in the loop below.
            Do While (x1 - x) * Math.Sign(xi) > 0
                x += xi
                If (e < 0) Then
                    e += a
                Else
                    y += yi
                    e += b
                End If


                pCarta.Location = New Point(x, y)
                My.Application.DoEvents()
                ScaledSleep(5)

            Loop
        Else
            ' ; m > 1
            e = 2 * dx - dy

            Dim a As Integer = 2 * dx
            Dim b As Integer = 2 * (dx - dy)
            ' This branch stops once 1 pixel or less is left, the first branch once 0 or less is
            ' left. Zero movement skips the loop.
            Do While (y1 - y) * Math.Sign(yi) > 1
                y += yi
                If (e < 0) Then
                    e += a
                Else
                    x += xi
                    e += b
                End If


                pCarta.Location = New Point(x, y)
                My.Application.DoEvents()
                ScaledSleep(5)

            Loop
        End If
        ' Sets the card exactly on the target, e.g. from x 0 to 60 the steps land on 25, 50, 75,
        ' and the last assignment puts the card on 60.
        pCarta.Location = New Point(x1, y1)

        My.Application.DoEvents()

        MovementEffect = False
    End Sub

#End Region

#Region "CONTROLS FUNCTIONS"


    Private Sub PbMonton_Paint(sender As Object, e As PaintEventArgs) Handles PbMonton.Paint
        If My.Settings.ShowNumbers Or Me.Mode = Modes.Design Then
            Dim graphics As System.Drawing.Graphics = e.Graphics
            Dim fuente As New Font("Consolas", 10, FontStyle.Bold)
            Dim pen As New Pen(Brushes.DarkBlue, 3)
            Dim fontColor As New SolidBrush(Color.SpringGreen)

            ' The default label is the number of the next card, one more than the cards already
            ' dealt.
            Dim ImageText As String = ArrayCount(Me.ImgCards) + 1

            If sender.Name = Me.PbMonton.Name Then

                pen.Dispose()
                pen = New Pen(Color.LightCyan, 3)
                fontColor.Color = Color.Red

                If Me.Mode = Modes.Design Then
                    ' In design mode the heap shows "0" once as many cards are placed as the deck
                    ' holds.
                    ImageText = If(ArrayCount(Me.ImgCards) >= Me.DeckOfCardsNumber, "0", ImageText)

                Else
                    ' vbNullChar means "no label" in the check below.
                    ImageText = vbNullChar

                End If

            Else
                ' Any control other than the heap shows its own name.
                ImageText = sender.Name

            End If

            graphics.DrawRectangle(pen, New Rectangle(0, 0, PbMonton.Width, PbMonton.Height))
            If ImageText <> vbNullChar Then
                ' The black background is about one font size per character wide, so the text
                ' stays readable over the picture.
                graphics.FillRectangle(Brushes.Black, New Rectangle(2, 2, ImageText.Length * fuente.SizeInPoints, fuente.Height))
                graphics.DrawString(ImageText, fuente, fontColor, 2, 2)
            End If

            pen.Dispose()
            fontColor.Dispose()
            fuente.Dispose()
        End If
    End Sub

    Private Sub PbMonton_Click(sender As Object, e As EventArgs) Handles PbMonton.Click
        ' Only in design mode does a click bring the clicked control to the front.
        If Me.Mode = Modes.Design Then sender.BringToFront()
    End Sub

#End Region

End Class
