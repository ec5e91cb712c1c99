' The editor's RTF as HTML text for the message body.
Public Class RtfToTextConverter
    Public Property Rtf As String

    Public ReadOnly Property Html As String
        Get
            Using box As New RichTextBox
                box.Rtf = Rtf
                Return Net.WebUtility.HtmlEncode(box.Text).Replace(vbLf, "<br>")
            End Using
        End Get
    End Property
End Class
