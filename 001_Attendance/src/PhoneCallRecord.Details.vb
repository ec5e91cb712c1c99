Partial Public Class PhoneCallRecord
    Public Enum DialPriority As Byte
        Normal = 0
    End Enum

    Public ReadOnly Property FullName As String
        Get
            Return Name
        End Get
    End Property
    Public Property Comment As String
End Class
