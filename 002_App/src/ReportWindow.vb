' A report whose rows (its Items) are the families it lists, each with its lessons and notes.
Public Class ReportWindow
    Inherits ContactReport
End Class
