' The teachers the weekly schedule counts as assigned: the active ones of the session's list.
Partial Friend Class AccountKey
    Private _view As Object

    Public Sub Attach(ByVal view As Object)
        _view = view
    End Sub

    Public Function GetTeachers(ByVal args As ChangeEventArgs) As TeacherCollection
        Dim all As TeacherCollection = TryCast(AppContext.Session.ScheduleLists.Teachers, TeacherCollection)
        If all Is Nothing Then all = New TeacherCollection(_connection, -1)
        Return all.FilterByStatus(Teacher.TeacherStatus.Active)
    End Function
End Class
