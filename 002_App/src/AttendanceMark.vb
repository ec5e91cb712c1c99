Public Class AttendanceMark
    Inherits Global.App.LessonRecord

    ' The student the billed lesson belongs to.
    Public Property LessonRecord As Object
End Class
