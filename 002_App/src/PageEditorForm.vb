' Shows a list of Category pages in column 1 of a FlexGrid and lets the user pick, add and rename
' them. Each data row's cell holds the Category object itself, so RowColChange reads the selection
' straight from the grid into m_CV_Selected and then raises PageSelected to the host. Renames flow
' from BeforeEdit to AfterEdit through the stored row index and are saved at once with
' _pendingTitle. Set _pages before calling LoadRows; LoadRows rebuilds the grid and clears the
' selection.
Imports C1.Win.C1FlexGrid

Public Class PageEditorForm

    Private m_xmlData As Object
    Private m_CV_Selected As Category
    ''' <summary>
    ''' Written by BeforeEdit and read by AfterEdit; row 0 is the fixed header row.
    ''' </summary>
    Private m_IndexRowForEdit As Integer
    Friend _pages As CategoryList
    ''' <summary>
    ''' Passed to SaveToDB on every save, from both AddPage and a rename.
    ''' </summary>
    Friend _pendingTitle As String

    Public Delegate Sub PageDoubleClickHandler()
    Public Delegate Sub PageSelectedHandler()

#Region "Properties"
    Public Property AllowEditing() As Boolean
        Get
            Return PageGrid.AllowEditing
        End Get
        Set(ByVal value As Boolean)
            PageGrid.AllowEditing = value
        End Set
    End Property

    Public Property SelectedPage() As Category
        Get
            Return Me.m_CV_Selected
        End Get
        Set(ByVal value As Category)
            ' Nothing keeps the current row. An object not found in the grid sets Row to -1, and
            ' RowColChange ignores that, so m_CV_Selected keeps its old page.
            If value Is Nothing Then Return
            For Each r As Row In PageGrid.Rows
                If r(1) Is value Then
                    PageGrid.Row = r.Index
                    Return
                End If
            Next
            PageGrid.Row = -1
        End Set
    End Property
    Public Property SelectedPageId As Int32
        Get
            ' -1 signals that nothing is selected, which is why the setter below ignores ids of
            ' zero or less.
            If Me.m_CV_Selected Is Nothing Then Return -1 Else Return Me.m_CV_Selected.PrimaryKey
        End Get
        Set(ByVal value As Int32)
            If value <= 0 Then Return
            For Each r As Row In PageGrid.Rows
                Dim rSelected As Category = TryCast(r(1), Category)
                If Not (rSelected Is Nothing) AndAlso (rSelected.PrimaryKey = value) Then
                    PageGrid.Row = r.Index
                    Return
                End If
            Next
            PageGrid.Row = -1
        End Set
    End Property
    Public ReadOnly Property SelectedPageTitle As String
        Get
            If Not (Me.m_CV_Selected Is Nothing) Then Return Me.m_CV_Selected.Name Else Return ""
        End Get
    End Property

    ''' <summary>
    ''' Each new page starts as "Example" at position 1. It is added to _pages and saved before it
    ''' is placed in the new row.
    ''' </summary>
    Friend Sub AddPage()
        Dim r As Row = PageGrid.Rows.Add
        Dim newCV As New Category
        newCV.Name = "Example"
        newCV.Position = 1
        Me._pages.Add(newCV)
        Me.m_CV_Selected = newCV
        ' A failed save only shows a message box, so the row and the list entry still remain.
        UpdateCurrentCVToDB()
        r(1) = Me.m_CV_Selected
        PageGrid.Select(r.Index, 1)
    End Sub
    Private Sub UpdateCurrentCVToDB()
        If Me.m_CV_Selected Is Nothing Then Return
        Try
            Me.m_CV_Selected.SaveToDB(Me._pendingTitle)
        Catch ex As Exception
            MsgBox("UpdateCurrentCVToDB Error=" + ex.Message)
        End Try
    End Sub
#End Region

#Region "Pages"
    Public Event PageSelected As PageSelectedHandler
    Public Event PageDoubleClicked As PageDoubleClickHandler

    Private Sub PageGrid_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles PageGrid.BeforeEdit
        ' The row is recorded even when the edit is cancelled.
        If Me.m_CV_Selected Is Nothing Then e.Cancel = True
        Me.m_IndexRowForEdit = e.Row
    End Sub
    Private Sub PageGrid_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles PageGrid.AfterEdit
        ' Catches the header row and an unset index before the cell is read.
        If Me.m_IndexRowForEdit <= 0 Then
            e.Cancel = True
            Return
        End If
        Dim newTitle As String = CType(PageGrid.Rows(Me.m_IndexRowForEdit)(1), String)
        ' The edit left the typed text in the cell; the Category goes back, so the lookups by
        ' object and id still find this row, and the cell shows its name.
        PageGrid.Rows(Me.m_IndexRowForEdit)(1) = Me.m_CV_Selected
        ' An empty title leaves the name unchanged, skips the save and still restores the Category
        ' object to the cell.
        If (newTitle.Length <= 0) Or (Me.m_CV_Selected Is Nothing) Then
            e.Cancel = True
            Return
        End If
        Me.m_CV_Selected.Name = newTitle
        UpdateCurrentCVToDB()
    End Sub
    Private Sub PageGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageGrid.DoubleClick
        RaiseEvent PageDoubleClicked()
    End Sub
    Private Sub PageGrid_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageGrid.RowColChange
        ' Header row or no row: no event is raised and the selection stays.
        If PageGrid.Row <= 0 Then
            Return
        End If
        Dim rCurrent As Row = PageGrid.Rows(PageGrid.Row)
        Dim SelectedCV As Category = TryCast(rCurrent(1), Category)
        ' A cell that holds no Category keeps the previous selection, but PageSelected is still
        ' raised.
        If Not (SelectedCV Is Nothing) Then
            Me.m_CV_Selected = SelectedCV
        End If
        RaiseEvent PageSelected()
    End Sub
#End Region


#Region "Display"
    Private Sub DisplayFormat()
        With Me.PageGrid
            .Redraw = False
            ' Leaves only the merged, bold header row, which reads "CVs".
            .Rows.Count = 1
            .Clear(ClearFlags.Content)
            .AllowMerging = AllowMergingEnum.FixedOnly
            .Rows(0).AllowMerging = True
            PageGrid(0, 1) = "CVs"
            .Rows(0).StyleNew.Font = New System.Drawing.Font("Arial", 11, System.Drawing.FontStyle.Bold)
            .Redraw = True
        End With
    End Sub

    Friend Sub LoadRows()
        Me.m_CV_Selected = Nothing
        DisplayFormat()

        ' With no list, the grid shows only its header.
        If Me._pages Is Nothing Then Return

        For Each newCV As Category In Me._pages
            Dim r As Row = Me.PageGrid.Rows.Add
            ' The selection setters find rows by comparing against these stored objects.
            r(1) = newCV
        Next
    End Sub
#End Region

    Private Sub PageEditorForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub
End Class
