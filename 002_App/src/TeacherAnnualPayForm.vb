''' <summary>
''' Form that renders an annual pay report for a chosen year and a chosen list of teachers, shown in
''' a print preview dialog. On load it restores the last saved year and fills the selector control
''' with teachers active in that calendar year, and changing the year reloads that list. The add and
''' remove buttons keep the report grid and the selector control in step, using each row's UserData
''' as the Teacher it holds. Producing the report checks the year and the grid, turns the grid's
''' teachers into a quoted id list, loads the report definition from file, then sets connection
''' strings, filter and header fields before rendering. IsValidYear also writes the shared
''' schoolYear field, so each validation can change the year the report uses.
''' </summary>
Public Class TeacherAnnualPayForm
    ' Ed-21 report for annual pay
    Friend Shared Instance As TeacherAnnualPayForm
    Private suspendToggle As Boolean = False '   control processing 
    Private isInitializing As Boolean = False    ' is initializing 
    Private schoolYear As Integer = 0 ' syear
    Private _teachers As TeacherCollection
    Private startOfYear As DateTime ' start of year
    Private endOfYear As DateTime ' end of year

    Private Sub ProduceReport()
        Dim preview As PrintPreviewForm = New PrintPreviewForm()
        'Filter by teacher id using the grids contents
        Dim teacherIds As String = "'-999'," ' default to no teachers to report if the report is run by accident with no teachers selected
        For Each gridRow As C1.Win.C1FlexGrid.Row In TeacherListGrid.Rows
            Dim rowTeacher As Teacher = TryCast(gridRow.UserData, Teacher)
            If rowTeacher Is Nothing Then
                Continue For
            End If
            ' Only rows whose UserData is a Teacher contribute an id; other rows are skipped.
            teacherIds = teacherIds & "'" & Replace(CStr(rowTeacher.StaffId), "'", "''") & "',"
        Next
        teacherIds = teacherIds + "'-999')"

        ' The definition must be loaded before any field, data source or filter is set, because
        ' loading replaces the report's contents.
        LoadReportDefinition()
        AnnualPayReport.Fields("F4").Text = AppContext.Codes.PeriodStart.ToString ' F4= "FromDate"
        AnnualPayReport.DataSource.ConnectionString = AppContext.AppDatabase.ConnectionString

        Dim recordSource As String = AnnualPayReport.DataSource.RecordSource
        recordSource = recordSource.Replace("$YEAR$", "'" + Me.schoolYear.ToString())
        AnnualPayReport.DataSource.RecordSource = recordSource
        AnnualPayReport.Fields("Tstu").Subreport.DataSource.ConnectionString = AppContext.AppDatabase.ConnectionString
        AnnualPayReport.Fields("Texp").Subreport.DataSource.ConnectionString = AppContext.AppDatabase.ConnectionString

        ' The closing parenthesis of the IN list comes from teacherIds, not from this line.
        AnnualPayReport.DataSource.Filter = "S_SCHOOL_YEARS.Year = " & Me.schoolYear & " AND Teachers.STAFF_ID in (" & teacherIds
        AnnualPayReport.Sections(C1.Win.C1Report.SectionTypeEnum.PageHeader).Fields("YearEd20").Text = Me.schoolYear.ToString
        AnnualPayReport.Sections(C1.Win.C1Report.SectionTypeEnum.PageHeader).Fields("F4").Text = AppContext.Codes.PeriodStart.ToString ' F4= "FromDate"
        AnnualPayReport.Sections(C1.Win.C1Report.SectionTypeEnum.PageHeader).Fields("F5").Text = Today.ToString ' F5= "Current Date"
        ' Errors from rendering or the preview show the inner exception's message when there is
        ' one, otherwise the outer message.
        Try
            AnnualPayReport.Render()
            preview.PrintPreview.Document = AnnualPayReport.Document
            Dim previewResult As System.Windows.Forms.DialogResult = preview.ShowDialog()
        Catch ex As Exception
            If ex.InnerException IsNot Nothing Then
                MsgBox(ex.InnerException.Message)
            Else
                MsgBox(ex.Message)
            End If
        End Try
    End Sub


    Private Sub LoadReportDefinition()
        ' Load the report definition from file
        Dim definitionPath As String = AppHost.Application2.Info.DirectoryPath & "\Reports\_Ed-21AnnualPayRecordReport.xml"
        Dim developerPath As String = "C:\2SellatraDeploy\Reports\_Ed-21AnnualPayRecordReport.xml"
        ' When warnings are enabled and a local copy exists at the fixed path, that copy is loaded
        ' instead of the one beside the application.
        If AppContext.ShowWarnings AndAlso IO.File.Exists(developerPath) Then ' TEST USE 2-5-13: the developer's copy, only on a machine that has it
            definitionPath = developerPath
        End If
        Try
            AnnualPayReport.Load(definitionPath, "Teachers with Class List ED-20")
        Catch ex As Exception
            ' A load failure only shows a message and returns normally, so ProduceReport carries
            ' on with whatever definition the report then holds.
            Dim loadErrorResult As MsgBoxResult = MsgBox("Failed to load C1report definition file:" + vbCrLf + vbCrLf + _
                                definitionPath + vbCrLf + vbCrLf + _
                                    vbCrLf, MsgBoxStyle.Critical, "Error Loading Report")
        End Try
    End Sub
    Private Sub ProduceReportButton_Click(sender As System.Object, e As System.EventArgs) Handles ProduceReportButton.Click
        ' Add it specific checks here
        If Me.IsValidYear(YearEdit.Value()) = False Then
            Dim yearMissingResult As MsgBoxResult = MsgBox("Please enter an Year first.", MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If
        If TeacherListGrid.Rows.Count <= 0 Then
            Dim teachersMissingResult As MsgBoxResult = MsgBox("Please add teachers for the report first.", MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If
        ProduceReport()
    End Sub

    Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
    Private Sub AddTeacherButton_Click(sender As System.Object, e As System.EventArgs) Handles AddTeacherButton.Click
        If TeacherSelect.SelectedTeacher Is Nothing Then
            Exit Sub
        End If
        ' The teacher goes both into this grid and into the selector control. A teacher already on
        ' the list is not added again, as Remove takes the teacher out of the selector only once.
        If TeacherListGrid.Rows.Cast(Of C1.Win.C1FlexGrid.Row).Any(Function(r) r.UserData Is TeacherSelect.SelectedTeacher) Then Exit Sub
        Me.AddTeacherRow(TeacherSelect.SelectedTeacher)
        Me.TeacherSelect.AddTeacher(TeacherSelect.SelectedTeacher)
    End Sub
    Private Sub AddTeacherRow(ByVal newTeacher As Teacher)
        If newTeacher Is Nothing Then
            Exit Sub
        End If
        ' Each row keeps its Teacher in UserData, which ProduceReport and the remove button read
        ' back; making the new row current lets Remove act on it at once.
        Dim r As C1.Win.C1FlexGrid.Row = TeacherListGrid.Rows.Add()
        r.UserData = newTeacher
        r.Item(StringTable.GetString(11280)) = newTeacher.TeacherName
        TeacherListGrid.Row = r.Index
    End Sub

    Private Sub RemoveTeacherButton_Click(sender As System.Object, e As System.EventArgs) Handles RemoveTeacherButton.Click
        ' Remove the selected teacher from the grid
        Dim selectedRow As Integer = TeacherListGrid.Row
        ' A negative current row means nothing is selected.
        If selectedRow < 0 Then
            Exit Sub
        End If
        Dim rowTeacher As Teacher = TryCast(TeacherListGrid.Rows(selectedRow).UserData, Teacher)
        If rowTeacher Is Nothing Then
            Exit Sub
        End If
        ' The teacher leaves the selector control before its grid row is removed, keeping both
        ' lists matched.
        TeacherSelect.RemoveTeacher(rowTeacher)
        Dim removedRow As C1.Win.C1FlexGrid.Row = TeacherListGrid.Rows.Remove(selectedRow)
    End Sub
    Private Sub AddAllButton_Click(sender As System.Object, e As System.EventArgs) Handles AddAllButton.Click
        TeacherListGrid.Redraw = False
        ' The grid is emptied first so it ends up holding exactly the selector's teachers.
        TeacherListGrid.Rows.Count = 0
        For Each gridRow As C1.Win.C1FlexGrid.Row In TeacherSelect.TeacherGrid.Rows
            ' Index 0 of the selector grid holds no teacher and is passed over.
            If gridRow.Index <= 0 Then
                Continue For ' Is the 0 line that does not have a teacher
            End If
            Dim rowTeacher As Teacher = TryCast(gridRow.UserData, Teacher)
            If rowTeacher Is Nothing Then
                Continue For
            End If
            Me.AddTeacherRow(rowTeacher)
            TeacherSelect.AddTeacher(rowTeacher)
        Next
        TeacherListGrid.Redraw = True
    End Sub
    Private Sub RemoveAllButton_Click(sender As System.Object, e As System.EventArgs) Handles RemoveAllButton.Click
        TeacherListGrid.Rows.Count = 0
        TeacherSelect.ClearTeachers()
    End Sub
    Private Sub SetUpObjects()
        ' Set up objects
        If AppContext.AppDatabase.DataCache.Teachers Is Nothing Then
            ' The teacher collection is cached on the shared data cache, so it is built only when
            ' no other code has filled it yet and is reused afterwards.
            AppContext.AppDatabase.DataCache.Teachers = New TeacherCollection(AppContext.AppDatabase.ConnectionString, -1)
        End If
        _teachers = AppContext.AppDatabase.DataCache.Teachers
    End Sub

    ''' <summary>
    ''' Look thru the controls in the form and set a helpstring for each that has a string tag.
    ''' </summary>
    ''' <param name="target"></param>
    ''' <remarks></remarks>
    Private Sub ApplyHelpStrings(ByVal target As System.Windows.Forms.Control)
        If target Is Nothing Then
            Exit Sub
        End If
        ' Only string tags become help strings; the method then recurses so every nested control
        ' is visited.
        If target.Tag IsNot Nothing AndAlso TypeOf target.Tag Is String Then
            Me.HelpProvider.SetHelpString(target, CType(target.Tag, String))
        End If
        For Each child As Control In target.Controls
            ApplyHelpStrings(child)
        Next

    End Sub


    Private Function IsValidYear(ByVal value) As Boolean
        If value Is Nothing Then
            Return False
        End If
        If IsNumeric(value) = False Then
            Return False
        End If
        ' schoolYear is zeroed only once the value is numeric, so an out-of-range year such as
        ' 1975 leaves it 0, while a missing or non-numeric value leaves the previous year
        ' untouched. Years from 1980 to 2100 inclusive are accepted.
        schoolYear = 0 ' init
        Dim year As Integer = CType(value, Integer)

        If (year < 1980) Or (year > 2100) Then
            Return False
        End If
        schoolYear = year
        Return True
    End Function


    Private Sub YearEdit_ValueChanged(sender As System.Object, e As System.EventArgs) Handles YearEdit.ValueChanged
        LoadTeachersForYear()
    End Sub

    Private Sub Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Save the last Year worked on
        If Me.IsValidYear(YearEdit.Value()) Then
            ' Only a valid year is saved, under the same key that Form_Load reads back.
            WindowPersistence.SaveSetting(Me.Name, "C1NumericEditYear", CInt(YearEdit.Value()))
        End If
    End Sub
    Private Sub LoadTeachersForYear()
        Dim yearValue As Object = YearEdit.Value()
        If Me.IsValidYear(yearValue) = False Then
            Exit Sub
        End If
        ' The year spans the whole calendar year, so 2024 gives 2024-01-01 to 2024-12-31 as the
        ' period for picking active teachers.
        Me.schoolYear = yearValue
        Me.startOfYear = DateSerial(schoolYear, 1, 1)
        Me.endOfYear = DateSerial(schoolYear, 12, 31)

        ' The filtered list replaces the selector's teachers and is sorted before RefreshGrid, so
        ' the refreshed grid shows them in sorted order.
        TeacherSelect._teachers = _teachers.FilterForPeriod(AppContext.AppDatabase.ConnectionString, startOfYear, endOfYear, True, True)
        TeacherSelect._teachers.Sort()
        TeacherSelect.RefreshGrid()
    End Sub

    Private Sub Form_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        suspendToggle = False
        ApplyHelpStrings(Me)
        SetUpObjects()
        ' Can load the control
        YearEdit.Value = Today.Year
        schoolYear = Today.Year ' set the cToday year
        Dim savedYear As Object = WindowPersistence.LoadSetting(Me.Name, "C1NumericEditYear")
        If Me.IsValidYear(savedYear) = True Then
            YearEdit.Value = CType(savedYear, Integer)
        End If
        ' The explicit load makes sure the selector is filled for the final year even if no
        ' ValueChanged event fired.
        LoadTeachersForYear()
        suspendToggle = True
    End Sub
End Class
