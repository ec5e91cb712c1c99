' Days before today are history: lessons added to them are asked about first.
Partial Friend NotInheritable Class AppStartup
    Public ReadOnly Property LockDate As Date
        Get
            Return Today.AddDays(-1)
        End Get
    End Property
End Class
