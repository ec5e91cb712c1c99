Public Class GroupItem
    Inherits LessonRecord
End Class
