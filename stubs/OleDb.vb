' Stand-in for the Jet engine behind System.Data.OleDb, which Mono does not implement: the
' OleDb classes and members the program calls, handing on to SQLite through Mono.Data.Sqlite.
' The database files keep their Jet names (TAROT.mdb, TAROT.<culture>.mdb) and are SQLite files.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Sqlite As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Sqlite = New SqliteConnection(ToSqlite(connectionString))
        End Sub

        ''' <summary>Jet's connection string as SQLite's: only Data Source counts (Provider, password and
        ''' the other Jet keys mean nothing to SQLite), |DataDirectory| as Jet resolves it, / for \, and a
        ''' missing file is an error as in Jet.</summary>
        Friend Shared Function ToSqlite(ByVal connectionString As String) As String
            Dim File As String = Regex.Match(connectionString, "Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Trim
            Dim DataDirectory = If(TryCast(AppDomain.CurrentDomain.GetData("DataDirectory"), String), AppDomain.CurrentDomain.BaseDirectory)
            File = File.Replace("|DataDirectory|", DataDirectory).Replace("\", "/")
            Return $"Data Source={File};Version=3;FailIfMissing=True"
        End Function

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub

        ''' <summary>"Tables" lists user tables with TABLE_NAME in column 2 and TABLE_TYPE "TABLE" in column 3,
        ''' as Jet does; restrictions are matched column by column.</summary>
        Public Function GetSchema(ByVal collectionName As String, ByVal restrictionValues As String()) As DataTable
            Dim Schema As New DataTable(collectionName)
            Schema.Columns.AddRange({New DataColumn("TABLE_CATALOG"), New DataColumn("TABLE_SCHEMA"), New DataColumn("TABLE_NAME"), New DataColumn("TABLE_TYPE")})
            Using Command As New SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite\_%' ESCAPE '\' ORDER BY name", Sqlite)
                Using Reader = Command.ExecuteReader()
                    While Reader.Read()
                        Dim Row = {Nothing, Nothing, Reader.GetString(0), "TABLE"}
                        If Enumerable.Range(0, restrictionValues.Length).All(Function(i) restrictionValues(i) Is Nothing OrElse restrictionValues(i) = Row(i)) Then Schema.Rows.Add(Row)
                    End While
                End Using
            End Using
            Return Schema
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub
    End Class

    Public Class OleDbParameter
        Public ReadOnly Value As Object

        ''' <summary>Jet binds ? markers in order and ignores the name.</summary>
        Public Sub New(ByVal name As String, ByVal value As Object)
            Me.Value = value
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Private ReadOnly Sqlite As SqliteCommand
        Public ReadOnly Parameters As New List(Of OleDbParameter)

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            Sqlite = New SqliteCommand(ToSqlite(cmdText), connection.Sqlite)
        End Sub

        ''' <summary>Jet's DDL as SQLite's: AUTOINCREMENT alone is Jet's counter type, which SQLite
        ''' allows only after INTEGER PRIMARY KEY.</summary>
        Private Shared Function ToSqlite(ByVal sql As String) As String
            If Not sql.TrimStart.StartsWith("CREATE", StringComparison.OrdinalIgnoreCase) Then Return sql
            Return Regex.Replace(sql, "\bAUTOINCREMENT(\s+PRIMARY\s+KEY)?\b", Function(m) If(m.Groups(1).Success, "INTEGER PRIMARY KEY AUTOINCREMENT", "INTEGER"), RegexOptions.IgnoreCase)
        End Function

        Public Function ExecuteNonQuery() As Integer
            Sqlite.Parameters.Clear()
            For Each Parameter In Parameters
                Sqlite.Parameters.Add(New SqliteParameter With {.Value = If(Parameter.Value, DBNull.Value)})
            Next
            Return Sqlite.ExecuteNonQuery()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Friend ReadOnly Sqlite As SqliteDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
            Sqlite = New SqliteDataAdapter(selectCommandText, New SqliteConnection(OleDbConnection.ToSqlite(selectConnectionString)))
        End Sub

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Sqlite.Fill(dataSet)
        End Function

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return Sqlite.Fill(dataTable)
        End Function

        Public Function Update(ByVal dataTable As DataTable) As Integer
            Return Sqlite.Update(dataTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.SelectCommand.Connection.Dispose()
            Sqlite.Dispose()
        End Sub
    End Class

    Public Class OleDbCommandBuilder
        Implements IDisposable

        Private ReadOnly Sqlite As SqliteCommandBuilder

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            Sqlite = New SqliteCommandBuilder(adapter.Sqlite)
        End Sub

        Public WriteOnly Property QuotePrefix As String
            Set(value As String)
                Sqlite.QuotePrefix = value
            End Set
        End Property

        Public WriteOnly Property QuoteSuffix As String
            Set(value As String)
                Sqlite.QuoteSuffix = value
            End Set
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub
    End Class
End Namespace
