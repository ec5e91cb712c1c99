''' <summary>
''' Helpers for form controls: a recursive walk that turns String Tags into HelpProvider text and
''' hover handlers, text cleanup with a resource-string substitution, and coloring of a
''' marker-delimited span in a RichTextBox.
''' </summary>
Friend Module ControlHelpers

    Friend SharedHandler As ActionEventHandler

    Friend Sub WireHelpHandlers(ByVal targetControl As Control, ByVal helpProvider As HelpProvider, Optional ByVal mouseEnterHandler As EventHandler = Nothing, Optional ByVal mouseLeaveHandler As EventHandler = Nothing)

        ' A null control ends that branch of the walk.
        If targetControl Is Nothing Then Return

        ' Only String-tagged controls are wired, but the children of every control are still
        ' visited.
        If targetControl.Tag IsNot Nothing AndAlso TypeOf targetControl.Tag Is String Then
            helpProvider.SetHelpString(targetControl, CStr(targetControl.Tag))
            If mouseEnterHandler IsNot Nothing Then AddHandler targetControl.MouseEnter, mouseEnterHandler
            If mouseLeaveHandler IsNot Nothing Then AddHandler targetControl.MouseLeave, mouseLeaveHandler
        End If

        For Each childControl As Control In targetControl.Controls
            WireHelpHandlers(childControl, helpProvider, mouseEnterHandler, mouseLeaveHandler)
        Next
    End Sub

    Friend Function NormalizeText(ByVal value As Object) As String

        Dim result = ""
        ' Null, non-String and whitespace-only values all yield an empty string.
        If value Is Nothing OrElse Not (TypeOf value Is String) Then Return ""

        result = CStr(value)
        If String.IsNullOrWhiteSpace(result) Then Return ""

        result = result.Replace(ResourceStrings.GetString(144281), ResourceStrings.GetString(105115).ToString)

        Return result
    End Function

    Friend Sub HighlightMarkedText(ByVal richTextBox As System.Windows.Forms.RichTextBox)
        If richTextBox.TextLength <= 0 Then Return

        Dim s1 = richTextBox.Text
        Dim index As Integer = 0

        Dim markStart = richTextBox.Text.IndexOf(ResourceStrings.GetString(144294), index)

        ' Without a start marker, the text is left untouched.
        If markStart < 0 Then Return

        Dim markEnd = richTextBox.Text.IndexOf(ResourceStrings.GetString(144299), markStart)

        If markEnd >= markStart Then
            ' All markers are removed, yet only the first pair is colored.
            richTextBox.Text = richTextBox.Text.Replace(ResourceStrings.GetString(144294), "")
            richTextBox.Text = richTextBox.Text.Replace(ResourceStrings.GetString(144299), "")

            richTextBox.SelectionStart = markStart
            ' Removing the start marker shifts the end index left by its length, so start 4, end
            ' 12 and marker length 2 select the 6 characters between them.
            richTextBox.SelectionLength = markEnd - markStart - ResourceStrings.GetString(144294).Length
            richTextBox.SelectionColor = Color.FromArgb(0, 102, 204)
        End If
    End Sub

    Friend Delegate Sub ActionEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Friend Delegate Sub NotifyEventHandler(ByVal sender As Object, ByVal e As EventArgs)

End Module
