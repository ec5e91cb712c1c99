' Stand-in for ComponentOne's C1FlexGrid (cell styles), written from the program's calls.
Imports System.Drawing.Printing

Namespace C1.Win.C1FlexGrid
    Public Class CellBorder
        Public Property Direction As BorderDirEnum
        Public Property Color As Color = SystemColors.ControlDark
        Public Property Style As BorderStyleEnum = BorderStyleEnum.Flat
        Public Property Width As Integer = 1
    End Class

    Public Class CellStyle
        Friend _name As String
        Friend _back As Color?, _fore As Color?, _font As Font, _align As TextAlignEnum?
        Friend _imgAlign As ImageAlignEnum?, _display As DisplayEnum?, _format As String, _combo As String
        Friend _border As CellBorder, _margins As Margins, _spacing As Integer?

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property
        Public Property BackColor As Color
            Get
                Return If(_back, Color.Empty)
            End Get
            Set(v As Color)
                _back = v
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return If(_fore, Color.Empty)
            End Get
            Set(v As Color)
                _fore = v
            End Set
        End Property
        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(v As Font)
                _font = v
            End Set
        End Property
        Public Property TextAlign As TextAlignEnum
            Get
                Return If(_align, TextAlignEnum.GeneralCenter)
            End Get
            Set(v As TextAlignEnum)
                _align = v
            End Set
        End Property
        Public Property ImageAlign As ImageAlignEnum
            Get
                Return If(_imgAlign, ImageAlignEnum.LeftCenter)
            End Get
            Set(v As ImageAlignEnum)
                _imgAlign = v
            End Set
        End Property
        Public Property Display As DisplayEnum
            Get
                Return If(_display, DisplayEnum.TextOnly)
            End Get
            Set(v As DisplayEnum)
                _display = v
            End Set
        End Property
        Public Property Format As String
            Get
                Return _format
            End Get
            Set(v As String)
                _format = v
            End Set
        End Property
        Public Property ComboList As String
            Get
                Return _combo
            End Get
            Set(v As String)
                _combo = v
            End Set
        End Property
        Public Property ImageSpacing As Integer
            Get
                Return If(_spacing, 2)
            End Get
            Set(v As Integer)
                _spacing = v
            End Set
        End Property
        Public ReadOnly Property Border As CellBorder
            Get
                If _border Is Nothing Then _border = New CellBorder
                Return _border
            End Get
        End Property
        Public Property Margins As Margins
            Get
                If _margins Is Nothing Then _margins = New Margins(1, 1, 1, 1)
                Return _margins
            End Get
            Set(v As Margins)
                _margins = v
            End Set
        End Property
        Public Property UserData As Object

        Friend Sub MergeFrom(s As CellStyle)
            If s Is Nothing Then Return
            If s._back.HasValue Then _back = s._back
            If s._fore.HasValue Then _fore = s._fore
            If s._font IsNot Nothing Then _font = s._font
            If s._align.HasValue Then _align = s._align
            If s._imgAlign.HasValue Then _imgAlign = s._imgAlign
            If s._display.HasValue Then _display = s._display
            If s._format IsNot Nothing Then _format = s._format
            If s._combo IsNot Nothing Then _combo = s._combo
            If s._spacing.HasValue Then _spacing = s._spacing
            If s._border IsNot Nothing Then
                _border = New CellBorder With {.Color = s._border.Color, .Direction = s._border.Direction, .Style = s._border.Style, .Width = s._border.Width}
            End If
            If s._margins IsNot Nothing Then _margins = CType(s._margins.Clone(), Margins)
        End Sub
    End Class

    Public Class CellStyleCollection
        Implements IEnumerable
        Private ReadOnly _list As New List(Of CellStyle)
        Private ReadOnly _grid As C1FlexGridBase

        Friend Sub New(grid As C1FlexGridBase)
            _grid = grid
            Clear()
        End Sub

        Public Sub Clear()
            _list.Clear()
            For Each n In New String() {"Normal", "Alternate", "Fixed", "Highlight", "EmptyArea"}
                _list.Add(New CellStyle With {._name = n})
            Next
            Normal.BackColor = SystemColors.Window
            Normal.ForeColor = SystemColors.WindowText
            Fixed.BackColor = SystemColors.Control
            Fixed.ForeColor = SystemColors.ControlText
            Highlight.BackColor = SystemColors.Highlight
            Highlight.ForeColor = SystemColors.HighlightText
            EmptyArea.BackColor = SystemColors.AppWorkspace
            If _grid IsNot Nothing Then _grid.Invalidate()
        End Sub

        Default Public ReadOnly Property Item(key As Object) As CellStyle
            Get
                If TypeOf key Is String Then
                    Return _list.Find(Function(s) String.Equals(s._name, CStr(key), StringComparison.OrdinalIgnoreCase))
                End If
                Return _list(CInt(key))
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Public ReadOnly Property Normal As CellStyle
            Get
                Return _list(0)
            End Get
        End Property
        Public ReadOnly Property Alternate As CellStyle
            Get
                Return Item("Alternate")
            End Get
        End Property
        Friend ReadOnly Property Fixed As CellStyle
            Get
                Return Item("Fixed")
            End Get
        End Property
        Friend ReadOnly Property Highlight As CellStyle
            Get
                Return Item("Highlight")
            End Get
        End Property
        Public ReadOnly Property EmptyArea As CellStyle
            Get
                Return Item("EmptyArea")
            End Get
        End Property

        Public Function Add(name As String, Optional basedOn As CellStyle = Nothing) As CellStyle
            Dim s = Item(name)
            If s Is Nothing Then
                s = New CellStyle With {._name = name}
                _list.Add(s)
            End If
            If basedOn IsNot Nothing AndAlso basedOn IsNot s Then s.MergeFrom(basedOn)
            Return s
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class
End Namespace
