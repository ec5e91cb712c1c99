' Draws attendance and lesson records onto the main schedule grid and keeps the per-category
' counters and group tallies in its header row current. Each category maps to a group of adjacent
' columns, and a record's start and end slots map to a row span. FindCell, ApplyStyle and MarkItem
' all use that mapping, and _cellFlags holds flags for the top-left cell of each span. The
' secondary grid holds pending AttendanceRecords, which ClearRows and RemoveItem commit or
' discard. RecountColumns rescans the header row and the columns after clearing.
Imports App.AttendanceStatus

Partial Public Class AttendanceForm3
    Inherits System.Windows.Forms.Form

    Private Sub ClearRows()
        ' Redraw is off while rows are processed and is turned back on at each exit, including the
        ' early exit after the user answers No.
        Grid.Redraw = False

        If Context.IsLocked Then
            If MsgBox(StringTable.GetString(76675), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Grid.Redraw = True
                Exit Sub
            End If
        End If

        ' Column 1 of each secondary-grid row carries the AttendanceRecord; rows without one, such
        ' as the header, are skipped.
        For Each oRow As C1.Win.C1FlexGrid.Row In Grid2.Rows
            Dim oCellRange As C1.Win.C1FlexGrid.CellRange = Grid2.GetCellRange(oRow.Index, 1)
            Dim oItemVar = TryCast(oCellRange.Data, AttendanceRecord)

            If oItemVar Is Nothing Then
                Continue For
            End If

            If Context.IsLocked Then
                TryApplyAction(oItemVar)
            End If

            DirectCast(oItemVar, IEditable(Of AttendanceRecord)).AcceptChanges()

        Next

        ' Truncating to one row keeps only row 0 of the secondary grid.
        Grid2.Rows.Count = 1

        RecountColumns()

        Grid.Redraw = True
    End Sub

    Private Sub RemoveItem()

        ' Nothing happens unless a record is selected and the context is locked.
        Dim oCurrentItem = TryCast(GridRowHelpers.GetCurrentRowUserData(Grid2), AttendanceRecord)

        If oCurrentItem Is Nothing Then
            Exit Sub
        End If

        If Context.IsLocked = False Then
            Exit Sub
        End If

        ' AcceptChanges runs before Delete. The record then leaves Context.Records, and
        ' LoadContext rebuilds the view from what is left. A failure at any of these steps is
        ' reported through LogModule, and the later steps are skipped.
        DirectCast(oCurrentItem, IEditable(Of AttendanceRecord)).AcceptChanges()

        Try
            oCurrentItem.Delete(AppContext.AppDatabase.Current)
            Context.Records.Remove(oCurrentItem)


            LoadContext()
        Catch ex As Exception
            LogModule.ShowError(ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the ScheduleItem in the grid cell where a record sits, or Nothing. Slots map to rows
    ''' by subtracting 27, so StartSlot 30 gives row 3. useOriginal reads the Prev* category and
    ''' slot instead of the current ones. columnOffset moves right within the category's columns.
    ''' </summary>
    Private Function FindCell(ByVal record As AttendanceRecord, ByVal useOriginal As Boolean, Optional ByVal columnOffset As Integer = 0) As ScheduleItem
        If record Is Nothing Then Return Nothing

        Dim oItemDtl1 As Category = Nothing
        Dim oColNo As Byte

        If useOriginal Then
            oItemDtl1 = _absenceRecords.GetByID(record.PrevCategoryId)
            oColNo = record.PrevStartSlot - 27
        Else
            oItemDtl1 = _absenceRecords.GetByID(record.CategoryId)
            oColNo = record.StartSlot - 27
        End If

        Dim iColumnIndex = GetColumnIndex(oItemDtl1)
        If iColumnIndex <= 0 Then Return Nothing

        iColumnIndex += columnOffset

        Dim iRowIndex = CInt(oColNo)

        ' A cell counts as a match only if it is inside the grid and its data has the same Id as
        ' the record.
        If iRowIndex < Grid.Rows.Count And iColumnIndex < Grid.Cols.Count Then
            Dim blnFound As Boolean = False
            Dim oCellRange As C1.Win.C1FlexGrid.CellRange

            oCellRange = Grid.GetCellRange(iRowIndex, iColumnIndex)
            Dim oAttnDtl = TryCast(oCellRange.Data, ScheduleItem)

            If oAttnDtl Is Nothing Then Return Nothing

            If oAttnDtl.Id = record.Id Then
                blnFound = True
                Return oAttnDtl

            End If
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Only LessonRecord items get styled; any other ScheduleItem returns False.
    ''' </summary>
    Private Function ApplyStyle(ByVal item As ScheduleItem, Optional ByVal cell As ResultRecord = Nothing) As Boolean

        If TypeOf item Is LessonRecord Then
            Return ApplyStyle(CType(item, LessonRecord))
        End If
        Return False
    End Function

    ''' <summary>
    ''' Stores the lesson in its row span and sets the span's flags and style. It returns False when
    ''' the lesson lacks a format or category, when a GroupItem lacks a parent, or when an exception
    ''' occurs. Otherwise it returns True, even when the category has no column.
    ''' </summary>
    Private Function ApplyStyle(ByRef lesson As LessonRecord, Optional ByVal force As Boolean = False) As Boolean

        If lesson Is Nothing Then Return False
        If lesson.Format Is Nothing Then Return False

        If TypeOf lesson Is GroupItem AndAlso lesson.Parent Is Nothing Then Return False
        If lesson.Category Is Nothing Then Return False

        Try

            Dim oColNo As Byte
            Dim oRowNo As Byte
            Dim oItemDtl As Category
            Dim iColumnIndex As Integer
            Dim cellRange As C1.Win.C1FlexGrid.CellRange
            Dim cellStyle As C1.Win.C1FlexGrid.CellStyle

            With lesson
                oColNo = .StartSlot
                oRowNo = .EndSlot
                oItemDtl = .Category
                iColumnIndex = GetColumnIndex(oItemDtl)
                ' Comparing an enum with Nothing tests for its zero value. A lesson with a
                ' non-zero status goes one column right of its category's first column.
                If lesson.Status() <> Nothing Then iColumnIndex += 1

                If iColumnIndex > 0 Then
                    ' The span runs from row StartSlot-27 to row EndSlot-28. For example, slots 30
                    ' and 33 give rows 3 to 5.
                    cellRange = Grid.GetCellRange(CByte(oColNo - 27), iColumnIndex, oRowNo - 28, iColumnIndex)
                    cellRange.Data = lesson

                    If (lesson.Options And ScheduleTypes.ItemOption.Locked) Then
                        _cellFlags(cellRange.r1, cellRange.c1) = AttendanceStatus.AttendanceFlag.Locked
                    Else
                        _cellFlags(cellRange.r1, cellRange.c1) = AttendanceStatus.AttendanceFlag.None
                    End If

                    ' Select Case True takes only the first matching branch, so an item that is
                    ' both kinds gets only the Grouped flag.
                    Select Case True

                        Case TypeOf lesson Is GroupItem
                            _cellFlags(cellRange.r1, cellRange.c1) = _cellFlags(cellRange.r1, cellRange.c1) Or AttendanceStatus.AttendanceFlag.Grouped

                        Case TypeOf lesson Is ContainerItem
                            _cellFlags(cellRange.r1, cellRange.c1) = _cellFlags(cellRange.r1, cellRange.c1) Or AttendanceStatus.AttendanceFlag.Contained

                    End Select

                    If lesson.IsMarked = True Then
                        _cellFlags(cellRange.r1, cellRange.c1) = _cellFlags(cellRange.r1, cellRange.c1) Or AttendanceStatus.AttendanceFlag.Marked
                    End If

                    ' A lesson with no status gets the base style plus the colors from its own
                    ' Format. Container items always get black text.
                    If lesson.Status() = Nothing Then

                        If lesson Is _pendingItem Then
                            _cellFlags(cellRange.r1, cellRange.c1) = _cellFlags(cellRange.r1, cellRange.c1) Or AttendanceStatus.AttendanceFlag.Selected
                        End If

                        cellStyle = Grid.Styles(StringTable.GetString(77103))
                        CommonHelpers.ApplyCellStyle(cellRange, cellStyle) 'Set cell format to grid

                        cellRange.Style.BackColor = CType(lesson, ScheduleItem).Format.BackColor

                        If TypeOf lesson Is ContainerItem Then
                            cellRange.Style.ForeColor = Color.Black
                        Else
                            cellRange.Style.ForeColor = CType(lesson, ScheduleItem).Format.ForeColor
                        End If

                    Else
                        ' A status not listed here leaves the cell's current style in place.
                        Select Case lesson.Status()
                            Case AttendanceStatusEnum.Present
                                cellRange.Style = Grid.Styles(StringTable.GetString(77130))

                            Case AttendanceStatusEnum.ShortLeave
                                cellRange.Style = Grid.Styles(StringTable.GetString(77157))
                            Case AttendanceStatusEnum.LateIn
                                cellRange.Style = Grid.Styles(StringTable.GetString(77190))

                            Case AttendanceStatusEnum.FullDayAbsent
                                cellRange.Style = Grid.Styles(StringTable.GetString(77223))
                            Case AttendanceStatusEnum.LateOut
                                cellRange.Style = Grid.Styles(StringTable.GetString(77256))
                        End Select
                    End If

                End If
            End With

        Catch ex As Exception
            Dim mm = MsgBox(ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Draws a record at its previous slot and category using its previous format, and attaches the
    ''' given result to it. Conflicting records, and records with no previous category or format,
    ''' return False and change nothing.
    ''' </summary>
    Private Function MarkItem(ByRef record As AttendanceRecord, Optional ByVal result As ResultRecord = Nothing) As Boolean

        If record Is Nothing Then Return False
        If CheckItemConflict(record) <> ConflictCheck.ConflictResult.None Then Return False

        Try

            Dim oColNo As Byte
            Dim oRowNo As Byte
            Dim oItemDtl1 As Integer
            Dim iItemDtl1Index As Integer
            Dim cellRange As C1.Win.C1FlexGrid.CellRange
            Dim cellStyle As C1.Win.C1FlexGrid.CellStyle


            With record
                oColNo = .PrevStartSlot
                oRowNo = .PrevEndSlot

                If .PrevCategory Is Nothing Then Return False
                oItemDtl1 = .PrevCategoryId

                If .PrevFormat Is Nothing Then Return False
                iItemDtl1Index = GetColumnIndex(.PrevCategoryId)

                If iItemDtl1Index > 0 Then
                    cellRange = Grid.GetCellRange(CByte(oColNo - 27), iItemDtl1Index, oRowNo - 28, iItemDtl1Index)
                    record.Result = result
                    cellRange.Data = record

                    ' This assignment replaces any earlier flags on the cell, such as Locked or
                    ' Marked, with Grouped alone.
                    _cellFlags(cellRange.r1, cellRange.c1) = AttendanceStatus.AttendanceFlag.Grouped

                    cellStyle = Grid.Styles(StringTable.GetString(77289))
                    CommonHelpers.ApplyCellStyle(cellRange, cellStyle)

                    cellRange.Style.BackColor = .PrevFormat.BackColor
                    cellRange.Style.ForeColor = .PrevFormat.ForeColor
                End If

            End With

        Catch ex As Exception
            Dim mm = MsgBox(ex.Message)
            Return False
        End Try

        Return True
    End Function

    Private Sub ToggleStatus()
        ' _isActive guards against re-entry while the menu item's Checked and Text change. Those
        ' changes may raise handlers that call back in here.
        If _isActive = False Then Exit Sub

        _currentLevel += 1
        ' From 1 the level becomes 2, and from 2 it becomes 3 and is reset to 1. The level
        ' therefore alternates between 1 and 2.
        If _currentLevel = 3 Then _currentLevel = 1

        _isActive = False
        HelpMenuItem.Checked = False

        Select Case _currentLevel
            Case 1
                HelpMenuItem.Text = StringTable.GetString(77316)

            Case 2
                HelpMenuItem.Checked = True
                HelpMenuItem.Text = StringTable.GetString(77347)
            Case 3
                HelpMenuItem.Checked = True
                HelpMenuItem.Text = StringTable.GetString(77394)

        End Select
        ' OpenCommand mirrors the menu item's checked state, and SetColumnVisibility is called
        ' with the new level.
        OpenCommand.Checked = HelpMenuItem.Checked
        _isActive = True

        SetColumnVisibility(_currentLevel)
    End Sub

    ''' <summary>
    ''' Maps a numeric status onto the enum, with 1 or 2 becoming Present and 3 or 4 becoming
    ''' LateIn. Any other value leaves oStatus at the enum's zero value.
    ''' </summary>
    Private Sub UpdateCount(ByVal targetCategory As Category, ByVal status As Byte, Optional ByVal undo As Boolean = False)
        Dim oStatus As AttendanceStatusEnum

        Select Case status
            Case 3, 4
                oStatus = AttendanceStatusEnum.LateIn

            Case 1, 2
                oStatus = AttendanceStatusEnum.Present
        End Select

        UpdateCount(targetCategory, oStatus, undo)
    End Sub

    Private Sub UpdateCount(ByVal targetCategory As Category, ByVal status As AttendanceStatus.AttendanceStatusEnum, Optional ByVal undo As Boolean = False)
        Dim iColumnIndex = GetColumnIndex(targetCategory)
        If iColumnIndex <= 0 Then Exit Sub

        ' Row 0 of a category's first column holds a CellData with that category's running
        ' counters. Categories without one are left unchanged.
        Dim cellRange = Grid.GetCellRange(0, iColumnIndex)
        Dim oCellVar = cellRange.Data
        If Not TypeOf oCellVar Is CellData Then Exit Sub

        Dim oCellItem = CType(oCellVar, CellData)

        ' Present and ShortLeave change PresentCount, and LateIn and LateOut change LateCount.
        ' undo subtracts instead of adding, and any other status changes nothing.
        Select Case status
            Case AttendanceStatus.AttendanceStatusEnum.Present, AttendanceStatus.AttendanceStatusEnum.ShortLeave

                If undo Then
                    oCellItem.PresentCount -= 1
                Else
                    oCellItem.PresentCount += 1
                End If

            Case AttendanceStatus.AttendanceStatusEnum.LateIn, AttendanceStatus.AttendanceStatusEnum.LateOut
                If undo Then
                    oCellItem.LateCount -= 1
                Else
                    oCellItem.LateCount += 1
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Scans the columns left to right, grouping adjacent columns whose header UserData is the same
    ''' Category object. When the category changes, SetCellTag is called for the group just passed,
    ''' and the counters are reset. m_iTotal stays 0 throughout.
    ''' </summary>
    Private Sub RecountColumns()
        With Grid
            Dim m_iCounter As Integer = 0
            Dim m_iTotal As Integer = 0
            Dim iGroupIndex As Integer = 0
            Dim oItemDtl As Category = Nothing
            Dim oColumn As C1.Win.C1FlexGrid.Column

            For Each oColumn In .Cols
                If oColumn.Index > 0 Then
                    Dim oCellRange1 = .GetCellRange(0, oColumn.Index)
                    Dim oItemDtl1 = TryCast(oCellRange1.UserData, Category)

                    If oItemDtl1 Is Nothing = False Then
                        If oItemDtl1 Is oItemDtl = False Then
                            ' m_iCounter counts the columns after the first in the current group.
                            ' If columns 1 and 2 share a category and column 3 starts a new one,
                            ' the call uses index 3 - 1 = 2.
                            SetCellTag(oColumn.Index - m_iCounter, iGroupIndex, m_iTotal)

                            oItemDtl = oItemDtl1
                            iGroupIndex = 0
                            m_iCounter = 0
                        Else
                            m_iCounter += 1
                        End If

                        ' Only columns after a group's first are scanned. In each, runs of the
                        ' same ScheduleItem object in consecutive rows count once toward
                        ' iGroupIndex. The last-seen value is reset for every column.
                        If m_iCounter > 0 Then
                            Dim m_oLastValue = Nothing

                            For Each oRow As C1.Win.C1FlexGrid.Row In Grid.Rows
                                If oRow.Index > 0 Then
                                    Dim oCellRange = .GetCellRange(oRow.Index, oColumn.Index)
                                    If TypeOf oCellRange.Data Is ScheduleItem Then
                                        Dim oNewValue = oCellRange.Data

                                        If oNewValue Is m_oLastValue = False Then
                                            m_oLastValue = oNewValue
                                            iGroupIndex += 1
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        End With
    End Sub
End Class
