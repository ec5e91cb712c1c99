' Sends a batch of email messages one at a time through an SmtpClient and reacts to the form's
' buttons, grid and option radios. A primary button starts sending. Each SendCompleted either
' records the error and stops, or saves the current page, advances the page index and progress,
' and queues the next send. Every completion branch passes the send's user state to
' CleanUpSendState for release. The other handlers update a selected count after grid edits, hide
' a print command for certain contacts, insert default text, and bold whichever option radio is
' checked.
Partial Class EmailDistributionForm
    Inherits Form

    Private WithEvents ToolStripOpenButton As ToolStripButton
    Private WithEvents ToolStripInfoLabel As ToolStripLabel
    Private WithEvents ToolStripSendButton As ToolStripButton
    Friend WithEvents PanelHeader As Panel
    Friend WithEvents SubjectTextBox As TextBox
    Friend WithEvents AttachmentDialog As OpenFileDialog
    Friend WithEvents ServerComboBox As ComboBox
    Friend WithEvents BrowseButton As Button
    Friend WithEvents PanelAttachments As Panel
    Friend WithEvents PreviewBrowser As WebBrowser
    Friend WithEvents RecipientLabel As Label
    Friend WithEvents SslCheckBox As CheckBox
    Friend WithEvents PreviewTabPage As TabPage
    Friend WithEvents ResultsListView As ListView
    Private WithEvents ResultsColumnHeader As ColumnHeader
    Friend WithEvents AttachHtmlCheckBox As CheckBox
    Friend WithEvents CancelButton As Button
    Friend WithEvents ClearButton As Button
    Friend WithEvents PanelBody As Panel
    Friend WithEvents StatusLabel As Label
    Friend WithEvents AddAttachmentButton As Button
    Friend WithEvents RemoveAttachmentButton As Button
    Friend WithEvents SubjectLabel As Label
    Friend WithEvents BodyLabel As Label
    Friend WithEvents PlainTextRadioButton As RadioButton
    Friend WithEvents PanelOptions As Panel
    Friend WithEvents BodyTextBox As TextBox
    Friend WithEvents FromLabel As Label
    Friend WithEvents HtmlRadioButton As RadioButton
    Friend WithEvents PanelFooter As Panel
    Friend WithEvents ProgressLabel As Label
    Friend WithEvents PanelProgress As Panel
    Friend WithEvents CountLabel As Label
    Private WithEvents SmtpSender As System.Net.Mail.SmtpClient

    Private Sub HandleSettingsClick(sender As Object, e As EventArgs) Handles PrimaryButton.Click
        OnSendClicked()
    End Sub

    Private Sub HandleCancelSend(sender As Object, e As EventArgs) Handles SecondaryButton.Click
        ' Cancels the pending send if a client exists, then ends sending with True. The cancelled
        ' send still raises SendCompleted, whose Cancelled branch only releases its state.
        If SmtpSender IsNot Nothing Then SmtpSender.SendAsyncCancel()
        EndSending(True)
    End Sub

    Private Sub HandleSendCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs) Handles SmtpSender.SendCompleted
        Dim errorText As String
        If e.Error IsNot Nothing Then
            ' Uses a text from the string table when the exception has no message. The text
            ' becomes a results row, styled as failed, before sending stops.
            errorText = StringTable.GetString(101771)
            If e.Error.Message IsNot Nothing Then errorText = e.Error.Message
            ResultsListView.Items.Add(errorText)
            ApplyRowStyle(MailItem.SendStage.Failed, errorText)
            EndSending(False)
            CleanUpSendState(e.UserState)
        ElseIf e.Cancelled Then
            ' The cancel handler above has already called EndSending, so this branch only releases
            ' the state.
            CleanUpSendState(e.UserState)
        Else
            ' The state is released before the page is saved, and _retryCount counts each
            ' successful completion.
            CleanUpSendState(e.UserState)
            _retryCount += 1
            ApplyRowStyle(MailItem.SendStage.Sent, "")
            ' If saving fails, a critical message naming the database is shown, sending stops and
            ' the row gets a note. Returning here means the next message is never queued.
            Try
                SaveCurrentPage()
            Catch ex As Exception
                MsgBox(StringTable.GetString(101810) & AppContext.AppDatabase.DatabaseName, MsgBoxStyle.Critical, StringTable.GetString(101980))
                EndSending(False)
                ApplyRowStyle(MailItem.SendStage.Sent, StringTable.GetString(102033))
                Return
            End Try
            ApplyRowStyle(MailItem.SendStage.Sent, "")
            _currentPageIndex += 1
            ' The index is advanced first, so the bar includes the page just sent. For example, 3
            ' * 100 / 12 gives 25 and 2 * 100 / 3 gives 66.67, which rounds to 67. This requires
            ' _totalRecipients above zero.
            ProgressIndicator.Value = CInt(_currentPageIndex * 100 / _totalRecipients)
            ' _defaultGreeting serves as a format string taking the sent count and the total page
            ' count.
            StatusLabel2.Text = String.Format(_defaultGreeting, _currentPageIndex, Pages.Count)
            ' BeginInvoke queues SendNextMessage to run after this handler returns, rather than
            ' starting a new send from inside the completion event.
            BeginInvoke(New MethodInvoker(AddressOf SendNextMessage))
        End If
    End Sub

    Private Sub HandleGridRowChanged(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles DataGrid.AfterEdit
        UpdateSelectedCount()
    End Sub

    Private Sub HandleResultsMouseDown(sender As Object, e As MouseEventArgs) Handles DataGrid.MouseDown
        Dim item As MailItem
        Dim contact As ContactGroup
        ' Takes the MailItem attached to the row under the mouse. Rows without one, or items
        ' without a contact, leave the print command as it is.
        Dim rowData As Object = GridRowHelpers.GetRowUserData(DataGrid, DataGrid.MouseRow)
        item = TryCast(rowData, MailItem)
        If item IsNot Nothing Then
            contact = item.Contact
            If contact Is Nothing Then
                Return
            End If
            ' This handler never makes PrintCommand visible again.
            If TypeOf contact Is AccessChecker Then PrintCommand.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Releases a send's user state. A MailMessage has its attachments disposed and then itself,
    ''' and a MailItem has its body set to Nothing. A null state or any other type is ignored.
    ''' </summary>
    Private Sub CleanUpSendState(state As Object)
        Dim message As System.Net.Mail.MailMessage
        Dim item As MailItem
        If state IsNot Nothing Then
            If TypeOf state Is System.Net.Mail.MailMessage Then
                message = DirectCast(state, System.Net.Mail.MailMessage)
                message.Attachments.Dispose()
                message.Dispose()
            ElseIf TypeOf state Is MailItem Then
                item = DirectCast(state, MailItem)
                item.MessageBody = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each of these three click handlers calls a different variant of default-text insertion.
    ''' </summary>
    Private Sub HandleAddAttachmentClick(sender As Object, e As EventArgs) Handles ThirdButton.Click
        InsertDefaultText()
    End Sub

    Private Sub HandleClearClick(sender As Object, e As EventArgs) Handles ClearButton.Click
        InsertDefaultTextFocused()
    End Sub

    Private Sub HandleBrowseClick(sender As Object, e As EventArgs) Handles CancelButton.Click
        InsertDefaultTextAndFocus()
    End Sub

    ''' <summary>
    ''' Every change builds a new Font from the radio's current one, bold when checked and regular
    ''' otherwise.
    ''' </summary>
    Private Sub HandleRadioChecked(sender As Object, e As EventArgs) Handles OptionRadioOne.CheckedChanged, OptionRadioTwo.CheckedChanged, OptionRadioThree.CheckedChanged, OptionRadioFour.CheckedChanged, OptionRadioFive.CheckedChanged, OptionRadioSix.CheckedChanged, OptionRadioSeven.CheckedChanged
        Dim radio As RadioButton
        Dim oldFont As Font
        If TypeOf sender Is RadioButton Then
            radio = DirectCast(sender, RadioButton)
            oldFont = radio.Font
            If radio.Checked Then
                radio.Font = New Font(radio.Font, FontStyle.Bold)
            Else
                radio.Font = New Font(radio.Font, FontStyle.Regular)
            End If
            ' The previous font is released only when it was the radio's own, not one
            ' inherited from its parent or the default.
            If oldFont IsNot Control.DefaultFont AndAlso (radio.Parent Is Nothing OrElse oldFont IsNot radio.Parent.Font) Then oldFont.Dispose()
        End If
    End Sub

End Class
