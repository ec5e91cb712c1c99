Partial Public Class Category
    ' The page editor's list order and save.
    Public Property Position As Integer

    Public Sub SaveToDB(ByVal connectionString As String)
        Save(connectionString)
    End Sub
End Class
