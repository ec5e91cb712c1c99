' The family side of an account: its students, contacts and the details the App's family forms show.
Partial Public Class Account
    Implements ContactGroup

    Public Enum SelectionCode As Byte
        None
    End Enum

    Public Class StudentList
        Inherits List(Of Student)

        Public Overloads Function Find(ByVal code As String, ByVal itemName As String) As Student
            For Each s As Student In Me
                If s.Code = code AndAlso s.ItemName = itemName Then Return s
            Next
            Return Nothing
        End Function
    End Class

    Public ReadOnly Students As New StudentList
    Public Name As String = ""
    Public TypeName As String = ""
    Public Code As String = ""
    Public CodeValue As String = ""
    Public ItemName As String = ""
    Public Category As String = ""
    Public CategoryCode As SelectionCode
    Public CategoryText As String = ""
    Public SubCategory As String = ""
    Public Period As SelectionCode
    Public Address As String = ""
    Public HomeAddress As String = ""
    Public City As String = ""
    Public State As String = ""
    Public ZipCode As String = ""
    Public Contact As String = ""
    Public Manager As String = ""
    Public Memo As String = ""
    Public Notes2 As String = ""
    Public Remark As String = ""
    Public Phone As String = ""
    Public PhoneNumber As String = ""
    Public SecondPhoneNumber As String = ""
    Public Telephone As String = ""
    Public AlternateTelephone As String = ""
    Public EmergencyTelephone As String = ""
    Public Fax As String = ""
    Public Email As String = ""
    Public EmailValue As String = ""
    Public FamilyUrlPage As String = ""
    Public FamilyAnniversary As String = ""
    Public Allergies As String = ""
    Public AllergyNotes As String = ""
    Public DietRestriction As String = ""
    Public DietColor As String = ""
    Public LifeColor As String = ""
    Public LifeNotes As String = ""
    Public NursingCondition As String = ""
    Public OtherRelationship As String = ""
    Public Shepherd As String = ""
    Public CheckIn As String = ""
    Public Checkout As String = ""
    Public Amount As String = ""
    Public Amount2 As String = ""
    Public Discount As String = ""
    Public DiscountAmount As String = ""
    Public Price As String = ""
    Public Quantity As String = ""
    Public MinValue As String = ""
    Public MaxValue As String = ""
    Public DateText As String = ""
    Public EndDate As String = ""
    Public DateCreated As Date
    Public Parent1Name As String = ""
    Public Parent2Name As String = ""
    Public Country As String = ""
    Public FirstCode As String = ""
    Public FirstItemName As String = ""
    Public FirstPartner As String = ""
    Public FirstStartText As String = ""
    Public FirstEndText As String = ""
    Public SecondCode As String = ""
    Public SecondItemName As String = ""
    Public SecondPartner As String = ""
    Public SecondStartText As String = ""
    Public SecondEndText As String = ""
    Public ThirdCode As String = ""
    Public ThirdItemName As String = ""
    Public ThirdPartner As String = ""
    Public ThirdStartText As String = ""
    Public ThirdEndText As String = ""

    Public ReadOnly Property Id As Integer
        Get
            Return PrimaryKey
        End Get
    End Property

    Public Property CreatedDate As Date
        Get
            Return DateCreated
        End Get
        Set(ByVal value As Date)
            DateCreated = value
        End Set
    End Property

    Public Property RegisteredDate As Date
        Get
            Return DateCreated
        End Get
        Set(ByVal value As Date)
            DateCreated = value
        End Set
    End Property

    Public ReadOnly Property Items As StudentList
        Get
            Return Students
        End Get
    End Property

    Public ReadOnly Property MonthList As StudentList
        Get
            Return Students
        End Get
    End Property

    Public ReadOnly Property FatherFirstName As String
        Get
            Return Parent1Name
        End Get
    End Property

    Public ReadOnly Property MotherFirstName As String
        Get
            Return Parent2Name
        End Get
    End Property

    Public ReadOnly Property ParentName(Optional ByVal index As Integer = 1) As String
        Get
            Return If(index = 2, Parent2Name, Parent1Name)
        End Get
    End Property

    Public ReadOnly Property Parent1 As String
        Get
            Return Parent1Name
        End Get
    End Property

    Public ReadOnly Property Parent2 As String
        Get
            Return Parent2Name
        End Get
    End Property

    Public ReadOnly Property ParentName1 As String
        Get
            Return Parent1Name
        End Get
    End Property

    Public ReadOnly Property ParentName2 As String
        Get
            Return Parent2Name
        End Get
    End Property

    Public ReadOnly Property PrimaryName As String
        Get
            Return Parent1Name
        End Get
    End Property

    Public ReadOnly Property SecondaryName As String
        Get
            Return Parent2Name
        End Get
    End Property

    Public ReadOnly Property AlternateName As String
        Get
            Return Contact
        End Get
    End Property

    ' The first phone number is the home phone, the second the mobile.
    Public ReadOnly Property HomePhone As String
        Get
            Return PhoneNumber
        End Get
    End Property

    Public ReadOnly Property Phone1 As String
        Get
            Return PhoneNumber
        End Get
    End Property

    Public ReadOnly Property Parent1Phone As String
        Get
            Return PhoneNumber
        End Get
    End Property

    Public ReadOnly Property cPhone As String
        Get
            Return PhoneNumber
        End Get
    End Property

    Public ReadOnly Property MobilePhone As String
        Get
            Return SecondPhoneNumber
        End Get
    End Property

    Public ReadOnly Property Mobile As String
        Get
            Return SecondPhoneNumber
        End Get
    End Property

    Public ReadOnly Property Phone2 As String
        Get
            Return SecondPhoneNumber
        End Get
    End Property

    Public ReadOnly Property Parent2Phone As String
        Get
            Return SecondPhoneNumber
        End Get
    End Property

    Public ReadOnly Property cOtherPhone As String
        Get
            Return SecondPhoneNumber
        End Get
    End Property

    Public ReadOnly Property WorkPhone As String
        Get
            Return AlternateTelephone
        End Get
    End Property

    Public ReadOnly Property Street As String
        Get
            Return Address
        End Get
    End Property

    Public ReadOnly Property PostalCode As String
        Get
            Return ZipCode
        End Get
    End Property

    Public ReadOnly Property Region As String
        Get
            Return State
        End Get
    End Property

    Public ReadOnly Property AccountId As Integer
        Get
            Return Id
        End Get
    End Property

    Public ReadOnly Property Number As Integer
        Get
            Return Id
        End Get
    End Property

    Public ReadOnly Property cStudents As StudentList
        Get
            Return Students
        End Get
    End Property

    ' The family name, else the account holder's name.
    Public ReadOnly Property DisplayName As String
        Get
            Return If(Name.Length > 0, Name, FullName)
        End Get
    End Property

    Public Function GetDisplayName(ByVal withCode As Boolean) As String
        Return If(withCode AndAlso Code.Length > 0, Code & " " & DisplayName, DisplayName)
    End Function

    Public Function FormatName(ByVal withCode As Boolean) As String
        Return GetDisplayName(withCode)
    End Function

    Public Function GetCustAbbr(ByVal withCode As Boolean) As String
        Return GetDisplayName(withCode)
    End Function

    ' 1: the code, 2: the name.
    Public Function GetDisplayText(ByVal part As Byte) As String
        Return If(part = 1, Code, DisplayName)
    End Function

    ' 1: the name, 2: the code.
    Public Function GetField(ByVal part As Integer) As String
        Return If(part = 2, Code, DisplayName)
    End Function

    Public Function MatchesName(ByVal text As String, ByVal ignoreCase As Boolean) As Boolean
        Return Contains(DisplayName, text, ignoreCase) OrElse MatchesParentName(text, ignoreCase) OrElse MatchesChildName(text, ignoreCase)
    End Function

    ' Every word of the text is in the name or the code.
    Public Function MatchesPhrases(ByVal text As String, ByVal ignoreCase As Boolean) As Boolean
        For Each w In text.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If Not Contains(DisplayName, w, ignoreCase) AndAlso Not Contains(Code, w, ignoreCase) Then Return False
        Next
        Return True
    End Function

    Public Sub AddStudent(ByVal aStudent As Student)
        If aStudent Is Nothing OrElse Students.Contains(aStudent) Then Exit Sub
        Students.Add(aStudent)
        aStudent.Family = Me
    End Sub

    Public Sub Add(ByVal aStudent As Student)
        AddStudent(aStudent)
    End Sub

    Public Sub RemoveStudent(ByVal aStudent As Student)
        Students.Remove(aStudent)
    End Sub

    Public Function GetStudentNames() As String
        Return String.Join(", ", Students.Select(Function(s) s.Name))
    End Function

    ' The family's students from the file.
    Public Sub LoadDetails(ByVal connection As String, ParamArray unused() As Object)
        Students.Clear()
        If Id <= 0 Then Exit Sub
        For Each s In Student.LoadAll(connection, Id)
            AddStudent(s)
        Next
    End Sub

    ' The first free student slot (1 to 3); 4 when all three are taken.
    Public Function GetStage() As Byte
        If FirstCode.Length = 0 AndAlso FirstItemName.Length = 0 Then Return 1
        If SecondCode.Length = 0 AndAlso SecondItemName.Length = 0 Then Return 2
        If ThirdCode.Length = 0 AndAlso ThirdItemName.Length = 0 Then Return 3
        Return 4
    End Function


    Public Function MatchesChildName(ByVal text As String, ByVal ignoreCase As Boolean) As Boolean
        For Each s As Student In Students
            If Contains(s.Name, text, ignoreCase) Then Return True
        Next
        Return False
    End Function

    Public Function MatchesParentName(ByVal text As String, ByVal ignoreCase As Boolean) As Boolean
        Return Contains(Name, text, ignoreCase) OrElse Contains(Contact, text, ignoreCase) OrElse Contains(FatherFirstName, text, ignoreCase) OrElse Contains(MotherFirstName, text, ignoreCase)
    End Function

    Private Shared Function Contains(ByVal value As String, ByVal text As String, ByVal ignoreCase As Boolean) As Boolean
        Return value.IndexOf(text, If(ignoreCase, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)) >= 0
    End Function

    Public Function HasConflict(ByVal aCode As String, ByVal aItemName As String) As Boolean
        Return (FirstCode = aCode AndAlso FirstItemName = aItemName) OrElse (SecondCode = aCode AndAlso SecondItemName = aItemName) _
            OrElse (ThirdCode = aCode AndAlso ThirdItemName = aItemName)
    End Function
End Class
