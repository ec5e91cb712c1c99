Public Class RichTextConverter

    'This class will convert a rich text box into rtf code.

    ' I have found that the Microsoft rich text box class does
    ' not do a good job at converting text to rtf code. I wrote
    ' this class to allow for the easy
    ' converion of text from a rich text box to rtf code.

    ' HOW TO USE YOU MUST SET THE PROPERTY RTF FIRST BEFORE
    ' CALLING THE PROPERTY MARKUP OTHER WISE YOU WILL GET THE WRONG CODE.

    ' This class does not take into account changing case.

    Public Sub New()
    End Sub

    Private textBox As New RichTextBox

    'This property will specify the string of text that is to be rendered to rtf format.
    Public Property Rtf() As String
        Get
            Return textBox.Rtf
        End Get
        Set(ByVal value As String)
            textBox.Rtf = value
        End Set
    End Property

    Public ReadOnly Property Markup() As String
        Get
            Return RenderRtf()
        End Get
    End Property

    Private Function ColorToString(ByRef color As System.Drawing.Color) As String
        Dim text As String = ""
        If color.IsNamedColor Then
            text = color.Name.ToLower
        Else
            text = color.Name
            If text.Length > 6 Then text = text.Substring(text.Length - 6, 6)
            text = "#" & text
        End If
        Return text
    End Function

    Private Function FontToString(ByRef font As System.Drawing.Font) As String
        Dim result = "\f0\fs" & font.FontFamily.Name & " {\cf1\f0\fs" & font.SizeInPoints & ";"
        Dim styles As String = ""
        If font.Italic = True Then
            styles += "\i"
        End If
        If font.Bold = True Then
            styles += "\b"
        End If
        If font.Underline = True Then
            styles += "\ul"
        End If
        result += styles
        Return result
    End Function

    Private Function ColorsDiffer(ByVal first As System.Drawing.Color, ByVal second As System.Drawing.Color) As Boolean
        If first.A <> second.A Then
            Return True
        End If
        If first.R <> second.R Then
            Return True
        End If
        If first.G <> second.G Then
            Return True
        End If
        If first.B <> second.B Then
            Return True
        End If
        Return False
    End Function

    Private Function AlignmentCode(ByVal align As HorizontalAlignment) As String
        Select Case align
            Case HorizontalAlignment.Center
                Return "c"
            Case HorizontalAlignment.Right
                Return "r"
            Case Else
                Return "l"
        End Select
    End Function

    ' This method will render the rtf code.
    Private Function RenderRtf() As String
        Dim markup As String = "{"
        Dim foreColor As Color = Drawing.Color.Black
        Dim backColor As Color = Drawing.Color.Black
        Dim currentFont As Font = textBox.Font
        Dim alignment As HorizontalAlignment = HorizontalAlignment.Left
        Dim position As Integer = 0
        Dim entries As New ArrayList
        Dim values As New ArrayList
        For index As Integer = 0 To textBox.Text.Length - 1
            position = index
            textBox.Select(position, 1)
            If position = 0 Then
                markup += "\pard\q" + AlignmentCode(textBox.SelectionAlignment) + " "
                alignment = textBox.SelectionAlignment
            Else
                If textBox.SelectionAlignment <> alignment Then
                    markup += "\par"
                    markup += "\pard\q" + AlignmentCode(textBox.SelectionAlignment) + " "
                    alignment = textBox.SelectionAlignment
                End If
            End If
            If position = 0 Then
                markup += "{" + FontToString(textBox.SelectionFont) + " "
                markup += "\cf1 " + ColorToString(textBox.SelectionColor) + "; "
                markup += "\cb2 " + ColorToString(textBox.SelectionBackColor) + "; } "
                backColor = textBox.SelectionBackColor
                foreColor = textBox.SelectionColor
                currentFont = textBox.SelectionFont
            Else
                'Check our style.
                If textBox.SelectionFont.GetHashCode <> currentFont.GetHashCode Or ColorsDiffer(textBox.SelectionColor, foreColor) Or ColorsDiffer(textBox.SelectionBackColor, backColor) Then
                    markup += "}"
                    markup += "{" + FontToString(textBox.SelectionFont) + " "
                    markup += "\cf1 " + ColorToString(textBox.SelectionColor) + "; "
                    markup += "\cb2 " + ColorToString(textBox.SelectionBackColor) + "; } "
                    backColor = textBox.SelectionBackColor
                    foreColor = textBox.SelectionColor
                    currentFont = textBox.SelectionFont
                End If
            End If
            markup += textBox.Text.Substring(position, 1)
        Next
        markup += "}"
        markup += "\par"
        markup += "\pard"
        markup = markup.Replace(Convert.ToChar(10), "\line ")
        markup += "}"
        Return markup
    End Function

    Private Function JoinValuesUpTo(ByVal entries As ArrayList, ByVal item As NamedValue) As String
        Dim result As String = ""
        For Each entry As NamedValue In entries
            result += entry.Value
            If entry.Name = item.Name Then
                Exit For
            End If
        Next
        Return result
    End Function

End Class

Friend Class NamedValue

    Friend Sub New(ByVal name As String, ByVal value As String)
        Me.Name = ""
        Me.Value = ""
        Me.Name = name
        Me.Value = value
    End Sub

    Public Property Name() As String
    Public Property Value() As String
End Class
