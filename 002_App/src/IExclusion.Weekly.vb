' The term a teacher's block belongs to.
Partial Public Class IExclusion
    Public Property CodeId As Integer
End Class
