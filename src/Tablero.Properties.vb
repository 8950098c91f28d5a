' Holds the board's settings, its current mode, and helpers that classify table names and load
' whole tables from the OLE DB source in LastConnectionString. ChangeMode clears the tablet, shows
' the design labels only in Design mode, stores the new mode, and on entering Design resets Saved
' and Position. GetDataTable logs any failure and returns Nothing, so callers must check its
' result.
Imports System.ComponentModel, System.Data.OleDb

Partial Public Class Tablero
    Private Property InitialLocation As Point
    Private Property Percent As Integer

    Public Property Spread As String = "CRUZ CELTA"
    Protected Friend Property DeckOfCardsName As String = "LUDUS TRIUMPHORUM"
    Protected Friend Property DeckOfCardsNumber As Integer = 22
    Public Property SpreadPositionsNumber As Integer = 10
    Public Property CurrentCard As PictureBox

    Protected Friend Property Mode As Modes
        Get
            Return _mode
        End Get
        Set(ByVal value As Modes)
            _mode = value
        End Set
    End Property

    Public Shared ReadOnly Property Version As String
        Get
            Dim Ver = My.Application.Info.Version
            If My.Application.IsNetworkDeployed Then Ver = My.Application.Deployment.CurrentVersion
            Return Ver.ToString(3)
        End Get
    End Property

    ' Menu Items
    Private Property IsMenuCollapse As Boolean
    Public Property Filename As String

    Protected Friend Sub ChangeMode(ByVal NewMode As Modes)
        TabletClear()
        LblPosiciones.Visible = (NewMode = Modes.Design)
        LblXY.Visible = (NewMode = Modes.Design)
        Mode = NewMode
        SetTitle()
        ' Entering Design marks the work unsaved and resets Position to 0.
        If Mode = Modes.Design Then
            Saved = False
            Position = 0
        End If
        Focus()
    End Sub

    ''' <summary>
    ''' Only the first character decides: names starting with an uppercase T are sets and names
    ''' starting with C are decks, and an empty name matches neither.
    ''' </summary>
    Protected Friend Shared Function IsSetOfCards(ByVal TableName As String)
        Return Mid(TableName, 1, 1) = "T"
    End Function
    Protected Friend Shared Function IsDeckOfCards(ByVal TableName As String) As Boolean
        Return Mid(TableName, 1, 1) = "C"
    End Function
    Public Shared Function IsPredefined(ByVal value As String) As Boolean
        If String.IsNullOrEmpty(value) Then
            Return False
        End If
        ' Both sides are upper-cased with LastCulture, so "Dali" matches "DALI".
        Dim Valids As Array = {"DALI", "LUDUS TRIUMPHORUM", "CELESTE", "CRUZ CELTA", "VISCONTI SFORZA", "TRES CARTAS"}
        value = value.ToUpper(LastCulture)
        For Each s As String In Valids
            If value = s.ToUpper(LastCulture) Then Return True
        Next
        Return False
    End Function

    Protected Friend Function GetDataTable(ByVal TableName As String, Optional ByVal SqlAdd As String = Nothing, Optional ByVal ShowError As Boolean = True) As DataTable
        Try
            ' Closing brackets in the name are doubled to keep it one bracketed identifier, while
            ' SqlAdd is appended after the table name as given.
            Using Ad As New OleDbDataAdapter($"SELECT * FROM [{If(TableName, "").Replace("]", "]]")}] {SqlAdd}", LastConnectionString)
                Using Ds As New DataSet
                    Ad.Fill(Ds)
                    ' Fill names its first result "Table", and it is renamed to the requested
                    ' name.
                    Dim Dt = Ds.Tables("Table")
                    Dt.TableName = TableName
                    Return Dt
                End Using
            End Using
        Catch ex As Exception
            If ShowError Then
                MsgBox(My.Resources.Text.GET_DATA_TABLE_ERROR, MsgBoxStyle.Critical)
            End If
            ' The error is logged even when the message box is suppressed.
            ErrorLog(ex)
        End Try
        Return Nothing
    End Function

End Class
