' Maps a C1FlexGrid's cursor position, or a given row index, to its Row, CellRange or UserData,
' and finds a row by its UserData. Each lookup returns Nothing for a missing grid or an
' out-of-range position instead of throwing, so callers must check the result.
Option Explicit On
Option Strict On

Imports C1.Win.C1FlexGrid

Module GridRowHelpers

    ''' <summary>
    ''' Gets the row of the current cell
    ''' </summary>
    Public Function GetCurrentRow(ByVal grid As C1FlexGrid) As Row
        If grid Is Nothing Then Return Nothing

        Dim selRow As Integer = grid.Row
        Dim firstRow As Integer = grid.Rows.Fixed

        ' Rows below Rows.Fixed are header rows. With Fixed = 1 and five rows, only rows 1 to 4
        ' qualify, so a cursor on the header (0), no selection (-1) or row 5 gives Nothing.
        If selRow < firstRow OrElse selRow >= grid.Rows.Count Then
            Return Nothing
        End If

        Return grid.Rows(selRow)

    End Function

    ''' <summary>
    ''' Gets the current row's userdata
    ''' </summary>
    Public Function GetCurrentRowUserData(ByVal grid As C1FlexGrid) As Object
        If grid Is Nothing Then Return Nothing

        Dim selRow As Integer = grid.Row
        Dim firstRow As Integer = grid.Rows.Fixed

        If selRow < firstRow OrElse selRow >= grid.Rows.Count Then
            Return Nothing
        End If

        Dim currRow As Row = grid.Rows(selRow)

        Return currRow.UserData

    End Function

    ''' <summary>
    ''' Gets the current cell range.
    ''' </summary>
    Public Function GetCurrentCellRange(ByVal grid As C1FlexGrid) As CellRange
        If grid Is Nothing Then Return Nothing

        Dim selRow As Integer = grid.Row
        Dim firstRow As Integer = grid.Rows.Fixed
        Dim selCol As Integer = grid.Col
        Dim firstCol As Integer = grid.Cols.Fixed

        If selRow < firstRow OrElse selRow >= grid.Rows.Count Then
            Return Nothing
        End If

        ' Columns are checked the same way against Cols.Fixed, so a cursor in a fixed column also
        ' gives Nothing.
        If selCol < firstCol OrElse selCol >= grid.Cols.Count Then
            Return Nothing
        End If

        Dim cellRng As CellRange = grid.GetCellRange(selRow, selCol)

        Return cellRng
    End Function

    ''' <summary>
    ''' Get Row UserData
    ''' </summary>
    Public Function GetRowUserData(ByVal grid As C1FlexGrid, ByVal rowIndex As Integer) As Object
        If grid Is Nothing Then Return Nothing

        Dim firstRow As Integer = grid.Rows.Fixed

        ' The caller's index gets the same bounds as the cursor row, so header indices return
        ' Nothing rather than a header row's UserData.
        If rowIndex < firstRow OrElse rowIndex >= grid.Rows.Count Then
            Return Nothing
        End If

        Dim currRow As Row = grid.Rows(rowIndex)

        If currRow IsNot Nothing Then
            Return currRow.UserData
        End If

        Return Nothing
    End Function


    ''' <summary>
    ''' Locates a row with the given userdata e.g. object. 
    ''' </summary>
    ''' <param name="target">object to search for</param>
    ''' <returns>Nothing for failure</returns>
    Public Function FindRowByUserData(ByVal grid As C1FlexGrid, ByVal target As Object) As Row
        If grid Is Nothing Then Return Nothing

        ' Is compares references, so an equal but distinct object never matches. The first match
        ' wins, and a Nothing target matches the first row with no UserData.
        For Each rw As Row In grid.Rows
            If rw.UserData Is target Then Return rw
        Next
        Return Nothing
    End Function


End Module
