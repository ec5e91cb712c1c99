' The instrument a new lesson of the student is booked for by default.
Partial Public Class Student
    Public PreferredInstrument As Object
End Class
