' A family report the reports window offers as one of its contact types.
Public Class MobileContactType
    Inherits ReportWindow
End Class
