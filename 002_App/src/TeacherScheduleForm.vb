' Shows a week of lessons as seven grids, one per day from Monday, with one column per category
' and rows of quarter-hour slots; each lesson is painted as a merged block in its teacher's
' colours. Loading runs in a fixed order: build the grids, fill the shared caches, load entries,
' add the category columns, attach handlers, paint the lessons, then restore the saved layout.
' Clicking a cell highlights its headers and fills the side panels. A double-click, or picking a
' teacher, opens the lesson dialog with this form as its validator. That dialog calls back into
' IsRangeAvailable and ApplyLessonChange, which save a lesson and repaint its cells.
Imports JasperDataLayer
Imports System.ComponentModel

Public Class TeacherScheduleForm
  Implements Dialogs.IPromptHandler, ChangeBroadcaster.ISubscriber

  ''' <summary>
  ''' Cleared in the Closed handler, so it is Nothing again once the form is gone.
  ''' </summary>
  Friend Shared Instance As TeacherScheduleForm

  Dim m_columnWidth As Integer = 80
  ''' <summary>
  ''' Seven slots, one per day with index 0 as Monday, filled by InitGrids; m_activeTab and each
  ''' lesson's DayOfWeek index into this array.
  ''' </summary>
  Dim m_C1FlexGrid() As C1.Win.C1FlexGrid.C1FlexGrid = New C1.Win.C1FlexGrid.C1FlexGrid(6) {}
  ''' <summary>
  ''' The Monday grid; every named style is fetched from it, so styles must exist there under the
  ''' names looked up.
  ''' </summary>
  Dim m_styleGrid As C1.Win.C1FlexGrid.C1FlexGrid
  Dim m_activeTab As Byte
  ''' <summary>
  ''' Stays False until TimeTable_Load finishes, so row/column changes and double-clicks raised
  ''' while the grids are being built are ignored.
  ''' </summary>
  Dim m_loadCompleted As Boolean = False
  Dim m_dragging As Boolean = False
  Dim m_selectedLesson As IExclusion
  Dim m_selectedTeacher As Teacher = Nothing
  Dim m_selectedCategory As Category
  Dim m_detailBinder As DetailBinder
  Dim m_categories As CategoryList
  Dim m_changeArgs As ChangeEventArgs
  Dim m_teachers As TeacherCollection
  Dim m_entries As EntryRepository

  ''' <summary>
  ''' One renderer kept for the whole form and reused for every rich-text cell painted in
  ''' AfterPaintEvent.
  ''' </summary>
  Dim m_myRichText As LessonCollection = New LessonCollection()

  Public Sub New()

    InitializeComponent()

  End Sub

  ''' <summary>
  ''' Registered with Dispatcher while the form is open; it reloads entries from the database and
  ''' repaints every grid.
  ''' </summary>
  Public Sub ReloadSchedule()
    LoadEntries()
    DisplayLesson()
  End Sub

#Region "Buttons"

  Private Sub ButtonDeleteSpot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonDeleteSpot.Click
    Dim col As Integer
    Dim cellRange As C1.Win.C1FlexGrid.CellRange
    Dim row As Integer
    Dim lesson As IExclusion
    Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = m_C1FlexGrid(m_activeTab)
    row = grid.Row
    col = grid.Col
    ' Row 0 holds category headers and column 0 holds time labels, so only body cells can hold a
    ' lesson.
    If row > 0 And col > 0 Then
      cellRange = grid.GetCellRange(row, col)
      lesson = TryCast(cellRange.UserData, IExclusion)
      If lesson Is Nothing Then
        Exit Sub
      End If
      ' A lesson that is still in use is only reported, never deleted.
      If lesson.GetUsageCount(AppContext.AppDatabase.Connection) > 0 Then
        MsgBox(StringTable.GetString(236778), MsgBoxStyle.Exclamation, StringTable.GetString(237214))
      Else
        If MsgBox(StringTable.GetString(237291), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
          lesson.Delete()
          ' No previous lesson is passed: ApplyLessonChange saves the deletion, drops the lesson
          ' from m_entries and blanks its cells.
          ApplyLessonChange(lesson, Nothing)
        End If
        grid = Nothing
      End If
    End If
  End Sub

  Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonClose.Click
    Close()
  End Sub

#End Region

#Region "DockingTab page MouseUp events"
  Private Sub DockingTab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles C1DockingTab1.SelectedIndexChanged
    ' Tab index n selects m_C1FlexGrid(n), so the tab order must match the Monday-to-Sunday order
    ' set in InitGrids.
    m_activeTab = CByte(Me.C1DockingTab1.SelectedIndex)
  End Sub

  Private Sub GridFlex_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Dim col, row As Integer
    Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
    ' MouseRow and MouseCol contain the coordinates of the cell that the mouse has clicked.
    row = grid.MouseRow
    col = grid.MouseCol
    ' On a right-click inside the body, the current cell is moved to the clicked cell before the
    ' right-click handler gets its range.
    If row > 0 And col > 0 Then
      If e.Button = Windows.Forms.MouseButtons.Right Then
        grid.Row = row
        grid.Col = col
        C1FlexGridXXX_RightMouseClick(grid.GetCellRange(row, col))
      End If
    End If

  End Sub

  Private Sub C1FlexGridMonday_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles C1FlexGridMonday.MouseUp
  End Sub

#End Region

#Region "C1FlexGrid"

  Private Sub C1FlexGrid_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs)
  End Sub

  Private Sub C1FlexGrid_RowColChange(ByVal sender As Object, ByVal e As EventArgs)
    Dim col As Integer
    Dim cellRange, headerRange As C1.Win.C1FlexGrid.CellRange
    Dim row As Integer
    Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
    Dim lesson As IExclusion
    Static lastRow As Integer = 0
    Static lastCol As Integer = 0
    Static lastTab As Integer = 0
    Dim style As C1.Win.C1FlexGrid.CellStyle
    Dim slotTime As DateTime

    ' Guards against the RowColChange events that grid setup raises during TimeTable_Load.
    If Not m_loadCompleted Then Exit Sub

    grid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
    row = grid.Row
    col = grid.Col
    If row > 0 And col > 0 Then
      cellRange = grid.GetCellRange(row, col)
    Else
      Exit Sub
    End If

    ' Restores the default header styles on the cells highlighted last time, using the tab that
    ' was active then; the previous selection may be on another day's grid.
    With m_C1FlexGrid(lastTab)
      headerRange = .GetCellRange(lastRow, 0)
      style = m_styleGrid.Styles(StringTable.GetString(71787))
      CommonHelpers.ApplyCellStyle(headerRange, style)
      headerRange = .GetCellRange(0, lastCol)
      style = m_styleGrid.Styles(StringTable.GetString(71808))
      CommonHelpers.ApplyCellStyle(headerRange, style)
    End With
    lastTab = m_activeTab

    With grid
      lastRow = row
      lastCol = col
      ' Each time label is merged over an odd row and the even row below it, so an even row is
      ' moved up to the label's first row. For example, row 4 highlights the label on row 3.
      If lastRow Mod 2 = 0 Then lastRow = lastRow - 1
      If lastRow > 0 Then
        headerRange = .GetCellRange(lastRow, 0)
        style = m_styleGrid.Styles(StringTable.GetString(71827))
        CommonHelpers.ApplyCellStyle(headerRange, style)
      End If
      If lastCol > 0 Then
        headerRange = .GetCellRange(0, lastCol)
        style = m_styleGrid.Styles(StringTable.GetString(71827))
        CommonHelpers.ApplyCellStyle(headerRange, style)
      End If
    End With

    ' The selected category is read from the UserData of the column header, which SetupColumns
    ' sets to the Category.
    m_selectedCategory = TryCast(m_C1FlexGrid(m_activeTab).GetCellRange(0, m_C1FlexGrid(m_activeTab).Col).UserData, Category)

    UcTeacherAvailability1.ClearDisplay()
    UCTeacherDetails1.ClearDisplay()

    ' Reads the cell's Data. DisplayLesson writes the same lesson into both Data and UserData, so
    ' either finds it.
    lesson = TryCast(cellRange.Data, IExclusion)
    m_selectedLesson = lesson
    UcTeacherAvailability1._selectedSpot = lesson
    UcTeacherAvailability1.RefreshDisplay()

    If lesson Is Nothing Then
      UcTeacherAvailability1.Visible = False
      UCTeacherDetails1.Visible = False
    Else
      UcTeacherAvailability1.Visible = True
      UCTeacherDetails1._currentTeacher = lesson.Teacher
      UCTeacherDetails1.LoadTeacher()
      ' The details panel is hidden when the lesson has no teacher.
      If lesson.Teacher Is Nothing Then
        UCTeacherDetails1.Visible = False
      Else
        UCTeacherDetails1.Visible = True
      End If
    End If

    ' Slot numbers are row plus 27, the same offset DisplayLesson subtracts. For example, row 1 is
    ' slot 28.
    slotTime = ConflictCheck.GetSlotTime(CByte(row + 27))
    LabelTimeDisplay.Text = slotTime.ToShortTimeString()
    ' The free-slot time is shown only when the cell holds no lesson.
    LabelTimeDisplay.Visible = m_selectedLesson Is Nothing
  End Sub

  Private Sub C1FlexGridXXX_RightMouseClick(ByVal CellRange As C1.Win.C1FlexGrid.CellRange)
  End Sub

  Private Sub FlexGrid_MouseDoubleClick(ByVal sender As Object, e As EventArgs)
    If Not m_loadCompleted Then Exit Sub

    Dim flexGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
    Dim cellRange As C1.Win.C1FlexGrid.CellRange = flexGrid.GetCellRange(flexGrid.Row, flexGrid.Col)
    Dim spot As IExclusion = TryCast(cellRange.UserData, IExclusion)

    ' An empty cell has no UserData, so a double-click there starts a new lesson instead of
    ' editing one.
    If spot Is Nothing Then
      ' An empty cell opens a new lesson only when AppContext.RememberUser is False, the same flag
      ' that disables ButtonDeleteSpot in RefreshPermissions.
      If Not AppContext.RememberUser Then
        DefineSpot()
      End If
    Else
      EditSpot(spot)
    End If

  End Sub

  Private Sub OnEditEvent(ByVal sender As System.Object, e As C1.Win.C1Command.ClickEventArgs)
    Dim dlg As LessonEditForm = New LessonEditForm()
    dlg._lesson = m_selectedLesson
    ' The lesson's category is looked up in the cached list by id; this needs a selected lesson.
    dlg._studio = m_categories.FindById(m_selectedLesson.CategoryId)
    dlg._teacherFilter = m_teachers

    Dim dr As DialogResult = dlg.ShowDialog()

  End Sub

  ''' <summary>
  ''' Needs InitGrids to have filled the array first. All seven grids share these handlers and tell
  ''' themselves apart by sender.
  ''' </summary>
  Private Sub AttachGridHandlers()
    For Each grid As C1.Win.C1FlexGrid.C1FlexGrid In m_C1FlexGrid
      AddHandler grid.DoubleClick, AddressOf FlexGrid_MouseDoubleClick
      AddHandler grid.MouseDown, AddressOf GridFlex_MouseDown
      AddHandler grid.BeforeRowColChange, AddressOf C1FlexGrid_BeforeRowColChange
      AddHandler grid.RowColChange, AddressOf C1FlexGrid_RowColChange
      AddHandler grid.OwnerDrawCell, AddressOf AfterPaintEvent
    Next
  End Sub

#End Region

#Region "Timetable Population"

  ''' <summary>
  ''' Runs before the caches are loaded, so it sets up only the time column and the look of the
  ''' grids; category columns come later from SetupColumns.
  ''' </summary>
  Private Sub InitGrids()
    m_C1FlexGrid(0) = C1FlexGridMonday
    m_C1FlexGrid(1) = C1FlexGridTuesday
    m_C1FlexGrid(2) = C1FlexGridWednesday
    m_C1FlexGrid(3) = C1FlexGridThursday
    m_C1FlexGrid(4) = C1FlexGridFriday
    m_C1FlexGrid(5) = C1FlexGridSaturday
    m_C1FlexGrid(6) = C1FlexGridSunday
    m_styleGrid = C1FlexGridMonday

    Dim cellRange As C1.Win.C1FlexGrid.CellRange
    Dim i As Integer
    Dim hour, minute As Integer
    Dim minuteText As String
    Dim rowIndex, styleIndex As Integer

    For i = 0 To 6
      With m_C1FlexGrid(i)
        .Redraw = False
        .Clear(C1.Win.C1FlexGrid.ClearFlags.All)
        ' Grids 1 to 6 copy every named style and font from Monday, so style names looked up later
        ' through m_styleGrid exist on each grid.
        If i > 0 Then
          m_C1FlexGrid(i).Styles.Clear()
          For styleIndex = 0 To m_C1FlexGrid(0).Styles.Count - 1
            m_C1FlexGrid(i).Styles.Add(m_C1FlexGrid(0).Styles(styleIndex).Name, m_C1FlexGrid(0).Styles(styleIndex))
            m_C1FlexGrid(i).Styles(m_C1FlexGrid(0).Styles(styleIndex).Name).Font = m_C1FlexGrid(0).Styles(styleIndex).Font
          Next
          m_C1FlexGrid(i).BackColor = m_C1FlexGrid(0).BackColor
        End If
        ' Free merging joins neighbouring cells with equal content. This makes each time label
        ' span two rows and each lesson span its whole block of slots.
        .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
        ' Row 0 is the header and rows 1 to 66 are 33 half-hour pairs of 15-minute rows.
        .Rows.Count = 67
        .Cols(0).AllowMerging = True
        .Cols(0).Style = .Styles(StringTable.GetString(71787))
        .Rows(0).Style = .Styles(StringTable.GetString(71808))

        ' Each step labels one pair of rows. For rowIndex 6, hour is Floor(1.5) + 7 = 8 and minute
        ' is (6 Mod 4) * 15 = 30, so rows 7 and 8 get an 8:30 label. For rowIndex 64 the hour is
        ' 23, shown as 11.
        For rowIndex = 0 To 64 Step 2
          hour = CInt(Math.Floor(rowIndex / 4) + 7)
          minute = (rowIndex Mod 4) * 15
          minuteText = StringTable.GetString(75052)
          If minute > 0 Then minuteText = CStr(minute)
          ' Hours from 13 up are shown on a 12-hour clock.
          If hour >= 13 Then hour = hour - 12
          cellRange = .GetCellRange(rowIndex + 1, 0, rowIndex + 2, 0)
          cellRange.Data = CStr(hour) & StringTable.GetString(75057) & minuteText & StringTable.GetString(75060)
          .Rows(rowIndex + 1).Height = 10
          .Rows(rowIndex + 2).Height = 10
        Next

        .Redraw = True
      End With
    Next
    m_activeTab = 0
  End Sub

  Private Sub SetupColumns()
    Dim cellRange As C1.Win.C1FlexGrid.CellRange
    Dim day As Short
    Dim colIndex As Integer
    Dim column As C1.Win.C1FlexGrid.Column
    Dim col As Integer
    Dim columnCategory As Category
    Dim cellData As CellData

    Try
      For day = 0 To 6
        m_C1FlexGrid(day).Rows.Count = 67
        ' Column 0 plus one column per category; an empty list leaves only the time column.
        m_C1FlexGrid(day).Cols.Count = m_categories.Count + 1
        m_C1FlexGrid(day).AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        m_C1FlexGrid(day).Rows(0).AllowMerging = True
        m_C1FlexGrid(day).Rows(0).Style = m_styleGrid.Styles(StringTable.GetString(71808))
        m_C1FlexGrid(day).Rows(0).Height = 15
        For col = 1 To m_C1FlexGrid(day).Cols.Count - 1
          column = m_C1FlexGrid(day).Cols(col)
          column.AllowMerging = True
          column.DataType = GetType(IExclusion)
        Next
      Next

      ' Categories take columns 1, 2, … in list order on every day, so one column number means the
      ' same category on all seven grids. GetCategoryColumn depends on this.
      colIndex = 0
      For Each columnCategory In m_categories
        colIndex = colIndex + 1
        For day = 0 To 6
          With m_C1FlexGrid(day)
            cellData = New CellData(columnCategory, False)
            m_C1FlexGrid(day)(0, colIndex) = cellData
            cellRange = .GetCellRange(0, colIndex)
            ' The header keeps the Category object in UserData. Selection handling and
            ' GetCategoryColumn find columns through it.
            cellRange.UserData = columnCategory
            .Cols(colIndex).Width = m_columnWidth
          End With
        Next
      Next
    Catch ex As Exception
      Dim result As MsgBoxResult = MsgBox(ex.Message, MsgBoxStyle.OkOnly)
    End Try
  End Sub

  Private Sub UcTeacherSelect1_SelectionChanged() Handles UcTeacherSelect1.SelectionChanged
    m_selectedTeacher = UcTeacherSelect1.SelectedTeacher
    ' Picking a teacher opens the new-lesson dialog at once for the current selection. DefineSpot
    ' does nothing if no category is selected.
    DefineSpot()
  End Sub

  Private Sub EditSpot(ByVal spot As IExclusion)
    If spot Is Nothing Then Exit Sub

    Dim dlg As LessonEditDialog = New LessonEditDialog()
    dlg._isNewRecord = False
    dlg._editedRecord = spot
    dlg._scheduleOptions = m_teachers
    ' The dialog receives this form, through which it can check free slots and apply changes.
    dlg.SetScheduleValidator(Me)
    Dim dr As DialogResult = dlg.ShowDialog()
    dlg.Dispose()
    UcTeacherSelect1.ClearSelection()
  End Sub

  ''' <summary>
  ''' Creates a lesson from the current selection on the active grid, for the selected category and
  ''' teacher.
  ''' </summary>
  Private Sub DefineSpot()
    Dim dlg As LessonEditDialog
    Dim dr As DialogResult
    Dim selection As C1.Win.C1FlexGrid.CellRange

    If m_selectedCategory Is Nothing Then Exit Sub
    If m_selectedTeacher Is Nothing Then Exit Sub
    If m_activeTab > 6 Then Exit Sub

    selection = m_C1FlexGrid(m_activeTab).Selection
    ' A selection starting at row 0 or row 1 is refused.
    If selection.TopRow <= 1 Then Exit Sub

    dlg = New LessonEditDialog()
    dlg._isNewRecord = True
    dlg._currentTeacher = m_selectedTeacher
    dlg._scheduleOptions = m_teachers
    selection = m_C1FlexGrid(m_activeTab).Selection
    ' Grid rows become slot numbers by adding 27. For example, a selection over rows 5 to 8 gives
    ' 32 and 35.
    dlg._lessonIndex = CByte(selection.TopRow + 27)
    selection = m_C1FlexGrid(m_activeTab).Selection
    dlg._recordVersion = CByte(selection.BottomRow + 27)
    dlg._selectedOwner = m_selectedCategory
    ' The active tab index doubles as the day of week, 0 for Monday.
    dlg._initialDayOfWeek = m_activeTab
    dlg.SetScheduleValidator(Me)
    dr = dlg.ShowDialog()
    dlg.Dispose()
    UcTeacherSelect1.ClearSelection()
  End Sub

  ''' <summary>
  ''' Empties every body cell on all seven grids but keeps header row 0 and time column 0, so
  ''' SetupColumns need not run again.
  ''' </summary>
  Private Sub ClearGrids()
    Dim i As Integer
    Dim column As C1.Win.C1FlexGrid.Column
    Dim range As C1.Win.C1FlexGrid.CellRange
    Dim allowMerging, redraw As Boolean
    Dim col As Integer

    For i = 0 To 6
      With m_C1FlexGrid(i)
        ' Redraw is saved and put back, so a caller that has switched painting off keeps it off.
        redraw = .Redraw
        .Redraw = False
        column = .Cols(Math.Min(2, .Cols.Count - 1))
        range = .GetCellRange(1, 1, .Rows.Count - 1, .Cols.Count - 1)
        allowMerging = column.AllowMerging
        .Clear(C1.Win.C1FlexGrid.ClearFlags.Content, range)
        .Clear(C1.Win.C1FlexGrid.ClearFlags.UserData, range)
        For col = 1 To .Cols.Count - 1
          range = .GetCellRange(1, col, .Rows.Count - 1, col)
          ' Clears the per-cell styles that DisplayLesson set, so blank cells lose their teacher
          ' colours.
          range.Style = Nothing
        Next
        allowMerging = column.AllowMerging
        .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
        .Redraw = redraw
      End With
    Next
  End Sub

  Private Sub DisplayLesson()
    ClearGrids()
    ' Only entries whose CodeId equals the current AppContext.Codes id are painted, even though
    ' m_entries may hold more.
    Dim lessons As IEnumerable(Of IExclusion) = m_entries.Where(Function(x As IExclusion) x.CodeId = AppContext.Codes.Id)
    Dim lesson As IExclusion
    Dim i As Short

    For Each lesson In lessons
      DisplayLesson(lesson)
    Next

    ' Redraw is turned back on for every grid at the end, whatever it was before.
    For i = 0 To 6
      m_C1FlexGrid(i).Redraw = True
    Next
  End Sub

  ''' <summary>
  ''' Paints one lesson; a lesson with no teacher, a day above 6 or an unknown category is skipped
  ''' without notice.
  ''' </summary>
  Friend Sub DisplayLesson(ByVal lesson As IExclusion)
    Dim range As C1.Win.C1FlexGrid.CellRange
    Dim day, endRow, startRow As Byte
    Dim categoryId As Integer
    Dim backColor, foreColor As Color
    Dim col As Integer
    Dim style As C1.Win.C1FlexGrid.CellStyle

    If lesson Is Nothing Then Exit Sub

    Try
      day = lesson.DayOfWeek
      ' Start row is StartSlot minus 27 and end row is EndSlot minus 28. For example, slots 32 to
      ' 36 fill rows 5 to 8, the 8:00 and 8:30 rows. A slot below the offset fails CByte, and the
      ' Catch shows the error.
      startRow = CByte(lesson.StartSlot - 27)
      endRow = CByte(lesson.EndSlot - 28)
      categoryId = lesson.CategoryId
      If lesson.Teacher Is Nothing Then Exit Sub

      backColor = lesson.Teacher.DisplayBackColor
      foreColor = lesson.Teacher.DisplayForeColor

      If day > 6 Or day < 0 Then Exit Sub

      With m_C1FlexGrid(day)
        col = GetCategoryColumn(categoryId)
        If col <= 0 Then Exit Sub

        range = .GetCellRange(startRow, col, endRow, col)
        ' The same object goes into every cell of the range, so free merging shows one block and
        ' any row of it resolves to this lesson.
        range.Data = lesson
        range.UserData = lesson
        style = m_styleGrid.Styles(StringTable.GetString(237416))
        CommonHelpers.ApplyCellStyle(range, style)
        ' The named style is applied first, then alignment and the teacher's colours are set on
        ' top of it.
        range.Style.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterTop
        range.Style.BackColor = backColor
        range.Style.ForeColor = foreColor
      End With
    Catch ex As Exception
      Dim result As MsgBoxResult = MsgBox(ex.Message, MsgBoxStyle.OkOnly)
    End Try
  End Sub

  ''' <summary>
  ''' Blanks the same range that DisplayLesson filled for this lesson; Nothing, or a category
  ''' without a column, changes nothing.
  ''' </summary>
  Friend Sub RemoveLessonFromGrid(ByVal lesson As IExclusion)
    Dim col As Integer
    Dim range As C1.Win.C1FlexGrid.CellRange

    If lesson IsNot Nothing Then
      With m_C1FlexGrid(lesson.DayOfWeek)
        col = GetCategoryColumn(lesson.CategoryId)
        If col > 0 Then
          range = .GetCellRange(CByte(lesson.StartSlot - 27), col, lesson.EndSlot - 28, col)
          range.Data = Nothing
          range.UserData = Nothing
          range.Style = Nothing
        End If
      End With
    End If
  End Sub

  ''' <summary>
  ''' Saves the lesson, then updates m_entries and the grid to match. It returns False and leaves
  ''' both untouched if the save throws.
  ''' </summary>
  Friend Function ApplyLessonChange(ByVal lesson As IExclusion, Optional ByVal previous As IExclusion = Nothing) As Boolean
    Dim isDeleted As Boolean
    ' Both flags are read before Save, so the branch follows the state the lesson had when handed
    ' in.
    Dim isNew As Boolean = lesson.IsNew
    isDeleted = lesson.IsDeleted

    Try
      lesson.Save(AppContext.AppDatabase.Connection)
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.OkOnly)
      Return False
    End Try

    If isNew Then
      m_entries.AddItem(lesson)
    ElseIf isDeleted Then
      Dim removed As Boolean = m_entries.Remove(lesson)
      RemoveLessonFromGrid(lesson)
    Else
      ' For an edited lesson the cells at its earlier position are blanked before it is drawn
      ' again. When previous is Nothing, nothing is blanked.
      RemoveLessonFromGrid(previous)
    End If

    ' New and edited lessons are painted at their current position; deleted ones stay blank.
    If Not isDeleted Then DisplayLesson(lesson)
    Return True
  End Function

#End Region

#Region "Row insertion and population StyleBack"

  ''' <summary>
  ''' Custom painting runs for every cell, but only cells whose display text starts with the given
  ''' prefix are handled here; all others keep the grid's normal drawing.
  ''' </summary>
  Private Sub AfterPaintEvent(ByVal sender As Object, _
              ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs)

    Dim text As String
    Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)

    text = grid.GetDataDisplay(e.Row, e.Col)
    If text.StartsWith(StringTable.GetString(74293)) Then
      ' Background first, then the rich text with the cell's own colours, then the border on top.
      ' Handled stops the grid from painting the cell again over it.
      e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Background)

      m_myRichText.Rtf = text
      m_myRichText.ForeColor = e.Style.ForeColor
      m_myRichText.BackColor = e.Style.BackColor
      m_myRichText.DrawRtf(e.Graphics, e.Bounds)
      e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
      e.Handled = True
    End If

  End Sub

#End Region

#Region "Selected Cell control"
  ''' <summary>
  ''' Checks the current selection on the active grid. There is no lesson to skip, so any occupied
  ''' cell makes it unavailable.
  ''' </summary>
  Friend Function IsRangeAvailable() As Boolean
    Dim startCol, endCol, startRow, endRow As Integer
    Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = m_C1FlexGrid(m_activeTab)
    startRow = grid.Selection.r1
    endRow = grid.Selection.r2
    startCol = grid.Selection.c1
    endCol = grid.Selection.c2
    Return IsRangeAvailable(startRow, startCol, endRow, endCol, m_activeTab, Nothing)
  End Function

  ''' <summary>
  ''' Maps the category to its column; an unknown category counts as unavailable.
  ''' </summary>
  Friend Function IsRangeAvailable(ByVal startRow As Integer, ByVal endRow As Integer, ByVal categoryId As Integer, ByVal day As Byte) As Boolean
    Dim col As Integer = GetCategoryColumn(categoryId)
    If Not col > 0 Then
      Return False
    Else
      Return IsRangeAvailable(startRow, col, endRow, col, day, Nothing)
    End If
  End Function

  ''' <summary>
  ''' Like the overload above, but cells already holding the given lesson count as free, so a lesson
  ''' being edited does not clash with itself.
  ''' </summary>
  Friend Function IsRangeAvailable(ByVal startRow As Integer, ByVal endRow As Integer, ByVal categoryId As Integer, ByVal day As Byte, ByVal lesson As IExclusion) As Boolean
    Dim col As Integer = GetCategoryColumn(categoryId)
    If Not col > 0 Then
      Return False
    Else
      Return IsRangeAvailable(startRow, col, endRow, col, day, lesson)
    End If
  End Function

  ''' <summary>
  ''' A range is free only if it lies in one body column and each row from startRow to endRow is
  ''' either empty or holds the same lesson object. For example, moving a lesson down one slot
  ''' overlaps its own rows, which still pass.
  ''' </summary>
  Friend Function IsRangeAvailable(ByVal startRow As Integer, ByVal startCol As Integer, ByVal endRow As Integer, ByVal endCol As Integer, ByVal day As Byte, Optional ByVal lesson As IExclusion = Nothing) As Boolean
    Dim row As Integer
    Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = m_C1FlexGrid(day)
    Dim range As C1.Win.C1FlexGrid.CellRange

    If startCol <> endCol Then
      Return False
    Else
      If Not (startRow > 0 And endRow > 0 And startCol > 0) Then
        Return False
      Else
        For row = startRow To endRow
          range = grid.GetCellRange(row, startCol)
          If range.UserData IsNot Nothing Then
            If lesson Is Nothing Then Return False
            range = grid.GetCellRange(row, startCol)
            ' This is a reference check: another object holding equal values still counts as a
            ' clash.
            If range.UserData IsNot lesson Then Return False
          End If
        Next
        Return True
      End If
    End If
  End Function

  ''' <summary>
  ''' Searches the Monday headers only, relying on SetupColumns giving all days the same columns. It
  ''' returns -1 when no header has this category id.
  ''' </summary>
  Private Function GetCategoryColumn(ByVal categoryId As Integer) As Integer
    Dim range As C1.Win.C1FlexGrid.CellRange
    Dim col As Integer
    Dim columnCategory As Category

    For col = 1 To m_C1FlexGrid(0).Cols.Count - 1
      range = m_C1FlexGrid(0).GetCellRange(0, col)
      columnCategory = TryCast(range.UserData, Category)
      If columnCategory IsNot Nothing AndAlso columnCategory.Id = categoryId Then Return col
    Next
    Return -1
  End Function

  Private Function GetSelectedCategoryId() As Integer
    Return GetSelectedCategoryId(m_activeTab, m_C1FlexGrid(m_activeTab).Col)
  End Function

  Private Function GetSelectedCategoryId(ByVal day As Integer, ByVal col As Integer) As Integer
    ' Throws when the time column or no column is selected.
    If Not col > 0 Then Throw New ApplicationException(StringTable.GetString(237445))
    Return CInt(m_C1FlexGrid(day).GetCellRange(0, col).UserData)
  End Function

#End Region

#Region "UtilityFunctions"

  ''' <summary>
  ''' Creates each shared list on the database's DataCache only when it is missing. Other users of
  ''' the cache therefore see the same instances, and this form keeps references to them.
  ''' </summary>
  Private Sub LoadData()
    If AppContext.AppDatabase.DataCache.Categories Is Nothing Then AppContext.AppDatabase.DataCache.Categories = New CategoryList(AppContext.AppDatabase.Connection, -1)
    If AppContext.AppDatabase.DataCache.ChangeArgs Is Nothing Then AppContext.AppDatabase.DataCache.ChangeArgs = New ChangeEventArgs(AppContext.AppDatabase.Connection)
    If AppContext.AppDatabase.DataCache.Teachers Is Nothing Then AppContext.AppDatabase.DataCache.Teachers = New TeacherCollection(AppContext.AppDatabase.Connection, -1)
    If AppContext.AppDatabase.DataCache.Entries Is Nothing Then AppContext.AppDatabase.DataCache.Entries = New EntryRepository()

    m_categories = AppContext.AppDatabase.DataCache.Categories
    m_changeArgs = AppContext.AppDatabase.DataCache.ChangeArgs
    m_teachers = AppContext.AppDatabase.DataCache.Teachers
    m_entries = AppContext.AppDatabase.DataCache.Entries
    m_teachers.SetPageSource(m_changeArgs)
  End Sub

  Private Sub LoadEntries()
    ' Loads entries for the current code, then links them to the cached teacher objects.
    m_entries.LoadForCode(AppContext.AppDatabase.Connection, AppContext.Codes, m_teachers)
    m_entries.LinkTeachers(AppContext.AppDatabase.DataCache.Teachers)
  End Sub

  Private Sub Control_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
    Dim ctrl As Control = CType(sender, Control)
  End Sub

  Private Sub Control_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
  End Sub

  ''' <summary>
  ''' Walks the control tree recursively; each control whose Tag is a String gets that text as its
  ''' help string.
  ''' </summary>
  Private Sub SetHelpStrings(ByVal ctrl As Control)
    If ctrl Is Nothing Then Exit Sub

    If ctrl.Tag IsNot Nothing AndAlso TypeOf ctrl.Tag Is String Then
      HelpProvider1.SetHelpString(ctrl, CStr(ctrl.Tag))
    End If

    For Each child As Control In ctrl.Controls
      SetHelpStrings(child)
    Next
  End Sub

  Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
    ' Lesson deletion is off while AppContext.RememberUser is True. This runs at load and again
    ' whenever the broadcaster asks subscribers to refresh.
    ButtonDeleteSpot.Enabled = Not AppContext.RememberUser
  End Sub

#End Region

#Region "Form events"

  Private Sub TimeTable_FormClosing(ByVal sender As Object, _
                                    ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

    WindowPersistence.SaveWindowState(Me)

    ' Saves the splitter position under a fixed key; RestoreLayout reads it back.
    WindowPersistence.SaveSetting(Me.Name, StringTable.GetString(11592), Me.SplitContainer1.SplitterDistance)

    Dim i As Byte
    Dim scrollPosition As Point
    For i = 0 To 6
      ' Stops at the first empty slot, which happens only when InitGrids never ran.
      If m_C1FlexGrid(i) Is Nothing Then Exit For

      scrollPosition = m_C1FlexGrid(i).ScrollPosition
      ' A grid at the origin writes zeros, so any value saved earlier is replaced.
      WindowPersistence.SaveSetting(Me.Name, StringTable.GetString(77746) & CStr(i), m_C1FlexGrid(i).ScrollPosition.X)
      ' Keys are a prefix plus the day index, so each day's grid keeps its own scroll position.
      WindowPersistence.SaveSetting(Me.Name, StringTable.GetString(77761) & CStr(i), m_C1FlexGrid(i).ScrollPosition.Y)

      ' Each grid is scrolled back to the origin after its position is saved.
      scrollPosition.X = 0
      scrollPosition.Y = 0
      m_C1FlexGrid(i).ScrollPosition = scrollPosition
    Next

    TeacherEditForm.UnregisterOpenForm(Me)
    ' Undoes the registrations made at the end of TimeTable_Load.
    Dispatcher.Unregister(AddressOf ReloadSchedule)

  End Sub

  Private Sub TimeTable_Closed(sender As Object, e As System.EventArgs) Handles Me.Closed
    MainForm2.Instance.UnregisterForm(Me)
    Instance = Nothing
    ChangeBroadcaster.Unsubscribe(Me)
  End Sub

  Private Sub RestoreLayout()
    Dim splitterDistance As Integer = CInt(WindowPersistence.LoadSetting(Me.Name, StringTable.GetString(11592)))
    Dim i As Byte
    Dim position As Point
    Dim savedX, savedY As Object
    Dim x, y As Integer

    ' A stored distance below the panel's minimum size is ignored.
    If splitterDistance >= SplitContainer1.Panel1MinSize Then SplitContainer1.SplitterDistance = splitterDistance

    For i = 0 To 6
      savedX = WindowPersistence.LoadSetting(Me.Name, StringTable.GetString(77746) & CStr(i))
      savedY = WindowPersistence.LoadSetting(Me.Name, StringTable.GetString(77761) & CStr(i))
      If TypeOf savedX Is Integer And TypeOf savedY Is Integer Then
        x = CInt(savedX)
        y = CInt(savedY)
        ' A position is applied only if both values are zero or less and at least one is below
        ' zero. The origin is skipped because the grids already start there.
        If x <= 0 And y <= 0 And (x < 0 Or y < 0) Then
          position.X = x
          position.Y = y
          m_C1FlexGrid(i).ScrollPosition = position
        End If
      End If
    Next
  End Sub

  Private Sub TimeTable_Activated(sender As Object, e As EventArgs) Handles Me.Activated

  End Sub

  Private Sub TimeTable_Load(sender As Object, e As EventArgs) Handles Me.Load
    SetHelpStrings(Me)
    ' Keeps the selection and double-click handlers off until the last line of this method.
    m_loadCompleted = False

    ' A missing or non-positive code only raises a warning; loading goes on.
    If AppContext.Codes Is Nothing OrElse AppContext.Codes.Id <= 0 Then
      MsgBox(StringTable.GetString(237494), MsgBoxStyle.Critical, StringTable.GetString(237682))
    End If

    HelpMessagePanel.WireHoverEvents(Me, AddressOf Control_MouseEnter, AddressOf Control_MouseLeave)

    ' Order matters. InitGrids fills the grid array that all later steps use. LoadData sets
    ' m_categories before SetupColumns, and columns must exist before DisplayLesson can place
    ' lessons.
    InitGrids()
    LoadData()
    LoadEntries()

    ' No categories or no teachers only raises a warning; the form still opens with what it has.
    If m_categories Is Nothing OrElse m_categories.Count <= 0 Then
      Dim result As MsgBoxResult = MsgBox(StringTable.GetString(237703), MsgBoxStyle.Critical, StringTable.GetString(237682))
    End If

    If m_teachers Is Nothing OrElse m_teachers.Count <= 0 Then
      MsgBox(StringTable.GetString(237845), MsgBoxStyle.Critical, StringTable.GetString(237682))
    End If

    ' Permissions are applied once before subscribing, so the delete button is right even before
    ' the first broadcast.
    RefreshPermissions()
    ChangeBroadcaster.Subscribe(Me)

    SetupColumns()
    AttachGridHandlers()
    UcTeacherAvailability1.SelectionKey = AppContext.AppDatabase.Connection
    DisplayLesson()
    ' Scroll positions are restored after the lessons are painted, once the grids hold their final
    ' rows and columns.
    RestoreLayout()

    UcTeacherSelect1._teachers = m_teachers
    UcTeacherSelect1.RefreshGrid()

    TeacherEditForm.RegisterOpenForm(Me)
    ' From here on, a dispatched reload calls ReloadSchedule.
    Dispatcher.Register(AddressOf ReloadSchedule)

    m_loadCompleted = True
  End Sub

  Public Sub Prompt(ByVal selected As Teacher, ByVal isNew As Boolean, ByVal isChanged As Boolean) Implements Dialogs.IPromptHandler.Prompt
  End Sub

#End Region

End Class
