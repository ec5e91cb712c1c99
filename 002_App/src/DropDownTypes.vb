' One entry of a drop-down option list (area codes, instruments...), by list kind.
Public Class DropDownTypes
    Public Enum DropDownMode
        List
        Primary
        Secondary
        AreaCode
    End Enum

    Public Mode As DropDownMode
    Public Value As String = ""

    Public Overrides Function ToString() As String
        Return Value
    End Function
End Class
