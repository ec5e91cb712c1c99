' The level a new group class of the teacher starts with.
Partial Public Class Teacher
    Public Level As Integer
End Class
