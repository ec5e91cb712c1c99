' The lists and loaders of the open file, each loaded once and shared by the windows.
Friend Class SessionCache
    Public AbsenceRecords As Object
    Public Account As Object
    Public AllBillList As Object
    Public AllLessonList As Object
    Public Attendance As Object
    Public Binder As Object
    Public BindingHelper As Object
    Public Branch As Object
    Public Calendar As Object
    Public calendarData As Object
    Public catalog As Object
    Public Categories As Object
    Public ChangeArgs As Object
    Public Changes As Object
    Public ColumnFilter As Object
    Public Contact As Object
    Public Context As Object
    Public ContextHelp As Object
    Public Correspondence As Object
    Public CurrentTerm As Object
    Public DaySelection As Object
    Public Department As Object
    Public detailBinder As DetailBinder
    Public detailRecords As DetailRecordSet
    Public DetailSet As Object
    Public Document As Object
    Public EndPeriodCalculator As Object
    Public Entries As Object
    Public EventCache As Object
    Public Exclusions As Object
    Public ExpiredLessons As Object
    Public FamilyMemberRecord As Object
    Public FieldBinder As Object
    Public Filter As Object
    Public Formatter As Object
    Public GridBinder As Object
    Public GridSource As Object
    Public GroupBookings As Object
    Public Guardian As Object
    Public History As Object
    Public HolidayCalendar As Object
    Public HolidayList As Object
    Public Holidays As Object
    Public InstrumentGroups As Object
    Public Instruments As Object
    Public invoices As Object
    Public ItemList As Object
    Public ItemLoader As Object
    Public Items As Object
    Public Layout As Object
    Public LessonCache As Object
    Public LessonInfo As Object
    Public LessonRecord As Object
    Public Lessons As Object
    Public LessonTemplates As Object
    Public MasterBillList As Object
    Public PageSource As Object
    Public PageView As Object
    Public Payment As Object
    Public PaymentRecord As Object
    Public Renderer As Object
    Public RentalRecord As Object
    Public Repository As AttendanceService
    Public SchoolTerms As Object
    Public SchoolYears As Object
    Public SecondaryPages As Object
    Public StaffList As Object
    Public StudentCache As Object
    Public Teachers As Object
    Public TypeLoader As Object

    ' The term lists the windows read under other names are the school years.
    Public Property Periods As Object
        Get
            Return SchoolYears
        End Get
        Set(ByVal value As Object)
            SchoolYears = value
        End Set
    End Property

    Public Property AttendanceSessions As Object
        Get
            Return SchoolYears
        End Get
        Set(ByVal value As Object)
            SchoolYears = value
        End Set
    End Property

    Public Property YearSelector As Object
        Get
            Return SchoolYears
        End Get
        Set(ByVal value As Object)
            SchoolYears = value
        End Set
    End Property

    ' The teacher lookups the pay, schedule and lesson windows (and the teacher editor) keep are
    ' the file's teacher list the teacher windows show.
    Public Property GroupLoader As Object
        Get
            Return Teachers
        End Get
        Set(ByVal value As Object)
            Teachers = value
        End Set
    End Property

    ' Drops the cached terms so they are loaded again.
    Public Sub SeparateSchoolTerms()
        SchoolTerms = Nothing
    End Sub
End Class
