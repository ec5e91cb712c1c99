' A teacher, kept in the Teachers table.
Public Class Teacher
    Inherits KeyedItem(Of Teacher)
    Implements ContactGroup

    Public Enum TeacherStatus
        Active = 0
        Inactive = 1
        [New] = 2
        Deleted = 3
        ecActiveTeacher = 0
        ecInactiveTeacher = 1
        ecDeletedTeacher = 3
    End Enum

    Private Const Columns As String = "FirstName, LastName, Title, Status, Code, ItemName, Category, Contact, Manager, Address, Address2, City, Province, Postcode, HomePhone, MobilePhone, Email, EmailGreeting, Notes, Venue, ContractDateText, DateEntered, DateStarted, InspectionDate, DefaultBasicRate, IncreasedRate, LessonRate, GroupLessonRate, TotalAmount, PaidAmount, BackColor, ForeColor, Reference"
    Private Const Table As String = "CREATE TABLE IF NOT EXISTS Teachers (Id INTEGER PRIMARY KEY AUTOINCREMENT, FirstName TEXT, LastName TEXT, Title TEXT, Status INTEGER, Code TEXT, ItemName TEXT, Category TEXT, Contact TEXT, Manager TEXT, Address TEXT, Address2 TEXT, City TEXT, Province TEXT, Postcode TEXT, HomePhone TEXT, MobilePhone TEXT, Email TEXT, EmailGreeting TEXT, Notes TEXT, Venue TEXT, ContractDateText TEXT, DateEntered DATETIME, DateStarted DATETIME, InspectionDate DATETIME, DefaultBasicRate TEXT, IncreasedRate TEXT, LessonRate TEXT, GroupLessonRate TEXT, TotalAmount TEXT, PaidAmount TEXT, BackColor INTEGER, ForeColor INTEGER, Reference TEXT)"

    Private m_Id As Integer = -1
    Public FirstName As String = ""
    Public LastName As String = ""
    Public Title As String = ""
    Public Status As TeacherStatus = TeacherStatus.Active
    Public Code As String = ""
    Public ItemName As String = ""
    Public Category As String = ""
    Public Contact As String = ""
    Public Manager As String = ""
    Public Address As String = ""
    Public Address2 As String = ""
    Public City As String = ""
    Public Province As String = ""
    Public Postcode As String = ""
    Public HomePhone As String = ""
    Public MobilePhone As String = ""
    Public Email As String = ""
    Public EmailGreeting As String = ""
    Public Notes As String = ""
    Public Venue As String = ""
    Public ContractDateText As String = ""
    Public Reference As String = ""
    Public DateEntered As Date = Today
    Public DateStarted As Date
    Public InspectionDate As Date
    Public DefaultBasicRate As Decimal
    Public IncreasedRate As Decimal
    Public LessonRate As Decimal
    Public GroupLessonRate As Decimal
    Public TotalAmount As Decimal
    Public PaidAmount As Decimal
    Public BackColor As Color = Color.White
    Public ForeColor As Color = Color.Black
    Public Instruments As Object
    Public PrimaryInstrumentType As Object
    Public InstrumentTaught As Object

    Public Sub New()
        _isNew = True
        _isModified = True
    End Sub

    Private Sub New(ByVal row As DataRow)
        m_Id = CInt(row("Id"))
        FirstName = PeopleStore.Text(row("FirstName")) : LastName = PeopleStore.Text(row("LastName"))
        Title = PeopleStore.Text(row("Title")) : Status = CType(PeopleStore.Number(row("Status")), TeacherStatus)
        Code = PeopleStore.Text(row("Code")) : ItemName = PeopleStore.Text(row("ItemName"))
        Category = PeopleStore.Text(row("Category")) : Contact = PeopleStore.Text(row("Contact"))
        Manager = PeopleStore.Text(row("Manager")) : Address = PeopleStore.Text(row("Address"))
        Address2 = PeopleStore.Text(row("Address2")) : City = PeopleStore.Text(row("City"))
        Province = PeopleStore.Text(row("Province")) : Postcode = PeopleStore.Text(row("Postcode"))
        HomePhone = PeopleStore.Text(row("HomePhone")) : MobilePhone = PeopleStore.Text(row("MobilePhone"))
        Email = PeopleStore.Text(row("Email")) : EmailGreeting = PeopleStore.Text(row("EmailGreeting"))
        Notes = PeopleStore.Text(row("Notes")) : Venue = PeopleStore.Text(row("Venue"))
        ContractDateText = PeopleStore.Text(row("ContractDateText")) : Reference = PeopleStore.Text(row("Reference"))
        DateEntered = PeopleStore.Day(row("DateEntered")) : DateStarted = PeopleStore.Day(row("DateStarted"))
        InspectionDate = PeopleStore.Day(row("InspectionDate"))
        DefaultBasicRate = Amount(row("DefaultBasicRate")) : IncreasedRate = Amount(row("IncreasedRate"))
        LessonRate = Amount(row("LessonRate")) : GroupLessonRate = Amount(row("GroupLessonRate"))
        TotalAmount = Amount(row("TotalAmount")) : PaidAmount = Amount(row("PaidAmount"))
        BackColor = Color.FromArgb(PeopleStore.Number(row("BackColor")))
        ForeColor = Color.FromArgb(PeopleStore.Number(row("ForeColor")))
    End Sub

    Private Shared Function Amount(ByVal v As Object) As Decimal
        Dim s = PeopleStore.Text(v)
        Return If(s.Length = 0, 0D, Decimal.Parse(s, Globalization.CultureInfo.InvariantCulture))
    End Function

    Private Shared Function AmountText(ByVal d As Decimal) As String
        Return d.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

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

    Public ReadOnly Property EmployeeID As Integer
        Get
            Return m_Id
        End Get
    End Property

    Public ReadOnly Property FullName As String
        Get
            Return (FirstName & " " & LastName).Trim()
        End Get
    End Property

    Public ReadOnly Property DisplayName As String
        Get
            Return FullName
        End Get
    End Property

    ' Set from one text: the last word is the last name.
    Public Property Name As String
        Get
            Return FullName
        End Get
        Set(ByVal value As String)
            Dim s = If(value, "").Trim()
            Dim i = s.LastIndexOf(" "c)
            FirstName = If(i < 0, "", s.Substring(0, i).Trim())
            LastName = If(i < 0, s, s.Substring(i + 1))
        End Set
    End Property

    Public Property FName As String
        Get
            Return FirstName
        End Get
        Set(ByVal value As String)
            FirstName = value
        End Set
    End Property

    Public Property LName As String
        Get
            Return LastName
        End Get
        Set(ByVal value As String)
            LastName = value
        End Set
    End Property

    Public Property EmploymentStatus As TeacherStatus
        Get
            Return Status
        End Get
        Set(ByVal value As TeacherStatus)
            Status = value
        End Set
    End Property

    Public Property ActiveDeleted As TeacherStatus
        Get
            Return Status
        End Get
        Set(ByVal value As TeacherStatus)
            Status = value
        End Set
    End Property

    Public Property Address1 As String
        Get
            Return Address
        End Get
        Set(ByVal value As String)
            Address = value
        End Set
    End Property

    Public Property Town As String
        Get
            Return City
        End Get
        Set(ByVal value As String)
            City = value
        End Set
    End Property

    Public Property PostalCode As String
        Get
            Return Postcode
        End Get
        Set(ByVal value As String)
            Postcode = value
        End Set
    End Property

    Public Property Phone As String
        Get
            Return HomePhone
        End Get
        Set(ByVal value As String)
            HomePhone = value
        End Set
    End Property

    Public Property Phone1 As String
        Get
            Return HomePhone
        End Get
        Set(ByVal value As String)
            HomePhone = value
        End Set
    End Property

    Public ReadOnly Property PhoneNumber As String
        Get
            Return HomePhone
        End Get
    End Property

    Public Property Phone2 As String
        Get
            Return MobilePhone
        End Get
        Set(ByVal value As String)
            MobilePhone = value
        End Set
    End Property

    Public Property Memo As String
        Get
            Return Notes
        End Get
        Set(ByVal value As String)
            Notes = value
        End Set
    End Property

    Public Property RegisteredDate As Date
        Get
            Return DateEntered
        End Get
        Set(ByVal value As Date)
            DateEntered = value
        End Set
    End Property

    Public Property StartDate As Date
        Get
            Return DateStarted
        End Get
        Set(ByVal value As Date)
            DateStarted = value
        End Set
    End Property

    Public Property BackColour As Color
        Get
            Return BackColor
        End Get
        Set(ByVal value As Color)
            BackColor = value
        End Set
    End Property

    Public Property ScheduleBackColor As Color
        Get
            Return BackColor
        End Get
        Set(ByVal value As Color)
            BackColor = value
        End Set
    End Property

    Public Property ForeColour As Color
        Get
            Return ForeColor
        End Get
        Set(ByVal value As Color)
            ForeColor = value
        End Set
    End Property

    Public Property ScheduleForeColor As Color
        Get
            Return ForeColor
        End Get
        Set(ByVal value As Color)
            ForeColor = value
        End Set
    End Property

    Public ReadOnly Property TeacherName As String
        Get
            Return FullName
        End Get
    End Property

    Public ReadOnly Property StaffId As Integer
        Get
            Return m_Id
        End Get
    End Property

    Public ReadOnly Property Mobile As String
        Get
            Return MobilePhone
        End Get
    End Property

    Public ReadOnly Property BackgroundColor As Color
        Get
            Return BackColor
        End Get
    End Property

    Public ReadOnly Property TextColor As Color
        Get
            Return ForeColor
        End Get
    End Property

    ' What a lesson with this teacher costs the student (price) and the school (cost).
    Public ReadOnly Property Price As Decimal
        Get
            Return LessonRate
        End Get
    End Property

    Public ReadOnly Property DefaultPrice As Decimal
        Get
            Return LessonRate
        End Get
    End Property

    Public ReadOnly Property UsualPrice As Decimal
        Get
            Return LessonRate
        End Get
    End Property

    Public ReadOnly Property Cost As Decimal
        Get
            Return DefaultBasicRate
        End Get
    End Property

    Public ReadOnly Property DefaultCost As Decimal
        Get
            Return DefaultBasicRate
        End Get
    End Property

    Public ReadOnly Property UsualCost As Decimal
        Get
            Return DefaultBasicRate
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return FullName
    End Function

    ' A teacher needs a first and a last name.
    Public Shared Function HasRequiredFields(ByVal aTeacher As Teacher) As Boolean
        Return aTeacher IsNot Nothing AndAlso aTeacher.FirstName.Trim().Length > 0 AndAlso aTeacher.LastName.Trim().Length > 0
    End Function

    Public Function FilterByString(ByVal text As String) As Boolean
        If text Is Nothing OrElse text.Length = 0 Then Return True
        Dim s = text.ToUpperInvariant()
        Return FullName.ToUpperInvariant().Contains(s) OrElse HomePhone.Contains(text) OrElse MobilePhone.Contains(text) OrElse Email.ToUpperInvariant().Contains(s)
    End Function

    Public Sub Save(ByVal connection As String)
        If Not _isModified AndAlso Not _isNew AndAlso Not _isDeleted Then Exit Sub
        PeopleStore.Execute(connection, Table)
        If _isDeleted Then
            If m_Id > 0 Then PeopleStore.Execute(connection, "DELETE FROM Teachers WHERE Id = ?", m_Id)
        Else
            Dim values As New List(Of Object) From {FirstName, LastName, Title, CInt(Status), Code, ItemName, Category, Contact, Manager, Address, Address2, City, Province, Postcode, HomePhone, MobilePhone, Email, EmailGreeting, Notes, Venue, ContractDateText, DateEntered, DateStarted, InspectionDate,
                AmountText(DefaultBasicRate), AmountText(IncreasedRate), AmountText(LessonRate), AmountText(GroupLessonRate), AmountText(TotalAmount), AmountText(PaidAmount), BackColor.ToArgb(), ForeColor.ToArgb(), Reference}
            If _isNew Then
                m_Id = PeopleStore.Execute(connection, "INSERT INTO Teachers (" & Columns & ") VALUES (" & String.Join(", ", Enumerable.Repeat("?", values.Count)) & ")", values.ToArray())
            Else
                values.Add(m_Id)
                PeopleStore.Execute(connection, "UPDATE Teachers SET " & Columns.Replace(",", " = ?,") & " = ? WHERE Id = ?", values.ToArray())
            End If
        End If
        MarkClean()
    End Sub

    ' The teacher windows list the open file's teachers from its cache, so a deleted teacher
    ' leaves that list too.
    Public Sub Delete(ByVal connection As String)
        MarkDeleted()
        Save(connection)
        If AppContext.AppDatabase IsNot Nothing Then TryCast(AppContext.AppDatabase.DataCache.Teachers, TeacherCollection)?.Remove(Me)
    End Sub

    ' Whether a table of the file has rows naming this teacher.
    Private Function IsUsedIn(ByVal connection As String, ByVal tableName As String) As Boolean
        If PeopleStore.Query(connection, "SELECT name FROM sqlite_master WHERE type = 'table' AND name = ?", tableName).Rows.Count = 0 Then Return False
        Return PeopleStore.Query(connection, "SELECT TeacherId FROM " & tableName & " WHERE TeacherId = ?", m_Id).Rows.Count > 0
    End Function

    Public Function IsUsedByClasses(ByVal connection As String) As Boolean
        Return IsUsedIn(connection, "Classes")
    End Function

    Public Function IsUsedByMarks(ByVal connection As String) As Boolean
        Return IsUsedIn(connection, "Marks")
    End Function

    Public Shared Function LoadAll(ByVal connection As String) As List(Of Teacher)
        PeopleStore.Execute(connection, Table)
        Dim list As New List(Of Teacher)
        For Each row As DataRow In PeopleStore.Query(connection, "SELECT Id, " & Columns & " FROM Teachers ORDER BY LastName, FirstName").Rows
            list.Add(New Teacher(row))
        Next
        Return list
    End Function
End Class
