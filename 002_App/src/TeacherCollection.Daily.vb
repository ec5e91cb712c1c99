' The lesson layout the teachers are shown against.
Partial Public Class TeacherCollection
    Friend Property Layout As ChangeEventArgs

    Friend Sub Attach(ByVal layout As ChangeEventArgs)
        Me.Layout = layout
    End Sub
End Class
