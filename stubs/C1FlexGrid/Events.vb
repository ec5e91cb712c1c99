' Stand-in for ComponentOne's C1FlexGrid (event arguments), written from the program's calls.
Namespace C1.Win.C1FlexGrid
    Public Delegate Sub RowColEventHandler(sender As Object, e As RowColEventArgs)
    Public Delegate Sub RangeEventHandler(sender As Object, e As RangeEventArgs)
    Public Delegate Sub ValidateEditEventHandler(sender As Object, e As ValidateEditEventArgs)
    Public Delegate Sub OwnerDrawCellEventHandler(sender As Object, e As OwnerDrawCellEventArgs)
    Public Delegate Sub BeforeMouseDownEventHandler(sender As Object, e As BeforeMouseDownEventArgs)

    Public Class RowColEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Property Cancel As Boolean
        Public Sub New(row As Integer, col As Integer)
            Me.Row = row : Me.Col = col
        End Sub
    End Class

    Public Class ValidateEditEventArgs
        Inherits RowColEventArgs
        Public Sub New(row As Integer, col As Integer)
            MyBase.New(row, col)
        End Sub
    End Class

    Public Class RangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property OldRange As CellRange
        Public ReadOnly Property NewRange As CellRange
        Public Property Cancel As Boolean
        Public Sub New(oldRange As CellRange, newRange As CellRange)
            Me.OldRange = oldRange : Me.NewRange = newRange
        End Sub
    End Class

    Public Class BeforeMouseDownEventArgs
        Inherits EventArgs
        Public ReadOnly Property X As Integer
        Public ReadOnly Property Y As Integer
        Public Sub New(x As Integer, y As Integer)
            Me.X = x : Me.Y = y
        End Sub
    End Class

    Public Class DragRowColEventArgs
        Inherits EventArgs
    End Class

    Public Class OwnerDrawCellEventArgs
        Inherits EventArgs
        Private ReadOnly _grid As C1FlexGridBase
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public ReadOnly Property Bounds As Rectangle
        Public Property Style As CellStyle
        Friend Text As String, Image As Image
        Public Property Handled As Boolean
        Friend Sub New(grid As C1FlexGridBase, g As Graphics, row As Integer, col As Integer, bounds As Rectangle, style As CellStyle, text As String, image As Image)
            _grid = grid : Graphics = g : Me.Row = row : Me.Col = col : Me.Bounds = bounds
            Me.Style = style : Me.Text = text : Me.Image = image
        End Sub
        Public Sub DrawCell(Optional flags As DrawCellFlags = DrawCellFlags.All)
            _grid.PaintCell(Graphics, Row, Col, Bounds, Style, Text, Image, flags)
        End Sub
    End Class
End Namespace
