' Lessons kept for a date range (group bookings, a month's lessons): the same list as ConflictingLessons.
Partial Friend Class DateRangeFilter
    Inherits ConflictingLessons

    Public Sub Fill(ByVal connection As String, ParamArray ByVal sources() As Object)
        Initialize(connection)
    End Sub

    Public Sub Bind(ByVal connection As String, ParamArray ByVal sources() As Object)
        Initialize(connection)
    End Sub
End Class
