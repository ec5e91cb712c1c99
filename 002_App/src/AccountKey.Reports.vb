' The teachers a monthly report lists for a period.
Partial Friend Class AccountKey
    Public Function LoadForPeriod(ByVal connection As String, ByVal fromDate As Date, ByVal toDate As Date, ByVal includeActive As Boolean, ByVal includeInactive As Boolean) As TeacherCollection
        Return New TeacherCollection(connection, -1).FilterForPeriod(connection, fromDate, toDate, includeActive, includeInactive)
    End Function
End Class
