' A booked lesson of a student: the base of the lesson family, with what the schedule cells show.
Public Class BookCopy
    Implements ScheduleItem

    Private _amount As Decimal
    Public Property WeekdayIndex As Integer
        Get
            Return DayIndex
        End Get
        Set(ByVal value As Integer)
            DayIndex = value
        End Set
    End Property
    Public Property IsDirectDiscount As Boolean
    Public Property IsFullPayment As Boolean
    Public Property Amount(Optional ByVal a0 As Object = Nothing) As Decimal Implements ScheduleItem.Amount
        Get
            Return _amount
        End Get
        Set(ByVal value As Decimal)
            _amount = value
        End Set
    End Property
    Private _assignedInstrument As Object
    Public Property AssignedInstrument(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _assignedInstrument
        End Get
        Set(ByVal value As Object)
            _assignedInstrument = value
        End Set
    End Property
    Public Property AssignedStudent As Object
    Public Property AssignedTeacher As Object
    Public Property Assignments As Object
    Public Property Attendance As Object
    Public Property AttendanceState As Object
    Private _attendanceStatus As Global.App.AttendanceStatus.AttendanceStatusEnum
    Public Property AttendanceStatus(Optional ByVal a0 As Object = Nothing) As Global.App.AttendanceStatus.AttendanceStatusEnum
        Get
            Return _attendanceStatus
        End Get
        Set(ByVal value As Global.App.AttendanceStatus.AttendanceStatusEnum)
            _attendanceStatus = value
        End Set
    End Property
    Private _balance As Decimal
    Public Property Balance(Optional ByVal a0 As Object = Nothing) As Decimal Implements ScheduleItem.Balance
        Get
            Return _balance
        End Get
        Set(ByVal value As Decimal)
            _balance = value
        End Set
    End Property
    Public Property BillingGroup As Object Implements ScheduleItem.BillingGroup
    Public Property Capacity As Object
    Public Property Caption As String
    Public Property Category As Object Implements ScheduleItem.Category
    Public Property CategoryId As Integer
    Public Function CheckPayments(ByVal connection As Object, ByVal code As Object, ByVal fromDate As Object, ByVal toDate As Object) As Boolean
        Return IsPaid
    End Function
    Public Property Children As Object
    Public Property ClassDay As Integer Implements ScheduleItem.ClassDay
    Public Property ClassGroup As Object
    Public Property ClassName As String
    Public Function Clone() As Object
        Return MemberwiseClone()
    End Function
    Public Property Code As String
    Public Property CodeId As Integer
    Public Property Comment As String
    Private _commentFor As Object
    Public Property CommentFor(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _commentFor
        End Get
        Set(ByVal value As Object)
            _commentFor = value
        End Set
    End Property
    Private _commission As Object
    Public Property Commission(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _commission
        End Get
        Set(ByVal value As Object)
            _commission = value
        End Set
    End Property
    Public Sub Commit(ByVal connection As Object)
        Save(connection)
    End Sub
    Public Property Concession As Decimal
    Private _confirmed As Boolean
    Public Property Confirmed(Optional ByVal a0 As Object = Nothing) As Boolean
        Get
            Return _confirmed
        End Get
        Set(ByVal value As Boolean)
            _confirmed = value
        End Set
    End Property
    Public Property Context As Object
    Public Shared Sub CopyDetails(ByVal target As Object, ByVal source As Object)
        CopyValues(target, source)
    End Sub
    ' Copies every field of source into target (both lesson items).
    Public Shared Sub CopyValues(ByVal target As Object, ByVal source As Object)
        If target Is Nothing OrElse source Is Nothing Then Return
        Dim t As Type = source.GetType()
        Do While t IsNot Nothing AndAlso t IsNot GetType(Object)
            For Each f As Reflection.FieldInfo In t.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly)
                If f.DeclaringType.IsInstanceOfType(target) Then f.SetValue(target, f.GetValue(source))
            Next
            t = t.BaseType
        Loop
    End Sub
    Private _cost As Decimal
    Public Property Cost(Optional ByVal a0 As Object = Nothing) As Decimal Implements ScheduleItem.Cost
        Get
            Return _cost
        End Get
        Set(ByVal value As Decimal)
            _cost = value
        End Set
    End Property
    Public Property CostRate As Decimal
    Public Property CostType As Global.App.ItemKind
    Public Property Course As Object Implements ScheduleItem.Course
    Private _courseStatus As Object
    Public Property CourseStatus(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _courseStatus
        End Get
        Set(ByVal value As Object)
            _courseStatus = value
        End Set
    End Property
    ' A new lesson of the given studio, length and day.
    Public Shared Function CreateLessonModel(ByVal connection As Object, ByVal codeId As Object, ByVal studioId As Object, ByVal lengthMinutes As Object, ByVal lessonDate As Object) As ResultRecord
        Dim lesson As New ResultRecord()
        lesson.StudioID = CInt(studioId)
        lesson.DurationMinutes = CInt(lengthMinutes)
        lesson.StartDate = CDate(lessonDate)
        lesson.StartTime = CDate(lessonDate)
        Return lesson
    End Function
    Public Property Customer As Object Implements ScheduleItem.Customer
    Public Property Day As Integer
    Public Property DayCode As Integer Implements ScheduleItem.DayCode
    Public Property DayIndex As Integer
    Public ReadOnly Property DayName As String
        Get
            Return AppContext.DayNames(DayIndex)
        End Get
    End Property
    Public Property DayOfWeek As Integer
        Get
            Return DayIndex
        End Get
        Set(ByVal value As Integer)
            DayIndex = value
        End Set
    End Property
    Public Property DayOfWeekIndex As Integer
        Get
            Return DayIndex
        End Get
        Set(ByVal value As Integer)
            DayIndex = value
        End Set
    End Property
    Public ReadOnly Property DayOfWeekName As String
        Get
            Return DayName
        End Get
    End Property
    Public Property DefaultCost As Decimal
    Public Property DefaultPrice As Decimal
    Public Sub Delete(ByVal connection As Object)
        Dim rec As AttendanceRecord = TryCast(Record, AttendanceRecord)
        If rec IsNot Nothing Then rec.Delete(connection)
    End Sub
    Public Sub DeleteGroup(ByVal connection As Object)
        Delete(connection)
    End Sub
    Private _department As Object
    Public Property Department(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _department
        End Get
        Set(ByVal value As Object)
            _department = value
        End Set
    End Property
    Private _description As String
    Public Property Description(Optional ByVal a0 As Object = Nothing) As String
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value
        End Set
    End Property
    Public Property Detail As Object
    Public Property Details As Object Implements ScheduleItem.Details
    Private _displayName As String
    Public Property DisplayName(Optional ByVal a0 As Object = Nothing) As String
        Get
            Return _displayName
        End Get
        Set(ByVal value As String)
            _displayName = value
        End Set
    End Property
    Public Property Document As Object Implements ScheduleItem.Document
    Public Property Duration As Integer Implements ScheduleItem.Duration
    Public Property DurationHours As Decimal Implements ScheduleItem.DurationHours
    Public Property DurationMinutes As Integer Implements ScheduleItem.DurationMinutes
    Public Property Employee As Object
    Public Property EndCol As Integer
    Private _endDate As Date
    Public Property EndDate(Optional ByVal a0 As Object = Nothing) As Date
        Get
            Return _endDate
        End Get
        Set(ByVal value As Date)
            _endDate = value
        End Set
    End Property
    Public Property EndDay As Integer
    Public Property EndMinutes As Integer
    Public Property EndPeriod As Integer Implements ScheduleItem.EndPeriod
    Public Property EndSlot As Integer Implements ScheduleItem.EndSlot
        Get
            Return CommonHelpers.TimeToSlot(EndTime())
        End Get
        Set(ByVal value As Integer)
            EndTime() = CommonHelpers.SlotToDateTime(CByte(value))
        End Set
    End Property
    Private _endTime As Date
    Public Property EndTime(Optional ByVal a0 As Object = Nothing) As Date
        Get
            Return _endTime
        End Get
        Set(ByVal value As Date)
            _endTime = value
        End Set
    End Property
    Public Property Enrollments As Object
    Public Property Enrolment As Object
    Public Property Entry As Object
    Private _eventDate As Date
    Public Property EventDate(Optional ByVal a0 As Object = Nothing) As Date
        Get
            Return _eventDate
        End Get
        Set(ByVal value As Date)
            _eventDate = value
        End Set
    End Property
    Public Property FinishSlot As Integer
    Public Property FinishTime As Date
        Get
            Return EndTime()
        End Get
        Set(ByVal value As Date)
            EndTime() = value
        End Set
    End Property
    Public Property Flags As Global.App.AttendanceStatus.AttendanceFlag
    Public Property Format As Object Implements ScheduleItem.Format
    Public Function GetAssignment(ByVal student As Object) As Assignment
        If Assignments Is Nothing Then Return Nothing
        For Each a As Object In Assignments
            If TypeOf a Is Assignment AndAlso a.Student Is student Then Return DirectCast(a, Assignment)
        Next
        Return Nothing
    End Function
    Private _getCurrentComment As Object
    Public Property GetCurrentComment(Optional ByVal a0 As Object = Nothing) As Object Implements ScheduleItem.GetCurrentComment
        Get
            Return _getCurrentComment
        End Get
        Set(ByVal value As Object)
            _getCurrentComment = value
        End Set
    End Property
    Public Property GridIndex As Integer
    Public Property Group As Object Implements ScheduleItem.Group
    Private _groupCost As Decimal
    Public Property GroupCost(Optional ByVal a0 As Object = Nothing) As Decimal
        Get
            Return _groupCost
        End Get
        Set(ByVal value As Decimal)
            _groupCost = value
        End Set
    End Property
    Public Property GroupID As Integer
    Public Property GroupPeriod As Object
    Private _groupPrice As Decimal
    Public Property GroupPrice(Optional ByVal a0 As Object = Nothing) As Decimal
        Get
            Return _groupPrice
        End Get
        Set(ByVal value As Decimal)
            _groupPrice = value
        End Set
    End Property
    Public Property HasPromotion As Boolean
    Public Property HasSubstitute As Boolean
    Public Property HourIsPaid As Object
    Private _hours As Decimal
    Public Property Hours(Optional ByVal a0 As Object = Nothing) As Decimal Implements ScheduleItem.Hours
        Get
            Return _hours
        End Get
        Set(ByVal value As Decimal)
            _hours = value
        End Set
    End Property
    Public Property Id As Integer Implements ScheduleItem.Id
    Private _imageIndex As Integer
    Public Property ImageIndex(Optional ByVal a0 As Object = Nothing) As Integer
        Get
            Return _imageIndex
        End Get
        Set(ByVal value As Integer)
            _imageIndex = value
        End Set
    End Property
    Public Property InfoText As String
    Public Property Instructor As Object Implements ScheduleItem.Instructor
    Private _instrument As Object
    Public Property Instrument(Optional ByVal a0 As Object = Nothing) As Object Implements ScheduleItem.Instrument
        Get
            Return _instrument
        End Get
        Set(ByVal value As Object)
            _instrument = value
        End Set
    End Property
    Public Property InstrumentID As Integer Implements ScheduleItem.InstrumentID
    Public Property InstrumentName As String
    Public Property Instruments As Object
    Public Property IsAssignOwner As Boolean
    Public Property IsAssigned As Boolean
    Private _isCancelled As Boolean
    Public Property IsCancelled(Optional ByVal a0 As Object = Nothing) As Boolean
        Get
            Return _isCancelled
        End Get
        Set(ByVal value As Boolean)
            _isCancelled = value
        End Set
    End Property
    Private _isConfirmed As Boolean
    Public Property IsConfirmed(Optional ByVal a0 As Object = Nothing) As Boolean
        Get
            Return _isConfirmed
        End Get
        Set(ByVal value As Boolean)
            _isConfirmed = value
        End Set
    End Property
    Public Property IsEditable As Boolean
    Public Property IsEmpty As Boolean
    Public Property IsGroupSelected As Boolean
    Public Property IsIncluded As Boolean
    Public Property IsLoaded As Boolean
    Public Property IsLocked As Boolean
    Public Property IsMarked As Boolean
    ' Whether no other group class of the term in the file has the name (the data layer's class nodes).
    Public Shared Function IsNameUnique(ByVal connection As Object, ByVal termId As Object, ByVal name As Object, ByVal id As Object) As Boolean
        Return HierarchyNode.IsCodeAvailable(CStr(connection), CInt(termId), CStr(name), CInt(id))
    End Function
    Public Property IsNewLesson As Boolean
    Private _isNewStudent As Boolean
    Public Property IsNewStudent(Optional ByVal a0 As Object = Nothing) As Boolean
        Get
            Return _isNewStudent
        End Get
        Set(ByVal value As Boolean)
            _isNewStudent = value
        End Set
    End Property
    Public Property IsPaid As Boolean
    Public Property IsPending As Boolean
    Public Property IsSelected As Boolean
    Public Property IsSubstitute As Boolean
    Public Property ItemId As Integer
    Public Property Kind As Global.App.ItemKind
    Public Property LastDay As Integer
    Public Property Leave As Object
    Public Property LeaveCategory As Object
    Public Property Length As Integer
    Private _lessonCost As Decimal
    Public Property LessonCost(Optional ByVal a0 As Object = Nothing) As Decimal
        Get
            Return _lessonCost
        End Get
        Set(ByVal value As Decimal)
            _lessonCost = value
        End Set
    End Property
    Public Property LessonDay As Integer
        Get
            Return DayIndex
        End Get
        Set(ByVal value As Integer)
            DayIndex = value
        End Set
    End Property
    Public ReadOnly Property LessonDayName As String
        Get
            Return DayName
        End Get
    End Property
    Public Property LessonId As Integer
    Private _lessonPrice As Decimal
    Public Property LessonPrice(Optional ByVal a0 As Object = Nothing) As Decimal
        Get
            Return _lessonPrice
        End Get
        Set(ByVal value As Decimal)
            _lessonPrice = value
        End Set
    End Property
    Public Property LessonTime As Date
        Get
            Return StartTime()
        End Get
        Set(ByVal value As Date)
            StartTime() = value
        End Set
    End Property
    Public Property Level As Integer
    Public Property Mark As String
    Public Property MaxStudents As Integer
    Public Property Month As Date
    Public Property Name As String
    Private _newStudent As Boolean
    Public Property NewStudent(Optional ByVal a0 As Object = Nothing) As Boolean
        Get
            Return _newStudent
        End Get
        Set(ByVal value As Boolean)
            _newStudent = value
        End Set
    End Property
    Public Property Note As String
    Public Property Options As Object
    Public Property Outcome As Boolean
    Private _overtime As Decimal
    Public Property Overtime(Optional ByVal a0 As Object = Nothing) As Decimal Implements ScheduleItem.Overtime
        Get
            Return _overtime
        End Get
        Set(ByVal value As Decimal)
            _overtime = value
        End Set
    End Property
    Public Property Owner As Object
    Public Property OwnerId As Integer
    Public Property PaidPerLesson As Boolean
    Public Property Parent As Object
    Public Property ParentGroup As Object
    Private _paymentAmount As Decimal
    Public Property PaymentAmount(Optional ByVal a0 As Object = Nothing) As Decimal
        Get
            Return _paymentAmount
        End Get
        Set(ByVal value As Decimal)
            _paymentAmount = value
        End Set
    End Property
    Private _period As Object
    Public Property Period(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _period
        End Get
        Set(ByVal value As Object)
            _period = value
        End Set
    End Property
    Public Property PersonId As Integer
    Private _price As Decimal
    Public Property Price(Optional ByVal a0 As Object = Nothing) As Decimal Implements ScheduleItem.Price
        Get
            Return _price
        End Get
        Set(ByVal value As Decimal)
            _price = value
        End Set
    End Property
    Public Property PriceRate As Decimal
    Public Property PriceType As Global.App.ItemKind
    Public Property RateTeacherHours As Decimal
    Public Property RateVariation As Object
    Public Property Record As Object
    Public Property Remarks As Object
    Public Property Resource As Object
    Public Property ResourceId As Integer
    Public Shared Sub Restore(ByVal target As Object, ByVal source As Object)
        CopyValues(target, source)
    End Sub
    Public Shared Sub RestoreValues(ByVal target As Object, ByVal source As Object)
        CopyValues(target, source)
    End Sub
    Private _result As Object
    Public Property Result(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _result
        End Get
        Set(ByVal value As Object)
            _result = value
        End Set
    End Property
    Private _room As Object
    Public Property Room(Optional ByVal a0 As Object = Nothing) As Object Implements ScheduleItem.Room
        Get
            Return _room
        End Get
        Set(ByVal value As Object)
            _room = value
        End Set
    End Property
    Public Property RowKey As String
    ' The lesson is kept in its data-layer record: a day's lesson in its attendance record; a lesson
    ' booked for a term in a class node (HierarchyNode) for a group class, in a booking (Attachment)
    ' for a private lesson.
    Public Sub Save(ByVal connection As Object)
        If Record Is Nothing AndAlso CodeId > 0 Then Record = If(TypeOf Me Is ClassRoster, CObj(New HierarchyNode), New Attachment)
        Dim deleted As Boolean = TypeOf Me Is LessonRecord AndAlso DirectCast(Me, LessonRecord).IsDeleted
        If TypeOf Record Is HierarchyNode Then SaveClass(DirectCast(Record, HierarchyNode), deleted, CStr(connection))
        If TypeOf Record Is Attachment Then SaveBooking(DirectCast(Record, Attachment), deleted, CStr(connection))
        Dim rec As AttendanceRecord = TryCast(Record, AttendanceRecord)
        If rec Is Nothing Then Return
        rec.StartSlot = StartSlot
        rec.CategoryId = CategoryId
        rec.IsLocked = IsLocked
        rec.SaveToDatabase(CStr(connection))
    End Sub
    Private Sub SaveClass(ByVal node As HierarchyNode, ByVal deleted As Boolean, ByVal connection As String)
        node.Position = CodeId
        node.Label = Title
        node.Sequence = IdOf(Teacher, TeacherID)
        node.Rank = CByte(DayIndex)
        node.Slot = CByte(StartSlot)
        node.EndSlot = CByte(EndSlot)
        node.ValidFrom = StartDate
        node.ValidTo = EndDate
        If deleted Then node.MarkDeleted()
        node.SaveTree(connection)
    End Sub
    Private Sub SaveBooking(ByVal booking As Attachment, ByVal deleted As Boolean, ByVal connection As String)
        booking.JobID = CodeId
        booking.VendorID = IdOf(Teacher, TeacherID)
        booking.InventoryItemID = IdOf(Student, StudentID)
        booking.JobForID = IdOf(Studio, StudioID)
        booking.EmployeeID = IdOf(Instrument, 0)
        booking.Priority = CByte(DayIndex)
        booking.StartSlot = CByte(StartSlot)
        booking.EndSlot = CByte(EndSlot)
        booking.EstimatedArrivalDate = StartDate
        booking.EstimatedReturnDate = EndDate
        booking.Price = Price
        booking.Fee = Cost
        booking.Sold = Confirmed
        If deleted Then booking.MarkDeleted()
        booking.Save(connection)
    End Sub
    ' The id of the lesson's student, teacher, studio or instrument (the id kept on the lesson where it has none).
    Private Shared Function IdOf(ByVal item As Object, ByVal id As Integer) As Integer
        Return If(item Is Nothing, id, CInt(item.Id))
    End Function
    ' A term's private lesson from its booking, and a term's group class from its class node, with
    ' the student, teacher, studio and instrument found in the lists the schedule windows hand on.
    Friend Shared Function FromBooking(ByVal booking As Attachment, ByVal lists() As Object) As ResultRecord
        Dim lesson As New ResultRecord With {.Record = booking, .CodeId = booking.JobID, .DayIndex = booking.Priority, .StartSlot = booking.StartSlot, .EndSlot = booking.EndSlot}
        lesson.StartDate = booking.EstimatedArrivalDate
        lesson.EndDate = booking.EstimatedReturnDate
        lesson.Price = booking.Price
        lesson.Cost = booking.Fee
        lesson.Confirmed = booking.Sold
        lesson.Link(booking.InventoryItemID, booking.VendorID, booking.JobForID, booking.EmployeeID, lists)
        Return lesson
    End Function
    Friend Shared Function FromClass(ByVal node As HierarchyNode, ByVal lists() As Object) As Assignment2
        Dim group As New Assignment2 With {.Record = node, .CodeId = node.Position, .Title = node.Label, .DayIndex = node.Rank, .StartSlot = node.Slot, .EndSlot = node.EndSlot}
        group.StartDate = node.ValidFrom
        group.EndDate = node.ValidTo
        group.Link(0, node.Sequence, 0, 0, lists)
        Return group
    End Function
    Private Sub Link(ByVal studentId As Integer, ByVal teacherId As Integer, ByVal studioId As Integer, ByVal instrumentId As Integer, ByVal lists() As Object)
        Me.StudentID = studentId
        Me.TeacherID = teacherId
        Me.StudioID = studioId
        If lists.Length < 4 Then Return
        Student = lists(0).FindById(studentId)
        Teacher = lists(1).FindById(teacherId)
        Studio = lists(2).FindById(studioId)
        Instrument = lists(3).GetItem(instrumentId)
    End Sub
    Public Property Schedule As Object
    Public Property Section As Object
    Public Property Sessions As Object
    Public Sub SetStatus(ByVal value As Object)
        Status(Nothing) = CType(value, Global.App.AttendanceStatus.AttendanceStatusEnum)
    End Sub
    Private _setupExists As Boolean
    Public Property SetupExists(Optional ByVal a0 As Object = Nothing) As Boolean
        Get
            Return _setupExists
        End Get
        Set(ByVal value As Boolean)
            _setupExists = value
        End Set
    End Property
    Public Property Shift As Object
    Public Property ShowCost As Boolean
    Public Property Slot As Byte Implements ScheduleItem.Slot
        Get
            Return CByte(StartSlot)
        End Get
        Set(ByVal value As Byte)
            StartSlot = value
        End Set
    End Property
    Public Property SlotCount As Integer
    Public Property StartCol As Integer
    Private _startDate As Date
    Public Property StartDate(Optional ByVal a0 As Object = Nothing) As Date
        Get
            Return _startDate
        End Get
        Set(ByVal value As Date)
            _startDate = value
        End Set
    End Property
    Public Property StartDay As Integer
    Public Property StartMinutes As Integer
    Public Property StartPeriod As Integer Implements ScheduleItem.StartPeriod
    Public Property StartSlot As Integer Implements ScheduleItem.StartSlot
        Get
            Return CommonHelpers.TimeToSlot(StartTime())
        End Get
        Set(ByVal value As Integer)
            StartTime() = CommonHelpers.SlotToDateTime(CByte(value))
        End Set
    End Property
    Private _startTime As Date
    Public Property StartTime(Optional ByVal a0 As Object = Nothing) As Date Implements ScheduleItem.StartTime
        Get
            Return _startTime
        End Get
        Set(ByVal value As Date)
            _startTime = value
        End Set
    End Property
    Private _status As Global.App.AttendanceStatus.AttendanceStatusEnum
    Public Property Status(Optional ByVal a0 As Object = Nothing) As Global.App.AttendanceStatus.AttendanceStatusEnum
        Get
            Return _status
        End Get
        Set(ByVal value As Global.App.AttendanceStatus.AttendanceStatusEnum)
            _status = value
        End Set
    End Property
    Private _statusCode As String
    Public Property StatusCode(Optional ByVal a0 As Object = Nothing) As String
        Get
            Return _statusCode
        End Get
        Set(ByVal value As String)
            _statusCode = value
        End Set
    End Property
    Public Property StatusFlags As Integer
    Public Property StatusText As String
    Public Property Student As Object Implements ScheduleItem.Student
    Public Property StudentID As Integer Implements ScheduleItem.StudentID
    Public Overridable Property StudentList As Object
    Public Property StudentName As String
    Public Property Studio As Object
        Get
            Return Category
        End Get
        Set(ByVal value As Object)
            Category = value
        End Set
    End Property
    Public Property StudioID As Integer Implements ScheduleItem.StudioID
    Private _subject As String
    Public Property Subject(Optional ByVal a0 As Object = Nothing) As String
        Get
            Return _subject
        End Get
        Set(ByVal value As String)
            _subject = value
        End Set
    End Property
    Public Property SubstituteTeacher As Object
    Public Property Teacher As Object Implements ScheduleItem.Teacher
    Public Property TeacherCost As Decimal
    Public Property TeacherID As Integer Implements ScheduleItem.TeacherID
    Public Property TeacherName As String
    Public Property TeacherPrice As Decimal
    Public Property TermId As Integer
        Get
            Return CodeId
        End Get
        Set(ByVal value As Integer)
            CodeId = value
        End Set
    End Property
    Public Property TimeFinish As Date Implements ScheduleItem.TimeFinish
        Get
            Return EndTime()
        End Get
        Set(ByVal value As Date)
            EndTime() = value
        End Set
    End Property
    Public Property TimeSlot As Integer
    Public Property TimeStart As Date Implements ScheduleItem.TimeStart
        Get
            Return StartTime()
        End Get
        Set(ByVal value As Date)
            StartTime() = value
        End Set
    End Property
    Public Property Title As String
    Public Sub Update(ByVal connection As Object)
        Save(connection)
    End Sub
    Public Sub UpdateAll(ByVal connection As Object)
        Save(connection)
    End Sub
    Public Property UserName As String
    ' A lesson must end after it starts.
    Public Function Validate(ByVal context As Object) As Boolean
        Return EndSlot = 0 OrElse EndSlot > StartSlot
    End Function
    Public Function Verify(ByVal connection As Object) As Boolean
        Return Validate(connection)
    End Function
    Private _writeOffCost As Decimal
    Public Property WriteOffCost(Optional ByVal a0 As Object = Nothing) As Decimal
        Get
            Return _writeOffCost
        End Get
        Set(ByVal value As Decimal)
            _writeOffCost = value
        End Set
    End Property
    Private _writeOffPrice As Decimal
    Public Property WriteOffPrice(Optional ByVal a0 As Object = Nothing) As Decimal
        Get
            Return _writeOffPrice
        End Get
        Set(ByVal value As Decimal)
            _writeOffPrice = value
        End Set
    End Property
    Public Property c2c90fc0fcd2692b5219f87ba61ce11da As Date Implements ScheduleItem.c2c90fc0fcd2692b5219f87ba61ce11da

    Public Property c47312231c1b8c6f7125ee8a682ba6e68 As Object
    Public Property c5129f340ede88acea76abdf46adeec76 As Boolean

    Public Property c6193248ce8c869a92e62f5c34b408094 As Object Implements ScheduleItem.c6193248ce8c869a92e62f5c34b408094
    Public Property c7c1781401f8e3706b62eaa37e8a9fcd5 As Object
    Public Property c7fded243f4e0ad759c97c1b62cd65ec4 As Object
    Public Property c8c2adee3d4b09f60b828e0628a26fe94 As Object Implements ScheduleItem.c8c2adee3d4b09f60b828e0628a26fe94
    Public Property cbbf456de273e74abaa3769159f1e2fbb As Object

    Private _cbeba45cc9a6806c84cb9123062cd5749 As Object
    Public Property cbeba45cc9a6806c84cb9123062cd5749(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _cbeba45cc9a6806c84cb9123062cd5749
        End Get
        Set(ByVal value As Object)
            _cbeba45cc9a6806c84cb9123062cd5749 = value
        End Set
    End Property
    Public Property cc55eb0d506ce636ad8595395f9d78ff2 As Boolean
    Private _ccc520ba2e46c02f2b9da2fd1f971f7c9 As Object
    Public Property ccc520ba2e46c02f2b9da2fd1f971f7c9(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _ccc520ba2e46c02f2b9da2fd1f971f7c9
        End Get
        Set(ByVal value As Object)
            _ccc520ba2e46c02f2b9da2fd1f971f7c9 = value
        End Set
    End Property
    Public Property dateDayNumber As Integer
    Public Property daynumberInGrid As Object
    Private _isCalendarItem As Object
    Public Property isCalendarItem(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _isCalendarItem
        End Get
        Set(ByVal value As Object)
            _isCalendarItem = value
        End Set
    End Property
    Public Property obs_guid As Object
    Public Property odsItem As Object
    Public Property update_by As Object
    Public Property weekofMonth As Object
    Public Property LessonWeekday As Integer
        Get
            Return DayIndex
        End Get
        Set(ByVal value As Integer)
            DayIndex = value
        End Set
    End Property
    Public Property BeginDate(Optional ByVal a0 As Object = Nothing) As Date
        Get
            Return StartDate
        End Get
        Set(ByVal value As Date)
            StartDate = value
        End Set
    End Property
    Public Property Grade As Object
    Public Property ActiveMonth(Optional ByVal a0 As Object = Nothing) As Boolean
        Get
            Return _activeMonth
        End Get
        Set(ByVal value As Boolean)
            _activeMonth = value
        End Set
    End Property
    Private _activeMonth As Boolean
    Public Property AbsoluteIndex As Integer
    Public Property DayNumber As Integer
    Public Property LessonRate(Optional ByVal a0 As Object = Nothing) As Decimal
        Get
            Return Price(a0)
        End Get
        Set(ByVal value As Decimal)
            Price(a0) = value
        End Set
    End Property
    Public Property PaymentPeriod As Period
    Public Property ScheduleDay As Integer
    Public Property Tutor As Object
    Public Property PaidTill As Date
    Public Property MarkCode As String
    Public Property CreatedDate As Date
    Public Property TravelTime(Optional ByVal a0 As Object = Nothing) As Decimal
        Get
            Return _travelTime
        End Get
        Set(ByVal value As Decimal)
            _travelTime = value
        End Set
    End Property
    Private _travelTime As Decimal
    Public Property Remark As String
    Public Property EffectiveDate(Optional ByVal a0 As Object = Nothing) As Date
        Get
            Return StartDate
        End Get
        Set(ByVal value As Date)
            StartDate = value
        End Set
    End Property
    Public Property Minutes As Integer
    Public Property Members As Object
    Public Property DepartmentName As String
    Public Property RelatedStudent As Object Implements ScheduleItem.RelatedStudent
    Public Property ItemCode As String Implements ScheduleItem.ItemCode
End Class
