''' <summary>
''' Shows a help message in HelpMessageBox and colors the text between the first &lt;b&gt; and the
''' &lt;/b&gt; after it. The Object overload first reduces its argument to a string, turning %2B
''' into a plus sign, and then hands it to the string overload. The shared WireHoverEvents walks a
''' control tree recursively and attaches the given mouse enter and leave handlers to each control
''' whose Tag is a String.
''' </summary>
Public Class HelpMessagePanel

    Public Sub HighlightMarkedText(ByVal inmsg As String)


        ' A blank message returns before the text is set, so the previous message stays on screen.
        If String.IsNullOrWhiteSpace(inmsg) Then
            Return
        Else
            Dim start As Integer = 0
            Me.HelpMessageBox.Text = inmsg
            Dim titleStart As Integer = Me.HelpMessageBox.Text.IndexOf("<b>", start)
            If (titleStart < 0) Then
                Return
            Else


            ' IndexOf returns -1 when no closing tag follows, so the check below fails and the
            ' tags stay visible, uncolored.
            Dim titleEnd As Integer = Me.HelpMessageBox.Text.IndexOf("</b>", titleStart)
            ' Don't delete the <b> and </b> if </b> appears before <b> - that shouldn't happen, but protects
            ' against bad parsing of a lazy HTML message author.
            If (titleEnd >= titleStart) Then
                ' remove the <b> and </b>
                Me.HelpMessageBox.Text = Me.HelpMessageBox.Text.Replace("<b>", "")
                Me.HelpMessageBox.Text = Me.HelpMessageBox.Text.Replace("</b>", "")
                ' Select the text between the position where <b> was, and where </b> was.
                Me.HelpMessageBox.SelectionStart = titleStart
                ' Removing "<b>" shifts the later text left by 3. For "ab<b>cd</b>", titleStart is
                ' 2 and titleEnd is 7, so the length is 7-2-3=2, which selects "cd".
                Me.HelpMessageBox.SelectionLength = titleEnd - titleStart - 3
                Me.HelpMessageBox.SelectionColor = Color.FromArgb(0, 102, 204)
            End If
            End If

        End If

    End Sub

    Public Sub ClearHelpText()
        Me.HelpMessageBox.Text = ""
    End Sub

    Public Sub HighlightMarkedText(ByVal inObject As Object)
        ' Non-string or blank objects decode to "", which the string overload ignores.
        Dim msg As String = DcodeHelpMessage(inObject)
        HighlightMarkedText(msg)
    End Sub

    Private Function DcodeHelpMessage(ByVal inObject As Object) As String
        Dim item As String = ""
        If (inObject Is Nothing OrElse Not TypeOf inObject Is String) Then
            Return ""
        Else
            item = CStr(inObject)

            If (String.IsNullOrWhiteSpace(item)) Then
                Return ""
            Else
                item = item.Replace("%2B", ChrW(43).ToString())
            End If


        End If

        Return item

    End Function

    Public Shared Sub WireHoverEvents(ByVal cont As Control, _
                                      ByVal EnterEventHandler As EventHandler, _
                                      ByVal LeaveEventHandler As EventHandler)

        If (cont Is Nothing) Then
            Return
        Else


            ' Only controls with a String Tag get handlers, but every child is still searched
            ' below.
            If (TypeOf cont.Tag Is String AndAlso Not cont.Tag Is Nothing) Then
                If Not EnterEventHandler Is Nothing Then
                    AddHandler cont.MouseEnter, EnterEventHandler
                End If
                If Not LeaveEventHandler Is Nothing Then
                    AddHandler cont.MouseLeave, LeaveEventHandler
                End If
            End If

            For Each c As Control In cont.Controls
                WireHoverEvents(c, EnterEventHandler, LeaveEventHandler)
            Next c

        End If
    End Sub


End Class
