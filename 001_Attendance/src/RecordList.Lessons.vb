' The checks the booking forms make against the stored bookings (AttendanceRecord4's conflict query).
Partial Public Class RecordList
    ' The bookings of the file for a schedule day (the other arguments are the day's lookups).
    Public Sub New(ByVal connectionString As String, ByVal day As Date, ParamArray ByVal sources() As Object)
        Me.New(connectionString, -1)
    End Sub

    Public Sub AddItem(ByVal item As Object)
        If TypeOf item Is IActivatable Then Add(DirectCast(item, IActivatable))
    End Sub

    Public Shared Function HasConflict(ByVal connectionString As String, ByVal item As Object) As Boolean
        Dim ranked As IRankedItem = TryCast(item, IRankedItem)
        Return ranked IsNot Nothing AndAlso AttendanceRecord4.HasConflict(connectionString, ranked)
    End Function

    Public Shared Function Exists(ByVal connectionString As String, ByVal item As Object) As Boolean
        Return HasConflict(connectionString, item)
    End Function

    Public Shared Function IsDuplicate(ByVal connectionString As String, ByVal item As Object) As Boolean
        Return HasConflict(connectionString, item)
    End Function

    Public Shared Function ValidateItem(ByVal connectionString As String, ByVal item As Object) As Boolean
        Return HasConflict(connectionString, item)
    End Function

    ' The records of the stored bookings since a day.
    Public Shared Function LoadRecentRecords(ByVal connectionString As String, ByVal since As Date) As RecordList
        Dim result As New RecordList()
        For Each item As IActivatable In New RecordList(connectionString, -1)
            result.Add(item)
        Next
        Return result
    End Function
End Class
