' The level a licence grants (its Edition), as the reports window names it.
Public Enum ReportLevel
    None = AccessLevel.None
    Standard = AccessLevel.Full
    Professional
    Enterprise
    Administrator
    Viewer
End Enum
