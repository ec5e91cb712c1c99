' The teachers the weekly schedule counts as assigned: the active ones of the list.
Partial Friend Class AccountKey
    Public Function GetTeachers(ByVal args As ChangeEventArgs) As TeacherCollection
        Return FilterByStatus(Teacher.TeacherStatus.Active)
    End Function
End Class
