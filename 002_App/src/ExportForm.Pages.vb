' Handles the menus and grid rows of the export form's page list. Menu clicks go through small
' handlers to routines that open dialogs for the selected student (_selectedPage) or the current
' batch (_batchSelection), and those routines exit quietly when the selection they need is
' missing. UpdateMenuState enables or disables the main menu and the grid context menu from a
' PageStatus value. Each grid row keeps its state in cell UserData. ApplyRowStyle stores a
' PageStatus that GetRowStatus reads back, and BindRowPage stores a Student that GetRowPage reads
' back, so writers and readers must use the same StringTable column keys.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports C1.Win.C1Input
Imports C1.Win.C1Report
Imports System.Data.SqlClient
Imports C1.C1Excel

Partial Public Class ExportForm
    Inherits System.Windows.Forms.Form
    Implements StringTable2.IEventSink, ChangeBroadcaster.ISubscriber

#Region "declarations"

#End Region

#Region "controls"
#End Region


    ''' <summary>
    ''' Will be used to Disable items
    ''' </summary>
    Private Sub SetItemsEnabled(ByVal mnu As ContextMenuStrip, ByVal visible As Boolean)
        Dim o As Object
        Dim mnuitem As ToolStripMenuItem

        For Each o In mnu.Items
            ' Only ToolStripMenuItem entries change; separators and other item types fail the
            ' TryCast and are left as they are.
            mnuitem = TryCast(o, ToolStripMenuItem)
            If Not mnuitem Is Nothing Then
                mnuitem.Enabled = visible
            End If
        Next

    End Sub


    Private Sub UpdateMenuState(ByVal enumjbstatus As PageStatus)
        ' Idle is the only status that disables the menus; every other status leaves them enabled.
        Dim vvisible As Boolean = True

        If enumjbstatus = PageStatus.Idle Then
            vvisible = False
        End If

        SetMenuEnabled(MainMenu, vvisible)
        SetItemsEnabled(GridContextMenu, vvisible)

        ' Help and Exit visibility depends only on whether _kindFilter is set, not on the status
        ' passed in.
        If Not _kindFilter Is Nothing Then
            HelpMenuItem.Visible = True
            ExitMenuItem.Visible = True
        Else
            HelpMenuItem.Visible = False
            ExitMenuItem.Visible = False
        End If


        ' For Idle the blanket disable above stands, and the per-item settings below are not
        ' applied.
        If enumjbstatus = PageStatus.Idle Then
            Exit Sub
        End If

        ' After the blanket enable, Running and Unknown keep Close and Remove enabled, while
        ' Stopped and Paused turn them off again.
        Select Case enumjbstatus
            Case PageStatus.Running, PageStatus.Unknown
                CloseMenuItem.Enabled = True
                RemoveMenuItem.Enabled = True

            Case PageStatus.Stopped, PageStatus.Paused, PageStatus.Idle
                CloseMenuItem.Enabled = False
                RemoveMenuItem.Enabled = False
        End Select

    End Sub

    ''' <summary>
    ''' Each handler only forwards to one routine; the Handles clause alone decides which menu items
    ''' reach it, so rewiring a menu item means editing that clause.
    ''' </summary>
    Private Sub HandleInfoClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitMenuItem2.Click, ToolsMenuItem.Click
        ShowPageInfo()
    End Sub

    Private Sub HandleCloseClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportMenuItem.Click, ExportPdfMenuItem.Click
        ClosePage()
    End Sub

    Private Sub HandleOpenClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintMenuItem.Click, PrintPreviewMenuItem.Click
        OpenPage()
    End Sub

    Private Sub HandleEditClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseMenuItem.Click, RemoveMenuItem.Click
        EditPage()
    End Sub

    Private Sub HandlePropertiesClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitMenuItem.Click, HelpMenuItem.Click
        ShowPageProperties()
    End Sub


    Private Sub OpenPage()
        Dim frmNew As LessonInfoForm

        ' A selected student takes precedence and gets only the prompt; the batch path runs only
        ' when no student is selected.
        If Not _selectedPage Is Nothing Then
            Dialogs.ShowPrompt(_selectedPage, False)
        Else
            If _batchSelection Is Nothing Then
                Exit Sub
            End If

            Dialogs.ShowPrompt(_batchSelection, False, False)

            ' _selectedPage is Nothing in this branch, so the lesson dialog receives the batch as
            ' its source and no initial student.
            frmNew = New LessonInfoForm
            frmNew.InitialStudent = _selectedPage
            frmNew.StudentSource = _batchSelection

            Dim dlgres As DialogResult = frmNew.ShowDialog(Me)
        End If
    End Sub

    Private Sub ClosePage()
        ' Follows the same precedence as OpenPage but stops after the prompt.
        If Not _selectedPage Is Nothing Then
            Dialogs.ShowPrompt(_selectedPage, False)
        Else
            If _batchSelection Is Nothing Then
                Exit Sub
            End If

            Dialogs.ShowPrompt(_batchSelection, False, False)
        End If
    End Sub

    Private Sub ShowPageInfo()
        If _batchSelection Is Nothing Then
            Exit Sub
        Else
            ' Opens the billing dialog modally over this form, showing the batch with the overdue
            ' view.
            Dim frmNew As New BillingForm
            frmNew.Settings = _batchSelection
            frmNew.ViewKind = Invoice.CollectionStatus.Overdue

            frmNew.ShowDialog(Me)
        End If
    End Sub

    Private Sub ShowPageProperties()
        If _batchSelection Is Nothing Then
            Exit Sub
        Else
            ' Opens the date-range dialog in editable mode, handing it the batch and the current
            ' _kindFilter.
            Dim frmNew As New DateRangeForm
            frmNew.IsReadOnly = False
            frmNew.Connection = _batchSelection
            frmNew.CurrentTransaction = _kindFilter
            frmNew.OwnerWindow = Me

            Dim dlgres As DialogResult = frmNew.ShowDialog()
        End If
    End Sub

    Private Sub EditPage()
        Dim frmNew As DateRangeForm
        Dim oBatch As ColumnLayout
        Dim colChanges As Collection

        If _batchSelection Is Nothing Then
            Exit Sub
        Else
            frmNew = New DateRangeForm
            ' Opens the dialog read-only in admin mode; afterwards the edits are taken from its
            ' _changeLog, and Nothing there means there is nothing to apply.
            frmNew.IsReadOnly = True
            frmNew.IsAdmin = True
            frmNew.Connection = _batchSelection
            frmNew.OwnerWindow = Me

            Dim dlgres As DialogResult = frmNew.ShowDialog()

            colChanges = frmNew._changeLog
            If colChanges Is Nothing Then
                Exit Sub
            End If

            ' Building and saving sit in separate Try blocks. A failure in either shows the same
            ' StringTable error and returns before FillInvoiceColumns runs.
            oBatch = Nothing
            Try
                oBatch = ColumnLayout.Create(_batchSelection, AppContext.Codes.ExportCode, _document, AppContext.CurrentUser, colChanges)
            Catch ex As Exception
                MsgBox(StringTable.GetString(40642), MsgBoxStyle.Critical, StringTable.GetString(11134))
                Exit Sub
            End Try

            Try
                If Not oBatch Is Nothing Then oBatch.Save(AppContext.AppDatabase.Connection)
            Catch ex As Exception
                MsgBox(StringTable.GetString(40642), MsgBoxStyle.Critical, StringTable.GetString(11134))
                Exit Sub
            End Try

            FillInvoiceColumns(_batchSelection, oBatch)
        End If
    End Sub

    ''' <summary>
    ''' Counts and sums the non-null rentals. With amounts 10.00 and 5.50 it returns 15.50 in format
    ''' 2256, then text 25680, then "2", then text 16722. A single rental gives only the formatted
    ''' amount, and no page or no rentals gives text 46713.
    ''' </summary>
    Private Function BuildTotalText(ByVal page As Student) As String
        Dim decTotal As Decimal
        Dim intCount As Integer
        Dim item As RentalItem

        If page Is Nothing Then
            Return StringTable.GetString(46713)
        Else
            intCount = 0
            decTotal = 0

            For Each item In page.ctRentals
                If item Is Nothing Then
                Else
                    intCount += 1
                    decTotal += item.Amount
                End If
            Next

            If intCount = 0 Then
                Return StringTable.GetString(46713)
            ElseIf intCount = 1 Then
                Return decTotal.ToString(StringTable.GetString(2256))
            ElseIf intCount > 1 Then
                Return decTotal.ToString(StringTable.GetString(2256)) & StringTable.GetString(25680) & CStr(intCount) & StringTable.GetString(16722)
            Else
                Return ""
            End If
        End If
    End Function

    ''' <summary>
    ''' CanEdit and CanDelete both return False for any page, including Nothing.
    ''' </summary>
    Private Function CanEdit(ByVal page As Student) As Boolean
        Return False
    End Function

    Private Function CanDelete(ByVal page As Student) As Boolean
        Return False
    End Function

    Private Sub InitializeRow(ByVal dtr As C1.Win.C1FlexGrid.Row)
        If dtr Is Nothing Then
            Exit Sub
        Else
            ' The column index is read first because the third write goes to the column two
            ' positions right of column 46720, which is addressed by position rather than by key.
            Dim intCol As Integer = Grid.Cols(StringTable.GetString(46720)).Index

            dtr(StringTable.GetString(46720)) = StringTable.GetString(46737)
            dtr(StringTable.GetString(46782)) = StringTable.GetString(46737)
            dtr(intCol + 2) = StringTable.GetString(46737)
            ' The three cells hold the same text, so merging lets the grid join them when merging
            ' is active on the grid.
            dtr.AllowMerging = True
        End If
    End Sub

    '
    ''' <summary>
    ''' Validate if cell has value its color
    ''' </summary>
    Private Sub ApplyRowStyle(ByVal dtr As C1.Win.C1FlexGrid.Row, ByVal vvalue As PageStatus)
        Dim rg As CellRange

        If dtr Is Nothing Then Exit Sub

        ' Writes the status label into the status column, colours that cell and stores the enum in
        ' its UserData for GetRowStatus. Idle matches no case, so the row is left unchanged.
        Select Case vvalue
            Case PageStatus.Running
                dtr(StringTable.GetString(28303)) = StringTable.GetString(46815)
                rg = Grid.GetCellRange(dtr.Index, Grid.Cols(StringTable.GetString(28303)).Index)
                rg.StyleNew.BackColor = _colorPrimary

                rg.UserData = vvalue

            Case PageStatus.Paused
                dtr(StringTable.GetString(28303)) = StringTable.GetString(30126)
                rg = Grid.GetCellRange(dtr.Index, Grid.Cols(StringTable.GetString(28303)).Index)
                rg.StyleNew.BackColor = _colorWarning

                rg.UserData = vvalue

            Case PageStatus.Stopped
                dtr(StringTable.GetString(28303)) = StringTable.GetString(46842)
                rg = Grid.GetCellRange(dtr.Index, Grid.Cols(StringTable.GetString(28303)).Index)
                rg.StyleNew.BackColor = _approvedColor

                rg.UserData = vvalue

            Case PageStatus.Unknown
                dtr(StringTable.GetString(28303)) = StringTable.GetString(46861)
                rg = Grid.GetCellRange(dtr.Index, Grid.Cols(StringTable.GetString(28303)).Index)
                rg.StyleNew.BackColor = _colorError

                ' Unknown is the only status that also sets white text on its error background.
                rg.Style.ForeColor = Color.White
                rg.UserData = vvalue

        End Select

    End Sub

    Private Function GetRowStatus(ByVal dtr As C1.Win.C1FlexGrid.Row) As PageStatus
        Dim rg As CellRange

        If dtr Is Nothing Then Return PageStatus.Idle

        rg = Grid.GetCellRange(dtr.Index, Grid.Cols(StringTable.GetString(28303)).Index)

        ' Idle is the default when the row is Nothing or when its status cell has never been
        ' styled.
        GetRowStatus = PageStatus.Idle


        If TypeOf (rg.UserData) Is PageStatus Then
            ' Converts the stored boxed value back to PageStatus.
            GetRowStatus = CByte(rg.UserData)
        End If


    End Function

    Private Sub SetRowHighlight(ByVal dtr As C1.Win.C1FlexGrid.Row, ByVal vvalue As Boolean)
        Dim rg As CellRange
        Dim rgc As CellRange

        If dtr Is Nothing Then Exit Sub
        ' Highlighting colours only these two cells, not the whole row.
        rg = Grid.GetCellRange(dtr.Index, Grid.Cols(StringTable.GetString(11216)).Index)
        rgc = Grid.GetCellRange(dtr.Index, Grid.Cols(StringTable.GetString(25665)).Index)
        If vvalue Then

            rg.StyleNew.BackColor = _colorInfo
            rgc.StyleNew.BackColor = _colorInfo
        Else
            rg.StyleNew.BackColor = _colorText
            rgc.StyleNew.BackColor = _colorText
        End If

    End Sub

    Private Sub BindRowPage(ByVal dtr As C1.Win.C1FlexGrid.Row, ByVal page As Student)
        Dim rg As CellRange

        If dtr Is Nothing Then Exit Sub
        If page Is Nothing Then Exit Sub

        ' The Student is kept in the UserData of column 23369, the same cell GetRowPage reads.
        rg = Grid.GetCellRange(dtr.Index, Grid.Cols(StringTable.GetString(23369)).Index)
        rg.UserData = page
    End Sub

    Private Function GetRowPage(ByVal dtr As C1.Win.C1FlexGrid.Row) As Student
        Dim rg As CellRange

        If dtr Is Nothing Then Return Nothing

        rg = Grid.GetCellRange(dtr.Index, Grid.Cols(StringTable.GetString(23369)).Index)

        ' Returns Nothing when the cell holds anything other than a Student, including an empty
        ' UserData.
        If TypeOf (rg.UserData) Is Student Then
            Return rg.UserData
        Else
            Return Nothing
        End If
    End Function

    Private Function GetKindColor(ByVal cls As Invoice) As Color
        Dim vtmp As Boolean
        If cls Is Nothing Then
            Return Color.White
        End If
        vtmp = True

        ' Select Case True takes the first flag that is true, so Stopped outranks Suspended. When
        ' both are set the result is _approvedColor, when neither is set it is _colorWarning, and
        ' a null invoice gives White.
        Select Case vtmp

            Case cls.Stopped
                Return _approvedColor

            Case cls.Suspended
                Return _colorBackground

            Case Else
                Return _colorWarning
        End Select
    End Function


End Class
