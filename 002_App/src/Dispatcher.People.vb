Partial Friend Class Dispatcher
    Public ReadOnly Property MinimumDate As Date
        Get
            Return StartDate
        End Get
    End Property

    Public ReadOnly Property MaximumDate As Date
        Get
            Return EndDate
        End Get
    End Property

    Public ReadOnly Property Relative As String
        Get
            Return Name
        End Get
    End Property
End Class
