' Opens modal entry-form and teacher-edit dialogs, sets their properties before ShowDialog and
' disposes each one after it closes. The ShowPrompt overloads fill an EntryForm from a student's
' lesson or from a settings object. ShowEmptyPrompt opens the entry form with no lesson. The
' ShowMessage overloads open TeacherEditForm either for a given teacher, behind an access check,
' or with no teacher. The module also declares small interfaces for dialog hosts, document loading
' and saving, refreshing and teacher prompts.
Option Strict On
Option Explicit On

Friend Module Dialogs

#Region "    Common forms"

    ''' <summary>
    ''' Nothing is shown when the participant or its Lesson is Nothing, because the form's lesson is
    ''' taken from the participant; openDetails is passed through as IsModified.
    ''' </summary>
    Friend Sub ShowPrompt(ByVal participant As Student, Optional ByVal openDetails As Boolean = False)
        Dim frm As EntryForm
        If participant Is Nothing Then
            Exit Sub
        End If

        If participant.Lesson Is Nothing Then
            Exit Sub
        End If

        frm = New EntryForm
        ' All properties are set before ShowDialog, which blocks until the form closes; a form
        ' shown modally is not disposed on close, so Dispose releases it afterwards.
        frm.IsLoaded = False
        frm.SelectedLesson = participant.Lesson
        frm.IsModified = openDetails
        frm.FirstParticipant = participant
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' The settings object itself becomes the form's lesson, no first participant is set, and isNew
    ''' is passed to IsNewStudent.
    ''' </summary>
    Friend Sub ShowPrompt(ByVal entry As AppSettings, Optional ByVal openDetails As Boolean = False, Optional ByVal isNew As Boolean = False)
        If entry Is Nothing Then
            Exit Sub
        End If

        Dim frm As New EntryForm
        frm.IsLoaded = False
        frm.SelectedLesson = entry
        frm.IsModified = openDetails
        frm.FirstParticipant = Nothing
        frm.IsNewStudent = isNew
        Dim result As DialogResult = frm.ShowDialog()
        frm.Dispose()
    End Sub

    Friend Sub ShowEmptyPrompt()
        Dim frm As New EntryForm
        ' IsLoaded is True here, against False in both ShowPrompt overloads, and SelectedLesson is
        ' left unset.
        frm.IsLoaded = True
        frm.FirstParticipant = Nothing
        Dim result As DialogResult = frm.ShowDialog()
        frm.Dispose()
    End Sub

    Friend Sub ShowMessage(ByVal selectedTeacher As Teacher)
        Dim frm As TeacherEditForm
        ' The right is checked before the null test, so a user without TeacherManagement gets no
        ' form even for a valid teacher.
        If Not AccessChecker.HasRight(AppContext.CurrentUser3, AccessChecker.AccessRight.TeacherManagement) Then
            Exit Sub
        End If

        If selectedTeacher Is Nothing Then
            Exit Sub
        End If

        frm = New TeacherEditForm
        frm._currentTeacher = selectedTeacher
        ' _teacherLoadedFromSource is False when a teacher is supplied and True in the
        ' parameterless overload with no teacher.
        frm._teacherLoadedFromSource = False
        Dim result As DialogResult = frm.ShowDialog()
        frm.Dispose()
    End Sub

    Friend Sub ShowMessage()
        Dim frm As New TeacherEditForm
        frm._currentTeacher = Nothing
        ' This overload has no access check, unlike ShowMessage(Teacher).
        frm._teacherLoadedFromSource = True
        Dim result As DialogResult = frm.ShowDialog()
        frm.Dispose()
    End Sub

#End Region

#Region "    Classes"

    Friend Class FormList
        Friend Forms As Form()

        Friend Sub Visit(ByVal target As Form)
            Dim frm As Form
            For Each frm In Forms
            Next
        End Sub
    End Class

#End Region

#Region "    Interfaces"

    Public Interface IDialogHost
        Sub Open()
        Sub Close()
    End Interface

    Public Interface IDocumentHandler
        Sub Load(ByVal item As Student)
        Sub Save(ByVal item As Student)
    End Interface

    Public Interface IRefreshable
        Sub Refresh()
    End Interface

    Public Interface IDialogSink
        Sub Notify(ByVal selectedTeacher As Teacher)
    End Interface

    ''' <summary>
    ''' Takes the same openDetails and isNew flags as ShowPrompt(AppSettings), but for a teacher.
    ''' </summary>
    Public Interface IPromptHandler
        Sub Prompt(ByVal selectedTeacher As Teacher, ByVal openDetails As Boolean, ByVal isNew As Boolean)
    End Interface

#End Region

End Module
