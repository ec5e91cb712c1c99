''' <summary>
''' Shows one selected availability slot in labels: teacher, main instrument, start and finish times
''' (HH:mm) and a lesson count. Callers set SelectionKey and _selectedSpot, then call
''' RefreshDisplay. Load registers the control with TeacherEditForm and Disposed unregisters it.
''' </summary>
Public Class LessonSlotControl
    Implements Dialogs.IPromptHandler
    
    ''' <summary>
    ''' Passed to AvailabilityLessonCount on each refresh, so set it before calling RefreshDisplay.
    ''' </summary>
    Friend SelectionKey As String
    Friend _selectedSpot As IExclusion
#Region "Form"
    Friend Sub ClearDisplay()
        TeacherLabel.Text = ""
        StartTimeLabel.Text = ""
        FinishTimeLabel.Text = ""
        MainInstrumentLabel.Text = ""
        LessonCountLabel.Text = ""
    End Sub
    Friend Sub RefreshDisplay()
        ' Clearing first means a Nothing spot or missing SpotDetails leaves those labels empty
        ' rather than stale.
        ClearDisplay()

        If _selectedSpot Is Nothing Then Exit Sub
        With _selectedSpot
            If Not .SpotDetails Is Nothing Then
                TeacherLabel.Text = .SpotDetails.Teacher
                MainInstrumentLabel.Text = .SpotDetails.MainInstrumentName()
            End If
            StartTimeLabel.Text = Format(.AvaibaleStartTime, "HH:mm")
            FinishTimeLabel.Text = Format(.AvaibaleFinishTime, "HH:mm")
            Dim LessonCount As Integer = .AvailabilityLessonCount(SelectionKey)
            ' A count of 3 shows "3" on green; zero or negative shows "BOS" on light yellow.
            If LessonCount > 0 Then
                LessonCountLabel.Text = LessonCount.ToString
                LessonCountLabel.BackColor = Color.LimeGreen
            Else
                LessonCountLabel.Text = "BOS"
                LessonCountLabel.BackColor = Color.LightYellow
            End If
        End With
    End Sub



    Private Sub LessonSlotControl_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        TeacherEditForm.UnregisterOpenForm(Me)
    End Sub


    Private Sub LessonSlotControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        TeacherEditForm.RegisterOpenForm(Me)
        ClearDisplay()
    End Sub

#End Region

    Public Sub Prompt(ByVal selectedTeacher As Teacher, ByVal firstOption As Boolean, ByVal secondOption As Boolean) Implements Dialogs.IPromptHandler.Prompt

    End Sub
End Class
