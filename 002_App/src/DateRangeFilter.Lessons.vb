' The term's private lessons under the regular and daily schedules' and the monthly report's name (DetailBinder, as AttendanceForm3 holds it).
Partial Friend Class DateRangeFilter
    Inherits DetailBinder

    Public Overloads Sub Bind(ByVal connection As String, ByVal term As Object, ParamArray ByVal sources() As Object)
        Setup(connection, term, sources)
    End Sub

    Public Function ToEntries(ByVal term As Object) As List(Of ResultRecord)
        Return GetEntries(term)
    End Function

    Public Sub AddItem(ByVal lesson As ResultRecord)
        If Not Contains(lesson) Then Add(lesson)
    End Sub
End Class
