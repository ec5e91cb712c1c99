' Stand-in for ComponentOne's C1FlexGrid (mouse, keys and editing), written from the program's calls.
Namespace C1.Win.C1FlexGrid
    Partial Public Class C1FlexGridBase
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            RaiseEvent BeforeMouseDown(Me, New BeforeMouseDownEventArgs(e.X, e.Y))
            GridMouseDown(e)
            MyBase.OnMouseDown(e)
        End Sub

        Private Sub GridMouseDown(e As MouseEventArgs)
            If Not ContainsFocus Then Focus()
            Dim ht = HitTest(e.X, e.Y)
            _mouseRow = ht.Row : _mouseCol = ht.Column
            If e.Button <> MouseButtons.Left Then Return
            If AllowAddNew AndAlso ht.Row < 0 AndAlso e.Y + _vs.Value - _rowY(_rows.Count) < _rows.DefaultSize AndAlso e.Y + _vs.Value >= _rowY(_rows.Count) Then
                AddNewRow()
                _mouseRow = HitTest(e.X, e.Y).Row ' the mouse is now over the row just added
                Return
            End If
            If ht.Type = HitTestTypeEnum.ColumnHeader AndAlso AllowSorting <> AllowSortingEnum.None AndAlso ht.Column >= _cols.Fixed Then
                _sortDesc = ht.Column = _sortCol AndAlso Not _sortDesc
                _sortCol = ht.Column
                Sort(If(_sortDesc, SortFlags.Descending, SortFlags.Ascending), ht.Column)
                Return
            End If
            If ht.Type = HitTestTypeEnum.OutlineTree AndAlso _rows(ht.Row)._isNode Then
                _rows(ht.Row)._collapsed = Not _rows(ht.Row)._collapsed
                Changed()
            End If
            If ht.Row < _rows.Fixed OrElse ht.Column < _cols.Fixed Then Return
            If SelectionMode = SelectionModeEnum.ListBox Then
                If (ModifierKeys And Keys.Control) = 0 Then _rows._list.ForEach(Sub(r) r._selected = False)
                _rows(ht.Row)._selected = Not _rows(ht.Row)._selected OrElse (ModifierKeys And Keys.Control) = 0
                Changed()
            End If
            If (ModifierKeys And Keys.Shift) <> 0 AndAlso _row >= 0 AndAlso SelectionMode <> SelectionModeEnum.Cell Then
                [Select](_row, _col, ht.Row, ht.Column, False)
            Else
                [Select](ht.Row, ht.Column)
            End If
            _dragging = SelectionMode <> SelectionModeEnum.Cell AndAlso SelectionMode <> SelectionModeEnum.ListBox
            If ht.Type = HitTestTypeEnum.Checkbox AndAlso _row = ht.Row AndAlso _col = ht.Column Then ToggleCheck(ht.Row, ht.Column)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            Dim ht = HitTest(e.X, e.Y)
            _mouseRow = ht.Row : _mouseCol = ht.Column
            If _dragging AndAlso e.Button = MouseButtons.Left AndAlso ht.Row >= _rows.Fixed AndAlso ht.Column >= _cols.Fixed Then
                [Select](_row, _col, ht.Row, ht.Column, False)
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            _dragging = False
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            _mouseRow = -1 : _mouseCol = -1
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            If _vs.Visible Then _vs.Value = Math.Max(0, Math.Min(_vs.Value - Math.Sign(e.Delta) * 3 * _rows.DefaultSize, ScrollMax(_vs)))
            MyBase.OnMouseWheel(e)
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            If _mouseRow = _row AndAlso _mouseCol = _col AndAlso CheckState(_row, _col) = CheckEnum.None Then BeginEdit(_row, _col, Nothing)
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End, Keys.Enter
                    Return True
                Case Keys.Tab
                    Return KeyActionTab <> KeyActionEnum.None AndAlso (keyData And (Keys.Control Or Keys.Alt)) = 0
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Dim r = _row, c = _col, page = Math.Max(1, (_viewH - _rowY(_rows.Fixed)) \ Math.Max(1, _rows.DefaultSize))
            Select Case e.KeyCode
                Case Keys.Up : r = NextRow(r, -1)
                Case Keys.Down : r = NextRow(r, 1)
                Case Keys.PageUp : r = NextRow(r, -page)
                Case Keys.PageDown : r = NextRow(r, page)
                Case Keys.Left : c = NextCol(c, -1)
                Case Keys.Right : c = NextCol(c, 1)
                Case Keys.Home : c = NextCol(_cols.Fixed - 1, 1) : If e.Control Then r = NextRow(_rows.Fixed - 1, 1)
                Case Keys.End : c = NextCol(_cols.Count, -1) : If e.Control Then r = NextRow(_rows.Count, -1)
                Case Keys.Enter : MoveBy(KeyActionEnter, False)
                Case Keys.Tab : MoveBy(KeyActionTab, e.Shift)
                Case Keys.F2 : BeginEdit(_row, _col, Nothing)
                Case Keys.Space : If CheckState(_row, _col) <> CheckEnum.None Then ToggleCheck(_row, _col)
                Case Keys.Delete : DeleteRows()
                Case Else : Return
            End Select
            e.Handled = True
            If r <> _row OrElse c <> _col Then [Select](r, c)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) OrElse _row < 0 OrElse _col < 0 Then Return
            If CheckState(_row, _col) = CheckEnum.None Then BeginEdit(_row, _col, e.KeyChar.ToString())
            e.Handled = True
        End Sub

        Private Function NextRow(r As Integer, delta As Integer) As Integer
            EnsureLayout()
            Dim s = Math.Sign(delta), n = Math.Abs(delta), res = r, i = r
            If i < _rows.Fixed AndAlso s > 0 Then i = _rows.Fixed - 1
            Do While n > 0
                i += s
                If i < _rows.Fixed OrElse i >= _rows.Count Then Exit Do
                If _rowY(i + 1) > _rowY(i) Then res = i : n -= 1
            Loop
            Return res
        End Function

        Private Function NextCol(c As Integer, delta As Integer) As Integer
            EnsureLayout()
            Dim i = If(c < _cols.Fixed AndAlso delta > 0, _cols.Fixed - 1, c)
            Do
                i += delta
                If i < _cols.Fixed OrElse i >= _cols.Count Then Return c
            Loop While _colX(i + 1) = _colX(i)
            Return i
        End Function

        Private Sub MoveBy(action As KeyActionEnum, back As Boolean)
            Dim r = _row, c = _col
            Select Case action
                Case KeyActionEnum.MoveDown
                    r = NextRow(_row, 1)
                Case KeyActionEnum.MoveAcross, KeyActionEnum.MoveAcrossOut
                    c = NextCol(_col, If(back, -1, 1))
                    If c = _col Then
                        r = NextRow(_row, If(back, -1, 1))
                        If r = _row Then
                            If action = KeyActionEnum.MoveAcrossOut AndAlso Parent IsNot Nothing Then Parent.SelectNextControl(Me, Not back, True, True, True)
                            Return
                        End If
                        c = If(back, NextCol(_cols.Count, -1), NextCol(_cols.Fixed - 1, 1))
                    End If
                Case Else
                    If Parent IsNot Nothing Then Parent.SelectNextControl(Me, Not back, True, True, True)
                    Return
            End Select
            [Select](r, c)
        End Sub

        Private Sub DeleteRows()
            If Not AllowDelete OrElse _row < _rows.Fixed Then Return
            For Each r In _rows.Selected.OrderByDescending(Function(x) x.Index).ToList()
                Dim e As New RowColEventArgs(r.Index, _col)
                RaiseEvent BeforeDeleteRow(Me, e)
                If Not e.Cancel Then _rows.Remove(r)
            Next
        End Sub

        Private Sub AddNewRow()
            If Not FinishEditing() Then Return
            Dim c = Math.Max(_col, _cols.Fixed), e As New RowColEventArgs(_rows.Count, c)
            RaiseEvent BeforeAddRow(Me, e)
            If e.Cancel Then Return
            Dim nr = _rows.Add()
            ' The cursor moves onto the new row first (BeforeRowColChange still hands the cell being
            ' left), so AfterAddRow runs with the new row current and what it sets stays.
            [Select](nr.Index, c)
            RaiseEvent AfterAddRow(Me, New RowColEventArgs(nr.Index, c))
        End Sub

        Private Function CanEdit(r As Integer, c As Integer) As Boolean
            Return AllowEditing AndAlso r >= _rows.Fixed AndAlso c >= _cols.Fixed AndAlso r < _rows.Count AndAlso c < _cols.Count AndAlso _rows(r).AllowEditing AndAlso _cols(c).AllowEditing
        End Function

        Private Sub ToggleCheck(r As Integer, c As Integer)
            If Not CanEdit(r, c) Then Return
            Dim e As New RowColEventArgs(r, c)
            RaiseEvent BeforeEdit(Me, e)
            If e.Cancel Then Return
            Dim cl = CellAt(r, c, True)
            Select Case cl.Check
                Case CheckEnum.None : SetData(r, c, CheckState(r, c) <> CheckEnum.Checked)
                Case CheckEnum.Checked : cl.Check = CheckEnum.Unchecked
                Case CheckEnum.Unchecked : cl.Check = CheckEnum.Checked
                Case CheckEnum.TSChecked : cl.Check = CheckEnum.TSUnchecked
                Case CheckEnum.TSUnchecked : cl.Check = CheckEnum.TSGrayed
                Case CheckEnum.TSGrayed : cl.Check = CheckEnum.TSChecked
            End Select
            Changed()
            RaiseEvent AfterEdit(Me, New RowColEventArgs(r, c))
        End Sub

        Public Sub StartEditing(row As Integer, col As Integer)
            BeginEdit(row, col, Nothing)
        End Sub

        Private Sub BeginEdit(r As Integer, c As Integer, initial As String)
            If Not CanEdit(r, c) OrElse Not FinishEditing() Then Return
            If r <> _row OrElse c <> _col Then
                [Select](r, c)
                If r <> _row OrElse c <> _col Then Return
            End If
            Dim e As New RowColEventArgs(r, c)
            RaiseEvent BeforeEdit(Me, e)
            If e.Cancel Then Return
            Dim cl = CellAt(r, c, False), list As String = Nothing
            For Each s In {If(cl Is Nothing, Nothing, cl.Style), _rows(r)._style, _cols(c)._style}
                If s IsNot Nothing AndAlso s.ComboList IsNot Nothing Then list = s.ComboList : Exit For
            Next
            If list Is Nothing Then list = _cols(c).ComboList
            If list IsNot Nothing AndAlso list.StartsWith("...") Then
                RaiseEvent CellButtonClick(Me, New RowColEventArgs(r, c))
                Return
            End If
            Dim ed As Control
            If String.IsNullOrEmpty(list) Then
                ed = New TextBox With {.BorderStyle = Windows.Forms.BorderStyle.None}
            Else
                Dim cb As New ComboBox With {.DropDownStyle = If(list.StartsWith("|"), ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)}
                cb.Items.AddRange(list.Split({"|"c}, StringSplitOptions.RemoveEmptyEntries))
                ed = cb
            End If
            ShowCell(r, c)
            ed.Font = If(GetDisplayStyle(r, c).Font, Font)
            ed.Bounds = CellRect(GetMergedRange(r, c))
            ed.Text = If(initial, GetDataDisplay(r, c))
            _editor = ed : _editRow = r : _editCol = c
            RaiseEvent SetupEditor(Me, New RowColEventArgs(r, c))
            Controls.Add(ed)
            ed.Focus()
            Dim tb = TryCast(ed, TextBox)
            If tb IsNot Nothing Then
                If initial Is Nothing Then tb.SelectAll() Else tb.SelectionStart = tb.TextLength
            End If
            AddHandler ed.KeyDown, AddressOf EditorKeyDown
            AddHandler ed.Leave, Sub() FinishEditing()
            Invalidate()
        End Sub

        Private Sub EditorKeyDown(sender As Object, e As KeyEventArgs)
            Select Case e.KeyCode
                Case Keys.Escape
                    RemoveEditor()
                Case Keys.Enter
                    If FinishEditing() Then MoveBy(KeyActionEnter, False)
                Case Keys.Up, Keys.Down
                    If TypeOf sender Is ComboBox Then Return
                    If FinishEditing() Then [Select](NextRow(_row, If(e.KeyCode = Keys.Up, -1, 1)), _col)
                Case Else
                    Return
            End Select
            e.Handled = True
            e.SuppressKeyPress = True
        End Sub

        Private Sub RemoveEditor()
            Dim ed = _editor
            If ed Is Nothing Then Return
            Dim hadFocus = ed.ContainsFocus
            _editor = Nothing
            Controls.Remove(ed)
            ed.Dispose()
            If hadFocus Then Focus()
            Invalidate()
        End Sub

        Public Function FinishEditing() As Boolean
            If _editor Is Nothing OrElse _finishing Then Return True
            _finishing = True
            Try
                Dim e As New ValidateEditEventArgs(_editRow, _editCol)
                RaiseEvent ValidateEdit(Me, e)
                If e.Cancel Then Return False
                Dim r = _editRow, c = _editCol, text As Object = _editor.Text
                RemoveEditor()
                Dim map = _cols(c).DataMap
                If map IsNot Nothing Then
                    For Each k In map.Keys
                        If CStr(map(k)) = CStr(text) Then text = k : Exit For
                    Next
                End If
                SetData(r, c, text)
                RaiseEvent AfterEdit(Me, New RowColEventArgs(r, c))
                Return True
            Finally
                _finishing = False
            End Try
        End Function
    End Class
End Namespace
