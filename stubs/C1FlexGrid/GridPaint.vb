' Stand-in for ComponentOne's C1FlexGrid (cell painting), written from the program's calls.
Namespace C1.Win.C1FlexGrid
    Partial Public Class C1FlexGridBase
        Friend Function GetDisplayStyle(r As Integer, c As Integer) As CellStyle
            Dim d As New CellStyle With {._font = Font}
            d.MergeFrom(_styles.Normal)
            Dim fixedCell = r < _rows.Fixed OrElse c < _cols.Fixed
            If fixedCell Then
                d.MergeFrom(_styles.Fixed)
            ElseIf (r - _rows.Fixed) Mod 2 = 1 Then
                d.MergeFrom(_styles.Alternate)
            End If
            d.MergeFrom(_cols(c)._style)
            d.MergeFrom(_rows(r)._style)
            Dim cl = CellAt(r, c, False)
            If cl IsNot Nothing Then d.MergeFrom(cl.Style)
            If Not fixedCell AndAlso IsHighlighted(r, c) Then d.MergeFrom(_styles.Highlight)
            Return d
        End Function

        Private Function CheckState(r As Integer, c As Integer) As CheckEnum
            Dim cl = CellAt(r, c, False)
            If cl IsNot Nothing AndAlso cl.Check <> CheckEnum.None Then Return cl.Check
            If r >= _rows.Fixed AndAlso _cols(c).DataType Is GetType(Boolean) Then
                Dim v = GetData(r, c)
                Return If(TypeOf v Is Boolean AndAlso CBool(v), CheckEnum.Checked, CheckEnum.Unchecked)
            End If
            Return CheckEnum.None
        End Function

        Private Function TreeLevel(r As Integer) As Integer
            For k = r To _rows.Fixed Step -1
                If _rows(k)._isNode Then Return Math.Max(0, _rows(k)._level) + If(k = r, 0, 1)
            Next
            Return 0
        End Function

        Private Function NodeHasChildren(r As Integer) As Boolean
            If r + 1 >= _rows.Count Then Return False
            Dim n = _rows(r + 1)
            Return Not n._isNode OrElse n._level > _rows(r)._level
        End Function

        Private Function TreeOffset(r As Integer, c As Integer) As Integer
            If c <> _tree.Column OrElse _tree.Style = TreeStyleFlags.None OrElse r < _rows.Fixed Then Return 0
            Return TreeLevel(r) * _tree.Indent + 14
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If Not _redraw Then Return
            EnsureLayout()
            Dim g = e.Graphics
            Using b As New SolidBrush(_styles.EmptyArea.BackColor)
                g.FillRectangle(b, ClientRectangle)
            End Using
            Dim fr = _rows.Fixed, fc = _cols.Fixed, fh = _rowY(fr), fw = _colX(fc)
            PaintArea(g, fr, _rows.Count - 1, fc, _cols.Count - 1, New Rectangle(fw, fh, _viewW - fw, _viewH - fh))
            PaintArea(g, 0, fr - 1, fc, _cols.Count - 1, New Rectangle(fw, 0, _viewW - fw, fh))
            PaintArea(g, fr, _rows.Count - 1, 0, fc - 1, New Rectangle(0, fh, fw, _viewH - fh))
            PaintArea(g, 0, fr - 1, 0, fc - 1, New Rectangle(0, 0, fw, fh))
            If AllowAddNew Then
                Dim y = _rowY(_rows.Count) - _vs.Value
                If y >= fh Then
                    Using p As New Pen(SystemColors.ControlDark)
                        g.DrawLine(p, 0, y + _rows.DefaultSize - 1, Math.Min(_viewW, _colX(_cols.Count)), y + _rows.DefaultSize - 1)
                    End Using
                    If fc > 0 Then g.DrawString("*", Font, SystemBrushes.ControlText, 2, y + 2)
                End If
            End If
            If _row >= 0 AndAlso _col >= 0 AndAlso _row < _rows.Count AndAlso _col < _cols.Count AndAlso FocusRect <> FocusRectEnum.None AndAlso ContainsFocus AndAlso _editor Is Nothing Then
                Dim rc = CellRect(GetMergedRange(_row, _col))
                g.SetClip(New Rectangle(fw, fh, _viewW - fw, _viewH - fh))
                If FocusRect = FocusRectEnum.Heavy Then
                    Using p As New Pen(SystemColors.WindowText, 2)
                        g.DrawRectangle(p, rc.X + 1, rc.Y + 1, rc.Width - 3, rc.Height - 3)
                    End Using
                ElseIf FocusRect = FocusRectEnum.Solid Then
                    g.DrawRectangle(SystemPens.WindowText, rc.X, rc.Y, rc.Width - 2, rc.Height - 2)
                Else
                    ControlPaint.DrawFocusRectangle(g, New Rectangle(rc.X, rc.Y, rc.Width - 1, rc.Height - 1))
                End If
                g.ResetClip()
            End If
            If BorderStyle <> Util.BaseControls.BorderStyleEnum.None Then ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintArea(g As Graphics, ra As Integer, rb As Integer, ca As Integer, cb As Integer, clip As Rectangle)
            If clip.Width <= 0 OrElse clip.Height <= 0 OrElse rb < ra OrElse cb < ca Then Return
            Dim done As New HashSet(Of Long)
            For r = ra To rb
                If _rowY(r + 1) = _rowY(r) Then Continue For
                Dim rowRect = CellRect(New CellRange(Me, r, ca, r, ca))
                If rowRect.Top >= clip.Bottom Then Exit For
                If rowRect.Bottom <= clip.Top Then Continue For
                For c = ca To cb
                    If _colX(c + 1) = _colX(c) Then Continue For
                    Dim m = GetMergedRange(r, c)
                    If Not done.Add(CLng(m.TopRow) * 100000L + m.LeftCol) Then Continue For
                    Dim rc = CellRect(m)
                    If rc.Left >= clip.Right Then Exit For
                    If rc.Right <= clip.Left Then Continue For
                    g.SetClip(Rectangle.Intersect(rc, clip))
                    DrawOne(g, m.TopRow, m.LeftCol, rc)
                Next
            Next
            g.ResetClip()
        End Sub

        Private Sub DrawOne(g As Graphics, r As Integer, c As Integer, rc As Rectangle)
            Dim st = GetDisplayStyle(r, c), cl = CellAt(r, c, False)
            Dim text = If(r >= _rows.Fixed AndAlso _cols(c).DataType Is GetType(Boolean), "", GetDataDisplay(r, c))
            Dim img = If(cl Is Nothing, Nothing, cl.Image)
            If DrawMode = DrawModeEnum.OwnerDraw Then
                Dim e As New OwnerDrawCellEventArgs(Me, g, r, c, rc, st, text, img)
                RaiseEvent OwnerDrawCell(Me, e)
                If e.Handled Then Return
                st = e.Style : text = e.Text : img = e.Image
            End If
            PaintCell(g, r, c, rc, st, text, img, DrawCellFlags.All)
        End Sub

        Friend Sub PaintCell(g As Graphics, r As Integer, c As Integer, rc As Rectangle, st As CellStyle, text As String, img As Image, flags As DrawCellFlags)
            Dim d = GetDisplayStyle(r, c)
            d.MergeFrom(st)
            If (flags And DrawCellFlags.Background) <> 0 Then
                Using b As New SolidBrush(d.BackColor)
                    g.FillRectangle(b, rc)
                End Using
            End If
            If (flags And DrawCellFlags.Border) <> 0 AndAlso d.Border.Style <> BorderStyleEnum.None Then
                Using p As New Pen(d.Border.Color, d.Border.Width)
                    g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
                    If d.Border.Direction <> BorderDirEnum.Horizontal Then g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                End Using
            End If
            If (flags And DrawCellFlags.Content) = 0 Then Return
            Dim m = d.Margins
            Dim inner = Rectangle.FromLTRB(rc.Left + m.Left + 1, rc.Top + m.Top, rc.Right - m.Right - 2, rc.Bottom - m.Bottom - 1)
            Dim tree = TreeOffset(r, c)
            If tree > 0 Then
                If _rows(r)._isNode AndAlso NodeHasChildren(r) AndAlso (_tree.Style And (TreeStyleFlags.Symbols Or TreeStyleFlags.ButtonBar)) <> 0 Then
                    Dim bx As New Rectangle(inner.Left + tree - 13, inner.Top + (inner.Height - 9) \ 2, 9, 9)
                    Using p As New Pen(_tree.LineColor)
                        g.DrawRectangle(p, bx)
                        g.DrawLine(p, bx.Left + 2, bx.Top + 4, bx.Right - 2, bx.Top + 4)
                        If _rows(r)._collapsed Then g.DrawLine(p, bx.Left + 4, bx.Top + 2, bx.Left + 4, bx.Bottom - 2)
                    End Using
                End If
                inner = Rectangle.FromLTRB(inner.Left + tree, inner.Top, inner.Right, inner.Bottom)
            End If
            Dim chk = CheckState(r, c)
            If chk <> CheckEnum.None Then
                Dim bx As New Rectangle(inner.Left, inner.Top + (inner.Height - 13) \ 2, 13, 13)
                Dim state = ButtonState.Flat
                If chk = CheckEnum.Checked OrElse chk = CheckEnum.TSChecked Then state = state Or ButtonState.Checked
                If chk = CheckEnum.TSGrayed Then state = state Or ButtonState.Checked Or ButtonState.Inactive
                ControlPaint.DrawCheckBox(g, bx, state)
                inner = Rectangle.FromLTRB(inner.Left + 16, inner.Top, inner.Right, inner.Bottom)
            End If
            If img IsNot Nothing Then
                Dim ia = d.ImageAlign, x = inner.Left, y = inner.Top + (inner.Height - img.Height) \ 2
                If ia = ImageAlignEnum.CenterCenter Then x = inner.Left + (inner.Width - img.Width) \ 2
                If ia = ImageAlignEnum.RightCenter OrElse ia = ImageAlignEnum.RightTop Then x = inner.Right - img.Width
                If ia = ImageAlignEnum.RightTop Then y = inner.Top
                g.DrawImage(img, x, y, img.Width, img.Height)
                If ia = ImageAlignEnum.LeftCenter Then inner = Rectangle.FromLTRB(inner.Left + img.Width + d.ImageSpacing, inner.Top, inner.Right, inner.Bottom)
                If ia = ImageAlignEnum.RightCenter OrElse ia = ImageAlignEnum.RightTop Then inner = Rectangle.FromLTRB(inner.Left, inner.Top, inner.Right - img.Width - d.ImageSpacing, inner.Bottom)
            End If
            If String.IsNullOrEmpty(text) OrElse d.Display = DisplayEnum.ImageOnly Then Return
            Using sf As New StringFormat(StringFormatFlags.NoWrap), b As New SolidBrush(d.ForeColor)
                sf.Trimming = StringTrimming.EllipsisCharacter
                Dim a = d.TextAlign
                Select Case a
                    Case TextAlignEnum.LeftCenter : sf.Alignment = StringAlignment.Near
                    Case TextAlignEnum.CenterCenter, TextAlignEnum.CenterTop : sf.Alignment = StringAlignment.Center
                    Case TextAlignEnum.RightCenter : sf.Alignment = StringAlignment.Far
                    Case Else
                        Dim v = GetData(r, c)
                        sf.Alignment = If(v IsNot Nothing AndAlso Not TypeOf v Is String AndAlso IsNumeric(v), StringAlignment.Far, StringAlignment.Near)
                End Select
                sf.LineAlignment = If(a = TextAlignEnum.CenterTop, StringAlignment.Near, StringAlignment.Center)
                g.DrawString(text, If(d.Font, Font), b, inner, sf)
            End Using
        End Sub
    End Class
End Namespace
