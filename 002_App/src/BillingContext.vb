' AppContext.Current and AppContext.Settings: the open file's tax settings (and tax columns) and the user's right to see payments and refunds.
Friend Class BillingContext
    Public ReadOnly Property Settings As Global.Attendance.ConfigurationLoader.FlagSet
        Get
            Return AppContext.Configuration.Settings
        End Get
    End Property

    Public ReadOnly Property Columns As Global.Attendance.ConfigurationLoader.FlagSet
        Get
            Return Settings
        End Get
    End Property

    Public ReadOnly Property Permissions As BillingContext
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property Payments As BillingContext
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property Refunds As BillingContext
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property View As BillingContext
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property Granted As Boolean
        Get
            Return AccessChecker.HasRight(AppContext.CurrentUser3, AccessChecker.AccessRight.View)
        End Get
    End Property
End Class
