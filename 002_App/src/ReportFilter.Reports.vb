' The teacher's marks of a printed schedule, in day and time order.
Partial Public Class ReportFilter
    Public Shared Function Create(ByVal teacher As Teacher, ParamArray ByVal lists() As IEnumerable(Of Object)) As ReportFilter
        Dim f As New ReportFilter
        For Each l In lists
            If l IsNot Nothing Then f.AddRange(l.Where(Function(x) TypeOf x Is AttendanceMark AndAlso teacher IsNot Nothing AndAlso DirectCast(x, AttendanceMark).TeacherID = teacher.Id))
        Next
        Return f
    End Function

    Public Sub Fill()
        Sort()
    End Sub

    Public Overloads Sub Sort()
        Sort(Function(a, b) If(a.DayIndex <> b.DayIndex, a.DayIndex.CompareTo(b.DayIndex), a.StartTime.CompareTo(b.StartTime)))
    End Sub
End Class
