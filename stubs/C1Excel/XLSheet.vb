' Stands in for ComponentOne's C1Excel (sheets, cells, rows, columns); hands on to NPOI 2.7.2.
Namespace C1.C1Excel
    Public Class XLCell
        Public Property Value As Object
        Public Property Style As XLStyle
    End Class

    Public Class XLCellRange
        Public ReadOnly RowFrom, RowTo, ColFrom, ColTo As Integer
        Public Sub New(ByVal rowFrom As Integer, ByVal rowTo As Integer, ByVal colFrom As Integer, ByVal colTo As Integer)
            Me.RowFrom = rowFrom : Me.RowTo = rowTo : Me.ColFrom = colFrom : Me.ColTo = colTo
        End Sub
    End Class

    Public Class XLCellRangeCollection
        Inherits List(Of XLCellRange)
        Public Shadows Function Add(ByVal range As XLCellRange) As XLCellRange
            MyBase.Add(range)
            Return range
        End Function
    End Class

    Public Class XLRow
        Public Property Style As XLStyle
        Public Property Height As Integer = -1
    End Class

    Public Class XLColumn
        Public Property Style As XLStyle
        Public Property Width As Integer = -1
    End Class

    Public Class XLRowCollection
        Inherits List(Of XLRow)
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As XLRow
            Get
                While Count <= index : Add(New XLRow) : End While
                Return MyBase.Item(index)
            End Get
        End Property
    End Class

    Public Class XLColumnCollection
        Inherits List(Of XLColumn)
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As XLColumn
            Get
                While Count <= index : Add(New XLColumn) : End While
                Return MyBase.Item(index)
            End Get
        End Property
    End Class

    Public Class XLSheet
        Friend ReadOnly Cells As New Dictionary(Of Long, XLCell)
        Public Property Name As String
        Public Property DefaultColumnWidth As Integer = -1
        Public ReadOnly Property Book As C1XLBook
        Public ReadOnly Property Rows As New XLRowCollection
        Public ReadOnly Property Columns As New XLColumnCollection
        Public ReadOnly Property MergedCells As New XLCellRangeCollection

        Friend Sub New(ByVal book As C1XLBook, ByVal name As String)
            Me.Book = book : Me.Name = name
        End Sub

        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal col As Integer) As XLCell
            Get
                Dim r = Rows(row), c = Columns(col)
                Dim key As Long = CLng(row) << 16 Or col
                If Not Cells.ContainsKey(key) Then Cells(key) = New XLCell
                Return Cells(key)
            End Get
        End Property
    End Class
End Namespace
