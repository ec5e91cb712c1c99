' A report whose rows are the teachers in its entries.
Public Class DetailReport
    Inherits ContactReport
End Class
