Public Class ResultRecord
    Inherits AttendanceMark
End Class
