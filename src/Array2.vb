''' <summary>A list of items kept in the order they were added.</summary>
Public Class Array2
    Implements IDisposable
    Private ReadOnly List As New List(Of Object)

    Public Sub Add(Item As Object)
        List.Add(Item)
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return List.Count
        End Get
    End Property

    Public ReadOnly Property Items As Object()
        Get
            Return List.ToArray()
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        List.Clear()
    End Sub
End Class
