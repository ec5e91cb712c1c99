' Sets up and paints the seven timetable grids of the form. InitializeGrids fills the _grids
' array, copies the first grid's styles to the other six and writes half-hour time labels down
' column 0. PopulateGrids then sizes each grid to one column per item in _items and puts a
' CellData header in row 0. WireGridEvents attaches the same handlers to every entry of _grids, so
' it relies on the array already being filled. DrawOwnerCell paints each cell from per-slot arrays
' indexed by the grid's Tag, row and column.
Imports C1.Win.C1FlexGrid

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler
    Implements Dialogs.IPromptHandler
    Implements ChangeBroadcaster.ISubscriber


    ''' <summary>
    ''' Paints a cell in layers: first the grid background, then a highlight fill chosen from
    ''' _cellHighlights, then state icons from the _cellStates bit flags, and last the grid's own
    ''' content and border on top so the text stays readable. The lookup arrays are indexed by the
    ''' grid's Tag as slot number plus the cell's row and column, so each grid's Tag must hold a
    ''' value within the arrays' first dimension.
    ''' </summary>
    Private Sub DrawOwnerCell(ByVal sender As Object, ByVal e As OwnerDrawCellEventArgs)
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = sender
        Dim drawn As Boolean = False

        Dim row, col As Integer, slotNum As Byte
        ' Tag is converted implicitly; a non-numeric Tag throws here, outside the Try below.
        slotNum = grid.Tag
        row = e.Row
        col = e.Col


        ' Cells marked in _assignmentFlags get only their border and are marked handled, so the
        ' grid paints no background or text for them.
        If _assignmentFlags(slotNum, row, col) Then
            e.DrawCell(DrawCellFlags.Border)
            e.Handled = True
        Else

            Dim guideSelOwner As AppContext.CellHighlight = Me._cellHighlights(slotNum, row, col)
            Dim guideSelStates As AppContext.CellFlag = Me._cellStates(slotNum, row, col)

            ' With no highlight and no state, the event is left unhandled and the grid draws the
            ' cell its usual way.
            If guideSelOwner = AppContext.CellHighlight.NoFill And _
                guideSelStates = AppContext.CellFlag.None2 Then
                Return
            End If

            ' The background goes first so the fills and icons below are drawn over it.
            e.DrawCell(DrawCellFlags.Background)

            Try
                If guideSelOwner <> AppContext.CellHighlight.NoFill Then
                    If guideSelOwner = AppContext.CellHighlight.Gradient Then
                        ' A 45 degree gradient runs from the style's back colour to white across
                        ' the cell; the brush is created and disposed on every paint.
                        Me._gradientBrush = New System.Drawing.Drawing2D.LinearGradientBrush( _
                                                                            CType(e.Bounds, Rectangle), _
                                                                            e.Style.BackColor, _
                                                                            Color.White, _
                                                                            45.0F)

                        e.Graphics.FillRectangle(Me._gradientBrush, CType(e.Bounds, Rectangle))
                        Me._gradientBrush.Dispose()

                        drawn = True
                    End If
                    If guideSelOwner = AppContext.CellHighlight.Triangular Then
                        Me._gradientBrush = New System.Drawing.Drawing2D.LinearGradientBrush( _
                            CType(e.Bounds, Rectangle), _
                            e.Style.BackColor, Color.White, Drawing2D.LinearGradientMode.Horizontal)
                        ' A triangular blend at 0.5 puts white in the horizontal middle, fading
                        ' back to the cell's back colour at both edges.
                        Me._gradientBrush.SetBlendTriangularShape(0.5F)

                        e.Graphics.FillRectangle(Me._gradientBrush, CType(e.Bounds, Rectangle))
                        Me._gradientBrush.Dispose()
                        drawn = True
                    End If
                    If guideSelOwner = AppContext.CellHighlight.Polygon Then
                        Dim points(3) As Point
                        points(0) = New Point(0, 0)
                        points(1) = New Point(CType(0, Integer), e.Bounds.Height)
                        points(2) = New Point(CType(e.Bounds.Width, Integer), e.Bounds.Height)
                        points(3) = New Point(CType(e.Bounds.Width, Integer), 0)


                        ' The path gradient has the cell's back colour at the centre and light
                        ' yellow at the rectangle's corners; the single surround colour is used
                        ' for every point, and Tile wrap repeats the gradient outside the path.
                        Dim brush As New Drawing2D.PathGradientBrush(points)
                        brush.WrapMode = Drawing2D.WrapMode.Tile
                        brush.CenterColor = e.Style.BackColor

                        Dim colors(0) As Color
                        colors(0) = Color.LightYellow
                        brush.SurroundColors = colors

                        e.Graphics.FillRectangle(brush, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
                        brush.Dispose()

                        drawn = True
                    End If
                    If guideSelOwner = AppContext.CellHighlight.Hatch Then
                        ' Black dashed vertical lines over the cell's back colour.
                        Me._gridHatchBrush = New System.Drawing.Drawing2D.HatchBrush( _
                                                            Drawing2D.HatchStyle.DashedVertical, _
                                                            Color.Black, _
                                                            e.Style.BackColor)

                        e.Graphics.FillRectangle(Me._gridHatchBrush, CType(e.Bounds, Rectangle))
                        Me._gridHatchBrush.Dispose()
                        drawn = True
                    End If
                End If

                ' States are bit flags, so several icons can land on one cell; they are drawn in
                ' this order, later ones on top of earlier ones.
                If guideSelStates <> AppContext.CellFlag.None2 Then

                    If (guideSelStates And AppContext.CellFlag.Locked) > 0 Then
                        e.Graphics.DrawImage(AppContext.CellImages.Images(1), e.Bounds.X, e.Bounds.Y)
                        drawn = True
                    End If


                    If (guideSelStates And AppContext.CellFlag.Noted) > 0 Then
                        ' The white box is inset by 2 pixels and shrunk by 6, so a cell 60 by 20
                        ' gets a box at offset 2,2 sized 54 by 14, with image 4 drawn near its
                        ' top-left.
                        e.Graphics.FillRectangle(System.Drawing.Brushes.White, e.Bounds.X + 2, e.Bounds.Y + 2, e.Bounds.Width - 6, e.Bounds.Height - 6)
                        e.Graphics.DrawRectangle(System.Drawing.Pens.Brown, e.Bounds.X + 2, e.Bounds.Y + 2, e.Bounds.Width - 6, e.Bounds.Height - 6)

                        e.Graphics.DrawImage(AppContext.CellImages.Images(4), e.Bounds.X + 1, e.Bounds.Y)
                    End If

                    If (guideSelStates And AppContext.CellFlag.Moved) > 0 Then
                    End If

                    If (guideSelStates And AppContext.CellFlag.Linked) > 0 Then
                    End If


                    If (guideSelStates And AppContext.CellFlag.Conflict) > 0 Then
                        e.Graphics.DrawImageUnscaled(AppContext.CellImages.Images(2), e.Bounds)
                        drawn = True
                    End If
                    If (guideSelStates And AppContext.CellFlag.Warning) > 0 Then
                        e.Graphics.DrawImageUnscaled(AppContext.CellImages.Images(3), e.Bounds)
                        drawn = True
                    End If

                    If (guideSelStates And AppContext.CellFlag.Flagged) > 0 Then
                        ' Image 5 is right-aligned with a 1-pixel margin: a cell at x 100, width
                        ' 60, with a 16-pixel image puts it at 100 + 60 - 16 - 1 = 143.
                        e.Graphics.DrawImage(AppContext.CellImages.Images(5), e.Bounds.X + e.Bounds.Width - AppContext.CellImages.Images(5).Width - 1, e.Bounds.Y)
                        drawn = True
                    End If
                End If

            Catch ex As Exception
                ' A drawing error is logged and shown in a message box; the Finally block still
                ' draws content and border and marks the event handled.
                LogModule.LogMessage("GuidancePage.OwnerDrawCell: " & ex.Message, TraceEventType.Error)
                MsgBox(ex.Message)
            Finally
                e.DrawCell(DrawCellFlags.Content Or DrawCellFlags.Border)
                e.Handled = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Every grid shares the same five handler methods; running this twice would subscribe each
    ''' handler twice.
    ''' </summary>
    Private Sub WireGridEvents()
        For Each ag As C1.Win.C1FlexGrid.C1FlexGrid In _grids
            AddHandler ag.DoubleClick, AddressOf OnGridSelectionChanged
            AddHandler ag.MouseDown, AddressOf OnGridMouseDown
            AddHandler ag.BeforeRowColChange, AddressOf OnBeforeEdit
            AddHandler ag.RowColChange, AddressOf OnGridRefresh
            AddHandler ag.OwnerDrawCell, AddressOf DrawOwnerCell
        Next
    End Sub

    ''' <summary>
    ''' Grid 0 serves as the style template for the other six grids, and every grid then receives
    ''' the same time column layout.
    ''' </summary>
    Private Sub InitializeGrids()
        Me._grids(0) = Me.ColumnGrid
        Me._grids(1) = Me.Grid2
        Me._grids(2) = Me.Grid3
        Me._grids(3) = Me.Grid4
        Me._grids(4) = Me.AlertsGrid
        Me._grids(5) = Me.ArchiveGrid
        Me._grids(6) = Me.ExportGrid

        Me._activeGrid = Me.ColumnGrid

        Dim g As CellRange

        Dim i As Integer

        Dim slotNum As Byte = 0
        ' Redraw is turned off for all grids during setup and is not turned back on here;
        ' PopulateGrids turns it on at its end.
        For slotNum = 0 To 6
            _grids(slotNum).Redraw = False
        Next

        For slotNum = 1 To 6

            ' Styles are cleared, then each style of grid 0 is added under the same name with its
            ' font assigned separately, so name lookups such as Time and HourHeader work on every
            ' grid.
            _grids(slotNum).Styles.Clear()

            For i = 0 To _grids(0).Styles.Count - 1
                _grids(slotNum).Styles.Add(_grids(0).Styles(i).Name, _grids(0).Styles(i))
                _grids(slotNum).Styles(_grids(0).Styles(i).Name).Font = _grids(0).Styles(i).Font
            Next
            _grids(slotNum).BackColor = _grids(0).BackColor
        Next


        Me._groupStyle = Me._grids(0).Styles.Item("EditStyle")
        Me._lessonCellStyle = Me._grids(0).Styles.Item("Time")


        Dim r As Integer

        For slotNum = 0 To 6
            With Me._grids(slotNum)
                Me.CommandHolder.SetC1ContextMenu(Me._grids(slotNum), Me.ContextMenu)


                .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free

                ' 67 rows: header row 0 plus 66 time rows, two for each half-hour label.
                .Rows.Count = 67

                CType(.Cols(0), C1.Win.C1FlexGrid.RowCol).AllowMerging = True
                CType(.Cols(0), C1.Win.C1FlexGrid.RowCol).Style = .Styles.Item("Time")
                CType(.Rows(0), C1.Win.C1FlexGrid.RowCol).Style = .Styles.Item("HourHeader")

                Dim hour As Integer
                Dim minute As Integer
                Dim minStr As String
                ' Each step labels a pair of rows. Because r is always even, r Mod 4 is 0 or 2, so
                ' minutes are 0 or 30: r = 0 gives rows 1 and 2 as 7:00, r = 2 gives rows 3 and 4
                ' as 7:30, and r = 64 gives hour 23, shown as 11:00 on rows 65 and 66.
                For r = 0 To 64 Step 2
                    hour = Math.Floor(r / 4.0F) + 7
                    minute = (r Mod 4) * 15

                    minStr = "00"
                    If minute > 0 Then minStr = minute
                    ' Hours from 13 up are shown in 12-hour form with no AM or PM marker; 12 stays
                    ' 12.
                    If (hour >= 13) Then
                        hour -= 12
                    End If
                    ' The same label goes into both rows of the pair, so the merging enabled on
                    ' column 0 shows them as one cell.
                    g = .GetCellRange(r + 1, 0, r + 2, 0)
                    g.Data = CStr(hour) & ":" & minStr & ""

                    .Rows(r + 1).Height = 10
                    .Rows(r + 2).Height = 10
                Next
            End With
        Next slotNum

        Me._activeGridIndex = 0

        With Me.SummaryGrid
            .Redraw = False
            ' The summary grid is cut down to its single header row.
            .Rows.Count = 1
            .Redraw = True
        End With


    End Sub

    ''' <summary>
    ''' Rebuilds the columns of all seven grids from _items: column 0 stays the time column, and
    ''' item n goes into column n, with a CellData in the row 0 header and the item itself in that
    ''' header cell's UserData.
    ''' </summary>
    Private Sub PopulateGrids()

        ' This throws before the Try, so a missing item list reaches the caller and Redraw is left
        ' as it was.
        If Me._items Is Nothing Then Throw New Exception(StringTable.GetString(75067))


        Dim c As Integer = 0

        Dim slotNum As Short = 0

        Dim ci As C1.Win.C1FlexGrid.Column
        Dim i As Integer
        Try
            For slotNum = 0 To 6
                _grids(slotNum).Redraw = False
                _grids(slotNum).Rows.Count = 67
                ' One column per item plus the time column; for example, 5 items give 6 columns,
                ' indices 0 to 5.
                _grids(slotNum).Cols.Count = Me._items.Count + 1


                _grids(slotNum).AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None

                CType(_grids(slotNum).Rows(0), C1.Win.C1FlexGrid.RowCol).AllowMerging = True
                ' The style object is taken from _activeGrid's collection, not from the grid being
                ' set up.
                CType(_grids(slotNum).Rows(0), C1.Win.C1FlexGrid.RowCol).Style = _activeGrid.Styles.Item("HourHeader")
                _grids(slotNum).Rows(0).Height = 15

                'NOTE: do not to merge first column, the header Time column
                For i = 1 To _grids(slotNum).Cols.Count - 1
                    ci = _grids(slotNum).Cols(i)
                    CType(ci, C1.Win.C1FlexGrid.RowCol).AllowMerging = True
                    ' DataType Object lets the cells hold CellData objects as they are.
                    CType(ci, C1.Win.C1FlexGrid.RowCol).DataType = GetType(Object)
                Next
            Next


            For Each guideObj As Category In Me._items
                ' c counts from 1, so the first item lands in column 1 beside the time column.
                c += 1
                For Each slotNum In {0S, 1S, 2S, 3S, 4S, 5S, 6S}
                    With _grids(slotNum)
                        ' A new CellData is made for each grid, so no two grids share a header
                        ' object.
                        Dim btn As New CellData(guideObj, False)
                        _grids(slotNum)(0, c) = btn
                        Dim g As CellRange = CType(_grids(slotNum), C1.Win.C1FlexGrid.C1FlexGrid).GetCellRange(0, c)
                        g.UserData = guideObj
                        CType(_grids(slotNum), C1.Win.C1FlexGrid.C1FlexGrid).Cols(c).Width = _columnWidth
                    End With
                Next
            Next

        Catch ex As Exception
            ' Errors while filling are logged and shown; the loop below still turns Redraw back on
            ' afterwards.
            LogModule.LogMessage(StringTable.GetString(203882) & ex.Message, TraceEventType.Error)
            Dim rslt As MsgBoxResult = MsgBox(ex.Message)
        End Try

        For slotNum = 0 To 6
            _grids(slotNum).Redraw = True
        Next

    End Sub

End Class
