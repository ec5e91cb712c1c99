' A student: one member of a family account, kept in the Students table.
Public Class Student
    Inherits KeyedItem(Of Student)

    Public Enum EnrollmentStatus
        [New]
        Start
        Inactive
        Active
        Selected
        Rewrite
        Other
        Inquiry
        InProgress
        Confirmed
    End Enum

    Public Enum ParticipantKind
        Unknown
        [New]
        ChangeFrom
        Daily
        Monthly
        Credit
        Debit
        CenterDisplay
        DrPacifyGuaranteeAndEmb
    End Enum

    <Flags()> Public Enum SpecialStatusFlagEnum
        None = 0
        NeedsAttention = 1
    End Enum

    Private Const Columns As String = "FamilyId, FirstName, LastName, Code, ItemName, Gender, DateOfBirth, Status, Kind, IsActive, IsArchived, IsSettled, JuniorLounge, RegisteredDate, StartDate, InactiveDate, Period, Notes, Description, Reference, Phone, ScheduleDays"
    Private Const Table As String = "CREATE TABLE IF NOT EXISTS Students (Id INTEGER PRIMARY KEY AUTOINCREMENT, FamilyId INTEGER, FirstName TEXT, LastName TEXT, Code TEXT, ItemName TEXT, Gender INTEGER, DateOfBirth DATETIME, Status INTEGER, Kind INTEGER, IsActive BIT, IsArchived BIT, IsSettled BIT, JuniorLounge BIT, RegisteredDate DATETIME, StartDate DATETIME, InactiveDate DATETIME, Period INTEGER, Notes TEXT, Description TEXT, Reference TEXT, Phone TEXT, ScheduleDays TEXT)"

    Private m_Id As Integer = -1
    Public FamilyId As Integer = -1
    Public Family As Account
    Public FirstName As String = ""
    Public LastName As String = ""
    Public Code As String = ""
    Public ItemName As String = ""
    Public Gender As Byte
    Public DateOfBirth As Date
    Public Status As EnrollmentStatus
    Public Kind As ParticipantKind
    Public SpecialStatus As SpecialStatusFlagEnum
    Public IsActive As Boolean = True
    Public IsArchived As Boolean
    Public IsSettled As Boolean
    Public JuniorLounge As Boolean
    Public RegisteredDate As Date = Today
    Public StartDate As Date
    Public InactiveDate As Date
    Public Period As Integer
    Public Notes As String = ""
    Public Description As String = ""
    Public Reference As String = ""
    Public Phone As String = ""
    Public ScheduleDays As String = ""
    Public Comment As String = ""
    Public AccountCode As String = ""
    Public Amount As Decimal
    Public LineNumber As Integer
    Public Sequence As Integer
    Public MeetsClassMinDate As Boolean = True
    Public MeetsClassMaxDate As Boolean = True
    Public Assignments As Object
    Public Schedules As Object
    Public Entries As Object

    ' The student's attendance: the lessons it takes, its Assignments (StudentListForm counts their minutes).
    Public ReadOnly Property Attendance As Object
        Get
            Return Assignments
        End Get
    End Property

    Public Sub New()
        _isNew = True
        _isModified = True
    End Sub

    Private Sub New(ByVal row As DataRow)
        m_Id = CInt(row("Id"))
        FamilyId = PeopleStore.Number(row("FamilyId"))
        FirstName = PeopleStore.Text(row("FirstName"))
        LastName = PeopleStore.Text(row("LastName"))
        Code = PeopleStore.Text(row("Code"))
        ItemName = PeopleStore.Text(row("ItemName"))
        Gender = CByte(PeopleStore.Number(row("Gender")))
        DateOfBirth = PeopleStore.Day(row("DateOfBirth"))
        Status = CType(PeopleStore.Number(row("Status")), EnrollmentStatus)
        Kind = CType(PeopleStore.Number(row("Kind")), ParticipantKind)
        IsActive = PeopleStore.Number(row("IsActive")) <> 0
        IsArchived = PeopleStore.Number(row("IsArchived")) <> 0
        IsSettled = PeopleStore.Number(row("IsSettled")) <> 0
        JuniorLounge = PeopleStore.Number(row("JuniorLounge")) <> 0
        RegisteredDate = PeopleStore.Day(row("RegisteredDate"))
        StartDate = PeopleStore.Day(row("StartDate"))
        InactiveDate = PeopleStore.Day(row("InactiveDate"))
        Period = PeopleStore.Number(row("Period"))
        Notes = PeopleStore.Text(row("Notes"))
        Description = PeopleStore.Text(row("Description"))
        Reference = PeopleStore.Text(row("Reference"))
        Phone = PeopleStore.Text(row("Phone"))
        ScheduleDays = PeopleStore.Text(row("ScheduleDays"))
    End Sub

    Public Overrides ReadOnly Property PrimaryKey As Integer
        Get
            Return m_Id
        End Get
    End Property

    Public ReadOnly Property Id As Integer
        Get
            Return m_Id
        End Get
    End Property

    Public ReadOnly Property StudentId As Integer
        Get
            Return m_Id
        End Get
    End Property

    ' The family account goes by these names too.
    Public Property Account As Account
        Get
            Return Family
        End Get
        Set(ByVal value As Account)
            Family = value
        End Set
    End Property

    Public Property Owner As Account
        Get
            Return Family
        End Get
        Set(ByVal value As Account)
            Family = value
        End Set
    End Property

    Public Property Parent As Account
        Get
            Return Family
        End Get
        Set(ByVal value As Account)
            Family = value
        End Set
    End Property

    Public Property Lesson As Account
        Get
            Return Family
        End Get
        Set(ByVal value As Account)
            Family = value
        End Set
    End Property

    Public ReadOnly Property ParentContact As Account
        Get
            Return Family
        End Get
    End Property

    Public Property Surname As String
        Get
            Return LastName
        End Get
        Set(ByVal value As String)
            LastName = value
        End Set
    End Property

    Public Property BirthDate As Date
        Get
            Return DateOfBirth
        End Get
        Set(ByVal value As Date)
            DateOfBirth = value
        End Set
    End Property

    Public Property DateCreated As Date
        Get
            Return RegisteredDate
        End Get
        Set(ByVal value As Date)
            RegisteredDate = value
        End Set
    End Property

    Public Property CreatedOn As Date
        Get
            Return RegisteredDate
        End Get
        Set(ByVal value As Date)
            RegisteredDate = value
        End Set
    End Property

    Public Property IsDeleted As Boolean
        Get
            Return _isDeleted
        End Get
        Set(ByVal value As Boolean)
            _isDeleted = value
        End Set
    End Property

    Public ReadOnly Property Name As String
        Get
            Return (FirstName & " " & LastName).Trim()
        End Get
    End Property

    Public ReadOnly Property FullName As String
        Get
            Return Name
        End Get
    End Property

    Public ReadOnly Property DisplayName As String
        Get
            Return Name
        End Get
    End Property

    Public ReadOnly Property cRecordName As String
        Get
            Return Name
        End Get
    End Property

    Public ReadOnly Property Number As Integer
        Get
            Return m_Id
        End Get
    End Property

    Public ReadOnly Property Contact As Account
        Get
            Return Family
        End Get
    End Property

    Public ReadOnly Property Settings As Account
        Get
            Return Family
        End Get
    End Property

    Public ReadOnly Property cache_FullNameReverse As String
        Get
            Return If(FirstName.Length = 0, LastName, LastName & ", " & FirstName)
        End Get
    End Property

    Public ReadOnly Property Age As Integer
        Get
            If DateOfBirth = Nothing Then Return 0
            Dim years As Integer = Today.Year - DateOfBirth.Year
            If DateOfBirth.AddYears(years) > Today Then years -= 1
            Return years
        End Get
    End Property

    Public ReadOnly Property StatusText As String
        Get
            Return Status.ToString()
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Name
    End Function

    Public Sub AttachTo(ByVal aFamily As Account)
        Family = aFamily
        If aFamily IsNot Nothing Then FamilyId = aFamily.Id
    End Sub

    Public Function MatchesSearch(ByVal text As String) As Boolean
        If text Is Nothing OrElse text.Length = 0 Then Return True
        Dim s = text.ToUpperInvariant()
        Return Name.ToUpperInvariant().Contains(s) OrElse Code.ToUpperInvariant().Contains(s) OrElse Phone.Contains(text) _
            OrElse (Family IsNot Nothing AndAlso Family.MatchesSearch(text))
    End Function

    ' A student needs a first or last name.
    Public Shared Function IsComplete(ByVal aStudent As Student) As Boolean
        Return aStudent IsNot Nothing AndAlso (aStudent.FirstName.Trim().Length > 0 OrElse aStudent.LastName.Trim().Length > 0)
    End Function

    Public Sub Save(ByVal connection As String)
        If Not _isModified AndAlso Not _isNew AndAlso Not _isDeleted Then Exit Sub
        PeopleStore.Execute(connection, Table)
        If Family IsNot Nothing AndAlso Family.Id > 0 Then FamilyId = Family.Id
        If _isDeleted Then
            If m_Id > 0 Then PeopleStore.Execute(connection, "DELETE FROM Students WHERE Id = ?", m_Id)
        Else
            Dim values() As Object = {FamilyId, FirstName, LastName, Code, ItemName, CInt(Gender), DateOfBirth, CInt(Status), CInt(Kind), IsActive, IsArchived, IsSettled, JuniorLounge, RegisteredDate, StartDate, InactiveDate, Period, Notes, Description, Reference, Phone, ScheduleDays}
            If _isNew Then
                m_Id = PeopleStore.Execute(connection, "INSERT INTO Students (" & Columns & ") VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", values)
            Else
                Dim withKey As New List(Of Object)(values)
                withKey.Add(m_Id)
                PeopleStore.Execute(connection, "UPDATE Students SET " & Columns.Replace(",", " = ?,") & " = ? WHERE Id = ?", withKey.ToArray())
            End If
        End If
        MarkClean()
    End Sub

    ' The students on file, optionally only one family's.
    Public Shared Function LoadAll(ByVal connection As String, Optional ByVal aFamilyId As Integer = 0) As List(Of Student)
        PeopleStore.Execute(connection, Table)
        Dim list As New List(Of Student)
        For Each row As DataRow In PeopleStore.Query(connection, "SELECT Id, " & Columns & " FROM Students WHERE FamilyId = ? OR ? = 0 ORDER BY LastName, FirstName", aFamilyId, aFamilyId).Rows
            list.Add(New Student(row))
        Next
        Return list
    End Function
End Class
