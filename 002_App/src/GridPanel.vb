''' <summary>
''' Wraps a C1FlexGrid as a single-column list of Department items, where row 0 is the header and
''' each data row keeps its Department in UserData. LoadItems rebuilds the rows and then selects the
''' first item through SelectedItem. Grid selection events are passed on as the panel's own events.
''' The suspendToggle flag is False while loading and True afterwards, and it gates both RowSelected
''' and the selection getters.
''' </summary>
Public Class GridPanel

#Region "Constructor"
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

#End Region

#Region "Handle Events"
    ''' <summary>
    ''' False during LoadItems, which stops RowColChange from raising RowSelected and makes
    ''' SelectedItem and SelectedText return empty values. True once loading has finished.
    ''' </summary>
    Private suspendToggle As Boolean = False

    Friend Sub LoadItems(list As ChangeEventArgs, Optional triggerSelect As Boolean = False)
        suspendToggle = False
        Me.Grid.Redraw = False
        ' Keeps only the header row, row 0. Note that this clearing runs before the Nothing check
        ' below.
        Me.Grid.Rows.Count = 1


        If list Is Nothing Then
            Throw New Exception("Instrument list is not set.")
        End If

        Dim firstItem As Department = Nothing

        ' Null entries are skipped, and rows are sorted by DisplayName. For example, the entries
        ' Nothing, "B" and "A" give the rows header, A and B, and A becomes firstItem.
        For Each item In From d In list Where d IsNot Nothing Order By d.DisplayName
            If item Is Nothing Then Continue For
            If firstItem Is Nothing Then firstItem = item

            Dim tRow As C1.Win.C1FlexGrid.Row = Me.Grid.Rows.Add
            tRow.Item(0) = item.ToString
            tRow.UserData = item
        Next
        Me.Grid.Redraw = True
        suspendToggle = True

        ' Runs after suspendToggle is True, so the setter can raise RowSelected for the first
        ' item. An empty list selects row -1.
        Me.SelectedItem = firstItem
    End Sub


#End Region

#Region "Handle Selection Events"
    Public Delegate Sub MouseUpHandler()
    Public Delegate Sub BeforeRowChangeHandler()
    Public Delegate Sub RowSelectedHandler()
    Public Delegate Sub DoubleClickHandler()

    Public Event RowSelected As RowSelectedHandler
    Public Event BeforeRowChange As BeforeRowChangeHandler
    Public Event GridMouseUp As MouseUpHandler
    Public Event DoubleClicked As DoubleClickHandler


    Private Sub Grid_RowColChange(sender As System.Object, e As System.EventArgs) Handles Grid.RowColChange
        ' Selection changes made during LoadItems are not reported.
        If suspendToggle = False Then Exit Sub
        RaiseEvent RowSelected()
    End Sub

    Private Sub Grid_BeforeRowColChange(sender As System.Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid.BeforeRowColChange
        RaiseEvent BeforeRowChange()
    End Sub
    Private Sub Grid_DoubleClick(sender As System.Object, e As System.EventArgs) Handles Grid.DoubleClick
        RaiseEvent DoubleClicked()
    End Sub

    Private Sub Grid_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseUp
        RaiseEvent GridMouseUp()
    End Sub

#End Region

#Region "Access Properties"
    Public Property SelectedItem As Department
        Get
            If Me.suspendToggle = False Then Return Nothing

            Dim tRowNdx As Integer = Me.Grid.Row
            ' Row 0 is the header and -1 means no selection, so neither holds an item.
            If tRowNdx <= 0 Then Return Nothing

            Dim tRow As C1.Win.C1FlexGrid.Row =
                Me.Grid.Rows(tRowNdx)
            If TypeOf (tRow.UserData) Is Department AndAlso
                DirectCast(tRow.UserData, Object) IsNot Nothing Then
                Return DirectCast(tRow.UserData, Department)
            End If

            Return Nothing
        End Get

        Set(value As Department)
            If value Is Nothing Then
                Me.Grid.Row = -1
                Exit Property
            End If
            Dim tFound As Boolean = False

            For Each TheRow As C1.Win.C1FlexGrid.Row In
                    Me.Grid.Rows
                ' Items are matched by InstrumentId, not by reference, so an equal item from a
                ' different list still selects its row.
                If TypeOf (TheRow.UserData) Is Department AndAlso
                    DirectCast(TheRow.UserData, Department).InstrumentId =
                        value.InstrumentId Then
                    Dim tChanged As Boolean = (Me.Grid.Row <> TheRow.Index)
                    Me.Grid.Row = TheRow.Index
                    Me.Grid.TopRow = TheRow.Index
                    tFound = True
                    ' When the row does change while loaded, Grid_RowColChange raises RowSelected,
                    ' so this explicit raise covers re-selecting the same row. The Not
                    ' suspendToggle case also raises it here, because that handler is gated off
                    ' then.
                    If Not tChanged OrElse Not Me.suspendToggle Then RaiseEvent RowSelected()
                    Exit For
                End If
            Next
            If tFound = False Then
                Me.Grid.Row = -1
            End If
        End Set
    End Property

    Public ReadOnly Property SelectedText As String
        Get
            If Me.suspendToggle = False Then Return ""
            If Me.Grid.Row <= -1 Then Return ""

            Dim tRow As C1.Win.C1FlexGrid.Row =
                Me.Grid.Rows(Me.Grid.Row)

            ' Row 0 is the header caption, so it returns "" rather than its text.
            If tRow.Index > 0 Then
                Return CStr(tRow.Item(0))
            End If

            Return ""
        End Get
    End Property

    Public Property HeaderHidden() As Boolean
        Get
            Return Not Me.Grid.Rows(0).Visible
        End Get
        Set(Value As Boolean)
            'NOTE:  it is the opposite of property
            Me.Grid.Rows(0).Visible = Not Value
        End Set
    End Property
#End Region

End Class
