Public Class ClassRoster
    Inherits AttendanceMark
End Class
