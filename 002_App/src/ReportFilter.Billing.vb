' A student's charges of a month: its lessons, then (LoadMisc) its misc charges.
Partial Public Class ReportFilter
    Friend Month As Date

    Private Function InMonth(ByVal lesson As BookCopy) As Boolean
        Return lesson.StartDate() <= Month.AddMonths(1).AddDays(-1) AndAlso (lesson.EndDate() = Date.MinValue OrElse lesson.EndDate() >= Month)
    End Function

    Friend Sub LoadLessons(ByVal student As Student, ByVal month As Date)
        Me.Month = New Date(month.Year, month.Month, 1)
        Students = New AttendanceService
        Students.AddItem(student)
        AddRange(student.Lessons().OfType(Of AttendanceMark)().Where(Function(l) Not TypeOf l Is Assignment2 AndAlso InMonth(l)))
    End Sub

    Public Sub LoadMisc()
        If Students Is Nothing Then Exit Sub
        For Each s As Student In Students
            AddRange(s.Lessons().OfType(Of Assignment2)().Where(Function(l) InMonth(l) AndAlso Not Contains(l)))
        Next
    End Sub
End Class
