' Lets the user pick instruments by moving entries from a master grid of every cached instrument
' into a selected grid, with buttons, the Delete key or drag and drop. Each grid row keeps its
' Department in UserData, and a master row is hidden while that same object sits in the selected
' grid. Before the form is shown, the caller must set SelectedInstruments. Save replaces it with
' the selected grid's rows in their on-screen order and returns OK. The form subscribes to
' ChangeBroadcaster on load and unsubscribes on closing.
Imports App.StringTable
Imports JasperDataLayer
Imports System.Drawing

Public Class InstrumentSelectionForm
    Implements ChangeBroadcaster.ISubscriber
    ''' <summary>
    ''' Must be set before the form loads, or Form_Load throws. LoadSelectedList sorts it in place,
    ''' so a cancelled dialog still leaves it reordered.
    ''' </summary>
    Friend SelectedInstruments As ChangeEventArgs
    ''' <summary>
    ''' Points at the shared cache collection rather than a copy, so sorting it here reorders the
    ''' cache for everyone.
    ''' </summary>
    Private allInstruments As ChangeEventArgs
    Dim draggedText As String = ""
    ''' <summary>
    ''' Together with draggedText, this carries the dragged Department to the drop handler, because
    ''' the drag payload is only the grid's clip text.
    ''' </summary>
    Private draggedItem As Department
    ''' <summary>
    ''' Holds the master grid only while DoDragDrop runs. DragOver refuses drops whenever it is
    ''' Nothing.
    ''' </summary>
    Dim dragSource As C1.Win.C1FlexGrid.C1FlexGrid = Nothing
    Dim closeOnActivate As Boolean = False
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Private Sub ButtonAddInstrument_Click(sender As Object, e As EventArgs) Handles ButtonAddInstrument.Click
        AddInstrument()
    End Sub
    Private Sub ButtonRemoveInstrument_Click(sender As Object, e As EventArgs) Handles ButtonRemoveInstrument.Click
        RemoveInstrument()
    End Sub
    Private Sub ButtonRemoveAll_Click(sender As Object, e As EventArgs) Handles ButtonRemoveAll.Click
        RemoveAll()
    End Sub
    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        SaveSelection()
    End Sub
    Private Sub SelectedInstrumentList_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles SelectedInstrumentList.KeyDown
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
            Call RemoveInstrument()
        End If


    End Sub
    Private Sub LoadMasterList()
        Me.allInstruments.Sort()
        ' Clearing the rows first keeps a reload from duplicating entries.
        Me.MasterInstrumentList.Rows.Count = 0

        For Each item As Department In Me.allInstruments
            Dim row As C1.Win.C1FlexGrid.Row = Me.MasterInstrumentList.AddItem(StringTable.GetString(44851) _
                & item.Name)
            row.UserData = item
        Next
    End Sub
    Private Sub LoadSelectedList()
        Me.SelectedInstrumentList.Rows.Count = 0
        If (Me.SelectedInstruments Is Nothing) Then
            Exit Sub
        End If
        Me.SelectedInstruments.Sort()
        For Each item As Department In Me.SelectedInstruments
            If Not item Is Nothing Then
                Dim row As C1.Win.C1FlexGrid.Row = Me.SelectedInstrumentList.AddItem(StringTable.GetString(44851) _
                                    & item.Name)
                row.UserData = item
                ' This relies on the master grid already being filled, which is why Form_Load
                ' loads it first.
                Call Me.SetMasterRowVisible(item, False)
            End If
        Next
    End Sub
    Private Sub AddInstrument()
        If Me.MasterInstrumentList.Row >= 0 AndAlso Me.MasterInstrumentList.Row < Me.MasterInstrumentList.Rows.Count Then
        Else
            Exit Sub
        End If
        Dim row As C1.Win.C1FlexGrid.Row = Me.MasterInstrumentList.Rows(Me.MasterInstrumentList.Row)

        Dim item As Department = TryCast(row.UserData, Department)
        ' Stops the same object from appearing twice in the selected grid.
        If Me.IsSelected(item) Then
            Exit Sub
        End If
        ' With selected row 2, the new row is inserted at 3, just below the cursor. With no row
        ' chosen or row 0, it is appended at the end.
        If Me.SelectedInstrumentList.Row > 0 Then
            row = Me.SelectedInstrumentList.AddItem(StringTable.GetString(44851) _
                                                & item.Name, Me.SelectedInstrumentList.Row + 1)
        Else
            row = Me.SelectedInstrumentList.AddItem(StringTable.GetString(44851) _
                                            & item.Name, Me.SelectedInstrumentList.Rows.Count)
        End If
        row.UserData = item
        Call Me.SetMasterRowVisible(item, False)
    End Sub
    Private Function IsSelected(ByVal item As Department) As Boolean
        For Each row As C1.Win.C1FlexGrid.Row In Me.SelectedInstrumentList.Rows
            ' The match is by reference, so selected items only hide master rows when they are the
            ' same instances as those in the cache.
            If row.UserData Is item Then
                Return True
            End If
        Next
        Return False
    End Function
    Private Sub SetMasterRowVisible(ByVal item As Department, ByVal visible As Boolean)
        For Each row As C1.Win.C1FlexGrid.Row In Me.MasterInstrumentList.Rows
            If row.UserData Is item Then
                row.Visible = visible
                Exit For
            End If
        Next
    End Sub
    Private Sub RemoveInstrument()
        Dim rowIndex As Integer = Me.SelectedInstrumentList.Row
        If rowIndex >= 0 AndAlso rowIndex <= Me.SelectedInstrumentList.Rows.Count Then
        Else
            Exit Sub
        End If
        ' The item is read before RemoveItem, because afterwards the index would point at a
        ' different row.
        Dim item As Department = TryCast(Me.SelectedInstrumentList.Rows(rowIndex).UserData, Department)
        Me.SelectedInstrumentList.RemoveItem(rowIndex)
        Call Me.SetMasterRowVisible(item, True)
    End Sub
    Private Sub RemoveAll()
        ' After clearing every selected row, each master row is shown again, so nothing stays
        ' hidden.
        Me.SelectedInstrumentList.Rows.Count = 0
        For Each row As C1.Win.C1FlexGrid.Row In Me.MasterInstrumentList.Rows
            row.Visible = True
        Next
    End Sub
    Private Sub SelectedInstrumentList_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles SelectedInstrumentList.DragOver
        ' A move is accepted only when a string is offered by a drag this form started from the
        ' other grid.
        If Not Me.dragSource Is Nothing AndAlso Not Me.dragSource.Equals(sender) Then
            If (e.Data.GetDataPresent(System.Type.GetType("System.String"))) Then
                e.Effect = System.Windows.Forms.DragDropEffects.Move
            End If
        End If
    End Sub
    Private Sub MasterInstrumentList_BeforeMouseDown(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles MasterInstrumentList.BeforeMouseDown
        Dim hitInfo As C1.Win.C1FlexGrid.HitTestInfo = Me.MasterInstrumentList.HitTest(e.X, e.Y)
        If (hitInfo.Type = C1.Win.C1FlexGrid.HitTestTypeEnum.Cell AndAlso _
            TypeOf Me.MasterInstrumentList.Rows(hitInfo.Row).UserData Is Department) Then
            Dim rowIndex As Integer = hitInfo.Row
            ' Selecting the row first makes the grid's Clip hold its text, which becomes the drag
            ' payload.
            Me.MasterInstrumentList.Select(rowIndex, 0, rowIndex, 1, False)
            Me.dragSource = Me.MasterInstrumentList
            Dim item As Department = TryCast(Me.MasterInstrumentList.Rows(hitInfo.Row).UserData, Department)
            If item Is Nothing Then Exit Sub
            Me.draggedText = item.Name
            Me.draggedItem = item
            ' DoDragDrop blocks until the drop finishes. The master row is hidden only if the
            ' target reported a move.
            Dim effect As System.Windows.Forms.DragDropEffects = Me.MasterInstrumentList.DoDragDrop(Me.MasterInstrumentList.Clip, System.Windows.Forms.DragDropEffects.Move)
            If (effect = System.Windows.Forms.DragDropEffects.Move) Then
                Me.MasterInstrumentList.Rows(rowIndex).Visible = False
            End If
            Me.dragSource = Nothing
        End If
    End Sub
    Private Sub SelectedInstrumentList_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles SelectedInstrumentList.DragDrop
        Dim screenPoint As New Point(e.X, e.Y)
        Dim clientPoint As Point = Me.SelectedInstrumentList.PointToClient(screenPoint)
        Dim hitInfo As C1.Win.C1FlexGrid.HitTestInfo = Me.SelectedInstrumentList.HitTest(clientPoint.X, clientPoint.Y)
        Dim rowIndex As Integer = hitInfo.Row
        ' An empty grid inserts at 0. A drop below the last of 5 rows hits row -1 and appends at
        ' 5. A drop on row 0 is pushed down to 1.
        If Me.SelectedInstrumentList.Rows.Count = 0 Then
            rowIndex = 0
        ElseIf rowIndex < 0 Then
            rowIndex = Me.SelectedInstrumentList.Rows.Count
        ElseIf rowIndex < 1 Then
            rowIndex = 1
        End If
        If Me.IsSelected(Me.draggedItem) Then
            Exit Sub
        End If
        ' The drop writes draggedText into column 1 directly instead of calling AddItem.
        Dim row As C1.Win.C1FlexGrid.Row = Me.SelectedInstrumentList.Rows.Insert(rowIndex)
        Me.SelectedInstrumentList.Select(rowIndex, 0, rowIndex, Me.SelectedInstrumentList.Cols.Count - 1, False)
        row.UserData = Me.draggedItem
        row.Item(1) = Me.draggedText
        Me.SelectedInstrumentList.Clip = Me.draggedText
    End Sub
    Private Sub LoadAllInstruments()
        ' The cache is created lazily from the database connection on first use and then shared by
        ' later openings.
        If AppContext.AppDatabase.DataCache.Instruments Is Nothing Then
            AppContext.AppDatabase.DataCache.Instruments = New ChangeEventArgs(AppContext.AppDatabase.Connection)
        End If
        Me.allInstruments = AppContext.AppDatabase.DataCache.Instruments
    End Sub
    Private Sub SaveSelection()
        Dim selection = New ChangeEventArgs
        ' The loop starts at row 0. TryCast skips any row without a Department, so only real
        ' entries are saved.
        For index As Integer = 0 To Me.SelectedInstrumentList.Rows.Count - 1
            Dim item As Department = TryCast(Me.SelectedInstrumentList.Rows(index).UserData, Department)
            If Not item Is Nothing Then
                selection.AddItem(item)
            End If
        Next
        ' A new collection replaces the caller's, rather than editing the old one.
        Me.SelectedInstruments = selection
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub
    Private Sub SetHelpStrings(ByVal parent As System.Windows.Forms.Control)
        If parent Is Nothing Then Exit Sub
        If Not parent.Tag Is Nothing AndAlso TypeOf parent.Tag Is String Then
            Me.HelpProvider.SetHelpString(parent, CType(parent.Tag, String))
        End If
        For Each child As System.Windows.Forms.Control In parent.Controls
            Call Me.SetHelpStrings(child)
        Next
    End Sub
    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        ' While AppContext.RememberUser is true, all four editing buttons are disabled, so the
        ' lists cannot be changed or saved.
        Me.ButtonSave.Enabled = Not AppContext.RememberUser
        Me.ButtonRemoveAll.Enabled = Not AppContext.RememberUser
        Me.ButtonRemoveInstrument.Enabled = Not AppContext.RememberUser
        Me.ButtonAddInstrument.Enabled = Not AppContext.RememberUser
    End Sub
    Private Sub Form_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        If Me.closeOnActivate Then Me.Close()
    End Sub
    Private Sub Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' This balances the Subscribe in Form_Load, so a closed form stops receiving permission
        ' refreshes.
        ChangeBroadcaster.Unsubscribe(Me)
    End Sub
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Fails fast when the caller never supplied a selection.
        If Me.SelectedInstruments Is Nothing Then
            Throw New Exception(StringTable.GetString(144599))
        End If
        SetHelpStrings(Me)
        Me.RefreshPermissions()
        ChangeBroadcaster.Subscribe(Me)
        Me.LoadAllInstruments()
        ' The master list must be filled before the selected list, since loading the selection
        ' hides matching master rows.
        Me.LoadMasterList()
        Me.LoadSelectedList()

    End Sub
End Class
