' A dialog that shows one lesson's studio, start and finish times and lesson count, and lets the
' user move the lesson to another teacher. The caller sets _lesson and _teacherFilter, and
' optionally _studio, before the form loads. Save asks the user to confirm, then
' ApplyTeacherChange writes the change to the database. It then reloads the lesson, updates the
' matching cached cells and closes the form.
#Region " Imports "

Imports JasperLayer

#End Region

Partial Public Class LessonEditForm

#Region " Class Level Variables "

	''' <summary>
	''' Load throws if _lesson is Nothing. If _studio is Nothing, the studio label keeps its
	''' designer text.
	''' </summary>
	Friend _lesson As IExclusion
    Friend _teacherFilter As TeacherCollection
	Friend _studio As Category
	''' <summary>
	''' When this is True, the Activated handler closes the form as soon as it gains focus.
	''' </summary>
	Private _closeOnActivate As Boolean = False

#End Region

    Public Sub New()

        InitializeComponent()

    End Sub

#Region " Form Load Procedures "

	Private Sub ApplyTeacherChange()

		With _lesson

			Dim selectedTeacher As Teacher = TeacherPickerControl.SelectedTeacher

			' With no teacher picked, nothing happens and the form stays open.
			If selectedTeacher Is Nothing Then

			Else

				Dim previousTeacher As Teacher = .Teacher
				' Set once ChangeTeacher returns. An error after that point, in Reload or the
				' cache loop, leaves the new teacher on _lesson instead of restoring the old one.
				Dim teacherSaved As Boolean = False
				.Teacher = selectedTeacher

				Try

					Dim result As Integer = DetailBinder.ChangeTeacher(AppContext.AppDatabase.Connection, _
					   .Teacher.Id, .Id, _
					   .Day, .StudioId, .StartSlot, _
					   .FinishSlot)

					teacherSaved = True

					.Reload(AppContext.AppDatabase.Connection)

					If Not AppContext.AppDatabase.DataCache.Lessons Is Nothing Then

						For Each cell As ResultRecord In _
						 AppContext.AppDatabase.DataCache.Lessons

							If cell.Day <> .Day Then Continue For

							If cell.StudioId <> .StudioId Then Continue For

							' Only cached cells on the same day and studio whose slots fall inside
							' the lesson's range are updated. For a lesson at slots 4 to 8, a cell
							' at 5 to 7 changes, but a cell at 3 to 6 is skipped.
							If cell.StartSlot < .StartSlot Then Continue For

							If cell.FinishSlot > .FinishSlot Then Continue For

							cell.Teacher = selectedTeacher

						Next

					End If

					Dim msgResult As MsgBoxResult = _
					 MsgBox(StringTable.GetString(232436), MsgBoxStyle.OkOnly)

				Catch ex As Exception

					If Not teacherSaved Then .Teacher = previousTeacher

					Dim errorResult As MsgBoxResult = _
					 MsgBox(StringTable.GetString(232656) & ex.Message, MsgBoxStyle.OkOnly)

				End Try

				' Reached on both success and failure, so the dialog closes either way.
				Me.Close()

			End If

		End With

	End Sub

#End Region

#Region " Form Click Procedures "

    Private Sub ButtonSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSave.Click

		If TeacherPickerControl.SelectedTeacher Is Nothing Then

            Dim warnResult As MsgBoxResult = _
             MsgBox(StringTable.GetString(232804), MsgBoxStyle.Critical)

		ElseIf _lesson.Teacher Is Nothing Then

            ' The confirmation text needs the current teacher's name.
            Throw New Exception(StringTable.GetString(232881))

        Else

            If MsgBox(StringTable.GetString(232940) & _lesson.Teacher.Name & _
             StringTable.GetString(233017) & TeacherPickerControl.SelectedTeacher.Name & _
             StringTable.GetString(3427), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

			ApplyTeacherChange()

		End If

	End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

#End Region

#Region " Utility Procedures "

	Private Sub ShowLessonDetails()

		With _lesson

			If Not .Teacher Is Nothing Then _
			 LabelTeacher.Text = .Teacher.Name

			If Not _studio Is Nothing Then _
			 LabelStudioValue.Text = _studio.Name

            LabelStartTimeValue.Text = CommonHelpers.SlotToTimeString(.StartSlot, False)	'Start Time
            LabelFinishTimeValue.Text = CommonHelpers.SlotToTimeString(.FinishSlot, False)	'Finish Time

            LabelLessonCount.Text = (.GetLessonCount(AppContext.AppDatabase.Connection)).ToString

		End With

	End Sub

    Private Sub SetHelpStrings(ByVal ctl As Control)

        If ctl Is Nothing Then Exit Sub

        ' Help text comes from each control's Tag, and child controls are walked recursively.
        If (Not ctl.Tag Is Nothing) AndAlso (TypeOf (ctl.Tag) Is String) Then _
        HelpProvider.SetHelpString(ctl, CType(ctl.Tag, String))

        For Each ucControl As Control In ctl.Controls
            SetHelpStrings(ucControl)
        Next
    End Sub

#End Region

#Region " Form Events "

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated
        If _closeOnActivate Then Me.Close()
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        If _lesson Is Nothing Then Throw New Exception(StringTable.GetString(233038))

        SetHelpStrings(Me)

		ShowLessonDetails()

        ' The picker offers only active teachers.
        TeacherPickerControl._teachers = _teacherFilter.FilterByStatus(Teacher.TeacherStatus.Active)

		TeacherPickerControl.RefreshGrid()

	End Sub

#End Region

End Class
