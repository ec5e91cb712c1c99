' A family report the reports window offers as one of its contact types.
Public Class LockedState
    Inherits ReportWindow
End Class
