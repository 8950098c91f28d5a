Imports System.IO
Imports System.ArgumentOutOfRangeException

Public Class Data
    Private _Value As Object
    Private _Type As TxiTypes

    Protected Friend Property Value As Object
        Set(ByVal value As Object)
            _Value = value
        End Set
        Get
            Return _Value
        End Get
    End Property
    Protected Friend Property Type As TxiTypes
        Set(ByVal value As TxiTypes)
            _Type = value
        End Set
        Get
            Return _Type
        End Get
    End Property

    Public Sub New()
        Value = Nothing
        Type = TxiTypes.Text
    End Sub

    Public Sub New(value As Object, type As TxiTypes)
        Me.Value = value
        Me.Type = type
    End Sub

    'Returns the Enum value of the specified Text, throw an exception if are unknow
    Public Shared Function TextToType(ByVal TextType As String) As TxiTypes
        Dim arrNames() As String = [Enum].GetNames(GetType(TxiTypes))
        Dim arrValues As Array = [Enum].GetValues(GetType(TxiTypes))
        TextType = TextType.Trim.ToUpper
        For intTypes As Integer = 0 To arrNames.Length - 1
            ' Both sides are trimmed and uppercased, so " number" matches Number.
            If arrNames(intTypes).Trim.ToUpper = TextType Then Return CType(CInt(arrValues(intTypes)), TxiTypes)
        Next
        Throw New Exception($"Data Type Unknown [{ TextType }] ")
    End Function
    'Returns if the text input is a valid type. 
    Public Shared Function IsType(ByVal sType As String) As Boolean
        Dim arrNames() As String = [Enum].GetNames(GetType(TxiTypes))
        For intType As Integer = 0 To arrNames.Length - 1
            ' Only the input is trimmed; case is ignored.
            If arrNames(intType).ToUpper = sType.Trim.ToUpper Then Return True
        Next
        Return False
    End Function
    Private Function IsType(ByVal type As TxiTypes) As Boolean
        Dim Names() As String = [Enum].GetNames(GetType(TxiTypes))
        Dim bTemp As Boolean = False
        For Each sName As String In Names
            If sName.ToString = type.ToString Then
                bTemp = True
                Exit For
            End If
        Next
        Return bTemp
    End Function
    'Returns the mumber of all Enumerated Types
    'Must have as many configure types as enumerated
    Public ReadOnly Property NumberOfTypes As Integer
        Get
            Return [Enum].GetValues(GetType(TxiTypes)).Length
        End Get
    End Property

    'Returns the Type Id from the enumerated values of [Types]
    Private Function IdType(ByVal type As TxiTypes) As UInteger
        ' Indexes the values array by the enum's numeric value, so it matches only while the
        ' members are numbered 0, 1, 2 in order.
        Return [Enum].GetValues(GetType(TxiTypes))(type)
    End Function

    Private Function EncodeData(ByVal Value As Object, type As TxiTypes) As Data
        Dim strTemp As String
        Select Case type
            Case TxiTypes.Auto
                ' Auto values always encode as "0", whatever was passed.
                strTemp = 0.ToString
            Case TxiTypes.Dates
                Dim dtTemp As Date = CDate(Value)
                ' ToShortDateString and ToLongTimeString follow the current culture, so the text
                ' depends on the machine's settings.
                strTemp = dtTemp.ToShortDateString
            Case TxiTypes.Image
                strTemp = Convert.ToBase64String(CType(Value, Byte()))
            Case TxiTypes.Number
                strTemp = CLng(Value).ToString
            Case TxiTypes.Time
                strTemp = CDate(Value).ToLongTimeString
            Case TxiTypes.Text
                strTemp = DirectCast(Value, String)
            Case Else
                strTemp = Value.ToString
        End Select
        Return New Data(strTemp, type)
    End Function
    ' Returns a valid Class Data if the data is correct, throw an exception if error
    Private Function DecodeData(ByVal Value As Object, type As TxiTypes) As Data
        Dim strTemp As String
        If type = TxiTypes.Text Then
            strTemp = DirectCast(Value, String)
        ElseIf type = TxiTypes.Image Then
            strTemp = DirectCast(Value, String)
            Dim Bytes As Byte() = Convert.FromBase64String(strTemp)
            ' The Base64 text is decoded to bytes and those bytes are read as UTF-8 text.
            strTemp = System.Text.Encoding.UTF8.GetString(Bytes)
        ElseIf type = TxiTypes.Number Then
            strTemp = CLng(Value).ToString
        ElseIf type = TxiTypes.Dates Then
            Dim dtTemp As Date = CDate(Value)
            strTemp = dtTemp.ToShortDateString
        ElseIf type = TxiTypes.Time Then
            strTemp = CDate(Value).ToLongTimeString
        ElseIf type = Nothing Then
            strTemp = 0.ToString
        Else
            strTemp = Value.ToString
        End If
        Return New Data(strTemp, type)
    End Function
End Class

'Represents a Field in a Row
Public Class Column

    Private _Data As New Data

    'Values of the Cell Column
    Public Property Value As Object
        Set(value As Object)
            _Data.Value = value
        End Set
        Get
            Return _Data.Value
        End Get
    End Property

    'Value of the Cell Column as a String
    Public Property Name As String
        Set(ByVal value As String)
            ' Name and Value both read and write the one stored value, so setting either replaces
            ' the other.
            _Data.Value = value
        End Set
        Get
            Return _Data.Value
        End Get
    End Property

    ' Data Type of the value
    Public Property Type As TxiTypes
        Set(ByVal value As TxiTypes)
            _Data.Type = value
        End Set
        Get
            Return _Data.Type
        End Get
    End Property

    'Local Tag Information Reference
    Public Property Tag As Object

    Public Sub New()
        _Data.Value = Nothing
        _Data.Type = TxiTypes.Text
    End Sub

    Public Sub New(ColumnName As String, ColumnType As TxiTypes)
        _Data = New Data(ColumnName, ColumnType)
    End Sub

    Public Sub Dispose()
        _Data = Nothing
        MyBase.Finalize()
    End Sub

End Class

'Represents a Row in a table of the TXI Database
Public Class Row
    Private ReadOnly _Data As New Data
    ' ID of the Row in a Table
    Private _RowId As Long = -1
    Public ReadOnly Property RowId As Long
        Get
            Return _RowId
        End Get
    End Property
    'Value in the Row of the Table
    Public Property Value As Object
        Set(value As Object)
            _Data.Value = value
        End Set
        Get
            Return _Data.Value
        End Get
    End Property
    'Type of the value in the Row
    Public Property Type As TxiTypes
        Set(ByVal value As TxiTypes)
            _Data.Type = value
        End Set
        Get
            Return _Data.Type
        End Get
    End Property

    Public Function Items() As Object
        ' _RowId = Nothing compares against 0, the id Table gives its column row, so that row
        ' hands back an empty array here and Items(Value) ignores writes to it. A Row whose id was
        ' never set keeps -1 and behaves like a data row.
        If _RowId = Nothing Then
            Return ({})
        Else
            Return _Data.Value
        End If
    End Function

    Public Sub Items(ByVal Value As Object)
        If _RowId = Nothing Then Exit Sub
        _Data.Value = Value
    End Sub

    Public ReadOnly Property ItemsCount As Integer
        Get
            Return Common.ArrayCount(Items)
        End Get
    End Property
    'Get the value of the column for this Row
    Public Function Items(ColumnIndex As Integer) As Object
        If IsArray(_Data.Value) Then
            Return _Data.Value(ColumnIndex)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Swaps in NewValue and returns the value it replaced; if the row holds no array nothing
    ''' changes and Nothing is returned.
    ''' </summary>
    Public Function Items(ColumnIndex As Integer, ByVal NewValue As Object) As Object
        Dim Value As Object = Nothing
        If IsArray(_Data.Value) Then
            Value = _Data.Value(ColumnIndex)
            _Data.Value(ColumnIndex) = NewValue
        End If
        Return Value
    End Function

    Public Sub New()
        _Data.Value = Nothing
        _Data.Type = TxiTypes.Text
    End Sub

    Public Sub New(ByVal Value As Object, Optional ByVal type As TxiTypes = TxiTypes.Text)
        _Data.Value = Value
        _Data.Type = type
    End Sub

    ''' <summary>
    ''' Each argument is wrapped in its own Text row, so Value becomes a Row array, not the raw
    ''' values.
    ''' </summary>
    Public Sub New(ParamArray Values() As Object)
        Dim Rows() As Row = Nothing
        For Each Value As Object In Values
            Dim Size As Long = Common.ArrayCount(Rows)
            ReDim Preserve Rows(Size)
            Rows(Size) = New Row(Value, TxiTypes.Text)
        Next
        _Data.Value = Rows
    End Sub

    Public Sub SetRowId(ID As Long)
        _RowId = ID
    End Sub
End Class

'Represent a table in the TXI Database
Public Class Table
    Private _Name As String     ' Name of the table
    Private _Rows(0) As Row     ' Rows of the table
    Private _CurrentRowIndex As Integer = -1

    'Gets or Sets the Name of the table
    Public Property Name As String
        Set(ByVal value As String)
            _Name = value
        End Set
        Get
            Return _Name
        End Get
    End Property

    Public Property WithOutColumns As Boolean = False

    'Gets the number of columns in the table
    Public ReadOnly Property ColumnsCount As Integer
        Get
            If IsNothing(_Rows(0)) Then
                ' Nothing converts to 0 here.
                Return Nothing
            Else
                Return Common.ArrayCount(_Rows(0).Value)
            End If
        End Get
    End Property

    'Get the number of Rows in the table
    Public ReadOnly Property RowsCount As Integer
        Get
            Return Common.ArrayCount(_Rows) - 1
        End Get
    End Property

    'Creates a new instance of the Table class
    Public Sub New(ByVal TableName As String, Optional WithOutColumns As Boolean = False)
        Name = TableName.Trim
        Me.WithOutColumns = WithOutColumns
        'Creates the Row Zero for the Columns Info
        Dim Size As Integer = RowsCount
        ReDim Preserve _Rows(Size)
        _Rows(Size) = New Row()
        _Rows(Size).SetRowId(Size)
        ' Row zero's Value holds the Column array that AddColumn grows.
        _Rows(Size).Value = New Column()() {}
    End Sub
    'Get all the Rows in the table 
    Public Function Rows() As Row()
        ' Row zero has RowId 0 and is left out; data rows carry ids from 1.
        Return _Rows.Where(Function(r) r.RowId > 0).ToArray
    End Function
    'Get a specific Row by its index
    Public Function Rows(ByVal Index As Integer) As Row
        ' Slot 0 of _Rows holds the columns, so Index 0 is the first data row and -1 gives the
        ' column row.
        Return _Rows(Index + 1)
    End Function
    'Get a specific Row by its index and name of the column
    Public Function Rows(ColumnName As String) As Object
        For index As Integer = 0 To Columns.Count - 1
            ' The value in that column of the row chosen by the last Items(RowIndex, ...) call.
            If Columns(index).Name = ColumnName Then Return Rows(_CurrentRowIndex).Items(index)
        Next
        Return Nothing
    End Function
    'Insert a new Row in the Table. 
    Public Function AddRow(ByVal ParamArray Values() As Object) As Row
        'Add another row
        Dim Size As Long = RowsCount + 1
        ReDim Preserve _Rows(Size)
        _Rows(Size) = New Row() With {.Value = Values}
        ' RowId is the row's slot in _Rows, so the first data row gets 1.
        _Rows(Size).SetRowId(Size)
        Return _Rows(Size)
    End Function

    'Get all the columns in the table 
    Public Function Columns() As Column()
        Dim _Columns(ColumnsCount - 1) As Column
        For intColumn As Integer = 0 To ColumnsCount - 1
            _Columns(intColumn) = _Rows(0).Value(intColumn)
        Next
        Return _Columns
    End Function
    'Get a specific Column by its index
    Public Function Columns(ByVal ColumnIndex As Integer) As Column
        Return _Rows(0).Value(ColumnIndex)
    End Function
    'Get a specific Column by its name
    Public Function Columns(ByVal ColumnName As String) As Column
        For Each Column As Column In Columns()
            If Column.Name = ColumnName Then Return Column
        Next
        Return Nothing
    End Function
    'Returns the index of the column
    Public Function ColumnIndex(ByVal ColumnName As String) As Integer
        For Index As Integer = 0 To Columns.Count - 1
            If Columns(Index).Name = ColumnName.Trim Then Return Index
        Next
        ' Unlike Columns(ColumnName), which returns Nothing, a missing name throws. The name is
        ' trimmed and matched case-sensitively.
        Throw New ArgumentException($"{ColumnName} not match in table {_Name}")
    End Function
    'Adds a new column to the table. 
    'The table must be empty
    Public Sub AddColumn(ByVal ColumnName As String, Optional ColumnType As TxiTypes = TxiTypes.Text)
        Dim Size As Long = ColumnsCount
        ' Only row zero is resized; rows already added keep their old length.
        ReDim Preserve _Rows(0).Value(Size)
        _Rows(0).Value(Size) = New Column(ColumnName.Trim, ColumnType)
    End Sub
    'Adds the columns information. Name and Type are required
    Public Sub AddCommaSeparatedColumns(ByVal InLineColumns As String)
        InLineColumns = InLineColumns.Trim
        Dim Fields() As String = InLineColumns.Trim.Split(",")
        For index As Integer = 0 To Fields.Length - 1
            Dim Values() As String = Fields(index).Trim.Split(" ")
            ' Each comma separated field must be a name and a type split by one space; a field
            ' without a type makes Values(1) throw, and an unknown type makes TextToType throw.
            AddColumn(Values(0), Data.TextToType(Values(1)))
        Next
    End Sub
    Public Sub AddColumns(ByVal InLineColumns As String)
        Dim Fields() As String = InLineColumns.Trim.Split(" ")
        Dim X As String = Nothing
        For Each F As String In Fields
            ' Words that are not type names build up the column name, and a type word closes it.
            ' Example: "Card Name Text Value Number" gives "Card Name" as Text and "Value" as
            ' Number. A name word equal to a type name ends the name there, and words after the
            ' last type word are dropped.
            If Data.IsType(F) = False Then
                X = X & F & " "
            Else
                ' X still ends with a space, which AddColumn trims off.
                Call AddColumn(X, Data.TextToType(F))
                X = Nothing
            End If
        Next
    End Sub
    'Dispose the Table Object Content
    Public Sub Dispose()
        _Rows = Nothing
        MyBase.Finalize()
    End Sub

    '________________________________________________________________________

    'Get a specific Row Value by its Index and Column Name
    Public Function Items(ColumnName As String) As Object
        ' Uses the row chosen by the last Items(RowIndex, ...) call. Before any such call the
        ' index is -1, which Rows maps to the column row, so the value returned is a Column.
        Return Rows(_CurrentRowIndex).Items(ColumnIndex(ColumnName))
    End Function
    'Get the value of a specific Row Index and Colum Index
    Public Function Items(RowIndex As Integer, ColumnIndex As Integer) As Object
        _CurrentRowIndex = RowIndex
        Return Rows(RowIndex).Items(ColumnIndex)
    End Function
    'Get the Row Index an the Column Name
    Public Function Items(RowIndex As Integer, ColumnName As String) As Object
        _CurrentRowIndex = RowIndex
        Return Rows(RowIndex).Items(ColumnIndex(ColumnName))
    End Function
    'Get a array with all the values in a Column Index of the table
    Public Function FullColumn(ColumnIndex As Integer) As Object()
        Dim _values() As Object = {}
        For Each Row As Row In Rows()
            ' Grows by one per data row in row order, so index i matches Rows(i).
            Dim Size As Integer = Common.ArrayCount(_values) + 1
            ReDim Preserve _values(Size - 1)
            _values(Size - 1) = Row.Items(ColumnIndex)
        Next
        Return _values
    End Function
    'Get a array with all the values in a Column Name of the table
    Public Function FullColumn(ColumnName As String) As Object()
        Return FullColumn(ColumnIndex(ColumnName))
    End Function

End Class
'Represents a TXI Database with specific structure as textfile.
Public Class TXI
    'Collection of tables in TXI Database
    Private _Tables() As Table = {}  'Collection of tables
    'Identifier of the TXI Database in the header record
    Private _HeaderID As String = "TXI TABLES"
    Private _IndexOfRow As Long = Nothing 'Used as Header information and Navigation Address                               
    Private _IndexOfColumn As Long = Nothing 'Used as Navigation Address
    '___Characters used as delimiters or separators in the built and read time
    Private Const _Separator As Char = Chr(31)

    'Description:       Get or Set the Header ID identifier of the TXI Database
    Public Property HeaderID As String
        Set(ByVal value As String)
            _HeaderID = value
        End Set
        Get
            Return _HeaderID
        End Get
    End Property
    'Description:       Returns the number of Tables contained in the TXI Database
    Public ReadOnly Property Count As Integer
        Get
            Return Common.ArrayCount(_Tables)
        End Get
    End Property
    'Create a new instance
    Public Sub New(Optional ByVal HeaderID As String = Nothing)
        _Tables.Initialize()
        ' With no argument this stores Nothing, replacing the "TXI TABLES" initial value.
        _HeaderID = HeaderID
        _IndexOfColumn = 0
        _IndexOfRow = 0
    End Sub
    'Returns all tables in the Database
    Public Function Tables() As Table()
        Return _Tables
    End Function
    'Returns the specific Table by name
    Public Function Tables(TableName As String) As Table
        For Each Table As Table In _Tables
            If Table.Name = TableName.Trim Then Return Table
        Next
        Return Nothing
    End Function
    'Returns the specific table based on a index
    Public Function Tables(Index As Integer) As Table
        ' An out of range index gives Nothing instead of throwing.
        If Index >= 0 And Index <= Count - 1 Then
            Return _Tables(Index)
        Else
            Return Nothing
        End If
    End Function
    'Adds a new table to the database. A empty table can created.
    Public Function AddTable(ByVal TableName As String, Optional WithOutColumns As Boolean = False) As Table
        ' The trimmed name is compared case-sensitively; Table's constructor trims too, so stored
        ' names have no edge spaces.
        If Array.Exists(_Tables, Function(ByVal t As Table) t.Name = TableName.Trim) Then
            Throw New ArgumentException($"[{TableName}] table already exist!")
        Else
            ReDim Preserve _Tables(Count)
            ' The new table takes the last slot after the array grows.
            _Tables(Count - 1) = New Table(TableName, WithOutColumns)
            Return _Tables(Count - 1)
        End If
    End Function
    'Removes a table from the database
    Public Sub RemoveTable(ByVal TableName As String)
        ' Compares the name as given, untrimmed and case-sensitive. Every table with that name
        ' goes, and an unknown name leaves the list unchanged.
        Dim newTables = Tables.Where(Function(t) t.Name <> TableName)
        _Tables = newTables.ToArray.Clone
    End Sub
    'Dispose the storage object and the content
    Public Sub Dispose()
        _IndexOfColumn = Nothing
        _IndexOfRow = Nothing
        _HeaderID = Nothing
        _Tables = Nothing
        MyBase.Finalize()
    End Sub
    'Save the current database in a new file as a TXI textfile
    Public Function SaveAsText(ByVal filename As String) As Boolean
        Dim bRslt As Boolean = True
        Try
            ' The file is deleted first because WriteAllText below appends.
            With My.Computer.FileSystem
                ' verify if the file already exist 
                If .FileExists(filename) Then .DeleteFile(filename)
            End With
            ' Creates the first line for read or identify the TXI As ID header, version, and no configuration
            Dim strText As String = _HeaderID & vbCrLf
            For Each Table As Table In _Tables
                'Creates the line with table info: tag name, columns, configuration tags
                Table.WithOutColumns = (Table.Columns.Count = 0)
                strText = strText & "TABLE " & If(Table.WithOutColumns, "WITHOUTCOLUMNS ", "") & Table.Name & vbCrLf
                If Table.Columns.Count > 0 Then
                    'Creates the line with column info: tag name, type of data, configuration tags 
                    For index As Integer = 0 To Table.Columns.Count - 1
                        With Table.Columns(index)
                            ' Name and type are written space separated, the form AddColumns reads
                            ' back; multi-word names survive because only a type name ends a name.
                            strText = strText & .Name & " " & .Type.ToString
                            If Not index = Table.Columns.Count - 1 Then strText = strText & " "
                        End With
                    Next
                    'Go to other line for read 
                    strText = strText & vbCrLf
                End If
                'Creates the lines for the data
                For Each Row As Row In Table.Rows
                    ' write the Values in the row
                    For index As Integer = 0 To Row.ItemsCount - 1
                        ' Byte arrays are written as Base64 so the line holds only text. A Nothing
                        ' cell throws here, and the catch turns any failure into False after
                        ' logging.
                        If Row.Items(index).GetType Is Type.GetType("System.Byte[]") Then
                            strText = strText & Convert.ToBase64String(Row.Items(index))
                        Else
                            strText = strText & Row.Items(index).ToString
                        End If
                        'inline values separator
                        If index <> Row.ItemsCount - 1 Then
                            ' Chr(31) is the ASCII unit separator, which ReadText splits on, so
                            ' cells must not contain it.
                            strText = strText & _Separator
                        End If
                    Next
                    'Write a carriage return line feed in the txt file for the next row
                    strText = strText & vbCrLf
                Next
            Next
            ' TrimEnd drops the line break after the last row; an empty header line stays.
            My.Computer.FileSystem.WriteAllText(filename, strText.TrimEnd, True)
            strText = Nothing
        Catch ex As Exception
            bRslt = False
            Common.ErrorLog(ex)
        End Try
        Return bRslt

    End Function
    'Read a TXI text file based in the defined structure
    Public Function ReadText(ByVal file As String) As Boolean
        'Verify if the file and path exist
        If Not My.Computer.FileSystem.FileExists(file) Then Return False
        ' verify if the file already exist and read all the lines in the text file
        ' Only the end is trimmed, so an empty header line is still the first line.
        Dim lines() As String = My.Computer.FileSystem.ReadAllText(file).TrimEnd.Split(CChar(vbCrLf))
        _HeaderID = lines(0).Replace(vbCrLf, "").Trim
        ' The tables read replace any already held.
        _Tables = {}
        Dim table As Table = Nothing 'Temp Storage of the table information while read the text file and build the table structure
        For index As Integer = 1 To lines.Count - 1
            lines(index) = lines(index).Replace(vbCrLf, "").Trim
            ' Any line containing TABLE is read as a table header, so data cells must not contain
            ' that text.
            If lines(index).Contains("TABLE") Then
                Dim TableName As String = lines(index).Substring(lines(index).IndexOf("TABLE ") + "TABLE ".Length)
                Dim withoutcolumns As Boolean = TableName.Contains("WITHOUTCOLUMNS")
                If withoutcolumns Then TableName = TableName.Replace("WITHOUTCOLUMNS ", "")
                table = AddTable(TableName)
                table.WithOutColumns = withoutcolumns
                'add the columns to the table
                If Not table.WithOutColumns Then
                    ' The line after a header with columns is always taken as the column line, and
                    ' the index step below keeps it from being read as a row.
                    table.AddColumns(lines(index + 1))
                    index = index + 1
                End If
            Else
                ' Data lines must follow a TABLE line, since table is Nothing until one is read.
                ' Every cell comes back as a String whatever the column type; a byte array saved
                ' as Base64 stays Base64 text.
                table.AddRow(lines(index).Split(_Separator))
            End If
        Next
        'clean up the temp storage structure
        lines = {}
        lines = Nothing
        Return True
    End Function

    Public Function TypeToText(ByVal Value As Object) As String
        ' IsNumeric runs first, so a numeric string like "12" gives NUMBER, not TEXT.
        If IsNumeric(Value) Then
            Return "NUMBER"
        ElseIf TypeName(Value) = "String" Then
            Return "TEXT"
        ElseIf TypeOf Value Is Image Then
            Return "IMAGE"
        ElseIf TypeName(Value) = "Date" Then
            Return "DATE"
        ElseIf TypeName(Value) = "TimeSpan" Then
            Return "TIME"
        Else : Return "SPECIAL"
        End If
    End Function

End Class
