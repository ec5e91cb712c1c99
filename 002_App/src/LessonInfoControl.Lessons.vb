' The edit-lesson button asks the owner to show the selected lesson's details.
Partial Class LessonInfoControl
    Public Event DetailRequested()

    Private Sub ButtonViewEditLesson_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonViewEditLesson.Click
        RaiseEvent DetailRequested()
    End Sub
End Class
