' The term's group classes under the regular and daily schedules' and the monthly report's name (DetailRecordSet, as AttendanceForm3 holds it).
Public Class ConflictingLessons
    Inherits DetailRecordSet

    Public Sub Initialize(ByVal connection As String, ByVal term As Object, ParamArray ByVal sources() As Object)
        Prepare(connection, term, sources)
    End Sub

    Public Function ToEntries(ByVal term As Object) As List(Of Object)
        Return GetEntries(term)
    End Function
End Class
