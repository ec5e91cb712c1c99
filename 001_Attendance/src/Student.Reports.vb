' The class a student is listed under in the accounting report.
Partial Public Class Student
    Public Property ClassName As String = ""
End Class
