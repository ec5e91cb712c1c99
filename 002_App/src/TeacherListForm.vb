' Shows the teachers in an editable grid, one teacher per data row, with the Teacher object held
' in that row's UserData, and saves each change straight back to that teacher. Load takes the
' collection from the data cache when none was given, sets up the header rows and the combo and
' colour columns, and then fills the rows sorted by last name and then first name. Cell edits,
' colour and instrument picks and Ctrl+V pastes all go through KeySearch. KeySearch sets the
' matching property, saves unless a new teacher still lacks required fields, redraws the row, and
' checks for a duplicate when a phone number changed. The isAddingNew flag and the two buttons
' stop a second new teacher from being started while one is still unsaved.
Imports C1.Win.C1FlexGrid

Public Class TeacherListForm
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Keeps RowColChange from setting the buttons while Load is building the grid, because filling
    ''' the rows moves the current row.
    ''' </summary>
    Private isLoaded As Boolean = False
    ''' <summary>
    ''' Friend so a caller can supply the collection before Load. Otherwise Load points it at the
    ''' cached collection itself, so AddItem in KeySearch adds to that shared cache.
    ''' </summary>
    Friend Teachers As TeacherCollection
    Private AllColorList As ArrayList
    Private EnabledColorList As ArrayList
    Private DisabledColorList As ArrayList
    Private GroupNameList As ArrayList
    ''' <summary>
    ''' Put in front of any normalised phone number that is exactly 7 characters long. It stays
    ''' empty when there is no configuration or no prefix setting.
    ''' </summary>
    Private PhonePrefix As String = ""
    ''' <summary>
    ''' Becomes the Venue of every teacher that NewTeacherDefaults creates.
    ''' </summary>
    Private DefaultVenue As String = ""
    ''' <summary>
    ''' True from AddAnotherRow until the new teacher is first saved with its required fields, or
    ''' until it is deleted.
    ''' </summary>
    Private isAddingNew As Boolean = False

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads the phone and venue defaults, then turns the grid into two fixed header rows and gives
    ''' the venue and colour columns their editors. It must run before BuildGrid, which only adds
    ''' data rows.
    ''' </summary>
    Private Sub InitialiseGrid()
        If AppContext.Configuration IsNot Nothing Then
            If AppContext.Configuration.Defaults.PhonePrefix IsNot Nothing Then PhonePrefix = AppContext.Configuration.Defaults.PhonePrefix.Value
            If AppContext.Configuration.Defaults.DefaultVenue IsNot Nothing Then DefaultVenue = AppContext.Configuration.Defaults.DefaultVenue.Value
        End If

        'Column names
        With Me.C1FlexGridTeacherList
            ' The inserted top row may merge its cells. With Fixed = 2 and Count = 2 only the two
            ' header rows remain, so the first teacher lands at row index 2.
            Dim r As Row = .Rows.Insert(0)
            r.AllowMerging = True

            .Rows.Fixed = 2
            .Rows.Count = 2

            Dim VenueComboStr As String = ""
            If AppContext.Configuration IsNot Nothing AndAlso AppContext.Configuration.Profile.VenueList IsNot Nothing Then
                VenueComboStr = AppContext.BuildComboList(AppContext.Configuration.Profile.VenueList.Value)
                ' The combo list is only set when SelectionChecker.HasText accepts the built
                ' string. Without a venue list, the column keeps whatever editor it already had.
                If SelectionChecker.HasText(VenueComboStr, 1) Then .Cols(StringTable.GetString(92611)).ComboList = VenueComboStr
            End If

            Dim cref As C1.Win.C1FlexGrid.Column

            ' The Color data type is what CellButtonClick checks before it opens a colour dialog.
            ' The chosen colour is kept in the cell style's BackColor, not in the cell's Data.
            cref = .Cols(StringTable.GetString(231996))
            cref.DataType = GetType(Color)
            cref.ComboList = StringTable.GetString(18691)

            cref = .Cols(StringTable.GetString(232007))
            cref.DataType = GetType(Color)
            cref.ComboList = StringTable.GetString(18691)

        End With
    End Sub


    ''' <summary>
    ''' Clears all data rows by cutting Count back to the two header rows, then adds one row for
    ''' each teacher. Drawing stays off while the rows are filled. With no collection, only the
    ''' headers are left.
    ''' </summary>
    Private Sub BuildGrid()

        With Me.C1FlexGridTeacherList
            .Redraw = False
            .Rows.Count = 2

            If Teachers Is Nothing Then
                .Redraw = True
            Else
                Dim sortedList As IOrderedEnumerable(Of Teacher) = From item In Teachers Order By item.LastName, item.FirstName

                For Each t As Teacher In sortedList
                    ' Rows.Add appends after the rows already added, so the grid order follows the
                    ' sorted list.
                    Dim GridRow As C1.Win.C1FlexGrid.Row = .Rows.Add
                    BuildGridRow(GridRow, t)
                Next
                .Redraw = True
            End If
        End With
    End Sub


    ''' <summary>
    ''' Writes every shown field of a teacher into its row. It is used both when the grid is filled
    ''' and after each save in KeySearch, so the row shows the stored, formatted values. A null row
    ''' or teacher leaves the row untouched.
    ''' </summary>
    Private Sub BuildGridRow(ByVal Row As C1.Win.C1FlexGrid.Row, ByVal TeacherItem As Teacher)

        If Row Is Nothing Then Exit Sub
        If TeacherItem Is Nothing Then Exit Sub

        ' Every handler finds the teacher through this link, so a row without it is ignored by
        ' KeySearch, RowColChange and DeleteRow.
        Row.UserData = TeacherItem

        With TeacherItem
            ' The row number comes from the grid index minus one. With two header rows, index 2
            ' shows "1" and index 5 shows "4".
            Row.Item(StringTable.GetString(14531)) = CInt(Row.Index - 1).ToString
            Row.Item(StringTable.GetString(14668)) = .LastName
            Row.Item(StringTable.GetString(14679)) = .FirstName

            Dim cref As C1.Win.C1FlexGrid.CellRange = Me.C1FlexGridTeacherList.GetCellRange(Row.Index, Me.C1FlexGridTeacherList.Cols(StringTable.GetString(92561)).Index)
            Row.Item(StringTable.GetString(92561)) = CommonHelpers.FormatPhoneNumber(.HomePhone)
            cref.Data = CommonHelpers.FormatPhoneNumber(.HomePhone)

            cref = Me.C1FlexGridTeacherList.GetCellRange(Row.Index, Me.C1FlexGridTeacherList.Cols(StringTable.GetString(124136)).Index)
            ' The raw mobile number stored here is replaced at once by the cell range write below,
            ' which targets the same cell. The cell ends up showing the formatted number.
            Row.Item(StringTable.GetString(124136)) = .MobilePhone
            cref.Data = CommonHelpers.FormatPhoneNumber(.MobilePhone)

            Row.Item(StringTable.GetString(92583)) = .Address
            Row.Item(StringTable.GetString(124187)) = .Town
            Row.Item(StringTable.GetString(92594)) = .Email
            Row.Item(StringTable.GetString(124149)) = .Postcode
            Row.Item(StringTable.GetString(92574)) = .Title
            Row.Item(StringTable.GetString(92611)) = .Venue
            Row.Item(StringTable.GetString(124166)) = .Notes

            ' With no instruments the cell shows the default text, with one it shows that
            ' instrument's name, and with more it shows a count: for three instruments, the format
            ' string filled with 3.
            Dim InstrumentText As String = StringTable.GetString(232026)
            If .Instruments IsNot Nothing AndAlso .Instruments.Count > 0 Then
                If .Instruments.Count = 1 Then
                    InstrumentText = .Instruments(0).Name
                Else
                    InstrumentText = String.Format(StringTable.GetString(232041), .Instruments.Count)
                End If
            End If
            Row.Item(StringTable.GetString(232074)) = InstrumentText

            cref = Me.C1FlexGridTeacherList.GetCellRange(Row.Index, Me.C1FlexGridTeacherList.Cols(StringTable.GetString(231996)).Index)
            ' StyleNew gives the cell its own style, so the ForeColor set next through Style lands
            ' on that same style and not on a shared one.
            cref.StyleNew.BackColor = .BackColour
            cref.Style.ForeColor = .ForeColour

            ' The fore-colour column shows the teacher's ForeColour as its background, a colour
            ' swatch. KeySearch reads that BackColor back into ForeColour.
            cref = Me.C1FlexGridTeacherList.GetCellRange(Row.Index, Me.C1FlexGridTeacherList.Cols(StringTable.GetString(232007)).Index)
            cref.StyleNew.BackColor = .ForeColour

            ' The name cells preview the teacher's own colour pair.
            cref = Me.C1FlexGridTeacherList.GetCellRange(Row.Index, Me.C1FlexGridTeacherList.Cols(StringTable.GetString(14668)).Index)
            cref.StyleNew.BackColor = .BackColour
            cref.Style.ForeColor = .ForeColour

            cref = Me.C1FlexGridTeacherList.GetCellRange(Row.Index, Me.C1FlexGridTeacherList.Cols(StringTable.GetString(14679)).Index)
            cref.StyleNew.BackColor = .BackColour
            cref.Style.ForeColor = .ForeColour
        End With
    End Sub


    ''' <summary>
    ''' Cancels the grid's own new-row entry while a new teacher is still unsaved, so only one
    ''' pending new row can exist.
    ''' </summary>
    Private Sub C1FlexGridTeacherList_BeforeAddRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGridTeacherList.BeforeAddRow
        If isAddingNew Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Gives the row the grid just added a default new teacher. That teacher is neither saved nor
    ''' put in Teachers until KeySearch finds its required fields filled.
    ''' </summary>
    Private Sub C1FlexGridTeacherList_AfterAddRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGridTeacherList.AfterAddRow
        ' set this row userdata property to a business object
        Dim RI As C1.Win.C1FlexGrid.Row = Me.C1FlexGridTeacherList.Rows(e.Row)
        Dim NewTeacher As Teacher = AddAnotherRow(RI)
    End Sub

    ''' <summary>
    ''' Commits the value just edited in a cell to the row's teacher.
    ''' </summary>
    Private Sub C1FlexGridTeacherList_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGridTeacherList.AfterEdit

        KeySearch(e.Row, e.Col)
    End Sub

    ''' <summary>
    ''' Colour columns open a colour dialog, and the instrument column opens the instrument picker.
    ''' Any other column with a cell button does nothing here.
    ''' </summary>
    Private Sub C1FlexGridTeacherList_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGridTeacherList.CellButtonClick

        If Me.C1FlexGridTeacherList.Cols(e.Col).DataType Is GetType(Color) Then
            Dim ColorBox As New ColorDialog
            Dim ColorCell As C1.Win.C1FlexGrid.CellRange = Me.C1FlexGridTeacherList.GetCellRange(e.Row, e.Col)
            ' The dialog opens on the cell's current colour when the cell has a style.
            If ColorCell.Style IsNot Nothing Then ColorBox.Color = ColorCell.Style.BackColor
            If ColorBox.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim cref As C1.Win.C1FlexGrid.CellRange = Me.C1FlexGridTeacherList.GetCellRange(e.Row, e.Col)
                ' The pick is kept as the cell's back colour. KeySearch then copies it into
                ' BackColour or ForeColour depending on the column.
                cref.StyleNew.BackColor = ColorBox.Color
                KeySearch(e.Row, e.Col)
            End If
            ' Disposed whether or not the user pressed OK.
            ColorBox.Dispose()
        ElseIf Me.C1FlexGridTeacherList.Cols(e.Col).Name = StringTable.GetString(232074) Then
            ' The picker edits the teacher on the current row. For this column KeySearch only
            ' marks the teacher for saving, because the list has already been assigned here.
            Dim SelectedTeacher As Teacher = TryCast(GridRowHelpers.GetCurrentRowUserData(Me.C1FlexGridTeacherList), Teacher)
            If SelectedTeacher Is Nothing Then Exit Sub
            Dim Dlg As New InstrumentSelectionForm
            Dlg.SelectedInstruments = SelectedTeacher.Instruments
            If Dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                SelectedTeacher.Instruments = Dlg.SelectedInstruments
                KeySearch(e.Row, e.Col)
            End If
            Dlg.Dispose()
        End If
    End Sub

    Private Sub C1FlexGridTeacherList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1FlexGridTeacherList.DoubleClick
    End Sub


    ''' <summary>
    ''' A press on row 0, or outside the rows (MouseRow -1), clears the current row, which disables
    ''' Delete through RowColChange. A right press on a cell also makes that cell current.
    ''' </summary>
    Private Sub C1FlexGridTeacherList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles C1FlexGridTeacherList.MouseDown
        Dim mr As Integer = Me.C1FlexGridTeacherList.MouseRow
        Dim mc As Integer = Me.C1FlexGridTeacherList.MouseCol

        If mr <= 0 Then
            Me.C1FlexGridTeacherList.Row = -1
        End If

        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        If mr < 0 Then Exit Sub
        Me.C1FlexGridTeacherList.Row = mr
        Me.C1FlexGridTeacherList.Col = mc
    End Sub


    ''' <summary>
    ''' Normalises a home or mobile phone number before the grid commits it. Empty input, or input
    ''' that normalises to nothing, is committed as typed. With a prefix P, a 7-character result
    ''' becomes P followed by those seven characters.
    ''' </summary>
    Private Sub C1FlexGridTeacherList_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles C1FlexGridTeacherList.ValidateEdit
        With Me.C1FlexGridTeacherList
            Select Case e.Col
                Case .Cols(StringTable.GetString(92561)).Index, .Cols(StringTable.GetString(124136)).Index
                    Dim tmpstr As String = .Editor.Text
                    If Not SelectionChecker.HasText(tmpstr, 1) Then Exit Sub

                    Dim NewText As String = CommonHelpers.NormalizePhoneNumber(tmpstr)
                    If Not SelectionChecker.HasText(NewText, 1) Then Exit Sub
                    If NewText.Length = 7 Then NewText = PhonePrefix & NewText
                    .Editor.Text = NewText
                Case Else
            End Select
        End With
    End Sub

    Private Sub C1FlexGridTeacherList_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGridTeacherList.BeforeEdit
    End Sub

    ''' <summary>
    ''' Sets the buttons for the current row. On a new teacher both are off. On a saved teacher both
    ''' follow isAddingNew. On a row with no teacher, Add follows isAddingNew and Delete is off.
    ''' </summary>
    Private Sub C1FlexGridTeacherList_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1FlexGridTeacherList.RowColChange
        If Not isLoaded Then Exit Sub

        Dim r As Integer = Me.C1FlexGridTeacherList.Row
        Dim SelectedTeacher As Teacher = Nothing
        ' Header rows get no teacher here, so they fall to the last branch.
        If r >= 0 Then SelectedTeacher = TryCast(Me.C1FlexGridTeacherList.Rows(r).UserData, Teacher)

        If SelectedTeacher IsNot Nothing AndAlso CType(SelectedTeacher, IEditable(Of Teacher)).IsNew Then
            ButtonAddNewTeacher.Enabled = False
            ButtonDeleteTeacher.Enabled = False
        ElseIf SelectedTeacher IsNot Nothing Then
            ButtonAddNewTeacher.Enabled = Not isAddingNew
            ButtonDeleteTeacher.Enabled = Not isAddingNew
        Else
            ButtonAddNewTeacher.Enabled = Not isAddingNew
            ButtonDeleteTeacher.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only Ctrl+V is handled. Other keys keep the grid's default behaviour.
    ''' </summary>
    Private Sub C1FlexGridTeacherList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles C1FlexGridTeacherList.KeyDown
        If e.Control Then
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.V
                    PasteCopiedSelection()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Puts clipboard text into the current cell range and commits it. Only the top-left cell (r1,
    ''' c1) goes to KeySearch and is saved to its teacher.
    ''' </summary>
    Private Sub PasteCopiedSelection()
        Dim srcrange As CellRange = GridRowHelpers.GetCurrentCellRange(Me.C1FlexGridTeacherList)
        ' A range starting on row 0 or column 0 is not pasted into.
        If Not (srcrange.r1 > 0 And srcrange.c1 > 0) Then Exit Sub

        Dim ClipboardText As String = My.Computer.Clipboard.GetText
        If Not SelectionChecker.HasText(ClipboardText, 1) Then Exit Sub
        ' Clipboard text longer than 35 characters is ignored completely, not shortened.
        If ClipboardText.Length > 35 Then Exit Sub

        Select Case srcrange.c1
            Case Me.C1FlexGridTeacherList.Cols(StringTable.GetString(14668)).Index, Me.C1FlexGridTeacherList.Cols(StringTable.GetString(14679)).Index
                srcrange.Data = My.Computer.Clipboard.GetText

            Case Else
                srcrange.Data = My.Computer.Clipboard.GetText

        End Select
        KeySearch(srcrange.r1, srcrange.c1)
    End Sub

    ''' <summary>
    ''' Copies one cell's value into the row's teacher. ValueSetupfromClipboard means a value was
    ''' taken, whatever its source, and ValidateCell is false only for columns not listed below. The
    ''' teacher is saved only if a value was taken and it is not a new teacher still missing
    ''' required fields.
    ''' </summary>
    Private Sub KeySearch(ByVal r As Integer, ByVal c As Integer)
        ' called by afteredit, when the field changes
        With C1FlexGridTeacherList

            Dim ValueSetupfromClipboard As Boolean = False
            Dim TeacherItem As Teacher = TryCast(.Rows(r).UserData, Teacher)
            If TeacherItem Is Nothing Then Exit Sub

            Dim PhoneChanged As Boolean = False
            Dim PhoneNumberStr As String = ""

            Dim CellRangeRef As CellRange = .GetCellRange(r, c)
            Dim ValidateCell As Boolean = True

            Select Case c
                Case .Cols(StringTable.GetString(14679)).Index
                    ' A text field changes only when the cell holds a String. Otherwise, for
                    ' example when the cell is empty, the property is kept and nothing is saved.
                    If TypeOf CellRangeRef.Data Is String Then
                        TeacherItem.FirstName = CellRangeRef.Data.ToString
                        ValueSetupfromClipboard = True
                    End If
                Case .Cols(StringTable.GetString(14668)).Index
                    If TypeOf CellRangeRef.Data Is String Then
                        TeacherItem.LastName = CellRangeRef.Data.ToString
                        ValueSetupfromClipboard = True
                    End If
                Case .Cols(StringTable.GetString(92561)).Index
                    If TypeOf CellRangeRef.Data Is String Then
                        ' The number is normalised and prefixed the same way as in ValidateEdit
                        ' and written back into the cell. After a successful save, BuildGridRow
                        ' replaces it with the formatted form.
                        TeacherItem.HomePhone = AlphaStrLocal(CellRangeRef.Data.ToString)
                        CellRangeRef.Data = TeacherItem.HomePhone
                        ValueSetupfromClipboard = True
                        PhoneChanged = True
                        PhoneNumberStr = TeacherItem.HomePhone
                    End If
                Case .Cols(StringTable.GetString(124136)).Index
                    If TypeOf CellRangeRef.Data Is String Then
                        TeacherItem.MobilePhone = Me.AlphaStrLocal(CellRangeRef.Data.ToString)
                        CellRangeRef.Data = TeacherItem.MobilePhone
                        ValueSetupfromClipboard = True
                        PhoneChanged = True
                        PhoneNumberStr = TeacherItem.MobilePhone
                    End If
                Case .Cols(StringTable.GetString(92594)).Index
                    If TypeOf CellRangeRef.Data Is String Then
                        TeacherItem.Email = CellRangeRef.Data.ToString
                        ValueSetupfromClipboard = True
                    End If
                Case .Cols(StringTable.GetString(124149)).Index
                    If TypeOf CellRangeRef.Data Is String Then
                        TeacherItem.Postcode = CellRangeRef.Data.ToString
                        ValueSetupfromClipboard = True
                    End If
                Case .Cols(StringTable.GetString(92583)).Index
                    If TypeOf CellRangeRef.Data Is String Then
                        TeacherItem.Address = CellRangeRef.Data.ToString
                        ValueSetupfromClipboard = True
                    End If
                Case .Cols(StringTable.GetString(124187)).Index
                    If TypeOf CellRangeRef.Data Is String Then
                        TeacherItem.Town = CellRangeRef.Data.ToString
                        ValueSetupfromClipboard = True
                    End If
                Case .Cols(StringTable.GetString(92574)).Index
                    If TypeOf CellRangeRef.Data Is String Then
                        TeacherItem.Title = CellRangeRef.Data.ToString
                        ValueSetupfromClipboard = True
                    End If
                Case .Cols(StringTable.GetString(124166)).Index
                    If TypeOf CellRangeRef.Data Is String Then
                        TeacherItem.Notes = CellRangeRef.Data.ToString
                        ValueSetupfromClipboard = True
                    End If
                Case .Cols(StringTable.GetString(92611)).Index
                    If TypeOf CellRangeRef.Data Is String Then
                        TeacherItem.Venue = CellRangeRef.Data.ToString
                        ValueSetupfromClipboard = True
                    End If
                Case .Cols(StringTable.GetString(41398)).Index
                    ' Rate columns are taken only when the cell holds a Decimal. Any other value
                    ' leaves the rate unchanged.
                    If TypeOf CellRangeRef.Data Is Decimal Then
                        TeacherItem.LessonRate = CDec(CellRangeRef.Data)
                        ValueSetupfromClipboard = True
                    End If
                Case .Cols(StringTable.GetString(4296)).Index
                    If TypeOf CellRangeRef.Data Is Decimal Then
                        TeacherItem.GroupLessonRate = CDec(CellRangeRef.Data)
                        ValueSetupfromClipboard = True
                    End If
                ' The instrument picker has already set the list, so this branch only asks for a
                ' save.
                Case .Cols(StringTable.GetString(232074)).Index
                    ValueSetupfromClipboard = True
                Case .Cols(StringTable.GetString(231996)).Index
                    ' Colour columns read the cell style's back colour. For the fore-colour column
                    ' that swatch background becomes ForeColour.
                    If CellRangeRef.Style IsNot Nothing Then
                        TeacherItem.BackColour = CellRangeRef.Style.BackColor
                        ValueSetupfromClipboard = True
                    End If
                Case .Cols(StringTable.GetString(232007)).Index
                    If CellRangeRef.Style IsNot Nothing Then
                        TeacherItem.ForeColour = CellRangeRef.Style.BackColor
                        ValueSetupfromClipboard = True
                    End If
                Case Else
                    ValidateCell = False
            End Select

            ' Any listed column marks the teacher modified, even when a type check above took no
            ' value.
            If ValidateCell Then CType(TeacherItem, IEditable(Of Teacher)).MarkModified()

            Dim IsIncompleteNew As Boolean = False
            Dim IsCompletedNew As Boolean = False

            ' A new teacher without its required fields stays unsaved and out of Teachers. Its row
            ' stays green, and the user keeps filling cells.
            If CType(TeacherItem, IEditable(Of Teacher)).IsNew And Not Teacher.HasRequiredFields(TeacherItem) Then
                IsIncompleteNew = True
            End If

            If CType(TeacherItem, IEditable(Of Teacher)).IsNew And Not IsIncompleteNew Then
                IsCompletedNew = True
            End If

            Dim ThisRow As C1.Win.C1FlexGrid.Row = Me.C1FlexGridTeacherList.Rows(r)
            ' A successful save turns the row white, clearing the green set by AddAnotherRow. If
            ' the save fails, the method stops after the message, so the row is not redrawn, a new
            ' teacher is not added and duplicates are not checked.
            If ValueSetupfromClipboard And Not IsIncompleteNew Then
                Try
                    TeacherItem.Save(AppContext.AppDatabase.Connection)
                    ThisRow.StyleNew.BackColor = Color.White
                Catch ex As Exception
                    MsgBox(StringTable.GetString(41210), MsgBoxStyle.Critical, StringTable.GetString(1743))
                    Exit Sub
                End Try

                BuildGridRow(ThisRow, TeacherItem)
                ' After a new teacher's first save, Add comes back on. Otherwise Add follows
                ' isAddingNew.
                ButtonAddNewTeacher.Enabled = IsCompletedNew OrElse Not isAddingNew
                ButtonDeleteTeacher.Enabled = True
                ' IsCompletedNew was worked out before Save, so the first save of a new teacher is
                ' what adds it to the shared collection and ends adding mode.
                If IsCompletedNew Then
                    Teachers.AddItem(TeacherItem)
                    isAddingNew = False
                End If
            End If

            ' The duplicate check also runs for an incomplete new teacher, whose phone number was
            ' set even though the save was skipped.
            If PhoneChanged Then CheckSibling(TeacherItem, PhoneNumberStr)
        End With
    End Sub

    ''' <summary>
    ''' Normalises a phone number and puts PhonePrefix in front when the result is exactly 7
    ''' characters. A blank result is returned as it is.
    ''' </summary>
    Private Function AlphaStrLocal(ByVal TempStr As String) As String
        TempStr = CommonHelpers.NormalizePhoneNumber(TempStr)
        If Not String.IsNullOrWhiteSpace(TempStr) And TempStr.Length = 7 Then TempStr = PhonePrefix & TempStr
        Return TempStr
    End Function

    Private Sub NewRowBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddNewTeacher.Click
        Dim NewTeacher As Teacher = AddAnotherRow(Nothing)
    End Sub

    Private Sub DeleteRowBtn_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteTeacher.Click
        DeleteRow()
    End Sub

    ''' <summary>
    ''' Attaches a default teacher to the given row, or to a new row at the end when none is given.
    ''' It marks the row green as unsaved, turns both buttons off, moves to column index 2 of that
    ''' row and enters adding mode.
    ''' </summary>
    Private Function AddAnotherRow(Optional ByVal r As Row = Nothing) As Teacher
        Dim newrowref As Row = Nothing
        If r IsNot Nothing Then
            newrowref = r
        Else
            newrowref = Me.C1FlexGridTeacherList.Rows.Add
        End If

        Dim NewItem As Teacher = NewTeacherDefaults()
        newrowref.UserData = NewItem
        newrowref.StyleNew.BackColor = Color.LightGreen
        ButtonAddNewTeacher.Enabled = False
        ButtonDeleteTeacher.Enabled = False

        ' Moving the row raises RowColChange before isAddingNew is set, and the buttons were
        ' already turned off above.
        Me.C1FlexGridTeacherList.Row = newrowref.Index
        isAddingNew = True
        Me.C1FlexGridTeacherList.Col = 2
        Return NewItem
    End Function

    ''' <summary>
    ''' Creates an active teacher starting today, with light blue and black colours and the default
    ''' venue.
    ''' </summary>
    Private Function NewTeacherDefaults() As Teacher
        Dim NewTeacher As New Teacher
        NewTeacher.Status = Teacher.TeacherStatus.Active
        NewTeacher.StartDate = Today
        NewTeacher.BackColour = Color.LightBlue
        NewTeacher.ForeColour = Color.Black
        NewTeacher.Venue = DefaultVenue

        If AppContext.Configuration IsNot Nothing Then
            ' Configured rates are divided by 100, so a stored 2500 becomes 25. Without
            ' configuration the rates keep the Teacher defaults.
            NewTeacher.LessonRate = CDec(AppContext.Configuration.LessonFees.LessonRate.Value / 100)
            NewTeacher.GroupLessonRate = CDec(AppContext.Configuration.GroupFees.GroupLessonRate.Value / 100)
        End If
        Return NewTeacher
    End Function

    Private Sub DeleteRow()
        ' Ends any open cell edit first, so a pending value is committed before the teacher is
        ' deleted.
        Dim EditFinished As Boolean = Me.C1FlexGridTeacherList.FinishEditing()
        Dim RI As C1.Win.C1FlexGrid.Row = GridRowHelpers.GetCurrentRow(Me.C1FlexGridTeacherList)
        If RI Is Nothing Then Exit Sub
        Dim SelectedTeacher As Teacher = TryCast(RI.UserData, Teacher)
        If SelectedTeacher Is Nothing Then
            Exit Sub
        End If
        Dim WasNew As Boolean = SelectedTeacher.IsNew

        ' The row is removed only after the delete is saved, so a failure leaves it in place.
        Try
            ' Delete also takes the teacher out of the cached list that Teachers refers to.
            SelectedTeacher.Delete(AppContext.AppDatabase.Connection)
            SelectedTeacher = Nothing
            ' A removed unsaved new teacher (a No to the duplicate prompt) lets adding start again
            ' once the row change that the removal raises sets the buttons.
            If WasNew Then isAddingNew = False
            Me.C1FlexGridTeacherList.Rows.Remove(RI)
            ' Set after the removal so Delete stays off even if the row change has just turned it
            ' on.
            ButtonDeleteTeacher.Enabled = False
        Catch ex As Exception
            MsgBox(StringTable.GetString(10419), MsgBoxStyle.Critical, StringTable.GetString(124779))
        End Try

    End Sub

    ''' <summary>
    ''' Looks for another teacher that matches the edited one, first among the teachers on grid rows
    ''' (including unsaved new ones) and then in the whole collection. Yes keeps both. No removes
    ''' the teacher on the current grid row through DeleteRow.
    ''' </summary>
    Private Sub CheckSibling(ByVal TeacherItem As Teacher, ByVal PhoneNumber As String)
        If TeacherItem Is Nothing OrElse Teachers Is Nothing Then Exit Sub

        Dim GridTeachers As New TeacherCollection
        For Each GridRow As C1.Win.C1FlexGrid.Row In Me.C1FlexGridTeacherList.Rows
            Dim RowTeacher As Teacher = TryCast(GridRow.UserData, Teacher)
            If RowTeacher IsNot Nothing Then
                ' Contains keeps each teacher object in the set only once.
                If Not GridTeachers.Contains(RowTeacher) Then GridTeachers.AddItem(RowTeacher)
            End If
        Next

        Dim MatchingTeacher As Teacher = GridTeachers.FindDuplicate(TeacherItem)
        If MatchingTeacher Is Nothing Then
            MatchingTeacher = Teachers.FindDuplicate(TeacherItem)
        End If

        If MatchingTeacher IsNot Nothing Then
            Dim CurrentRow As C1.Win.C1FlexGrid.Row = GridRowHelpers.GetCurrentRow(Me.C1FlexGridTeacherList)
            Dim Result As MsgBoxResult = MsgBox(StringTable.GetString(124852) & PhoneNumber & StringTable.GetString(232097) & MatchingTeacher.DisplayName & StringTable.GetString(232158), MsgBoxStyle.YesNo, StringTable.GetString(232249))
            ' The grid goes into cell selection after the prompt, whichever answer was given.
            Me.C1FlexGridTeacherList.SelectionMode = SelectionModeEnum.Cell
            If Result = MsgBoxResult.Yes Then
                Me.C1FlexGridTeacherList.Row = CurrentRow.Index
            Else
                Me.C1FlexGridTeacherList.Row = CurrentRow.Index
                DeleteRow()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the cached collection on first use and shares it through Teachers. If that fails,
    ''' Teachers stays Nothing, so BuildGrid shows only headers and CheckSibling returns at once.
    ''' </summary>
    Private Sub LoadTeacherList()
        Try
            If AppContext.AppDatabase.DataCache.Teachers Is Nothing Then AppContext.AppDatabase.DataCache.Teachers = New TeacherCollection(AppContext.AppDatabase.Connection, -1)
            Teachers = AppContext.AppDatabase.DataCache.Teachers
        Catch ex As Exception
            MsgBox(StringTable.GetString(125605), MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Wired to hover events in Load. Shows the help text marked by the hovered control's Tag.
    ''' </summary>
    Private Sub ShowControlHelp(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctl As Control = CType(sender, Control)
        UcHelpBox1.HighlightMarkedText(ctl.Tag)
    End Sub

    Private Sub ClearControlHelp(ByVal sender As Object, ByVal e As System.EventArgs)
        UcHelpBox1.ClearHelpText()
    End Sub

    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions

    End Sub

    ''' <summary>
    ''' Applies the saved splitter distance only when it is at least the first panel's minimum size,
    ''' so a saved 0 is ignored.
    ''' </summary>
    Private Sub GetSplitterHeight()
        Dim dv As Integer = CInt(WindowPersistence.LoadSetting(Me.Name, StringTable.GetString(11592)))
        If dv >= Me.SplitContainer1.Panel1MinSize Then Me.SplitContainer1.SplitterDistance = dv
    End Sub

    Private Sub SaveSplitterHeight()
        WindowPersistence.SaveSetting(Me.Name, StringTable.GetString(11592), Me.SplitContainer1.SplitterDistance)
    End Sub

    ''' <summary>
    ''' When the form closes as a child of MainForm2, that window's side panel is shown again.
    ''' </summary>
    Private Sub TeacherListForm_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Me.IsMdiChild Then
            If TypeOf Me.MdiParent Is MainForm2 Then
                CType(Me.MdiParent, MainForm2).ShowSidePanel()
            End If
        End If

    End Sub

    Private Sub TeacherListForm_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Paired with GetSplitterHeight, which restores the value when the form is shown.
        SaveSplitterHeight()
    End Sub

    Private Sub TeacherListForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        GetSplitterHeight()
    End Sub

    ''' <summary>
    ''' Order matters here. Hover help and data come first, the grid columns are set up before rows
    ''' are added, and isLoaded turns true only once the fill is done, so RowColChange ignores the
    ''' fill.
    ''' </summary>
    Private Sub TeacherListForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        isLoaded = False
        HelpMessagePanel.WireHoverEvents(Me, New EventHandler(AddressOf ShowControlHelp), New EventHandler(AddressOf ClearControlHelp))

        If Teachers Is Nothing Then LoadTeacherList()

        InitialiseGrid()
        BuildGrid()
        isLoaded = True

        Me.C1FlexGridTeacherList.Focus()
    End Sub

End Class
