' The advanced search panel of the student list: which criteria are on and their values.
Public Class AdvancedSearchControl
    Inherits UserControl

    Public Event AdvancedSearchChanged()

    Friend WithEvents CheckBoxChildName As New CheckBox With {.Text = "Child", .Location = New Point(4, 4)}
    Friend WithEvents CheckBoxParentName As New CheckBox With {.Text = "Parent", .Location = New Point(4, 28)}
    Friend WithEvents CheckBoxFatherName As New CheckBox With {.Text = "Father", .Location = New Point(4, 52)}
    Friend WithEvents CheckBoxMotherName As New CheckBox With {.Text = "Mother", .Location = New Point(4, 76)}
    Friend WithEvents CheckBoxClassMinDate As New CheckBox With {.Text = "Class from", .Location = New Point(4, 100)}
    Friend WithEvents CheckBoxClassMaxDate As New CheckBox With {.Text = "Class to", .Location = New Point(4, 124)}
    Friend WithEvents CheckBoxScheduleOptions As New CheckBox With {.Text = "Schedule", .Location = New Point(4, 148)}
    Friend WithEvents CheckBoxScheduleDay As New CheckBox With {.Text = "Day", .Location = New Point(4, 172)}
    Friend WithEvents CheckBoxScheduleDays As New CheckBox With {.Text = "Days", .Location = New Point(4, 196)}
    Friend TextBoxChildName As New TextBox With {.Location = New Point(110, 4)}
    Friend TextBoxParentName As New TextBox With {.Location = New Point(110, 28)}
    Friend TextBoxFatherName As New TextBox With {.Location = New Point(110, 52)}
    Friend TextBoxMotherName As New TextBox With {.Location = New Point(110, 76)}
    Friend ComboBoxScheduleOptions As New ComboBox With {.Location = New Point(110, 148), .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend ComboBoxScheduleDay As New ComboBox With {.Location = New Point(110, 172), .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend ComboBoxScheduleDays As New ComboBox With {.Location = New Point(110, 196)}
    Friend MinDatePicker As New DateTimePicker With {.Location = New Point(110, 100)}
    Friend MaxDatePicker As New DateTimePicker With {.Location = New Point(110, 124)}

    Public Sub New()
        ComboBoxScheduleOptions.Items.AddRange({"Scheduled", "Unscheduled", "Inactive"})
        ComboBoxScheduleDay.Items.Add("")
        ComboBoxScheduleDay.Items.AddRange(AppContext.DayNames)
        ComboBoxScheduleDays.Items.AddRange(AppContext.DayNames)
        Controls.AddRange(New Control() {CheckBoxChildName, CheckBoxParentName, CheckBoxFatherName, CheckBoxMotherName, CheckBoxClassMinDate, CheckBoxClassMaxDate,
            CheckBoxScheduleOptions, CheckBoxScheduleDay, CheckBoxScheduleDays, TextBoxChildName, TextBoxParentName, TextBoxFatherName, TextBoxMotherName,
            ComboBoxScheduleOptions, ComboBoxScheduleDay, ComboBoxScheduleDays, MinDatePicker, MaxDatePicker})
        Size = New Size(320, 224)
    End Sub

    Friend StudentList As StudentListControl

    ' On when the panel is enabled and any criterion is checked.
    Public ReadOnly Property IsActive As Boolean
        Get
            If Not Enabled Then Return False
            For Each c As Control In Controls
                If TypeOf c Is CheckBox AndAlso DirectCast(c, CheckBox).Checked Then Return True
            Next
            Return False
        End Get
    End Property

    Public ReadOnly Property IsAdvancedSearch As Boolean
        Get
            Return IsActive
        End Get
    End Property

    Public Sub CancelAdvancedSearch()
        For Each c As Control In Controls
            If TypeOf c Is CheckBox Then DirectCast(c, CheckBox).Checked = False
        Next
    End Sub

    Public ReadOnly Property ScheduleMinDate As Date
        Get
            Return MinDatePicker.Value.Date
        End Get
    End Property

    Public ReadOnly Property ScheduleMaxDate As Date
        Get
            Return MaxDatePicker.Value.Date
        End Get
    End Property

    ' The chosen weekday as a flag (1 = first day), 0 for none.
    Public ReadOnly Property ScheduleDay As Integer
        Get
            Return If(ComboBoxScheduleDay.SelectedIndex > 0, 1 << (ComboBoxScheduleDay.SelectedIndex - 1), 0)
        End Get
    End Property

    Private Sub OnCriterionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxChildName.CheckedChanged, CheckBoxParentName.CheckedChanged,
            CheckBoxFatherName.CheckedChanged, CheckBoxMotherName.CheckedChanged, CheckBoxClassMinDate.CheckedChanged, CheckBoxClassMaxDate.CheckedChanged,
            CheckBoxScheduleOptions.CheckedChanged, CheckBoxScheduleDay.CheckedChanged, CheckBoxScheduleDays.CheckedChanged
        RaiseEvent AdvancedSearchChanged()
    End Sub
End Class
