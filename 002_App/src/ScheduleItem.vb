' What a schedule cell holds: the lesson family's common face (AttendanceRecord's place in the App).
Public Interface ScheduleItem
    Property Category As Object
    Property ClassDay As Integer
    Property Cost(Optional ByVal a0 As Object = Nothing) As Decimal
    Property DurationMinutes As Integer
    Property EndPeriod As Integer
    Property EndSlot As Integer
    Property Format As Object
    Property Group As Object
    Property Id As Integer
    Property Instructor As Object
    Property Instrument(Optional ByVal a0 As Object = Nothing) As Object
    Property Price(Optional ByVal a0 As Object = Nothing) As Decimal
    Property Room(Optional ByVal a0 As Object = Nothing) As Object
    Property Slot As Integer
    Property StartPeriod As Integer
    Property StartSlot As Integer
    Property StartTime(Optional ByVal a0 As Object = Nothing) As Date
    Property Student As Object
    Property StudentId As Integer
    Property StudioID As Integer
    Property Teacher As Object
    Property TeacherID As Integer
    Property TimeFinish As Date
    Property TimeStart As Date
    Property c6193248ce8c869a92e62f5c34b408094 As Object
End Interface
