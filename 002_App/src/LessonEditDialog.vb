' Adds or edits one availability spot of a teacher (TeacherScheduleForm.DefineSpot/EditSpot).
Friend Class LessonEditDialog
    Inherits Form

    Public _isNewRecord As Boolean
    Public _editedRecord As IExclusion
    Public _scheduleOptions As TeacherCollection
    Public _currentTeacher As Teacher
    Public _lessonIndex As Byte
    Public _recordVersion As Byte
    Public _selectedOwner As Category
    Public _initialDayOfWeek As Integer
    Private _validator As TeacherScheduleForm

    Private ReadOnly _startSlot As New NumericUpDown With {.Dock = DockStyle.Top, .Maximum = 255}
    Private ReadOnly _endSlot As New NumericUpDown With {.Dock = DockStyle.Top, .Maximum = 255}

    Public Sub New()
        Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
        Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}
        Controls.AddRange(New Control() {_endSlot, _startSlot, ok, cancel})
        AcceptButton = ok
        CancelButton = cancel
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Public Sub SetScheduleValidator(ByVal validator As TeacherScheduleForm)
        _validator = validator
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        If _isNewRecord Then
            _editedRecord = New IExclusion With {.IsNew = True, .DayOfWeek = _initialDayOfWeek, .Teacher = _currentTeacher, .CategoryId = _selectedOwner.PrimaryKey, .CodeId = AppContext.Codes.Id}
            _startSlot.Value = _lessonIndex
            _endSlot.Value = _recordVersion
        Else
            _startSlot.Value = _editedRecord.StartSlot
            _endSlot.Value = _editedRecord.EndSlot
        End If
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        If DialogResult = DialogResult.OK Then
            _editedRecord.StartSlot = CInt(_startSlot.Value)
            _editedRecord.EndSlot = CInt(_endSlot.Value)
            _editedRecord.Save(AppContext.AppDatabase.Connection)
        End If
        MyBase.OnFormClosing(e)
    End Sub
End Class
