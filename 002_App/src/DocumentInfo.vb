' A document's details (held by the e-mail distribution form).
Public Class DocumentInfo
End Class
