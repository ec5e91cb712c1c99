Public Class ContainerItem
    Inherits LessonRecord
End Class
