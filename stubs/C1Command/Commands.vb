' Stand-in for ComponentOne's C1.Win.C1Command (commands, links, menus, holder), written from the program's calls.

Namespace C1.Win.C1Command

    <Flags>
    Public Enum ButtonLookFlags
        [Default] = 0
        Text = 1
        Image = 2
        TextAndImage = 3
    End Enum

    Public Enum LookAndFeelEnum
        Classic
        Standard
        Office
        System
    End Enum

    Public Class ClickEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub ClickEventHandler(sender As Object, e As ClickEventArgs)

    Public Class C1Command
        Inherits Component

        Public Event Click As ClickEventHandler
        Friend ReadOnly Links As New List(Of C1CommandLink)
        Private _text As String = ""
        Private _image As Image
        Private _icon As Icon
        Private _enabled As Boolean = True
        Private _visible As Boolean = True
        Private _checked As Boolean

        Public Property Name As String
        Public Property CheckAutoToggle As Boolean

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value : Changed()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value : Changed()
            End Set
        End Property

        Public Property Icon As Icon
            Get
                Return _icon
            End Get
            Set(value As Icon)
                _icon = value : Changed()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value : Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value : Changed()
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                _checked = value : Changed()
            End Set
        End Property

        Friend ReadOnly Property ShownImage As Image
            Get
                If _image Is Nothing AndAlso _icon IsNot Nothing Then _image = _icon.ToBitmap()
                Return _image
            End Get
        End Property

        Friend Sub Changed()
            For Each l In Links.ToArray()
                l.Refresh()
            Next
        End Sub

        Friend Sub Relink()
            For Each l In Links.ToArray()
                If l.Owner IsNot Nothing Then l.Owner.Rebuild()
            Next
        End Sub

        Friend Sub Invoke(e As ClickEventArgs)
            If Not _enabled Then Return
            If CheckAutoToggle Then Checked = Not Checked
            RaiseEvent Click(Me, e)
        End Sub

        Friend Overridable Function CreateItem(onToolBar As Boolean) As ToolStripItem
            If onToolBar Then Return New ToolStripButton()
            Return New ToolStripMenuItem()
        End Function

        ' An item for a menu strip of the program's own: a click runs the command, and the item shows its state.
        Public Function CreateMenuItem() As ToolStripMenuItem
            Dim link As New C1CommandLink With {.Command = Me}
            link.Item = CreateItem(False)
            AddHandler link.Item.Click, AddressOf link.OnItemClick
            link.Refresh()
            Return DirectCast(link.Item, ToolStripMenuItem)
        End Function
    End Class

    Public Class C1CommandMenu
        Inherits C1Command

        Friend ReadOnly DropDown As ToolStripDropDownMenu
        Public ReadOnly Property CommandLinks As C1CommandLinks
        Public Property HideNonRecentLinks As Boolean = True
        Public Property ShowToolTips As Boolean

        Public Sub New()
            DropDown = NewDropDown()
            CommandLinks = New C1CommandLinks(DropDown.Items, False)
            AddHandler DropDown.Opening, Sub(s, e) e.Cancel = Not Enabled
        End Sub

        Friend Overridable Function NewDropDown() As ToolStripDropDownMenu
            Return New ToolStripDropDownMenu()
        End Function

        Public Property Font As Font
            Get
                Return DropDown.Font
            End Get
            Set(value As Font)
                DropDown.Font = value
            End Set
        End Property

        Friend Overrides Function CreateItem(onToolBar As Boolean) As ToolStripItem
            If onToolBar Then Return New ToolStripDropDownButton() With {.DropDown = DropDown}
            Return New ToolStripMenuItem() With {.DropDown = DropDown}
        End Function
    End Class

    Public Class C1ContextMenu
        Inherits C1CommandMenu

        Friend Overrides Function NewDropDown() As ToolStripDropDownMenu
            Return New ContextMenuStrip()
        End Function
    End Class

    Public Class C1CommandControl
        Inherits C1Command

        Private _control As Control
        Private _host As ToolStripControlHost

        Public Property Control As Control
            Get
                Return _control
            End Get
            Set(value As Control)
                _control = value : _host = Nothing : Relink()
            End Set
        End Property

        Friend Overrides Function CreateItem(onToolBar As Boolean) As ToolStripItem
            If _control Is Nothing Then Return MyBase.CreateItem(onToolBar)
            If _host Is Nothing Then _host = New ToolStripControlHost(_control)
            Return _host
        End Function
    End Class

    Public Class C1CommandLink
        Inherits Component

        Public Event Click As ClickEventHandler
        Friend Owner As C1CommandLinks
        Friend Item As ToolStripItem
        Friend Separator As ToolStripItem
        Private _command As C1Command
        Private _text As String
        Private _sortOrder As Integer
        Private _delimiter As Boolean
        Private _look As ButtonLookFlags
        Private _default As Boolean

        Public Property OwnerDraw As Boolean

        Public Property Command As C1Command
            Get
                Return _command
            End Get
            Set(value As C1Command)
                If _command IsNot Nothing Then _command.Links.Remove(Me)
                _command = value
                If value IsNot Nothing Then value.Links.Add(Me)
                Relayout()
            End Set
        End Property

        Public Property Text As String
            Get
                Return If(_text, If(_command Is Nothing, "", _command.Text))
            End Get
            Set(value As String)
                _text = value : Refresh()
            End Set
        End Property

        Public Property SortOrder As Integer
            Get
                Return _sortOrder
            End Get
            Set(value As Integer)
                _sortOrder = value : Relayout()
            End Set
        End Property

        Public Property Delimiter As Boolean
            Get
                Return _delimiter
            End Get
            Set(value As Boolean)
                _delimiter = value : Relayout()
            End Set
        End Property

        Public Property ButtonLook As ButtonLookFlags
            Get
                Return _look
            End Get
            Set(value As ButtonLookFlags)
                _look = value : Refresh()
            End Set
        End Property

        Public Property DefaultItem As Boolean
            Get
                Return _default
            End Get
            Set(value As Boolean)
                _default = value : Refresh()
            End Set
        End Property

        Private Sub Relayout()
            If Owner IsNot Nothing Then Owner.Rebuild()
        End Sub

        Friend Sub Refresh()
            If Item Is Nothing OrElse _command Is Nothing Then Return
            Dim c = _command
            Item.Enabled = c.Enabled
            Item.Available = c.Visible
            If Separator IsNot Nothing Then Separator.Available = c.Visible
            If TypeOf Item Is ToolStripControlHost Then Return
            Item.Text = Text
            If Item.Text = "" Then Item.Text = c.Name
            Item.Image = c.ShownImage
            Dim look = If(_look = ButtonLookFlags.Default AndAlso Owner IsNot Nothing, Owner.DefaultLook, _look)
            If Item.Image Is Nothing Then look = ButtonLookFlags.Text
            Item.DisplayStyle = If(look = ButtonLookFlags.Text, ToolStripItemDisplayStyle.Text,
                If(look = ButtonLookFlags.Image, ToolStripItemDisplayStyle.Image, ToolStripItemDisplayStyle.ImageAndText))
            If TypeOf Item Is ToolStripMenuItem Then DirectCast(Item, ToolStripMenuItem).Checked = c.Checked
            If TypeOf Item Is ToolStripButton Then DirectCast(Item, ToolStripButton).Checked = c.Checked
            If _default Then Item.Font = New Font(Item.Font, FontStyle.Bold)
        End Sub

        Friend Sub OnItemClick(sender As Object, e As EventArgs)
            Dim a As New ClickEventArgs()
            RaiseEvent Click(Me, a)
            If _command IsNot Nothing Then _command.Invoke(a)
        End Sub
    End Class

    Public Class C1CommandLinks
        Inherits Collection(Of C1CommandLink)

        Private ReadOnly _items As ToolStripItemCollection
        Private ReadOnly _onToolBar As Boolean
        Friend DefaultLook As ButtonLookFlags

        Friend Sub New(items As ToolStripItemCollection, onToolBar As Boolean)
            _items = items
            _onToolBar = onToolBar
        End Sub

        Public Sub AddRange(links As C1CommandLink())
            For Each l In links
                Add(l)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As C1CommandLink)
            MyBase.InsertItem(index, item)
            item.Owner = Me
            Rebuild()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Owner = Nothing
            MyBase.RemoveItem(index)
            Rebuild()
        End Sub

        Friend Sub Rebuild()
            _items.Clear()
            For Each l In Me.OrderBy(Function(x) x.SortOrder)
                l.Item = Nothing
                l.Separator = Nothing
                If l.Command Is Nothing Then Continue For
                If l.Delimiter AndAlso _items.Count > 0 Then
                    l.Separator = New ToolStripSeparator()
                    _items.Add(l.Separator)
                End If
                l.Item = l.Command.CreateItem(_onToolBar)
                RemoveHandler l.Item.Click, AddressOf l.OnItemClick
                AddHandler l.Item.Click, AddressOf l.OnItemClick
                _items.Add(l.Item)
                l.Refresh()
            Next
        End Sub
    End Class

    Public Class CommandCollection
        Inherits Collection(Of C1Command)

        Protected Overrides Sub InsertItem(index As Integer, item As C1Command)
            If Not Contains(item) Then MyBase.InsertItem(index, item)
        End Sub

        Public Shadows Function Add(item As C1Command) As Integer
            MyBase.Add(item)
            Return IndexOf(item)
        End Function
    End Class

    Public Class C1CommandHolder
        Inherits Component
        Implements ISupportInitialize

        Public ReadOnly Property Commands As New CommandCollection
        Public Property Owner As Form
        Public Property LookAndFeel As LookAndFeelEnum

        Public Sub SetC1ContextMenu(control As Control, menu As C1ContextMenu)
            control.ContextMenuStrip = If(menu Is Nothing, Nothing, DirectCast(menu.DropDown, ContextMenuStrip))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
