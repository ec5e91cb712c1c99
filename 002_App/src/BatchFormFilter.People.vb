' The family accounts the workbook import fills and saves.
Partial Public Class BatchFormFilter
    Public Function FindByName(ByVal name As String) As Account
        For Each a As Account In Me
            If String.Compare(a.Name, name, True) = 0 Then Return a
        Next
        Return Nothing
    End Function

    ' Saves the accounts (only the changed ones when asked) and then their students.
    Public Sub SaveChanges(ByVal connection As String, ByVal onlyModified As Boolean)
        For Each a As Account In Me
            If Not onlyModified OrElse a.IsModified OrElse a.IsNew Then a.Save(connection)
            For Each s As Student In a.Students
                s.AttachTo(a)
                s.Save(connection)
            Next
        Next
    End Sub

    ' The other families holding the same bank account value (debit or credit).
    Public Shared Function LoadGroups(ByVal connection As String, ByVal value As String, ByVal exceptId As Integer) As BatchFormFilter
        Dim list As New BatchFormFilter
        For Each a As Account In New AttendanceService(connection).GetFamilies()
            If a.Id <> exceptId AndAlso (a.Discount = value OrElse a.EndDate = value) Then list.AddItem(a)
        Next
        Return list
    End Function
End Class
