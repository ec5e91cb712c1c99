' Checks schedule entries on the grid for conflicts, commits edited entries, and connects the form
' to data objects shared through AppContext.AppDatabase.DataCache. ResolveItem and ResolveNode
' hand items to Attendance.CheckConflict. ScanColumns and ScanRows inspect grid cells directly and
' report None, Occupied or Duplicate. SaveItem validates an edited item against the database
' connection, records or removes it in the matching change collection, clears stale cells and
' redraws the entry. InitializeData fills the cache lazily and copies its objects into form
' fields, which ConfigureBindings then passes to the ledger and totals objects.
Partial Public Class AttendanceForm2
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler
    Implements Dialogs.IPromptHandler
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Dispatches on the runtime type, but every branch passes the same object to CheckConflict as
    ''' a ScheduleItem. An item of any other type reaches End Function, so the default value of
    ''' ConflictResult comes back.
    ''' </summary>
    Friend Function ResolveItem(ByVal bi As ScheduleItem) As ConflictCheck.ConflictResult
        If TypeOf bi Is GroupItem Then
            Return Me.Attendance.CheckConflict(DirectCast(DirectCast(bi, GroupItem), ScheduleItem))
        ElseIf TypeOf bi Is ContainerItem Then
            Return Me.Attendance.CheckConflict(DirectCast(DirectCast(bi, ContainerItem), ScheduleItem))
        ElseIf TypeOf bi Is ResultRecord Then
            Return Me.Attendance.CheckConflict(DirectCast(DirectCast(bi, ResultRecord), ScheduleItem))
        End If

    End Function

    Friend Function ResolveNode(ByVal sc As GroupItem, Optional ByVal dummy As Integer = -1) As ConflictCheck.ConflictResult
        Return Me.Attendance.CheckConflict(CType(sc, ScheduleItem))
    End Function

    ''' <summary>
    ''' Walks the record's span on the grid and returns the first conflict found. The schedule
    ''' column minus 27 gives the grid row, and the index found for RowKey is used as the grid
    ''' column, since GetCellRange takes row then column. For example, a StartCol of 30 reads grid
    ''' row 3. EndCol is included in the span.
    ''' </summary>
    Friend Function ScanColumns(ByVal sc As ResultRecord) As ConflictCheck.ConflictResult
        Dim rer As Integer
        Dim cr As C1.Win.C1FlexGrid.CellRange
        Dim s As ScheduleItem
        Dim ct As C1.Win.C1FlexGrid.Column

        ' A missing record has nothing to collide with.
        If sc Is Nothing Then Return ConflictCheck.ConflictResult.None

        With sc
            rer = Me.FindRowIndex(.RowKey)
            Dim LastCol As Integer = .EndCol
            For indexCol As Integer = .StartCol To LastCol
                cr = Me.Grid.GetCellRange(indexCol - 27, rer)
                s = TryCast(cr.Data, ScheduleItem)
                ' The scan stops at the first cell that is empty or holds something other than a
                ' ScheduleItem, reporting None without checking the rest of the span.
                If cr.Data Is Nothing Then
                    Return ConflictCheck.ConflictResult.None
                ElseIf TypeOf cr.Data Is ScheduleItem Then
                    If s Is Nothing Then
                        Return ConflictCheck.ConflictResult.None
                    ElseIf s IsNot sc Then
                        Return ConflictCheck.ConflictResult.Occupied
                    End If
                Else
                    Return ConflictCheck.ConflictResult.None
                End If

                ' Searches the same grid row across every non-excluded column for an entry of the
                ' same person, so one person cannot appear twice in that row.
                For Each ct In Me.Grid.Cols
                    If Me.ExcludedColumns.Contains(ct) Then
                        Continue For
                    End If

                    cr = Me.Grid.GetCellRange(indexCol - 27, ct.Index)

                    If Not (TypeOf cr.Data Is ScheduleItem) Then
                        Continue For
                    Else
                        s = TryCast(cr.Data, ScheduleItem)
                        ' The record's own cells are skipped so it never reports itself as a
                        ' duplicate.
                        If s Is sc Then
                            Continue For
                        End If
                        ' Only ResultRecord and AttendanceRecord are compared by PersonId; other
                        ' ScheduleItem types in the row are passed over.
                        If TypeOf s Is ResultRecord Then
                            If DirectCast(s, ResultRecord).PersonId = sc.PersonId Then
                                Return ConflictCheck.ConflictResult.Duplicate
                            End If
                        ElseIf TypeOf s Is AttendanceRecord Then
                            If DirectCast(s, AttendanceRecord).PersonId = sc.PersonId Then
                                Return ConflictCheck.ConflictResult.Duplicate
                            End If
                        End If
                    End If
                Next
            Next
        End With

        Return ConflictCheck.ConflictResult.None
    End Function

    ''' <summary>
    ''' Unlike ScanColumns, the span stops one short of EndCol: StartCol 30 and EndCol 32 read grid
    ''' rows 3 and 4 only. Any data at all in those cells, including the record itself, counts as
    ''' Occupied.
    ''' </summary>
    Friend Function ScanRows(ByVal sc As AttendanceRecord) As ConflictCheck.ConflictResult
        Dim r As Integer
        Dim cr As C1.Win.C1FlexGrid.CellRange

        With sc
            r = Me.FindRowIndex(.RowKey)
            Dim LastCol As Integer = .EndCol - 1
            For indexCol As Integer = .StartCol To LastCol
                cr = Me.Grid.GetCellRange(indexCol - 27, r)

                If Not cr.Data Is Nothing Then
                    Return ConflictCheck.ConflictResult.Occupied
                End If
            Next indexCol
        End With

        Return ConflictCheck.ConflictResult.None
    End Function

    Public Sub Prompt(ByVal theSheet As Teacher, _
                      ByVal addBindTo9 As Boolean, _
                      ByVal resolveConflict As Boolean) _
                      Implements Dialogs.IPromptHandler.Prompt

    End Sub

    ''' <summary>
    ''' Save and Load both only repaint the grid.
    ''' </summary>
    Public Sub Save(ByVal item As Student) Implements Dialogs.IDocumentHandler.Save
        Me.Grid.Refresh()
    End Sub

    Public Sub Load(ByVal item As Student) Implements Dialogs.IDocumentHandler.Load
        Me.Grid.Refresh()
    End Sub

    ''' <summary>
    ''' Validates and commits one edited grid item. newCellData is the item whose cells are cleared
    ''' when the clicked item is neither new nor deleted. Returns False for a Nothing item or a
    ''' failed validation, and True otherwise, including for types that match no branch.
    ''' </summary>
    Friend Function SaveItem(ByVal clickedCellData As ScheduleItem, Optional ByVal newCellData As ScheduleItem = Nothing) As Boolean
        Dim hasError As Boolean = False
        Dim s As GroupItem
        Dim s1 As GroupItem
        Dim bo As Boolean
        Dim bc As Boolean

        If clickedCellData Is Nothing Then Return False

        ' Comparing True with the TypeOf result makes each branch a plain type test.
        Dim selected As Boolean = True
        If selected = TypeOf clickedCellData Is GroupItem Then
            s = DirectCast(clickedCellData, GroupItem)
            s1 = TryCast(newCellData, GroupItem)
            ' IsNew and IsDeleted are read before validation and decide whether the item is added
            ' to or removed from Attendance.Changes.
            bo = DirectCast(s, IEditable(Of GroupItem)).IsNew
            bc = DirectCast(s, IEditable(Of GroupItem)).IsDeleted
            Try
                s.Validate(AppContext.AppDatabase.Connection)
            Catch ex As Exception
                hasError = True
                MsgBox(StringTable.GetString(&H1738F) + ex.Message)
            End Try
            If hasError Then Return False

            If bo Then
                Me.Attendance.Changes.AddItem(s)
            ElseIf bc Then
                Me.Attendance.Changes.Remove(s)
                Me.ClearEntryCells(clickedCellData)
            Else
                Me.ClearEntryCells(newCellData)
            End If

            ' hasError is always False here because failures have already returned, so only
            ' deletion skips ProcessEntry.
            If Not hasError And Not bc Then
                Me.ProcessEntry(clickedCellData, Nothing)
            End If
        ElseIf selected = TypeOf clickedCellData Is ContainerItem Then
            Dim s2 As ContainerItem
            Dim s3 As ContainerItem
            s2 = DirectCast(clickedCellData, ContainerItem)
            s3 = TryCast(newCellData, ContainerItem)
            bo = DirectCast(s2, IEditable(Of ContainerItem)).IsNew
            bc = DirectCast(s2, IEditable(Of ContainerItem)).IsDeleted
            Try
                s2.Verify(AppContext.AppDatabase.Connection)
            Catch ex As Exception
                hasError = True
                Dim messagerer As MsgBoxResult = MsgBox(StringTable.GetString(&H1738F) + ex.Message)
            End Try
            If hasError Then Return False


            If bo Then
                Me.Attendance.Changes.AddItem(s2)
            ElseIf bc Then
                Me.Attendance.Changes.Remove(s2)
                Me.ClearEntryCells(clickedCellData)
            Else
                Me.ClearEntryCells(newCellData)
            End If

            If Not hasError And Not bc Then
                Me.ProcessEntry(clickedCellData, Nothing)
            End If
        ElseIf TypeOf clickedCellData Is ResultRecord Then
            Return True
        ElseIf TypeOf clickedCellData Is AttendanceRecord Then
            Dim s2 As AttendanceRecord
            Dim s3 As AttendanceRecord
            Dim person As AttendanceStatus
            s2 = DirectCast(clickedCellData, AttendanceRecord)
            s3 = TryCast(newCellData, AttendanceRecord)
            bo = DirectCast(s2, IEditable(Of AttendanceRecord)).IsNew
            bc = DirectCast(s2, IEditable(Of AttendanceRecord)).IsDeleted
            Try
                s2.Validate(AppContext.AppDatabase.Connection)
            Catch ex As Exception
                hasError = True
                Dim messagerer As MsgBoxResult = MsgBox(StringTable.GetString(&H17415) + ex.Message)
            End Try

            ' The calendar status for the entry's date is looked up before the error check and may
            ' be Nothing, in which case its Records list is left alone.
            person = Me.Calendar.GetStatus(s2.EntryDate)
            If hasError Then Return False

            ' A new record returns right after ApplyStatusChange, so it gets no entry row and no
            ' excused styling below.
            If bo Then
                If Not person Is Nothing Then
                    person.Records.AddItem(s2)
                End If

                Me.ApplyStatusChange(s2)
                Return True
            ElseIf bc Then
                If Not person Is Nothing Then
                    person.Records.Remove(s2)
                End If

                ' A deleted record's cells are cleared only when it falls on CurrentDate and is
                ' Cancelled or Moved.
                If s2.EntryDate = CurrentDate _
                    And (s2.State = AttendanceRecord.CellStateValue.Cancelled Or _
                         s2.State = AttendanceRecord.CellStateValue.Moved) Then
                    Me.ClearEntryCells(s2)
                End If
            Else
                Me.ClearEntryCells(newCellData)
            End If

            Dim tr As C1.Win.C1FlexGrid.Row
            ' AddEntryRow may return Nothing. When it returns a row, the first cell of that row in
            ' Grid2 is blanked.
            tr = Me.AddEntryRow(s2)
            If Not tr Is Nothing Then
                Dim c As C1.Win.C1FlexGrid.CellRange = Me.Grid2.GetCellRange(tr.Index, 0)
                c.Data = ""
            End If

            ' Excused styling is reapplied only to a record that was not deleted and is dated
            ' CurrentDate.
            If Not hasError And s2.EntryDate = CurrentDate And Not bc Then
                Me.ApplyExcusedStyle(s2, Nothing)
            End If
        End If

        Return Not hasError
    End Function

#Region "Set setup collectionsAndManagers"
    ''' <summary>
    ''' Each cache slot is created only while still empty, so every caller shares the same
    ''' instances. The connection handed to their constructors is the one current at first creation.
    ''' </summary>
    Private Sub InitializeData()

        If AppContext.AppDatabase.DataCache.Context Is Nothing Then AppContext.AppDatabase.DataCache.Context = New AttendanceService(AppContext.AppDatabase.Connection)
        If AppContext.AppDatabase.DataCache.Binder Is Nothing Then AppContext.AppDatabase.DataCache.Binder = New DetailBinder
        If AppContext.AppDatabase.DataCache.DetailSet Is Nothing Then AppContext.AppDatabase.DataCache.DetailSet = New DetailRecordSet
        If AppContext.AppDatabase.DataCache.Filter Is Nothing Then AppContext.AppDatabase.DataCache.Filter = New CategoryList(AppContext.AppDatabase.Connection, -1)
        If AppContext.AppDatabase.DataCache.Layout Is Nothing Then AppContext.AppDatabase.DataCache.Layout = New ChangeEventArgs(AppContext.AppDatabase.Connection)
        If AppContext.AppDatabase.DataCache.Renderer Is Nothing Then AppContext.AppDatabase.DataCache.Renderer = New TeacherCollection(AppContext.AppDatabase.Connection, -1)
        If AppContext.AppDatabase.DataCache.Calendar Is Nothing Then AppContext.AppDatabase.DataCache.Calendar = New CalendarModel

        Ledger = AppContext.AppDatabase.DataCache.Binder
        Totals = AppContext.AppDatabase.DataCache.DetailSet

        ' Report is rebuilt on every call, with the ledger's cell values added before those of the
        ' totals.
        Report = New ReportFilter
        Report.AddRange(Ledger.CellValueCollection(AppContext.Codes))
        Report.AddRange(Totals.CellValueCollection(AppContext.Codes))

        Filter = AppContext.AppDatabase.DataCache.Filter
        Layout = AppContext.AppDatabase.DataCache.Layout
        Renderer = AppContext.AppDatabase.DataCache.Renderer
        Context = AppContext.AppDatabase.DataCache.Context
        Calendar = AppContext.AppDatabase.DataCache.Calendar

        ' Attach runs last, once Renderer and Layout both point at the cached instances.
        Me.Renderer.Attach(Me.Layout)
    End Sub

    ''' <summary>
    ''' Context.Reload runs before Ledger.Setup and Totals.Prepare receive the context. All the
    ''' fields passed here are the ones InitializeData copies from the cache.
    ''' </summary>
    Private Sub ConfigureBindings()
        Me.Context.Reload()
        Me.Ledger.Setup(AppContext.AppDatabase.Connection, AppContext.Codes, Me.Context, Me.Renderer, _
                            Me.Filter, Me.Layout)
        Me.Totals.Prepare(AppContext.AppDatabase.Connection, AppContext.Codes, Me.Context, Me.Renderer, _
                            Me.Filter, Me.Layout)
    End Sub

    ''' <summary>
    ''' Only makes sure a YearSelector exists in the shared cache; unlike InitializeData, it copies
    ''' nothing into the form.
    ''' </summary>
    Private Sub InitializeSettings()
        If AppContext.AppDatabase.DataCache.YearSelector Is Nothing Then AppContext.AppDatabase.DataCache.YearSelector = New Selector(AppContext.AppDatabase.Connection, -1)

    End Sub
#End Region

End Class
