Partial Public Class MonthlyReportForm
    ' Controls the handlers name that no designer part creates.
    Friend WithEvents DetailsCheckBox As New System.Windows.Forms.CheckBox
End Class
