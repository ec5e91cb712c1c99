' A family report the reports window offers as one of its contact types.
Public Class FaxContactType
    Inherits ReportWindow
End Class
