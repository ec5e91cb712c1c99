Public Class AttendanceCell
    Inherits AttendanceMark
End Class
