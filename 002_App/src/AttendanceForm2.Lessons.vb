' The grid column of a category id.
Partial Public Class AttendanceForm2
    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        If Grid IsNot Nothing Then Grid.AllowEditing = Not (AppContext.IsReadOnly OrElse (Attendance IsNot Nothing AndAlso Attendance.IsLocked))
    End Sub

    Friend Function FindRowIndex(ByVal categoryId As Integer) As Integer
        If Filter Is Nothing Then Return -1
        Return GetCategoryColumn(Filter.GetById(categoryId))
    End Function

    ' Controls the handlers name that no designer part creates.
    Friend WithEvents ClearMenuItem As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResetMenuItem As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResetCommand As New C1.Win.C1Command.C1Command
    Friend WithEvents AddCommand As New C1.Win.C1Command.C1Command
    Friend WithEvents SubmitButton As New System.Windows.Forms.Button
    Friend WithEvents DetailsButton As New System.Windows.Forms.Button
    Friend WithEvents AttendToolStripMenuItem As New System.Windows.Forms.ToolStripMenuItem With {.Name = "AttendToolStripMenuItem"}
    Friend WithEvents ToolStripMenuItem2 As New System.Windows.Forms.ToolStripMenuItem With {.Name = "ToolStripMenuItem2"}
    Friend WithEvents ToolStripMenuItem4 As New System.Windows.Forms.ToolStripMenuItem With {.Name = "ToolStripMenuItem4"}
    Friend WithEvents ToolStripMenuItem5 As New System.Windows.Forms.ToolStripMenuItem With {.Name = "ToolStripMenuItem5"}
    Friend WithEvents AbsentNotNotifyToolStripMenuItem As New System.Windows.Forms.ToolStripMenuItem With {.Name = "AbsentNotNotifyToolStripMenuItem"}
    Friend WithEvents AbsentNotifiedToolStripMenuItem As New System.Windows.Forms.ToolStripMenuItem With {.Name = "AbsentNotifiedToolStripMenuItem"}
    Friend WithEvents AddRecordMenuItem As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoteMenuItem As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApplyCellButton As New System.Windows.Forms.Button
    Friend WithEvents EditCellButton As New System.Windows.Forms.Button
End Class
