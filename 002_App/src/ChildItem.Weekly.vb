' An enrollment is active from its start date until its end date.
Partial Public Class ChildItem
    Public ReadOnly Property IsActive As Boolean
        Get
            Return StartDate <= Today AndAlso (EndDate = Date.MinValue OrElse EndDate >= Today)
        End Get
    End Property
End Class
