' A list of schedule entries the forms fill with AddItem.
Public Class LessonSessionList
    Inherits List(Of Object)

    Public Sub AddItem(ByVal item As Object)
        Add(item)
    End Sub

    Public Function GetAssignments() As List(Of Object)
        Return FindAll(Function(x) TypeOf x Is Assignment)
    End Function
End Class
