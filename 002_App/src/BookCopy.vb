' A booked lesson of a student (the base of the lesson family).
Public Class BookCopy
End Class
