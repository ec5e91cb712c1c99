' The names the lesson forms use for a category (studio): its id, title, and a dated line's day and number.
Partial Public Class Category
    Public ReadOnly Property Id As Integer
        Get
            Return PrimaryKey
        End Get
    End Property

    Public ReadOnly Property Title As String
        Get
            Return Name
        End Get
    End Property

    Public ReadOnly Property Caption As String
        Get
            Return Name
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return Name
        End Get
    End Property

    Public Property [Date] As Date
    Public Property ScheduleNumber As Integer
    Public Property Month As Date

    Public Function IsDirty(ByVal connectionString As Object) As Boolean
        Return IsModified
    End Function

    Public Sub Save(ByVal connectionString As Object)
        Save(CStr(connectionString))
    End Sub
End Class
