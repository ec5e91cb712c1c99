' Plain stand-in for ComponentOne's C1PrintDocument render objects, tables and styles, written from the program's calls.
Namespace C1.C1PrintDocument

    Public Enum AlignHorzEnum
        Left = 0
        Right = 1
        Center = 2
        Near
        Far
    End Enum

    Public Enum AlignVertEnum
        Top = 0
        Bottom = 1
        Center = 2
        Near
        Far
    End Enum

    Public Enum AlignInParentHorzEnum
        Left = 0
        Right = 1
        Center = 2
        Stretch = 3
    End Enum

    Public Enum ImageAlignHorzEnum
        Center
    End Enum

    Public Enum ImageAlignVertEnum
        Center
    End Enum

    Public Enum UnitTypeEnum
        Pixel
        InHs
        Twips
        Mm
        Inch
    End Enum

    Public Class LineDef
        Public Property Empty As Boolean
        Public Property Color As Color = Color.Gray
        Public Property Width As Double = 1
        Public Sub New()
        End Sub
        Public Sub New(color As Color, width As Double)
            Me.Color = color : Me.Width = width
        End Sub
    End Class

    Public Class DocBorders
        Public Property Left As New LineDef
        Public Property Top As New LineDef
        Public Property Right As New LineDef
        Public Property Bottom As New LineDef
        Public WriteOnly Property All As LineDef
            Set(value As LineDef)
                Left = value : Top = value : Right = value : Bottom = value
            End Set
        End Property
    End Class

    Public Class DocPadding
        Public Property Right As Double
    End Class

    Public Class ImageAlignDef
        Public Property StretchHorz As Boolean
        Public Property StretchVert As Boolean
        Public Property AlignHorz As ImageAlignHorzEnum
        Public Property AlignVert As ImageAlignVertEnum
    End Class

    Public Class DocStyle
        Friend AH As AlignHorzEnum?, AV As AlignVertEnum?
        Public Property Font As Font
        Public Property Borders As New DocBorders
        Public Property BorderTableVert As New LineDef
        Public Property BorderTableHorz As New LineDef
        Public Property AlignChildrenHorz As AlignHorzEnum
        Public Property AlignInParentHorz As AlignInParentHorzEnum
        Public ReadOnly Property ImageAlign As New ImageAlignDef
        Public ReadOnly Property Padding As New DocPadding
        Public Property TextAlignHorz As AlignHorzEnum
            Get
                Return AH.GetValueOrDefault()
            End Get
            Set(value As AlignHorzEnum)
                AH = value
            End Set
        End Property
        Public Property TextAlignVert As AlignVertEnum
            Get
                Return AV.GetValueOrDefault()
            End Get
            Set(value As AlignVertEnum)
                AV = value
            End Set
        End Property
    End Class

    Public Class MeasureInfo
    End Class

    Public Class RenderObject
        Public ReadOnly Property Style As New DocStyle
    End Class

    Public Class RenderText
        Inherits RenderObject
        Friend Cell As TableCell
        Public Property Text As String = ""
        Public ReadOnly Property FittedAllCharacters As Boolean
            Get
                If Cell Is Nothing Then Return True
                Return Cell.Band.Table.Fits(Cell, Text)
            End Get
        End Property
    End Class

    Public Class RenderImage
        Inherits RenderObject
        Public Property Image As Image
        Public Sub New(doc As C1PrintDocument)
        End Sub
    End Class

    Public Class DocumentElementWithRO
        Private m_ro As RenderObject
        Public Property Height As Double
        Public Property RenderObject As RenderObject
            Get
                Return m_ro
            End Get
            Set(value As RenderObject)
                m_ro = value
            End Set
        End Property
        Public ReadOnly Property RenderText As RenderText
            Get
                If m_ro Is Nothing Then m_ro = New RenderText With {.Cell = TryCast(Me, TableCell)}
                Return TryCast(m_ro, RenderText)
            End Get
        End Property
        Public ReadOnly Property Self As Object
            Get
                Return Me
            End Get
        End Property
    End Class

    Public Class TableCell
        Inherits DocumentElementWithRO
        Friend Band As TableBand, Row As TableRow, Col As Integer
        Public ReadOnly Property StyleTableCell As New DocStyle
        Public Property SpanColumns As Integer = 1
        Public Property SpanRows As Integer = 1
    End Class

    Public Class TableColumn
        Public Property Width As Double
        Public Property WidthStr As String = ""
        Public ReadOnly Property StyleTableCell As New DocStyle
    End Class

    Public Class TableColumnCollection
        Friend ReadOnly List As New List(Of TableColumn)
        Default Public ReadOnly Property Item(index As Integer) As TableColumn
            Get
                If index >= List.Count Then AddSome(index + 1 - List.Count)
                Return List(index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
        Public Sub AddSome(n As Integer)
            For i = 1 To n
                List.Add(New TableColumn)
            Next
        End Sub
        Public WriteOnly Property AllWidths As Object
            Set(value As Object)
                For Each c In List
                    If TypeOf value Is String Then c.WidthStr = value Else c.Width = CDbl(value)
                Next
            End Set
        End Property
    End Class

    Public Class TableRow
        Friend Band As TableBand
        Friend ReadOnly Cells As New Dictionary(Of Integer, TableCell)
        Public ReadOnly Property StyleTableCell As New DocStyle
        Public ReadOnly Property Style As New DocStyle
        Public Property Height As Double
        Public Property HeightStr As String = ""
        Public Property AutoHeight As Boolean
        Public Function Cell(col As Integer) As TableCell
            If Not Cells.ContainsKey(col) Then
                Cells(col) = New TableCell With {.Band = Band, .Row = Me, .Col = col}
                If col >= Band.Table.Columns.Count Then Band.Table.Columns.AddSome(col + 1 - Band.Table.Columns.Count)
            End If
            Return Cells(col)
        End Function
    End Class

    Public Class TableRowCollection
        Friend Band As TableBand
        Friend ReadOnly List As New List(Of TableRow)
        Default Public ReadOnly Property Item(index As Integer) As TableRow
            Get
                If index >= List.Count Then AddSome(index + 1 - List.Count)
                Return List(index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
        Public Sub AddSome(n As Integer)
            For i = 1 To n
                List.Add(New TableRow With {.Band = Band})
            Next
        End Sub
        Public Function Add() As Integer
            AddSome(1)
            Return List.Count - 1
        End Function
    End Class

    Public Class TableBand
        Friend Table As RenderTable
        Public ReadOnly Property Rows As New TableRowCollection
        Public ReadOnly Property StyleTableCell As New DocStyle
        Public ReadOnly Property Style As New DocStyle
        Friend Sub New(t As RenderTable)
            Table = t : Rows.Band = Me
        End Sub
        Public Function Cell(row As Integer, col As Integer) As TableCell
            Return Rows(row).Cell(col)
        End Function
    End Class

    Public Class RenderTable
        Inherits RenderObject
        Implements IDisposable
        Friend Doc As C1PrintDocument
        Public ReadOnly Property Columns As New TableColumnCollection
        Public ReadOnly Property Header As TableBand
        Public ReadOnly Property Body As TableBand
        Public ReadOnly Property StyleTableCell As New DocStyle
        Public Property Width As Double
        Public Property WidthStr As String = ""

        Public Sub New(doc As C1PrintDocument)
            Me.Doc = doc : Header = New TableBand(Me) : Body = New TableBand(Me)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Friend Function CellStyles(c As TableCell) As DocStyle()
            Dim ro = TryCast(c.RenderObject, RenderObject)
            Return {If(ro Is Nothing, Nothing, ro.Style), c.StyleTableCell, c.Row.StyleTableCell, Columns(c.Col).StyleTableCell,
                c.Band.StyleTableCell, StyleTableCell, Style}
        End Function

        ' Column edges in hundredths of an inch: set widths are kept, the rest share what is left.
        Friend Function Edges(avail As Single) As Single()
            Dim tw = If(Width > 0, Math.Min(Doc.ToH(Width), avail), avail), n = Columns.Count, left = tw, free = 0
            Dim w(n - 1) As Single
            For i = 0 To n - 1
                Dim c = Columns(i), s = c.WidthStr.Trim().ToLower()
                w(i) = If(c.Width > 0, Doc.ToH(c.Width), If(s.EndsWith("%"), Val(s) * tw / 100, If(s.EndsWith("pt"), Val(s) * 100 / 72, Doc.ToH(Val(s)))))
                If w(i) <= 0 Then free += 1 Else left -= w(i)
            Next
            Dim x(n) As Single
            Dim sum = 0.0F
            For i = 0 To n - 1
                If w(i) <= 0 Then w(i) = Math.Max(left, tw / 4) / free
                sum += w(i)
            Next
            For i = 0 To n - 1
                x(i + 1) = x(i) + w(i) * If(sum > avail, avail / sum, 1)
            Next
            Return x
        End Function

        Friend Function Fits(c As TableCell, text As String) As Boolean
            Dim x = Edges(Doc.ContentWidth), r = Math.Min(c.Col + Math.Max(c.SpanColumns, 1), Columns.Count)
            Dim f = C1PrintDocument.Pick(CellStyles(c))
            Return Doc.Measure(text, f, 100000).Width <= x(r) - x(c.Col)
        End Function
    End Class

End Namespace
