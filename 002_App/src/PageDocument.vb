Public Class PageDocument
    Inherits EditableItem(Of PageDocument)
    Public Property ActiveBook As Object
    Public Property Adjustment As Object
    Public Property Amount As Decimal
    Public Property DayLists As Object
    Public Property Discount As Decimal
    Public Sub Fill(ByVal connection As Object, ParamArray ByVal sources() As Object)
        Load(connection)
    End Sub
    Public Property FinalizedOn As Date

    ' The sheet itself once finalized (its FinalizedOn tells when), else Nothing.
    Public Function GetFinalizedStatus() As PageDocument
        If IsFinalized Then Return Me
        Return Nothing
    End Function
    ' One day entry for each day of the sheet's month.
    Public Sub Initialize(ByVal connection As Object)
        Dim days As New List(Of DayEntry)
        For d As Integer = 1 To Date.DaysInMonth(RecordDate.Year, RecordDate.Month)
            days.Add(New DayEntry With {.DayNumber = d, .Lessons = New List(Of Object)})
        Next
        DayLists = days
        Recalculate()
    End Sub
    Public Property IsClosed As Boolean
    Public Property IsFinalized As Boolean
    Public Property IsLocked As Boolean
    Public Property Items As Object
    Public Property Lessons As Object
    Public Sub Load(ByVal connection As Object, ParamArray ByVal sources() As Object)
        If DayLists Is Nothing Then Initialize(connection) Else Recalculate()
    End Sub
    Public Sub MarkDirty()
        _isDirty = True
    End Sub
    Public Property ModifiedCount As Integer
    Public Property ModifiedValue As Object
    Public Property Notes As String
    Public Property Period As DataExporter
    Public Property Quantity As Object
    ' Totals of the sheet's day entries.
    ' The sheet's lesson count and value, from its day entries.
    Public Sub Recalculate()
        Dim count As Integer
        Dim value As Decimal
        If DayLists IsNot Nothing Then
            For Each entry As DayEntry In DayLists
                If entry.Lessons Is Nothing Then Continue For
                For Each lesson As Object In entry.Lessons
                    count += 1
                    If TypeOf lesson Is LessonRecord Then value += DirectCast(lesson, LessonRecord).Price(Nothing)
                Next
            Next
        End If
        TotalCount = count
        TotalValue = value
    End Sub
    Public Property RecordDate As Date
    Public Sub Reload()
        Recalculate()
    End Sub
    Public Property STD_HOUR As Object
    ' The sheet's lessons keep their attendance in their records (data layer).
    Public Sub Save(ByVal connection As Object)
        If DayLists IsNot Nothing Then
            For Each entry As DayEntry In DayLists
                If entry.Lessons Is Nothing Then Continue For
                For Each lesson As Object In entry.Lessons
                    If TypeOf lesson Is LessonRecord Then DirectCast(lesson, LessonRecord).Save(connection)
                Next
            Next
        End If
        If IsFinalized AndAlso FinalizedOn = Date.MinValue Then FinalizedOn = Date.Today
        _isDirty = False
    End Sub
    Protected Overrides Sub SaveEdit()
        Save(AppContext.AppDatabase.Connection)
    End Sub
    Public Property Status As Object
    Public Property Tax As Decimal
    Public Property Teacher As Object
    Public Property TotalCount As Integer
    Public Property TotalValue As Object
    Public Sub UpdateTotals()
        Recalculate()
    End Sub
    Public Property TotalHours As Decimal
    Public Property SaturdayHours As Decimal
    Public Property SundayHours As Decimal
    Public Property Comment As String

    ' The day sheet of the sheet's date, when it is open.
    Public Function GetStatus() As AttendanceStatus
        Dim sheets As CalendarModel = Nothing
        If AppContext.AppDatabase IsNot Nothing Then sheets = TryCast(AppContext.AppDatabase.DataCache.Calendar, CalendarModel)
        If sheets Is Nothing Then Return Nothing
        Return sheets.FindByDate(RecordDate)
    End Function

    Public Class DayEntry
        Public Property DayNumber As Integer
        Public Property Discount As Decimal
        Public Property Label As String
        Private _lessons As Object
        Public Property Lessons(Optional ByVal a0 As Object = Nothing) As Object
            Get
                Return _lessons
            End Get
            Set(ByVal value As Object)
                _lessons = value
            End Set
        End Property
        Public Property Remark As String
    End Class
End Class
