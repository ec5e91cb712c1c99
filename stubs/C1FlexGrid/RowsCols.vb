' Stand-in for ComponentOne's C1FlexGrid (rows, columns, ranges), written from the program's calls.
Namespace C1.Win.C1FlexGrid
    Friend Class Cell
        Public Data, UserData As Object
        Public Style As CellStyle
        Public Image As Image
        Public Check As CheckEnum
    End Class

    Public MustInherit Class RowCol
        Friend _grid As C1FlexGridBase
        Friend _index As Integer
        Friend _visible As Boolean = True
        Friend _style As CellStyle
        Friend _size As Integer = -1
        Private _merge As Boolean

        Public ReadOnly Property Index As Integer
            Get
                Return _index
            End Get
        End Property
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(v As Boolean)
                _visible = v
                _grid.Changed()
            End Set
        End Property
        Public Property AllowMerging As Boolean
            Get
                Return _merge
            End Get
            Set(v As Boolean)
                _merge = v
                _grid.Changed()
            End Set
        End Property
        Public Property AllowEditing As Boolean = True
        Public Property UserData As Object
        Public Property DataType As Type
        Public Property Style As CellStyle
            Get
                Return _style
            End Get
            Set(v As CellStyle)
                _style = v
                _grid.Changed()
            End Set
        End Property
        Public ReadOnly Property StyleNew As CellStyle
            Get
                _style = C1FlexGridBase.PrivateStyle(_style)
                _grid.Changed()
                Return _style
            End Get
        End Property
        Public Property TextAlign As TextAlignEnum
            Get
                Return If(_style Is Nothing, TextAlignEnum.GeneralCenter, _style.TextAlign)
            End Get
            Set(v As TextAlignEnum)
                StyleNew.TextAlign = v
            End Set
        End Property
        Public Property ImageAlign As ImageAlignEnum
            Get
                Return If(_style Is Nothing, ImageAlignEnum.LeftCenter, _style.ImageAlign)
            End Get
            Set(v As ImageAlignEnum)
                StyleNew.ImageAlign = v
            End Set
        End Property
    End Class

    Public Class Node
        Private ReadOnly _row As Row
        Friend Sub New(r As Row)
            _row = r
        End Sub
        Public Property Level As Integer
            Get
                Return _row._level
            End Get
            Set(v As Integer)
                _row._level = v
                _row._grid.Changed()
            End Set
        End Property
        Public Property Collapsed As Boolean
            Get
                Return _row._collapsed
            End Get
            Set(v As Boolean)
                _row._collapsed = v
                _row._grid.Changed()
            End Set
        End Property
        Public Property Expanded As Boolean
            Get
                Return Not Collapsed
            End Get
            Set(v As Boolean)
                Collapsed = Not v
            End Set
        End Property
    End Class

    Public Class Row
        Inherits RowCol
        Friend ReadOnly _cells As New Dictionary(Of Column, Cell)
        Friend _level As Integer, _collapsed, _isNode, _selected, _treeHidden As Boolean

        Friend Sub New(grid As C1FlexGridBase)
            _grid = grid
        End Sub

        Default Public Property Item(col As Object) As Object
            Get
                Dim c = _grid.ColIndex(col)
                Return If(c < 0, Nothing, _grid.GetData(_index, c))
            End Get
            Set(v As Object)
                Dim c = _grid.ColIndex(col)
                If c >= 0 Then _grid.SetData(_index, c, v)
            End Set
        End Property
        Public Property Height As Integer
            Get
                Return If(_size < 0, _grid.Rows.DefaultSize, _size)
            End Get
            Set(v As Integer)
                _size = v
                _grid.Changed()
            End Set
        End Property
        Public Property IsNode As Boolean
            Get
                Return _isNode
            End Get
            Set(v As Boolean)
                _isNode = v
                _grid.Changed()
            End Set
        End Property
        Public ReadOnly Property Node As Node
            Get
                Return New Node(Me)
            End Get
        End Property
        Public Property Selected As Boolean
            Get
                Return _selected
            End Get
            Set(v As Boolean)
                _selected = v
                _grid.Changed()
            End Set
        End Property
        Public Property ImageAndText As Boolean = True
    End Class

    Public Class Column
        Inherits RowCol
        Private _name As String
        Friend Sub New(grid As C1FlexGridBase)
            _grid = grid
        End Sub
        Default Public Property Item(row As Integer) As Object
            Get
                Return _grid.GetData(row, _index)
            End Get
            Set(v As Object)
                _grid.SetData(row, _index, v)
            End Set
        End Property
        Public Property Name As String
            Get
                Return _name
            End Get
            Set(v As String)
                _name = v
            End Set
        End Property
        Public Property Caption As String
            Get
                Return If(_grid.Rows.Fixed > 0, CStr(_grid.GetDataDisplay(0, _index)), "")
            End Get
            Set(v As String)
                If _grid.Rows.Fixed > 0 Then _grid.SetData(0, _index, v)
            End Set
        End Property
        Public Property Width As Integer
            Get
                Return If(_size < 0, _grid.Cols.DefaultSize, _size)
            End Get
            Set(v As Integer)
                _size = v
                _grid.Changed()
            End Set
        End Property
        Public Property ComboList As String
        Public Property DataMap As IDictionary
    End Class

    Public MustInherit Class RowColCollection(Of T As RowCol)
        Implements IEnumerable
        Friend ReadOnly _list As New List(Of T)
        Friend ReadOnly _grid As C1FlexGridBase
        Private _fixed As Integer

        Friend Sub New(grid As C1FlexGridBase)
            _grid = grid
        End Sub
        Friend MustOverride Function Create() As T
        Public Property DefaultSize As Integer
        Public Property MinSize As Integer

        Public Property Count As Integer
            Get
                Return _list.Count
            End Get
            Set(v As Integer)
                While _list.Count > v
                    _list.RemoveAt(_list.Count - 1)
                End While
                While _list.Count < v
                    _list.Add(Create())
                End While
                If _fixed > v Then _fixed = v
                Renumber()
            End Set
        End Property
        Public Property Fixed As Integer
            Get
                Return _fixed
            End Get
            Set(v As Integer)
                If Count < v Then Count = v
                _fixed = v
                _grid.Changed()
            End Set
        End Property
        Public Function Add() As T
            Return Insert(_list.Count)
        End Function
        Public Function Insert(index As Integer) As T
            Dim item = Create()
            _list.Insert(index, item)
            Renumber()
            Return item
        End Function
        Public Function Remove(index As Integer) As T
            Dim item = _list(index)
            _list.RemoveAt(index)
            Renumber()
            Return item
        End Function
        Public Function Remove(item As T) As T
            Return Remove(item._index)
        End Function
        Friend Sub Renumber()
            For i = 0 To _list.Count - 1
                _list(i)._index = i
            Next
            _grid.Shape()
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class RowCollection
        Inherits RowColCollection(Of Row)
        Friend Sub New(grid As C1FlexGridBase)
            MyBase.New(grid)
            DefaultSize = 18
        End Sub
        Friend Overrides Function Create() As Row
            Return New Row(_grid)
        End Function
        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                Return _list(index)
            End Get
        End Property
        Public ReadOnly Property Selected As List(Of Row)
            Get
                If _grid.SelectionMode = SelectionModeEnum.ListBox Then Return _list.FindAll(Function(r) r._selected)
                Dim s = _grid.Selection, res As New List(Of Row)
                For i = Math.Max(s.TopRow, Fixed) To s.BottomRow
                    res.Add(_list(i))
                Next
                Return res
            End Get
        End Property
    End Class

    Public Class ColumnCollection
        Inherits RowColCollection(Of Column)
        Friend Sub New(grid As C1FlexGridBase)
            MyBase.New(grid)
            DefaultSize = 75
        End Sub
        Friend Overrides Function Create() As Column
            Return New Column(_grid)
        End Function
        Default Public ReadOnly Property Item(key As Object) As Column
            Get
                If TypeOf key Is String Then
                    Dim i = IndexOf(CStr(key))
                    Return If(i < 0, Nothing, _list(i))
                End If
                Return _list(CInt(key))
            End Get
        End Property
        Public Function IndexOf(name As String) As Integer
            Return _list.FindIndex(Function(c) String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function
        Public Function Contains(name As String) As Boolean
            Return IndexOf(name) >= 0
        End Function
    End Class

    Public Class CellRange
        Public r1, c1, r2, c2 As Integer
        Private ReadOnly _grid As C1FlexGridBase

        Friend Sub New(grid As C1FlexGridBase, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            _grid = grid
            r1 = row1 : c1 = col1 : r2 = row2 : c2 = col2
        End Sub
        Public ReadOnly Property TopRow As Integer
            Get
                Return Math.Min(r1, r2)
            End Get
        End Property
        Public ReadOnly Property BottomRow As Integer
            Get
                Return Math.Max(r1, r2)
            End Get
        End Property
        Friend ReadOnly Property LeftCol As Integer
            Get
                Return Math.Min(c1, c2)
            End Get
        End Property
        Friend ReadOnly Property RightCol As Integer
            Get
                Return Math.Max(c1, c2)
            End Get
        End Property
        Friend Function Contains(r As Integer, c As Integer) As Boolean
            Return r >= TopRow AndAlso r <= BottomRow AndAlso c >= LeftCol AndAlso c <= RightCol
        End Function
        Private Sub ForEachCell(action As Action(Of Cell))
            For r = TopRow To BottomRow
                For c = LeftCol To RightCol
                    action(_grid.CellAt(r, c, True))
                Next
            Next
            _grid.Changed()
        End Sub
        Private ReadOnly Property First As Cell
            Get
                Return _grid.CellAt(r1, c1, False)
            End Get
        End Property

        Public Property Data As Object
            Get
                Return _grid.GetData(r1, c1)
            End Get
            Set(v As Object)
                For r = TopRow To BottomRow
                    For c = LeftCol To RightCol
                        _grid.SetData(r, c, v)
                    Next
                Next
            End Set
        End Property
        Public ReadOnly Property DataDisplay As String
            Get
                Return _grid.GetDataDisplay(r1, c1)
            End Get
        End Property
        Public Property UserData As Object
            Get
                Return If(First Is Nothing, Nothing, First.UserData)
            End Get
            Set(v As Object)
                ForEachCell(Sub(x) x.UserData = v)
            End Set
        End Property
        Public Property Style As CellStyle
            Get
                Return If(First Is Nothing, Nothing, First.Style)
            End Get
            Set(v As CellStyle)
                ForEachCell(Sub(x) x.Style = v)
            End Set
        End Property
        Public ReadOnly Property StyleNew As CellStyle
            Get
                Dim s = C1FlexGridBase.PrivateStyle(Style)
                Style = s
                Return s
            End Get
        End Property
        Public ReadOnly Property StyleDisplay As CellStyle
            Get
                Return _grid.GetDisplayStyle(r1, c1)
            End Get
        End Property
        Public Property Image As Image
            Get
                Return If(First Is Nothing, Nothing, First.Image)
            End Get
            Set(v As Image)
                ForEachCell(Sub(x) x.Image = v)
            End Set
        End Property
        Public Property Checkbox As CheckEnum
            Get
                Return If(First Is Nothing, CheckEnum.None, First.Check)
            End Get
            Set(v As CheckEnum)
                ForEachCell(Sub(x) x.Check = v)
            End Set
        End Property
        Public Sub Clear(flags As ClearFlags)
            _grid.Clear(flags, Me)
        End Sub
    End Class

    Public Class GridTree
        Private ReadOnly _grid As C1FlexGridBase
        Private _column As Integer = -1
        Private _style As TreeStyleFlags = TreeStyleFlags.Complete
        Friend Sub New(grid As C1FlexGridBase)
            _grid = grid
        End Sub
        Public Property Column As Integer
            Get
                Return _column
            End Get
            Set(v As Integer)
                _column = v
                _grid.Changed()
            End Set
        End Property
        Public Property Style As TreeStyleFlags
            Get
                Return _style
            End Get
            Set(v As TreeStyleFlags)
                _style = v
                _grid.Changed()
            End Set
        End Property
        Public Property Indent As Integer = 16
        Public Property LineColor As Color = Color.DarkGray
        Public Property LineStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Dot
    End Class

    Public Class HitTestInfo
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property Type As HitTestTypeEnum
        Friend Sub New(r As Integer, c As Integer, t As HitTestTypeEnum)
            Row = r : Column = c : Type = t
        End Sub
    End Class
End Namespace
