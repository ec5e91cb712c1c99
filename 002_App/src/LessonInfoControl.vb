''' <summary>
''' Shows one LessonRecord. Only GroupItem and ContainerItem fill the type-specific fields; any
''' other type gets just the start time and special status.
''' </summary>
Public Class LessonInfoControl
    Implements Dialogs.IDocumentHandler

    ' I have hardcoded colors for this control and then you can just change the control colors as visualy desired.

    Public Delegate Sub StudentViewRequestedHandler()

    ''' <summary>
    ''' Carries no arguments, so a handler has to read CurrentItem to know which lesson was clicked.
    ''' </summary>
    Public Event StudentViewRequested As StudentViewRequestedHandler

#Region " Code from ControlLessonScheduleInTimeslotView "

    ' Code to re-set controls member defaults
    Friend Sub ClearFields()
        ' --- Code to re-set controls member defaults; ---
        Me.LabelLessonTitle.Text = ""
        Me.LabelStudentNumber.Text = ""
        Me.LabelInstrument.Text = ""
        ' The status colors and the view student button are not reset here, so every display path
        ' must set them itself.
        Me.LabelStatus.Text = ""
        Me.LabelStartTime.Text = ""
        Me.LabelSpecialStatus.Text = ""
        ' Hidden until RefreshLessonDataAndAppearance finds non-empty special status text.
        Me.LabelSpecialStatus.Visible = False

    End Sub

    ' Copy to clipboard
    Private Sub ButtonCopyClick(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles ButtonCopyNumberToClipboard.Click, ButtonCopyNameToClipboard.Click

        ' === Copy the selected data to the clipboard ===
        If sender Is Me.ButtonCopyNameToClipboard Then
            ' Copies whatever the label shows at the moment, including text left empty by
            ' ClearFields.
            System.Windows.Forms.Clipboard.SetDataObject(Me.LabelLessonTitle.Text)
        End If
        If sender Is Me.ButtonCopyNumberToClipboard Then
            ' For a ContainerItem this label holds the cancellation request text, so that text is
            ' what gets copied.
            System.Windows.Forms.Clipboard.SetDataObject(Me.LabelStudentNumber.Text)
        End If

    End Sub

    ''' <summary>
    ''' Refresh the internal fields with data from the lesson object
    ''' </summary>
    Private Sub RefreshLessonDataAndAppearance()

        ' Force Re-initialization of control before re-filling with values from lesson
        ClearFields()
        ' Don't go further if we aren't supposed to be showing anything
        If Me.PrivateLessonObject Is Nothing Then Exit Sub

        ' This runs outside the Try, so an exception here is not caught by the message box below.
        Me.ButtonViewEditLesson.Enabled = (PrivateLessonObject.cbbf456de273e74abaa3769159f1e2fbb IsNot Nothing AndAlso Not PrivateLessonObject.cbbf456de273e74abaa3769159f1e2fbb.c29bb15301b30350afed7848ae3f98877)

        ' -- Code for populating Editable Control Objects with data values from the lesson object ---

        Try

            ' --- Clear out and disable the special status field
            Me.LabelSpecialStatus.Text = ""
            Me.LabelSpecialStatus.Visible = False ' (it may be enabled later, but it should start our off as invisible from here forward) 

            ' --- If the lesson has either of these status indicators then show the special status field.
            If (PrivateLessonObject.c47312231c1b8c6f7125ee8a682ba6e68 And Student.SpecialStatusFlagEnum.NeedsAttention) = Student.SpecialStatusFlagEnum.NeedsAttention Then
                Me.LabelSpecialStatus.Text = My.Resources.cf102174a05490d6dc48c103019cc3a95
            End If
            If PrivateLessonObject.c5129f340ede88acea76abdf46adeec76 = True Then
                ' This is assigned after the NeedsAttention text, so when both conditions hold,
                ' this text is shown.
                Me.LabelSpecialStatus.Text = My.Resources.c2962f7d6abe9551d856ef4068cd6a928
            End If
            ' if there is a special status to show then show it.
            If Me.LabelSpecialStatus.Text.Length > 0 Then Me.LabelSpecialStatus.Visible = True

            ' --- Set Common Read-only fields ---:
            ' Start time
            Me.LabelStartTime.Text = CType(PrivateLessonObject, ScheduleItem).c2c90fc0fcd2692b5219f87ba61ce11da.ToShortTimeString

            ' This clearly limits what we can use this control for. It will only work 
            ' with the two listed classes here.

            If TypeOf PrivateLessonObject Is GroupItem Then
                ' Object is a group lesson object
                ' Code here should set objects only for a Group Lesson Object
                Dim loclessonobj As GroupItem = _
                    CType(PrivateLessonObject, GroupItem)

                ' When this is Nothing, the title and number keep the empty text set by
                ' ClearFields.
                If loclessonobj.c6193248ce8c869a92e62f5c34b408094 IsNot Nothing Then
                    ' --- Set Fixed Control Fields ---:
                    Me.LabelLessonTitle.Text = loclessonobj.c6193248ce8c869a92e62f5c34b408094.c75664a4355d424e165a70adc278a5719
                    ' Do we have a student to show in this case?
                    If loclessonobj.c6193248ce8c869a92e62f5c34b408094.c73c8cf1d085d263d379a8f6ecb6401c8 IsNot Nothing Then
                        ' The formatted number is what the copy button copies, not the raw value.
                        Me.LabelStudentNumber.Text = CommonHelpers.FormatPhoneNumber(loclessonobj.c6193248ce8c869a92e62f5c34b408094.c73c8cf1d085d263d379a8f6ecb6401c8.c876d60cf146e67349442ed711887995c)
                    End If
                End If
                ' --- set Editable control properties to value in Group Lesson; ---
                Me.LabelStatus.Text = loclessonobj.ccc520ba2e46c02f2b9da2fd1f971f7c9(Nothing)
                ' We use Light colors to dark colors to indicate active to inactive and back. 
                If loclessonobj.Status(Nothing) = AttendanceStatus.AttendanceStatusEnum.Unknown Then
                    ' Set back color of control pieces.
                    Me.LabelStatus.BackColor = Color.LimeGreen
                    ' Both colors are set on each branch because ClearFields does not restore
                    ' them, and the last lesson's colors would otherwise remain.
                    Me.LabelStatus.ForeColor = Color.Black
                Else
                    ' Set the back color to light color for black text to show that control is active
                    Me.LabelStatus.BackColor = Color.White
                    Me.LabelStatus.ForeColor = Color.Red
                End If

                ' This is read twice, so the second call must return the same object that was
                ' tested here.
                If loclessonobj.cbeba45cc9a6806c84cb9123062cd5749(Nothing) IsNot Nothing Then
                    Me.LabelInstrument.Text = loclessonobj.cbeba45cc9a6806c84cb9123062cd5749(Nothing).ceee67898e46ac0d0a8a8b0610ede9cd6
                End If
                Me.ButtonViewStudent.Text = My.Resources.c6180a680a9d2d4bea4c26250c42635cf
                ' The ContainerItem branch never sets Enabled, so it keeps its current state.
                Me.ButtonViewStudent.Enabled = True

                Me.LabelTitle.Text = My.Resources.c9f8d7b20579d874870fa41ed15da1901
                ' Set the background color to indicate status.
                If loclessonobj.cc55eb0d506ce636ad8595395f9d78ff2 = True Then
                    Me.LabelTitle.Text = My.Resources.c2962f7d6abe9551d856ef4068cd6a928
                    Me.LabelTitle.BackColor = AppContext.cf3004856e56e38bb02440752315609b7
                Else
                    Me.LabelTitle.Text = My.Resources.c9f8d7b20579d874870fa41ed15da1901
                    Me.LabelTitle.BackColor = AppContext.c096431014134a118f047ce4d5785a546
                End If


            ElseIf TypeOf PrivateLessonObject Is ContainerItem Then
                ' Object is a private lessen object and requires some different bindings
                Dim loclessonobj As ContainerItem = _
                    CType(PrivateLessonObject, ContainerItem)
                ' --- Set Fixed Control Fields ---:
                Me.LabelLessonTitle.Text = loclessonobj.c7c1781401f8e3706b62eaa37e8a9fcd5
                Me.LabelInstrument.Text = My.Resources.c1e7f8269a2ef9abb9ca8a9b0bf0e0833
                ' A container gets fixed resource text for the instrument and button instead of
                ' lesson data.
                Me.ButtonViewStudent.Text = My.Resources.c26f82c07bda9285b8e4ed67be72cb182
                ' --- set Editable control properties to value in private lesson; ---
                Me.LabelStatus.Text = loclessonobj.ccc520ba2e46c02f2b9da2fd1f971f7c9(Nothing)
                If loclessonobj.Status(Nothing) = AttendanceStatus.AttendanceStatusEnum.Unknown Then
                    ' Set back color of control pieces.
                    Me.LabelStatus.BackColor = Color.LimeGreen
                    Me.LabelStatus.ForeColor = Color.Black
                Else
                    Me.LabelStatus.BackColor = Color.White
                    Me.LabelStatus.ForeColor = Color.Red
                End If

                ' --- Set Special Status fields ---:
                If loclessonobj.cc55eb0d506ce636ad8595395f9d78ff2 = True Then
                    Me.LabelTitle.Text = My.Resources.ca069b030ee64723a78b148cb35ff09dc
                    Me.LabelTitle.BackColor = System.Drawing.Color.LightGreen
                Else
                    Me.LabelTitle.Text = My.Resources.c9f8d7b20579d874870fa41ed15da1901
                    Me.LabelTitle.BackColor = System.Drawing.Color.Cornsilk
                End If
                ' --- Cancelation Request ---:
                If loclessonobj.c7fded243f4e0ad759c97c1b62cd65ec4 IsNot Nothing Then
                    Dim s As String = "s"
                    ' Any count other than one appends s. For example, 2 gives "2", then the
                    ' resource text, then "s".
                    If loclessonobj.c7fded243f4e0ad759c97c1b62cd65ec4.Count = 1 Then s = ""
                    Me.LabelStudentNumber.Text = loclessonobj.c7fded243f4e0ad759c97c1b62cd65ec4.Count.ToString & My.Resources.c3c014e05c9fbfd32aa3bd43455ca10dd & s
                Else
                    Me.LabelStudentNumber.Text = My.Resources.c2ebed095b5ed3da60a4330af687a4764
                End If
            End If

        Catch ex As Exception

            ' Exceptions are shown to the user and not rethrown. Fields filled before the failure
            ' stay set, and the rest stay cleared.
            Dim result As MsgBoxResult = MsgBox(ex.Message)
            Exit Sub

        End Try

    End Sub

    ' --- Handle the View Student Event --- 
    Private Sub ViewStudent(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonViewStudent.Click
        ' The host screen decides what to show.
        RaiseEvent StudentViewRequested()
    End Sub

    ' --- Open the family payment manager for the lesson's student. 
    Friend Sub OpenFamilyPaymentManager()
        ' Requires CurrentItem to have been set to a ScheduleItem.
        Dialogs.ShowPrompt(CType(PrivateLessonObject, ScheduleItem).c6193248ce8c869a92e62f5c34b408094, False)
    End Sub

#Region " Add payment support to a student, get payment form set up and run "

    ''' <summary>
    ''' Opens BillingForm modally. It returns without any message when either nested member is
    ''' Nothing or the current user lacks ManagePaymentsBilling.
    ''' </summary>
    Friend Sub EditLesson()
        ' === check for presence of student object ===
        If CType(PrivateLessonObject, ScheduleItem).c6193248ce8c869a92e62f5c34b408094 Is Nothing Then Exit Sub
        If CType(PrivateLessonObject, ScheduleItem).c6193248ce8c869a92e62f5c34b408094.c73c8cf1d085d263d379a8f6ecb6401c8 Is Nothing Then Exit Sub

        ' === Test if user authorized for this function ===
        If Not AccessChecker.cfdc1d1596d25f6db0d45de182bdeb3a1(AppContext.CurrentUser3, AccessChecker.AccessRight.ManagePaymentsBilling) Then Exit Sub

        ' Copy student data from lesson to form
        Dim formToShow As New BillingForm
        ' Passes the nested member that was checked above, so both checks must stay ahead of this
        ' line.
        formToShow.Settings = CType(PrivateLessonObject, ScheduleItem).c6193248ce8c869a92e62f5c34b408094.c73c8cf1d085d263d379a8f6ecb6401c8
        Dim resultToUse = formToShow.ShowDialog(Me)

    End Sub

    ' --- Event for Private methods ---
    ' --- Handle click event  --- 
    Private Sub AddPayments_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonFamilyPaymentManager.Click
        ' The family payment button goes through EditLesson, so it gets the billing rights check.
        EditLesson()
    End Sub

#End Region

#End Region

#Region " add ShowStudentInfo method "

    ' --- Handle the show item details --- 
    Private Sub RolloverDisplayShownItem_ShowStudentInfo(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonViewHistory.Click

        ' --- verify student object before trying to view it.
        If CType(PrivateLessonObject, ScheduleItem).c6193248ce8c869a92e62f5c34b408094 Is Nothing Then Exit Sub
        ' Both levels are checked because the nested member is dereferenced below.
        If CType(PrivateLessonObject, ScheduleItem).c6193248ce8c869a92e62f5c34b408094.c73c8cf1d085d263d379a8f6ecb6401c8 Is Nothing Then Exit Sub

        ' --- Create and show a window for student info
        Dim formToShow As New LessonInfoForm
        formToShow.InitialStudent = CType(PrivateLessonObject, ScheduleItem).c6193248ce8c869a92e62f5c34b408094
        formToShow.StudentSource = CType(PrivateLessonObject, ScheduleItem).c6193248ce8c869a92e62f5c34b408094.c73c8cf1d085d263d379a8f6ecb6401c8
        Dim resultToUse = formToShow.ShowDialog(Me)

    End Sub

#End Region

#Region " add support for binding object "

    ' --- Private of the class ---
    ' --- Lesson object in this feild ---
    Private PrivateLessonObject As LessonRecord

    ' --- set and get the lesson we are going to show. ---
    Friend Property CurrentItem() As LessonRecord
        Set(ByVal value As LessonRecord)
            ' Nothing is ignored, so the previous lesson stays displayed. This property cannot
            ' clear the control.
            If value Is Nothing Then Exit Property

            ' --- set our internal object to the new object ---
            PrivateLessonObject = value

            ' --- Refreshes Control field data ---
            RefreshLessonDataAndAppearance()
        End Set

        Get
            Return PrivateLessonObject
        End Get
    End Property

#End Region

    ' --- Document handler members ---
    Public Sub Save(ByVal target As Student) Implements Dialogs.IDocumentHandler.Save
    End Sub

    ''' <summary>
    ''' Shadows is required because UserControl already has a Load event. The handler below still
    ''' binds to that base event.
    ''' </summary>
    Public Shadows Sub Load(ByVal target As Student) Implements Dialogs.IDocumentHandler.Load
    End Sub

    ' -- standard code to link the control to the global listing of 
    ' open forms.

    ' --- remove control from global open forms ---
    Private Sub ControlClosed(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.Disposed
        ' Pairs with RegisterForm on Load. Both must stay, or the registry keeps or misses this
        ' control.
        PageRegistry.UnregisterForm(Me)
    End Sub


    ' --- add control to global open forms ---
    Private Sub ControlLoaded(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load fires once, when the control is first shown, so registration happens once.
        PageRegistry.RegisterForm(Me)
    End Sub

End Class
