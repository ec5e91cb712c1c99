' Edits recipients, builds the message body, previews it and sends one email at a time over SMTP
' for the rows of this form. BuildBodyText converts the rich-text editor to HTML and can merge it
' into a template file; RenderPreview and SendAllMessages both call it. SendAllMessages stamps
' that body and the subject on every item in Pages, resets row statuses, checks the mail settings,
' builds SmtpClient and starts SendNextMessage. SendNextMessage walks Pages through
' _currentPageIndex, skipping bad items by calling itself, and returns after handing one message
' to SendAsync. ResultsListView doubles as the error log: BuildBodyText adds entries there and
' SendAllMessages treats any entry as a failure.
Imports System.Net.Mail
Imports System.IO
Imports System.Text
Imports C1.Win.C1FlexGrid

Partial Public Class EmailDistributionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the edit dialog that matches the contact type of the current row's MailItem. Only when
    ''' the dialog returns OK is the email copied back into the item and the row redrawn. A row with
    ''' no MailItem or no contact returns silently.
    ''' </summary>
    Private Sub EditSelectedRow()
        Dim item As MailItem
        Dim record As ContactGroup
        Dim row As Row = GridRowHelpers.GetCurrentRow(DataGrid)
        Dim editForm As TeacherEditForm
        Dim selectedTeacher As Teacher
        Dim selectedAccount As AppSettings
        Dim entryDialog As EntryForm
        If row Is Nothing Then Return

        item = TryCast(row.UserData, MailItem)
        If item Is Nothing Then Return

        record = item.Contact
        If record Is Nothing Then Return

        If TypeOf record Is Teacher Then
            selectedTeacher = DirectCast(record, Teacher)
            ' The default form instance is reused on every call. The teacher is handed over before
            ' ShowDialog, and the email is read back from the same object afterwards.
            editForm = My.Forms.TeacherEditForm
            editForm._currentTeacher = selectedTeacher
            If editForm.ShowDialog(Me) = DialogResult.OK Then
                item.EmailAddress = selectedTeacher.Email
                UpdateRow(row, item)
            End If
        ElseIf TypeOf record Is AppSettings Then
            selectedAccount = DirectCast(record, AppSettings)
            entryDialog = My.Forms.EntryForm
            entryDialog.SelectedLesson = selectedAccount
            If entryDialog.ShowDialog(Me) = DialogResult.OK Then
                item.EmailAddress = selectedAccount.Email
                UpdateRow(row, item)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, so the body box is editable only while plain text is
    ''' chosen.
    ''' </summary>
    Private Sub SyncEnabledWithCheck(sender As Object, e As EventArgs) Handles PlainTextRadioButton.CheckedChanged, HtmlRadioButton.CheckedChanged
        BodyTextBox.Enabled = PlainTextRadioButton.Checked
    End Sub

    ''' <summary>
    ''' Clearing comes first, so a null EmailEntries leaves the combo empty rather than stale.
    ''' </summary>
    Private Sub LoadAttachmentList()
        ServerComboBox.Items.Clear()
        Dim entry As EmailSettings.EmailEntry
        If EmailSettings.EmailEntries Is Nothing Then Return

        For Each entryPair As DictionaryEntry In EmailSettings.EmailEntries
            entry = TryCast(entryPair.Value, EmailSettings.EmailEntry)
            ' Values that are not EmailEntry, and entries whose Folder is None, are left out of
            ' the list.
            If entry IsNot Nothing AndAlso entry.Folder <> ContactReport.ItemDetails.None Then
                ServerComboBox.Items.Add(entry)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only configures AttachmentDialog; it neither shows the dialog nor reads a result. Clearing
    ''' FileName stops an earlier choice from being preselected.
    ''' </summary>
    Private Sub BrowseForFile()
        With AttachmentDialog
            .Title = StringTable.GetString(102605)
            .CheckFileExists = True
            .CheckPathExists = True
            .Multiselect = False
            .Filter = StringTable.GetString(102646)
            .InitialDirectory = My.Application.Info.DirectoryPath
            .FileName = ""
        End With
    End Sub

    ''' <summary>
    ''' Returns "" on any failure after logging to ResultsListView, so callers detect failure
    ''' through the list, not the return value. Example: a template containing the placeholder gets
    ''' it replaced by the editor HTML; a template without it gets the HTML appended.
    ''' </summary>
    Private Function BuildBodyText() As String
        Dim convertedText As String
        Dim templateText As String = ""
        Dim merged As String
        Dim entry As EmailSettings.EmailEntry
        Dim templatePath As String
        Dim selected As Object
        Dim converter As RtfToTextConverter

        ' A template is used only when this box is checked. Otherwise templateText stays empty and
        ' the function returns the editor HTML alone.
        If SslCheckBox.Checked Then
            templatePath = ""
            entry = Nothing
            ' In template mode the path comes from the string table; otherwise it comes from the
            ' combo. If the combo selection is not an EmailEntry, templatePath stays "" and the
            ' IsValid check below decides whether anything is read.
            If _scheduleMode = ContactReport.ItemDetails.Template Then
                templatePath = StringTable.GetString(102721)
            Else
                selected = ServerComboBox.SelectedItem
                If TypeOf selected Is EmailSettings.EmailEntry Then
                    entry = DirectCast(selected, EmailSettings.EmailEntry)
                    ' Prefers the generated output when the entry is enabled and that file exists,
                    ' and falls back to the source path otherwise.
                    If entry.IsEnabled AndAlso File.Exists(entry.OutputPath) Then
                        templatePath = entry.OutputPath
                    Else
                        templatePath = entry.SourcePath
                    End If
                    If Not File.Exists(templatePath) Then
                        ResultsListView.Items.Add(StringTable.GetString(102834) & templatePath & StringTable.GetString(102865))
                        Return ""
                    End If
                End If
            End If
            Try
                ' A read error is logged with the path and ends the build with "".
                If SelectionChecker.IsValid(templatePath, 1) Then templateText = My.Computer.FileSystem.ReadAllText(templatePath)
            Catch ex As Exception
                ResultsListView.Items.Add(StringTable.GetString(102888) & templatePath)
                Return ""
            End Try
        End If

        convertedText = ""
        ' An empty editor skips conversion, leaving convertedText as "".
        If ContentEditor.TextLength > 0 Then
            Try
                converter = New RtfToTextConverter()
                converter.Rtf = ContentEditor.Rtf
                convertedText = converter.Html
            Catch ex As Exception
                ResultsListView.Items.Add(StringTable.GetString(102947))
                Return ""
            End Try
        End If

        merged = convertedText
        ' A template that is only whitespace is ignored, so the result is the editor HTML alone.
        If Not String.IsNullOrWhiteSpace(templateText) Then
            If templateText.IndexOf(StringTable.GetString(103016)) >= 0 Then
                merged = templateText.Replace(StringTable.GetString(103016), convertedText)
            Else
                merged = templateText & convertedText
            End If
        End If
        Return merged
    End Function

    ''' <summary>
    ''' Hides FirstTab, forces plain-text mode with the HTML option disabled, and loads default body
    ''' and subject text.
    ''' </summary>
    Private Sub ResetComposer()
        MainTabs.TabPages.Remove(FirstTab)
        PlainTextRadioButton.Checked = True
        HtmlRadioButton.Enabled = False
        ContentEditor.Text = StringTable.GetString(103039)
        SubjectTextBox.Text = StringTable.GetString(103084)
    End Sub

    ''' <summary>
    ''' Header, from and subject strings are format templates filled through {0}. They are
    ''' concatenated in front of the body into the browser, and then the preview tab is shown.
    ''' </summary>
    Private Sub RenderPreview()
        Dim bodyHtml As String
        Dim fromLine As String
        Dim subjectLine As String
        Dim schedule As ScheduleRecord
        Dim header As String
        Dim bodyText As String
        Dim attachHtml As Boolean = AttachHtmlCheckBox.Checked
        Dim selectedItem As MailItem

        bodyText = BuildBodyText()
        header = StringTable.GetString(103105)
        fromLine = StringTable.GetString(103144)
        subjectLine = StringTable.GetString(103187)

        schedule = New ScheduleRecord(AppContext.Configuration.MailSettings)
        If schedule IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(schedule.SenderAddress) Then
            fromLine = String.Format(fromLine, schedule.SenderAddress)
        Else
            fromLine = String.Format(fromLine, StringTable.GetString(103244))
        End If

        ' With this box checked, the preview shows what the first checked grid row would receive.
        ' Setting BodyTemplate and calling Prepare changes that item itself, not a copy.
        If attachHtml Then
            bodyHtml = ""
            selectedItem = Nothing
            For Each row As Row In DataGrid.Rows
                If TypeOf row.UserData Is MailItem AndAlso CBool(row(StringTable.GetString(49729))) Then
                    selectedItem = DirectCast(row.UserData, MailItem)
                    Exit For
                End If
            Next
            If selectedItem IsNot Nothing Then
                selectedItem.BodyTemplate = bodyText
                selectedItem.Prepare()
                bodyHtml = selectedItem.Body
                header = String.Format(header, selectedItem.EmailAddress)
            Else
                header = String.Format(header, StringTable.GetString(103275))
            End If
        Else
            bodyHtml = bodyText
            header = String.Format(header, StringTable.GetString(103275))
        End If

        If Not String.IsNullOrWhiteSpace(SubjectTextBox.Text) Then
            subjectLine = String.Format(subjectLine, SubjectTextBox.Text)
        Else
            subjectLine = String.Format(subjectLine, "")
        End If

        PreviewBrowser.DocumentText = header & fromLine & subjectLine & bodyHtml
        MainTabs.SelectTab(ThirdTab)
    End Sub

    ''' <summary>
    ''' Sending starts only when ValidateInput returns True.
    ''' </summary>
    Private Sub OnSendClicked()
        If ValidateInput() Then SendAllMessages()
    End Sub

    Private Sub SendAllMessages()
        Dim credentials As System.Net.NetworkCredential
        Dim missingSettings As Boolean
        Dim subject As String
        Dim body As String
        Dim store As DataStore

        If Pages Is Nothing OrElse Pages.Count <= 0 Then
            MsgBox(StringTable.GetString(103312), MsgBoxStyle.Critical, StringTable.GetString(103349))
        Else
            subject = SubjectTextBox.Text
            ' The list is cleared before BuildBodyText runs, so any entry found at the check below
            ' came from this build.
            ResultsListView.Items.Clear()
            body = BuildBodyText()
            ' Every item gets the same body template and subject here, before any sending begins.
            For Each item As MailItem In Pages
                item.BodyTemplate = body
                item.Subject = subject
            Next
            ResetRowStatuses()
            _retryCount = 0

            ' A body-build error aborts the run before any SMTP work and shows the list on the
            ' preview tab.
            If ResultsListView.Items.Count > 0 Then
                ResultsListView.Items.Add(StringTable.GetString(103368))
                ResultsListView.Items.Add(StringTable.GetString(103433))
                MainTabs.SelectTab(PreviewTabPage)
            Else
                missingSettings = False
                store = AppContext.Configuration
                ' Host, user name and password must all be non-blank; the first blank one triggers
                ' the settings error.
                If String.IsNullOrWhiteSpace(store.MailSettings.SmtpServer.Value) Then
                    missingSettings = True
                ElseIf String.IsNullOrWhiteSpace(store.MailSettings.UserName.Value) Then
                    missingSettings = True
                ElseIf String.IsNullOrWhiteSpace(store.MailSettings.Password.Value) Then
                    missingSettings = True
                End If

                If missingSettings Then
                    MsgBox(StringTable.GetString(103490), MsgBoxStyle.Critical, StringTable.GetString(103726))
                Else
                    ' The settings are captured once when the run starts; SendNextMessage takes
                    ' the sender and its check from this _schedule.
                    _schedule = New ScheduleRecord(AppContext.Configuration.MailSettings)
                    ' The counter is one-based: with 5 pages the label is formatted with 1 and 5.
                    StatusLabel2.Text = String.Format(_defaultGreeting, 1, Pages.Count)
                    _currentPageIndex = 0
                    _totalRecipients = Pages.Count
                    ProgressIndicator.Visible = True
                    ProgressIndicator.Value = 0

                    SmtpSender = New SmtpClient(_schedule.SmtpHost)
                    ' A port of 0 or less leaves the SmtpClient default port in place.
                    If _schedule.SmtpPort > 0 Then SmtpSender.Port = _schedule.SmtpPort
                    credentials = New System.Net.NetworkCredential(_schedule.UserName, _schedule.Password)
                    SmtpSender.Credentials = credentials
                    SmtpSender.EnableSsl = _schedule.EnableSsl

                    PanelHeader.Visible = True
                    If MainTabs.TabPages.Contains(FirstTab) Then MainTabs.SelectedTab = FirstTab
                    SendNextMessage()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Items already Sent keep their status and error text. All others become Pending with the
    ''' error cleared, which matters because SendNextMessage skips any item whose ErrorMessage is
    ''' not empty.
    ''' </summary>
    Private Sub ResetRowStatuses()
        Dim item As MailItem
        For Each row As Row In DataGrid.Rows
            item = TryCast(row.UserData, MailItem)
            If item IsNot Nothing Then
                If item.Status = MailItem.SendStage.Sent Then Continue For
                item.Status = MailItem.SendStage.Pending
                row(StringTable.GetString(102104)) = item.StatusText
                item.ErrorMessage = ""
            End If
        Next
    End Sub

    Private Sub ShowSettings()
        My.Forms.OptionsForm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Handles Pages(_currentPageIndex) and ends the run with EndSending(False) once the index
    ''' reaches the count. An item with an earlier error, an empty address or an invalid address is
    ''' marked and skipped by a recursive call, so each bad item in a row adds one stack frame.
    ''' </summary>
    Friend Sub SendNextMessage()
        Dim item As MailItem
        Dim message As MailMessage
        Dim fromAddress As MailAddress
        Dim recipient As String
        Dim toAddress As MailAddress
        Dim attachmentPath As String
        Dim attachment As Attachment

        If _currentPageIndex >= Pages.Count Then
            EndSending(False)
        Else
            item = Pages(_currentPageIndex)
            If Not String.IsNullOrWhiteSpace(item.ErrorMessage) Then
                _currentPageIndex += 1
                SendNextMessage()
            Else
                ApplyRowStyle(MailItem.SendStage.Sending, "")
                With item
                    ' Prepare runs before the address checks, so the address tested is the one the
                    ' item holds after preparation.
                    .Prepare()
                    If String.IsNullOrEmpty(.EmailAddress) Then
                        .Status = MailItem.SendStage.Failed
                        .ErrorMessage = StringTable.GetString(103777)
                        ApplyRowStyle(.Status, .ErrorMessage)
                        _currentPageIndex += 1
                        SendNextMessage()
                    ElseIf Not MailItem.IsValidEmail(.EmailAddress) Then
                        .Status = MailItem.SendStage.InvalidAddress
                        .ErrorMessage = StringTable.GetString(102509)
                        ApplyRowStyle(.Status, .ErrorMessage)
                        _currentPageIndex += 1
                        SendNextMessage()
                    Else
                        message = Nothing
                        Try
                            ' Without captured settings, the run ends instead of sending.
                            If _schedule Is Nothing Then
                                EndSending(False)
                                Return
                            End If

                            recipient = .EmailAddress.Trim()
                            ' The display name is used only when SenderName passes IsValid;
                            ' otherwise the bare address is used.
                            If SelectionChecker.IsValid(_schedule.SenderName, 1) Then
                                fromAddress = New MailAddress(_schedule.SenderAddress.Trim(), _schedule.SenderName)
                            Else
                                fromAddress = New MailAddress(_schedule.SenderAddress.Trim())
                            End If
                            toAddress = New MailAddress(recipient)

                            message = New MailMessage(fromAddress, toAddress)
                            message.BodyEncoding = Encoding.Default
                            ' The body is always sent as HTML at high priority, whether or not the
                            ' composer was in plain-text mode.
                            message.IsBodyHtml = True
                            message.Subject = .Subject.Trim()
                            message.Body = .Body
                            message.Priority = MailPriority.High

                            ' The builder turns the contact into a file path. Any failure here
                            ' ends the whole run, not just this item.
                            If .HasAttachment AndAlso .AttachmentBuilder IsNot Nothing Then
                                Try
                                    attachmentPath = .AttachmentBuilder.Invoke(.Contact)
                                    attachment = New Attachment(attachmentPath)
                                    message.Attachments.Add(attachment)
                                Catch ex As Exception
                                    MsgBox(StringTable.GetString(103810), MsgBoxStyle.Critical, StringTable.GetString(103958))
                                    ApplyRowStyle(MailItem.SendStage.Failed, "")
                                    EndSending(False)
                                    Return
                                End Try
                            End If

                            ' The message is also passed as the user-state token, which
                            ' SendCompleted receives. The index is not advanced here.
                            SmtpSender.SendAsync(message, message)
                        Catch ex As Exception
                            ' Reached when, for example, a malformed sender or recipient address
                            ' makes MailAddress throw, or SendAsync throws. The error is logged,
                            ' the message is handed to CleanUpSendState and the run stops.
                            ApplyRowStyle(MailItem.SendStage.Failed, ex.Message)
                            ResultsListView.Items.Add(ex.Message)
                            CleanUpSendState(message)
                            EndSending(False)
                        End Try
                    End If
                End With
            End If
        End If
    End Sub

End Class
