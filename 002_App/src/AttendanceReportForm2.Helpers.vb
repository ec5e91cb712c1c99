' Supports the attendance report form: it loads saved report settings, lists recent settings
' files, reads grid cells without throwing on gaps, wires the data services and report components,
' hooks radio buttons, trims tab pages, and tracks rendering progress. On load, OnFormLoad hooks
' the radio buttons, fills the recent-file drop-down and removes tabs. LoadSettingsFile swaps the
' shared _context and redraws the view. InitializeReportDataSource must run before
' ConfigureReportComponents, because the latter uses the _chartBuilder and _chart it sets. The
' report's EndPage and EndReport events drive the progress bar and then hide it.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Report
Imports JasperDataLayer
Imports System.Collections.Specialized
Imports System.IO

Partial Public Class AttendanceReportForm2
    Inherits Form

#Region "Private Procedures"

#Region "Settings Files"
    ''' <summary>
    ''' Looks for the file in the common app data folder. If the file is absent, nothing changes. A
    ''' failed read or apply shows an error box and leaves the previous context in place.
    ''' </summary>
    Private Sub LoadSettingsFile(ByVal fileName As String)
        Dim dataPath As String = Application.CommonAppDataPath
        Dim filePath As String = dataPath & StringTable.GetString(82333) & fileName
        Dim report As ContactReport

        If File.Exists(filePath) Then
            report = Nothing
            Try
                report = ContactReport.FromFile(filePath)
                LoadReportData(report)
            Catch ex As Exception
                report = Nothing
                MsgBox(StringTable.GetString(219793), MsgBoxStyle.Critical, StringTable.GetString(220003))
            End Try

            ' If FromFile or LoadReportData failed, the current context and view stay as they were.
            If report Is Nothing Then
                Return
            End If
            ' Prepare runs only on a report that loaded without error, before it becomes the
            ' form's context and the view is redrawn.
            report.Prepare()

            _context = report
            UpdateView()
            ButtonFlowPanel.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps at most five matching file names, favouring the newest by last write time. The first
    ''' five are taken as found. After that, a file replaces the current oldest only when it is
    ''' strictly newer.
    ''' </summary>
    Private Sub RefreshRecentFiles()
        Dim dataPath As String = Application.CommonAppDataPath
        Dim folder As New DirectoryInfo(dataPath)
        Dim recentFiles As StringCollection
        Dim oldestDate As DateTime
        Dim oldestName As String
        Dim files As IEnumerable(Of FileInfo) = folder.EnumerateFiles()

        recentFiles = New StringCollection()
        oldestName = ""
        ' This far-future sentinel makes the first matching file the oldest so far.
        oldestDate = #1/1/2200#

        For Each fi As FileInfo In files
            If fi.Name.EndsWith(StringTable.GetString(219664)) Then
                If recentFiles.Count < 5 Then
                    recentFiles.Add(fi.Name)
                    If DateTime.Compare(oldestDate, fi.LastWriteTime) > 0 Then
                        oldestDate = fi.LastWriteTime
                        oldestName = fi.Name
                    End If
                Else
                    ' Example: five files written on days 1 to 5 give an oldest of day 1. A sixth
                    ' from day 7 replaces it, and the rescan below finds day 2 as the new oldest.
                    ' A sixth from day 1 is not taken, because equal times do not replace.
                    If DateTime.Compare(oldestDate, fi.LastWriteTime) < 0 Then
                        recentFiles.Remove(oldestName)
                        recentFiles.Add(fi.Name)
                        ' The new file becomes the provisional oldest, so the rescan can only move
                        ' the mark to an older kept file.
                        oldestDate = fi.LastWriteTime
                        oldestName = fi.Name
                        For Each recentName As String In recentFiles
                            Dim written As DateTime = File.GetLastWriteTime(Path.Combine(dataPath, recentName))
                            If DateTime.Compare(oldestDate, written) > 0 Then
                                oldestDate = written
                                oldestName = recentName
                            End If
                        Next
                    End If
                End If
            End If
        Next

        ' The list is cleared first so repeated refreshes do not pile up. Items keep collection
        ' order, not date order.
        ExportDropDownButton.DropDownItems.Clear()
        For Each name As String In recentFiles
            ExportDropDownButton.DropDownItems.Add(name)
        Next
    End Sub
#End Region

#Region "Grid Helpers"
    ''' <summary>
    ''' Returns an empty string for a missing row, a negative column index or an empty cell. A
    ''' non-empty format string formats the value through VB Format. Otherwise CStr converts it.
    ''' </summary>
    Private Function GetCellText(ByVal gridRow As Row, ByVal columnIndex As Integer, Optional ByVal formatString As String = "") As String
        If gridRow Is Nothing Then
            Return ""
        ElseIf columnIndex < 0 Then
            Return ""
        ElseIf gridRow(columnIndex) Is Nothing Then
            Return ""
        ElseIf formatString.Length > 0 Then
            Return Format(gridRow(columnIndex), formatString)
        Else
            Return CStr(gridRow(columnIndex))
        End If
    End Function

    ''' <summary>
    ''' Same rules as the index overload, keyed by column name; a null or empty name yields an empty
    ''' string.
    ''' </summary>
    Private Function GetCellText(ByVal gridRow As Row, ByVal columnName As String, Optional ByVal formatString As String = "") As String
        If gridRow Is Nothing Then
            Return ""
        ElseIf columnName Is Nothing Then
            Return ""
        ElseIf columnName.Length <= 0 Then
            Return ""
        ElseIf gridRow(columnName) Is Nothing Then
            Return ""
        ElseIf formatString.Length > 0 Then
            Return Format(gridRow(columnName), formatString)
        Else
            Return CStr(gridRow(columnName))
        End If
    End Function

    ''' <summary>
    ''' Treats row 0 of the column as its header. A non-string value there, such as a number, yields
    ''' an empty string rather than a conversion.
    ''' </summary>
    Private Function GetColumnHeaderText(ByVal gridColumn As Column) As String
        If gridColumn Is Nothing Then
            Return ""
        ElseIf gridColumn(0) Is Nothing Then
            Return ""
        ElseIf Not TypeOf gridColumn(0) Is String Then
            Return ""
        Else
            Return CStr(gridColumn(0))
        End If
    End Function
#End Region

#Region "Report Level"
    Private Sub LoadReportLayout(ByVal reportName As String)
        Dim layoutFile As String = My.Application.Info.DirectoryPath & StringTable.GetString(13087)
        ' When warnings are shown, this string replaces the whole path instead of being appended
        ' to the application folder.
        If AppContext.ShowWarnings Then layoutFile = StringTable.GetString(13134)
        AttendanceReport.Load(layoutFile, reportName)
    End Sub

    Private Sub InitializeReportDataSource()
        ' The filter and the attendance service are created once and kept on the shared data
        ' cache, so later form instances reuse them.
        If AppContext.AppDatabase.DataCache.ColumnFilter Is Nothing Then AppContext.AppDatabase.DataCache.ColumnFilter = New ChangeEventArgs(AppContext.AppDatabase.Connection)
        If AppContext.AppDatabase.DataCache.Attendance Is Nothing Then AppContext.AppDatabase.DataCache.Attendance = New AttendanceService(AppContext.AppDatabase.Connection)
        _chartBuilder = AppContext.AppDatabase.DataCache.Attendance
        _chart = _chartBuilder.CreateFilter()
        _columnFilter = AppContext.AppDatabase.DataCache.ColumnFilter
    End Sub

    ''' <summary>
    ''' Every component shares the current connection and code. Each load or prepare call on the
    ''' builder or chart comes before the attach, bind or set call that consumes it. The print
    ''' layout also takes the column layout built just above.
    ''' </summary>
    Private Sub ConfigureReportComponents()
        _detailBinder = New DetailBinder(AppContext.AppDatabase.Connection, AppContext.Codes.Current)
        _detailRecords = New DetailRecordSet(AppContext.AppDatabase.Connection, AppContext.Codes.Current)
        _chartBuilder.LoadLessons()
        _detailBinder.Attach(_chartBuilder)
        _detailRecords.Attach(_chartBuilder)
        _detailBinder.ApplySelection(_selectionState)
        _detailRecords.ApplySelection(_selectionState)

        _gridLayout.Initialize(AppContext.AppDatabase.Connection, AppContext.Codes)

        _columnLayout = New ColumnLayout(AppContext.AppDatabase.Connection, AppContext.Codes.Current)
        _chart.PrepareColumns()
        _columnLayout.Bind(_chart)

        _printLayout = New BalanceStatement(AppContext.AppDatabase.Connection, AppContext.Codes.Current)
        _chart.PrepareBalances()
        _printLayout.SetChart(_chart)
        _printLayout.SetColumns(_columnLayout)

        _paymentTransaction = New PaymentTransaction(AppContext.AppDatabase.Connection, AppContext.Codes.Current)
        _chartBuilder.LoadPayments()
        _paymentTransaction.Bind(_chartBuilder)
    End Sub
#End Region

#Region "Help Messages"
    ''' <summary>
    ''' Highlights help text linked to the hovered control's Tag. CType throws if the sender is not
    ''' a Control.
    ''' </summary>
    Private Sub OnMenuItemClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim ctl As Control = CType(sender, Control)
        MainToolStrip.HighlightMarkedText(ctl.Tag)
    End Sub

    Private Sub OnReloadRequested(ByVal sender As Object, ByVal e As EventArgs)
        MainToolStrip.ClearHelpText()
    End Sub
#End Region

#Region "Radio Buttons"
    ''' <summary>
    ''' Walks the whole control tree recursively, so radio buttons nested at any depth get the
    ''' handler.
    ''' </summary>
    Private Sub HookRadioButtons(ByVal parent As Control)
        If parent IsNot Nothing Then
            If TypeOf parent Is RadioButton Then AddHandler DirectCast(parent, RadioButton).CheckedChanged, AddressOf RadioButtonCheckedChanged
            For Each child As Control In parent.Controls
                HookRadioButtons(child)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Called for selected tab pages only, so their radio buttons end up with both this handler and
    ''' the general one.
    ''' </summary>
    Private Sub HookRadioButtonsRefresh(ByVal parent As Control)
        If parent IsNot Nothing Then
            If TypeOf parent Is RadioButton Then AddHandler DirectCast(parent, RadioButton).CheckedChanged, AddressOf SelectRadioButton
            For Each child As Control In parent.Controls
                HookRadioButtonsRefresh(child)
            Next
        End If
    End Sub
#End Region

#Region "Form Events"
    ''' <summary>
    ''' Enterprise and Administrator keep every page, and Professional loses only the settings tab.
    ''' Standard, Viewer and None lose layout page 3 and the settings tab.
    ''' </summary>
    Private Sub HideUnusedTabPages()
        If ReportMode.Current IsNot Nothing Then
            Select Case ReportMode.Level
                Case ReportLevel.Enterprise

                Case ReportLevel.Standard
                    LayoutTabs.TabPages.Remove(LayoutPage3)
                    LayoutTabs.TabPages.Remove(SettingsTab)
                Case ReportLevel.Administrator

                Case ReportLevel.Viewer
                    LayoutTabs.TabPages.Remove(LayoutPage3)
                    LayoutTabs.TabPages.Remove(SettingsTab)
                Case ReportLevel.Professional
                    LayoutTabs.TabPages.Remove(SettingsTab)
                Case ReportLevel.None
                    LayoutTabs.TabPages.Remove(LayoutPage3)
                    LayoutTabs.TabPages.Remove(SettingsTab)
            End Select
        End If
    End Sub

    Private Sub OnEditModeEntered(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        UpdateToolbarState(True)
    End Sub

    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        MainForm2.Instance.ShowSidePanel()
        MainForm2.Instance.UnregisterForm(Me)
        ' Clears the reference that OnFormLoad set, after the main form has restored its side
        ' panel and dropped this form.
        DefaultInstance = Nothing
    End Sub

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' IsBusy stays false while handlers are hooked and defaults set, and becomes true once
        ' setup is done.
        IsBusy = False
        DefaultInstance = Me
        HookRadioButtons(Me)
        RefreshRecentFiles()
        HookRadioButtonsRefresh(LayoutPage1)
        HookRadioButtonsRefresh(FilterTab)
        HookRadioButtonsRefresh(SettingsTab)
        HookRadioButtonsRefresh(LayoutPage4)
        HideUnusedTabPages()
        ' Defaults the picker to January 1 of the previous year.
        _yearPicker.Value = DateSerial(Today.Year - 1, 1, 1)
        IsBusy = True
        HelpMessagePanel.WireHoverEvents(Me, AddressOf OnMenuItemClick, AddressOf OnReloadRequested)
        ' These removals run after HideUnusedTabPages, so layout pages 3 and 4 are gone at every
        ' level. The settings tab stays only when warnings are shown.
        LayoutTabs.TabPages.Remove(LayoutPage3)
        LayoutTabs.TabPages.Remove(LayoutPage4)
        If AppContext.ShowWarnings Then Return
        LayoutTabs.TabPages.Remove(SettingsTab)
    End Sub
#End Region

#Region "Report Progress"
    Private Sub UpdateProgress(ByVal page As Integer)
        ' CurrentPageIndex serves as the total page count here. Page 3 of 12 gives 25. CInt rounds
        ' half to even, so page 1 of 8 gives 12.
        ReportProgressBar.Value = CInt(page * 100 / CurrentPageIndex)
        ProgressLabel.Text = String.Format(ReportTitleText, page, CurrentPageIndex)
    End Sub

    Private Sub ResetProgressPanel()
        ProgressPanel.Visible = False
        GenerateButton.Enabled = True
    End Sub

    Private Sub OnReportPageRendered(ByVal sender As Object, ByVal e As ReportEventArgs) Handles AttendanceReport.EndPage
        UpdateProgress(e.Page)
    End Sub

    Private Sub OnReportFinished(ByVal sender As Object, ByVal e As EventArgs) Handles AttendanceReport.EndReport
        ResetProgressPanel()
    End Sub
#End Region

#End Region ' Private Procedures

#Region "Data Classes"
    ''' <summary>
    ''' Holds per-owner, per-code figures with no logic of its own.
    ''' </summary>
    Private Class EmployeeDayTotals
        Public Property Owner As Student
        Public Property Code As Department
        Public Property Sequence As Integer
        Public Property Amount As Decimal
        Public Property Position As Integer
        Public Property Rate As Decimal
    End Class

    Private Class LedgerEntryList
        Inherits BaseCollection(Of EmployeeDayTotals)

        ''' <summary>
        ''' Adds only when Contains reports the entry absent; an entry already present is left as it
        ''' is.
        ''' </summary>
        Friend Sub AddOrUpdate(ByVal entry As EmployeeDayTotals)
            If Not Contains(entry) Then Add(entry)
        End Sub

        ''' <summary>
        ''' Returns the first entry whose owner is the same object and whose code is the same object
        ''' or has an equal Name. It returns Nothing when either argument is Nothing or nothing
        ''' matches.
        ''' </summary>
        Friend Function FindEntry(ByVal owner As Student, ByVal code As Department) As EmployeeDayTotals
            If owner Is Nothing OrElse code Is Nothing Then
                Return Nothing
            Else
                For Each entry As EmployeeDayTotals In Me
                    If entry.Owner Is owner AndAlso (entry.Code Is code OrElse entry.Code.Name = code.Name) Then
                        Return entry
                    End If
                Next
                Return Nothing
            End If
        End Function
    End Class

    Private Partial Class AccountTotal
    End Class
#End Region

End Class
