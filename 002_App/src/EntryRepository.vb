' The teachers' availability blocks of the open file's term.
Friend Class EntryRepository
    Inherits List(Of IExclusion)

    Public Sub AddItem(ByVal block As IExclusion)
        If Not Contains(block) Then Add(block)
    End Sub

    ' The term's blocks as the file holds them, each with its teacher from the list.
    Public Sub LoadForCode(ByVal connection As String, ByVal codes As Dispatcher, ByVal teachers As TeacherCollection)
        Clear()
        If codes IsNot Nothing Then AddRange(IExclusion.LoadAll(connection, codes.Id, teachers))
    End Sub

    Public Sub LoadExclusions(ByVal connection As String, ByVal numbers As Dispatcher, ByVal binder As Object)
        LoadForCode(connection, numbers, binder)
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
