''' <summary>
''' Shows the shared Category list in a C1FlexGrid, with one row per object and the object held in
''' that row's UserData, which every handler uses to get back to it. A new row gets an empty
''' Category in AfterAddRow. Its text is checked in ValidateEdit, and AfterEdit then copies the
''' first data cell into Date, saves the object and adds it to the list. A delete needs
''' confirmation, then MarkDeleted and Save run before the object leaves the list. Load must run
''' LayoutForm before BindGrid so mBindingList is set, and it subscribes to ChangeBroadcaster, which
''' Closed undoes.
''' </summary>
Public Class ItemGridForm
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Set in Load and cleared in Closed, so it is Nothing when no form of this type is open.
    ''' </summary>
    Friend Shared CurrentInstance As ItemGridForm

    ' *************************************
    ' connected business objects
    ' *************************************
    Private mBindingList As CategoryList

    ' *************************************
    ' private variables
    ' *************************************
    Private mIsLoading As Boolean = False

    ''' <summary>
    ''' Rebuilds the grid from mBindingList with Redraw off, so the grid does not repaint once per
    ''' added row.
    ''' </summary>
    Private Sub BindGrid()
        With Me.C1FlexGridStudios
            .Redraw = False
            ' Keeps only the fixed header row and drops every data row before refilling.
            .Rows.Count = 1

            ' 
            ' populate style grid
            '
            For Each lBusinessObjectSchedule As Category In Me.mBindingList
                ' The returned row is not needed here because AddBindingObjectAsRow already links
                ' the row to its object.
                Dim lGridRowSchedule As C1.Win.C1FlexGrid.Row = AddBindingObjectAsRow(lBusinessObjectSchedule)
            Next

            '
            ' can add
            '
            .AllowAddNew = Not AppContext.UserCannotModify

            .Redraw = True
        End With

        ' Leaves no row selected after binding.
        Me.C1FlexGridStudios.Row = -1

    End Sub

    ''' <summary>
    ''' Returns Nothing and adds no row for a Nothing object; otherwise the Date is concatenated to
    ''' an empty string so the cell gets its text form.
    ''' </summary>
    Private Function AddBindingObjectAsRow(ByVal pBindingObject As Category) As C1.Win.C1FlexGrid.Row
        If (pBindingObject Is Nothing) Then Return Nothing
        Dim lRow As C1.Win.C1FlexGrid.Row

        lRow = Me.C1FlexGridStudios.AddItem("" & pBindingObject.Date)
        lRow.UserData = pBindingObject

        Return lRow
    End Function

    ''' <summary>
    ''' Only checks length: Nothing, "" or "12" is rejected with a message, while "1/1" passes; the
    ''' text is not parsed as a date.
    ''' </summary>
    Private Function CanAddText(ByVal pText As String, ByVal pRow As C1.Win.C1FlexGrid.Row) As Boolean

        If (pText Is Nothing) OrElse (pText.Length <= 2) Then
            Dim l As MsgBoxResult = MsgBox("Please enter a valid date", MsgBoxStyle.Critical)
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Runs after every edit of any row, not only new ones, so each edit saves the row's object and
    ''' adds it to mBindingList.
    ''' </summary>
    Private Sub AddNewText(ByVal pRow As C1.Win.C1FlexGrid.Row)

        If (pRow Is Nothing) OrElse (pRow.UserData Is Nothing) Then Return

        Dim lBusinessObjectSchedule As Category
        lBusinessObjectSchedule = TryCast(pRow.UserData, Category)

        If (lBusinessObjectSchedule Is Nothing) Then Exit Sub

        ' A ScheduleNumber of zero or less, as in a fresh Category, is raised to 1 before saving.
        If (lBusinessObjectSchedule.ScheduleNumber <= 0) Then
            lBusinessObjectSchedule.ScheduleNumber = 1
        End If

        lBusinessObjectSchedule.Date = pRow.Item(1)

        Try
            lBusinessObjectSchedule.Save(AppContext.AppDatabase.ConnectionInfo)

            '
            ' persist the note in the data model
            '
            Me.mBindingList.AddItem(lBusinessObjectSchedule)
        Catch ex As Exception
            ' On failure the object is not added to the list, but the row stays in the grid.
            MsgBox("Issue with saving line:" & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' A row without a Category can be deleted with no prompt; an object with unsaved changes
    ''' cannot be deleted.
    ''' </summary>
    Private Function CanDeleteRow(ByVal pRow As C1.Win.C1FlexGrid.Row) As Boolean
        Dim lNote As Category = TryCast(pRow.UserData, Category)
        If (lNote Is Nothing) Then Return True

        If (lNote.IsDirty(AppContext.AppDatabase.ConnectionInfo)) Then
            Dim l As MsgBoxResult = MsgBox("Cannot delete line. This line has recently been added and is in the process of being saved.", MsgBoxStyle.Critical, "Please wait.")
            Return False
        End If

        Dim lDeleteOK As Boolean = MsgBox("Delete line " & lNote.Date & "?", MsgBoxStyle.YesNo, "Sure?") = MsgBoxResult.Yes
        If (lDeleteOK = False) Then Return False

        Return True
    End Function

    ''' <summary>
    ''' MarkDeleted followed by Save performs the delete, and the object leaves mBindingList only if
    ''' Save succeeds; False makes the caller cancel the grid's delete.
    ''' </summary>
    Private Function DeleteRow(ByVal pRow As C1.Win.C1FlexGrid.Row) As Boolean
        If (pRow Is Nothing) OrElse (pRow.UserData Is Nothing) Then Return False

        Dim lNote As Category = TryCast(pRow.UserData, Category)

        If (lNote Is Nothing) Then Return False

        CType(lNote, IEditable(Of Category)).MarkDeleted()

        '
        ' delete the note
        '
        Try
            lNote.Save(AppContext.AppDatabase.ConnectionInfo)
            Dim lRemoveOK As Boolean = Me.mBindingList.Remove(lNote)
        Catch ex As Exception
            MsgBox("Issue with note delete:" & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try

        Return True

    End Function

    Private Sub ButtonClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

#Region " C1FlexGrid event handlers "

    ''' <summary>
    ''' Every new grid row gets an empty Category so AfterEdit has an object to fill and save.
    ''' </summary>
    Private Sub C1FlexGridStudios_AfterAddRow(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGridStudios.AfterAddRow
        Dim lRow As C1.Win.C1FlexGrid.Row
        lRow = Me.C1FlexGridStudios.Rows.Item(eventArgs.Row)
        lRow.UserData = New Category
    End Sub

    Private Sub C1FlexGridStudios_AfterEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGridStudios.AfterEdit
        Me.AddNewText(Me.C1FlexGridStudios.Rows.Item(eventArgs.Row))
    End Sub

    ''' <summary>
    ''' The row stays in the grid if the user declines, the object is still unsaved, or the delete
    ''' fails.
    ''' </summary>
    Private Sub C1FlexGridStudios_BeforeDeleteRow(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGridStudios.BeforeDeleteRow
        If CanDeleteRow(Me.C1FlexGridStudios.Rows.Item(eventArgs.Row)) = False Then
            eventArgs.Cancel = True
        ElseIf DeleteRow(Me.C1FlexGridStudios.Rows.Item(eventArgs.Row)) = False Then
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub C1FlexGridStudios_ValidateEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles C1FlexGridStudios.ValidateEdit
        ' Cancelling stops the grid from accepting the editor's text, so AfterEdit does not save
        ' it.
        If CanAddText(Me.C1FlexGridStudios.Editor.Text, Me.C1FlexGridStudios.Rows.Item(eventArgs.Row)) = False Then eventArgs.Cancel = True
    End Sub

#End Region

    ''' <summary>
    ''' Creates the cached list only the first time, so later openings of the form reuse the same
    ''' cached objects.
    ''' </summary>
    Private Sub LayoutForm()
        If (AppContext.AppDatabase.DataCache.ItemList Is Nothing) Then
            AppContext.AppDatabase.DataCache.ItemList = New CategoryList(AppContext.AppDatabase.ConnectionInfo, -1)
        End If

        Me.mBindingList = AppContext.AppDatabase.DataCache.ItemList
    End Sub

    ''' <summary>
    ''' Runs on Load and through ChangeBroadcaster; AllowAddNew is set only in BindGrid, so it
    ''' changes only when the grid is rebound.
    ''' </summary>
    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        With Me.C1FlexGridStudios
            .AllowDelete = Not AppContext.UserCannotModify
            .AllowEditing = Not AppContext.UserCannotModify
        End With
    End Sub

#Region " Form events "

    Private Sub ItemGridForm_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        mIsLoading = True
    End Sub

    Private Sub ItemGridForm_Closing(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        WindowPersistence.SaveWindowState(Me)
    End Sub

    Private Sub ItemGridForm_Closed(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
        CurrentInstance = Nothing
        ChangeBroadcaster.Unsubscribe(Me)
    End Sub

    ''' <summary>
    ''' LayoutForm must come before BindGrid, and subscribing comes last, after the grid and
    ''' permissions are ready.
    ''' </summary>
    Private Sub ItemGridForm_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        CurrentInstance = Me
        WindowPersistence.RestoreWindowState(Me)
        Me.LayoutForm()
        Me.BindGrid()
        Me.RefreshPermissions()
        ChangeBroadcaster.Subscribe(Me)
    End Sub

#End Region

End Class
