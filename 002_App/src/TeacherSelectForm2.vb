' A form that lists teachers through an embedded selector control and lets the user delete, print
' or bulk-edit them, or pass a teacher to Dialogs.ShowMessage. On load it records itself as the
' shared active instance, turns string tags into context help, hands the cached teacher collection
' to the selector, restores its window placement and subscribes to change broadcasts. Closing
' saves placement and unregisters from TeacherEditForm, and the Closed event clears the shared
' instance. Outside code can call Prompt to bring a given teacher into view.
Imports R = App.My.Resources.Resources
Public Class TeacherSelectForm2
    Implements Dialogs.IPromptHandler, ChangeBroadcaster.ISubscriber

#Region "Constructors"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#End Region
#Region "Variables"
    'Global variable holding the teacher list form instance
    '===============================================
    Friend Shared _activeForm As TeacherSelectForm2

    ''' <summary>
    ''' The cached collection from the data cache, the same object given to the selector and to the
    ''' rapid entry form.
    ''' </summary>
    Dim mTeachers As TeacherCollection

    Dim mPassword As String
    Dim mbFormActivated As Boolean = False
    Dim msTeacherFilter As String
    Dim miTeacherIdToSelect As Integer = 0
#End Region

#Region "Form / Menu / Controls Events"

    Private Sub ButtonPrintTeacherList_Click(sender As Object, e As EventArgs) Handles ButtonPrintTeacherList.Click
        Using OptionsForm As New MonthlyReportForm()
            OptionsForm.ShowDialog()
        End Using
    End Sub

    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub ButtonAddTeacher_Click(sender As Object, e As EventArgs) Handles ButtonAddTeacher.Click
        Dialogs.ShowMessage()

    End Sub
    ''' <summary>
    ''' Activating a row in the selector passes the selected teacher to Dialogs.ShowMessage.
    ''' </summary>
    Private Sub TeacherSelect_TeacherActivated() Handles TeacherSelect.TeacherActivated
        Dialogs.ShowMessage(Me.TeacherSelect.SelectedTeacher)
    End Sub
    Private Sub ButtonDeleteTeacher_Click(sender As Object, e As EventArgs) Handles ButtonDeleteTeacher.Click
        ButtonDeleteTeacherClick()
    End Sub
    ''' <summary>
    ''' Does nothing when no teacher is selected. Deletion is refused if the teacher is used by
    ''' classes or by marks, and any exception during either check is logged and also aborts. So the
    ''' confirmation prompt is only reached when both checks run and return False.
    ''' </summary>
    Private Sub ButtonDeleteTeacherClick()
        Dim TeacherToDelete = Me.TeacherSelect.SelectedTeacher

        If TeacherToDelete Is Nothing = False Then
            Try
                If TeacherToDelete.IsUsedByClasses(AppContext.AppDatabase.CurrentFolder) Then
                    'Dont continue, there is at least one class having that teacher Id 
                    MsgBox(R.OptionTeacherListForm_MsgBox_Delete_failure_1, MsgBoxStyle.Critical, R.OptionTeacherListForm_MsgBox_error_delete)
                    Return
                End If
            Catch ex As Exception
                LogModule.ShowError(ex, True)
                Return
            End Try

            Try
                ' A separate Try, so a failure in this check is reported on its own and still
                ' stops the deletion.
                If TeacherToDelete.IsUsedByMarks(AppContext.AppDatabase.CurrentFolder) Then
                    MsgBox(R.OptionTeacherListForm_MsgBox_Nodeletion, MsgBoxStyle.Critical, R.OptionTeacherListForm_MsgBox_error_delete)
                    Return
                End If
            Catch ex As Exception
                LogModule.ShowError(ex, True)
                Return
            End Try

            If MsgBox(R.OptionTeacherListForm_Sure_to_delete & TeacherToDelete.FullName & R.OptionTeacherListForm_Teacher_label, MsgBoxStyle.YesNo, R.OptionTeacherListForm_MsgBox_Delete_confirm) = MsgBoxResult.Yes Then
                Try
                    TeacherToDelete.Delete(AppContext.AppDatabase.CurrentFolder)
                    ' The grid is refreshed only after Delete succeeds; if Delete throws, the
                    ' error is logged and the grid stays as it was.
                    Me.TeacherSelect.RefreshGrid()
                Catch ex As Exception
                    LogModule.ShowError(ex, True)

                End Try

            End If

        End If


    End Sub
    Private Sub WriteTeacherInfo(MyTeacher As Teacher)

    End Sub
    ''' <summary>
    ''' The filter is switched only when the current radio button would hide the teacher. For
    ''' example, an Inactive teacher while Active is checked makes Inactive checked. Statuses other
    ''' than Active or Inactive leave the filter as it is. The grid is refreshed before the
    ''' selection is set, so the teacher is already listed when it is selected.
    ''' </summary>
    Public Sub Prompt(iTeacherID As Teacher, bIsTeacher1 As Boolean, bIsTeacher2 As Boolean) Implements Dialogs.IPromptHandler.Prompt
        If iTeacherID.Status = Teacher.TeacherStatus.Active Then
            If TeacherSelect.InactiveRadioButton.Checked Then

                TeacherSelect.ActiveRadioButton.Checked = True

            End If

        ElseIf iTeacherID.Status = Teacher.TeacherStatus.Inactive Then
            If TeacherSelect.ActiveRadioButton.Checked Then

                TeacherSelect.InactiveRadioButton.Checked = True

            End If

        End If

        TeacherSelect.RefreshGrid()

        TeacherSelect.SelectedTeacher = iTeacherID
    End Sub
    Private Sub ButtonSwitchToRapidEntryMode_Click(sender As Object, e As EventArgs) Handles ButtonSwitchToRapidEntryMode.Click
        SwitchToRapidEntryMode()
    End Sub
    Private Sub SwitchToRapidEntryMode()

        ' The dialog edits the same collection object, so the grid is refreshed after it closes to
        ' show those edits.
        Using RapidEntryModeForm As New TeacherListForm()

            RapidEntryModeForm.Teachers = mTeachers

            RapidEntryModeForm.ShowDialog()
        End Using

        TeacherSelect.RefreshGrid()


    End Sub
#End Region

#Region "New version - Implementing form - Can R/W"

    ''' <summary>
    ''' Walks the control tree depth-first from the given control. Every control whose Tag is a
    ''' String gets that text as its context help; other tag types are skipped.
    ''' </summary>
    Private Sub ReadOnlyProcessing(oControl As Control)

        If oControl Is Nothing Then Exit Sub

        If oControl.Tag IsNot Nothing Then If TypeOf oControl.Tag Is String Then Me.ContextHelp.SetHelpString(oControl, oControl.Tag)


        For Each oControlChild As Control In oControl.Controls
            ReadOnlyProcessing(oControlChild)
        Next


    End Sub

#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Both buttons are disabled whenever AppContext.RememberUser is True.
    ''' </summary>
    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        ' RefreshPermissions runs on load and on every broadcast.
        Me.ButtonAddTeacher.Enabled = Not AppContext.RememberUser
        Me.ButtonDeleteTeacher.Enabled = Not AppContext.RememberUser
    End Sub
#End Region

#Region "Form Events"
    Private Sub OptionTeacherListForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        mbFormActivated = True

    End Sub
    Private Sub OptionTeacherListForm_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.WriteTeacherInfo(Me.TeacherSelect.SelectedTeacher)
        WindowPersistence.SaveWindowState(Me)
        TeacherEditForm.UnregisterOpenForm(Me)

    End Sub
    Private Sub OptionTeacherListForm_Closed(sender As Object, e As System.EventArgs) Handles Me.Closed
        'Null the singleton instance
        _activeForm = Nothing
    End Sub
    ''' <summary>
    ''' Subscribing comes last, after permissions have been applied once, so broadcasts reach a form
    ''' that is already loaded.
    ''' </summary>
    Private Sub OptionTeacherListForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        _activeForm = Me

        ReadOnlyProcessing(Me)

        LoadTeachers()

        TeacherEditForm.RegisterOpenForm(Me)

        'Change the position according to the persisted dimension
        WindowPersistence.RestoreWindowState(Me)

        RefreshPermissions()
        ChangeBroadcaster.Subscribe(Me)
    End Sub
#End Region

    Private Sub LoadTeachers()
        ' Creates the change record first, because the collection is attached to it below; both
        ' objects are cached and reused by later loads.
        If AppContext.AppDatabase.DataCache.Changes Is Nothing Then
            AppContext.AppDatabase.DataCache.Changes = New ChangeEventArgs(AppContext.AppDatabase.CurrentFolder)
        End If

        If AppContext.AppDatabase.DataCache.Teachers Is Nothing Then
            AppContext.AppDatabase.DataCache.Teachers = New TeacherCollection(AppContext.AppDatabase.CurrentFolder, -1)
        End If

        mTeachers = AppContext.AppDatabase.DataCache.Teachers
        AppContext.AppDatabase.DataCache.Teachers.Attach(AppContext.AppDatabase.DataCache.Changes)

        TeacherSelect._teachers = mTeachers
        TeacherSelect.RefreshGrid()
    End Sub
End Class
