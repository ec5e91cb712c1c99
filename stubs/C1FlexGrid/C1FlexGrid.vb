' Stand-in for ComponentOne's C1FlexGrid (the grid control), written from the program's calls.
Imports System.ComponentModel

Namespace C1.Win.C1FlexGrid
    Public Class C1FlexGrid
        Inherits C1FlexGridBase
    End Class

    Partial Public Class C1FlexGridBase
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _rows As RowCollection, _cols As ColumnCollection
        Private ReadOnly _styles As CellStyleCollection, _tree As GridTree
        Private ReadOnly _vs As New VScrollBar, _hs As New HScrollBar
        Private _row, _col, _rowSel, _colSel As Integer
        Private _redraw As Boolean = True, _dirty As Boolean = True, _dragging, _finishing As Boolean
        Private _rowY As Integer() = {0}, _colX As Integer() = {0}, _viewW, _viewH As Integer
        Private _sortCol As Integer = -1, _sortDesc As Boolean
        Private _editor As Control, _editRow, _editCol As Integer
        Private _mouseRow As Integer = -1, _mouseCol As Integer = -1
        Private _dropMode As DropModeEnum

        Public Event RowColChange As EventHandler
        Public Event BeforeRowColChange As RangeEventHandler
        Public Event BeforeEdit As RowColEventHandler
        Public Event SetupEditor As RowColEventHandler
        Public Event ValidateEdit As ValidateEditEventHandler
        Public Event AfterEdit As RowColEventHandler
        Public Event CellButtonClick As RowColEventHandler
        Public Event BeforeAddRow As RowColEventHandler
        Public Event AfterAddRow As RowColEventHandler
        Public Event BeforeDeleteRow As RowColEventHandler
        Public Event OwnerDrawCell As OwnerDrawCellEventHandler
        Public Event BeforeMouseDown As BeforeMouseDownEventHandler

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            _styles = New CellStyleCollection(Me)
            _tree = New GridTree(Me)
            _rows = New RowCollection(Me)
            _cols = New ColumnCollection(Me)
            _rows.Count = 50 : _rows.Fixed = 1
            _cols.Count = 10 : _cols.Fixed = 1
            _row = 1 : _col = 1 : _rowSel = 1 : _colSel = 1
            _vs.Visible = False : _hs.Visible = False
            AddHandler _vs.ValueChanged, AddressOf Scrolled
            AddHandler _hs.ValueChanged, AddressOf Scrolled
            Controls.Add(_vs) : Controls.Add(_hs)
            BackColor = SystemColors.Window
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Changed()
        End Sub

#Region "Settings"
        Public ReadOnly Property Rows As RowCollection
            Get
                Return _rows
            End Get
        End Property
        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return _cols
            End Get
        End Property
        Public ReadOnly Property Styles As CellStyleCollection
            Get
                Return _styles
            End Get
        End Property
        Public ReadOnly Property Tree As GridTree
            Get
                Return _tree
            End Get
        End Property
        Public ReadOnly Property Editor As Control
            Get
                Return _editor
            End Get
        End Property
        Public Property Redraw As Boolean
            Get
                Return _redraw
            End Get
            Set(v As Boolean)
                _redraw = v
                If v Then Changed()
            End Set
        End Property
        Public Property DropMode As DropModeEnum
            Get
                Return _dropMode
            End Get
            Set(v As DropModeEnum)
                _dropMode = v
                AllowDrop = v <> DropModeEnum.None
            End Set
        End Property
        Public Property SelectionMode As SelectionModeEnum
        Public Property FocusRect As FocusRectEnum = FocusRectEnum.Light
        Public Property HighLight As HighLightEnum = HighLightEnum.Always
        Public Property AllowEditing As Boolean = True
        Public Property AllowMerging As AllowMergingEnum
        Public Property AllowSorting As AllowSortingEnum = AllowSortingEnum.SingleColumn
        Public Property AllowDelete As Boolean
        Public Property AllowAddNew As Boolean
        Public Property AllowDragging As AllowDraggingEnum
        Public Property AllowResizing As AllowResizingEnum
        Public Property AllowFreezing As AllowFreezingEnum
        Public Property ExtendLastCol As Boolean
        Public Property DrawMode As DrawModeEnum
        Public Property KeyActionEnter As KeyActionEnum = KeyActionEnum.MoveDown
        Public Property KeyActionTab As KeyActionEnum
        Public Property ScrollBars As ScrollBars = ScrollBars.Both
        Public Property BorderStyle As Util.BaseControls.BorderStyleEnum = Util.BaseControls.BorderStyleEnum.FixedSingle
        Private _styleInfo As String
        Public Property StyleInfo As String
            Get
                Return _styleInfo
            End Get
            Set(v As String)
                _styleInfo = v
                For Each n In If(v, "").Split({"|"c}, StringSplitOptions.RemoveEmptyEntries)
                    _styles.Add(n)
                Next
            End Set
        End Property
        Private _colInfo As String
        Public Property ColumnInfo As String
            Get
                Return _colInfo
            End Get
            Set(v As String)
                _colInfo = v
                Dim n = v.Split("|"c)
                _cols.Count = n.Length
                For i = 0 To n.Length - 1
                    _cols(i).Name = n(i)
                    _cols(i).Caption = n(i)
                    _cols(i)._style = New CellStyle
                Next
            End Set
        End Property
        Public Property ShowCursor As Boolean
        Public Property ShowSort As Boolean
        Public Property ShowErrors As Boolean
        Public Property AutoGenerateColumns As Boolean
        Public Property EditOptions As EditFlags
#End Region

#Region "Data"
        Friend Sub Changed()
            _dirty = True
            If _redraw Then Invalidate()
        End Sub

        Friend Sub Shape()
            If _rows Is Nothing OrElse _cols Is Nothing Then Return
            Dim r = _row, c = _col
            If r >= _rows.Count Then r = If(_rows.Count > _rows.Fixed, _rows.Count - 1, -1)
            If c >= _cols.Count Then c = If(_cols.Count > _cols.Fixed, _cols.Count - 1, -1)
            If _rowSel >= _rows.Count Then _rowSel = r
            If _colSel >= _cols.Count Then _colSel = c
            Changed()
            If r <> _row OrElse c <> _col Then
                _row = r : _col = c : _rowSel = r : _colSel = c
                RaiseEvent RowColChange(Me, EventArgs.Empty)
            End If
        End Sub

        Friend Function ColIndex(col As Object) As Integer
            If TypeOf col Is String Then Return _cols.IndexOf(CStr(col))
            If TypeOf col Is Column Then Return DirectCast(col, Column).Index
            Return CInt(col)
        End Function

        Friend Function CellAt(r As Integer, c As Integer, create As Boolean) As Cell
            If Not create AndAlso (r < 0 OrElse c < 0 OrElse r >= _rows.Count OrElse c >= _cols.Count) Then Return Nothing
            Dim row = _rows._list(r), col = _cols._list(c), cl As Cell = Nothing
            If Not row._cells.TryGetValue(col, cl) AndAlso create Then
                cl = New Cell
                row._cells(col) = cl
            End If
            Return cl
        End Function

        Friend Shared Function PrivateStyle(s As CellStyle) As CellStyle
            If s IsNot Nothing AndAlso s._name Is Nothing Then Return s
            Dim n As New CellStyle
            n.MergeFrom(s)
            Return n
        End Function

        Default Public Property Item(row As Integer, col As Object) As Object
            Get
                Return GetData(row, col)
            End Get
            Set(v As Object)
                SetData(row, ColIndex(col), v)
            End Set
        End Property

        Public Function GetData(row As Integer, col As Object) As Object
            Dim cl = CellAt(row, ColIndex(col), False)
            Return If(cl Is Nothing, Nothing, cl.Data)
        End Function

        Friend Sub SetData(r As Integer, c As Integer, v As Object)
            Dim t = If(r >= _rows.Fixed, If(_cols(c).DataType, _rows(r).DataType), Nothing)
            If t IsNot Nothing AndAlso v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso Not t.IsInstanceOfType(v) Then
                Try
                    v = If(TypeOf v Is String AndAlso CStr(v) = "", Nothing, Convert.ChangeType(v, t))
                Catch ex As Exception
                End Try
            End If
            CellAt(r, c, True).Data = v
            Changed()
        End Sub

        Public Function GetDataDisplay(row As Integer, col As Integer) As String
            Dim v = GetData(row, col)
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If row >= _rows.Fixed Then
                Dim cl = _cols(col), map = cl.DataMap
                If map IsNot Nothing AndAlso map.Contains(v) Then Return CStr(map(v))
                Dim fmt As String = Nothing, cell = CellAt(row, col, False)
                For Each s In {If(cell Is Nothing, Nothing, cell.Style), _rows(row)._style, cl._style}
                    If s IsNot Nothing AndAlso Not String.IsNullOrEmpty(s.Format) Then fmt = s.Format : Exit For
                Next
                If Not String.IsNullOrEmpty(fmt) AndAlso TypeOf v Is IFormattable Then Return DirectCast(v, IFormattable).ToString(fmt, Nothing)
            End If
            If TypeOf v Is Date Then Return CStr(v)
            Return v.ToString()
        End Function

        Public Function GetUserData(row As Integer, col As Object) As Object
            Dim c = ColIndex(col)
            If c < 0 Then Return Nothing
            Dim cl = CellAt(row, c, False)
            Return If(cl Is Nothing, Nothing, cl.UserData)
        End Function

        Public Sub SetUserData(row As Integer, col As Object, value As Object)
            Dim c = ColIndex(col)
            If c >= 0 Then CellAt(row, c, True).UserData = value
        End Sub

        Public Sub SetCellCheck(row As Integer, col As Integer, check As CheckEnum)
            CellAt(row, col, True).Check = check
            Changed()
        End Sub

        Public Function GetCellRange(row As Integer, col As Integer) As CellRange
            Return New CellRange(Me, row, col, row, col)
        End Function
        Public Function GetCellRange(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As CellRange
            Return New CellRange(Me, row1, col1, row2, col2)
        End Function

        Public Function AddItem(item As Object, Optional index As Integer = -1) As Row
            Dim row = _rows.Insert(If(index < 0, _rows.Count, index))
            Dim parts As Object() = If(TypeOf item Is Object(), DirectCast(item, Object()), CStr(item).Split(ControlChars.Tab))
            For i = 0 To Math.Min(parts.Length, _cols.Count) - 1
                SetData(row.Index, i, parts(i))
            Next
            Return row
        End Function

        Public Sub RemoveItem(index As Integer)
            _rows.Remove(index)
        End Sub

        Public Sub Clear(Optional flags As ClearFlags = ClearFlags.All)
            Clear(flags, New CellRange(Me, 0, 0, _rows.Count - 1, _cols.Count - 1))
        End Sub
        Public Sub Clear(flags As ClearFlags, row As Integer, col As Integer)
            Clear(flags, GetCellRange(row, col))
        End Sub
        Public Sub Clear(flags As ClearFlags, rg As CellRange)
            If flags = ClearFlags.All Then flags = ClearFlags.Content Or ClearFlags.Style Or ClearFlags.UserData
            For r = Math.Max(0, rg.TopRow) To Math.Min(rg.BottomRow, _rows.Count - 1)
                For c = Math.Max(0, rg.LeftCol) To Math.Min(rg.RightCol, _cols.Count - 1)
                    Dim cl = CellAt(r, c, False)
                    If cl Is Nothing Then Continue For
                    If (flags And ClearFlags.Content) <> 0 Then cl.Data = Nothing : cl.Image = Nothing : cl.Check = CheckEnum.None
                    If (flags And ClearFlags.Style) <> 0 Then cl.Style = Nothing
                    If (flags And ClearFlags.UserData) <> 0 Then cl.UserData = Nothing
                Next
            Next
            Changed()
        End Sub

        Public Sub Sort(flags As SortFlags, col As Integer)
            If Not FinishEditing() Then Return
            Dim f = _rows.Fixed, body = _rows._list.GetRange(f, _rows.Count - f)
            Dim cmp = Comparer(Of Object).Create(AddressOf CompareValues)
            Dim sorted = If((flags And SortFlags.Descending) <> 0,
                body.OrderByDescending(Function(r) GetData(r.Index, col), cmp),
                body.OrderBy(Function(r) GetData(r.Index, col), cmp)).ToList()
            _rows._list.RemoveRange(f, body.Count)
            _rows._list.AddRange(sorted)
            _rows.Renumber()
        End Sub

        Private Shared Function CompareValues(a As Object, b As Object) As Integer
            Dim na = a Is Nothing OrElse IsDBNull(a), nb = b Is Nothing OrElse IsDBNull(b)
            If na OrElse nb Then Return If(na, If(nb, 0, -1), 1)
            If a.GetType() Is b.GetType() AndAlso TypeOf a Is IComparable Then Return DirectCast(a, IComparable).CompareTo(b)
            If IsNumeric(a) AndAlso IsNumeric(b) Then Return CDbl(a).CompareTo(CDbl(b))
            Return String.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCultureIgnoreCase)
        End Function

        Public Property Clip As String
            Get
                If _row < 0 OrElse _col < 0 Then Return ""
                Dim s = Selection, sb As New Text.StringBuilder
                For r = s.TopRow To s.BottomRow
                    If r > s.TopRow Then sb.Append(ControlChars.Cr)
                    For c = s.LeftCol To s.RightCol
                        If c > s.LeftCol Then sb.Append(ControlChars.Tab)
                        sb.Append(GetDataDisplay(r, c))
                    Next
                Next
                Return sb.ToString()
            End Get
            Set(v As String)
                If _row < 0 OrElse _col < 0 OrElse v Is Nothing Then Return
                Dim s = Selection, lines = v.Replace(vbCrLf, vbCr).Split(ControlChars.Cr)
                For i = 0 To lines.Length - 1
                    Dim parts = lines(i).Split(ControlChars.Tab)
                    For j = 0 To parts.Length - 1
                        If s.TopRow + i < _rows.Count AndAlso s.LeftCol + j < _cols.Count Then SetData(s.TopRow + i, s.LeftCol + j, parts(j))
                    Next
                Next
            End Set
        End Property

        ' Writes the grid's cells to a workbook through NPOI (.xls as Excel 97, else .xlsx): the text shown with
        ' AsDisplayed, else the values, numbers, dates and booleans as such.
        Public Sub SaveExcel(fileName As String, sheetName As String, flags As FileFlags)
            Dim book As NPOI.SS.UserModel.IWorkbook = If(IO.Path.GetExtension(fileName).ToLowerInvariant() = ".xls", New NPOI.HSSF.UserModel.HSSFWorkbook(), CType(New NPOI.XSSF.UserModel.XSSFWorkbook(), NPOI.SS.UserModel.IWorkbook))
            Dim sheet = book.CreateSheet(NPOI.SS.Util.WorkbookUtil.CreateSafeSheetName(sheetName))
            Dim dateStyle = book.CreateCellStyle()
            dateStyle.DataFormat = book.CreateDataFormat().GetFormat("yyyy-mm-dd hh:mm")
            For r = 0 To _rows.Count - 1
                Dim row = sheet.CreateRow(r)
                For c = 0 To _cols.Count - 1
                    Dim v = If((flags And FileFlags.AsDisplayed) <> 0, GetDataDisplay(r, c), GetData(r, c))
                    If v Is Nothing OrElse IsDBNull(v) OrElse v.Equals("") Then Continue For
                    Dim cell = row.CreateCell(c)
                    If TypeOf v Is Boolean Then
                        cell.SetCellValue(CBool(v))
                    ElseIf TypeOf v Is Date Then
                        cell.SetCellValue(CDate(v)) : cell.CellStyle = dateStyle
                    ElseIf TypeOf v Is String OrElse TypeOf v Is Char OrElse Not IsNumeric(v) Then
                        cell.SetCellValue(v.ToString())
                    Else
                        cell.SetCellValue(CDbl(v))
                    End If
                Next
            Next
            Using fs As New IO.FileStream(fileName, IO.FileMode.Create, IO.FileAccess.Write)
                book.Write(fs)
            End Using
        End Sub

        Public Function GetMergedRange(row As Integer, col As Integer) As CellRange
            Dim rg As New CellRange(Me, row, col, row, col)
            If AllowMerging = AllowMergingEnum.None OrElse row < 0 OrElse col < 0 OrElse row >= _rows.Count OrElse col >= _cols.Count Then Return rg
            Dim fr = If(row < _rows.Fixed, 0, _rows.Fixed), lr = If(row < _rows.Fixed, _rows.Fixed, _rows.Count) - 1
            Dim fc = If(col < _cols.Fixed, 0, _cols.Fixed), lc = If(col < _cols.Fixed, _cols.Fixed, _cols.Count) - 1
            Dim txt = GetDataDisplay(row, col)
            If txt = "" OrElse (AllowMerging = AllowMergingEnum.FixedOnly AndAlso fr > 0 AndAlso fc > 0) Then Return rg
            If AllowMerging = AllowMergingEnum.Spill Then
                Dim need = TextRenderer.MeasureText(txt, Font).Width, w = _cols(col).Width
                While w < need AndAlso rg.c2 < lc AndAlso GetDataDisplay(row, rg.c2 + 1) = ""
                    rg.c2 += 1 : w += _cols(rg.c2).Width
                End While
                Return rg
            End If
            If _rows(row).AllowMerging Then
                While rg.c1 > fc AndAlso GetDataDisplay(row, rg.c1 - 1) = txt : rg.c1 -= 1 : End While
                While rg.c2 < lc AndAlso GetDataDisplay(row, rg.c2 + 1) = txt : rg.c2 += 1 : End While
            End If
            If rg.c1 = rg.c2 AndAlso _cols(col).AllowMerging Then
                While rg.r1 > fr AndAlso SameAbove(rg.r1 - 1, row, col, fc, txt) : rg.r1 -= 1 : End While
                While rg.r2 < lr AndAlso SameAbove(rg.r2 + 1, row, col, fc, txt) : rg.r2 += 1 : End While
            End If
            Return rg
        End Function

        Private Function SameAbove(k As Integer, row As Integer, col As Integer, fc As Integer, txt As String) As Boolean
            If GetDataDisplay(k, col) <> txt Then Return False
            If AllowMerging <> AllowMergingEnum.RestrictCols Then Return True
            For j = fc To col - 1
                If _cols(j).AllowMerging AndAlso GetDataDisplay(k, j) <> GetDataDisplay(row, j) Then Return False
            Next
            Return True
        End Function
#End Region

#Region "Selection"
        Public Property Row As Integer
            Get
                Return _row
            End Get
            Set(v As Integer)
                [Select](v, _col)
            End Set
        End Property
        Public Property Col As Integer
            Get
                Return _col
            End Get
            Set(v As Integer)
                [Select](_row, v)
            End Set
        End Property
        Public ReadOnly Property RowSel As Integer
            Get
                Return _rowSel
            End Get
        End Property
        Public ReadOnly Property Selection As CellRange
            Get
                Return New CellRange(Me, _row, _col, _rowSel, _colSel)
            End Get
        End Property
        Public ReadOnly Property MouseRow As Integer
            Get
                Return _mouseRow
            End Get
        End Property
        Public ReadOnly Property MouseCol As Integer
            Get
                Return _mouseCol
            End Get
        End Property

        Public Overloads Sub [Select](row As Integer, col As Integer)
            [Select](row, col, row, col, True)
        End Sub
        Public Overloads Sub [Select](rg As CellRange)
            [Select](rg.r1, rg.c1, rg.r2, rg.c2, True)
        End Sub
        Public Overloads Sub [Select](row As Integer, col As Integer, rowSel As Integer, colSel As Integer, show As Boolean)
            If row = _row AndAlso col = _col AndAlso rowSel = _rowSel AndAlso colSel = _colSel Then Return
            If Not FinishEditing() Then Return
            Dim moved = row <> _row OrElse col <> _col
            If moved Then
                Dim e As New RangeEventArgs(Selection, New CellRange(Me, row, col, rowSel, colSel))
                RaiseEvent BeforeRowColChange(Me, e)
                If e.Cancel Then Return
            End If
            _row = row : _col = col : _rowSel = rowSel : _colSel = colSel
            If show Then ShowCell(row, col)
            Invalidate()
            If moved Then RaiseEvent RowColChange(Me, EventArgs.Empty)
        End Sub

        Private Function IsHighlighted(r As Integer, c As Integer) As Boolean
            If HighLight = HighLightEnum.Never Then Return False
            Select Case SelectionMode
                Case SelectionModeEnum.ListBox
                    Return _rows(r)._selected
                Case SelectionModeEnum.Row
                    Return _row >= 0 AndAlso r >= Math.Min(_row, _rowSel) AndAlso r <= Math.Max(_row, _rowSel)
                Case Else
                    Return Not (r = _row AndAlso c = _col) AndAlso _row >= 0 AndAlso Selection.Contains(r, c)
            End Select
        End Function
#End Region

#Region "Layout"
        Private Sub EnsureLayout()
            If Not _dirty Then Return
            _dirty = False
            Dim stack As New List(Of Row)
            For Each r In _rows._list
                If r._isNode Then
                    While stack.Count > 0 AndAlso stack(stack.Count - 1)._level >= r._level
                        stack.RemoveAt(stack.Count - 1)
                    End While
                End If
                r._treeHidden = stack.Exists(Function(p) p._collapsed)
                If r._isNode Then stack.Add(r)
            Next
            ReDim _rowY(_rows.Count)
            For i = 0 To _rows.Count - 1
                Dim r = _rows(i)
                _rowY(i + 1) = _rowY(i) + If(r._visible AndAlso Not r._treeHidden, Math.Max(r.Height, _rows.MinSize), 0)
            Next
            ReDim _colX(_cols.Count)
            For i = 0 To _cols.Count - 1
                _colX(i + 1) = _colX(i) + If(_cols(i)._visible, _cols(i).Width, 0)
            Next
            Dim totalH = _rowY(_rows.Count) + If(AllowAddNew, _rows.DefaultSize, 0), totalW = _colX(_cols.Count)
            Dim needV, needH As Boolean
            For pass = 0 To 1
                needV = (ScrollBars And ScrollBars.Vertical) <> 0 AndAlso totalH > ClientSize.Height - If(needH, _hs.Height, 0)
                needH = (ScrollBars And ScrollBars.Horizontal) <> 0 AndAlso totalW > ClientSize.Width - If(needV, _vs.Width, 0)
            Next
            _viewW = ClientSize.Width - If(needV, _vs.Width, 0)
            _viewH = ClientSize.Height - If(needH, _hs.Height, 0)
            If ExtendLastCol AndAlso totalW < _viewW Then
                Dim k = _cols.Count - 1
                While k >= 0 AndAlso Not _cols(k)._visible : k -= 1 : End While
                If k >= 0 Then _colX(k + 1) += _viewW - totalW
                For i = k + 2 To _cols.Count : _colX(i) = _colX(k + 1) : Next
            End If
            SetBar(_vs, needV, New Rectangle(_viewW, 0, _vs.Width, _viewH), totalH - _rowY(_rows.Fixed), _viewH - _rowY(_rows.Fixed))
            SetBar(_hs, needH, New Rectangle(0, _viewH, _viewW, _hs.Height), totalW - _colX(_cols.Fixed), _viewW - _colX(_cols.Fixed))
        End Sub

        Private Sub SetBar(bar As ScrollBar, show As Boolean, bounds As Rectangle, total As Integer, page As Integer)
            If show Then
                bar.Bounds = bounds
                bar.Maximum = Math.Max(0, total)
                bar.LargeChange = Math.Max(1, page)
                bar.SmallChange = _rows.DefaultSize
                bar.Value = Math.Max(0, Math.Min(bar.Value, bar.Maximum - bar.LargeChange + 1))
            Else
                bar.Value = 0
            End If
            bar.Visible = show
        End Sub

        Private Sub Scrolled(sender As Object, e As EventArgs)
            If _editor IsNot Nothing Then _editor.Bounds = CellRect(GetMergedRange(_editRow, _editCol))
            Invalidate()
        End Sub

        Private Function ScrollMax(bar As ScrollBar) As Integer
            Return Math.Max(0, bar.Maximum - bar.LargeChange + 1)
        End Function

        Friend Function CellRect(rg As CellRange) As Rectangle
            EnsureLayout()
            Dim dx = If(rg.LeftCol >= _cols.Fixed, _hs.Value, 0), dy = If(rg.TopRow >= _rows.Fixed, _vs.Value, 0)
            Return Rectangle.FromLTRB(_colX(rg.LeftCol) - dx, _rowY(rg.TopRow) - dy, _colX(rg.RightCol + 1) - dx, _rowY(rg.BottomRow + 1) - dy)
        End Function

        Private Function IndexAt(pos As Integer, edges As Integer(), count As Integer, fixedCount As Integer, offset As Integer) As Integer
            If pos >= edges(fixedCount) Then pos += offset
            For i = If(pos >= edges(fixedCount), fixedCount, 0) To count - 1
                If pos >= edges(i) AndAlso pos < edges(i + 1) Then Return i
            Next
            Return -1
        End Function

        Public Function HitTest(x As Integer, y As Integer) As HitTestInfo
            EnsureLayout()
            If x < 0 OrElse y < 0 OrElse x >= _viewW OrElse y >= _viewH Then Return New HitTestInfo(-1, -1, HitTestTypeEnum.None)
            Dim r = IndexAt(y, _rowY, _rows.Count, _rows.Fixed, _vs.Value), c = IndexAt(x, _colX, _cols.Count, _cols.Fixed, _hs.Value)
            Dim t = HitTestTypeEnum.Cell
            If r < 0 OrElse c < 0 Then
                t = HitTestTypeEnum.EmptyArea
            ElseIf r < _rows.Fixed Then
                t = HitTestTypeEnum.ColumnHeader
            ElseIf c < _cols.Fixed Then
                t = HitTestTypeEnum.RowHeader
            Else
                Dim left = x - CellRect(GetMergedRange(r, c)).Left - TreeOffset(r, c)
                If left < 0 Then
                    t = HitTestTypeEnum.OutlineTree
                ElseIf left < 16 AndAlso CheckState(r, c) <> CheckEnum.None Then
                    t = HitTestTypeEnum.Checkbox
                End If
            End If
            Return New HitTestInfo(r, c, t)
        End Function

        Private Sub ShowCell(row As Integer, col As Integer)
            EnsureLayout()
            If row >= _rows.Fixed AndAlso row < _rows.Count AndAlso _vs.Visible Then
                Dim top = _rowY(row) - _rowY(_rows.Fixed), bottom = _rowY(row + 1) - _rowY(_rows.Fixed)
                If top < _vs.Value Then
                    _vs.Value = top
                ElseIf bottom > _vs.Value + _vs.LargeChange Then
                    _vs.Value = Math.Min(bottom - _vs.LargeChange, ScrollMax(_vs))
                End If
            End If
            If col >= _cols.Fixed AndAlso col < _cols.Count AndAlso _hs.Visible Then
                Dim l = _colX(col) - _colX(_cols.Fixed), r = _colX(col + 1) - _colX(_cols.Fixed)
                If l < _hs.Value Then
                    _hs.Value = l
                ElseIf r > _hs.Value + _hs.LargeChange Then
                    _hs.Value = Math.Min(Math.Min(r - _hs.LargeChange, l), ScrollMax(_hs))
                End If
            End If
        End Sub

        Public WriteOnly Property TopRow As Integer
            Set(v As Integer)
                EnsureLayout()
                If v >= _rows.Fixed AndAlso v < _rows.Count Then _vs.Value = Math.Min(_rowY(v) - _rowY(_rows.Fixed), ScrollMax(_vs))
            End Set
        End Property

        Public Property ScrollPosition As Point
            Get
                Return New Point(-_hs.Value, -_vs.Value)
            End Get
            Set(v As Point)
                EnsureLayout()
                _hs.Value = Math.Max(0, Math.Min(-v.X, ScrollMax(_hs)))
                _vs.Value = Math.Max(0, Math.Min(-v.Y, ScrollMax(_vs)))
            End Set
        End Property

        Protected Overrides Sub OnResize(e As EventArgs)
            _dirty = True
            MyBase.OnResize(e)
        End Sub
        Protected Overrides Sub OnFontChanged(e As EventArgs)
            Changed()
            MyBase.OnFontChanged(e)
        End Sub
        Protected Overrides Sub OnGotFocus(e As EventArgs)
            Invalidate()
            MyBase.OnGotFocus(e)
        End Sub
        Protected Overrides Sub OnLostFocus(e As EventArgs)
            Invalidate()
            MyBase.OnLostFocus(e)
        End Sub
#End Region
    End Class
End Namespace
