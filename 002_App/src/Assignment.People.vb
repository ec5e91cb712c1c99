' Whether the student's place has ended (listed no more).
Partial Public Class Assignment
    Public Property IsHistorical As Boolean
End Class
