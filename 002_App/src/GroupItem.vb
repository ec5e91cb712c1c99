Public Class GroupItem
    Inherits LessonRecord

    ' The group lesson item of an attendance record, put into the day's schedule.
    Public Shared Function CreateGroupItem(ByVal record As AttendanceRecord, ByVal day As AttendanceStatus) As GroupItem
        Dim item As New GroupItem()
        item.Record = record
        item.Student = record.Student
        item.Teacher = record.Teacher
        item.CategoryId = record.CategoryId
        item.StartSlot = record.StartSlot
        item.StartTime = record.StartTime
        item.EndTime = record.EndTime
        item.Context = day
        Return item
    End Function
End Class
