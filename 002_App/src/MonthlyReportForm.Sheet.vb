' Builds a landscape C1PrintDocument sheet for one Teacher. It has a repeating page header with
' the company name, a title, the person's name and the month, then one table per weekday filled
' from the visible rows of the form's flex grid, then a block of totals. BuildReport drives this:
' it runs InitializeGrid and LoadReport before reading _grid, creates the seven
' _alternatePageTables that the grid rows then select by their UserData, and renders everything
' between StartDoc and EndDoc. FillDayNumbers writes the day numbers of the month in _monthStart
' into the header cells of the seven _dayTables, one column per calendar week. The code shares the
' form fields _monthStart, _grid, _dataColumn, _currentTable and both table arrays.
Partial Public Class MonthlyReportForm
    Inherits System.Windows.Forms.Form

#Region "Print"

    ''' <summary>
    ''' Places day i in the header of the table for its weekday (index 0 is Monday). The column is
    ''' start_index plus the week number, so start_index is the header column for the month's first
    ''' week.
    ''' </summary>
    Private Sub FillDayNumbers(ByVal start_index As Integer)
        Dim day_index As Integer = 0
        ' With Monday as day 1, a month starting on Wednesday gives 3 - 2 = 1. Day 1 then becomes
        ' index 2 (Wednesday) at column start_index, and day 6 wraps to Monday at column
        ' start_index + 1.
        Dim date_index As Integer = DatePart(DateInterval.Weekday, _monthStart, FirstDayOfWeek.Monday) - 2
        For i As Integer = 1 To DateTime.DaysInMonth(_monthStart.Year, _monthStart.Month)
            date_index += 1
            ' Moving past Sunday (6) starts a new week, which moves every later day one header
            ' column to the right.
            If (date_index > 6) Then date_index = 0 : day_index += 1
            ' The Integer i is converted to its text form when it is assigned to Text.
            CType(CType(_dayTables(date_index).Header, C1.C1PrintDocument.TableBand).Cell(0, start_index + day_index), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = i
            CType(_dayTables(date_index).Header, C1.C1PrintDocument.TableBand).Cell(0, start_index + day_index).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Far
            CType(_dayTables(date_index).Header, C1.C1PrintDocument.TableBand).Cell(0, start_index + day_index).StyleTableCell.TextAlignVert = C1.C1PrintDocument.AlignVertEnum.Far
            CType(_dayTables(date_index).Header, C1.C1PrintDocument.TableBand).Cell(0, start_index + day_index).StyleTableCell.Font = New Font(FONT_NAME.S_GIOTRINH, 10, FontStyle.Bold)
        Next
    End Sub

    ''' <summary>
    ''' Returns the finished document for the teacher's month. If LoadReport yields Nothing, it
    ''' returns a new document that was never started; if the grid has no NOI_DUNG column, it
    ''' returns Nothing. Callers must handle both cases.
    ''' </summary>
    Private Function BuildReport(ByVal option_report As Teacher) As C1.C1PrintDocument.C1PrintDocument

        ' First table column of the six day cells, after the code, name and department columns 0
        ' to 2.
        Dim title_customer As Byte = 3
        Dim _r As C1.C1PrintDocument.C1PrintDocument
        _r = New C1.C1PrintDocument.C1PrintDocument()

        ' Runs before LoadReport and BuildTotals; the grid is only read after both have run.
        InitializeGrid()

        Dim h As C1.C1PrintDocument.RenderTable
        Dim img As C1.C1PrintDocument.RenderImage
        Dim bmp As System.Drawing.Image
        Dim totals As AttendanceForm4.GridTotals
        Dim summaryInfo As PageDocument

        summaryInfo = LoadReport(option_report, _r)

        If (summaryInfo Is Nothing) Then
            Return _r
        End If

        ' Totals come from the whole grid, hidden rows included as far as this call is concerned,
        ' before any table is filled.
        totals = AttendanceForm4.BuildTotals(_grid)
        _dataColumn = _grid.Cols("NOI_DUNG")
        ' Every header and body row below reads six grid columns starting at this column's index.
        If _dataColumn Is Nothing Then Return Nothing

        'thiết lập các thuộc tính của doc
        With _r
            ' StartDoc must come before the page settings and every RenderBlock call; EndDoc at
            ' the end closes the document.
            .StartDoc()
            .PageSettings.Landscape = True 'quyết định khổ giấy là ngang
            .PageSettings.Color = False
            .PageSettings.Margins.Top = 50
            .PageSettings.Margins.Bottom = 25
            .PageSettings.Margins.Left = 50
            .PageSettings.Margins.Right = 50
            'copy header to pageheader
            h = New C1.C1PrintDocument.RenderTable(_r)
            ' Three columns at 30% each, so the header table is right-aligned with a gap on the
            ' left.
            h.Columns.AddSome(3)
            CType(h.Header, C1.C1PrintDocument.TableBand).Rows.AddSome(2)
            CType(h.Header, C1.C1PrintDocument.TableBand).Rows(0).StyleTableCell.BorderTableVert.Empty = True
            CType(h.Header, C1.C1PrintDocument.TableBand).StyleTableCell.BorderTableHorz.Empty = True
            CType(h.Header, C1.C1PrintDocument.TableBand).Style.BorderTableHorz.Empty = True
            CType(h.Header, C1.C1PrintDocument.TableBand).Rows(1).StyleTableCell.BorderTableVert.Empty = True
            h.Style.Borders.Top.Empty = True
            h.Style.Borders.Left.Empty = True
            h.Style.Borders.Right.Empty = True
            h.Style.Borders.Bottom.Empty = True
            h.Style.AlignInParentHorz = C1.C1PrintDocument.AlignInParentHorzEnum.Right
            h.Columns(0).WidthStr = "30%"
            h.Columns(1).WidthStr = "30%"
            h.Columns(2).WidthStr = "30%"
            ' Only the middle cell of row 0 gets text, the company name. Cells (0,0) and (0,2)
            ' stay empty.
            CType(CType(h.Header, C1.C1PrintDocument.TableBand).Cell(0, 1), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = AppContext.Configuration.Current.CompanyName.ToString()
            CType(CType(h.Header, C1.C1PrintDocument.TableBand).Cell(0, 1), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Style.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Far
            CType(h.Header, C1.C1PrintDocument.TableBand).Cell(0, 1).StyleTableCell.Font = New Font(FONT_NAME.TIMES_NEW_ROMAN, 14, FontStyle.Bold)
            CType(h.Header, C1.C1PrintDocument.TableBand).Rows(0).HeightStr = "6%"

            'row dưới
            CType(CType(h.Header, C1.C1PrintDocument.TableBand).Cell(1, 0), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = "BẢNG CHẤM CÔNG"

            CType(CType(h.Header, C1.C1PrintDocument.TableBand).Cell(1, 1), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = option_report.FullName
            CType(CType(h.Header, C1.C1PrintDocument.TableBand).Cell(1, 2), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = Format(_monthStart, "MM/yyyy")
            ' The font is set on the whole header band after the row-1 texts, so it covers both
            ' rows.
            CType(h.Header, C1.C1PrintDocument.TableBand).StyleTableCell.Font = New Font(FONT_NAME.S_GIOTRINH, 11, FontStyle.Bold Or FontStyle.Underline)

            CType(CType(h.Header, C1.C1PrintDocument.TableBand).Cell(1, 0), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Style.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Near
            CType(CType(h.Header, C1.C1PrintDocument.TableBand).Cell(1, 1), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Style.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Far
            CType(CType(h.Header, C1.C1PrintDocument.TableBand).Cell(1, 2), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Style.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center

            With .PageHeader
                .Height = 1
                ' Installing the table as the page header's render object repeats it on each page.
                CType(.Self, C1.C1PrintDocument.DocumentElementWithRO).RenderObject = h
                CType(.Self, C1.C1PrintDocument.DocumentElementWithRO).RenderObject.Style.AlignChildrenHorz = C1.C1PrintDocument.AlignHorzEnum.Far
            End With
        End With

        ' Index j is both the position in AppContext.WeekDayNames and the group number that grid
        ' rows carry in UserData. _alternatePageTables must therefore hold at least seven slots.
        For j As Integer = 0 To 6
            _alternatePageTables(j) = New C1.C1PrintDocument.RenderTable(_r)
            _alternatePageTables(j).Columns.AddSome(12)

            CType(_alternatePageTables(j).Header, C1.C1PrintDocument.TableBand).Rows.AddSome(1)

            CType(CType(_alternatePageTables(j).Header, C1.C1PrintDocument.TableBand).Cell(0, 0), C1.C1PrintDocument.DocumentElementWithRO). _
                RenderText.Text = AppContext.WeekDayNames(j)
            CType(CType(_alternatePageTables(j).Header, C1.C1PrintDocument.TableBand).Cell(0, 9), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = "ĐI SỚM "
            CType(CType(_alternatePageTables(j).Header, C1.C1PrintDocument.TableBand).Cell(0, 10), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = "ĐỨNG BẾP"

            CType(_alternatePageTables(j).Header, C1.C1PrintDocument.TableBand).Rows(0).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Near
            CType(_alternatePageTables(j).Header, C1.C1PrintDocument.TableBand).StyleTableCell.TextAlignVert = C1.C1PrintDocument.AlignVertEnum.Near
            CType(_alternatePageTables(j).Header, C1.C1PrintDocument.TableBand).StyleTableCell.Font = New Font(FONT_NAME.S_GIOTRINH, 9, FontStyle.Bold)

            CType(_alternatePageTables(j).Header, C1.C1PrintDocument.TableBand).Cell(0, 0).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Near
            ' The weekday name spans columns 0 to 2, above the code, name and department columns.
            CType(_alternatePageTables(j).Header, C1.C1PrintDocument.TableBand).Cell(0, 0).SpanColumns = 3

            '1. MA_NV, 2.HO_TEN, 3. PB/BP
            _alternatePageTables(j).Columns(0).Width = 0.6
            _alternatePageTables(j).Columns(1).Width = 1.1
            _alternatePageTables(j).Columns(2).Width = 0.7
            _alternatePageTables(j).Columns(8).Width = 0.4
            _alternatePageTables(j).Columns(9).Width = 0.4
            ' Column 11 gets no width and keeps the table default.
            _alternatePageTables(j).Columns(10).Width = 0.5
            'from 4 ngay trong thang
            For d As Integer = 0 To 5
                ' This loop covers columns 3 to 8 and runs after the width set for column 8, so
                ' column 8 ends at 0.3.
                _alternatePageTables(j).Columns(d + title_customer).Width = 0.3
            Next
        Next

        img = New C1.C1PrintDocument.RenderImage(_r)

        Dim rg_row_org, rg_row_slip As Integer
        Dim rg As C1.Win.C1FlexGrid.CellRange
        ' -3 cannot equal any group number, so the first grouped row always counts as a new group.
        rg_row_org = -1 : rg_row_slip = -3
        '------ chi tiet
        With _grid
            For Each r As C1.Win.C1FlexGrid.Row In .Rows
                If Not r.Visible Then Continue For
                ' A numeric UserData starts or selects a group (weekday table). Rows without one
                ' stay in the group last seen.
                If IsNumeric(r.UserData) Then rg_row_org = r.UserData

                ' Visible rows before the first numeric UserData belong to no table and are
                ' skipped.
                If rg_row_org < 0 Then Continue For

                ' The first row of each run of rows in the same group fills that table's header.
                ' Later rows add body rows. For example, grid rows with UserData 2, none, none
                ' give one header and two body rows in table 2.
                If rg_row_org <> rg_row_slip Then
                    rg = .GetCellRange(r.Index, 1)

                    Dim row As C1.C1PrintDocument.TableRow = CType(_alternatePageTables(rg_row_org).Header, C1.C1PrintDocument.TableBand).Rows(0)
                    For i As Integer = 0 To 5
                        ' Header cells 3 to 8 take the display text of grid columns
                        ' _dataColumn.Index to _dataColumn.Index + 5, the same six columns the
                        ' body rows read.
                        CType(row.Cell(3 + i), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = .GetCellRange(r.Index, i + _dataColumn.Index).DataDisplay
                    Next

                    row.StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Far
                    row.StyleTableCell.Font = New Font(FONT_NAME.S_GIOTRINH, 8, FontStyle.Bold)
                    ' Remembers the group so that the following rows of this run go to the body
                    ' branch.
                    rg_row_slip = rg_row_org
                Else
                    ' Each detail row appends exactly one body row to its weekday table.
                    CType(_alternatePageTables(rg_row_org).Body, C1.C1PrintDocument.TableBand).Rows.AddSome(1)

                    Dim row As C1.C1PrintDocument.TableRow = CType(_alternatePageTables(rg_row_org).Body, C1.C1PrintDocument.TableBand).Rows(CType(_alternatePageTables(rg_row_org).Body, C1.C1PrintDocument.TableBand).Rows.Count - 1)
                    row.StyleTableCell.Font = New Font(FONT_NAME.S_GIOTRINH, 8, FontStyle.Regular)
                    row.StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Near

                    ' The grid column name comes from the string table; cell 0 gets its own bold
                    ' 8-point font.
                    CType(row.Cell(0), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = r(StringTable.GetString(1953)).ToString
                    row.Cell(0).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center
                    row.Cell(0).StyleTableCell.Font = New Font(FONT_NAME.S_GIOTRINH, 8, FontStyle.Bold)

                    CType(row.Cell(1), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = CStr(r("TEN_NV")) 'Họ tên
                    CType(row.Cell(2), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = r(StringTable.GetString(1985)).ToString
                    ' This replaces the 8-point regular row font set above, so the row uses
                    ' 7-point text.
                    row.StyleTableCell.Font = New Font(FONT_NAME.S_GIOTRINH, 7, FontStyle.Regular)

                    Dim dt_col_index As Integer = 0
                    ' Body rows take six grid columns from the data column on, into table columns
                    ' 3 to 8. A cell whose Data is not a LessonRecord stays empty.
                    For i As Integer = 0 To 5

                        rg = .GetCellRange(r.Index, dt_col_index + _dataColumn.Index)
                        Dim obj = TryCast(rg.Data, LessonRecord)
                        If obj IsNot Nothing Then
                            bmp = rg.Image
                            ' A fresh RenderImage for each cell keeps two cells from sharing one
                            ' object. It shows the image of the grid cell whose data is a
                            ' LessonRecord.
                            img = New C1.C1PrintDocument.RenderImage(_r)
                            img.Image = bmp

                            CType(row.Cell(title_customer + dt_col_index), C1.C1PrintDocument.DocumentElementWithRO).RenderObject = img
                        End If

                        dt_col_index += 1
                    Next
                    ' Cells 9 and 10 sit under the two header labels and are right-aligned. Cell
                    ' 11 has no header label and is left-aligned.
                    CType(row.Cell(9), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = r(StringTable.GetString(4273)).ToString
                    row.Cell(9).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Far
                    CType(row.Cell(10), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = r(StringTable.GetString(4296)).ToString
                    row.Cell(10).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Far

                    CType(row.Cell(11), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = r(StringTable.GetString(18937)).ToString

                    row.Cell(11).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Near
                End If
            Next
        End With

        ' Reuses h for the totals table; the earlier table is already held by the page header.
        h = New C1.C1PrintDocument.RenderTable(_r)
        h.Columns.AddSome(3)
        CType(h.Body, C1.C1PrintDocument.TableBand).Rows.AddSome(5)

        h.Style.Borders.Top.Empty = True
        h.Style.Borders.Left.Empty = True
        h.Style.Borders.Right.Empty = True
        h.Style.Borders.Bottom.Empty = True
        CType(h.Body, C1.C1PrintDocument.TableBand).StyleTableCell.BorderTableHorz.Empty = True
        CType(h.Body, C1.C1PrintDocument.TableBand).StyleTableCell.BorderTableVert.Empty = True
        h.Style.AlignInParentHorz = C1.C1PrintDocument.AlignInParentHorzEnum.Center
        h.Style.Font = New System.Drawing.Font(FONT_NAME.S_GIOTRINH, 11, FontStyle.Regular)

        ' Three 261pt columns make the totals block 783pt wide, centred in the page.
        h.Columns(0).WidthStr = "261pt"
        h.Columns(1).WidthStr = "261pt"
        h.Columns(2).WidthStr = "261pt"

        h.Columns(0).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center
        h.Columns(1).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center
        h.Columns(2).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center

        '2. phần body
        CType(CType(h.Body, C1.C1PrintDocument.TableBand).Cell(0, 0), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = "Bộ phận:"
        ' Row 0 pairs totals.Width with totals.Low and row 1 pairs totals.Height with totals.High.
        ' Column 1 uses plain ToString and column 2 uses "N0", which rounds to no decimals with
        ' group separators.
        CType(CType(h.Body, C1.C1PrintDocument.TableBand).Cell(0, 1), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = totals.Width.ToString
        CType(CType(h.Body, C1.C1PrintDocument.TableBand).Cell(0, 2), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = totals.Low.ToString("N0")

        CType(CType(h.Body, C1.C1PrintDocument.TableBand).Cell(1, 0), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = "Nhóm:"
        CType(CType(h.Body, C1.C1PrintDocument.TableBand).Cell(1, 1), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = totals.Height.ToString
        CType(CType(h.Body, C1.C1PrintDocument.TableBand).Cell(1, 2), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = totals.High.ToString("N0")

        CType(CType(h.Body, C1.C1PrintDocument.TableBand).Cell(2, 0), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = "Tổng số: "
        ' Sums of the two rows above; for example Width 3 and Height 2 give 5, and Low 40 and High
        ' 8 give "48".
        CType(CType(h.Body, C1.C1PrintDocument.TableBand).Cell(2, 1), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = (totals.Width + totals.Height).ToString
        CType(CType(h.Body, C1.C1PrintDocument.TableBand).Cell(2, 2), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = (totals.Low + totals.High).ToString("N0")

        CType(CType(h.Body, C1.C1PrintDocument.TableBand).Cell(3, 0), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = "Số giờ làm việc chuẩn: "
        CType(CType(h.Body, C1.C1PrintDocument.TableBand).Cell(3, 2), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = summaryInfo.STD_HOUR.ToString("N0")

        ' Draws a line under the standard-hours row, setting off the final total.
        CType(h.Body, C1.C1PrintDocument.TableBand).Rows(3).Style.Borders.Bottom.Empty = False
        CType(CType(h.Body, C1.C1PrintDocument.TableBand).Cell(4, 0), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = "Tổng số giờ làm việc: "
        ' Grand total adds the standard hours from LoadReport to both row totals; with 40, 8 and
        ' 160 it prints "208".
        CType(CType(h.Body, C1.C1PrintDocument.TableBand).Cell(4, 2), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = (totals.Low + totals.High + summaryInfo.STD_HOUR).ToString("N0")
        CType(h.Body, C1.C1PrintDocument.TableBand).Rows(4).StyleTableCell.Font = New Font(FONT_NAME.S_GIOTRINH, 11, FontStyle.Bold)

        ' Blocks go into the flow in this order: the string-table text, the current table if one
        ' exists, the text again, the weekday tables, the text a third time, and the totals.
        Dim info = _r.RenderBlockText(StringTable.GetString(105115))

        If _currentTable IsNot Nothing Then
            Dim rd_AL_HDLD_TULUONG = _r.RenderBlock(_currentTable)
        End If

        Dim rd_AL_HDLD_TULUONG2 = _r.RenderBlockText(StringTable.GetString(105115))

        For j As Integer = 0 To 6
            ' A weekday with no detail rows is left out, even if its header was filled.
            If (CType(_alternatePageTables(j).Body, C1.C1PrintDocument.TableBand).Rows.Count > 0) Then
                _alternatePageTables(j).Style.AlignInParentHorz = C1.C1PrintDocument.AlignInParentHorzEnum.Right
                Dim info1 = _r.RenderBlock(_alternatePageTables(j))
            End If
        Next
        _r.RenderBlockText(StringTable.GetString(105115))
        Dim info2 = _r.RenderBlock(h)
        ' Closes the document started by StartDoc; no block can be added after this call.
        _r.EndDoc()
        Return _r
    End Function
#End Region


End Class
