' Manages the chapter items shown in ItemGrid for the selected page, along with deleting that page
' and displaying its details. PopulateGrid rebuilds the grid from a ChapterItems collection loaded
' through the database handle, ordered by GetBuildTime, and stores each item in its row's
' UserData. The selection, add and delete handlers read that UserData or _chapterItems and save
' their changes. They then call PopulateGrid again so the grid and the buttons match the stored
' data. _isDirty is cleared while rows are filled and set afterwards, so BeginRename and
' RefreshDetails do nothing during filling. Each button's Enabled state is decided with
' _controlGroup: it is told of every disable and then asked CanEdit.
Partial Public Class ConfigurationForm
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler, ChangeBroadcaster.ISubscriber

    Private Sub DeletePage(ByVal page As Student)
        If (page Is Nothing) Then Return
        If MsgBox("是否删除项目[ " & page.Name & " ]?", MsgBoxStyle.YesNo, "删除项目提示") <> MsgBoxResult.Yes Then Return
        ' Any non-empty text returned here is shown to the user and stops the deletion, so nothing
        ' is marked deleted or saved.
        Dim records As String = page.Family.GetBlockReason(AppContext.AppDatabase.c08ec65860abcfe5b378ccf9b042552b1)
        If records.Length > 0 Then
            MsgBox("项目存在货物交易记录，不能删除！" & vbCrLf & records & StringTable.GetString(131416), MsgBoxStyle.Information, "")
        Else
            ' The settings reference is captured before the page is marked deleted, so it can
            ' still be updated and possibly deleted afterwards.
            Dim settings As AppSettings = page.Family
            page.MarkDeleted()
            page.Save(AppContext.AppDatabase.c08ec65860abcfe5b378ccf9b042552b1)
            settings.RemoveStudent(page)
            ' Example: settings with one student have Count 0 after RemoveStudent, so the settings
            ' record is also marked deleted and saved; a failure there is reported, but the tree
            ' still refreshes.
            If settings.Students.Count = 0 Then
                settings.MarkDeleted()
                Try
                    settings.Save(AppContext.AppDatabase.c08ec65860abcfe5b378ccf9b042552b1)
                Catch ex As Exception
                    LogModule.ShowError(ex, True)
                End Try
            End If
            Me._lessonRecord.Remove(Me._selectedPage)
            Me.PageTree.RefreshStudentList()
        End If
    End Sub

    Private Sub GridMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ItemGrid.MouseDown
        ' Clicking below the last row (MouseRow negative) clears the current row, so no item stays
        ' selected.
        If Me.ItemGrid.MouseRow < 0 Then Me.ItemGrid.Row = -1
    End Sub
    Private Sub OnGridSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemGrid.RowColChange
        Dim selected As ChapterItem = TryCast(GridRowHelpers.GetCurrentRowUserData(Me.ItemGrid), ChapterItem)
        Me.BeginRename(selected)
    End Sub
    Private Sub OnDeleteAllClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditButton.Click
        Me.DeleteAllChapters()
    End Sub

    Private Sub OnDeleteClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditButton2.Click
        Me.DeleteSelectedChapter()
    End Sub

    Private Sub OnAddClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddButton.Click
        Me.AddChapter()
    End Sub

    Private Sub PopulateGrid(ByVal settings As AppSettings)
        ' Both buttons start disabled and are re-enabled only after a successful load, so an early
        ' return leaves them off.
        Me.AddButton.Enabled = False : _controlGroup.SetDisabled(Me.AddButton, False)
        Me.EditButton.Enabled = False : _controlGroup.SetDisabled(Me.EditButton, False)
        With Me.ItemGrid
            ' Rows.Count = 1 keeps only the header row; Redraw stays off during filling and is
            ' restored on each early return and at the end.
            .Redraw = False : .Rows.Count = 1
            If settings Is Nothing Then .Redraw = True : Return
            Dim items As ChapterItems = Me.BuildChapterItems(settings)
            If items Is Nothing Then .Redraw = True : Return
            Me._chapterItems = items
            ' Cleared so that BeginRename ignores any row change raised while rows are added; it
            ' is set to True again once Row and Col are reset to -1.
            Me._isDirty = False
            Me.RenameTextBox.Text = ""
            Me.RenameTextBox.Visible = False
            If items.Count > 0 Then
                ' Delete-all is offered only when at least one item exists.
                _controlGroup.SetDisabled(Me.EditButton, True)
                Me.EditButton.Enabled = _controlGroup.CanEdit(Me.EditButton)
            End If
            ' Rows follow GetBuildTime order rather than collection order, so grid order can
            ' differ from _chapterItems.
            For Each item As ChapterItem In From entry As ChapterItem In items Order By GetBuildTime(entry)
                Me.FillRow(.Rows.Add(), item)
            Next
            .Row = -1 : .Col = -1 : .Redraw = True
            Me._isDirty = True
            _controlGroup.SetDisabled(Me.AddButton, True)
            Me.AddButton.Enabled = _controlGroup.CanEdit(Me.AddButton)
        End With
    End Sub
    Private Sub FillRow(ByVal row As C1.Win.C1FlexGrid.Row, ByVal item As ChapterItem)
        If row Is Nothing OrElse item Is Nothing Then Return
        row.Item("c598960effc871178ad94e57f43c150c8") = item.CorrespondenceDate
        ' UserData holds the item so that selection and deletion can get it back through
        ' GetCurrentRowUserData.
        row.UserData = item
        row.Item("c6b2a82c8eb4f4606a2143b1c3d47d579") = item.MessageType
        Dim range As C1.Win.C1FlexGrid.CellRange = Me.ItemGrid.GetCellRange(row.Index, Me.ItemGrid.Cols.Item("c6b2a82c8eb4f4606a2143b1c3d47d579").Index)
        With range
            ' When this check on Notes passes, the first image of the shared image list is drawn
            ' at the top right of the message type cell.
            If SelectionChecker.c0b5e952e328d85953225374726b273a1(item.Notes, 1) Then
                .Image = AppContext.cbe21dea18cec67ab713678c71faeb836.Images(0)
                .StyleNew.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightTop
                .Style.ImageSpacing = 0
            End If
        End With
    End Sub
    ''' <summary>
    ''' Returns Nothing after reporting any error, which makes PopulateGrid leave the grid empty
    ''' with both buttons disabled.
    ''' </summary>
    Private Function BuildChapterItems(ByVal settings As AppSettings) As ChapterItems
        If settings Is Nothing Then Return Nothing
        Try
            Return New ChapterItems(settings, AppContext.AppDatabase.c08ec65860abcfe5b378ccf9b042552b1)
        Catch ex As Exception
            LogModule.ShowError(ex, True)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' The rename box is hidden and the delete button disabled first, so an empty selection or
    ''' unfinished fill leaves both off.
    ''' </summary>
    Private Sub BeginRename(ByVal item As ChapterItem)
        Me.RenameTextBox.Visible = False : Me.EditButton2.Enabled = False : _controlGroup.SetDisabled(Me.EditButton2, False)
        If Me._isDirty = False OrElse item Is Nothing Then Return
        _controlGroup.SetDisabled(Me.EditButton2, True)
        Me.EditButton2.Enabled = _controlGroup.CanEdit(Me.EditButton2)
        Me.RenameTextBox.Visible = True : Me.RenameTextBox.Text = item.Notes
        Me._selectedItem = item
    End Sub

    Private Sub AddChapter()
        If Me._chapterItems Is Nothing Then Return
        If Me._selectedPage Is Nothing OrElse Me._selectedPage.Family Is Nothing Then Return
        ' The dialog is given the selected page's settings; on OK it supplies the new item through
        ' NewMessage.
        Dim dialog As Form = New CorrespondenceForm
        CType(dialog, CorrespondenceForm)._sender = Me._selectedPage.Family
        Dim result As DialogResult = dialog.ShowDialog()
        If result <> Windows.Forms.DialogResult.OK Then Return
        Dim newItem As ChapterItem = CType(dialog, CorrespondenceForm).NewMessage
        If (newItem Is Nothing) Then Return
        Try
            ' The item is added to the in-memory collection only if the save succeeds, but the
            ' grid is rebuilt either way.
            newItem.Save(AppContext.AppDatabase.c08ec65860abcfe5b378ccf9b042552b1)
            Me._chapterItems.Add(newItem)
        Catch ex As Exception
            LogModule.ShowError(ex, True)
        End Try
        Me.PopulateGrid(Me._selectedPage.Family)
    End Sub

    Private Sub DeleteAllChapters()
        If Me._chapterItems Is Nothing OrElse Me._chapterItems.Count <= 0 Then Return
        If MsgBox("确定删除当前项目下的所有联系人信息吗？", MsgBoxStyle.YesNo, "删除提示") <> MsgBoxResult.Yes Then Return
        ' Every item is marked first and the whole collection is saved in one call; Clear runs
        ' only if that save succeeds.
        For Each item As ChapterItem In Me._chapterItems
            item.MarkDeleted()
        Next
        Try
            Me._chapterItems.Save(AppContext.AppDatabase.c08ec65860abcfe5b378ccf9b042552b1)
            Me._chapterItems.Clear()
        Catch ex As Exception
            LogModule.ShowError(ex, True)
        End Try
        Me.PopulateGrid(Me._selectedPage.Family)
    End Sub

    Private Sub DeleteSelectedChapter()
        Dim selected As ChapterItem = TryCast(GridRowHelpers.GetCurrentRowUserData(Me.ItemGrid), ChapterItem)
        ' With no row selected, the delete button is turned off and nothing changes.
        If selected Is Nothing Then Me.EditButton2.Enabled = False : _controlGroup.SetDisabled(Me.EditButton2, False) : Return
        With selected
            .MarkDeleted()
            Try
                ' The collection save persists the deletion mark; the item is removed from memory
                ' only after the save succeeds.
                Me._chapterItems.Save(AppContext.AppDatabase.c08ec65860abcfe5b378ccf9b042552b1)
                Me._chapterItems.Remove(selected)
            Catch ex As Exception
                LogModule.ShowError(ex, True)
            End Try
        End With
        Me.PopulateGrid(Me._selectedPage.Family)
    End Sub

    Private Sub ConfigureGrid2()
        If Me.ItemGrid.Rows.Count > 0 Then Me.ItemGrid.Rows(0).AllowMerging = True
        Me.ItemGrid.Styles.Normal.Font = New System.Drawing.Font("Segoe UI", 8.25!)
    End Sub

    Private Sub RefreshDetails()
        ' When _isDirty is False, as during PopulateGrid's filling, the detail panel is hidden
        ' instead of refreshed.
        If Me._isDirty = False Then Me.DetailPanel.Visible = False : Return
        Me.ClearDetails()
        If Me._selectedPage Is Nothing OrElse Me._selectedPage.IsDeleted = True Then Return
        Try
            With Me._selectedPage
                Dim pageName As String = CommonHelpers.AsString(.FullName)
                Dim pageCode As String = CommonHelpers.AsString(.Code)
                ' Settled pages show a fixed text instead of their Reference.
                If .IsSettled Then
                    Me.AuthorLabel.Text = "自有项目"
                Else
                    Me.AuthorLabel.Text = .Reference
                End If
                Me.CaptionLabel.Text = pageName & "（" & pageCode
                Me.EditorLabel.Text = CommonHelpers.FormatPhoneNumber(.Family.PhoneNumber)
                Me.CreatedLabel.Text = CommonHelpers.FormatPhoneNumber(.Family.SecondPhoneNumber)
                Me.HintLabel2.Text = .Family.Address
                Me.RevisionLabel.Text = .Family.City
                Me.CodeLabel.Text = .Family.Code
                Me.DescriptionLabel.Text = .Family.Email
                Me.OwnerLabel.Text = .Description
                Me.DateLabel.Text = Format(.RegisteredDate, "yyyy-MM-dd HH:mm:ss")
                Me.NotesLabel.Text = .Comment
                Me.NameTextBox.Text = .Notes
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Me.RefreshDisplay()
        ' The chapter grid for the same page is rebuilt after the labels are filled.
        Me.PopulateGrid(Me._selectedPage.Family)
    End Sub
    Private Sub ClearDetails()
        ' Only direct Label children of DetailsPanel are cleared; NameTextBox is cleared
        ' separately below.
        For Each ctl As Control In Me.DetailsPanel.Controls
            If TypeOf (ctl) Is Label Then ctl.Text = ""
        Next
        Me.NameTextBox.Text = ""
    End Sub

    Private Sub SaveRename(ByVal studentId As Integer)
        ' A non-positive id or no selected page skips the save; the id is not used beyond this
        ' check.
        If studentId <= 0 Or Me._selectedPage Is Nothing Then Return
        Dim notes As String = CommonHelpers.AsString(Me.NameTextBox.Text)
        Me._selectedPage.Notes = notes
        Me._selectedPage.Save(AppContext.AppDatabase.c08ec65860abcfe5b378ccf9b042552b1)
    End Sub

End Class
