' The lesson layout the teachers are shown against.
Partial Public Class TeacherCollection
    Friend Property Layout As ChangeEventArgs

    Public Sub Attach(ByVal layout As Object)
        Me.Layout = layout
    End Sub
End Class
