' One line of an invoice: a charge for a student, the price of one, its quantity, its two rates and
' what the line comes to.
Public Class LedgerEntry
    Inherits BillingRecord(Of LedgerEntry)

    Public Enum ChargeType
        Account
        Adjustment
        Book
        Deposit
        FallTuition
        Lesson
        Misc
        Note
        OpeningBalance
        Prepaid
        PrepaidLesson
        PrepaidMonth
        PrepaidYear
        Registration
        Rental
        SpringTuition
        Tuition
        NotYetAttended = Lesson
    End Enum

    Public EntryType As ChargeType
    Public EntryDate As Date
    ' The price of one lesson, book, month or fee; the quantity multiplies it.
    Public UnitPrice As Decimal
    Public Quantity As Byte = 1
    Public Student As Object
    Public Meeting As Object
    Public IsTax1 As Boolean
    Public IsTax2 As Boolean
    Public Tax1Rate As Decimal
    Public Tax2Rate As Decimal
    Public HasMisc As Boolean
    Public IsYearly As Boolean
    Public IsMultiSpan As Boolean
    Public IsGroupLesson As Boolean
    Public IsFixed As Boolean
    Public IsAttended As Boolean
    Public AutoRemind As Boolean
    Public AutoInvoice As Boolean
    Private _invoice As Invoice
    Private _accountId As Integer
    Private _studentId As Integer

    Public Property Invoice As Invoice
        Get
            Return _invoice
        End Get
        Set(ByVal value As Invoice)
            _invoice = value
            If value IsNot Nothing Then _accountId = value.AccountId
        End Set
    End Property

    Public Sub SetInvoice(ByVal inv As Invoice)
        CopyBillingState(inv)
    End Sub

    ' Takes the invoice's account and tax rates.
    Public Sub CopyBillingState(ByVal inv As Invoice)
        Invoice = inv
        If inv Is Nothing Then Return
        Tax1Rate = inv.Tax1Rate
        Tax2Rate = inv.Tax2Rate
    End Sub

    Public ReadOnly Property Id As Integer
        Get
            Return _id
        End Get
    End Property

    Public ReadOnly Property DetailId As Integer
        Get
            Return _id
        End Get
    End Property

    Public ReadOnly Property TransactionId As Integer
        Get
            Return If(_invoice Is Nothing, 0, _invoice.Id)
        End Get
    End Property

    Public Property AccountId As Integer
        Get
            If _accountId = 0 AndAlso _invoice IsNot Nothing Then Return _invoice.AccountId
            Return _accountId
        End Get
        Set(ByVal value As Integer)
            _accountId = value
        End Set
    End Property

    Public ReadOnly Property StudentId As Integer
        Get
            Return If(Student Is Nothing, _studentId, BillingStore.IdOf(Student))
        End Get
    End Property

    ' The line before its rates: the price of one times the quantity.
    Public ReadOnly Property Fee As Decimal
        Get
            Return Math.Round(UnitPrice * Quantity, 2)
        End Get
    End Property

    ' The first tax on the line (the editor's and the invoice's first tax total).
    Public ReadOnly Property Tax1 As Decimal
        Get
            Return If(IsTax1, Math.Round(Fee * Tax1Rate, 2), 0D)
        End Get
    End Property

    ' The line's discount: its second rate on the fee, below zero where the rate is (the account's discounts).
    Public ReadOnly Property Discount As Decimal
        Get
            Return If(IsTax2, Math.Round(Fee * Tax2Rate, 2), 0D)
        End Get
    End Property

    ' What the line comes to: its fee with its tax and discount; a note comes to nothing. The editor
    ' totals it and the invoice bills it. Setting it keeps the quantity and rates and prices one to
    ' match: FeeSummaryForm sets 40 on a new line of one, then a quantity of 2, and the line comes to 80.
    Public Property Amount As Decimal
        Get
            If EntryType = ChargeType.Note Then Return 0D
            Return Fee + Tax1 + Discount
        End Get
        Set(ByVal value As Decimal)
            Dim perOne As Decimal = Math.Max(1, CInt(Quantity)) * (1D + If(IsTax1, Tax1Rate, 0D) + If(IsTax2, Tax2Rate, 0D))
            UnitPrice = If(perOne = 0D, value, value / perOne)
        End Set
    End Property

    Public ReadOnly Property LineTotal As Decimal
        Get
            Return Amount
        End Get
    End Property

    ' What is still owed on the line once the invoice's payments are spread over its lines in order.
    Public ReadOnly Property LineBalance As Decimal
        Get
            If _invoice Is Nothing Then Return LineTotal
            Return _invoice.BalanceOf(Me)
        End Get
    End Property

    Public Property PrimaryFlag As Boolean
        Get
            Return IsTax1
        End Get
        Set(ByVal value As Boolean)
            IsTax1 = value
        End Set
    End Property

    Public Property SecondaryFlag As Boolean
        Get
            Return IsTax2
        End Get
        Set(ByVal value As Boolean)
            IsTax2 = value
        End Set
    End Property

    ' LessonForm's price of a lesson.
    Public Property Price As Decimal
        Get
            Return UnitPrice
        End Get
        Set(ByVal value As Decimal)
            UnitPrice = value
        End Set
    End Property

    ' StudentBillingForm's rate of one lesson, book or rental.
    Public Property cCurrentRate As Decimal
        Get
            Return UnitPrice
        End Get
        Set(ByVal value As Decimal)
            UnitPrice = value
        End Set
    End Property

    ' PrepaidBillingForm's rate cell: its multiplier goes in Duration, and the line comes to both.
    Public Property TotalAmount As Decimal
        Get
            Return UnitPrice
        End Get
        Set(ByVal value As Decimal)
            UnitPrice = value
        End Set
    End Property

    Public Property LessonCount As Byte
        Get
            Return Quantity
        End Get
        Set(ByVal value As Byte)
            Quantity = value
        End Set
    End Property

    Public Property cCreditsBooked As Byte
        Get
            Return Quantity
        End Get
        Set(ByVal value As Byte)
            Quantity = value
        End Set
    End Property

    Public Property Duration As Byte
        Get
            Return Quantity
        End Get
        Set(ByVal value As Byte)
            Quantity = value
        End Set
    End Property

    Public Property cCategory As ChargeType
        Get
            Return EntryType
        End Get
        Set(ByVal value As ChargeType)
            EntryType = value
        End Set
    End Property

    Public Property cStudent As Object
        Get
            Return Student
        End Get
        Set(ByVal value As Object)
            Student = value
        End Set
    End Property

    Public Property LessonRecord As Object
        Get
            Return Meeting
        End Get
        Set(ByVal value As Object)
            Meeting = value
        End Set
    End Property

    Public Property cCreditDate As Date
        Get
            Return EntryDate
        End Get
        Set(ByVal value As Date)
            EntryDate = value
        End Set
    End Property

    Public Property ItemDate As Date
        Get
            Return EntryDate
        End Get
        Set(ByVal value As Date)
            EntryDate = value
        End Set
    End Property

    Public ReadOnly Property StartDate As Date
        Get
            Return EntryDate
        End Get
    End Property

    Friend Sub Commit(ByVal connection As String, ByVal invoiceId As Integer)
        If _isDeleted Then
            If Not _isNew Then BillingStore.Delete(connection, "BillLine", "Id", _id)
            Return
        End If
        Dim flags As Integer = If(HasMisc, 1, 0) Or If(IsYearly, 2, 0) Or If(IsMultiSpan, 4, 0) Or If(IsGroupLesson, 8, 0) Or If(IsFixed, 16, 0) Or If(IsAttended, 32, 0) Or If(AutoRemind, 64, 0) Or If(AutoInvoice, 128, 0)
        Saved(BillingStore.Save(connection, "BillLine", _id,
            {"InvoiceId", "AccountId", "StudentId", "EntryType", "EntryDate", "UnitPrice", "Quantity", "IsTax1", "IsTax2", "Tax1Rate", "Tax2Rate", "Flags"},
            {invoiceId, AccountId, StudentId, CInt(EntryType), EntryDate, UnitPrice, CInt(Quantity), IsTax1, IsTax2, Tax1Rate, Tax2Rate, flags}))
    End Sub

    Friend Shared Function FromRow(ByVal row As Dictionary(Of String, Object)) As LedgerEntry
        Dim e As New LedgerEntry
        With e
            ._id = CInt(row("Id")) : ._isNew = False
            ._accountId = CInt(If(row("AccountId"), 0)) : ._studentId = CInt(If(row("StudentId"), 0))
            .EntryType = CType(CInt(If(row("EntryType"), 0)), ChargeType)
            .EntryDate = CDate(If(row("EntryDate"), Date.MinValue))
            .UnitPrice = CDec(If(row("UnitPrice"), 0))
            .Quantity = CByte(If(row("Quantity"), 1))
            .IsTax1 = CBool(If(row("IsTax1"), False)) : .IsTax2 = CBool(If(row("IsTax2"), False))
            .Tax1Rate = CDec(If(row("Tax1Rate"), 0)) : .Tax2Rate = CDec(If(row("Tax2Rate"), 0))
            Dim f As Integer = CInt(If(row("Flags"), 0))
            .HasMisc = (f And 1) <> 0 : .IsYearly = (f And 2) <> 0 : .IsMultiSpan = (f And 4) <> 0 : .IsGroupLesson = (f And 8) <> 0
            .IsFixed = (f And 16) <> 0 : .IsAttended = (f And 32) <> 0 : .AutoRemind = (f And 64) <> 0 : .AutoInvoice = (f And 128) <> 0
        End With
        Return e
    End Function
End Class
