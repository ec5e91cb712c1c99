' The deposit batches of one batch type kept in the open file.
Public Class BatchFormState
    Inherits List(Of BatchFormSelection)

    Public Class ItemList
        Inherits List(Of BatchFormSelection)

        Public Function ByYear(ByVal year As Integer) As ItemList
            Dim l As New ItemList
            l.AddRange(Me.Where(Function(b) b.DocumentDate.Year = year))
            Return l
        End Function

        Public Function ByMonth(ByVal day As Date) As ItemList
            Dim l As New ItemList
            l.AddRange(Me.Where(Function(b) b.DocumentDate.Year = day.Year AndAlso b.DocumentDate.Month = day.Month))
            Return l
        End Function
    End Class

    Private ReadOnly _connection As String
    Private ReadOnly _batchType As Integer

    Public Sub New(ByVal connection As String, ByVal batchType As Object)
        _connection = connection
        _batchType = CInt(If(batchType, 0))
    End Sub

    Public Sub Reload()
        Clear()
        For Each r In BillingStore.Load(_connection, "BillBatch", "BatchType", _batchType)
            Add(BatchFormSelection.FromRow(r))
        Next
    End Sub

    Public Sub AddItem(ByVal item As BatchFormSelection)
        item.BatchType = _batchType
        Add(item)
    End Sub

    ' Completed batches in date order, or those still open.
    Public Function GetItems(ByVal completed As Boolean) As ItemList
        Dim l As New ItemList
        l.AddRange(Me.Where(Function(b) b.IsCompleted = completed AndAlso Not b.IsDeleted).OrderBy(Function(b) b.DocumentDate))
        Return l
    End Function
End Class
