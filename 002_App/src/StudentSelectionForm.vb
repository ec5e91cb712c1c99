' Lists the students of a schedule item in a grid and opens a family payment or family profile
' dialog for the student in the selected row. The caller must set _dataSource before the form
' loads. Load then checks it, caches the current term, fills the grid, sets the buttons and
' subscribes to ChangeBroadcaster, and closing unsubscribes. The selected student is stored in
' theSelRowStudent by the row-change handler and read by the button and double-click handlers.
Option Strict Off
Option Explicit On 
Imports C1.Win.C1FlexGrid
Public Class StudentSelectionForm
  Implements ChangeBroadcaster.ISubscriber

#Region " Constructor-code required by Windows Form Designer "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "Global Variables"

    ''' <summary>
    ''' Set by the caller before showing the form; Load throws unless it is a ContainerItem or an
    ''' Assignment2.
    ''' </summary>
    Friend _dataSource As ScheduleItem
    ''' <summary>
    ''' Assigned only when the grid reports a row index of zero or more; the launch handlers read it
    ''' instead of querying the grid.
    ''' </summary>
    Private theSelRowStudent As Student = Nothing
    ''' <summary>
    ''' Filled from the data cache by SetAllGrades during Load.
    ''' </summary>
    Private mCurrentTerm As AttendanceService
    Private mLastChange As ChangeEventArgs
    Private mIsLoaded As Boolean = False

#End Region

#Region "Common Functions"

    Private Sub ButtonClose_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub ButtonLaunchFamilyPaymentMgr_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LaunchPaymentButton.Click
        ' With no student stored, the click only disables both launch buttons.
        If theSelRowStudent Is Nothing Then ' No row is selected
            LaunchPaymentButton.Enabled = False
            LaunchProfileButton.Enabled = False
        Else
            LaunchFamilyPaymentMgr(theSelRowStudent)
        End If
    End Sub
    Private Sub ButtonLaunchFamilyProfile_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LaunchProfileButton.Click
        If theSelRowStudent Is Nothing Then ' No row is selected
            LaunchPaymentButton.Enabled = False
            LaunchProfileButton.Enabled = False
        Else
            LaunchFamilyProfileFor(theSelRowStudent)
        End If
    End Sub
    ''' <summary>
    ''' Double-click takes the payment path, so it still passes the Read check inside
    ''' LaunchFamilyPaymentMgr even though the button state is not consulted.
    ''' </summary>
    Private Sub C1FlexGridSelectedStudentsList_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SelectedStudentsGrid.DoubleClick
        If theSelRowStudent Is Nothing Then ' No row is selected
            LaunchPaymentButton.Enabled = False
            LaunchProfileButton.Enabled = False
        Else
            LaunchFamilyPaymentMgr(theSelRowStudent)
        End If
    End Sub
    Private Sub C1FlexGridSelectedStudentsList_RowColChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SelectedStudentsGrid.RowColChange
        Dim theSelRowIndex As Integer
        theSelRowIndex = SelectedStudentsGrid.Row
        ' The grid reports -1 when no row is selected, as FillGrid sets before choosing row 0.
        If theSelRowIndex < 0 Then ' No row is selected
            LaunchPaymentButton.Enabled = False
            LaunchProfileButton.Enabled = False
        Else
            ' UserData holds the Student that FillGrid attached, so TryCast maps the row back to
            ' its student.
            theSelRowStudent = TryCast(SelectedStudentsGrid.Rows(theSelRowIndex).UserData, Student)
            ' The payment button also needs Read access, while the profile button needs only a
            ' student.
            LaunchPaymentButton.Enabled = Not theSelRowStudent Is Nothing AndAlso AccessChecker.CanLaunch(AppContext.CurrentUser, AccessChecker.AccessRight.Read)
            LaunchProfileButton.Enabled = Not theSelRowStudent Is Nothing
        End If
    End Sub

    Private Sub FillGrid()
        ' Clearing first keeps a repeated fill from duplicating rows.
        SelectedStudentsGrid.Rows.Count = 0

        ' Both source types are filtered the same way; only the list's element type differs.
        If TypeOf _dataSource Is Assignment2 Then
            Dim mTheStudents As Assignment2

            mTheStudents = _dataSource

            If mTheStudents.StudentList Is Nothing Then Exit Sub

            ' Entries that are Nothing, deleted, historical or lacking a student are skipped, so a
            ' list of 5 entries with one deleted and one historical gives 3 rows.
            For Each myChild As ChildItem In mTheStudents.StudentList
                If myChild Is Nothing Then Continue For
                If DirectCast(myChild, IEditable(Of ChildItem)).IsDeleted = True Then Continue For
                If myChild.IsHistorical = True Then Continue For

                Dim myStudent As Student
                myStudent = myChild.Student
                If myStudent Is Nothing Then Continue For

                Dim row1 As C1.Win.C1FlexGrid.Row
                ' Row text is five spaces followed by the cached reversed full name.
                row1 = SelectedStudentsGrid.AddItem(
                                              "" _
                                              & "     " _
                                              & myStudent.cache_FullNameReverse _
                                              )
                'Set the data associated with the item
                row1.UserData = myStudent

            Next myChild
        Else
            If TypeOf _dataSource Is ContainerItem Then
                Dim mTheStudentsBySection As ContainerItem

                mTheStudentsBySection = _dataSource

                If mTheStudentsBySection.StudentList Is Nothing Then Exit Sub

                For Each myAssignment As Assignment In mTheStudentsBySection.StudentList
                    If myAssignment Is Nothing Then Continue For
                    If DirectCast(myAssignment, IEditable(Of Assignment)).IsDeleted = True Then Continue For
                    If myAssignment.IsHistorical = True Then Continue For

                    Dim myStudent As Student
                    myStudent = myAssignment.Student
                    If myStudent Is Nothing Then Continue For

                    Dim row1 As C1.Win.C1FlexGrid.Row
                    row1 = SelectedStudentsGrid.AddItem(
                                                  "" _
                                                  & "     " _
                                                  & myStudent.cache_FullNameReverse _
                                                  )
                    'Set the data associated with the item
                    row1.UserData = myStudent

                Next myAssignment
            End If
        End If
        ' Moving to -1 and then to 0 changes the selection, so the first student becomes selected;
        ' an empty grid stays at -1.
        SelectedStudentsGrid.Row = -1
        'Automatically select default row so button can be used by default
        If SelectedStudentsGrid.Rows.Count > 0 Then
            SelectedStudentsGrid.Row = 0
        End If
    End Sub

    Private Sub LaunchFamilyProfileFor(ByVal theSelRowStudent As Student)

        If theSelRowStudent Is Nothing Then Exit Sub
        Dim theFamilyProfileView As EntryForm
        ' Without a family there is nothing to open.
        If theSelRowStudent.Family Is Nothing Then Exit Sub

        theFamilyProfileView = New EntryForm
        theFamilyProfileView.SelectedLesson = theSelRowStudent.Family
        ' ShowDialog blocks until the dialog closes, and a modal form is not disposed on close,
        ' hence the explicit Dispose.
        Dim dr As DialogResult = theFamilyProfileView.ShowDialog()
        theFamilyProfileView.Dispose()

    End Sub

    Private Sub LaunchFamilyPaymentMgr(ByVal theSelRowStudent As Student)
        'Launch the family payments
        Dim theFamilyPaymentView As BillingForm

        ' The Read check is repeated here because double-click reaches this method without going
        ' through the button's enabled state.
        If AccessChecker.CanLaunch(AppContext.CurrentUser, AccessChecker.AccessRight.Read) = False Then Exit Sub

        If theSelRowStudent Is Nothing Then Exit Sub
        If theSelRowStudent.Family Is Nothing Then Exit Sub

        theFamilyPaymentView = New BillingForm
        ' The dialog is given the student's family before it is shown.
        theFamilyPaymentView.Settings = theSelRowStudent.Family
        theFamilyPaymentView.ShowDialog()
        theFamilyPaymentView.Dispose()

    End Sub

#End Region

    Private Sub SetAllGrades()
        mCurrentTerm = AppContext.AppDatabase.DataCache.CurrentTerm
    End Sub

    ''' <summary>
    ''' Called by ChangeBroadcaster while the form is subscribed, and it updates only the payment
    ''' button.
    ''' </summary>
    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        LaunchPaymentButton.Enabled = AccessChecker.CanLaunch(AppContext.CurrentUser, AccessChecker.AccessRight.Read)
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively, and each control whose Tag is a String gets it as its
    ''' help text.
    ''' </summary>
    Private Sub InitializeLabels(ByVal root As Control)
        'Make sure Tags(holds the HelpStrings of the help Provider )are initialized
        If root Is Nothing Then Exit Sub
        If Not root.Tag Is Nothing AndAlso TypeOf root.Tag Is String Then
            HelpProvider.SetHelpString(root, root.Tag)
        End If
        Dim CurrenntCntrl As Control
        For Each CurrenntCntrl In root.Controls
            InitializeLabels(CurrenntCntrl)
        Next CurrenntCntrl
    End Sub

    Private Sub Graduation_Profile_FormClosing(ByVal eventsender As System.Object, ByVal eventargs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Unsubscribing here stops the broadcaster from calling RefreshPermissions on a form that has
        ' closed.
        ChangeBroadcaster.Unsubscribe(Me)
    End Sub

    Private Sub Graduation_Profile_Load(ByVal eventsender As System.Object, ByVal eventargs As System.EventArgs) Handles MyBase.Load
        InitializeLabels(Me)
        ' The check passes only for a non-null ContainerItem or Assignment2, so for example a
        ' plain ScheduleItem stops the load with an exception before anything is filled.
        If _dataSource Is Nothing OrElse ((Not TypeOf _dataSource Is ContainerItem) And (Not TypeOf _dataSource Is Assignment2)) Then Throw New Exception("Missing the list of students")

        SetAllGrades()

        FillGrid()
        ' This comes after FillGrid, which selects the first row and sets the buttons from
        ' the selection.
        LaunchPaymentButton.Enabled = AccessChecker.CanLaunch(AppContext.CurrentUser, AccessChecker.AccessRight.Read)
        RefreshPermissions()
        ' Subscribing last means RefreshPermissions cannot run before the grid and buttons are set up.
        ChangeBroadcaster.Subscribe(Me)
        ' Marks the load sequence as finished.
        mIsLoaded = True
    End Sub
End Class
