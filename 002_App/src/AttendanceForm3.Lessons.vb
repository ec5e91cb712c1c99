' The day's schedule reloaded and shown; the detail and default-view steps the form's code names.
Partial Public Class AttendanceForm3
    Private Function LoadContext() As AttendanceStatus
        RefreshStatus(AttendanceStatus.Load(AppContext.AppDatabase.Connection, AppContext.Codes, CurrentDate))
        Return Context
    End Function

    Private Sub ReloadSchedule()
        LoadContext()
    End Sub

    Private Function GetCurrentStatus() As AttendanceStatus
        If Context Is Nothing Then Return LoadContext()
        Return Context
    End Function

    Private Sub RefreshStatus(ByVal status As AttendanceStatus)
        Context = status
        RecountColumns()
        RedrawGrid()
    End Sub

    Private Sub ShowGroupDetail()
        ShowDetails(_selectedCell)
    End Sub

    Private Sub ShowRecordDetail()
        ShowDetails(DirectCast(_selectedCell, ContainerItem))
    End Sub

    Private Sub setDefaultValues()
        If CurrentDate = Date.MinValue Then CurrentDate = Date.Today
    End Sub

    Private Sub initializeTabGroups()
        SetColumnVisibility(_currentLevel)
    End Sub
End Class
