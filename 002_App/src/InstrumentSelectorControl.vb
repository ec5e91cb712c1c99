' Shows the session's instrument groups and instruments as a checkable tree in a C1FlexGrid and
' reports the user's choice through events. LoadInstruments fills the grid from
' AppContext.Session.ScheduleLists. Group rows become collapsible level-0 nodes, with their
' instruments inserted beneath them as child rows. Instruments without a matching group row are
' appended at the bottom as node rows. Clicking a group row copies its check state to its child
' rows. Apply gathers the checked instrument rows and raises InstrumentsApplied, and Cancel only
' raises CancelRequested.
Partial Public Class InstrumentSelectorControl

    Dim lgbrush As System.Drawing.Drawing2D.LinearGradientBrush
    ''' <summary>
    ''' Set by LoadInstruments from the session lists; the grid rows hold the same Instrument
    ''' objects in their UserData.
    ''' </summary>
    Dim InstrumentList As List(Of Instrument)
    Dim InstrumentGroupList As List(Of InstrumentGroup)

    '///////////////////////////////////////////////////
    'Events
    '///////////////////////////////////////////////////
    Public Event InstrumentsApplied As InstrumentsAppliedHandler
    Public Event CancelRequested As CancelRequestedHandler

    '///////////////////////////////////////////////////
    'Check All and Uncheck All
    '///////////////////////////////////////////////////

    Private Sub SelectButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectButton.Click
        ' Checks column 0 of every row, group rows and instrument rows alike.
        Dim firstRow As Integer = 0
        Dim lastRow As Integer = InstrumentGrid.Rows.Count - 1
        For rowIndex As Integer = firstRow To lastRow
            Dim cellRange As C1.Win.C1FlexGrid.CellRange = InstrumentGrid.GetCellRange(rowIndex, 0)
            cellRange.Checkbox = C1.Win.C1FlexGrid.CheckEnum.Checked
        Next
    End Sub

    ''' <summary>
    ''' Unchecks every row's column 0, so a following Apply yields an empty list.
    ''' </summary>
    Private Sub ClearButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearButton.Click
        Dim firstRow As Integer = 0
        Dim lastRow As Integer = InstrumentGrid.Rows.Count - 1
        For rowIndex As Integer = firstRow To lastRow
            Dim cellRange As C1.Win.C1FlexGrid.CellRange = InstrumentGrid.GetCellRange(rowIndex, 0)
            cellRange.Checkbox = C1.Win.C1FlexGrid.CheckEnum.Unchecked
        Next
    End Sub

    ''' <summary>
    ''' A new list is built on each click, so handlers receive a fresh list in grid row order.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Dim InstList As List(Of Instrument) = GetFilteredList()
        RaiseEvent InstrumentsApplied(InstList)
    End Sub

    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        RaiseEvent CancelRequested()
    End Sub

    '///////////////////////////////////////////////////
    'Keypress Event
    '///////////////////////////////////////////////////

    Private Sub InstrumentGrid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles InstrumentGrid.KeyPress
        ' Letters a to i switch the tree drawing style; any other key falls through the Select
        ' Case with no effect.
        Dim KeyPress As String = e.KeyChar
        Select Case KeyPress
            Case "a"
                InstrumentGrid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.ButtonBar
            Case "b"
                InstrumentGrid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Complete
            Case "c"
                InstrumentGrid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.CompleteLeaf
            Case "d"
                InstrumentGrid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Leaf
            Case "e"
                InstrumentGrid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Lines
            Case "f"
                InstrumentGrid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.None
            Case "g"
                InstrumentGrid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Simple
            Case "h"
                InstrumentGrid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.SimpleLeaf
            Case "i"
                InstrumentGrid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        End Select


    End Sub

    Private Sub InstrumentGrid_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles InstrumentGrid.Resize
        ' SetupGrid sizes this column with the same formula, so any change to the width rule must
        ' be made in both places.
        InstrumentGrid.Cols(0).Width = InstrumentGrid.Width - 25
    End Sub

    Private Sub SetupGrid()
        ' Resets to one column and no rows, fixed or otherwise, so each call to LoadInstruments
        ' starts from an empty grid.
        InstrumentGrid.Cols.Count = 1
        InstrumentGrid.Rows.Count = 0
        InstrumentGrid.Rows.Fixed = 0
        InstrumentGrid.ExtendLastCol = True
        InstrumentGrid.Cols(0).Width = InstrumentGrid.Width - 25

        InstrumentGrid.Styles.Normal.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        Dim head As C1.Win.C1FlexGrid.CellStyle = InstrumentGrid.Styles.Add(ResourceStrings.GetString(241781))
        head.Font = New Font(Me.Font, FontStyle.Bold)
        head.ForeColor = Color.DarkBlue
        head.BackColor = Color.AliceBlue

        ' Column 0 holds both the tree outline and the checkboxes that the button, click and
        ' filter methods read.
        InstrumentGrid.Tree.Column = 0
        InstrumentGrid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.SimpleLeaf
        InstrumentGrid.Tree.LineColor = Color.DarkBlue

    End Sub

    Friend Sub LoadInstruments()

        ' Painting is suspended while rows are added; the Finally block turns it back on even when
        ' a list is missing and an exception is thrown.
        InstrumentGrid.Redraw = False
        Try
        SetupGrid()

        InstrumentGroupList = AppContext.Session.ScheduleLists.InstrumentGroups
        InstrumentList = AppContext.Session.ScheduleLists.Instruments
        ' SetupGrid has already cleared the grid by this point, so either exception leaves the
        ' grid empty.
        If InstrumentGroupList Is Nothing Then
            Throw New System.Exception(ResourceStrings.GetString(241790))
        ElseIf InstrumentList Is Nothing Then
            Throw New System.Exception(ResourceStrings.GetString(144599))
        Else
            ' Groups are added before any instrument, so every group row exists when instruments
            ' look up their parent.
            For Each group As InstrumentGroup In InstrumentGroupList
                Dim newRow As C1.Win.C1FlexGrid.Row = InstrumentGrid.AddItem(group.Name)
                InstrumentGrid.SetCellCheck(newRow.Index, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                newRow.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightCenter
                newRow.StyleNew.Font = New Font(ResourceStrings.GetString(1928), 10, FontStyle.Bold)
                newRow.Style.UserData = group
                newRow.Style.BackColor = Color.AliceBlue
                newRow.Style.ForeColor = Color.DarkBlue
                ' Row UserData holding the group serves two purposes: the instrument loop matches
                ' it by reference, and InstrumentGrid_Click uses it to spot group rows.
                newRow.UserData = group
                newRow.IsNode = True
                Dim node As C1.Win.C1FlexGrid.Node = newRow.Node
                node.Level = 0
            Next

            For Each inst As Instrument In InstrumentList

                ' Stays -1 when the instrument has no group or its group object has no row; such
                ' an instrument takes the append branch below.
                Dim groupRowIndex As Integer = -1

                If inst.Group IsNot Nothing Then
                    ' The rows are rescanned for each instrument because insertions shift the
                    ' indexes of later group rows.
                    For Each subRow As C1.Win.C1FlexGrid.Row In InstrumentGrid.Rows
                        If subRow.UserData Is inst.Group Then
                            groupRowIndex = subRow.Index
                            Exit For
                        End If
                    Next
                End If

                If groupRowIndex >= 0 Then
                    ' Each instrument is inserted directly below its group row, so instruments of
                    ' one group end up in reverse list order. For example, with a group at row 0,
                    ' A goes to row 1, then B goes to row 1 and pushes A down to row 2.
                    Dim newRow As C1.Win.C1FlexGrid.Row = InstrumentGrid.AddItem(inst.Name, groupRowIndex + 1)
                    newRow.ImageAndText = True
                    ' As a non-node row it counts as a child of the nearest node row above it,
                    ' which is its group row.
                    newRow.IsNode = False
                    Dim node As C1.Win.C1FlexGrid.Node = newRow.Node
                    InstrumentGrid.SetCellCheck(newRow.Index, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                    newRow.StyleNew.Font = New Font(ResourceStrings.GetString(1928), 9, FontStyle.Regular)
                    newRow.Style.BackColor = Color.WhiteSmoke
                    newRow.Style.ForeColor = Color.DarkBlue
                    newRow.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightCenter
                    newRow.UserData = inst
                    Dim cr As C1.Win.C1FlexGrid.CellRange = InstrumentGrid.GetCellRange(newRow.Index, 0)
                    cr.UserData = inst

                Else ' just add
                    ' Ungrouped instruments go at the end of the grid. Because they are node rows,
                    ' they also end the click handler's walk through the rows of the group above
                    ' them.
                    Dim newRow As C1.Win.C1FlexGrid.Row = InstrumentGrid.AddItem(inst.Name, InstrumentGrid.Rows.Count)
                    InstrumentGrid.SetCellCheck(newRow.Index, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                    newRow.IsNode = True

                    newRow.Node.Level = -1
                    InstrumentGrid.SetCellCheck(newRow.Index, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                    newRow.StyleNew.Font = New Font(ResourceStrings.GetString(1928), 9, FontStyle.Regular)
                    newRow.Style.BackColor = Color.WhiteSmoke
                    newRow.Style.ForeColor = Color.DarkBlue
                    newRow.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.RightCenter
                    newRow.UserData = inst
                    Dim cr As C1.Win.C1FlexGrid.CellRange = InstrumentGrid.GetCellRange(newRow.Index, 0)
                    cr.UserData = inst
                End If

            Next

            ' Every node row is collapsed, so at first only group rows and ungrouped instruments
            ' are visible.
            For Each gridRow As C1.Win.C1FlexGrid.Row In InstrumentGrid.Rows
                If gridRow.IsNode Then
                    Dim node As C1.Win.C1FlexGrid.Node = gridRow.Node
                    node.Collapsed = True
                    node.Expanded = False
                End If
            Next

        End If
        Finally
            InstrumentGrid.Redraw = True
        End Try

    End Sub

    Private Sub InstrumentGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InstrumentGrid.Click
        Dim busy As Boolean = False

        ' Nothing is done when no row is selected.
        If InstrumentGrid.RowSel < 0 Then Exit Sub
        Dim gridRow As C1.Win.C1FlexGrid.Row = InstrumentGrid.Rows(InstrumentGrid.RowSel)
        ' Only group rows propagate their state; clicks on instrument rows change no other row.
        If TypeOf gridRow.UserData Is InstrumentGroup Then
            Dim selectedGroup As InstrumentGroup = TryCast(gridRow.UserData, InstrumentGroup)
            Dim cr As C1.Win.C1FlexGrid.CellRange = InstrumentGrid.GetCellRange(gridRow.Index, 0)
            ' A grayed group box is treated as checked, so its children are set to TSChecked,
            ' which GetFilteredList accepts.
            If cr.Checkbox = C1.Win.C1FlexGrid.CheckEnum.TSGrayed Then
                cr.Checkbox = C1.Win.C1FlexGrid.CheckEnum.TSChecked
            End If
            Dim nextRow As C1.Win.C1FlexGrid.Row = Nothing
            Dim checkState As C1.Win.C1FlexGrid.CheckEnum = cr.Checkbox
            ' Walks forward from the row after the group. For example, with a group at row 2,
            ' instruments at rows 3 and 4, and a node row at 5, only rows 3 and 4 take the group's
            ' state.
            Dim rowIndex As Integer = gridRow.Index + 1
            Dim counter As Integer = 0
            If rowIndex < InstrumentGrid.Rows.Count Then
                nextRow = InstrumentGrid.Rows(rowIndex)
            End If

            With InstrumentGrid
                ' nextRow stays Nothing when the group is the last row, but AndAlso tests the row
                ' count first, so it is never dereferenced.
                While (rowIndex < .Rows.Count) AndAlso (nextRow.IsNode = False)
                    Dim cr1 As C1.Win.C1FlexGrid.CellRange = InstrumentGrid.GetCellRange(rowIndex, 0)
                    cr1.Checkbox = checkState
                    rowIndex += 1
                    If rowIndex < .Rows.Count Then
                        nextRow = InstrumentGrid.Rows(rowIndex)
                    End If
                End While
            End With

        End If
    End Sub

    Private Function GetFilteredList() As List(Of Instrument)
        Dim FilteredList As New List(Of Instrument)

        Dim rowCount = InstrumentGrid.Rows.Count
        For Each fr As C1.Win.C1FlexGrid.Row In InstrumentGrid.Rows
            ' Group rows carry an InstrumentGroup in UserData and are skipped, so their own
            ' checkbox never adds instruments directly.
            If TypeOf fr.UserData IsNot Instrument Then
                'header row
                Continue For
            End If
            Dim cellRange As C1.Win.C1FlexGrid.CellRange = InstrumentGrid.GetCellRange(fr.Index, 0)
            Dim cellData = cellRange.Data
            ' Both the two-state and tri-state checked values count as selected, because the click
            ' handler can set either one on child rows.
            If cellRange.Checkbox = C1.Win.C1FlexGrid.CheckEnum.Checked _
                Or cellRange.Checkbox = C1.Win.C1FlexGrid.CheckEnum.TSChecked Then

                Dim inst As Instrument = TryCast(fr.UserData, Instrument)
                If inst IsNot Nothing Then
                    FilteredList.Add(inst)
                End If
            End If
        Next
        Return FilteredList
    End Function

    ''' <summary>
    ''' Handlers receive the instruments checked at the moment Apply is clicked, in grid row order.
    ''' </summary>
    Public Delegate Sub InstrumentsAppliedHandler(ByVal FilterInstrumentList As List(Of Instrument))
    Public Delegate Sub CancelRequestedHandler()

End Class
