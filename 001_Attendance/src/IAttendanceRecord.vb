Public Interface IAttendanceRecord
    Property SessionId As Integer
    Property StudentId As Integer
    Property Enrollment As AttendanceRecord
    Property Day As AttendanceRecord4
    Property CodeId As Integer
    Property AttendanceDate As DateTime
    Property AttendanceStatus As Byte
    Property ReportedStatus As Byte
    Property UpdateDate As DateTime
    Property UpdateStatus As Byte
    Property Owner As Account
    ReadOnly Property SessionName As String
    Property Mark(Optional pAccount As Account = Nothing) As Decimal
    Property StartSlot As Priority
    Property Weight(Optional pAccount As Account = Nothing) As Decimal
    Property EndSlot As Priority
    Property HomeroomStatus(Optional pAccount As Account = Nothing) As AttendanceRecord4.AttendanceStatusEnum
    ReadOnly Property StatusName As String
    ReadOnly Property StatusText(Optional pAccount As Account = Nothing) As String
    Property IsConfirmed As Boolean
    Property Markers As AttendanceRecord4.AttendanceFlags
    ReadOnly Property MarkerText As String
    Property Contact(Optional pAccount As Account = Nothing) As Category
    ReadOnly Property ContactName As String
    Property ContactId As Integer
    Property Update As GradeBook
    Property SectionId As Integer
    Property PhoneCall As PhoneCallRecord
    Property AttendanceStatusId As Integer
    ReadOnly Property IsReported As Boolean
    Property IsArchived As Boolean
    Sub Save(connection_string As String)
End Interface
