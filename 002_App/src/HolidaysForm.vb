' Shows, adds, edits and deletes holiday dates for the current payroll year in a grid. On load the
' form subscribes to permission changes and binds the shared holiday cache. It then asks that
' cache to load the year's holidays through GetByPayrollYear and fills the grid. After that, grid
' events drive the work: ValidateEdit checks a typed date, AfterEdit saves the row through
' SaveRow, and BeforeDeleteRow confirms and then deletes. Each grid row carries its Entry in
' UserData, which links each displayed date to its record.
Imports JasperDataLayer
Imports C1.Win.C1FlexGrid

Public Class HolidaysForm
    Implements ChangeBroadcaster.ISubscriber

    Friend Shared Instance As HolidaysForm
    ''' <summary>
    ''' Set by Data_Set to the object held in DataCache.Holidays, so adding or removing entries here
    ''' changes that shared cache.
    ''' </summary>
    Dim _Holidays As DateValidator
    ''' <summary>
    ''' Holds the last date SaveRow stored; AfterAddRow copies it into each new row.
    ''' </summary>
    Private _HolidayDateEdited As DateTime? = Nothing

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Rebuilds the grid: it keeps only the header row, then adds one row per cached holiday of the
    ''' current payroll year, sorted by date. With no payroll year the grid stays empty and
    ''' AllowAddNew is left unchanged.
    ''' </summary>
    Private Sub Grid_Clear()
        With Me.GridHolidays
            .Redraw = False
            .Rows.Count = 1
            If AppContext.PayrollYear Is Nothing Then
                .Redraw = True
                Exit Sub
            End If
            For Each _holiday In From item In Me._Holidays Order By item.HolidayDate Where item.PayrollYearId = AppContext.PayrollYear.Id
                Dim _row = AddRow(_holiday)
            Next
            .AllowAddNew = Not AppContext.IsReadOnly
            .Redraw = True
            ' Leaves no row selected after the rebuild.
            .Row = -1
        End With
    End Sub

    Private Function AddRow(item As Entry) As C1.Win.C1FlexGrid.Row
        If item Is Nothing Then Return Nothing
        With Me.GridHolidays
            ' The leading tab leaves column 0 empty and puts the date in column 1, the column
            ' SaveRow reads back.
            Dim _row = .AddItem(vbTab + item.HolidayDate.ToString)
            ' UserData ties the row to its Entry; SaveRow and DeleteRow rely on it.
            _row.UserData = item
            Return _row
        End With
    End Function

    ''' <summary>
    ''' Rejects empty text silently, and shows a message for text that is not a date, has a year
    ''' outside 2005–2200, falls outside the payroll year, or is matched by GetByHolidayDate. For
    ''' example, with a year running 1 Jan–31 Dec 2024, typing 15 Jan 2025 passes the year check but
    ''' fails the range check.
    ''' </summary>
    Private Function ValidateHoliday(StringValue As String, row As C1.Win.C1FlexGrid.Row) As Boolean
        If StringValue Is Nothing OrElse StringValue.Length <= 0 Then
            Return False
        End If

        Dim _holiday As Entry = TryCast(row.UserData, Entry)
        If Not IsDate(StringValue) Then
            MsgBox("Invalid date.", MsgBoxStyle.Critical)
            Return False
        End If
        Dim temp_HolidayDate As DateTime = CDate(StringValue)

        If temp_HolidayDate.Year < 2005 Or temp_HolidayDate.Year > 2200 Then
            MsgBox("Invalid date.", MsgBoxStyle.Critical)
            Return False
        End If

        If temp_HolidayDate < AppContext.PayrollYear.StartDate Or temp_HolidayDate > AppContext.PayrollYear.EndDate Then
            MsgBox("The holiday date must be between " & AppContext.PayrollYear.StartDate.ToString("d") & " and " & AppContext.PayrollYear.EndDate.ToString("d") & ".", MsgBoxStyle.Critical)
            Return False
        End If

        ' The row's own Entry is passed along with the date to the duplicate lookup.
        If Not Me._Holidays.GetByHolidayDate(temp_HolidayDate, _holiday) Is Nothing Then
            MsgBox("This holiday already exists.", MsgBoxStyle.Critical)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' New entries (PayrollYearId &lt;= 0) take the current payroll year first. The duplicate
    ''' lookup is repeated here, and a match makes the method exit quietly without saving.
    ''' </summary>
    Private Sub SaveRow(row As C1.Win.C1FlexGrid.Row)
        If row Is Nothing OrElse row.UserData Is Nothing Then
            Exit Sub
        End If
        Dim _holiday As Entry = TryCast(row.UserData, Entry)

        If _holiday Is Nothing Then
            Exit Sub
        End If

        If _holiday.PayrollYearId <= 0 Then
            _holiday.PayrollYearId = AppContext.PayrollYear.Id
        End If

        Dim _HolidayDate As DateTime = CDate(row.Item(1))
        Dim _HolidayCheck = Me._Holidays.GetByHolidayDate(_HolidayDate, _holiday)
        If _HolidayCheck IsNot Nothing Then
            Exit Sub
        End If
        Me._HolidayDateEdited = _HolidayDate
        _holiday.HolidayDate = _HolidayDate
        Try
            _holiday.SaveMe(AppContext.AppDatabase.Connection)
            ' Runs only if SaveMe did not throw, so a failed save never reaches the cache.
            Me._Holidays.Add(_holiday)
        Catch ex As Exception
            LogModule.ShowError(ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Marks the entry deleted and saves that state, then drops it from the cache. A False result
    ''' makes BeforeDeleteRow cancel, so the row stays in the grid.
    ''' </summary>
    Private Function DeleteRow(row As C1.Win.C1FlexGrid.Row) As Boolean
        If row Is Nothing OrElse row.UserData Is Nothing Then
            Return False
        End If
        Dim _holiday As Entry = TryCast(row.UserData, Entry)

        If _holiday Is Nothing Then
            Return False
        End If

        CType(_holiday, IEditable(Of Entry)).MarkDeleted()

        Try
            _holiday.SaveMe(AppContext.AppDatabase.Connection)
            Me._Holidays.Remove(_holiday)
        Catch ex As Exception
            LogModule.ShowError(ex, True)
            Return False
        End Try
        Return True
    End Function

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Me.Close()
    End Sub

    Private Sub C1FlexGridHolidays_BeforeAddRow(sender As Object, e As RowColEventArgs) Handles GridHolidays.BeforeAddRow
    End Sub

    Private Sub C1FlexGridHolidays_AfterAddRow(sender As Object, e As RowColEventArgs) Handles GridHolidays.AfterAddRow
        Dim _Row = Me.GridHolidays.Rows(e.Row)
        ' Gives the new row an Entry so SaveRow has something to save after the first edit.
        _Row.UserData = New Entry()
        If Me._HolidayDateEdited IsNot Nothing Then
            _Row(1) = Me._HolidayDateEdited.Value
        End If
    End Sub

    Private Sub C1FlexGridHolidays_AfterEdit(sender As Object, e As RowColEventArgs) Handles GridHolidays.AfterEdit
        Me.SaveRow(Me.GridHolidays.Rows(e.Row))
    End Sub

    Private Sub C1FlexGridHolidays_BeforeDeleteRow(sender As Object, e As RowColEventArgs) Handles GridHolidays.BeforeDeleteRow
        If MsgBox("Do you want to delete this holiday?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
            e.Cancel = True
        ElseIf Not Me.DeleteRow(Me.GridHolidays.Rows(e.Row)) Then
            e.Cancel = True
        End If
    End Sub

    Private Sub C1FlexGridHolidays_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles GridHolidays.ValidateEdit
        ' Cancelling rejects the typed value, so AfterEdit does not pass it to SaveRow.
        If Not Me.ValidateHoliday(Me.GridHolidays.Editor.Text, Me.GridHolidays.Rows(e.Row)) Then e.Cancel = True
    End Sub

    Private Sub Data_Set()
        ' Creates the shared cache on first use, so later forms reuse the same object.
        If AppContext.AppDatabase.DataCache.Holidays Is Nothing Then
            AppContext.AppDatabase.DataCache.Holidays = New DateValidator
        End If
        Me._Holidays = AppContext.AppDatabase.DataCache.Holidays
    End Sub

    Private Sub PayPeriodYear_Set()
        If AppContext.PayrollYear Is Nothing Then Exit Sub

        Me._Holidays.GetByPayrollYear(AppContext.AppDatabase.Connection, AppContext.PayrollYear)
    End Sub

    ''' <summary>
    ''' Walks the whole control tree recursively, turning each string Tag into that control's help
    ''' text.
    ''' </summary>
    Private Sub SetControlHelpString(control As Control)
        If control Is Nothing Then Exit Sub

        If control.Tag IsNot Nothing AndAlso TypeOf control.Tag Is String Then
            Me.HelpProviderControl.SetHelpString(control, CStr(control.Tag))
        End If
        For Each child As Control In control.Controls
            Me.SetControlHelpString(child)
        Next
    End Sub

    ''' <summary>
    ''' Read-only mode blocks deleting and editing; Grid_Clear sets AllowAddNew from the same flag.
    ''' </summary>
    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        With Me.GridHolidays
            .AllowDelete = Not AppContext.IsReadOnly
            .AllowEditing = Not AppContext.IsReadOnly
        End With
    End Sub

    Private Sub FormEditSomethingBase_Closing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Stops the broadcaster from calling RefreshPermissions on a closed form.
        ChangeBroadcaster.Unsubscribe(Me)
    End Sub

    Private Sub HolidaysEdit_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.SetControlHelpString(Me)
        Me.RefreshPermissions()
        ChangeBroadcaster.Subscribe(Me)
        ' Data_Set must come before PayPeriodYear_Set and Grid_Clear, because both read _Holidays.
        Me.Data_Set()
        Me.PayPeriodYear_Set()
        Me.Grid_Clear()
        If AppContext.PayrollYear IsNot Nothing Then Me.LabelTitle.Text = AppContext.PayrollYear.LegacyYear & " Payroll Year Holidays"
    End Sub

End Class
