' The edit-lesson button asks the owner to show the selected lesson's details.
Partial Class LessonInfoControl
    Public Event DetailRequested()

    ' The button the owner enables with the list right: the lesson history list.
    Friend ReadOnly Property AddButton As Button
        Get
            Return ButtonViewHistory
        End Get
    End Property

    Private Sub ButtonViewEditLesson_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonViewEditLesson.Click
        RaiseEvent DetailRequested()
    End Sub
End Class
