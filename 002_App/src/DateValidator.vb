' The holiday list of the program (the data layer's EntryCollection).
Public Class DateValidator
    Inherits EntryCollection

    Public Sub New()
    End Sub

    Public Sub New(ByVal connectionString As String)
        MyBase.New(connectionString)
    End Sub

    Public Sub New(ByVal connectionString As String, ByVal lineId As Integer)
        MyBase.New(connectionString, lineId)
    End Sub

    ' Another holiday on the same day, other than exclude.
    Public Function GetByHolidayDate(ByVal day As Date, Optional ByVal exclude As Entry = Nothing) As Entry
        Return FindByDate(day, exclude)
    End Function

    ' Replaces the list with the holidays of the payroll year.
    Public Sub GetByPayrollYear(ByVal connectionString As String, ByVal payrollYear As Object)
        Clear()
        If payrollYear Is Nothing Then Return
        For Each item As Entry In New EntryCollection(connectionString)
            If item.PayrollYearId = payrollYear.Id Then Add(item)
        Next
    End Sub
End Class
