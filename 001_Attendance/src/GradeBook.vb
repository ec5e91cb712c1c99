Public Class GradeBook
End Class
