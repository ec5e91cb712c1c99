' The lines of an invoice.
Public Class ChargeLineCollection
    Inherits List(Of LedgerEntry)

    Public Sub AddItem(ByVal entry As LedgerEntry)
        Add(entry)
    End Sub

    Public Function GetByStudent(ByVal student As Object) As ChargeLineCollection
        Dim id As Integer = BillingStore.IdOf(student)
        Dim result As New ChargeLineCollection
        result.AddRange(Me.Where(Function(e) e IsNot Nothing AndAlso Not e.IsDeleted AndAlso (e.Student Is student OrElse (id <> 0 AndAlso e.StudentId = id))))
        Return result
    End Function

    Public Function prLinesFor(ByVal student As Object) As ChargeLineCollection
        Return GetByStudent(student)
    End Function
End Class
