''' <summary>
''' Abstract base adding no members to Platform; ItemReport derives from it.
''' </summary>
Public MustInherit Class ReportSourceBase
    Inherits Platform

End Class
