' Draws a cell's RTF text into the cell's rectangle, in the cell's colours.
Public Class LessonCollection
    Public Property Rtf As String = ""
    Public Property ForeColor As Color = SystemColors.WindowText
    Public Property BackColor As Color = SystemColors.Window

    Public Sub Render(ByVal g As Graphics, ByVal bounds As Rectangle)
        Using box As New RichTextBox()
            Try
                box.Rtf = Rtf
            Catch ex As ArgumentException
                box.Text = Rtf
            End Try
            Using back As New SolidBrush(BackColor), fore As New SolidBrush(ForeColor)
                g.FillRectangle(back, bounds)
                g.DrawString(box.Text, box.Font, fore, RectangleF.op_Implicit(bounds))
            End Using
        End Using
    End Sub

    Public Sub DrawRtf(ByVal g As Graphics, ByVal bounds As Rectangle)
        Render(g, bounds)
    End Sub
End Class
