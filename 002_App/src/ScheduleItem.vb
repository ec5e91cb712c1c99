' What a schedule cell holds: the lesson family's common face (AttendanceRecord's place in the App).
Public Interface ScheduleItem
    Property Amount(Optional ByVal a0 As Object = Nothing) As Decimal
    Property Balance(Optional ByVal a0 As Object = Nothing) As Decimal
    Property BillingGroup As Object
    Property Category As Object
    Property ClassDay As Integer
    Property Cost(Optional ByVal a0 As Object = Nothing) As Decimal
    Property Customer As Object
    Property DayCode As Integer
    Property Details As Object
    Property Document As Object
    Property Duration As Integer
    Property DurationHours As Decimal
    Property DurationMinutes As Integer
    Property EndPeriod As Integer
    Property EndSlot As Integer
    Property Format As Object
    Property GetCurrentComment(Optional ByVal a0 As Object = Nothing) As Object
    Property Group As Object
    Property Hours(Optional ByVal a0 As Object = Nothing) As Decimal
    Property Id As Integer
    Property Instructor As Object
    Property Instrument(Optional ByVal a0 As Object = Nothing) As Object
    Property InstrumentID As Integer
    Property Overtime(Optional ByVal a0 As Object = Nothing) As Decimal
    Property Price(Optional ByVal a0 As Object = Nothing) As Decimal
    Property Room(Optional ByVal a0 As Object = Nothing) As Object
    Property Slot As Byte
    Property StartPeriod As Integer
    Property StartSlot As Integer
    Property StartTime(Optional ByVal a0 As Object = Nothing) As Date
    Property Student As Object
    Property StudentID As Integer
    Property StudioID As Integer
    Property Teacher As Object
    Property TeacherID As Integer
    Property TimeFinish As Date
    Property TimeStart As Date
    Property c2c90fc0fcd2692b5219f87ba61ce11da As Date
    Property c6193248ce8c869a92e62f5c34b408094 As Object
    Property c8c2adee3d4b09f60b828e0628a26fe94 As Object
    Property RelatedStudent As Object
    Property ItemCode As String
    Property Course As Object
End Interface
