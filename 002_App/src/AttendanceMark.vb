Public Class AttendanceMark
    Inherits LessonRecord
End Class
