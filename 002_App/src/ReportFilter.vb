' What a report or printed schedule is restricted to: the students, teachers and changes it takes.
Partial Public Class ReportFilter
    Inherits List(Of Object)

    Private ReadOnly _connection As String
    Private ReadOnly _code As Object
    Friend Students As AttendanceService
    Friend Teachers As Object
    Friend Changes As Object

    Public Sub New()
    End Sub

    Public Sub New(ByVal connection As String, ByVal code As Object)
        _connection = connection
        _code = code
    End Sub

    Public Sub SetBatches(ByVal students As AttendanceService)
        Me.Students = students
    End Sub

    Public Sub SetTeachers(ByVal teachers As Object)
        Me.Teachers = teachers
    End Sub

    Public Sub SetChanges(ByVal changes As Object)
        Me.Changes = changes
    End Sub
End Class
