' A payment, a scheduled charge or a deposit line of a family's account.
Public Class Contact
    Inherits BillingRecord(Of Contact)

    Public Enum DepositMonthScope
        None
        NotApplicable
        Current
        Previous
        Excluded
        Pending
        Refund
        Transfer
        Applied
        Expense
        Income
        All
        Custom
        SingleMonth
        Period
    End Enum

    Public Amount As Decimal
    Public paymentMethod As Global.App.DepositMonthScope
    Public Scope As DepositMonthScope
    Public Status As DepositMonthScope
    Public PaidOn As Date
    Public DueDate As Date
    Public CreatedOn As Date = Today
    Public Account As Object
    Public creator As Object
    Public Invoice As Invoice
    Public Selection As BatchFormSelection
    Public Batch As BatchFormSelection
    Public Payment As Contact
    Public PayerId As Integer
    Public Reference As String = ""
    Public CheckNumber As String = ""
    Public Description As String = ""
    Public Memo As String = ""
    Public AppliesTo As String = ""
    Public BankName As String = ""
    Public Editable As Boolean = True
    Public IsRecorded As Boolean
    Public IsPosted As Boolean
    Public IsPaid As Boolean
    Public IsCancelled As Boolean
    Protected EndOn As Date
    Protected CodeText As String = ""
    Private _paymentId As Integer
    Private _invoiceId As Integer
    Private _accountId As Integer

    Public ReadOnly Property Id As Integer
        Get
            Return _id
        End Get
    End Property

    Public Property customer As Object
        Get
            Return Account
        End Get
        Set(ByVal value As Object)
            Account = value
        End Set
    End Property

    Public Property paymentDate As Date
        Get
            Return PaidOn
        End Get
        Set(ByVal value As Date)
            PaidOn = value
        End Set
    End Property

    Public Property TransactionDate As Date
        Get
            Return PaidOn
        End Get
        Set(ByVal value As Date)
            PaidOn = value
        End Set
    End Property

    Public ReadOnly Property EntryDate As Date
        Get
            Return PaidOn
        End Get
    End Property

    Public Property chequeReference As String
        Get
            Return Reference
        End Get
        Set(ByVal value As String)
            Reference = value
        End Set
    End Property

    Public Property Deposit As BatchFormSelection
        Get
            Return Batch
        End Get
        Set(ByVal value As BatchFormSelection)
            Batch = value
        End Set
    End Property

    Public Property IsVoided As Boolean
        Get
            Return IsCancelled
        End Get
        Set(ByVal value As Boolean)
            IsCancelled = value
        End Set
    End Property

    Public ReadOnly Property IsCleared As Boolean
        Get
            Return IsRecorded AndAlso Not IsCancelled
        End Get
    End Property

    Public ReadOnly Property IsOverdue As Boolean
        Get
            Return Not IsPaid AndAlso Not IsCancelled AndAlso Scope <> DepositMonthScope.NotApplicable AndAlso DueDate <> Date.MinValue AndAlso DueDate < Today
        End Get
    End Property

    Friend ReadOnly Property InvoiceId As Integer
        Get
            Return If(Invoice Is Nothing, _invoiceId, Invoice.Id)
        End Get
    End Property

    Public ReadOnly Property PaymentId As Integer
        Get
            Return If(Payment Is Nothing, _paymentId, Payment.Id)
        End Get
    End Property

    Public ReadOnly Property AccountId As Integer
        Get
            Return If(Account Is Nothing, _accountId, BillingStore.IdOf(Account))
        End Get
    End Property

    Public ReadOnly Property AccountName As String
        Get
            Return If(Account Is Nothing, "", CStr(Account.Name))
        End Get
    End Property

    Public ReadOnly Property MonthName As String
        Get
            Return DueDate.ToString("MMMM yyyy")
        End Get
    End Property

    Public ReadOnly Property PeriodName As String
        Get
            Return "Q" & ((DueDate.Month - 1) \ 3 + 1) & " " & DueDate.Year
        End Get
    End Property

    Public Sub Commit(ByVal connection As String)
        If _isDeleted Then
            If Not _isNew Then BillingStore.Delete(connection, "BillPayment", "Id", _id)
            If Invoice IsNot Nothing Then Invoice.Payments.Remove(Me)
            Return
        End If
        Dim batchId As Integer = If(Batch IsNot Nothing, Batch.Id, If(Selection IsNot Nothing, Selection.Id, 0))
        Saved(BillingStore.Save(connection, "BillPayment", _id,
            {"InvoiceId", "AccountId", "PayerId", "BatchId", "Amount", "Method", "Status", "Scope", "Kind", "PaidOn", "DueDate", "EndDate", "CreatedOn", "Code", "Reference", "CheckNumber", "Description", "Memo", "IsCancelled", "IsRecorded", "IsPosted", "IsPaid", "IsOpen"},
            {If(Invoice Is Nothing, 0, Invoice.Id), AccountId, PayerId, batchId, Amount, CInt(paymentMethod), CInt(Status), CInt(Scope), KindCode, PaidOn, DueDate, EndOn, CreatedOn, CodeText, Reference, CheckNumber, Description, Memo, IsCancelled, IsRecorded, IsPosted, IsPaid, OpenFlag}))
        If Invoice IsNot Nothing AndAlso Not Invoice.Payments.Contains(Me) Then Invoice.Payments.AddItem(Me)
    End Sub

    Public Sub Update(ByVal connection As String)
        Commit(connection)
    End Sub

    Protected Overridable ReadOnly Property KindCode As Integer
        Get
            Return 0
        End Get
    End Property

    Protected Overridable ReadOnly Property OpenFlag As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overridable Sub ReadExtra(ByVal r As Dictionary(Of String, Object))
    End Sub

    Friend Shared Function FromRow(ByVal r As Dictionary(Of String, Object), Optional ByVal p As Contact = Nothing) As Contact
        If p Is Nothing Then p = New Contact
        With p
            ._id = CInt(r("Id")) : ._isNew = False
            ._accountId = CInt(If(r("AccountId"), 0))
            ._invoiceId = CInt(If(r("InvoiceId"), 0))
            .PayerId = CInt(If(r("PayerId"), 0))
            .Amount = CDec(If(r("Amount"), 0))
            .paymentMethod = CType(CInt(If(r("Method"), 0)), Global.App.DepositMonthScope)
            .Status = CType(CInt(If(r("Status"), 0)), DepositMonthScope)
            .Scope = CType(CInt(If(r("Scope"), 0)), DepositMonthScope)
            .PaidOn = CDate(If(r("PaidOn"), Date.MinValue))
            .DueDate = CDate(If(r("DueDate"), Date.MinValue))
            .EndOn = CDate(If(r("EndDate"), Date.MinValue)) : .CodeText = CStr(If(r("Code"), ""))
            .CreatedOn = CDate(If(r("CreatedOn"), Date.MinValue))
            .Reference = CStr(If(r("Reference"), "")) : .CheckNumber = CStr(If(r("CheckNumber"), ""))
            .Description = CStr(If(r("Description"), "")) : .Memo = CStr(If(r("Memo"), ""))
            .IsCancelled = CBool(If(r("IsCancelled"), False)) : .IsRecorded = CBool(If(r("IsRecorded"), False))
            .IsPosted = CBool(If(r("IsPosted"), False)) : .IsPaid = CBool(If(r("IsPaid"), False))
            .ReadExtra(r)
        End With
        Return p
    End Function

    ' Card brand from the number's prefix.
    Public Shared Function FormatCode(ByVal number As String) As String
        Dim n As String = Digits(number)
        If n.Length = 0 Then Return ""
        If n.StartsWith("4") Then Return "Visa"
        If n.StartsWith("34") OrElse n.StartsWith("37") Then Return "American Express"
        If n.Length >= 2 AndAlso CInt(n.Substring(0, 2)) >= 51 AndAlso CInt(n.Substring(0, 2)) <= 55 Then Return "MasterCard"
        If n.StartsWith("6011") OrElse n.StartsWith("65") Then Return "Discover"
        Return ""
    End Function

    ' Luhn check of a 13 to 19 digit card number.
    Public Shared Function IsCreditCardValid(ByVal number As String) As Boolean
        Dim n As String = Digits(number)
        If n.Length < 13 OrElse n.Length > 19 Then Return False
        Dim sum As Integer = 0
        For i = 0 To n.Length - 1
            Dim d As Integer = AscW(n(n.Length - 1 - i)) - 48
            If i Mod 2 = 1 Then d *= 2 : If d > 9 Then d -= 9
            sum += d
        Next
        Return sum Mod 10 = 0
    End Function

    ' MM/YY, this month or later.
    Public Shared Function IsCreditCardExpiryValid(ByVal expiry As String) As Boolean
        Dim n As String = Digits(expiry)
        If n.Length <> 4 Then Return False
        Dim m As Integer = CInt(n.Substring(0, 2)), y As Integer = 2000 + CInt(n.Substring(2, 2))
        If m < 1 OrElse m > 12 Then Return False
        Return New Date(y, m, 1).AddMonths(1) > Today
    End Function

    Public Shared Function GetMaskedCreditCardNumber(ByVal number As Object) As String
        Dim n As String = Digits(If(number, "").ToString())
        If n.Length <= 4 Then Return n
        Return New String("*"c, n.Length - 4) & n.Substring(n.Length - 4)
    End Function

    Public Shared Function MaskExpiry(ByVal expiry As Object) As String
        Dim n As String = Digits(If(expiry, "").ToString())
        If n.Length <> 4 Then Return n
        Return n.Substring(0, 2) & "/" & n.Substring(2)
    End Function

    Public Shared Function IsValidCheckNumber(ByVal number As String) As Boolean
        Return number IsNot Nothing AndAlso number.Length > 0 AndAlso number.Length <= 10 AndAlso number.All(AddressOf Char.IsLetterOrDigit)
    End Function

    Public Shared Function IsValidCode(ByVal code As String) As Boolean
        Return IsValidCheckNumber(code)
    End Function

    Public Shared Function IsValidNumber(ByVal number As Object) As Boolean
        Return IsNumeric(number) AndAlso CLng(number) > 0
    End Function

    Public Shared Function IsValidKey(ByVal key As Object) As Boolean
        Return key IsNot Nothing AndAlso key.ToString().Trim().Length > 0
    End Function

    Public Shared Function GetDisplayName(ByVal key As Object) As String
        Return key.ToString().Trim()
    End Function

    Public Shared Function GetNumberText(ByVal number As Object) As String
        Return CLng(number).ToString("000000")
    End Function

    Public Shared Function StatusText(ByVal status As DepositMonthScope, ByVal shortText As Boolean) As String
        Dim s As String = status.ToString()
        Return If(shortText, s.Substring(0, Math.Min(3, s.Length)), s)
    End Function

    Private Shared Function Digits(ByVal text As String) As String
        If text Is Nothing Then Return ""
        Return New String(text.Where(AddressOf Char.IsDigit).ToArray())
    End Function
End Class
