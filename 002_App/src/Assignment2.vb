Public Class Assignment2
    Inherits AttendanceMark
End Class
