' A teacher's availability block: a studio's slots on a weekday of a term, kept in the file's Availability table.
Public Class IExclusion
    Private Const Table As String = "CREATE TABLE IF NOT EXISTS Availability (Id INTEGER PRIMARY KEY AUTOINCREMENT, CodeId INTEGER, TeacherId INTEGER, CategoryId INTEGER, DayOfWeek INTEGER, StartSlot INTEGER, EndSlot INTEGER)"
    Private Const Columns As String = "CodeId, TeacherId, CategoryId, DayOfWeek, StartSlot, EndSlot"

    Public Property AvaibaleFinishTime As Date
    Public Property AvaibaleStartTime As Date
    Public Function AvailabilityLessonCount(ByVal key As Object) As Integer
        Return GetLessonCount(Nothing)
    End Function
    Public Property CategoryId As Integer
    ' True when the lesson falls on this block's day and slots, with the same teacher.
    Public Function Covers(ByVal lesson As Object) As Boolean
        Dim item As ScheduleItem = TryCast(lesson, ScheduleItem)
        If item Is Nothing Then Return False
        If Teacher IsNot Nothing AndAlso item.Teacher IsNot Nothing AndAlso Not Teacher.Equals(item.Teacher) Then Return False
        Return item.StartSlot < FinishSlot AndAlso item.EndSlot > StartSlot
    End Function
    Public Property Day As Integer
        Get
            Return DayOfWeek
        End Get
        Set(ByVal value As Integer)
            DayOfWeek = value
        End Set
    End Property
    Public Property DayOfWeek As Integer
    Public Sub Delete()
        IsDeleted = True
    End Sub
    Public Property EndSlot As Integer
    Public Shared Function FindTeacherCode(ByVal connection As Object, ByVal time As Date, ByVal codeId As Object, ByVal studioId As Integer, ByVal slot As Integer) As Integer
        Return GetDefaultTeacherId(connection, time, codeId, studioId, slot)
    End Function
    Public Property FinishSlot As Integer
        Get
            Return EndSlot
        End Get
        Set(ByVal value As Integer)
            EndSlot = value
        End Set
    End Property
    ' The teacher whose block of the term in the file covers the studio, weekday and slot of the time, else 0.
    Public Shared Function GetDefaultTeacherId(ByVal connection As Object, ByVal time As Date, ByVal codeId As Object, ByVal studioId As Integer, ByVal slot As Integer) As Integer
        Dim block As IExclusion = LoadAll(CStr(connection), CInt(codeId), Nothing).Find(Function(b) b.StudioId = studioId AndAlso b.DayOfWeek = CInt(time.DayOfWeek) AndAlso slot >= b.StartSlot AndAlso slot < b.FinishSlot)
        Return If(block Is Nothing, 0, block.TeacherId)
    End Function
    ' The lessons of the opened day sheets this block covers.
    Public Function GetLessonCount(ByVal connection As Object) As Integer
        Dim count As Integer
        Dim sheets As CalendarModel = Nothing
        If AppContext.AppDatabase IsNot Nothing Then sheets = TryCast(AppContext.AppDatabase.DataCache.Calendar, CalendarModel)
        If sheets Is Nothing Then Return 0
        For Each sheet As AttendanceStatus In sheets
            If CInt(sheet.ScheduleDate.DayOfWeek) <> DayOfWeek Then Continue For
            For Each item As ScheduleItem In sheet.Items
                If Covers(item) Then count += 1
            Next
        Next
        Return count
    End Function
    Public Function GetUsageCount(ByVal connection As Object) As Integer
        Return GetLessonCount(connection)
    End Function
    Public Property Id As Integer
    Public Property IsDeleted As Boolean
    Public Property IsNew As Boolean
    Public Property OwnerId As Integer
    ' Reads the block's row back from the file (a block not stored yet keeps what it holds).
    Public Sub Reload(ByVal connection As Object)
        IsDeleted = False
        Dim stored As IExclusion = LoadAll(CStr(connection), CodeId, Nothing).Find(Function(b) b.Id = Id)
        If stored Is Nothing Then Return
        TeacherId = stored.TeacherId
        CategoryId = stored.CategoryId
        DayOfWeek = stored.DayOfWeek
        StartSlot = stored.StartSlot
        EndSlot = stored.EndSlot
    End Sub

    ' Gives the stored block of the id another teacher.
    Public Shared Sub SetTeacher(ByVal connection As String, ByVal id As Integer, ByVal teacherId As Integer)
        PeopleStore.Execute(connection, Table)
        PeopleStore.Execute(connection, "UPDATE Availability SET TeacherId = ? WHERE Id = ?", teacherId, id)
    End Sub
    ' Writes the block to the file (a deleted block is removed from it).
    Public Sub Save(ByVal connection As Object)
        PeopleStore.Execute(CStr(connection), Table)
        If Teacher IsNot Nothing Then TeacherId = Teacher.Id
        Dim values() As Object = {CodeId, TeacherId, CategoryId, DayOfWeek, StartSlot, EndSlot}
        If IsDeleted Then
            If Id > 0 Then PeopleStore.Execute(CStr(connection), "DELETE FROM Availability WHERE Id = ?", Id)
        ElseIf Id <= 0 Then
            Id = PeopleStore.Execute(CStr(connection), "INSERT INTO Availability (" & Columns & ") VALUES (?, ?, ?, ?, ?, ?)", values)
        Else
            PeopleStore.Execute(CStr(connection), "UPDATE Availability SET " & Columns.Replace(",", " = ?,") & " = ? WHERE Id = ?", values.Concat({Id}).ToArray())
        End If
        IsNew = False
    End Sub

    ' The term's blocks in the file, each with its teacher from the list (when one is given).
    Public Shared Function LoadAll(ByVal connection As String, ByVal codeId As Integer, ByVal teachers As TeacherCollection) As List(Of IExclusion)
        PeopleStore.Execute(connection, Table)
        Dim list As New List(Of IExclusion)
        For Each row As DataRow In PeopleStore.Query(connection, "SELECT Id, " & Columns & " FROM Availability WHERE CodeId = ?", codeId).Rows
            Dim b As New IExclusion With {.Id = PeopleStore.Number(row("Id")), .CodeId = codeId, .TeacherId = PeopleStore.Number(row("TeacherId")), .CategoryId = PeopleStore.Number(row("CategoryId")), .DayOfWeek = PeopleStore.Number(row("DayOfWeek")), .StartSlot = PeopleStore.Number(row("StartSlot")), .EndSlot = PeopleStore.Number(row("EndSlot"))}
            If teachers IsNot Nothing Then b.Teacher = teachers.FindById(b.TeacherId)
            list.Add(b)
        Next
        Return list
    End Function
    Public Property SpotDetails As Object
    Public Property StartSlot As Integer
    Public Property StudioId As Integer
        Get
            Return CategoryId
        End Get
        Set(ByVal value As Integer)
            CategoryId = value
        End Set
    End Property
    Public Property Teacher As Object
    Public Property TeacherId As Integer
    Public Property dateDayNumber As Integer
    Public Property daynumberInGrid As Object
    Public Property odsItem As Object
    Public Property weekofMonth As Object
End Class
