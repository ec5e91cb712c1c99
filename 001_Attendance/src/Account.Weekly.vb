' A student's lesson reads its family; the account is the family.
Partial Public Class Account
    Public ReadOnly Property Family As Account
        Get
            Return Me
        End Get
    End Property
End Class
