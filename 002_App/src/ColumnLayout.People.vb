Partial Public Class ColumnLayout
    ' A day picked for a student in the student list.
    Public Class Enrollment
        Public ClassCode As Student
        Public MonthDay As Date
    End Class
End Class
