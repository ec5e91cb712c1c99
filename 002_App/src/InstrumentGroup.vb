' A group of the instrument tree.
Public Class InstrumentGroup
    Public Name As String = ""

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
