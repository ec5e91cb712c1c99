' Lessons kept aside for a period (secondary pages, period-end lists), filtered by dates.
Public Class ConflictingLessons
    Inherits List(Of Object)

    Private _connection As String

    Public Sub AddItem(ByVal item As Object)
        If Not Contains(item) Then Add(item)
    End Sub

    Public Sub Initialize(ByVal connection As String, ParamArray ByVal sources() As Object)
        _connection = connection
    End Sub

    Public Sub Populate(ByVal connection As String, ParamArray ByVal sources() As Object)
        Initialize(connection)
    End Sub

    Public Function ToEntries(ByVal term As Object) As List(Of Object)
        Return New List(Of Object)(Me)
    End Function

    ' The lessons that start within the dates (a lesson without a date counts everywhere).
    Public Function Load(ByVal fromDate As Date, ByVal toDate As Date) As List(Of Object)
        Return FindAll(Function(x) Not TypeOf x Is LessonRecord OrElse InRange(DirectCast(x, LessonRecord).StartDate, fromDate, toDate))
    End Function

    Public Function GetPeriod(ByVal year As Integer, ByVal month As Integer) As List(Of Object)
        Dim first As New Date(year, month, 1)
        Return Load(first, first.AddMonths(1).AddDays(-1))
    End Function

    Private Shared Function InRange(ByVal day As Date, ByVal fromDate As Date, ByVal toDate As Date) As Boolean
        Return day = Date.MinValue OrElse (day.Date >= fromDate.Date AndAlso day.Date <= toDate.Date)
    End Function

    ' The payment lines of a lesson and a rental (each kept once).
    Public Sub LoadPayments(ByVal connection As String, ByVal term As Object, ByVal lesson As Object, ByVal rental As Object, ParamArray ByVal sources() As Object)
        Initialize(connection)
        Clear()
        If lesson IsNot Nothing Then AddItem(lesson)
        If rental IsNot Nothing Then AddItem(rental)
    End Sub
End Class
