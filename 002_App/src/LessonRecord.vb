' A lesson of the schedule (group, term and result lessons derive from it).
Public Class LessonRecord
    Inherits BookCopy
End Class
