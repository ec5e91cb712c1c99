' Stands in for ComponentOne's C1Excel (styles); hands on to NPOI 2.7.2.
Namespace C1.C1Excel
    Public Enum XLAlignHorzEnum
        General = 0
        Left = 1
        Center = 2
        Right = 3
    End Enum

    Public Enum XLAlignVertEnum
        Top = 0
        Bottom = 2
    End Enum

    Public Enum XLLineStyleEnum
        None = 0
        Medium = 2
    End Enum

    Public Class XLStyle
        Public Property Font As Font
        Public Property AlignHorz As XLAlignHorzEnum = XLAlignHorzEnum.General
        Public Property AlignVert As XLAlignVertEnum = XLAlignVertEnum.Bottom
        Public Property BackColor As Color = Color.Empty
        Public Property Format As String = ""
        Public Property BorderLeft As XLLineStyleEnum
        Public Property BorderRight As XLLineStyleEnum

        Public Sub New(ByVal book As C1XLBook)
        End Sub

        Public Function Clone() As Object
            Return MemberwiseClone()
        End Function

        Public Shared Function FormatDotNetToXL(ByVal fmt As String) As String
            If String.IsNullOrEmpty(fmt) Then Return ""
            Dim k As Char = Char.ToUpperInvariant(fmt(0))
            Dim n As Integer = 2
            If fmt.Length = 1 OrElse Integer.TryParse(fmt.Substring(1), n) Then
                Dim dec As String = If(n > 0 AndAlso n <= 30, "." & New String("0"c, n), "")
                Select Case k
                    Case "N"c, "C"c : Return "#,##0" & dec
                    Case "F"c : Return "0" & dec
                    Case "P"c : Return "0" & dec & "%"
                End Select
                If fmt = "d" Then Return "m/d/yyyy"
                If fmt = "D" Then Return "dddd, mmmm d, yyyy"
                If fmt = "t" Then Return "h:mm AM/PM"
                If k = "G"c Then Return "General"
            End If
            Return fmt.Replace("tt", "AM/PM").Replace("M", "m").Replace("H", "h")
        End Function
    End Class
End Namespace
