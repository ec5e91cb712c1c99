Partial Public Class AttendanceForm
    Implements ChangeBroadcaster.ISubscriber

    ' Locks or unlocks the pay sheet for editing.
    Private Sub SetReadOnly(ByVal value As Boolean)
        DetailGrid.AllowEditing = Not value
        SaveButton.Enabled = Not value
    End Sub

    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        SetReadOnly(AppContext.IsReadOnly OrElse (_currentOrder IsNot Nothing AndAlso _currentOrder.IsFinalized))
    End Sub

    Private Sub ApplyEntryStatus(ByVal status As Object)
        StatusLabel.Text = If(status Is Nothing, "", status.ToString())
    End Sub

    Private Sub ShowDetails()
        PopulatePayPeriodDetails()
    End Sub

    ' The teachers of the period, loaded once from the file.
    Private Sub LoadEmployeeInfo(ByVal period As DataExporter)
        If period.Teachers Is Nothing Then period.Teachers = New TeacherCollection(AppContext.AppDatabase.Connection, -1)
    End Sub

    ' The file's pay periods, listed by year and month when the window opens.
    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        _payPeriodCollection = New ReportRange
        For Each p As PayPeriod In New PayPeriodCollection(AppContext.AppDatabase.Connection)
            Dim d As New DataExporter
            BookCopy.CopyValues(d, p)
            _payPeriodCollection.AddItem(d)
        Next
        LoadPayPeriods()
    End Sub

    ' Controls the handlers name that no designer part creates.
    Friend WithEvents ExitMenuItem As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveCommand As New C1.Win.C1Command.C1Command
    Friend WithEvents RefreshCommand As New C1.Win.C1Command.C1Command
    Friend WithEvents DetailsMenuItem As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshMenuItem As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveButton As New System.Windows.Forms.Button
    Friend WithEvents DeleteButton As New System.Windows.Forms.Button
    Friend WithEvents C1CommandLink17 As New C1.Win.C1Command.C1CommandLink
    Friend WithEvents StatusCommand1 As New C1.Win.C1Command.C1Command
    Friend WithEvents StatusCommand2 As New C1.Win.C1Command.C1Command
    Friend WithEvents StatusCommand3 As New C1.Win.C1Command.C1Command
    Friend WithEvents StatusCommand4 As New C1.Win.C1Command.C1Command
    Friend WithEvents StatusCommand5 As New C1.Win.C1Command.C1Command
    Friend WithEvents StatusCommand6 As New C1.Win.C1Command.C1Command
End Class
