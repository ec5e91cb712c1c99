' An instrument of the instrument tree, under its group.
Public Class Instrument
    Public Name As String = ""
    Public Group As InstrumentGroup

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
