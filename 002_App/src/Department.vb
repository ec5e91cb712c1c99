' An instrument or subject a teacher teaches.
Public Class Department
    Public Id As Integer
    Public Name As String = ""
    Public Title As String = ""
    Public Description As String = ""
    Public InstrumentId As Integer

    Public ReadOnly Property DisplayName As String
        Get
            Return Name
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
