Public Enum CacheFlag As Byte
    None = 0
End Enum

Public Enum ContactState As Byte
    None = 0
End Enum

Public Class Batch
    Inherits KeyedItem(Of Batch)

    Private _id As Integer = -1

    Public Overrides ReadOnly Property PrimaryKey As Integer
        Get
            Return _id
        End Get
    End Property
End Class

Public Interface BatchRecord
    Property Student As Account
    Property Group As PhoneCallRecord
    Property StartTime As DateTime
End Interface
