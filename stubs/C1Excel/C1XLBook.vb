' Stands in for ComponentOne's C1Excel (the book, Save and Load); hands on to NPOI 2.7.2.
Imports System.IO
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.HSSF.UserModel
Imports NPOI.XSSF.UserModel

Namespace C1.C1Excel
    Public Class XLSheetCollection
        Inherits List(Of XLSheet)
        Private ReadOnly _book As C1XLBook

        Friend Sub New(ByVal book As C1XLBook)
            _book = book
        End Sub

        Public Shadows Function Add() As XLSheet
            Dim i As Integer = Count + 1
            While IndexOf("Sheet" & i) >= 0 : i += 1 : End While
            Dim sheet As New XLSheet(_book, "Sheet" & i)
            MyBase.Add(sheet)
            Return sheet
        End Function

        Friend Sub AddSheet(ByVal sheet As XLSheet)
            MyBase.Add(sheet)
        End Sub

        Public Shadows Function IndexOf(ByVal name As String) As Integer
            Return FindIndex(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Shadows Sub Remove(ByVal name As String)
            Dim i As Integer = IndexOf(name)
            If i >= 0 Then RemoveAt(i)
        End Sub

        Default Public Shadows ReadOnly Property Item(ByVal name As String) As XLSheet
            Get
                Dim i As Integer = IndexOf(name)
                Return If(i < 0, Nothing, MyBase.Item(i))
            End Get
        End Property
    End Class

    Public Class C1XLBook
        Inherits System.ComponentModel.Component
        Public Property KeepFormulas As Boolean = True
        Public ReadOnly Property Sheets As XLSheetCollection

        Public Sub New()
            Sheets = New XLSheetCollection(Me)
            Sheets.Add()
        End Sub

        Public Sub Load(ByVal fileName As String)
            Dim wb As IWorkbook
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                wb = WorkbookFactory.Create(fs)
            End Using
            Sheets.Clear()
            For i As Integer = 0 To wb.NumberOfSheets - 1
                Dim ws As ISheet = wb.GetSheetAt(i)
                Dim sheet As New XLSheet(Me, ws.SheetName)
                Sheets.AddSheet(sheet)
                For Each xr As IRow In ws
                    For Each xc As ICell In xr
                        sheet(xr.RowNum, xc.ColumnIndex).Value = ReadValue(xc)
                    Next
                Next
            Next
        End Sub

        Private Shared Function ReadValue(ByVal c As ICell) As Object
            Dim t As CellType = If(c.CellType = CellType.Formula, c.CachedFormulaResultType, c.CellType)
            Select Case t
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(c) Then Return c.DateCellValue
                    Return c.NumericCellValue
                Case CellType.String : Return c.StringCellValue
                Case CellType.Boolean : Return c.BooleanCellValue
            End Select
            Return Nothing
        End Function

        Public Sub Save(ByVal fileName As String)
            Dim wb As IWorkbook = If(Path.GetExtension(fileName).ToLowerInvariant() = ".xls", New HSSFWorkbook(), CType(New XSSFWorkbook(), IWorkbook))
            Dim styles As New Dictionary(Of String, ICellStyle)
            For Each sheet As XLSheet In Sheets
                Dim ws As ISheet = wb.CreateSheet(WorkbookUtil.CreateSafeSheetName(sheet.Name))
                If sheet.DefaultColumnWidth >= 0 Then ws.DefaultColumnWidth = TwipsToChars(sheet.DefaultColumnWidth)
                For c As Integer = 0 To sheet.Columns.Count - 1
                    Dim col As XLColumn = sheet.Columns(c)
                    If col.Width >= 0 Then ws.SetColumnWidth(c, CInt(TwipsToChars(col.Width) * 256))
                    If col.Style IsNot Nothing Then ws.SetDefaultColumnStyle(c, GetStyle(wb, styles, col.Style, False))
                Next
                For r As Integer = 0 To sheet.Rows.Count - 1
                    Dim row As XLRow = sheet.Rows(r)
                    If row.Height < 0 AndAlso row.Style Is Nothing Then Continue For
                    Dim xr As IRow = ws.CreateRow(r)
                    If row.Height >= 0 Then xr.Height = CShort(row.Height)
                    If row.Style IsNot Nothing Then xr.RowStyle = GetStyle(wb, styles, row.Style, False)
                Next
                For Each kv As KeyValuePair(Of Long, XLCell) In sheet.Cells
                    Dim r As Integer = CInt(kv.Key >> 16), c As Integer = CInt(kv.Key And &HFFFF)
                    Dim v As Object = kv.Value.Value
                    Dim st As XLStyle = If(kv.Value.Style, If(sheet.Rows(r).Style, sheet.Columns(c).Style))
                    If (v Is Nothing OrElse IsDBNull(v)) AndAlso st Is Nothing Then Continue For
                    Dim xc As ICell = If(ws.GetRow(r), ws.CreateRow(r)).CreateCell(c)
                    If TypeOf v Is String Then
                        xc.SetCellValue(CStr(v))
                    ElseIf TypeOf v Is Date Then
                        xc.SetCellValue(CDate(v))
                    ElseIf TypeOf v Is Boolean Then
                        xc.SetCellValue(CBool(v))
                    ElseIf v IsNot Nothing AndAlso Type.GetTypeCode(v.GetType()) >= TypeCode.SByte AndAlso Type.GetTypeCode(v.GetType()) <= TypeCode.Decimal Then
                        xc.SetCellValue(CDbl(v))
                    ElseIf v IsNot Nothing AndAlso Not IsDBNull(v) Then
                        xc.SetCellValue(v.ToString())
                    End If
                    If st IsNot Nothing OrElse TypeOf v Is Date Then xc.CellStyle = GetStyle(wb, styles, st, TypeOf v Is Date)
                Next
                For Each m As XLCellRange In sheet.MergedCells
                    ws.AddMergedRegion(New CellRangeAddress(m.RowFrom, m.RowTo, m.ColFrom, m.ColTo))
                Next
            Next
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                wb.Write(fs)
            End Using
        End Sub

        Private Shared Function TwipsToChars(ByVal twips As Integer) As Double
            Return Math.Max(0, (twips / 15.0 - 5) / 7)
        End Function

        Private Shared Function GetStyle(ByVal wb As IWorkbook, ByVal cache As Dictionary(Of String, ICellStyle), ByVal st As XLStyle, ByVal isDate As Boolean) As ICellStyle
            If st Is Nothing Then st = New XLStyle(Nothing)
            Dim fmt As String = If(String.IsNullOrEmpty(st.Format) AndAlso isDate, "m/d/yyyy", st.Format)
            Dim f As Font = st.Font
            Dim key As String = String.Join("|", If(f Is Nothing, "", If(f.OriginalFontName, f.Name) & f.SizeInPoints & f.Style.ToString()), st.AlignHorz, st.AlignVert, st.BackColor.ToArgb(), fmt, st.BorderLeft, st.BorderRight)
            Dim xs As ICellStyle = Nothing
            If cache.TryGetValue(key, xs) Then Return xs
            xs = wb.CreateCellStyle()
            xs.Alignment = CType(st.AlignHorz, HorizontalAlignment)
            xs.VerticalAlignment = CType(st.AlignVert, VerticalAlignment)
            If st.BorderLeft <> XLLineStyleEnum.None Then xs.BorderLeft = CType(st.BorderLeft, BorderStyle)
            If st.BorderRight <> XLLineStyleEnum.None Then xs.BorderRight = CType(st.BorderRight, BorderStyle)
            If Not String.IsNullOrEmpty(fmt) Then xs.DataFormat = wb.CreateDataFormat().GetFormat(fmt)
            If f IsNot Nothing Then
                Dim xf As IFont = wb.CreateFont()
                xf.FontName = If(f.OriginalFontName, f.Name)
                xf.FontHeightInPoints = f.SizeInPoints
                xf.IsBold = f.Bold : xf.IsItalic = f.Italic : xf.IsStrikeout = f.Strikeout
                If f.Underline Then xf.Underline = FontUnderlineType.Single
                xs.SetFont(xf)
            End If
            If Not st.BackColor.IsEmpty Then
                Dim c As Color = st.BackColor
                xs.FillPattern = FillPattern.SolidForeground
                If TypeOf wb Is HSSFWorkbook Then
                    xs.FillForegroundColor = CType(wb, HSSFWorkbook).GetCustomPalette().FindSimilarColor(c.R, c.G, c.B).Indexed
                Else
                    CType(xs, XSSFCellStyle).SetFillForegroundColor(New XSSFColor(New Byte() {c.R, c.G, c.B}))
                End If
            End If
            cache(key) = xs
            Return xs
        End Function
    End Class
End Namespace
