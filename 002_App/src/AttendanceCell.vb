Public Class AttendanceCell
    Inherits EditableMark(Of AttendanceCell)
End Class
