''' <summary>
''' Declares a class usable only by code in its own assembly, holding no members.
''' </summary>
Friend Class ReportBuilder
End Class
