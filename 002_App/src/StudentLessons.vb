Imports System.Runtime.CompilerServices

' A student's lessons: the lessons of the open day sheets booked for the student.
Public Class StudentLessons
    Inherits List(Of BookCopy)

    ' Lessons not yet ended (all lessons when activeOnly is False).
    Public Function CountActive(ByVal activeOnly As Boolean) As Integer
        Return Enumerable.Count(Me, Function(l) Not activeOnly OrElse IsRunning(l))
    End Function

    ' The lessons the student still has to take.
    Public Function cDaysRemaining(ByVal activeOnly As Boolean) As Integer
        Return CountActive(activeOnly)
    End Function

    ' The price of the student's first running lesson.
    Public Function GetPrice() As Decimal
        Dim running = Enumerable.FirstOrDefault(Me, Function(l) IsRunning(l))
        Return If(running Is Nothing, 0D, running.LessonRate())
    End Function

    ' The minutes of the student's lessons (of those not yet ended when activeOnly is True).
    Public Function MinuteTaken(ByVal activeOnly As Boolean) As Integer
        Return Enumerable.Sum(Me, Function(l) If(Not activeOnly OrElse IsRunning(l), CInt((l.EndTime() - l.StartTime()).TotalMinutes), 0))
    End Function

    Private Shared Function IsRunning(ByVal l As BookCopy) As Boolean
        Return l.EndDate() = Date.MinValue OrElse l.EndDate() >= Today
    End Function
End Class

Friend Module StudentLessonLoader
    <Extension()>
    Public Sub LoadAssignments(ByVal student As Student, ByVal connection As String, ByVal schoolYear As Object, ByVal a As Object, ByVal b As Object, ByVal c As Object)
        Dim list As New StudentLessons
        Dim sheets As CalendarModel = TryCast(AppContext.AppDatabase.DataCache.Calendar, CalendarModel)
        If sheets IsNot Nothing Then
            For Each sheet As AttendanceStatus In sheets
                For Each item In sheet.Items
                    Dim lesson As BookCopy = TryCast(item, BookCopy)
                    If lesson IsNot Nothing AndAlso (lesson.Student Is student OrElse lesson.StudentID = student.Id) AndAlso Not list.Contains(lesson) Then list.Add(lesson)
                Next
            Next
        End If
        student.Assignments = list
    End Sub

    <Extension()>
    Public Function Lessons(ByVal student As Student) As StudentLessons
        If student.Assignments Is Nothing Then student.LoadAssignments(AppContext.AppDatabase.Connection, AppContext.Codes.Id, Nothing, Nothing, Nothing)
        Dim list As StudentLessons = TryCast(student.Assignments, StudentLessons)
        If list Is Nothing Then
            list = New StudentLessons
            list.AddRange(DirectCast(student.Assignments, IEnumerable).OfType(Of BookCopy)())
        End If
        Return list
    End Function

    <Extension()>
    Public Function LessonRate(ByVal student As Student) As StudentLessons
        Return student.Lessons
    End Function

    <Extension()>
    Public Function cCreditInfo(ByVal student As Student) As StudentLessons
        Return student.Lessons
    End Function

    <Extension()>
    Public Function ctCoursesBooked(ByVal student As Student) As List(Of ResultRecord)
        Return student.Lessons.OfType(Of ResultRecord)().ToList()
    End Function

    <Extension()>
    Public Sub prFillBookingAndPermanentCourse(ByVal student As Student, ByVal location As Object, ByVal type As Object, ByVal a As Object, ByVal b As Object, ByVal c As Object)
        student.LoadAssignments(AppContext.AppDatabase.Connection, type, a, b, c)
    End Sub

    <Extension()>
    Public Function LoadAllLineItemsForMonth(ByVal student As Student, ByVal organization As Object, ByVal month As Date, ByVal bills As Object, ByVal lessons As Object, ByVal allBills As Object) As ReportFilter
        Dim charges As New ReportFilter
        charges.LoadLessons(student, month)
        Return charges
    End Function

    ' What the student's running lessons cost.
    <Extension()>
    Public Function TotalBillDisplayString(ByVal student As Student) As String
        Return student.Lessons().Where(Function(l) l.EndDate() = Date.MinValue OrElse l.EndDate() >= Today).Sum(Function(l) l.LessonRate()).ToString("C")
    End Function
End Module
