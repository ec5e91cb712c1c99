' The teachers the annual pay window lists for a period.
Partial Public Class TeacherCollection
    ' Teachers who had started by the period's end (the flags are the caller's list options).
    Public Function FilterForPeriod(ByVal connection As String, ByVal fromDate As Date, ByVal toDate As Date, ByVal includeActive As Boolean, ByVal includeInactive As Boolean) As TeacherCollection
        Dim result As New TeacherCollection()
        For Each t As Teacher In Me
            If t.StartDate <= toDate Then result.AddItem(t)
        Next
        Return result
    End Function
End Class
