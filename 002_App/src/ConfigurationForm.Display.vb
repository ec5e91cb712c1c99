' The form shows the assignment entries of the selected student one at a time in an eight-row,
' two-column grid. Previous and next buttons step through the entries, and a footer shows the
' current position against the total. RefreshDisplay resets to the first entry when the form is
' marked dirty. ShowItem clears and refills the value column, and the navigation handlers clamp
' the shared index before calling it. InitializeData creates the cached records on the application
' database only where they are missing, and SaveRecords reloads and refills them.
Imports C1.Win.C1FlexGrid
Partial Public Class ConfigurationForm
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler, ChangeBroadcaster.ISubscriber

    Private Sub RefreshDisplay()
        ' The dirty flag is checked but not cleared here, so later calls keep refreshing until
        ' other code resets it.
        If Not _isDirty Then Exit Sub
        Dim bFound As Boolean = False

        If _selectedPage Is Nothing Then Exit Sub
        ' _currentStudentId holds the number of assignments, not an identifier. The navigation
        ' handlers and the footer use it as the item count.
        _currentStudentId = _selectedPage.Assignments.Count
        _activeTabIndex = 0
        ' With zero assignments the detail panel is hidden and ShowItem is skipped, so the grid is
        ' not cleared here.
        If _currentStudentId > 0 Then bFound = True
        Me.DetailPanel.Visible = bFound
        If bFound Then
            DetailPanel.Dock = DockStyle.Fill
            ' A single entry needs no position text, so the footer is shown only when there are
            ' two or more. ShowItem then replaces the label text with the position.
            If _currentStudentId > 1 Then
                FooterLabel.Text = StringTable.GetString(131951) & CStr(_currentStudentId)
                FooterPanel.Visible = True
            Else
                FooterPanel.Visible = False
            End If
            ShowItem(_selectedPage, 0)
        End If

    End Sub

    Private Sub InitializeData()

        Try
            ' Each cache slot is filled only when empty, so any form calling this reuses the same
            ' record instances. An exception in any step shows the message and leaves the later
            ' fields unassigned.
            If AppContext.AppDatabase.DataCache.LessonRecord Is Nothing Then AppContext.AppDatabase.DataCache.LessonRecord = New AttendanceService(AppContext.AppDatabase.Connection)
            If AppContext.AppDatabase.DataCache.FamilyMemberRecord Is Nothing Then AppContext.AppDatabase.DataCache.FamilyMemberRecord = New DetailBinder()
            If AppContext.AppDatabase.DataCache.PaymentRecord Is Nothing Then AppContext.AppDatabase.DataCache.PaymentRecord = New DetailRecordSet()
            If AppContext.AppDatabase.DataCache.PageSource Is Nothing Then AppContext.AppDatabase.DataCache.PageSource = New ChangeEventArgs(AppContext.AppDatabase.Connection)
            If AppContext.AppDatabase.DataCache.Correspondence Is Nothing Then AppContext.AppDatabase.DataCache.Correspondence = New CorrespondenceRecord(AppContext.AppDatabase.Connection)
            If AppContext.AppDatabase.DataCache.RentalRecord Is Nothing Then AppContext.AppDatabase.DataCache.RentalRecord = New TeacherCollection(AppContext.AppDatabase.Connection, -1)
            If AppContext.AppDatabase.DataCache.History Is Nothing Then AppContext.AppDatabase.DataCache.History = New Catalog2(AppContext.AppDatabase.Connection)

            _lessonRecord = AppContext.AppDatabase.DataCache.LessonRecord
            _familyMemberRecord = AppContext.AppDatabase.DataCache.FamilyMemberRecord
            _paymentRecord = AppContext.AppDatabase.DataCache.PaymentRecord
            _rentalRecord = AppContext.AppDatabase.DataCache.RentalRecord
            _pageSource = AppContext.AppDatabase.DataCache.PageSource
            _correspondenceRecord = AppContext.AppDatabase.DataCache.Correspondence

            ' Linking happens after the fields are copied, so the rental and correspondence
            ' records both read the one cached page source.
            _rentalRecord.SetPageSource(_pageSource)
            _correspondenceRecord.BindSource(_pageSource)
            _historyView = AppContext.AppDatabase.DataCache.History
        Catch ex As Exception
            MsgBox(StringTable.GetString(125605), MsgBoxStyle.Critical)
        End Try

    End Sub

#Region "Events"
    Private Sub OnNextClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshButton.Click
        ' The index stops at count minus one. With 3 entries it goes 0, 1, 2 and stays at 2. With
        ' 0 entries the test is 0 < -1, so the index stays 0.
        If _activeTabIndex < _currentStudentId - 1 Then _activeTabIndex += 1
        ShowItem(_selectedPage, _activeTabIndex)
    End Sub
    Private Sub OnPreviousClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton2.Click
        If _activeTabIndex > 0 Then _activeTabIndex -= 1
        ShowItem(_selectedPage, _activeTabIndex)
    End Sub
    Private Sub ShowItem(ByVal student As Student, ByVal index As System.Int32)
        If student Is Nothing Then Exit Sub

        With ResultGrid
            ' The value column is cleared before the range check, so an index past the end leaves
            ' rows 1 to 8 blank and the footer unchanged.
            .GetCellRange(1, 1, 8, 1).Clear(ClearFlags.All)
            If (index >= student.Assignments.Count) Then Exit Sub
            Dim item As AttendanceMark = student.Assignments(index)
            If item Is Nothing Then Exit Sub
            .Rows(1)(1) = item.Name
            .Rows(2)(1) = item.CreatedDate.ToShortTimeString
            If Not item.Teacher Is Nothing Then
                .Rows(3)(1) = item.Teacher.FullName
            End If
            Dim dept As Department = item.Department(student)
            If Not dept Is Nothing Then
                .Rows(4)(1) = dept.Title
            End If
            ' StartDate, StartTime and TravelTime are called with Nothing. Both dates use the same
            ' format string.
            .Rows(5)(1) = Format(item.StartDate(Nothing), StringTable.GetString(13879))
            .Rows(6)(1) = Format(item.StartTime(Nothing), StringTable.GetString(13879))

            .Rows(7)(1) = item.Duration.ToString(StringTable.GetString(18709))
            .Rows(8)(1) = item.TravelTime(Nothing).ToString(StringTable.GetString(18709))

        End With

        ' The footer position is one-based: index 1 of 3 entries shows 2 and 3 between the label
        ' strings.
        FooterLabel.Text = StringTable.GetString(131980) & CStr(index + 1) & StringTable.GetString(131999) & CStr(_currentStudentId)
    End Sub
    Private Sub OnEditClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        If _selectedPage Is Nothing Then Exit Sub


        ' The dialog is modal and owned by this form, and its result is not read.
        Dim myForm As New LessonInfoForm
        myForm.StudentSource = _selectedPage.Account
        myForm.InitialStudent = _selectedPage
        myForm.ShowDialog(Me)

    End Sub
    Private Sub OnAddClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportButton.Click

        Dim myForm As New StudentRentalsForm
        ' The selected student's account goes into Settings, and the student is preselected.
        ' AddOnLoad is turned off.
        myForm.Settings = _selectedPage.Account
        myForm.SelectedStudent = _selectedPage
        myForm.AddOnLoad = False

        Dim dr As System.Windows.Forms.DialogResult = myForm.ShowDialog()

    End Sub
    Private Sub OnViewClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton3.Click

        ' The billing dialog needs both a selected student and its account.
        If _selectedPage Is Nothing Then Exit Sub
        If _selectedPage.Account Is Nothing Then Exit Sub


        Dim myForm As New BillingForm
        myForm.Settings = _selectedPage.Account

        Dim dr As System.Windows.Forms.DialogResult = myForm.ShowDialog(Me)
    End Sub


#Region "selections from other controls"

    Friend Sub SetSelectedType(ByVal selected As Student) Implements Dialogs.IDocumentHandler.Load

        ' Status 0, 1 and 2 map to the fourth, third and first radio. Any other value leaves the
        ' radios as they were.
        Select Case selected.Status
            Case 0
                FourthOptionRadio.Checked = True
            Case 1
                ThirdOptionRadio.Checked = True
            Case 2
                FirstOptionRadio.Checked = True
        End Select


        ' The tree is reloaded before SelectedId is set, so the id is matched against fresh data.
        PageTree.Reload()
        PageTree.SelectedId = selected.Id


    End Sub
    Friend Sub Save(ByVal selected As Student) Implements Dialogs.IDocumentHandler.Save

        ' The argument is not used. The tree is reloaded and the selection cleared with -1.
        PageTree.Reload()
        PageTree.SelectedId = -1
    End Sub

    Private Sub SaveRecords()
        ' The method exits if InitializeData never assigned the lesson record. That record is
        ' reloaded first because both fills take it along with the rental record and page source.
        If _lessonRecord Is Nothing Then Exit Sub
        _lessonRecord.Reload()
        _familyMemberRecord.Fill(AppContext.AppDatabase.Connection, AppContext.Codes, _lessonRecord, _rentalRecord, Nothing, _pageSource)
        _paymentRecord.Fill(AppContext.AppDatabase.Connection, AppContext.Codes, _lessonRecord, _rentalRecord, Nothing, _pageSource)
    End Sub

    Public Sub SaveAndReset()
        ' Records are refilled before the tree reloads, so the tree reads the refreshed data.
        SaveRecords()
        PageTree.Reload()
    End Sub
#End Region

#End Region

    Private Sub OnReportClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        ShowReportDialog()
    End Sub
    Private Sub ShowReportDialog()
        Dim f As New StudentFamilySearchForm
        ' The dialog gets the lesson record as its repository plus the families it currently
        ' returns. The tree is reloaded after close whatever the dialog result.
        f._familyRepository = _lessonRecord
        f._originalFamilies = _lessonRecord.GetFamilies()
        Dim dr As System.Windows.Forms.DialogResult = f.ShowDialog()
        PageTree.Reload()
    End Sub
    Private Sub WireTypeRadioEvents()
        ' Four option radios share one CheckedChanged handler. The fifth is stored as the active
        ' control instead.
        AddHandler FourthOptionRadio.CheckedChanged, AddressOf OnSelectionChanged
        AddHandler ThirdOptionRadio.CheckedChanged, AddressOf OnSelectionChanged
        AddHandler SecondOptionRadio.CheckedChanged, AddressOf OnSelectionChanged
        AddHandler FirstOptionRadio.CheckedChanged, AddressOf OnSelectionChanged

        _activeControl = FifthOptionRadio
    End Sub

    Private Sub ConfigureGrid()

        With ResultGrid
            ' Redraw is off while the layout is built and turned back on at the end. Row labels 1
            ' to 8 in column 0 match the rows ShowItem fills in column 1.
            .Redraw = False
            DetailPanel.Visible = False
            ' Spill merging with row 0 set mergeable lets header text run past column 0 into
            ' column 1.
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill
            .Cols(0).Width = 65
            CType(.Rows(0), C1.Win.C1FlexGrid.RowCol).AllowMerging = True
            .Rows(0).Height = 25
            Dim dCR As C1.Win.C1FlexGrid.CellRange = .GetCellRange(0, 0)
            dCR.StyleNew.Font = New System.Drawing.Font(StringTable.GetString(132008), 14.0!, System.Drawing.FontStyle.Regular)
            dCR.Style.TextAlign = TextAlignEnum.CenterCenter
            .Rows(1)(0) = StringTable.GetString(132035)
            .Rows(2)(0) = StringTable.GetString(132042)
            .Rows(3)(0) = StringTable.GetString(14367)
            .Rows(4)(0) = StringTable.GetString(132051)
            .Rows(5)(0) = StringTable.GetString(132072)
            .Rows(6)(0) = StringTable.GetString(132093)
            .Rows(7)(0) = StringTable.GetString(132110)
            .Rows(8)(0) = StringTable.GetString(132121)
            dCR = .GetCellRange(1, 0, 8, 0)

            dCR.StyleNew.Font = New System.Drawing.Font(StringTable.GetString(75168), 10.0!, System.Drawing.FontStyle.Bold)
            ' The label column gets a light yellow background (255, 255, 192) behind bold text.
            dCR.Style.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            CType(.Cols(0), C1.Win.C1FlexGrid.RowCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            CType(.Cols(1), C1.Win.C1FlexGrid.RowCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter


            ' The cursor is parked on the header cell before redrawing.
            .Row = 0
            .Col = 0
            .Redraw = True
        End With
    End Sub

    Private Sub SetHelpStrings(ByVal target As System.Windows.Forms.Control)
        If target Is Nothing Then Exit Sub
        ' Only a String tag becomes help text. Other tags are ignored, but their child controls
        ' are still visited.
        If Not (target.Tag Is Nothing) AndAlso TypeOf target.Tag Is String Then HelpProvider.SetHelpString(target, CStr(target.Tag))

        For Each cChild As System.Windows.Forms.Control In target.Controls
            ' The recursion covers nested containers at any depth.
            SetHelpStrings(cChild)
        Next
    End Sub

    Private Sub LoadView()
        ApplyControlStates()
        UpdateApplyButton()
        ReleaseGroup()
        UpdateControlStates()
        ' The form subscribes to broadcast changes only after its control states are set up.
        ChangeBroadcaster.Subscribe(Me)
    End Sub

End Class
