' Adds or edits one rental of a student (StudentRentalsForm's add and edit buttons).
Friend Class RentalEditDialog
    Inherits Form

    Public AddMode As Boolean
    Public ThisStudent As Student
    Public CallerForm As Form
    Public ThisMark As AttendanceMark
    Public CurrentRentalItem As RentalItem

    Private ReadOnly _sport As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly _rentalDate As New DateTimePicker With {.Dock = DockStyle.Top}
    Private ReadOnly _paymentDate As New DateTimePicker With {.Dock = DockStyle.Top}
    Private ReadOnly _total As New NumericUpDown With {.Dock = DockStyle.Top, .DecimalPlaces = 2, .Maximum = 1000000}
    Private ReadOnly _notes As New TextBox With {.Dock = DockStyle.Top}

    Public Sub New()
        Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
        Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}
        Controls.AddRange(New Control() {_notes, _total, _paymentDate, _rentalDate, _sport, ok, cancel})
        AcceptButton = ok
        CancelButton = cancel
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        If AddMode OrElse CurrentRentalItem Is Nothing Then
            CurrentRentalItem = New RentalItem With {.Student = ThisStudent, .RentalDate = Today, .PaymentDate = Today}
        End If
        _sport.Text = CurrentRentalItem.Sport
        _rentalDate.Value = CurrentRentalItem.RentalDate
        _paymentDate.Value = CurrentRentalItem.PaymentDate
        _total.Value = CDec(CurrentRentalItem.Total)
        _notes.Text = CurrentRentalItem.Notes
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        If DialogResult = DialogResult.OK Then
            CurrentRentalItem.Sport = _sport.Text
            CurrentRentalItem.RentalDate = _rentalDate.Value.Date
            CurrentRentalItem.PaymentDate = _paymentDate.Value.Date
            CurrentRentalItem.Total = _total.Value
            CurrentRentalItem.Notes = _notes.Text
            CurrentRentalItem.SaveItem(AppContext.AppDatabase.Connection)
        End If
        MyBase.OnFormClosing(e)
    End Sub
End Class
