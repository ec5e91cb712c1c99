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
            If Not onlyModified OrElse a.IsDirty4 OrElse a.IsNew Then a.Save(connection)
            For Each s As Student In a.Students
                s.AttachTo(a)
                s.Save(connection)
            Next
        Next
    End Sub
End Class
