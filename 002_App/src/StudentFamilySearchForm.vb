' Shows students and their families in one editable grid, with one row per student and that
' student's family fields repeated beside it. On load it fetches the families from the current
' term's store, builds the column groups and the two header rows, and fills one row per student,
' family by family. Typed edits and pastes both go through UpdateRecord, which writes the cell
' into the row's Student or its Account, saves both when the record is complete, and then
' refreshes the colors and the sibling rows of the family. Each data row keeps its Student in
' UserData, and the family is reached through Student.Family, so family-wide work scans the rows
' and compares Family references. The pending-new-row flag and isLoaded, which mutes RowColChange
' during rebuilds, together decide which buttons are enabled.
Partial Public Class StudentFamilySearchForm
    Implements ChangeBroadcaster.ISubscriber

#Region "Variables"
    'This variable will denote the color of the main data row.
    Dim _mainRowColor As System.Drawing.Color = System.Drawing.Color.Beige
    Dim _alternateRowColor As System.Drawing.Color = System.Drawing.Color.GhostWhite

    ''' <summary>
    ''' False while the grid is being built or recolored. RowColChange returns at once while it is
    ''' False, so button state is only recomputed once the rows are settled.
    ''' </summary>
    Dim isLoaded As Boolean = False

    ''' <summary>
    ''' Families read from the store. LoadGrid builds its rows from them, and CheckDeleteStudent
    ''' searches them for duplicates when none is found among the grid rows. If this is Nothing,
    ''' LoadGrid leaves only the header rows.
    ''' </summary>
    Friend _originalFamilies As ChangedFamilies
    ''' <summary>
    ''' The current term's store. LoadGrid joins families against it, and a new student is added to
    ''' it once that student is complete and saved.
    ''' </summary>
    Friend _familyRepository As PageStore

    ''' <summary>
    ''' Column groups collected in InitializeGridColumns. They give each group its header caption
    ''' and style, and RefreshRowColors uses them to shade cells per family. Every loop over them
    ''' skips entries that are not Column objects.
    ''' </summary>
    Private _studentColumns As System.Collections.ArrayList
    Private _familyColumns As System.Collections.ArrayList
    Private _familyDetailColumns As System.Collections.ArrayList
    Private _familyNoteColumns As System.Collections.ArrayList

    ''' <summary>
    ''' Put in front of phone-like values that normalize to exactly 7 characters. It stays empty
    ''' when the user has no default, so those values are then stored unprefixed.
    ''' </summary>
    Dim _defaultAreaCode As String = ""
    ''' <summary>
    ''' Copied into each Account created by AttachNewFamily.
    ''' </summary>
    Private _defaultFamilyUrlPage As String = ""
    ''' <summary>
    ''' True from the moment AddNewStudentRow or AddFamilyMember creates an unsaved student until
    ''' that student is saved complete in UpdateRecord or is deleted. While it is set, BeforeAddRow
    ''' cancels further grid additions and the add and delete buttons stay disabled.
    ''' </summary>
    Dim _isEditingNewRow As Boolean = False
#End Region

#Region "Initialization Code"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

#Region "Partial Responsibilities"
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Must run before LoadGrid, which resets the grid to the two fixed rows created here. The user
    ''' defaults are read first because later edits and new families rely on them.
    ''' </summary>
    Private Sub InitializeGridColumns()
        If AppContext.CurrentUser2 IsNot Nothing Then
            If AppContext.CurrentUser2.Defaults.AreaCode IsNot Nothing Then
                _defaultAreaCode = AppContext.CurrentUser2.Defaults.AreaCode.Value
            End If
            If AppContext.CurrentUser2.Defaults.FamilyUrlPage IsNot Nothing Then
                _defaultFamilyUrlPage = AppContext.CurrentUser2.Defaults.FamilyUrlPage.Value
            End If
        End If

        With StudentFamilyGrid

            'add the columns to the student list.
            _studentColumns = New ArrayList
            _studentColumns.Add(.Cols("LastName"))
            _studentColumns.Add(.Cols("FirstName"))
            _studentColumns.Add(.Cols("DateofBirth"))
            _studentColumns.Add(.Cols("GenderLetter"))
            _studentColumns.Add(.Cols("OldJuniorLounge"))
            _studentColumns.Add(.Cols("NewImmunizationsDate"))

            'add the family columns that go in the student list
            _familyColumns = New ArrayList
            _familyColumns.Add(.Cols(ResourceStrings.GetString(92561)))
            _familyColumns.Add(.Cols(ResourceStrings.GetString(124136)))
            _familyColumns.Add(.Cols("HomeAddress2"))
            _familyColumns.Add(.Cols("TelephoneNumber"))
            _familyColumns.Add(.Cols("AlternateTelephone"))
            _familyColumns.Add(.Cols("FamilyurlPage"))
            _familyColumns.Add(.Cols("Email"))
            _familyColumns.Add(.Cols("EmergencyTelephoneNumber2"))
            _familyColumns.Add(.Cols("OtherRelationship2"))

            'these are the columns for the family details
            _familyDetailColumns = New ArrayList
            _familyDetailColumns.Add(.Cols("Shepherd"))
            _familyDetailColumns.Add(.Cols("Checkout"))
            _familyDetailColumns.Add(.Cols("CheckIn"))
            _familyDetailColumns.Add(.Cols("FamilyAnniversary"))
            _familyDetailColumns.Add(.Cols("DietRestriction"))
            _familyDetailColumns.Add(.Cols("NursingConditon"))

            'these are the columns for family life
            _familyNoteColumns = New ArrayList
            _familyNoteColumns.Add(.Cols("AllergyNotes"))
            _familyNoteColumns.Add(.Cols("Notes"))
            _familyNoteColumns.Add(.Cols("LifeNotes"))
            _familyNoteColumns.Add(.Cols(ResourceStrings.GetString(124395)))
            _familyNoteColumns.Add(.Cols("LifeColor"))
            _familyNoteColumns.Add(.Cols("DietColor"))

            Dim orow As C1.Win.C1FlexGrid.Row

            ' Inserts a caption row above the existing header and freezes both rows. Setting Count
            ' to 2 drops every data row. AllowMerging lets neighbouring cells in this row that
            ' carry the same group caption show as a single group title.
            orow = .Rows.Insert(0)
            orow.AllowMerging = True

            'mark the columns that we are setting colors.
            .Rows.Fixed = 2
            .Rows.Count = 2

            'Set the colors for the different fields.
            For Each ocol As Object In _studentColumns
                Dim oRowcol As C1.Win.C1FlexGrid.Column = TryCast(ocol, C1.Win.C1FlexGrid.Column)
                If oRowcol Is Nothing Then Continue For
                Dim ostyle As C1.Win.C1FlexGrid.CellStyle = .Styles("FieldMissingValue")
                ' LastName and FirstName keep their own colors. The other student columns take the
                ' FieldMissingValue colors, and all student columns take its font.
                If Not oRowcol Is .Cols("LastName") And Not oRowcol Is .Cols("FirstName") Then
                    oRowcol.Style.BackColor = ostyle.BackColor
                    oRowcol.Style.ForeColor = ostyle.ForeColor
                End If
                oRowcol.Style.Font = ostyle.Font

                ' Every column of a group gets the same caption, which lets the merged caption row
                ' read as one heading per group.
                orow.Item(oRowcol.Index) = ResourceStrings.GetString(124459)
            Next
            For Each ocol As Object In _familyColumns
                Dim oRowcol As C1.Win.C1FlexGrid.Column = TryCast(ocol, C1.Win.C1FlexGrid.Column)
                If oRowcol Is Nothing Then Continue For
                Dim ostyle As C1.Win.C1FlexGrid.CellStyle = .Styles("OfficeRelationship1.2.3")
                oRowcol.Style.BackColor = ostyle.BackColor
                oRowcol.Style.ForeColor = ostyle.ForeColor
                oRowcol.Style.Font = ostyle.Font
                orow.Item(oRowcol.Index) = ResourceStrings.GetString(124509)
            Next

            For Each ocol As Object In _familyDetailColumns
                Dim oRowcol As C1.Win.C1FlexGrid.Column = TryCast(ocol, C1.Win.C1FlexGrid.Column)
                If oRowcol Is Nothing Then Continue For
                ' The detail group and the note group share this style, and RefreshRowColors also
                ' treats them as one set.
                Dim ostyle As C1.Win.C1FlexGrid.CellStyle = .Styles("OfficeRelationship1.2.3.")
                oRowcol.Style.BackColor = ostyle.BackColor
                oRowcol.Style.ForeColor = ostyle.ForeColor
                oRowcol.Style.Font = ostyle.Font
                orow.Item(oRowcol.Index) = ResourceStrings.GetString(124545)
            Next
            For Each ocol As Object In _familyNoteColumns
                Dim oRowcol As C1.Win.C1FlexGrid.Column = TryCast(ocol, C1.Win.C1FlexGrid.Column)
                If oRowcol Is Nothing Then Continue For
                Dim ostyle As C1.Win.C1FlexGrid.CellStyle = .Styles("OfficeRelationship1.2.3.")
                oRowcol.Style.BackColor = ostyle.BackColor
                oRowcol.Style.ForeColor = ostyle.ForeColor
                oRowcol.Style.Font = ostyle.Font
                orow.Item(oRowcol.Index) = ResourceStrings.GetString(124562)
            Next

            ' CheckIn and LifeNotes get the same fixed drop-down list.
            .Cols("CheckIn").ComboList = ResourceStrings.GetString(124579)
            .Cols("LifeNotes").ComboList = ResourceStrings.GetString(124579)

            ' The FamilyurlPage drop-down is replaced only when the profile yields a non-empty
            ' list. Otherwise the column keeps the ComboList it already had.
            Dim options As String = ""
            'code for adding the combolist according to the profile.
            If AppContext.CurrentUser2 IsNot Nothing AndAlso AppContext.CurrentUser2.Profile.FamilyUrlPages IsNot Nothing Then
                options = AppContext.BuildComboList(AppContext.CurrentUser2.Profile.FamilyUrlPages.Value)
                If InputValidator.HasMinimumLength(options, 1) Then
                    .Cols("FamilyurlPage").ComboList = options
                End If

            End If

        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the data rows under the two header rows, with Redraw off so the grid is not
    ''' repainted once per row. Redraw is turned back on at both exits.
    ''' </summary>
    Private Sub LoadGrid()
        Dim oc As C1.Win.C1FlexGrid.C1FlexGrid
        oc = StudentFamilyGrid

        oc.Redraw = False
        oc.Rows.Count = 2

        ' With nothing loaded, the grid is left holding only its header rows.
        If _originalFamilies Is Nothing Then
            oc.Redraw = True
            Exit Sub
        End If

        'fill the oc.
        Dim ostudentfamilyquery = From oFamily In _originalFamilies _
            Group Join oStudent In _familyRepository On oFamily.Id Equals oStudent.FamilyId Into StudentsInFamily = Group _
            Order By oFamily.Students.FirstOrDefault.LastName

        ' The two colors alternate per family, not per student, because oswitch flips only after
        ' all of a family's students are added. Families 1, 2 and 3 get BlanchedAlmond, Azure and
        ' BlanchedAlmond.
        Dim oc1 As Color = Color.Azure
        Dim oc2 As Color = Color.BlanchedAlmond
        Dim oswitch As Boolean = False

        For Each ofamilystudents In ostudentfamilyquery
            Dim ofamily As Account = ofamilystudents.oFamily
            If ofamily Is Nothing Then Continue For

            'for each student insert a row....
            For Each ostudent As Student In ofamily.Students
                ' Adds one row per student. The family's fields are repeated on each of its
                ' students' rows.
                Dim orow = oc.Rows.Add
                Dim ocolor As Color = oc2
                If oswitch Then ocolor = oc1
                'insert the student
                CreateStudent(orow, ostudent, ocolor)

                'insert the family of the student.
                CreateFamily(orow, ofamily)
            Next

            oswitch = Not oswitch

        Next

        oc.Redraw = True

    End Sub
    ''' <summary>
    ''' Writes the student's own fields and stores the Student in UserData. The handlers find the
    ''' record only through UserData, so a row without a Student is treated as a non-data row.
    ''' StyleNew gives the row its own style, so the color does not leak to other rows.
    ''' </summary>
    Private Sub CreateStudent(ByVal orow As C1.Win.C1FlexGrid.Row, ByVal ocurrentstudent As Student, ByVal ocolor As Color)

        If orow Is Nothing OrElse ocurrentstudent Is Nothing Then Exit Sub

        orow.UserData = ocurrentstudent
        orow.StyleNew.BackColor = ocolor

        With ocurrentstudent
            orow.Item("LastName") = .LastName
            orow.Item("FirstName") = .FirstName
            orow.Item("MemberDateofBirth") = .DateOfBirth
            orow.Item("GenderLetter") = .Gender
        End With

    End Sub
    ''' <summary>
    ''' Writes every family field into the given row. RefreshFamilyRows calls this for each sibling
    ''' row, and UpdateRecord calls it after a save.
    ''' </summary>
    Private Sub CreateFamily(ByVal orow As C1.Win.C1FlexGrid.Row, ByVal ocurrentfamily As Account)
        If orow Is Nothing OrElse ocurrentfamily Is Nothing Then Exit Sub
        Dim oCellRange As C1.Win.C1FlexGrid.CellRange
        With ocurrentfamily
            ' The two phone columns named by resource strings are written twice. The second write,
            ' through the CellRange, is the formatted number, so that is what the cell ends up
            ' holding.
            oCellRange = StudentFamilyGrid.GetCellRange(orow.Index, StudentFamilyGrid.Cols(ResourceStrings.GetString(92561)).Index)
            orow.Item(ResourceStrings.GetString(92561)) = CommonHelpers.FormatPhoneNumber(.PhoneNumber)
            oCellRange.Data = CommonHelpers.FormatPhoneNumber(.PhoneNumber)
            oCellRange = StudentFamilyGrid.GetCellRange(orow.Index, StudentFamilyGrid.Cols(ResourceStrings.GetString(124136)).Index)
            orow.Item(ResourceStrings.GetString(124136)) = .SecondPhoneNumber
            oCellRange.Data = CommonHelpers.FormatPhoneNumber(.SecondPhoneNumber)
            orow.Item("EmergencyTelephoneNumber2") = .EmergencyTelephone
            orow.Item("OtherRelationship2") = .OtherRelationship
            orow.Item("HomeAddress2") = .HomeAddress
            orow.Item("TelephoneNumber") = .Telephone
            orow.Item("AlternateTelephone") = .AlternateTelephone
            orow.Item("FamilyurlPage") = .FamilyUrlPage
            orow.Item("Email") = .Email
            orow.Item("Shepherd") = .Shepherd
            orow.Item("Checkout") = .Checkout
            orow.Item("CheckIn") = .CheckIn
            orow.Item("FamilyAnniversary") = .FamilyAnniversary
            orow.Item("NursingConditon") = .NursingCondition
            orow.Item("DietRestriction") = .DietRestriction
            orow.Item("AllergyNotes") = .AllergyNotes
            orow.Item("Notes") = .Notes
            orow.Item("LifeNotes") = .LifeNotes
            orow.Item("Allergies") = .Allergies
            orow.Item("DietColor") = .DietColor
            orow.Item("LifeColor") = .LifeColor
        End With
    End Sub
#End Region

#Region "Non-Screen-Studio Partial Region for Custom Functions"
    ''' <summary>
    ''' Fires whenever a new row is starting to be added.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub StudentFamilyGrid_BeforeAddRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles StudentFamilyGrid.BeforeAddRow
        ' Only one unsaved new row can exist at a time. The grid's own row addition is refused
        ' while one is pending.
        If _isEditingNewRow Then e.Cancel = True
    End Sub
    Private Sub StudentFamilyGrid_AfterAddRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles StudentFamilyGrid.AfterAddRow
        ' A row added through the grid gets a new Student and Account in the same way as a row
        ' from the Add Student button.
        Dim orow As C1.Win.C1FlexGrid.Row = StudentFamilyGrid.Rows(e.Row)
        'for adding a new student row.
        Dim ostudentroworfamilyrow As Student = AddNewStudentRow(orow)
    End Sub
    Private Sub StudentFamilyGrid_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles StudentFamilyGrid.AfterEdit
        ' Passes each committed cell value to the objects and saves them. Pastes reach the same
        ' method.
        UpdateRecord(e.Row, e.Col)

    End Sub
    Private Sub StudentFamilyGrid_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles StudentFamilyGrid.DoubleClick
    End Sub

    Private Sub StudentFamilyGrid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles StudentFamilyGrid.MouseDown
        ' A mouse-down on row 0 or above clears the current row, so RowColChange disables the
        ' student-only buttons. A right click on a cell makes it the current cell, so later
        ' actions act on it.
        Dim mouseRow As Integer = StudentFamilyGrid.MouseRow
        Dim mouseCol As Integer = StudentFamilyGrid.MouseCol

        If mouseRow <= 0 Then
            StudentFamilyGrid.Row = -1
        End If
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub

        If mouseRow < 0 Then Exit Sub
        StudentFamilyGrid.Row = mouseRow
        StudentFamilyGrid.Col = mouseCol

    End Sub

    Private Sub StudentFamilyGrid_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles StudentFamilyGrid.ValidateEdit
        With StudentFamilyGrid
            Select Case e.Col

                ' These six columns are the ones UpdateRecord passes through
                ' NormalizeWithAreaCode, so the editor shows the same form that will be stored.
                Case .Cols(ResourceStrings.GetString(92561)).Index, .Cols(ResourceStrings.GetString(124136)).Index, .Cols("FamilyAnniversary").Index, _
                     .Cols("Allergies").Index, .Cols("DietRestriction").Index, .Cols("LifeColor").Index

                    'clean the entered number.
                    Dim s As String = .Editor.Text
                    ' Empty input, or input that normalizes to nothing, is left in the editor as
                    ' typed.
                    If Not InputValidator.HasMinimumLength(s, 1) Then
                        Exit Sub

                    End If
                    Dim q As String = CommonHelpers.NormalizePhoneNumber(s)
                    If Not InputValidator.HasMinimumLength(q, 1) Then
                        Exit Sub
                    End If
                    ' Only a 7-character result gets the area code. With the default "617",
                    ' "5551234" becomes "6175551234", while a 10-character result passes
                    ' unchanged.
                    If q.Length = 7 Then q = _defaultAreaCode & q
                    .Editor.Text = q


                Case Else
            End Select
        End With
    End Sub

    Private Sub StudentFamilyGrid_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles StudentFamilyGrid.BeforeEdit
        Dim oc As C1.Win.C1FlexGrid.C1FlexGrid = StudentFamilyGrid
        Dim col As Integer = e.Col


    End Sub

#Region "Code for Setting the List "
    Private Sub StudentFamilyGrid_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles StudentFamilyGrid.RowColChange

        If Not isLoaded Then Exit Sub

        ' Button rules: a new unsaved student disables all three buttons. An existing student row
        ' enables all three unless a new row is pending. Any other row allows only Add Student,
        ' and that too only when nothing is pending.
        Dim row As Integer = StudentFamilyGrid.Row
        Dim ostudentroworfamilyrow As Student = Nothing
        If (row >= 0) Then
            ostudentroworfamilyrow = TryCast(StudentFamilyGrid.Rows(row).UserData, Student)
        End If

        'if we are on a new row then disable the buttons.
        If ostudentroworfamilyrow IsNot Nothing AndAlso CType(ostudentroworfamilyrow, IEditable(Of Student)).IsNew Then
            AddStudentButton.Enabled = False
            AddFamilyMemberButton.Enabled = False
            DeleteStudentButton.Enabled = False
        Else
            'we are on a student row or we are on a
            If Not ostudentroworfamilyrow Is Nothing Then
                'this is a student row, all buttons are available.
                AddStudentButton.Enabled = Not _isEditingNewRow
                AddFamilyMemberButton.Enabled = Not _isEditingNewRow
                DeleteStudentButton.Enabled = Not _isEditingNewRow
            Else
                'This is no student line, only the add a new student button is available.
                AddStudentButton.Enabled = Not _isEditingNewRow
                AddFamilyMemberButton.Enabled = False
                DeleteStudentButton.Enabled = False
            End If

        End If
    End Sub
#End Region

#Region "Code Relating to Copy/Paste"
    Private Sub StudentFamilyGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles StudentFamilyGrid.KeyDown
        ' Only Ctrl+V is intercepted, and other keys keep the grid's default handling.
        If e.Control Then
            If e.KeyCode = Keys.V Then
                'Add the code that would add the value selected on paste.
                PasteFromClipboard()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Pastes into the top-left cell of the current range only, and then saves through UpdateRecord
    ''' in the same way as a typed edit.
    ''' </summary>
    Private Sub PasteFromClipboard()
        'Paste from the clipboard into the grid.
        Dim oRange As C1.Win.C1FlexGrid.CellRange = GridRowHelpers.GetCurrentCellRange(StudentFamilyGrid)
        ' Row 0 and column 0 are excluded from pasting.
        If Not (oRange.r1 > 0 And oRange.c1 > 0) Then Exit Sub

        Dim oString As String = My.Computer.Clipboard.GetText
        'Check the length of the clipboard.
        If Not InputValidator.HasMinimumLength(oString, 1) Then Exit Sub
        ' Clipboard text longer than 35 characters is ignored.
        If oString.Length > 35 Then Exit Sub

        Dim ocol As Integer = oRange.c1
        Dim odateholder As String
        Dim odate As Date

        If (ocol = StudentFamilyGrid.Cols("LastName").Index OrElse _
            ocol = StudentFamilyGrid.Cols("FirstName").Index OrElse _
            ocol = StudentFamilyGrid.Cols("GenderLetter").Index) Then
            oRange.Data = My.Computer.Clipboard.GetText
        ElseIf ocol = StudentFamilyGrid.Cols("MemberDateofBirth").Index Then
            odateholder = My.Computer.Clipboard.GetText
            ' Text that does not parse as a date leaves the cell unchanged, but UpdateRecord still
            ' runs for it.
            If Date.TryParse(odateholder, odate) Then
                oRange.Data = odate
            End If
        Else
            oRange.Data = My.Computer.Clipboard.GetText
        End If

        UpdateRecord(oRange.r1, oRange.c1)

    End Sub
    ''' <summary>
    ''' Maps the edited column to a Student or Account property and then decides three things:
    ''' whether to save (oupdatenewfamilyline), whether to copy the family fields to the sibling
    ''' rows (orefreshfamilyrows), and whether to look for a duplicate family (ocheckduplicate). A
    ''' value of the wrong type, such as a non-String in a text column, is not assigned and does not
    ''' trigger a save.
    ''' </summary>
    Private Sub UpdateRecord(ByVal rownumber As Integer, ByVal colnumber As Integer)

        With StudentFamilyGrid
            Dim oupdatenewfamilyline As Boolean = False
            Dim orowclickedon As Student = TryCast(.Rows(rownumber).UserData, Student)

            If orowclickedon Is Nothing Then Exit Sub

            Dim ofamilyobject As Account = orowclickedon.Family
            If ofamilyobject Is Nothing Then Exit Sub

            Dim orefreshfamilyrows As Boolean = True
            Dim ocheckduplicate As Boolean = False
            Dim oduplicatetext As String = ""
            Dim oCellRange As C1.Win.C1FlexGrid.CellRange = .GetCellRange(rownumber, colnumber)
            Dim oallowsave As Boolean = True
            Dim ocolumnclickedon As Integer = colnumber

            ' Student columns clear the refresh flag because only this row shows that data. Family
            ' columns keep it set, so every row of the family picks up the new value.
            Select Case ocolumnclickedon
                Case .Cols("FirstName").Index
                    If TypeOf oCellRange.Data Is String Then
                        orowclickedon.FirstName = oCellRange.Data.ToString
                        oupdatenewfamilyline = True
                        orefreshfamilyrows = False
                    End If
                Case .Cols("LastName").Index
                    If TypeOf oCellRange.Data Is String Then
                        orowclickedon.LastName = oCellRange.Data.ToString
                        oupdatenewfamilyline = True
                        orefreshfamilyrows = False
                    End If
                Case .Cols("GenderLetter").Index
                    If TypeOf oCellRange.Data Is Byte Then
                        orowclickedon.Gender = CByte(oCellRange.Data)
                        oupdatenewfamilyline = True
                        orefreshfamilyrows = False
                    End If
                Case .Cols("MemberDateofBirth").Index
                    If TypeOf oCellRange.Data Is Date Then
                        orowclickedon.DateOfBirth = CDate(oCellRange.Data)
                        oupdatenewfamilyline = True
                        orefreshfamilyrows = False
                    End If
                Case .Cols("OldJuniorLounge").Index
                    If TypeOf oCellRange.Data Is Boolean Then
                        orowclickedon.JuniorLounge = CBool(oCellRange.Data)
                        oupdatenewfamilyline = True
                        orefreshfamilyrows = False
                    End If
                ' Phone-like values are normalized, written back so the cell shows the stored
                ' form, and flagged for the duplicate check using the stored number.
                Case .Cols(ResourceStrings.GetString(92561)).Index
                    If TypeOf oCellRange.Data Is String Then
                        ofamilyobject.PhoneNumber = NormalizeWithAreaCode(oCellRange.Data.ToString)
                        oCellRange.Data = ofamilyobject.PhoneNumber
                        oupdatenewfamilyline = True
                        ocheckduplicate = True
                        oduplicatetext = ofamilyobject.PhoneNumber
                    End If
                Case .Cols(ResourceStrings.GetString(124136)).Index
                    If TypeOf oCellRange.Data Is String Then
                        ofamilyobject.SecondPhoneNumber = NormalizeWithAreaCode(oCellRange.Data.ToString)
                        oCellRange.Data = ofamilyobject.SecondPhoneNumber
                        oupdatenewfamilyline = True
                        ocheckduplicate = True
                        oduplicatetext = ofamilyobject.SecondPhoneNumber
                    End If
                Case .Cols("FamilyAnniversary").Index
                    If TypeOf oCellRange.Data Is String Then
                        ofamilyobject.FamilyAnniversary = NormalizeWithAreaCode(oCellRange.Data.ToString)
                        oCellRange.Data = ofamilyobject.FamilyAnniversary
                        oupdatenewfamilyline = True
                    End If
                Case .Cols("Allergies").Index
                    If TypeOf oCellRange.Data Is String Then
                        ofamilyobject.Allergies = NormalizeWithAreaCode(oCellRange.Data.ToString)
                        oCellRange.Data = ofamilyobject.Allergies
                        oupdatenewfamilyline = True
                    End If
                Case .Cols("DietRestriction").Index
                    If TypeOf oCellRange.Data Is String Then
                        ofamilyobject.DietRestriction = NormalizeWithAreaCode(oCellRange.Data.ToString)
                        oCellRange.Data = ofamilyobject.DietRestriction
                        oupdatenewfamilyline = True
                        ocheckduplicate = True
                        oduplicatetext = ofamilyobject.PhoneNumber
                    End If
                Case .Cols("LifeColor").Index
                    If TypeOf oCellRange.Data Is String Then
                        ofamilyobject.LifeColor = NormalizeWithAreaCode(oCellRange.Data.ToString)
                        oCellRange.Data = ofamilyobject.LifeColor
                        oupdatenewfamilyline = True
                        ocheckduplicate = True
                        oduplicatetext = ofamilyobject.PhoneNumber
                    End If
                Case .Cols("HomeAddress2").Index
                    If TypeOf oCellRange.Data Is String Then
                        ofamilyobject.HomeAddress = oCellRange.Data.ToString
                        oupdatenewfamilyline = True
                    End If
                Case .Cols("TelephoneNumber").Index
                    If TypeOf oCellRange.Data Is String Then
                        ofamilyobject.Telephone = oCellRange.Data.ToString
                        oupdatenewfamilyline = True
                    End If
                Case .Cols("EmergencyTelephoneNumber2").Index
                    If TypeOf oCellRange.Data Is String Then
                        ofamilyobject.EmergencyTelephone = oCellRange.Data.ToString
                        oupdatenewfamilyline = True
                    End If
                Case .Cols("OtherRelationship2").Index
                    If TypeOf oCellRange.Data Is String Then
                        ofamilyobject.OtherRelationship = oCellRange.Data.ToString
                        oupdatenewfamilyline = True
                    End If
                Case .Cols("AlternateTelephone").Index
                    If TypeOf oCellRange.Data Is String Then
                        ofamilyobject.AlternateTelephone = oCellRange.Data.ToString
                        oupdatenewfamilyline = True
                    End If
                Case .Cols("Email").Index
                    If TypeOf oCellRange.Data Is String Then
                        ofamilyobject.Email = oCellRange.Data.ToString
                        oupdatenewfamilyline = True
                    End If
                Case .Cols("FamilyurlPage").Index
                    If TypeOf oCellRange.Data Is String Then
                        ofamilyobject.FamilyUrlPage = oCellRange.Data.ToString
                        oupdatenewfamilyline = True
                    End If
                Case .Cols("Shepherd").Index
                    If TypeOf oCellRange.Data Is String Then
                        ofamilyobject.Shepherd = oCellRange.Data.ToString
                        oupdatenewfamilyline = True
                    End If
                Case .Cols("Checkout").Index
                    If TypeOf oCellRange.Data Is String Then
                        ofamilyobject.Checkout = oCellRange.Data.ToString
                        oupdatenewfamilyline = True
                    End If
                Case .Cols("NursingConditon").Index
                    If TypeOf oCellRange.Data Is String Then
                        ofamilyobject.NursingCondition = oCellRange.Data.ToString
                        oupdatenewfamilyline = True
                    End If
                Case Else
                    oallowsave = False
                    orefreshfamilyrows = False
            End Select

            ' Runs for every recognized column, even when the type check skipped the assignment.
            ' Unrecognized columns skip it and skip the family refresh.
            If oallowsave Then
                'save
                CType(orowclickedon, IEditable(Of Student)).AcceptChanges()
            End If

            ' A new student that fails Student.IsComplete is not saved, so the user can keep
            ' filling cells. The first edit that makes it complete saves it and registers it as a
            ' new student.
            Dim oincompletenew As Boolean = False
            Dim onewstudent As Boolean = False
            If CType(orowclickedon, IEditable(Of Student)).IsNew And Not Student.IsComplete(orowclickedon) Then
                oincompletenew = True
            End If
            If CType(orowclickedon, IEditable(Of Student)).IsNew And Not oincompletenew Then
                onewstudent = True
            End If

            Dim ocurrentrow = StudentFamilyGrid.Rows(rownumber)
            ' The family is saved first so that its Id can replace the -1 set in AttachNewFamily
            ' before the student is saved. If either save throws, a message is shown and the
            ' method returns before the row is rewritten, the buttons change or the duplicate
            ' check runs.
            If oupdatenewfamilyline And Not oincompletenew Then
                Try
                    If Not orowclickedon.Family Is Nothing Then
                        orowclickedon.Family.Save(AppContext.Session.Connection)
                        orowclickedon.FamilyId = orowclickedon.Family.Id
                        CType(orowclickedon, IEditable(Of Student)).AcceptChanges()
                    End If
                    orowclickedon.Save(AppContext.Session.Connection)
                    RefreshRowColors()
                Catch ex As Exception
                    MsgBox(ResourceStrings.GetString(41210), MsgBoxStyle.Critical, ResourceStrings.GetString(1743))
                    Exit Sub
                End Try

                ' Rewrites the row from the saved objects so the cells show the stored values.
                CreateStudent(ocurrentrow, orowclickedon, Color.White)
                CreateFamily(ocurrentrow, orowclickedon.Family)

                AddFamilyMemberButton.Enabled = True
                AddStudentButton.Enabled = True
                DeleteStudentButton.Enabled = True
                ' Only a student that was new and is now complete is added to the store, and this
                ' ends the pending-new-row state.
                If onewstudent Then
                    _familyRepository.AddItem(orowclickedon)
                    RefreshRowColors()
                    _isEditingNewRow = False
                End If
            End If
            ' Runs whether or not a save happened, so an incomplete new student's family edits
            ' still appear on its sibling rows.
            If orefreshfamilyrows Then
                'update the family lines.
                RefreshFamilyRows(orowclickedon.Family)
            End If
            ' Also runs whether or not a save happened.
            If ocheckduplicate Then
                CheckDeleteStudent(orowclickedon.Family, oduplicatetext)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Applies the same normalization and 7-character area-code rule as ValidateEdit, but to the
    ''' value being stored.
    ''' </summary>
    Private Function NormalizeWithAreaCode(ByVal l As String) As String


        l = CommonHelpers.NormalizePhoneNumber(l)

        If Not String.IsNullOrWhiteSpace(l) And l.Length = 7 Then
            'Prefix the default area code.
            l = _defaultAreaCode & l
        End If
        Return l

    End Function
#End Region

    Private Sub AddStudentButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddStudentButton.Click
        Dim ostudent As Student = AddNewStudentRow(Nothing)
    End Sub
    Private Sub AddFamilyMemberButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFamilyMemberButton.Click
        AddFamilyMember()
    End Sub
    Private Sub DeleteStudentButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteStudentButton.Click
        DeleteStudent()
    End Sub

    Private Function AddNewStudentRow(Optional ByVal oRowcol As C1.Win.C1FlexGrid.Row = Nothing) As Student
        ' With no row given, for example from the Add Student button, the new row is appended at
        ' the bottom.
        If oRowcol Is Nothing Then oRowcol = StudentFamilyGrid.Rows.Add

        ' The new student comes with a fresh unsaved Account. The row is shaded light green, all
        ' three buttons are disabled and the pending flag is set until the student is saved
        ' complete or deleted.
        Dim ofamilyObject As Student = CreateNewStudent()
        AttachNewFamily(ofamilyObject)
        oRowcol.UserData = ofamilyObject
        oRowcol.StyleNew.BackColor = Color.LightGreen

        AddFamilyMemberButton.Enabled = False
        AddStudentButton.Enabled = False
        DeleteStudentButton.Enabled = False


        StudentFamilyGrid.Row = oRowcol.Index

        'turn on the flag that shows that a new record is being entered
        _isEditingNewRow = True

        StudentFamilyGrid.Col = 2
        Return ofamilyObject
    End Function

    Private Function CreateNewStudent() As Student
        ' Defaults for a new student: date of birth five years before today, active status, and
        ' today as the creation date.
        Dim ofamilyObject As New Student With {
            .DateOfBirth = Today.AddYears(-5),
            .Status = Student.EnrollmentStatus.Active,
            .DateCreated = Today,
            .IsActive = True}
        Return ofamilyObject
    End Function
    Private Sub AddFamilyMember()
        ' Commits any open edit first, so the selected row's objects are current before the new
        ' member is built from them.
        Dim ofinished As Boolean = StudentFamilyGrid.FinishEditing
        Dim oselectedstudent As Student = TryCast(GridRowHelpers.GetCurrentRowUserData(StudentFamilyGrid), Student)
        If oselectedstudent Is Nothing Then Exit Sub

        ' The new row goes just below the last row of the selected student's family, which keeps
        ' the family contiguous for RefreshRowColors and FindLastFamilyRow.
        Dim ofamilyrow As C1.Win.C1FlexGrid.Row = FindLastFamilyRow(oselectedstudent.Family)
        If ofamilyrow Is Nothing Then Exit Sub

        Dim onewrow As C1.Win.C1FlexGrid.Row = StudentFamilyGrid.Rows.Insert(ofamilyrow.Index + 1)
        Dim onewstudent As Student = AddNewStudentRow(onewrow)
        ' The fresh Account attached by AddNewStudentRow is replaced by the selected student's
        ' family, which also takes the new student into its list.
        onewstudent.Family = oselectedstudent.Family
        If Not oselectedstudent.Family Is Nothing Then onewstudent.FamilyId = oselectedstudent.Family.Id
        If Not oselectedstudent.Family Is Nothing Then oselectedstudent.Family.AddStudent(onewstudent)
        CreateStudent(onewrow, onewstudent, Color.LightGreen)
        CreateFamily(onewrow, onewstudent.Family)

        AddFamilyMemberButton.Enabled = False
        AddStudentButton.Enabled = False
        DeleteStudentButton.Enabled = False
        _isEditingNewRow = True
        StudentFamilyGrid.Row = onewrow.Index
        StudentFamilyGrid.Col = 2
    End Sub
    Private Sub AttachNewFamily(ByVal ostudent As Student)
        If ostudent Is Nothing Then Exit Sub

        Dim onewfamily As New Account With {
            .DateCreated = Today,
            .FamilyUrlPage = _defaultFamilyUrlPage}
        ' -1 marks a family that has not been saved yet. UpdateRecord replaces it with Family.Id
        ' after saving the family.
        ostudent.FamilyId = -1
        ostudent.Family = onewfamily
        ' Links both ways: the student points at the family, and the family lists the student.
        onewfamily.AddStudent(ostudent)
    End Sub
    Private Function FindLastFamilyRow(ByVal ofamily As Account) As C1.Win.C1FlexGrid.Row
        If ofamily Is Nothing Then Return Nothing

        Dim ofoundrow As C1.Win.C1FlexGrid.Row = Nothing
        ' Keeps the last matching row, so the result is the bottom-most row of that family,
        ' compared by reference. It is Nothing when no row belongs to the family.
        For Each orow As C1.Win.C1FlexGrid.Row In StudentFamilyGrid.Rows
            Dim orowstudent As Student = CType(orow.UserData, Student)
            If orowstudent Is Nothing OrElse orowstudent.Family Is Nothing Then Continue For
            If orowstudent.Family Is ofamily Then ofoundrow = orow
        Next
        Return ofoundrow
    End Function
    Private Sub DeleteStudent()
        StudentFamilyGrid.FinishEditing()
        'code for deleting the grid row that is selected.
        Dim orow As C1.Win.C1FlexGrid.Row = GridRowHelpers.GetCurrentRow(StudentFamilyGrid)
        If orow Is Nothing Then Exit Sub

        Dim ostudent As Student = TryCast(orow.UserData, Student)
        If ostudent Is Nothing Then Exit Sub

        Dim ofamily As Account = ostudent.Family
        ' Remembers whether the student was the pending new row, because after a successful delete
        ' that is what decides whether the pending flag is cleared.
        Dim owasnew As Boolean = CType(ostudent, IEditable(Of Student)).IsNew
        Try
            CType(ostudent, IEditable(Of Student)).MarkDeleted()
            ostudent.Save(AppContext.Session.Connection)
            ofamily.RemoveStudent(ostudent)
            ' A family left without students is deleted as well. If any step throws, a message is
            ' shown and the grid row stays in place.
            If ofamily.Students Is Nothing OrElse ofamily.Students.Count = 0 Then
                CType(ofamily, IEditable(Of Account)).MarkDeleted()
                ofamily.Save(AppContext.Session.Connection)
            End If
            ostudent.Family = Nothing
            ostudent = Nothing
            If owasnew Then _isEditingNewRow = False
            StudentFamilyGrid.Rows.Remove(orow)
            DeleteStudentButton.Enabled = False
            AddFamilyMemberButton.Enabled = False
            RefreshRowColors()
        Catch ex As Exception
            MsgBox(ResourceStrings.GetString(10419), MsgBoxStyle.Critical, ResourceStrings.GetString(124779))
        End Try
    End Sub
    ''' <summary>
    ''' Checks whether another family has the same entry and offers to remove the student that was entered.
    ''' </summary>
    ''' <param name="ofirstma"></param>
    ''' <param name="ontext"></param>
    ''' <remarks></remarks>
    Private Sub CheckDeleteStudent(ByVal ofirstma As Account, ByVal ontext As String)
        ' Families are gathered from the grid rows without repeats and searched first.
        ' _originalFamilies is searched only when the grid gives no match.
        If ofirstma Is Nothing OrElse _originalFamilies Is Nothing Then Exit Sub
        Dim olist As New ChangedFamilies

        For Each ofamily As C1.Win.C1FlexGrid.Row In StudentFamilyGrid.Rows
            Dim c As Student = TryCast(ofamily.UserData, Student)
            If c Is Nothing OrElse c.Family Is Nothing Then Continue For
            If Not olist.Contains(c.Family) Then
                olist.AddItem(c.Family)
            End If
        Next

        'Find a matching family in the grid.
        Dim ochildcheck = olist.FindDuplicate(ofirstma)
        Dim ontextextension As String = ""
        Dim oentrythefamilyname As Boolean = False
        If (ochildcheck Is Nothing) Then
            oentrythefamilyname = True
            ochildcheck = _originalFamilies.FindDuplicate(ofirstma)
        End If
        If Not ochildcheck Is Nothing Then
            Dim oleafchildrow As C1.Win.C1FlexGrid.Row = Nothing
            Dim ofamilyrow As C1.Win.C1FlexGrid.Row = GridRowHelpers.GetCurrentRow(StudentFamilyGrid)
            'Find the first child in the list.
            If ochildcheck.Students.Count > 0 Then
                oleafchildrow = GridRowHelpers.FindRowByUserData(StudentFamilyGrid, ochildcheck.Students(0))
                ontextextension = ochildcheck.GetStudentNames()
            End If
            If Not oleafchildrow Is Nothing Then
                'We have a child selection
                StudentFamilyGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
                StudentFamilyGrid.Row = oleafchildrow.Index
                StudentFamilyGrid.TopRow = oleafchildrow.Index
            End If


            ' While the question is shown, the first row of the matching family is selected and
            ' scrolled to the top, with the whole row highlighted.
            Dim oresult As MsgBoxResult = MsgBox(ResourceStrings.GetString(124852) & ontext & ResourceStrings.GetString(124907) & ontextextension & ResourceStrings.GetString(125014), MsgBoxStyle.YesNo, ResourceStrings.GetString(125314))

            StudentFamilyGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell


            ' Either answer returns to the row that was current before the search. Only a No
            ' answer then deletes that row's student.
            If oresult = MsgBoxResult.Yes Then
                StudentFamilyGrid.Row = ofamilyrow.Index
            Else
                StudentFamilyGrid.Row = ofamilyrow.Index
                DeleteStudent()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Colors the rows by family and numbers the families in the grid.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshRowColors()
        ' Clearing isLoaded keeps RowColChange quiet while styles change. A shade flip and a new
        ' number happen each time the family differs from the previous row's family, so a family
        ' split across non-adjacent rows gets two numbers.
        isLoaded = False

        Dim orowclicked As Student

        With StudentFamilyGrid
            .Redraw = False

            Dim ofamilyobjectbeingcounted As Account = Nothing
            Dim rowchangeloop As Boolean = False

            Dim obackcolorfamily As Color = .Styles("Family").BackColor
            Dim oforecolorfamily As Color = .Styles("Family").ForeColor
            Dim obackcolorstudent As Color = .Styles("Student").BackColor
            Dim oforecolorstudent As Color = .Styles("Student").ForeColor
            Dim obackcoloroffice1 As Color = .Styles("Office1").BackColor
            Dim oforecoloroffice1 As Color = .Styles("Office1").ForeColor
            Dim obackcoloroffice2 As Color = .Styles(ResourceStrings.GetString(125508)).BackColor
            Dim oforecoloroffice2 As Color = .Styles(ResourceStrings.GetString(125508)).ForeColor
            Dim obackcoloroffice3 As Color = .Styles("OfficeRelationship1.2.3.").BackColor
            Dim oforecoloroffice3 As Color = .Styles("OfficeRelationship1.2.3.").ForeColor
            Dim obackcoloroffice5 As Color = .Styles("NewStyle").BackColor
            Dim oforecoloroffice5 As Color = .Styles("NewStyle").ForeColor

            Dim rowbackcolor As Color = _alternateRowColor
            Dim rowchange As Integer = 0

            For Each orow As C1.Win.C1FlexGrid.Row In StudentFamilyGrid.Rows
                orowclicked = TryCast(orow.UserData, Student)
                If orowclicked Is Nothing OrElse orowclicked.Family Is Nothing Then Continue For
                ' rowchangeloop starts False, so the first family gets the Family and Office1
                ' colors. For rows of families A, A, B, C, Run reads 1, 1, 2, 3 and the shades go
                ' first, first, second, first.
                If Not orowclicked.Family Is ofamilyobjectbeingcounted Then
                    rowchange = rowchange + 1
                    ofamilyobjectbeingcounted = orowclicked.Family
                    rowchangeloop = Not rowchangeloop
                End If

                For Each ocol As Object In _studentColumns
                    Dim oRowcol As C1.Win.C1FlexGrid.Column = TryCast(ocol, C1.Win.C1FlexGrid.Column)
                    If oRowcol Is Nothing Then Continue For
                    Dim oCellRange As C1.Win.C1FlexGrid.CellRange
                    ' StyleNew gives the cell its own style. Setting ForeColor through Style
                    ' afterwards changes that same per-cell style.
                    oCellRange = .GetCellRange(orow.Index, oRowcol.Index)
                    If rowchangeloop Then
                        oCellRange.StyleNew.BackColor = obackcolorfamily
                        oCellRange.Style.ForeColor = oforecolorfamily
                    Else
                        oCellRange.StyleNew.BackColor = obackcolorstudent
                        oCellRange.Style.ForeColor = oforecolorstudent
                    End If
                Next
                For Each ocol As Object In _familyColumns
                    Dim oRowcol As C1.Win.C1FlexGrid.Column = TryCast(ocol, C1.Win.C1FlexGrid.Column)
                    If oRowcol Is Nothing Then Continue For
                    Dim oCellRange As C1.Win.C1FlexGrid.CellRange
                    oCellRange = .GetCellRange(orow.Index, oRowcol.Index)
                    If rowchangeloop Then
                        oCellRange.StyleNew.BackColor = obackcoloroffice1
                        oCellRange.Style.ForeColor = oforecoloroffice1
                    Else
                        oCellRange.StyleNew.BackColor = obackcoloroffice2
                        oCellRange.Style.ForeColor = oforecoloroffice2
                    End If
                Next
                ' The detail and note groups use the same pair of colors, so they are handled in
                ' one pass.
                Dim clolist As New Collections.ArrayList
                clolist.AddRange(_familyDetailColumns)
                clolist.AddRange(_familyNoteColumns)

                For Each ocol As Object In clolist
                    Dim oRowcol As C1.Win.C1FlexGrid.Column = TryCast(ocol, C1.Win.C1FlexGrid.Column)
                    If oRowcol Is Nothing Then Continue For
                    Dim oCellRange As C1.Win.C1FlexGrid.CellRange
                    oCellRange = .GetCellRange(orow.Index, oRowcol.Index)
                    If rowchangeloop Then
                        oCellRange.StyleNew.BackColor = obackcoloroffice3
                        oCellRange.Style.ForeColor = oforecoloroffice3
                    Else
                        oCellRange.StyleNew.BackColor = obackcoloroffice5
                        oCellRange.Style.ForeColor = oforecoloroffice5
                    End If
                Next
                orow.Item("Run") = rowchange.ToString
            Next
            .Redraw = True
        End With
        isLoaded = True
    End Sub

    ''' <summary>
    ''' Rewrites the family columns on every row whose Student has this very Account object, so an
    ''' edit on one row appears on all its siblings.
    ''' </summary>
    Private Sub RefreshFamilyRows(ByVal ofamilyobect As Account)
        isLoaded = False
        With StudentFamilyGrid
            .Redraw = False
            For Each orow As C1.Win.C1FlexGrid.Row In StudentFamilyGrid.Rows
                Dim orowclicked As Student = TryCast(orow.UserData, Student)
                If orowclicked Is Nothing OrElse orowclicked.Family Is Nothing Then Continue For
                If orowclicked.Family Is ofamilyobect Then
                    CreateFamily(orow, ofamilyobect)
                End If
            Next
            .Redraw = True
        End With
        isLoaded = True
    End Sub
    Private Sub LoadFamilies()
        Try
            ' The store is created once on the session and reused from there. If loading throws, a
            ' message is shown and _originalFamilies keeps its previous value, so the grid may
            ' show only its headers.
            If AppContext.Session.ScheduleLists.CurrentTerm Is Nothing Then
                AppContext.Session.ScheduleLists.CurrentTerm = _
                    New PageStore(AppContext.Session.Connection)
            End If
            _familyRepository = AppContext.Session.ScheduleLists.CurrentTerm
            _originalFamilies = _familyRepository.GetFamilies()
        Catch ex As Exception
            MsgBox(ResourceStrings.GetString(125605), MsgBoxStyle.Critical)
        End Try
    End Sub

#End Region

#Region "Non-Screen-Studio Partial Region"
#Region "UCHelp Item"
    Private Sub contextmenushow(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Highlights the help text tied to the hovered control's Tag. The handler is wired in the
        ' Load event.
        Dim l As Control = DirectCast(sender, Control)
        HelpBox.HighlightMarkedText(l.Tag)
    End Sub
    Private Sub contextmenuhide(ByVal sender As System.Object, ByVal e As System.EventArgs)
        HelpBox.ClearHelpText()
    End Sub
#End Region

    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
    End Sub
    Private Sub RestoreSplitterDistance()
        ' A stored distance smaller than Panel1MinSize is ignored and the designer's distance is
        ' kept.
        Dim l As Integer = CInt(WindowPersistence.LoadSetting(Me.Name, ResourceStrings.GetString(11592)))
        If l >= Me.ContentSplitter.Panel1MinSize Then
            Me.ContentSplitter.SplitterDistance = l
        End If
    End Sub

    ''' <summary>
    ''' Saves the splitter setting. 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveSplitterDistance()
        ' Saved under the form's name, which is the same key RestoreSplitterDistance reads when
        ' the form is shown.
        WindowPersistence.SaveSetting(Me.Name, ResourceStrings.GetString(11592), Me.ContentSplitter.SplitterDistance)
    End Sub
    Private Sub StudentFamilySearchForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        SaveSplitterDistance()
    End Sub
    Private Sub StudentFamilySearchForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Applies only when the form is hosted as an MDI child of MainForm2, which is then asked
        ' to show its side panel.
        If Me.IsMdiChild AndAlso TypeOf Me.MdiParent Is MainForm2 Then
            CType(MdiParent, MainForm2).ShowSidePanel()
        End If
    End Sub
    Private Sub StudentFamilySearchForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        RestoreSplitterDistance()
    End Sub
    ''' <summary>
    ''' The order matters here. Families are fetched only if none were assigned beforehand, the
    ''' columns and header rows must exist before LoadGrid fills rows, and isLoaded turns on last so
    ''' RowColChange only reacts to a finished grid.
    ''' </summary>
    Private Sub StudentFamilySearchForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        isLoaded = False
        HelpMessagePanel.WireHoverEvents(Me, AddressOf contextmenushow, AddressOf contextmenuhide)

        'check the local variable
        If _originalFamilies Is Nothing Then
            LoadFamilies()
        End If

        'code is called after loading the form
        InitializeGridColumns()
        LoadGrid()
        isLoaded = True
        Dim p As Boolean = StudentFamilyGrid.Focus
    End Sub
#End Region
End Class
