' Keeps the editor's formatting toolbar in step with the selected text, shows each page's send
' stage in the grid, and prepares shared data objects when the form loads. The _isPreviewing flag
' links the editor handlers. UpdateFormatButtons clears it while it copies the selection font onto
' the buttons and size box, and the Click and SelectedIndexChanged handlers return early while it
' is False. Each format handler rebuilds the selection font from its family, its size and a
' changed style. ConnectPageController reads the _contact, _gridSource and _daySelection fields
' that InitializeDataObjects fills, so it must run after it.
Imports Jasper.Report

Partial Public Class EmailDistributionForm
    Inherits System.Windows.Forms.Form

#Region " C Built in function "
    Public Delegate Sub SendStage()

    ''' <summary>
    ''' Hàm cập nhật màu sắc của con vào Grid quản lý cho mỗi khi cập nhật màu vào đối tượng Con
    ''' </summary>
    ''' <param name="newStage">Màu sắc cho con</param>
    ''' <param name="reasonText">Lý do giao bài cho </param>
    ''' <remarks></remarks>
    Private Sub ApplyRowStyle(ByVal newStage As MailItem.SendStage, _
                              Optional ByVal reasonText As String = "")
        ' Acts only when _currentPageIndex is inside Pages; with 3 pages, indexes 0 to 2 pass,
        ' while -1 or 3 leave the item and grid unchanged.
        If _currentPageIndex < 0 Or _currentPageIndex >= Pages.Count Then

        Else
            Dim item As MailItem = _
                Pages(_currentPageIndex)

            If item Is Nothing Then Exit Sub
            ' The reason is stored even when no grid row matches below, but the stage change
            ' happens only when a row is found.
            item.Reason = reasonText

            ' The item itself is passed as the row's user data, so a page without a matching grid
            ' row gets no stage change.
            Dim row As C1.Win.C1FlexGrid.Row = GridRowHelpers.FindRowByUserData( _
                DataGrid, item)

            If row Is Nothing Then Exit Sub


            ' The item and its Details get the same stage. StatusText and StatusColor are read
            ' only after this assignment.
            item.Stage = newStage
            item.Details.Stage = newStage

            ' The same string-table key names the status column here and again when its index is
            ' fetched for the cell range, so both uses must change together or the wrong cell is
            ' coloured.
            row(StringTable.GetString(102104)) = item.StatusText

            Dim r As C1.Win.C1FlexGrid.CellRange = _
                DataGrid.GetCellRange(row.Index, _
                                      DataGrid.Cols(StringTable.GetString(102104)).Index)

            ' StyleNew styles this one cell, so the colour applies to the status cell of this row
            ' only.
            r.StyleNew.ForeColor = item.StatusColor

        End If

    End Sub

    Private Sub SaveCurrentPage()
        Dim item As MailItem = _
            Pages(_currentPageIndex)

        If item Is Nothing Then Exit Sub
        If item.IsLocked Then Exit Sub

        ' Only unlocked pages still at Pending are written to the database. Locked pages, or pages
        ' already past Pending, keep what is stored.
        If item.Stage <> MailItem.SendStage.Pending Then Exit Sub

        PageSaver.SaveCurrentPage( _
                    AppContext.AppDatabase.Connection, _
                    item)

    End Sub

    Private Sub ResetFontControls()

        FontSizeBox.Text = StringTable.GetString(104001)
        ' Leaves _isPreviewing True so the formatting handlers respond once the form is shown.
        _isPreviewing = True

    End Sub

    Private Sub UpdateFormatButtons(ByVal sender As Object, _
                                    ByVal e As EventArgs) _
                                    Handles ContentEditor.SelectionChanged

        ' Cleared first because setting FontSizeBox.Text below can raise SelectedIndexChanged, and
        ' ApplyFontSize would then write a size back onto the selection.
        _isPreviewing = False
        Dim f As Font = ContentEditor.SelectionFont
        ' SelectionFont is Nothing when the selection mixes fonts. The buttons then keep their
        ' previous state, and _isPreviewing stays False until the next selection change.
        If f Is Nothing Then Exit Sub
        ' Each button reflects one bit of the style mask. A bold italic font (1 Or 2 = 3) checks
        ' Bold and Italic and unchecks underline.
        BoldButton.Checked = (f.Style And FontStyle.Bold) = FontStyle.Bold
        ItalicButton.Checked = (f.Style And FontStyle.Italic) = FontStyle.Italic
        ToolStripOpenButton.Checked = (f.Style And FontStyle.Underline) = FontStyle.Underline
        FontSizeBox.Text = f.Size.ToString
        _isPreviewing = True
    End Sub

    Private Sub ToggleBold(ByVal sender As Object, _
                           ByVal e As EventArgs) _
                           Handles BoldButton.Click


        ' Returns early while UpdateFormatButtons is syncing the toolbar.
        If Not _isPreviewing Then Exit Sub
        Dim fntCurr As Font = ContentEditor.SelectionFont
        Dim style As FontStyle = fntCurr.Style

        ' Or adds the bold bit and keeps the other styles. In the Xor branch, bold italic (3)
        ' becomes italic (2).
        If BoldButton.Checked Then
            style = style Or FontStyle.Bold
        Else
            style = style Xor FontStyle.Bold
        End If

        ' A new Font is built because a Font's style cannot be changed in place; the family and
        ' size come from the current selection.
        ContentEditor.SelectionFont = _
            New Font(fntCurr.FontFamily, fntCurr.Size, style)

    End Sub

    Private Sub ToggleItalic(ByVal sender As Object, _
                             ByVal e As EventArgs) _
                             Handles ItalicButton.Click


        If Not _isPreviewing Then Exit Sub
        Dim fntCurr As Font = ContentEditor.SelectionFont
        Dim style As FontStyle = fntCurr.Style
        ' Same pattern as ToggleBold, using the Italic bit (2).
        If ItalicButton.Checked Then
            style = style Or FontStyle.Italic
        Else
            style = style Xor FontStyle.Italic
        End If

        ContentEditor.SelectionFont = _
            New Font(fntCurr.FontFamily, fntCurr.Size, style)

    End Sub
    Private Sub ToggleUnderline(ByVal sender As Object, _
                                ByVal e As EventArgs) _
                                Handles ToolStripOpenButton.Click


        If Not _isPreviewing Then Exit Sub
        Dim fntCurr As Font = ContentEditor.SelectionFont
        Dim style As FontStyle = fntCurr.Style
        ' Same pattern again, using the Underline bit (4).
        If ToolStripOpenButton.Checked Then
            style = style Or FontStyle.Underline
        Else
            style = style Xor FontStyle.Underline
        End If

        ContentEditor.SelectionFont = _
            New Font(fntCurr.FontFamily, fntCurr.Size, style)
    End Sub

    Private Sub PickTextColor(ByVal sender As Object, _
                              ByVal e As System.EventArgs) _
                              Handles ToolStripSendButton.Click

        ' The colour changes only when the dialog returns OK; Cancel leaves the selection colour
        ' as it was.
        If ColorPicker.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ContentEditor.SelectionColor = ColorPicker.Color
        End If

    End Sub
    Private Sub ApplyFontSize(ByVal sender As Object, _
                              ByVal e As EventArgs) _
                              Handles FontSizeBox.SelectedIndexChanged


        If Not _isPreviewing Then Exit Sub
        Dim fntCurr As Font = ContentEditor.SelectionFont
        Dim style As FontStyle = fntCurr.Style
        ' Falls back to 11 points when the box text is not numeric, for example when it is empty;
        ' a text of 14 gives 14.
        Dim cSize As Single = 11
        If IsNumeric(FontSizeBox.Text) Then
            cSize = CSng(FontSizeBox.Text)
        End If
        ContentEditor.SelectionFont = _
            New Font(fntCurr.FontFamily, cSize, style)

    End Sub

#Region "NOTEPAD"


    ''' <summary>
    ''' Assigning SelectedText replaces the current selection, or inserts at the caret when nothing
    ''' is selected, and focus then returns to the editor.
    ''' </summary>
    Private Sub InsertDefaultText()
        Me.ContentEditor.SelectedText = StringTable.GetString(104006)
        Dim focused As Boolean = ContentEditor.Focus

    End Sub

    Private Sub InsertDefaultTextFocused()
        Me.ContentEditor.SelectedText = StringTable.GetString(104006)
        Me.ContentEditor.Focus()
    End Sub

    Private Sub InsertDefaultTextAndFocus()
        Me.ContentEditor.SelectedText = StringTable.GetString(104006)
        Dim focused As Boolean = ContentEditor.Focus()
    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first. Each control whose Tag is a String gets that string as
    ''' its help text. Controls without a string Tag are skipped, but their children are still
    ''' visited.
    ''' </summary>
    Private Sub SetHelpStringsRecursive(ByVal target As System.Windows.Forms.Control)
        If target Is Nothing Then Exit Sub

        If Not target.Tag Is Nothing AndAlso TypeOf target.Tag Is String Then
            ContextHelp.SetHelpString(target, CType(target.Tag, String))
        End If
        For Each child As System.Windows.Forms.Control In target.Controls
            SetHelpStringsRecursive(child)
        Next

    End Sub
#End Region


    Private Sub InitializeDataObjects()

        ' Each shared cache entry is created only when it is absent. The first caller builds it,
        ' and later calls reuse the same instance from DataCache.
        If AppContext.AppDatabase.DataCache.Contact Is Nothing Then _
                AppContext.AppDatabase.DataCache.Contact = _
                    New AttendanceService(AppContext.AppDatabase.Connection)

        If AppContext.AppDatabase.DataCache.GridSource Is Nothing Then _
            AppContext.AppDatabase.DataCache.GridSource = _
                New TeacherCollection(AppContext.AppDatabase.Connection, -1)

        If AppContext.AppDatabase.DataCache.DaySelection Is Nothing Then _
            AppContext.AppDatabase.DataCache.DaySelection = _
                New ChangeEventArgs(AppContext.AppDatabase.Connection)


        _contact = AppContext.AppDatabase.DataCache.Contact

        ' _pageBinding is taken from GetFamilies here, before ConnectPageController calls Reload
        ' on the same object.
        _pageBinding = _contact.GetFamilies()
        _daySelection = AppContext.AppDatabase.DataCache.DaySelection
        _gridSource = AppContext.AppDatabase.DataCache.GridSource

    End Sub

    Private Sub ConnectPageController()
        _mergeEngine = _
            New ReportFilter(AppContext.AppDatabase.Connection, _
                             AppContext.Codes.Current)

        _contact.Reload()

        ' The filter receives the same cached objects held in these fields, and only after
        ' _contact.Reload has run.
        _mergeEngine.SetBatches(_contact)
        _mergeEngine.SetTeachers(_gridSource)
        _mergeEngine.SetChanges(_daySelection)
        _isDirty = True

    End Sub

#End Region


    Private Sub HideEditTab(ByVal sender As Object, _
                            ByVal e As System.EventArgs) _
                            Handles MyBase.Load

        ' Resetting the font controls first turns the formatting handlers back on for the new
        ' form.
        Call ResetFontControls()

        Call LoadAttachmentList()
        If OriginalPages Is Nothing Then LoadFamilyPages()


        ' Checked again after the load, so pages are shown only if OriginalPages is now set.
        If OriginalPages IsNot Nothing Then

            Call ShowOriginalPages()
        End If

        'Chi ap dung cho ban addon
        Me.MainTabs.TabPages.Remove(Me.EditTab)

        ' ResetComposer runs only when ShouldSaveOnClose is True.
        If ShouldSaveOnClose Then
            Call ResetComposer()
        End If
    End Sub

    ''' <summary>
    ''' Pairs a value and its ContactReport details with a caption. ToString returns Text, so list
    ''' controls that display items through ToString show the caption.
    ''' </summary>
    Public Class DisplayItem

        Public Property Value As Object

        Public Property Text As String

        Public Property Data As ContactReport.ItemDetails

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class


End Class
