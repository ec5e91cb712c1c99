' A family report the reports window offers as one of its contact types.
Public Class OtherContactType
    Inherits ReportWindow
End Class
