''' <summary>
''' Shows the teachers from the shared data cache in a grid and passes the chosen teacher to the
''' sink given to AttachSink, then closes; the sink must be attached before the select button or a
''' row activation fires, while Load fills the cache only when it is still empty.
''' </summary>
Public Class TeacherSelectForm
    Private _sink As Dialogs.IDialogSink
    Private _teachers As TeacherCollection

    Public Sub New()
        InitializeComponent()
    End Sub

    Friend Sub AttachSink(sink As Dialogs.IDialogSink)
        _sink = sink
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object,
    ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Cancel closes without calling the sink, so no teacher is reported.
        Me.Close()
    End Sub

    Private Sub TeacherSelect_SelectionChanged() Handles TeacherSelect.SelectionChanged
        TeacherNameBox.Text = TeacherSelect.SelectedReference
    End Sub

    Private Sub TeacherSelect_TeacherActivated() Handles TeacherSelect.TeacherActivated
        _sink.Notify(TeacherSelect.SelectedTeacher)
        Me.Close()
    End Sub

    Private Sub ButtonSelectTeacher_Click(ByVal sender As Object,
    ByVal e As System.EventArgs) Handles ButtonSelectTeacher.Click
        _sink.Notify(TeacherSelect.SelectedTeacher)
        Me.Close()
    End Sub

    Private Sub LoadTeachers()
        ' The collection is built once and kept in the cache, so later forms reuse it.
        If AppContext.AppDatabase.DataCache.Teachers Is Nothing Then
            AppContext.AppDatabase.DataCache.Teachers =
                New TeacherCollection(AppContext.AppDatabase.Connection, -1)
        End If
        _teachers = AppContext.AppDatabase.DataCache.Teachers
    End Sub

#Region "Métodos"
    Private Sub TeacherSelectForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        LoadTeachers()
        ' The grid is given the collection before RefreshGrid, so the refresh can show the
        ' teachers.
        TeacherSelect._teachers = _teachers
        TeacherSelect.RefreshGrid()
    End Sub
#End Region


End Class
