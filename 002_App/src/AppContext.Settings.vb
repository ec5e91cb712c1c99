' The open file's settings groups, read from its key/value table by the data layer.
Partial Friend Class AppContext
    Public Shared Configuration As Global.Attendance.ConfigurationLoader

    Friend Shared Sub LoadConfiguration()
        Configuration = Nothing
        If Not IsInitialized Then Return
        Try
            Configuration = New Global.Attendance.ConfigurationLoader(AppDatabase.Connection)
        Catch ex As Exception
        End Try
    End Sub
End Class
