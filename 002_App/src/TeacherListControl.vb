' Shows a filterable, searchable list of teachers in a C1FlexGrid and passes the chosen teacher to
' the host form through properties and parameterless events. RefreshGrid rebuilds the rows from
' _teachers and leaves out teachers whose status does not match the checked radio button. It also
' hides rows for teachers held in _MySelectedStudents or not matching the search text. AddTeacher,
' RemoveTeacher, ClearTeachers and each key release in the search box change only row visibility,
' without a rebuild. Each row keeps its Teacher in UserData, and RowColChange copies it into
' m_EmployeeData, which the Selected… properties read once RefreshGrid has run.
Imports C1.Win.C1FlexGrid

Public Class TeacherListControl

    Public Delegate Sub ActivatedHandler()
    Public Delegate Sub SelectionChangedHandler()
    Public Delegate Sub BeforeSelectionChangeHandler()
    Public Delegate Sub MouseUpHandler()

    Public Event SelectionChanged As SelectionChangedHandler
    Public Event TeacherActivated As ActivatedHandler
    Public Event BeforeSelectionChange As BeforeSelectionChangeHandler
    ''' <summary>
    ''' Shadows the inherited MouseUp so that subscribers get the grid's mouse-up with no arguments.
    ''' </summary>
    Public Shadows Event MouseUp As MouseUpHandler

    ''' <summary>
    ''' Stays False until the first RefreshGrid finishes. Until then the selection getters return
    ''' their empty defaults and RowColChange ignores grid changes.
    ''' </summary>
    Private IsRefreshed As Boolean = False

    Private m_FilterTeachersByDomain As Byte = 0

    ''' <summary>
    ''' Number of rows left visible after the last refresh or filter pass; it is also shown in
    ''' TeacherCountLabel.
    ''' </summary>
    Private m_DetailCount As Integer = 0

    Private m_EmployeeData As Teacher = New Teacher

    ''' <summary>
    ''' The radio button most recently checked. Active or Inactive limits RefreshGrid to that
    ''' status; Nothing or the All button adds every teacher.
    ''' </summary>
    Private m_lastCheckBoxChanged As System.Windows.Forms.Control = Nothing
    ''' <summary>
    ''' Source list for RefreshGrid; it is read only when the grid is rebuilt.
    ''' </summary>
    Friend _teachers As TeacherCollection = New TeacherCollection

    ''' <summary>
    ''' Teachers keyed by their EmployeeID as a string. Any teacher in here keeps its row hidden,
    ''' whatever the search text.
    ''' </summary>
    Dim _MySelectedStudents As New Microsoft.VisualBasic.Collection

    <ComponentModel.Browsable(False)> _
    Public Property SelectedTeacher() As Teacher
        Get
            If IsRefreshed = False Then Return Nothing
            Return m_EmployeeData
        End Get
        Set(ByVal ts As Teacher)
            ' A null value clears both the grid row and the stored teacher directly.
            If (ts Is Nothing) Then
                TeacherGrid.Row = -1
                m_EmployeeData = Nothing

            Else
                ' A non-null teacher is matched by EmployeeID, not by reference, and only the grid
                ' row is moved; m_EmployeeData is picked up by the RowColChange handler. If no row
                ' matches, nothing changes.
                For Each tsRow As C1.Win.C1FlexGrid.Row In TeacherGrid.Rows
                    If (TypeOf tsRow.UserData Is Teacher AndAlso (CType(tsRow.UserData, Teacher).EmployeeID = ts.EmployeeID)) Then
                        TeacherGrid.Row = tsRow.Index
                        TeacherGrid.TopRow = tsRow.Index
                        Exit For
                    End If
                Next
            End If

        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
        Public Property DisplayMode() As Byte
        Get
            Return m_FilterTeachersByDomain
        End Get
        Set(ByVal value As Byte)
            m_FilterTeachersByDomain = value
        End Set
    End Property

    <ComponentModel.Browsable(False)> _
        Public ReadOnly Property VisibleCount() As Integer
        Get
            Return m_DetailCount
        End Get
    End Property

    <ComponentModel.Browsable(False)> _
        Public Property SelectedTeacherId As Integer
        Get
            If (IsRefreshed = False) Then Return -1
            If m_EmployeeData Is Nothing Then Return -1
            Return m_EmployeeData.EmployeeID
        End Get
        Set(ByVal value As Integer)
            ' Zero or a negative id only unselects the grid row. A positive id with no matching
            ' row leaves the selection as it was.
            If (value <= 0) Then
                TeacherGrid.Row = -1
            Else
                For Each tsRow As C1.Win.C1FlexGrid.Row In TeacherGrid.Rows
                    If (TypeOf tsRow.UserData Is Teacher AndAlso (CType(tsRow.UserData, Teacher).EmployeeID = value)) Then
                        m_EmployeeData = CType(tsRow.UserData, Teacher)
                        TeacherGrid.Row = tsRow.Index
                        TeacherGrid.TopRow = tsRow.Index
                        Exit For
                    End If
                Next
            End If
        End Set
    End Property


    <ComponentModel.Browsable(False)> _
    Public ReadOnly Property SelectedForeColor() As System.Drawing.Color
        Get
            ' These defaults stand in for colors when no teacher is selected or the grid has not
            ' been refreshed yet.
            If (IsRefreshed = False OrElse m_EmployeeData Is Nothing) Then Return System.Drawing.Color.White
            Return m_EmployeeData.ForeColor
        End Get
    End Property

    <ComponentModel.Browsable(False)> _
        Public ReadOnly Property SelectedBackColor() As System.Drawing.Color
        Get
            If (IsRefreshed = False OrElse m_EmployeeData Is Nothing) Then Return System.Drawing.Color.Black
            Return m_EmployeeData.BackColor
        End Get
    End Property

    <ComponentModel.Browsable(False)> _
        Public ReadOnly Property SelectedFirstName() As String
        Get
            If (IsRefreshed = False OrElse m_EmployeeData Is Nothing) Then Return ""
            Return m_EmployeeData.FirstName
        End Get
    End Property

    <ComponentModel.Browsable(False)> _
    Public ReadOnly Property SelectedLastName() As String
        Get
            If (IsRefreshed = False OrElse m_EmployeeData Is Nothing) Then Return ""
            Return m_EmployeeData.LastName
        End Get
    End Property

    Public ReadOnly Property SelectedReference() As String
        Get
            If (IsRefreshed = False OrElse m_EmployeeData Is Nothing) Then Return ""
            Return m_EmployeeData.Reference
        End Get
    End Property

    <ComponentModel.Browsable(False)> _
        Public Property TeacherCountVisible() As Boolean
        Get
            Return Me.TeacherCountLabel.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.TeacherCountLabel.Visible = value
        End Set
    End Property

    <ComponentModel.Browsable(False)> _
        Public Property FilterPanelVisible() As Boolean
        Get
            Return Me.FilterPanel.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.FilterPanel.Visible = value
        End Set
    End Property

    Private Sub TeacherGrid_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeacherGrid.RowColChange
        If IsRefreshed = False Then
            Exit Sub
        End If
        ' Row 0 is the header row and -1 means no row, so both clear the selection, as does a row
        ' without a Teacher.
        If (Me.TeacherGrid.Row <= 0) OrElse ((TypeOf Me.TeacherGrid.Rows(Me.TeacherGrid.Row).UserData Is Teacher) = False) Then
            m_EmployeeData = Nothing
        Else
            m_EmployeeData = CType(Me.TeacherGrid.Rows(Me.TeacherGrid.Row).UserData, Teacher)
        End If

        RaiseEvent SelectionChanged()
    End Sub

    ''' <summary>
    ''' Raised before the grid moves, so a listener can act while the old teacher is still selected.
    ''' </summary>
    Private Sub TeacherGrid_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles TeacherGrid.BeforeRowColChange
        RaiseEvent BeforeSelectionChange()
    End Sub

    Private Sub TeacherGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeacherGrid.DoubleClick
        RaiseEvent TeacherActivated()
    End Sub

    Private Sub TeacherGrid_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TeacherGrid.MouseUp
        RaiseEvent MouseUp()
    End Sub

    Private Sub TeacherGrid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TeacherGrid.MouseDown
        If IsRefreshed = False Then
            Exit Sub
        End If
    End Sub


    Public Sub AddTeacher(ByVal teacher As Teacher)
        If teacher Is Nothing Then Exit Sub

        If _MySelectedStudents.Contains(teacher.EmployeeID.ToString()) = True Then
            Exit Sub
        End If

        ' The EmployeeID key makes a repeat add a no-op, checked above. Filtering here only hides
        ' rows and does not reapply the search text.
        _MySelectedStudents.Add(teacher, teacher.EmployeeID.ToString(), Nothing, Nothing)
        FilterSelectedStudents()
    End Sub

    Public Sub RemoveTeacher(ByVal teacher As Teacher)
        If teacher Is Nothing Then Exit Sub
        _MySelectedStudents.Remove(teacher.EmployeeID.ToString())
        ' Refiltering by the search text can show the removed teacher's row again, provided it
        ' matches the current text.
        FilterTeachersByString()
    End Sub

    Public Sub ClearTeachers()
        Me._MySelectedStudents.Clear()
        FilterTeachersByString()
    End Sub

    Public Sub RefreshGrid()
        ' Redraw stays off while rows are rebuilt and is turned back on below even if the loop
        ' throws, because the Catch only reports the message.
        With Me.TeacherGrid
            .Redraw = False
            .Clear(ClearFlags.All, 1, 1)
            ' Keeps only the header row, so every teacher row is recreated from _teachers.
            .Rows.Count = 1
            m_DetailCount = 0


            If _teachers Is Nothing Then
                .Redraw = True
                Exit Sub
            End If

            Try
                Dim colSTName As Integer = .Cols.IndexOf("TeacherList_FullName")
                Dim colSTBarCode As Integer = .Cols.IndexOf("TeacherList_EmployeeIDNumber")
                Dim searchText As String = Me.SearchTextBox.Text.ToUpper()
                ' The GotFocus placeholder "Search" counts as no filter. Because of the
                ' upper-casing, a typed "search" in any case is also treated as empty.
                If searchText = "SEARCH" Then searchText = ""

                For Each d As Teacher In _teachers
                    ' Teachers filtered out by status are never added, so later visibility passes
                    ' cannot bring them back without another refresh.
                    If m_lastCheckBoxChanged Is Me.ActiveRadioButton AndAlso d.EmploymentStatus <> Teacher.TeacherStatus.Active Then
                        Continue For
                    End If
                    If m_lastCheckBoxChanged Is Me.InactiveRadioButton AndAlso d.EmploymentStatus <> Teacher.TeacherStatus.Inactive Then
                        Continue For
                    End If

                    ' Each teacher's colors are stored on two cells' UserData; the row's UserData
                    ' holds the Teacher itself, and RowColChange and the filter passes read it.
                    Dim row = .AddItem(d.FirstName & " ¤ " & d.LastName)
                    row.UserData = d
                    Dim cr As CellRange

                    cr = .GetCellRange(row.Index, colSTName)
                    cr.UserData = d.ForeColor

                    cr = .GetCellRange(row.Index, colSTBarCode)
                    cr.UserData = d.BackColor


                    ' Hidden rows stay in the grid for later filter passes, but only visible rows
                    ' are counted.
                    If _MySelectedStudents.Contains(d.EmployeeID.ToString()) OrElse d.FilterByString(searchText) = False Then
                        row.Visible = False
                    Else
                        m_DetailCount += 1
                    End If

                Next


                TeacherCountLabel.Text = "Count:" & Space(5) & m_DetailCount

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            .Redraw = True
            ' Set before the row is cleared below, so the RowColChange handler that runs on that
            ' change is not skipped.
            IsRefreshed = True

            ' A refresh hides the hidden teachers and the rows that do not match the search
            ' text, and leaves no row selected.
            .Row = -1

        End With

    End Sub

    Public Sub ClearSelection()
        TeacherGrid.Row = -1
    End Sub

    Private Sub RadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActiveRadioButton.CheckedChanged, InactiveRadioButton.CheckedChanged, AllRadioButton.CheckedChanged

        If TypeOf sender Is System.Windows.Forms.RadioButton = False Then
            Exit Sub
        End If
        Dim mRadioButton As System.Windows.Forms.RadioButton = CType(sender, System.Windows.Forms.RadioButton)

        Dim oldFont As Font = mRadioButton.Font
        ' The event fires for both the button being unchecked and the one being checked. Only the
        ' checked one triggers RefreshGrid, so switching buttons rebuilds the grid once.
        If mRadioButton.Checked = True Then
            mRadioButton.Font = New Font(oldFont, FontStyle.Bold)
            m_lastCheckBoxChanged = mRadioButton
            RefreshGrid()
        Else
            mRadioButton.Font = New Font(oldFont, FontStyle.Regular)
        End If
        ' The old font is disposed only when it is neither the default control font nor the
        ' parent's font, since those are shared with other controls.
        If oldFont IsNot System.Windows.Forms.Control.DefaultFont AndAlso (mRadioButton.Parent Is Nothing OrElse oldFont IsNot mRadioButton.Parent.Font) Then oldFont.Dispose()
    End Sub

    Private Sub TeacherGrid_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeacherGrid.Resize
        ' The first column takes half the grid width and the second 25 pixels less. For a
        ' 400-pixel grid that gives 200 and 175.
        Me.TeacherGrid.Cols(0).Width = CInt(Me.TeacherGrid.Width / 2)
        Me.TeacherGrid.Cols(1).Width = Me.TeacherGrid.Cols(0).Width - 25
    End Sub

    Private Sub SearchTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchTextBox.GotFocus
        ' Clears the placeholder text on focus so typing starts from an empty box.
        If SearchTextBox.Text = "Search" Then
            SearchTextBox.Text = ""
        End If
    End Sub

    Private Sub SearchTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SearchTextBox.KeyDown
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Enter
                ' Enter activates the current teacher instead of reaching the text box; KeyPress
                ' below also marks the carriage-return character handled.
                e.SuppressKeyPress = True

                RaiseEvent TeacherActivated()

        End Select
    End Sub

    Private Sub SearchTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SearchTextBox.KeyPress
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub SearchTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SearchTextBox.KeyUp
        ' Every key release refilters, including arrow keys and Enter.
        FilterTeachersByString()
    End Sub

    ''' <summary>
    ''' Only hides rows and recounts; it never makes a row visible, so rows already hidden by the
    ''' search stay hidden.
    ''' </summary>
    Private Sub FilterSelectedStudents()
        Me.TeacherGrid.Redraw = False
        m_DetailCount = 0
        For Each crRow As C1.Win.C1FlexGrid.Row In TeacherGrid.Rows
            ' Row 0 is the header and is never filtered or counted.
            If crRow.Index <= 0 Then
                Continue For
            End If

            Dim student As Teacher = TryCast(crRow.UserData, Teacher)
            If student Is Nothing Then
                Continue For
            End If
            If _MySelectedStudents.Contains(student.EmployeeID.ToString()) Then
                crRow.Visible = False
            End If
            If crRow.Visible = True Then
                m_DetailCount += 1
            End If
        Next
        Me.TeacherGrid.Redraw = True
        Me.TeacherCountLabel.Text = "Count:" & Space(5) & m_DetailCount
    End Sub


    ''' <summary>
    ''' Recomputes visibility for every teacher row from the search text and _MySelectedStudents.
    ''' </summary>
    Private Sub FilterTeachersByString()
        Dim MySearchString As String = Me.SearchTextBox.Text.ToUpper()
        Dim selectedrow As Integer = 0
        If MySearchString = "SEARCH" Then
            MySearchString = ""
        End If

        Me.TeacherGrid.Redraw = False
        m_DetailCount = 0

        For Each crRow As C1.Win.C1FlexGrid.Row In TeacherGrid.Rows


            If crRow.Index <= 0 Then
                Continue For
            End If
            Dim DoShow As Boolean = False

            Dim student As Teacher = TryCast(crRow.UserData, Teacher)
            If student Is Nothing Then
                Continue For
            End If
            If _MySelectedStudents.Contains(student.EmployeeID.ToString()) Then
                DoShow = False
            Else
                If student.FilterByString(MySearchString) Then
                    DoShow = True
                End If
            End If

            If DoShow Then
                ' Remembers the first visible row. For example, if row 1 is excluded and row 2
                ' matches, row 2 becomes the current row after the loop.
                If selectedrow = 0 Then
                    selectedrow = crRow.Index
                End If

                m_DetailCount += 1
            End If
            crRow.Visible = DoShow
        Next
        ' With no visible row, the previous current row is left as it is.
        If selectedrow > 0 Then TeacherGrid.Row = selectedrow

        Me.TeacherGrid.Redraw = True
        Me.TeacherCountLabel.Text = "Count:" & Space(5) & m_DetailCount
    End Sub

    Private Sub TeacherListControl_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        If Me.Enabled = True Then
            ' Uses named system colors so the grid background follows the Windows theme, greying
            ' it while the control is disabled.
            Me.TeacherGrid.BackColor = System.Drawing.Color.FromName("Window")
        Else
            Me.TeacherGrid.BackColor = System.Drawing.Color.FromName("ScrollBar")
        End If
    End Sub

    Private Sub TeacherListControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
