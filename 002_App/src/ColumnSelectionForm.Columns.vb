' Lets the user pair each name from _worksheetNames with a column of a sheet previewed in
' FlexGrid, then runs one of three imports over that pairing. LoadColumnList builds
' _columnIndexByName with every name set to -1 (unmapped), and the other map methods expect it to
' exist. Picking a sheet in ListBoxOne loads _dataTable and fills the grid. Picking a name in
' ListBoxTwo maps it to the grid's current column. Each map change is followed by
' HighlightSelectedColumns and RefreshSelectedList, which keep the grid colours and ListBoxThree
' in step. ButtonTwo validates the map and passes _dataTable and the map to WorkbookImporter in
' the mode chosen by the radio buttons.
Imports C1.Win.C1FlexGrid

Partial Public Class ColumnSelectionForm
    Inherits Form

#Region "FUNCTIONS AND PROCEDURES"

    Private Sub LoadColumnList()
        ' A fresh dictionary drops every earlier mapping. Dictionary.Add throws if _worksheetNames
        ' holds the same name twice.
        _columnIndexByName = New Dictionary(Of String, Integer)()
        ListBoxTwo.Items.Clear()
        If _worksheetNames IsNot Nothing Then
            For Each item As String In _worksheetNames
                Dim idx As Integer = ListBoxTwo.Items.Add(item)
                _columnIndexByName.Add(item, -1)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fills the detail panel for one grid column. LabelEleven gets the header cell from row 0
    ''' (only when CheckBoxOne marks that row as a header). LabelTen gets the first non-fixed row's
    ''' value. LabelNine gets the name mapped to the column, if any.
    ''' </summary>
    Private Sub ShowColumnDetails(ByVal col As Integer)
        ' The panel and labels are cleared first, so every early exit below leaves an empty,
        ' hidden panel.
        PanelFive.Visible = False
        LabelEleven.Text = ""
        LabelTen.Text = ""
        LabelNine.Text = ""
        ' Column 0 holds row numbers, so only columns 1 to Cols.Count-1 can be shown.
        If col < 1 Or col >= FlexGrid.Cols.Count Then Exit Sub
        Dim bChecked As Boolean = CheckBoxOne.Checked
        ' Rows.Fixed is 1 when the header checkbox was set during loading. This makes the first
        ' data row the sample row, and exits when the sheet has only a header.
        Dim nRow As Integer = FlexGrid.Rows.Fixed
        If nRow >= FlexGrid.Rows.Count Then Exit Sub
        Dim c As C1.Win.C1FlexGrid.Column = FlexGrid.Cols(col)
        Dim sSubGLAccountName As String = ""
        Dim sGLAccountCode As String = ""
        Dim sCellContent As String = ""
        If bChecked Then
            Dim row As C1.Win.C1FlexGrid.Row = FlexGrid.Rows(0)
            Dim oFld As Object = row(col)
            If Not oFld Is Nothing Then sSubGLAccountName = CStr(oFld)
        End If
        Dim r1 As C1.Win.C1FlexGrid.Row = FlexGrid.Rows(nRow)
        If r1 Is Nothing Then Return
        Dim oFld1 As Object = r1(col)
        If Not oFld1 Is Nothing Then sGLAccountCode = CStr(oFld1)
        PanelFive.Visible = True
        sCellContent = FindKeyByColumnIndex(col)
        Dim bCurColor As Color = System.Drawing.Color.White
        ' ButtonNine, which removes the mapping, is only offered when the column already has a
        ' name.
        If SelectionChecker.IsValid(sCellContent, 1) Then
            LabelEighteen.Visible = True
            bCurColor = System.Drawing.Color.LemonChiffon
        Else
            LabelEighteen.Visible = False
        End If
        ButtonNine.Visible = LabelEighteen.Visible
        LabelEleven.Text = sSubGLAccountName
        LabelTen.Text = sGLAccountCode
        LabelNine.Text = sCellContent

    End Sub

    ''' <summary>
    ''' Runs on every ListBoxTwo selection change. It maps the chosen name to the grid's current
    ''' column and then redraws the mapping views.
    ''' </summary>
    Private Sub AddSelectedColumn()
        Dim dKey = ListBoxTwo.SelectedItem
        Dim col As Integer = FlexGrid.Col
        Dim bCurColor As Color = System.Drawing.Color.White
        Dim bIsOk As Boolean = Me.TryAddColumn(dKey, col)
        If bIsOk Then
            ShowColumnDetails(col)
            bCurColor = System.Drawing.Color.LemonChiffon
            PanelSix.Visible = True
            ResultPanel.Visible = RadioButtonThree.Checked
        Else
            bCurColor = System.Drawing.Color.White
        End If
        ' Clearing the selection raises SelectedIndexChanged again. In that nested call
        ' SelectedItem is Nothing, so TryAddColumn returns False before touching the map, and only
        ' the redraw steps repeat.
        ListBoxTwo.SelectedIndex = -1
        HighlightSelectedColumns()
        RefreshSelectedList()
    End Sub

    ''' <summary>
    ''' A column holds at most one name. Any name already on nIdxColumn is set back to -1 first. The
    ''' chosen name then takes the column, which moves it away from any column it held before. For
    ''' example, if column 3 holds A and B is picked while column 3 is current, A becomes -1 and B
    ''' becomes 3.
    ''' </summary>
    Private Function TryAddColumn(ByVal dKey As Object, ByVal nIdxColumn As Integer) As Boolean

        Dim sCode As String
        If nIdxColumn <= 0 Then Return False
        If dKey Is Nothing Then Return False
        sCode = FindKeyByColumnIndex(nIdxColumn)

        ' The old name is released even when the method then returns False for an unknown dKey.
        If SelectionChecker.IsValid(sCode, 1) Then _columnIndexByName(sCode) = -1
        If _columnIndexByName.ContainsKey(dKey.ToString()) = False Then
            Return False
        End If
        _columnIndexByName(dKey.ToString()) = nIdxColumn 'value la so thu tu cot

        Return True

    End Function

    ''' <summary>
    ''' Reverse lookup by linear scan. It returns the first name mapped to the column, or "" when
    ''' none is.
    ''' </summary>
    Private Function FindKeyByColumnIndex(ByVal nIdxColumn As Integer) As String

        If _columnIndexByName Is Nothing Then Return ""
        If Not _columnIndexByName.ContainsValue(nIdxColumn) Then Return ""
        For Each kv As KeyValuePair(Of String, Integer) In _columnIndexByName
            If kv.Value = nIdxColumn Then Return kv.Key
        Next
        Return ""

    End Function

    ''' <summary>
    ''' Reads the column's row-0 cell. This is the header text when the header checkbox was set, and
    ''' otherwise the first data value.
    ''' </summary>
    Private Function GetColumnHeaderText(ByVal nIdxColumn As Integer) As String

        If FlexGrid.Rows.Count <= 0 Then Return "" 'set default clear
        If nIdxColumn <= 0 Then Return "" 'set default clear
        If nIdxColumn >= FlexGrid.Cols.Count Then Return "" 'set default clear
        Dim row As C1.Win.C1FlexGrid.Row = FlexGrid.Rows(0)

        Dim o As Object = row(nIdxColumn)
        If o Is Nothing Then Return "" 'set default clear
        Return CStr(o)
    End Function

    ''' <summary>
    ''' Lists each mapped name with its column's row-0 text. ButtonTwo and ResultLabelTwo stay
    ''' hidden until at least one name is mapped, so an import cannot start with an empty map from
    ''' here.
    ''' </summary>
    Private Sub RefreshSelectedList()

        ListBoxThree.Items.Clear()
        Dim isOk As Boolean = False
        Dim curContent As String = ""
        If Not _columnIndexByName Is Nothing Then
            For Each dic As KeyValuePair(Of String, Integer) In _columnIndexByName
                ' Entries of -1 (and 0) count as unmapped, since column 0 is the row-number
                ' column.
                If dic.Value > 0 Then
                    curContent = dic.Key & StringTable.GetString(88045) & GetColumnHeaderText(dic.Value)
                    Dim i As Integer = ListBoxThree.Items.Add(curContent)
                    isOk = True
                End If
            Next
        End If
        BrowseButton.Visible = True
        ButtonTwo.Visible = isOk
        ResultLabelTwo.Visible = ButtonTwo.Visible

    End Sub

    ''' <summary>
    ''' Unmaps the name shown in LabelNine, the one mapped to the current column, and then redraws
    ''' the views for that column.
    ''' </summary>
    Private Sub AddTypedColumn()
        Dim subGLAccountName As String = LabelNine.Text
        If Not SelectionChecker.IsValid(subGLAccountName, 1) Then Exit Sub
        If Not _columnIndexByName.ContainsKey(subGLAccountName) Then Exit Sub
        _columnIndexByName(subGLAccountName) = -1
        If FlexGrid.Col <= 0 Then Exit Sub
        ShowColumnDetails(FlexGrid.Col)
        RefreshSelectedList()
        HighlightSelectedColumns()

    End Sub

    ''' <summary>
    ''' Sets every name back to -1, which clears all mappings. The indexer assignment also adds any
    ''' name not yet a key.
    ''' </summary>
    Private Sub AddAllColumns()
        If _worksheetNames IsNot Nothing Then
            For Each item As String In _worksheetNames
                _columnIndexByName(item) = -1
            Next
        End If
        RefreshSelectedList()
        ShowColumnDetails(FlexGrid.Col)
        HighlightSelectedColumns()
    End Sub

    ''' <summary>
    ''' Column 0 is also tested. It stays white because no valid mapping uses index 0.
    ''' </summary>
    Private Sub HighlightSelectedColumns()
        If _columnIndexByName Is Nothing Then Exit Sub
        For Each c As C1.Win.C1FlexGrid.Column In FlexGrid.Cols
            If _columnIndexByName.ContainsValue(c.Index) Then
                c.StyleNew.BackColor = System.Drawing.Color.LemonChiffon
            Else
                c.StyleNew.BackColor = System.Drawing.Color.White
            End If
        Next
    End Sub

    ''' <summary>
    ''' PanelSeven is hidden whenever no sheet is selected. The grid then keeps whatever sheet was
    ''' loaded before.
    ''' </summary>
    Private Sub LoadSelectedSource()
        PanelSeven.Visible = ListBoxOne.SelectedIndex >= 0
        If ListBoxOne.SelectedIndex < 0 Then Exit Sub
        Dim oItem As Object = ListBoxOne.SelectedItem
        If oItem Is Nothing Then Return
        Dim sSheetName As String = CStr(oItem)
        LabelTwentyTwo.Text = StringTable.GetString(88056) & sSheetName
        _dataTable = WorkbookImporter.LoadSheetTable(_excelFileTitle, sSheetName)
        FillGridFromTable(_dataTable)
        ButtonFour.Enabled = True
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from dt. Grid column 0 numbers the rows, and each ordinary table column
    ''' fills the next grid column from 1. This is why map values start at 1.
    ''' </summary>
    Private Sub FillGridFromTable(ByVal dt As DataTable)
        Dim bChecked As Boolean = CheckBoxOne.Checked
        Dim nCol As Integer, nIdx As Integer
        Dim dr As DataRow
        Dim row As C1.Win.C1FlexGrid.Row
        Dim dc As DataColumn
        Dim oValue As Object
        Dim sValue As String
        Dim dDate As DateTime
        With FlexGrid
            ' Redraw stays off while rows are added and is turned back on in both branches.
            .Redraw = False
            .Clear(ClearFlags.All)
            .Rows.Count = 0
            If dt Is Nothing Then
                .Redraw = True
            Else
                .Cols.Count = dt.Columns.Count + 1
                .Cols(0).Width = 30
                .Cols(0).DataType = GetType(String)
                .Cols(0).Name = ""
                For nCol = 1 To .Cols.Count - 1
                    .Cols(nCol).DataType = GetType(String)
                    .Cols(nCol).Name = StringTable.GetString(88079) & nCol.ToString()
                Next
                For Each dr In dt.Rows
                    row = FlexGrid.Rows.Add()
                    row(0) = row.Index.ToString()
                    nIdx = 1
                    For Each dc In dt.Columns
                        ' These four named columns are not shown. Their table values are
                        ' overwritten in place (False, "", Nothing and the grid row index), and
                        ' nIdx does not advance for them. With one such column among five, grid
                        ' columns 1-4 take the other four and grid column 5 stays empty.
                        If dc.ColumnName = StringTable.GetString(88086) Then
                            dr(dc) = False
                        ElseIf dc.ColumnName = StringTable.GetString(88113) Then
                            dr(dc) = ""
                        ElseIf dc.ColumnName = StringTable.GetString(88126) Then
                            dr(dc) = Nothing
                        ElseIf dc.ColumnName = StringTable.GetString(88139) Then
                            dr(dc) = row.Index
                        Else
                            oValue = dr(dc)
                            If oValue IsNot Nothing AndAlso Not IsDBNull(oValue) Then
                                sValue = CStr(oValue)
                                ' A numeric value in a column whose upper-cased name contains the
                                ' marker text is read as an OLE Automation date. Its whole part
                                ' counts days from that base date and its fraction is the time of
                                ' day, so 2.5 becomes noon two days after the base date.
                                If UCase(dc.ColumnName).Contains(StringTable.GetString(88156)) AndAlso IsNumeric(oValue) Then
                                    dDate = DateTime.FromOADate(CDbl(oValue))
                                    sValue = dDate.ToString()
                                End If
                                row(nIdx) = sValue
                            End If
                            ' nIdx advances for null and DBNull cells too, so later values stay
                            ' under their own columns.
                            nIdx += 1
                        End If
                    Next
                Next
                ' The first loaded row becomes a fixed header row, which ShowColumnDetails and
                ' GetColumnHeaderText read as row 0.
                If bChecked Then .Rows.Fixed = 1
                HighlightSelectedColumns()
                ' Col -1 leaves no current column, so a ListBoxTwo pick fails at TryAddColumn's
                ' index check until a column is clicked.
                .Col = -1
                .Redraw = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Select Case True runs the first checked radio button's mode. If none is checked, nothing
    ''' runs.
    ''' </summary>
    Private Sub RunSelectedMode()
        Select Case True
            Case RadioButtonOne.Checked
                ExecuteFirstMode()
            Case RadioButtonTwo.Checked
                ExecuteSecondMode()
            Case RadioButtonThree.Checked
                ExecuteThirdMode()
        End Select
    End Sub

    ''' <summary>
    ''' Checks the map before an import. It needs at least one mapped name and the three names from
    ''' strings 88335, 88356 and 88375. The fourth name (88404) is needed only when bRequireAll is
    ''' True. Each failure shows a message box and returns False.
    ''' </summary>
    Private Function ValidateSelection(Optional ByVal bRequireAll As Boolean = False) As Boolean
        If _columnIndexByName Is Nothing OrElse _columnIndexByName.Count = 0 Then
            MsgBox(StringTable.GetString(88165), MsgBoxStyle.Critical, StringTable.GetString(88282))
            Return False
        End If
        Dim bAnySelected As Boolean = False
        Dim bHasFirstKey As Boolean = False
        Dim bHasSecondKey As Boolean = False
        Dim bHasThirdKey As Boolean = False
        Dim bHasFourthKey As Boolean = False
        For Each kv As KeyValuePair(Of String, Integer) In _columnIndexByName
            If kv.Value > 0 Then bAnySelected = True
            If kv.Key = StringTable.GetString(88335) And kv.Value > 0 Then bHasFirstKey = True
            If kv.Key = StringTable.GetString(88356) And kv.Value > 0 Then bHasSecondKey = True
            If kv.Key = StringTable.GetString(88375) And kv.Value > 0 Then bHasThirdKey = True
            If kv.Key = StringTable.GetString(88404) And kv.Value > 0 Then bHasFourthKey = True
        Next
        If Not bAnySelected Then
            MsgBox(StringTable.GetString(88413), MsgBoxStyle.Critical, StringTable.GetString(88603))
            Return False
        End If
        ' A missing first, second or third name all show the same message.
        If Not bHasFirstKey Or Not bHasSecondKey Then
            MsgBox(StringTable.GetString(88646), MsgBoxStyle.Critical, StringTable.GetString(88603))
            Return False
        End If
        If Not bHasThirdKey Then
            MsgBox(StringTable.GetString(88646), MsgBoxStyle.Critical, StringTable.GetString(88603))
            Return False
        End If
        If Not bHasFourthKey And bRequireAll Then
            MsgBox(StringTable.GetString(88940), MsgBoxStyle.Critical, StringTable.GetString(88603))
            Return False
        End If
        Return True
    End Function

    Private Sub ExecuteFirstMode()
        If ValidateSelection(False) Then
            Dim result As TeacherCollection
            Dim nCount As Integer = 0
            Me.UseWaitCursor = True
            result = WorkbookImporter.ImportDetailRows(_dataTable, _columnIndexByName, _gridRules, CheckBoxOne.Checked, nCount)
            Me.UseWaitCursor = False
            ' This mode reports only the fourth count, and -1 fills the other three slots.
            ApplyRowHighlighting(-1, -1, -1, nCount)
        End If
    End Sub

    Private Sub ExecuteSecondMode()
        If ValidateSelection(False) Then
            Dim result As BatchFormFilter
            Dim nCount1 As Integer = 0
            Dim nCount2 As Integer = 0
            Me.UseWaitCursor = True
            result = WorkbookImporter.ImportHeaderRows(_dataTable, _columnIndexByName, _excelReader, _records, CheckBoxOne.Checked, nCount1, nCount2)
            ApplyRowHighlighting(nCount1, nCount2, -1, -1)
            Me.UseWaitCursor = False
        End If
    End Sub

    Private Sub ExecuteThirdMode()
        If ValidateSelection(True) Then
            Dim families As BatchFormFilter
            Dim teachers As TeacherCollection
            Dim nCount1 As Integer = 0
            Dim nCount3 As Integer
            Dim nCount2 As Integer = 0
            Dim nCount4 As Integer = 0
            nCount3 = 0
            Me.UseWaitCursor = True
            families = Nothing
            teachers = Nothing
            ' The counts reach ApplyRowHighlighting in slot order 1,2,3,4, while LinkRecords takes
            ' them in order 1,2,4,3.
            WorkbookImporter.LinkRecords(_dataTable, _columnIndexByName, _excelReader, _records, _gridRules, CheckBoxOne.Checked, nCount1, nCount2, nCount4, nCount3, families, teachers)
            ApplyRowHighlighting(nCount1, nCount2, nCount3, nCount4)
            Me.UseWaitCursor = False
        End If
    End Sub

#End Region

#Region "ListBoxTwo"

    ''' <summary>
    ''' Each selection change, including the reset to -1 inside AddSelectedColumn, runs the mapping
    ''' step.
    ''' </summary>
    Private Sub OnAddSelectedClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxTwo.SelectedIndexChanged
        AddSelectedColumn()
    End Sub

#End Region

#Region "ButtonNine-Click"

    ''' <summary>
    ''' ButtonNine removes the current column's mapping.
    ''' </summary>
    Private Sub OnAddTypedClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNine.Click
        AddTypedColumn()
    End Sub

#End Region

#Region "BrowseButton-Click"

    ''' <summary>
    ''' BrowseButton clears every mapping.
    ''' </summary>
    Private Sub OnAddAllClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        AddAllColumns()
    End Sub

#End Region

#Region "ListBoxOne"

    ''' <summary>
    ''' Each new sheet choice reloads _dataTable and the grid. The map is kept, so mapped indices
    ''' now point at the new sheet's columns.
    ''' </summary>
    Private Sub OnSourceSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxOne.SelectedIndexChanged
        LoadSelectedSource()
    End Sub

#End Region

#Region "ButtonTwo-Click"

    ''' <summary>
    ''' ButtonTwo is visible only while at least one name is mapped.
    ''' </summary>
    Private Sub OnRunModeChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTwo.Click
        RunSelectedMode()
    End Sub

#End Region

End Class
