Imports System.Reflection

' The attendance sheet's save of a group lesson casts it to IEditable(Of GroupItem) before writing it.
Public Class EditableTests
    <Fact>
    Public Sub AttendanceSheetMarksAGroupLessonModifiedAndSavesIt()
        Dim rec As New Attendance.AttendanceRecord()
        rec.MarkClean()
        Dim group As New App.GroupItem With {.Record = rec, .StartSlot = 40, .CategoryId = 3}
        Dim previous = App.AppContext.AppDatabase
        App.AppContext.AppDatabase = New App.AppStartup(IO.Path.Combine(IO.Path.GetTempPath(), "editable.jsp"))
        Try
            Using f As New App.AttendanceForm
                Dim save = GetType(App.AttendanceForm).GetMethod("SaveItem", BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(App.LessonRecord)}, Nothing)
                save.Invoke(f, {group})
            End Using
        Finally
            App.AppContext.AppDatabase = previous
        End Try
        Assert.True(group.IsModified)
        Assert.Equal(40, rec.StartSlot)
        Assert.Equal(3, rec.CategoryId)
    End Sub

    ' File > Save finalizes the sheet; when the save fails, the sheet stays open to edits and is not stored as final later.
    <Fact>
    Public Sub AFailedFinalizingSaveLeavesTheSheetNotFinal()
        Dim sheet As New App.PageDocument
        Dim previous = App.AppContext.AppDatabase
        App.AppContext.AppDatabase = Nothing
        Try
            Using f As New App.AttendanceForm, boxes As New MessageBoxes
                GetType(App.AttendanceForm).GetField("_currentOrder", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, sheet)
                GetType(App.AttendanceForm).GetMethod("SaveSelectedPage", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, Nothing)
                Assert.Single(boxes.Texts)
            End Using
        Finally
            App.AppContext.AppDatabase = previous
        End Try
        Assert.False(sheet.IsFinalized)
    End Sub
End Class
