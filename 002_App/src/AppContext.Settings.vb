' The open file's settings groups, read from its key/value table by the data layer (defaults where it can't be read).
Partial Friend Class AppContext
    Private Shared _environment As Global.Attendance.ConfigurationLoader
    Private Shared _environmentFile As DataFile

    Public Shared ReadOnly Property Configuration As Global.Attendance.ConfigurationLoader
        Get
            If _environmentFile IsNot AppDatabase Then LoadConfiguration()
            Return _environment
        End Get
    End Property

    Friend Shared Sub LoadConfiguration()
        _environmentFile = AppDatabase
        _environment = If(AppDatabase Is Nothing, Nothing, Global.Attendance.ConfigurationLoader.Open(AppDatabase.Connection))
    End Sub
End Class
