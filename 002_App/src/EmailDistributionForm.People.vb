' The recipient list and the end of a sending run.
Partial Public Class EmailDistributionForm
    ' Opened by itself (from the tool bar), the window's recipients are the file's families.
    Private Sub LoadFamilyPages()
        InitializeDataObjects()
        ConnectPageController()
        OriginalPages = New ItemCollection
        For Each family As Account In _pageBinding
            OriginalPages.Add(New MailItem With {.Group = family, .Title = family.DisplayName})
        Next
    End Sub

    Private Sub ShowOriginalPages()
        With DataGrid
            .Cols.Count = 4 : .Rows.Count = 1
            .Cols(1).Name = StringTable.GetString(49729) : .Cols(1).DataType = GetType(Boolean)
            .Cols(2).Name = "EmailAddress"
            .Cols(3).Name = StringTable.GetString(102104)
            For Each item As MailItem In OriginalPages
                Dim row As C1.Win.C1FlexGrid.Row = .Rows.Add()
                row(StringTable.GetString(49729)) = True
                UpdateRow(row, item)
            Next
        End With
        StatusLabel.Text = CStr(OriginalPages.Count)
        UpdateSelectedCount()
    End Sub

    Private Sub UpdateRow(ByVal row As C1.Win.C1FlexGrid.Row, ByVal item As MailItem)
        row.UserData = item
        row("EmailAddress") = item.EmailAddress
        row(StringTable.GetString(102104)) = item.StatusText
    End Sub

    ' The checked rows are the pages to send.
    Private Sub UpdateSelectedCount()
        Pages = New ItemCollection
        For Each row As C1.Win.C1FlexGrid.Row In DataGrid.Rows
            If TypeOf row.UserData Is MailItem AndAlso CBool(row(StringTable.GetString(49729))) Then Pages.Add(row.UserData)
        Next
        SubjectLabel.Text = CStr(Pages.Count)
    End Sub

    Private Function ValidateInput() As Boolean
        If SubjectTextBox.Text.Trim().Length > 0 Then Return True
        SubjectTextBox.Focus()
        Return False
    End Function

    Private Sub EndSending(ByVal cancelled As Boolean)
        ProgressIndicator.Visible = False
        PanelHeader.Visible = False
        If Not cancelled AndAlso _sendStage IsNot Nothing Then _sendStage.Invoke()
    End Sub
End Class
