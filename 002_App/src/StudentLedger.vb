Imports System.Runtime.CompilerServices

' A student's charges on the family's invoices.
Public Class StudentLedger
    Private ReadOnly _studentId As Integer
    Private ReadOnly _student As Student

    Friend Sub New(ByVal student As Student)
        _studentId = student.Id
        _student = student
    End Sub

    Public Function JobIsActive() As Boolean
        Return _student.IsActive
    End Function

    Public Function JobIsOnHold() As Boolean
        Return _student.Status = Student.EnrollmentStatus.Inactive
    End Function

    ' The student's invoice lines of one kind kept in the file.
    Public Function CountCharges(ByVal connection As String, ByVal schoolYear As Object, ByVal kind As LedgerEntry.ChargeType) As Integer
        Return BillingStore.Load(connection, "BillLine", "StudentId", _studentId).Where(Function(r) CInt(If(r("EntryType"), -1)) = kind).Count()
    End Function

    Public Function cCreditCount(ByVal connection As String, ByVal documentType As Object, ByVal kind As LedgerEntry.ChargeType) As Integer
        Return CountCharges(connection, documentType, kind)
    End Function
End Class

Friend Module StudentBilling
    <Extension()>
    Public Function Ledger(ByVal student As Student) As StudentLedger
        Return New StudentLedger(student)
    End Function

    <Extension()>
    Public Function cLedger(ByVal student As Student) As StudentLedger
        Return New StudentLedger(student)
    End Function

    <Extension()>
    Public Sub LoadRentals(ByVal student As Student, ByVal connection As String, ByVal schoolYear As Object)
        student.Rentals = New PaymentTransaction(connection, student, schoolYear)
    End Sub

    <Extension()>
    Public Sub prFillRentals(ByVal student As Student, ByVal connection As String, ByVal code As Object)
        student.LoadRentals(connection, code)
    End Sub

    <Extension()>
    Public Function ctRentals(ByVal student As Student) As PaymentTransaction
        Return DirectCast(student.Rentals, PaymentTransaction)
    End Function

    ' Every rental of the student, the deleted ones too.
    <Extension()>
    Public Function LoadRentalRecords(ByVal student As Student, ByVal connection As String, ByVal code As Object, ByVal a As Object, ByVal b As Object, ByVal c As Object) As Object
        student.RentalRecords = New PaymentTransaction(connection, student, code, True)
        Return student.RentalRecords
    End Function

    ' The family's latest paid invoice, the payment the student was last billed under.
    <Extension()>
    Public Function cv_PayMethod(ByVal student As Student) As Invoice
        If student.Family Is Nothing Then Return Nothing
        Return student.Family.Transactions.Where(Function(i) i.IsPaid).OrderBy(Function(i) i.PaidDate).LastOrDefault()
    End Function
End Module
