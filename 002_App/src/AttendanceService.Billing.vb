' The families of the service's students as the billing screens' account lists.
Partial Public Class AttendanceService
    Public Function CreateBatchFilter() As BatchFormFilter
        Dim f As New BatchFormFilter
        For Each a As Account In GetFamilies()
            f.AddItem(a)
        Next
        Return f
    End Function

    Public Function GetItemProvider() As BatchFormFilter
        Return CreateBatchFilter()
    End Function

    Public Sub Reset()
        Clear()
    End Sub

    Public Sub Fill()
        Reload()
    End Sub

    Public Sub LoadLessons()
        Reload()
    End Sub

    Public Function GetFormFilter() As BatchFormFilter
        Return CreateBatchFilter()
    End Function

    ' Gives each family its payments.
    Public Sub LoadPayments()
        Dim connection As String = AppContext.AppDatabase.Connection
        For Each a As Account In GetFamilies()
            a.Statement = New BalanceStatement(connection, AppContext.Codes.Id, a)
        Next
    End Sub
End Class
