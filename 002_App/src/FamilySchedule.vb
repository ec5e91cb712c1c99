Imports System.Runtime.CompilerServices

' A family's lessons and registration charges as the payment manager reads them.
Public Class FamilySchedule
    Private ReadOnly _account As Account

    Friend Sub New(ByVal account As Account)
        _account = account
    End Sub

    Friend Function Lessons() As IEnumerable(Of BookCopy)
        Return _account.Students.SelectMany(Function(s) s.Lessons())
    End Function

    Private Function Registrations(ByVal paidOnly As Boolean) As IEnumerable(Of LedgerEntry)
        Return _account.Transactions.Where(Function(i) Not i.IsCancelled AndAlso (i.IsPaid OrElse Not paidOnly) AndAlso i.Entries IsNot Nothing) _
            .SelectMany(Function(i) i.Entries).Where(Function(e) e IsNot Nothing AndAlso Not e.IsDeleted AndAlso e.EntryType = LedgerEntry.ChargeType.Registration)
    End Function

    ' The paid lesson of the weekday (8: any day) paid furthest ahead.
    Public Function GetLastPayment(Optional ByVal day As Integer = 8) As AttendanceMark
        Return Lessons().OfType(Of AttendanceMark)().Where(Function(m) m.PaidTill <> Date.MinValue AndAlso (day >= 8 OrElse m.ClassDay = day)) _
            .OrderBy(Function(m) m.PaidTill).LastOrDefault()
    End Function

    Public Function HasRegistration(ByVal paidOnly As Boolean) As Boolean
        Return Registrations(paidOnly).Any()
    End Function

    Public Function IsRegistrationDue() As Boolean
        Return Not HasRegistration(True)
    End Function

    ' A student of the family registered before the period began.
    Public Function IsReturning() As Boolean
        Return _account.Students.Any(Function(s) s.RegisteredDate < AppContext.Codes.PeriodStart)
    End Function

    Public Function CountRegistrationsPaid(ByVal connection As String, ByVal schoolYear As Object) As Integer
        Return Registrations(True).Count()
    End Function

    Public Function IsActive() As Boolean
        Return _account.Students.Any(Function(s) s.IsActive)
    End Function

    ' Every active student has a running lesson.
    Public Function IsComplete() As Boolean
        Return _account.Students.Where(Function(s) s.IsActive).All(Function(s) s.Lessons().CountActive(True) > 0)
    End Function

    Public Function LessonCount() As Integer
        Return _account.Students.Sum(Function(s) s.Lessons().CountActive(True))
    End Function
End Class

Friend Module FamilyScheduleAccess
    <Extension()>
    Public Function Schedule(ByVal account As Account) As FamilySchedule
        Return New FamilySchedule(account)
    End Function

    <Extension()>
    Public Function Enrollment(ByVal account As Account) As FamilySchedule
        Return New FamilySchedule(account)
    End Function

    <Extension()>
    Public Function IsEnrollmentFee(ByVal account As Account, ByVal paidOnly As Boolean) As Boolean
        Return New FamilySchedule(account).HasRegistration(paidOnly)
    End Function

    <Extension()>
    Public Function Lessons(ByVal account As Account) As List(Of BookCopy)
        Return New FamilySchedule(account).Lessons().ToList()
    End Function
End Module
