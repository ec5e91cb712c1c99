' What the distribution's mails are about.
Partial Public Class ItemCollection
    Public Property ReportMode As ContactReport.ItemDetails
End Class
