' The teachers' availability blocks of the open file (the cache IExclusion.Save writes to).
Friend Class EntryRepository
    Inherits List(Of IExclusion)

    Public Sub AddItem(ByVal block As IExclusion)
        If Not Contains(block) Then Add(block)
    End Sub

    Public Sub LoadForCode(ByVal connection As String, ByVal codes As Dispatcher, ByVal teachers As TeacherCollection)
        RemoveAll(Function(b) b.IsDeleted)
    End Sub

    Public Sub LoadExclusions(ByVal connection As String, ByVal numbers As Dispatcher, ByVal binder As Object)
        RemoveAll(Function(b) b.IsDeleted)
    End Sub

    ' Points each block at the teacher of the same id in the reloaded list.
    Public Sub LinkTeachers(ByVal teachers As TeacherCollection)
        For Each b In Me
            Dim t As Teacher = TryCast(b.Teacher, Teacher)
            If t IsNot Nothing Then b.Teacher = If(teachers.FindById(t.Id), t)
        Next
    End Sub

    Public Function GetExclusions(ByVal numbers As Dispatcher) As List(Of IExclusion)
        Return FindAll(Function(b) Not b.IsDeleted)
    End Function
End Class
