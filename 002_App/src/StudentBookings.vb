Imports System.Runtime.CompilerServices

' A booking taken off the weekly schedule leaves the student's lessons; the open windows refresh.
Friend Module StudentBookings
    <Extension()>
    Public Sub NotifyChanged(ByVal student As Student, ByVal mark As AttendanceMark)
        student.Lessons.Remove(mark)
        ChangeBroadcaster.RefreshAll()
    End Sub
End Module
