' An instrument rented to a student: its dates, its price and the notes on it.
Public Class RentalItem
    Inherits BillingRecord(Of RentalItem)

    Public Student As Student
    Public Sport As String = ""
    Public RentalDate As Date
    Public PaymentDate As Date
    Public EndDate As Date
    Public Total As Decimal
    Public Notes As String = ""
    Private _studentId As Integer

    Public ReadOnly Property Id As Integer
        Get
            Return _id
        End Get
    End Property

    Public ReadOnly Property IsActive As Boolean
        Get
            Return Not _isDeleted
        End Get
    End Property

    Public ReadOnly Property Instrument As String
        Get
            Return Sport
        End Get
    End Property

    Public ReadOnly Property cCourseDescription As String
        Get
            Return Sport
        End Get
    End Property

    Public Property EffectiveDate As Date
        Get
            Return RentalDate
        End Get
        Set(ByVal value As Date)
            RentalDate = value
        End Set
    End Property

    Public ReadOnly Property cFirstLessonDate As Date
        Get
            Return RentalDate
        End Get
    End Property

    Public ReadOnly Property cLastLessonDate As Date
        Get
            Return EndDate
        End Get
    End Property

    Public Property Price As Decimal
        Get
            Return Total
        End Get
        Set(ByVal value As Decimal)
            Total = value
        End Set
    End Property

    Public ReadOnly Property Amount As Decimal
        Get
            Return Total
        End Get
    End Property

    Public ReadOnly Property cRate As Decimal
        Get
            Return Total
        End Get
    End Property

    Public ReadOnly Property cStudent As Student
        Get
            Return Student
        End Get
    End Property

    Public ReadOnly Property caCustomerNotes As String
        Get
            Return Notes
        End Get
    End Property

    Public ReadOnly Property StudentId As Integer
        Get
            Return If(Student Is Nothing, _studentId, Student.Id)
        End Get
    End Property

    ' Writes the rental; a deleted one stays in the file marked deleted.
    Public Sub SaveItem(ByVal connection As String)
        Saved(BillingStore.Save(connection, "BillRental", _id,
            {"StudentId", "Instrument", "RentalDate", "PaymentDate", "EffectiveDate", "EndDate", "Total", "Notes", "IsDeleted"},
            {StudentId, Sport, RentalDate, PaymentDate, RentalDate, EndDate, Total, Notes, _isDeleted}))
    End Sub

    Friend Shared Function FromRow(ByVal r As Dictionary(Of String, Object), ByVal student As Student) As RentalItem
        Dim item As New RentalItem With {.Student = student, ._studentId = CInt(If(r("StudentId"), 0))}
        With item
            ._id = CInt(r("Id")) : ._isNew = False
            .Sport = CStr(If(r("Instrument"), ""))
            .RentalDate = CDate(If(r("RentalDate"), Date.MinValue))
            .PaymentDate = CDate(If(r("PaymentDate"), Date.MinValue))
            .EndDate = CDate(If(r("EndDate"), Date.MinValue))
            .Total = CDec(If(r("Total"), 0))
            .Notes = CStr(If(r("Notes"), ""))
            ._isDeleted = CBool(If(r("IsDeleted"), False))
        End With
        Return item
    End Function
End Class
