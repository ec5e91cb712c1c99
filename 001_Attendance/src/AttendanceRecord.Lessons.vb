' App's view of an attendance record: the cell states the schedule grids give it.
Partial Public Class AttendanceRecord
    Public Enum CellStateValue
        None = 0
        Absent = 1
        Added = 2
        Appointment = 3
        Cancelled = 4
        Cleared = 5
        Copy = 6
        Delete = 7
        Directtashas = 8
        Exchange = 9
        Excused = 10
        JobReminde = 11
        Jobreminderhallel = 12
        Late = 13
        LeftEarly = 14
        Move = 15
        Moved = 16
        PT = 17
        Paste = 18
        Present = 19
        Rename = 20
        Selfinflicted = 21
        Session = 22
        SwapTeacher = 23
        page_details_type = 24
        Approved = 25
        Meeting = 26
        Modified = 27
        Other = 28
        PartlyApproved = 29
        Pending = 30
        consignor_type = 31
        level1_type = 32
        level2_type = 33
        level3_type = 34
        page_type = 35
    End Enum

    Public Property Action As Object
    Public Function Apply(ByVal a0 As Object) As Object
    End Function
    Public Sub AssignId(ByVal a0 As Object)
    End Sub
    Private _bookedInstrument As Object
    Public Property BookedInstrument(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _bookedInstrument
        End Get
        Set(ByVal value As Object)
            _bookedInstrument = value
        End Set
    End Property
    Public Property Category As Object
    Public Property CategoryId As Integer
    Public Property ClassDay As Integer
    Public Property Code As String
    Public Property ColumnId As Integer
    Public Property CoverTeacherId As Integer
    Public Shared Function Create(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object, ByVal a4 As Object, ByVal a5 As Object) As Object
    End Function
    Public Shared Function CreateFor(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object, ByVal a4 As Object, ByVal a5 As Object) As Object
    End Function
    Public Sub Delete(ByVal connectionString As Object)
        MarkDeleted()
        SaveToDatabase(CStr(connectionString))
    End Sub
    Public Sub DeleteTempID(ByVal a0 As Object)
    End Sub
    Public Property EmpLeaveCat As Object
    Public Property Employee As Object
    Public Property EndCol As Integer
    Public Property EntryDate As Date
    Public Property EntryType As Object
    Public Property FirstSlot As Integer
    Public Property GroupId As Integer
    Public Property Id As Integer
    Public Property InDatabase As Boolean
    Public Property InGrid As Boolean
    Public Property Instructor As Object
    Public Property IsActive As Boolean
    Public Property IsCancelled As Boolean
    Public Property IsChanged As Boolean
    Public Property IsEditing As Boolean
    Public Property IsProposed As Boolean
    Public Property ItemId As Integer
    Public Property Kind As Object
    Public Property LastDay As Integer
    Public Property LastSlot As Integer
    Public Property LeaveCategory As Object
    Public Property LeaveType As Object
    Public Property NewCategory As Object
    Public Property NewCost As Decimal
    Public Property NewDate As Date
    Public Property NewDepartment As Object
    Public Property NewEndTime As Date
    Public Property NewPrice As Decimal
    Public Property NewStartTime As Date
    Public Property NewTeacher As Object
    Public Property OriginalCategoryId As Integer
    Public Property OriginalSlot As Integer
    Public Property PeriodId As Integer
    Public Property PersonId As Integer
    Public Property PrevCategory As Object
    Public Property PrevCategoryId As Integer
    Public Property PrevEndSlot As Integer
    Public Property PrevFormat As Object
    Public Property PrevStartSlot As Integer
    Public Property Remarks As Object
    Public Property ResourceId As Integer
    Public Shared Sub Restore(ByVal target As Object, ByVal source As Object)
        CopyFrom(DirectCast(target, AttendanceRecord), DirectCast(source, AttendanceRecord))
    End Sub
    Public Property Result As Object
    Public Property RowKey As String
    Public Sub Save(ByVal connectionString As Object)
        SaveToDatabase(CStr(connectionString))
    End Sub
    Public Property SecondTeacher As Object
    Public Property Source As Object
    Public Property StartCol As Integer
    Public Property StartDay As Integer
    Public Property StartSlot As Integer
    Private _state As Object
    Public Property State(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _state
        End Get
        Set(ByVal value As Object)
            _state = value
        End Set
    End Property
    Public Property StatusCode As String
    Public Property StudentId As Integer
    Public Property Teacher As Object
    Public Property TeacherId As Integer
    Public Property TimeSlot As Integer
    Public Property Title As String
    Public Property UpdatedAt As Object
    Public Function Validate(ByVal connectionString As Object) As Boolean
        Return IsValid
    End Function
    Public Property ValidationResult As Integer
    Public Property update_by As Object
    Public Property FromTeacherId As Integer
    Public Property ToTeacherId As Integer
    Public Property SecondTeacherId As Integer
    Public Property GroupCategoryId As Integer
    Public Property GroupSlot As Integer
    Public Property TargetCategoryId As Integer
    Public Property TargetSlot As Integer

End Class
