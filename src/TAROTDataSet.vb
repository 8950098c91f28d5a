Imports System.Data.OleDb

''' <summary>
''' The program's database as the board and the Reading panel bind it: the spreads TCRUZ CELTA
''' and TCELESTE and the deck CLUDUS TRIUMPHORUM, with the columns of the database script.
''' </summary>
<System.ComponentModel.DesignerCategory("Code")>
Partial Public Class TAROTDataSet
    Inherits DataSet

    ''' <summary>
    ''' The constructor builds the schema itself, so Fill only loads rows into tables that already
    ''' have their columns: both spread tables get the same five columns (position, texts, X and Y)
    ''' and the deck table gets four, its image kept as a byte array.
    ''' </summary>
    Public Sub New()
        DataSetName = "TAROTDataSet"
        ' Each table is added before its columns because the columns are reached through a lookup
        ' by name.
        For Each Name As String In {"TCRUZ CELTA", "TCELESTE"}
            Tables.Add(New DataTable(Name))
            Tables(Name).Columns.AddRange({New DataColumn("POSICION", GetType(Integer)), New DataColumn("REPRESENTA", GetType(String)),
                New DataColumn("EXPLICACION", GetType(String)), New DataColumn("X", GetType(Integer)), New DataColumn("Y", GetType(Integer))})
        Next
        Tables.Add(New DataTable("CLUDUS TRIUMPHORUM"))
        ' The property finds the table by its name with the space, so it works only after the
        ' table has been added.
        CLUDUS_TRIUMPHORUM.Columns.AddRange({New DataColumn("ID", GetType(Integer)), New DataColumn("ARCANO", GetType(String)),
            New DataColumn("SIGNIFICADO", GetType(String)), New DataColumn("IMAGEN", GetType(Byte()))})
    End Sub

    Public ReadOnly Property TCRUZ_CELTA As DataTable
        Get
            Return Tables("TCRUZ CELTA")
        End Get
    End Property

    Public ReadOnly Property TCELESTE As DataTable
        Get
            Return Tables("TCELESTE")
        End Get
    End Property

    Public ReadOnly Property CLUDUS_TRIUMPHORUM As DataTable
        Get
            Return Tables("CLUDUS TRIUMPHORUM")
        End Get
    End Property
End Class

Namespace TAROTDataSetTableAdapters

    ''' <summary>Fills a table of TAROTDataSet from the table of the same name in the current language's database.</summary>
    <System.ComponentModel.DesignerCategory("Code")>
    Public MustInherit Class TAROTTableAdapter
        Inherits System.ComponentModel.Component

        ''' <summary>
        ''' True by default, so each Fill replaces the table's rows; False keeps the rows already
        ''' loaded.
        ''' </summary>
        Public Property ClearBeforeFill As Boolean = True

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            If ClearBeforeFill Then dataTable.Clear()
            ' The table's own name, bracketed because it can hold a space, is the database table
            ' read, and the connection string is taken anew at every call.
            Using Adapter As New OleDbDataAdapter($"SELECT * FROM [{dataTable.TableName}]", Language.LastConnectionString)
                ' The result is the row count that OleDbDataAdapter.Fill reports.
                Return Adapter.Fill(dataTable)
            End Using
        End Function
    End Class

    ''' <summary>
    ''' The subclasses add nothing, so each one fills whatever table it is given, not only the one
    ''' its name suggests.
    ''' </summary>
    Public Class TCRUZ_CELTATableAdapter
        Inherits TAROTTableAdapter
    End Class

    Public Class TCELESTETableAdapter
        Inherits TAROTTableAdapter
    End Class

    Public Class CLUDUS_TRIUMPHORUMTableAdapter
        Inherits TAROTTableAdapter
    End Class

    Public Class CDALITableAdapter
        Inherits TAROTTableAdapter
    End Class

    Public Class CMARSEILLESTableAdapter
        Inherits TAROTTableAdapter
    End Class

    ''' <summary>The adapters of TAROTDataSet as the Reading panel's designer sets them.</summary>
    <System.ComponentModel.DesignerCategory("Code")>
    Public Class TableAdapterManager
        Inherits System.ComponentModel.Component

        Public Enum UpdateOrderOption
            InsertUpdateDelete
        End Enum

        ''' <summary>
        ''' The manager only holds these values and adapters and has no method of its own that uses
        ''' them.
        ''' </summary>
        Public Property BackupDataSetBeforeUpdate As Boolean
        Public Property UpdateOrder As UpdateOrderOption
        Public Property TCRUZ_CELTATableAdapter As TCRUZ_CELTATableAdapter
        Public Property TCELESTETableAdapter As TCELESTETableAdapter
        Public Property CLUDUS_TRIUMPHORUMTableAdapter As CLUDUS_TRIUMPHORUMTableAdapter
        Public Property CDALITableAdapter As CDALITableAdapter
        Public Property CMARSEILLESTableAdapter As CMARSEILLESTableAdapter
    End Class
End Namespace
