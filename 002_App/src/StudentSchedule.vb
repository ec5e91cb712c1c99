' A student's lesson day in a term, from the day sheets already opened (Date.MinValue when none).
Friend Module StudentSchedule
    <Runtime.CompilerServices.Extension()>
    Friend Function GetScheduledDate(ByVal student As Student, ByVal connection As String, ByVal first As Date, ByVal last As Date, ByVal itemId As Integer) As Date
        Dim sheets As CalendarModel = Nothing
        If AppContext.AppDatabase IsNot Nothing Then sheets = TryCast(AppContext.AppDatabase.DataCache.Calendar, CalendarModel)
        If sheets Is Nothing Then Return Date.MinValue
        For Each sheet As AttendanceStatus In sheets
            If sheet.ScheduleDate < first OrElse sheet.ScheduleDate > last Then Continue For
            For Each item As ScheduleItem In sheet.Items
                If item.StudentID = student.Id AndAlso item.Id <> itemId Then Return sheet.ScheduleDate
            Next
        Next
        Return Date.MinValue
    End Function
End Module
