Imports System.Globalization

' The program's session state, shared by its windows.
Partial Friend Class AppContext
    Public Shared ShowWarnings As Boolean
    Public Shared TrialMode As Boolean
    Public Shared IsStarted As Boolean
    Public Shared IsInitialized As Boolean
    Public Shared IsConnected As Boolean
    Public Shared HasDatabase As Boolean
    Public Shared HasUser As Boolean
    Public Shared HasCompanyPath As Boolean
    Public Shared IsExiting As Boolean
    Public Shared ShouldExit As Boolean

    ' Set at login: the session is read-only.
    Public Shared RememberUser As Boolean

    Public Shared ReadOnly Property ReadOnlyMode As Boolean
        Get
            Return RememberUser
        End Get
    End Property

    Public Shared ReadOnly Property IsReadOnly As Boolean
        Get
            Return RememberUser
        End Get
    End Property

    Public Shared ReadOnly Property UserCannotModify As Boolean
        Get
            Return RememberUser
        End Get
    End Property

    Public Shared ReadOnly Property AppHasFocus As Boolean
        Get
            Return Form.ActiveForm IsNot Nothing
        End Get
    End Property

    Public Shared AppDatabase As AppStartup

    Public Shared Property Session As DataFile
        Get
            Return AppDatabase
        End Get
        Set(ByVal value As DataFile)
            AppDatabase = CType(value, AppStartup)
        End Set
    End Property

    Public Shared CurrentUser3 As AccessChecker

    Public Shared ReadOnly Property IsSessionOpen As Boolean
        Get
            Return AppDatabase IsNot Nothing
        End Get
    End Property

    Public Shared ReadOnly Property IsLoggedIn As Boolean
        Get
            Return CurrentUser3 IsNot Nothing
        End Get
    End Property

    Public Shared ReadOnly Property CurrentUser As AccessChecker
        Get
            Return CurrentUser3
        End Get
    End Property

    Public Shared RecentFiles As New ArrayList
    Public Shared Codes As Dispatcher
    Public Shared Numbers As Dispatcher

    ' Settings and records of the open file, loaded by the data layer.
    Public Shared Settings As Object = New BillingContext
    Public Shared Options As Object = New LessonOptions
    Public Shared Current As Object = New BillingContext
    Public Shared CurrentUser2 As Object
    ' The holidays window reads the selected school year under this name.
    Public Shared ReadOnly Property PayrollYear As Object
        Get
            Return Codes
        End Get
    End Property

    Public Shared ReadOnly DayNames As String() = WeekDayList()
    Public Shared ReadOnly WeekDays As String() = WeekDayList()
    Public Shared ReadOnly WeekDayNames As String() = WeekDayList()
    Public Shared ReadOnly DayHeaders As String() = WeekDayList()
    Public Shared ReadOnly WEEKDAYTEXT As String() = WeekDayList()
    Public Shared ReadOnly MonthArray As String() = CultureInfo.CurrentCulture.DateTimeFormat.MonthNames

    Public Shared CurrencyNames As String()
    Public Shared LookupValues As String()
    Public Shared ComboItems1 As Object()
    Public Shared ComboItems2 As Object()
    Public Shared ComboItems3 As Object()
    Public Shared FirstCategoryItems As Object()
    Public Shared SecondCategoryItems As Object()
    Public Shared ThirdCategoryItems As Object()

    Public Shared LargeImageList As ImageList
    Public Shared SmallImageList As ImageList
    Public Shared ToolImageList As ImageList
    Public Shared MenuImageList As ImageList
    Public Shared OutBarImageList As ImageList
    Public Shared CellIcons As ImageList
    Public Shared CellImages As ImageList
    Public Shared StatusIcons As ImageList
    Public Shared StatusImages As ImageList
    Public Shared ImageListIcons As ImageList
    Public Shared Icons As ImageList
    Public Shared ImagesCache As ImageList
    Public Shared LockImages As ImageList
    Public Shared DataImages As ImageList
    Public Shared cbe21dea18cec67ab713678c71faeb836 As ImageList
    Public Shared c096431014134a118f047ce4d5785a546 As Color
    Public Shared cf3004856e56e38bb02440752315609b7 As Color

    <Flags()> Friend Enum CellFlag
        None2 = 0
        Selected = 1
        Preview = 2
        Highlight = 4
        Warning = 8
        Noted = 16
        Moved = 32
        Locked = 64
        Linked = 128
        Flagged = 256
        Conflict = 512
    End Enum

    Friend Enum CellHighlight
        NoFill
        Triangular
        Polygon
        Hatch
        Gradient
    End Enum

    Friend Enum CellState
        None2
        Attendance
        Roster
        Past
        Locked
    End Enum

    Friend Class ListPreferences
    End Class

    ' Monday first.
    Private Shared Function WeekDayList() As String()
        Dim names As String() = CultureInfo.CurrentCulture.DateTimeFormat.DayNames
        Return names.Skip(1).Concat(names.Take(1)).ToArray()
    End Function

    ' A list of values as a combo list ("a|b|c").
    Public Shared Function BuildComboList(ByVal values As Object) As String
        If values Is Nothing Then Return ""
        If TypeOf values Is String Then Return String.Join("|", CStr(values).Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries))
        Return String.Join("|", CType(values, IEnumerable).Cast(Of Object)())
    End Function
End Class
