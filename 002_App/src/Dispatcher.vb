' A school term or year, and the notice sent to open windows when the selected one or its data change.
Partial Friend Class Dispatcher
    Public Delegate Sub DataChangedHandler()
    Private Shared _dataChanged As DataChangedHandler

    Public Id As Integer
    Public Name As String = ""
    Public StartDate As Date
    Public EndDate As Date
    Public IsLoaded As Boolean
    Public ItemCount As Integer

    Public ReadOnly Property Count As Integer
        Get
            Return ItemCount
        End Get
    End Property

    Public Property DateLastEffective As Date
        Get
            Return StartDate
        End Get
        Set(ByVal value As Date)
            StartDate = value
        End Set
    End Property

    Public Property DateNextEffective As Date
        Get
            Return EndDate
        End Get
        Set(ByVal value As Date)
            EndDate = value
        End Set
    End Property

    Public ReadOnly Property YearStart As Date
        Get
            Return StartDate
        End Get
    End Property

    Public ReadOnly Property YearEnd As Date
        Get
            Return EndDate
        End Get
    End Property

    Public ReadOnly Property PeriodStart As Date
        Get
            Return StartDate
        End Get
    End Property

    Public ReadOnly Property PeriodEnd As Date
        Get
            Return EndDate
        End Get
    End Property

    Public ReadOnly Property CalendarStart As Date
        Get
            Return StartDate
        End Get
    End Property

    Public ReadOnly Property CalendarEnd As Date
        Get
            Return EndDate
        End Get
    End Property

    Public ReadOnly Property TermStart As Date
        Get
            Return StartDate
        End Get
    End Property

    Public ReadOnly Property TermEnd As Date
        Get
            Return EndDate
        End Get
    End Property

    Public ReadOnly Property SchoolYear As Integer
        Get
            Return Id
        End Get
    End Property

    Public ReadOnly Property UserID As String
        Get
            Return Name
        End Get
    End Property

    Public Shared Sub AddDataChangedHandler(ByVal handler As DataChangedHandler)
        _dataChanged = CType([Delegate].Combine(_dataChanged, handler), DataChangedHandler)
    End Sub

    Public Shared Sub RemoveDataChangedHandler(ByVal handler As DataChangedHandler)
        _dataChanged = CType([Delegate].Remove(_dataChanged, handler), DataChangedHandler)
    End Sub

    Public Shared Sub Register(ByVal handler As DataChangedHandler)
        AddDataChangedHandler(handler)
    End Sub

    Public Shared Sub Subscribe(ByVal handler As DataChangedHandler)
        AddDataChangedHandler(handler)
    End Sub

    Public Shared Sub Unregister(ByVal handler As DataChangedHandler)
        RemoveDataChangedHandler(handler)
    End Sub

    Public Shared Sub NotifyChanged()
        If _dataChanged IsNot Nothing Then _dataChanged.Invoke()
    End Sub

    Public Shared Sub Refresh()
        NotifyChanged()
    End Sub

    Public Shared Sub ApplySelection()
        NotifyChanged()
    End Sub

    ' Remembers the selected term for the open file.
    Public Shared Sub SaveSelection()
        If AppContext.AppDatabase Is Nothing OrElse AppContext.Codes Is Nothing Then Return
        WindowPersistence.SaveSetting(AppContext.AppDatabase.Name, "SchoolTermId", AppContext.Codes.Id)
        NotifyChanged()
    End Sub
End Class
