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

    ' Controls the handlers name that no designer part creates.
    Friend WithEvents c75851ab3fc095d581c4fd5fb84ac6775 As New System.Windows.Forms.Button
    Friend WithEvents ceab7c7d288d0e8d4198e685b7b020c64 As New System.Windows.Forms.Button
    Friend WithEvents RefreshButton As New System.Windows.Forms.Button
    Friend WithEvents EditCellButton As New System.Windows.Forms.Button
    Friend WithEvents SaveCommand As New C1.Win.C1Command.C1Command
    Friend WithEvents ExportButton As New System.Windows.Forms.Button
    Friend WithEvents SelectAllCommand As New C1.Win.C1Command.C1Command
    Friend WithEvents ResetButton As New System.Windows.Forms.Button
    Friend WithEvents RecalculateButton As New System.Windows.Forms.Button
    Friend WithEvents CopyPreviousMenuItem As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubmitMenuItem As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MergeToolButton As New System.Windows.Forms.ToolStripButton
End Class
