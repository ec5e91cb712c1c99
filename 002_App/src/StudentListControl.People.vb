' The names the configuration form uses for the list's own members.
Partial Public Class StudentListControl
    Public ReadOnly Property SelectedPage As Student
        Get
            Return SelectedStudent
        End Get
    End Property

    Public Property SelectedId As Integer
        Get
            Return SelectedStudentId
        End Get
        Set(ByVal value As Integer)
            SelectedStudentId = value
        End Set
    End Property

    Public ReadOnly Property CurrentIndex As Integer
        Get
            Return SelectedStudentId
        End Get
    End Property

    Public Property FilterKey As String
        Get
            Return StudentFilter
        End Get
        Set(ByVal value As String)
            StudentFilter = value
        End Set
    End Property

    ' Off: the advanced search criteria are not applied.
    Public Property UseAdvancedSearch As Boolean
        Get
            Return AdvancedSearch IsNot Nothing AndAlso AdvancedSearch.Enabled
        End Get
        Set(ByVal value As Boolean)
            If AdvancedSearch IsNot Nothing Then AdvancedSearch.Enabled = value
        End Set
    End Property

    Public ReadOnly Property StatusLabel As Label
        Get
            Return LabelStudentCount
        End Get
    End Property

    Public Sub UpdateStatus()
        LabelStudentCount.Visible = True
        LabelStudentCount.Update()
    End Sub

    Public Sub Reload()
        RefreshStudentList()
    End Sub

    Public Sub RefreshList()
        RefreshStudentList()
    End Sub
End Class
