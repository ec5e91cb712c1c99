' Shows each student of Records in a flex grid together with their rental items, and lets the user
' add, edit or delete rentals through RentalEditDialog. Load fills the labels, sets permissions,
' subscribes to ChangeBroadcaster and builds the grid, and only then sets isLoaded so that row
' changes start being handled. Selecting a row sets CurrentRentalItem and ThisStudent, and those
' two fields decide which buttons are enabled. After a successful add or edit, the grid is rebuilt
' and the Edited delegate is told. Closing returns the last dialog result and unsubscribes the
' form.
Imports C1.Win.C1FlexGrid

Partial Class StudentRentalsForm
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Stays False until Load finishes, so the row changes caused by filling the grid do not touch
    ''' the selection or the buttons.
    ''' </summary>
    Private isLoaded As Boolean = False
    Friend Records As AppSettings
    Friend AddOnLoad As Boolean = False
    Friend ThisMark As AttendanceMark
    Friend ThisStudent As Student = Nothing
    ''' <summary>
    ''' Optional callback run with the saved rental after an add or edit returns OK.
    ''' </summary>
    Friend Edited As RentalChangedHandler

    Private CurrentRentalItem As RentalItem = Nothing
    ''' <summary>
    ''' Shared loader taken from the data cache and passed to every PaymentTransaction refresh.
    ''' </summary>
    Private typeLoader As ChangeEventArgs

    ''' <summary>
    ''' Holds the result of the last RentalEditDialog, OK by default. Closing the form returns this
    ''' value, so closing after a cancelled edit returns Cancel.
    ''' </summary>
    Private CurrentDialogResult As DialogResult = System.Windows.Forms.DialogResult.OK

    Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        DialogResult = CurrentDialogResult
        Me.Close()

    End Sub

    Private Sub C1FlexGridStudentList_RowColChange(ByVal sender As Object, ByVal e As EventArgs) Handles C1FlexGridStudentList.RowColChange

        ' Only process the row change if the form has finished loading
        If isLoaded = False Then
            Exit Sub
        End If
        ' Row 0 is the header row, and -1 means no selection. Only data rows (Row > 0) carry
        ' rental or student data.
        Dim Row As Integer = C1FlexGridStudentList.Row

        ' Update the current rental item depending
        '   on the row the user selected.
        If Row > 0 Then
            'Current Rental Item can be null.
            CurrentRentalItem = TryCast(C1FlexGridStudentList.Rows(Row).UserData, RentalItem)
            ' Student data is stored only on the ID cell of a student's first row. Rows added for
            ' that student's second and later rentals give Nothing here, so Add is disabled on
            ' those rows.
            Dim CellRange As CellRange = C1FlexGridStudentList.GetCellRange(Row, C1FlexGridStudentList.Cols(DColRentalItemID).Index)
            'ThisStudent may be null.
            ThisStudent = TryCast(CellRange.UserData, Student)
        Else
            CurrentRentalItem = Nothing
            ThisStudent = Nothing

        End If

        ' Disable or enable CRUD buttons depending on the 
        '   rental item selected
        If CurrentRentalItem Is Nothing Then

            ButtonEditRental.Enabled = False
            ButtonDeleteRental.Enabled = False
            GroupBoxNotes.Visible = False


        Else
            ' Edit and Delete are enabled only when AppContext.RememberUser is False, which
            ' matches RefreshPermissions.
            ButtonEditRental.Enabled = Not AppContext.RememberUser
            ButtonDeleteRental.Enabled = Not AppContext.RememberUser
            If CurrentRentalItem.Notes.Length > 0 Then
                GroupBoxNotes.Visible = True
                TextBoxNotes.Text = CurrentRentalItem.Notes
            Else
                GroupBoxNotes.Visible = False
            End If

        End If

        'Don't enable adding new rental item if no student is under the current line.
        If ThisStudent Is Nothing Then

            ButtonAddRental.Enabled = False

        Else
            ButtonAddRental.Enabled = Not AppContext.RememberUser


        End If


    End Sub

    Private Sub ButtonAddRental_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonAddRental.Click
        AddRentalItem()

    End Sub

    Private Sub ButtonEditRental_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonEditRental.Click
        EditRentalItem()

    End Sub

    Private Sub ButtonDeleteRental_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonDeleteRental.Click
        If CurrentRentalItem Is Nothing Then
            Exit Sub
        End If
        If MsgBox("Voulez-vous supprimer ce tarif?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' Marks the item as deleted through its IEditable interface, then SaveItem writes that
            ' state to the database before the grid is rebuilt.
            CType(CurrentRentalItem, IEditable(Of RentalItem)).Delete()
            CurrentRentalItem.SaveItem(AppContext.AppDatabase.Connection)

            RefreshStudentList()
        End If

    End Sub


    Private Sub SetDataWithCurrentStudent()

        ' Fills the parent and phone labels from Records, with phone numbers formatted by
        ' CommonHelpers.
        With Records

            LabelParent1.Text = .Parent1Name
            LabelParent2.Text = .Parent2Name
            LabelPhone1.Text = CommonHelpers.FormatPhoneNumber(.Phone1)
            LabelPhone2.Text = CommonHelpers.FormatPhoneNumber(.Phone2)

        End With

    End Sub

    'call by presentator when refreshing details datas.
    Private Sub RefreshStudentList()
        Dim Grid As C1.Win.C1FlexGrid.C1FlexGrid
        Grid = C1FlexGridStudentList
        'ugly hack to prevent action error while renewing the rows.
        Grid.Redraw = False
        'Remove all rows
        Grid.Rows.Count = 1

        ' Total count of rental items across all students, shown in LabelRentalCount.
        Dim ThisCount As Integer = 0

        ' Update student list on Grid
        For Each StudentItem As Student In Records.Students
            If StudentItem Is Nothing Then
                Continue For
            End If

            Dim Row As C1.Win.C1FlexGrid.Row = Grid.Rows.Add()

            ' The ID cell keeps the Student object as UserData. The row-change handler reads it
            ' back from there to find ThisStudent.
            Row.Item(DColRentalItemID) = StudentItem.StudentID

            Dim ThisCellRange As C1.Win.C1FlexGrid.CellRange = Grid.GetCellRange(Row.Index, Grid.Cols(DColRentalItemID).Index)

            ThisCellRange.UserData = StudentItem

            Row.Item(DColCoachNom) = StudentItem.FullName

            ' The first rental reuses the student's own row, and each later rental adds a row. For
            ' example, a student with 3 rentals gets 3 rows, and only the first shows the ID and
            ' name. A student with no rentals keeps one row with no RentalItem, so only Add can be
            ' enabled there.
            Dim RentalCount As Integer = 1
            Dim BOJ As New PaymentTransaction(AppContext.AppDatabase.Connection, StudentItem, AppContext.Codes.StudentRentals)
            BOJ.RefreshSpecificListFromLocal(typeLoader)

            ThisCount += BOJ.Count

            For Each Item As RentalItem In BOJ

                If RentalCount > 1 Then
                    Row = Grid.Rows.Add()

                End If
                Row.UserData = Item

                Dim Rental As RentalItem = Item

                Row(DColRentalSport) = Rental.Sport
                Row(DColRentalDate) = Format(Rental.RentalDate, "dd/MM/yyyy")
                Row(DColPaymentDate) = Format(Rental.PaymentDate, "dd/MM/yyyy")
                ' For example, a total of 1234.5 is shown as "$ 1,234.50".
                Row(DColRentalTotal) = Rental.Total.ToString("$ #,##0.00")

                Dim Comment As String = Rental.Notes

                If Comment.Length > 0 Then

                    ' A rental with notes gets a comment icon in its ID column, so the notes can
                    ' be spotted before the row is selected.
                    Dim CellToModify As C1.Win.C1FlexGrid.CellRange = C1FlexGridStudentList.GetCellRange(Row.Index, C1FlexGridStudentList.Cols(DColRentalItemID).Index)

                    'Sets the image to display
                    CellToModify.Image = AppContext.ImagesCache.Images.Item(CstImgComment)

                End If

                Rental = Nothing
                RentalCount += 1

            Next

        Next


        'End flex grid
        Grid.Row = -1

        Grid.Redraw = True
        'ugly hack to prevent action error while renewing the rows.
        Grid = Nothing
        Dim Lbl As String = ""
        ' Plural suffix: 0 gives "0 Items", 1 gives "1 Item" and 3 gives "3 Items".
        If ThisCount <> 1 Then
            Lbl = "s"
        End If


        LabelRentalCount.Text = ThisCount & " Item" & Lbl
    End Sub


    Private Sub AddRentalItem()

        If ThisStudent Is Nothing Then
            Exit Sub
        End If

        ' The add dialog opens only when DeleteStudentRental finds at least one active rental
        ' record for the student. Otherwise the user is shown a message instead.
        If Not DeleteStudentRental(ThisStudent) Then
            Exit Sub
        End If

        Dim SF As New RentalEditDialog
        With SF

            .AddMode = True
            .ThisStudent = ThisStudent
            .CallerForm = Me
            .ThisMark = ThisMark
            ' The result is saved even on Cancel, so ButtonClose returns whatever the dialog
            ' returned.
            CurrentDialogResult = .ShowDialog()

            If CurrentDialogResult = System.Windows.Forms.DialogResult.OK Then
                CurrentRentalItem = .CurrentRentalItem

                RefreshStudentList()

                ' Raise a change so that the list of parents is refreshed
                If Edited IsNot Nothing Then
                    Edited.Invoke(CurrentRentalItem)
                End If
            End If


        End With 'sf
        SF.Dispose()
    End Sub

    Private Sub EditRentalItem()

        If CurrentRentalItem Is Nothing Then
            Exit Sub

        End If


        Dim SF As New RentalEditDialog
        With SF

            .AddMode = False
            ' Unlike add mode, only the selected item is passed. The student, caller form and mark
            ' are not set.
            .CurrentRentalItem = CurrentRentalItem
            CurrentDialogResult = .ShowDialog()

            If CurrentDialogResult = System.Windows.Forms.DialogResult.OK Then
                CurrentRentalItem = .CurrentRentalItem

                RefreshStudentList()

                ' Raise a change so that the list of parents is refreshed
                If Edited IsNot Nothing Then
                    Edited.Invoke(CurrentRentalItem)
                End If
            End If


        End With 'sf
        SF.Dispose()
    End Sub

    Private Function DeleteStudentRental(ByVal thisStudentRoom As Student) As Boolean

        ' Loads the student's rental records from the database the first time they are needed.
        If thisStudentRoom.RentalRecords Is Nothing Then
            Dim Loaded As ReportFilter = thisStudentRoom.LoadRentalRecords(AppContext.AppDatabase.Connection, AppContext.Codes.StudentRentals, Nothing, Nothing, Nothing)
        End If

        'check if rental is on going on coach for current student.
        Dim Rentals As Integer = 0
        Dim DeletedRentals As Integer = 0
        If thisStudentRoom.RentalRecords IsNot Nothing Then
            ' Splits the records into active and deleted ones. For example, 5 records with 2
            ' active gives True. 3 records with 0 active shows "already deleted" and gives False.
            ' No records at all gives the "nothing to delete" message and False.
            Rentals = thisStudentRoom.RentalRecords.ActiveItems().Count
            DeletedRentals = thisStudentRoom.RentalRecords.Count - Rentals
        End If

        If Rentals = 0 Then
            If DeletedRentals = 0 Then
                MsgBox("Aucuns tarifs à supprimer.", MsgBoxStyle.OkOnly)
                Return False
            Else
                MsgBox("Tarif de coach déjà supprimé.", MsgBoxStyle.OkOnly)
                Return False
            End If
        Else
            Return True
        End If

    End Function

    Private Sub LoadTypeLoader()
        ' Creates the shared loader the first time it is needed. Later forms reuse the same cached
        ' instance.
        If AppContext.AppDatabase.DataCache.typeLoader Is Nothing Then
            AppContext.AppDatabase.DataCache.typeLoader = New ChangeEventArgs(AppContext.AppDatabase.Connection)
        End If
        typeLoader = AppContext.AppDatabase.DataCache.typeLoader
    End Sub

    ''' <summary>
    ''' Walks the whole control tree recursively. Any control whose Tag is a string gets that text
    ''' as its help string.
    ''' </summary>
    Private Sub SetHelpStrings(ByVal ThisControl As Control)
        If ThisControl Is Nothing Then
            Exit Sub
        End If
        If ThisControl.Tag IsNot Nothing AndAlso TypeOf ThisControl.Tag Is String Then
            HelpProvider1.SetHelpString(ThisControl, CStr(ThisControl.Tag))
        End If
        For Each ChildControl As Control In ThisControl.Controls
            SetHelpStrings(ChildControl)
        Next
    End Sub

    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        ButtonAddRental.Enabled = Not AppContext.RememberUser
        ButtonEditRental.Enabled = Not AppContext.RememberUser
        ButtonDeleteRental.Enabled = Not AppContext.RememberUser
    End Sub

    Private Sub StudentRentalsForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ChangeBroadcaster.Unsubscribe(Me)
    End Sub

    Private Sub StudentRentalsForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' The help strings and shared loader are set before Records is checked, so they are in
        ' place even when the form then aborts.
        isLoaded = False
        SetHelpStrings(Me)
        LoadTypeLoader()
        If Records Is Nothing Then
            MsgBox("Aucun compte à afficher.", MsgBoxStyle.Critical)
            ' With no Records, the form closes at once and returns Abort to its caller.
            CurrentDialogResult = System.Windows.Forms.DialogResult.Abort
            DialogResult = CurrentDialogResult
            Close()
        Else
            SetDataWithCurrentStudent()
            RefreshPermissions()
            ChangeBroadcaster.Subscribe(Me)
            RefreshStudentList()
            ' AddOnLoad starts an add immediately, but only if the caller has already set
            ' ThisStudent.
            If AddOnLoad AndAlso ThisStudent IsNot Nothing Then
                AddRentalItem()
            End If
            isLoaded = True
        End If
    End Sub

    ''' <summary>
    ''' Signature of the Edited callback, which receives the rental item that was just saved.
    ''' </summary>
    Friend Delegate Sub RentalChangedHandler(ByVal ThisRentalItemObj As RentalItem)

End Class
