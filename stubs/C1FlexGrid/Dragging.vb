' Stand-in for ComponentOne's C1FlexGrid: the column-drag event MainForm handles (this stand-in has no column dragging).
Namespace C1.Win.C1FlexGrid
    Public Delegate Sub DragRowColEventHandler(sender As Object, e As DragRowColEventArgs)

    Partial Public Class C1FlexGridBase
        Public Event AfterDragColumn As DragRowColEventHandler
    End Class
End Namespace
