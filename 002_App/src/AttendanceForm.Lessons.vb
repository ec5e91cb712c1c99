Partial Public Class AttendanceForm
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
