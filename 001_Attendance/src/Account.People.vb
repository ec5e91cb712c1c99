' The family side of an account: its students, contacts and the details the App's family forms show.
Partial Public Class Account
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
            Return Id22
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

    Public FatherFirstName As String = ""
    Public MotherFirstName As String = ""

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
