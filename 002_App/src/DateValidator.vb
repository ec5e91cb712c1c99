Public Class DateValidator
    Public Sub Add(ByVal a0 As Object)
    End Sub
    Public Function GetByHolidayDate(ByVal a0 As Object, ByVal a1 As Object) As Date
    End Function
    Public Sub GetByPayrollYear(ByVal a0 As Object, ByVal a1 As Object)
    End Sub
    Public Sub Remove(ByVal a0 As Object)
    End Sub
End Class
