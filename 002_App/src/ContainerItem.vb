Public Class ContainerItem
    Inherits LessonRecord

    Public Sub New()
    End Sub

    ' A term lesson made from an assignment, on the given day sheet.
    Public Sub New(ByVal source As Object, ByVal day As AttendanceStatus)
        If source IsNot Nothing Then CopyValues(Me, source)
        Context = day
    End Sub
End Class
