' Stand-in for ComponentOne's C1.Win.C1Command (toolbars, docks, docking tabs, out-bar), written from the program's calls.

Namespace C1.Win.C1Command

    Public Enum BorderStyleEnum
        None
        Flat
        Raised
    End Enum

    Public Enum ButtonLayoutEnum
        TextBelow
        TextOnRight
    End Enum

    Public Enum TabSizeModeEnum
        Normal
        Fit
        Fixed
    End Enum

    Public Enum TabStyleEnum
        [Default]
        Rounded
        Sloping
        Office
    End Enum

    Public Class ToolBarBorder
        Public Property Style As BorderStyleEnum
    End Class

    Public Class C1ToolBar
        Inherits Panel

        Private ReadOnly _strip As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden, .Dock = DockStyle.None, .AutoSize = True}
        Private _horizontal As Boolean = True
        Private _lookVert As ButtonLookFlags
        Public ReadOnly Property CommandLinks As C1CommandLinks
        Public ReadOnly Property Border As New ToolBarBorder
        Public Property CommandHolder As C1CommandHolder
        Public Property Movable As Boolean = True
        Public Property MinButtonSize As Integer
        Public Property ButtonLayoutVert As ButtonLayoutEnum
        Public Property ForeHiColor As Color

        Public Sub New()
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
            CommandLinks = New C1CommandLinks(_strip.Items, True)
            Controls.Add(_strip)
        End Sub

        Public Property Horizontal As Boolean
            Get
                Return _horizontal
            End Get
            Set(value As Boolean)
                _horizontal = value
                _strip.LayoutStyle = If(value, ToolStripLayoutStyle.HorizontalStackWithOverflow, ToolStripLayoutStyle.VerticalStackWithOverflow)
                CommandLinks.DefaultLook = If(value, ButtonLookFlags.Default, _lookVert)
                CommandLinks.Rebuild()
            End Set
        End Property

        Public Property ButtonLookVert As ButtonLookFlags
            Get
                Return _lookVert
            End Get
            Set(value As ButtonLookFlags)
                _lookVert = value
                Horizontal = _horizontal
            End Set
        End Property

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If e.Control IsNot _strip AndAlso CommandLinks.Any(Function(l) TypeOf l.Command Is C1CommandControl AndAlso DirectCast(l.Command, C1CommandControl).Control Is e.Control) Then CommandLinks.Rebuild()
        End Sub

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            _strip.BackColor = BackColor
        End Sub

        Protected Overrides Sub OnForeColorChanged(e As EventArgs)
            MyBase.OnForeColorChanged(e)
            _strip.ForeColor = ForeColor
        End Sub
    End Class

    Public Class C1CommandDock
        Inherits Panel
        Implements ISupportInitialize

        Public Property Id As Integer

        Public Sub New()
            Dock = DockStyle.Top
            AutoSize = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1DockingTab
        Inherits TabControl
        Implements ISupportInitialize

        Public Property TabsSpacing As Integer
        Public Property ShowCaption As Boolean
        Public Property TabStyle As TabStyleEnum
        Public Property CanAutoHide As Boolean
        Public Property CanMoveTabs As Boolean
        Public Property CanCloseTabs As Boolean
        Public Property TabSizeMode As TabSizeModeEnum
        Public Property SelectedTabBold As Boolean
        Public Property BorderStyle As BorderStyle
        Public Property TabAreaBackColor As Color
        Public Property Animate As Boolean
        Public Property ShowSingleTab As Boolean = True

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1DockingTabPage
        Inherits TabPage

        Private _tabVisible As Boolean = True
        Private _owner As TabControl
        Private _index As Integer
        Public Property TabBackColor As Color
        Public Property TabBackColorSelected As Color

        Public Property TabVisible As Boolean
            Get
                Return _tabVisible
            End Get
            Set(value As Boolean)
                If value = _tabVisible Then Return
                _tabVisible = value
                If Not value Then
                    _owner = TryCast(Parent, TabControl)
                    If _owner Is Nothing Then Return
                    _index = _owner.TabPages.IndexOf(Me)
                    _owner.TabPages.Remove(Me)
                ElseIf _owner IsNot Nothing Then
                    _owner.TabPages.Insert(Math.Min(_index, _owner.TabPages.Count), Me)
                End If
            End Set
        End Property
    End Class

    Public Class C1OutPage
        Inherits Panel

        Friend ReadOnly Header As New Button With {.FlatStyle = FlatStyle.Flat}
    End Class

    Public Class C1OutBar
        Inherits Panel
        Implements ISupportInitialize

        Private _selected As Integer = -1
        Public Property Animate As Boolean
        Public Property LookAndFeel As LookAndFeelEnum

        Private ReadOnly Property Pages As List(Of C1OutPage)
            Get
                Return Controls.OfType(Of C1OutPage)().ToList()
            End Get
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return _selected
            End Get
            Set(value As Integer)
                _selected = value
                PerformLayout()
            End Set
        End Property

        Public Property SelectedPage As C1OutPage
            Get
                Dim p = Pages
                Return If(_selected >= 0 AndAlso _selected < p.Count, p(_selected), Nothing)
            End Get
            Set(value As C1OutPage)
                SelectedIndex = Pages.IndexOf(value)
            End Set
        End Property

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            Dim p = TryCast(e.Control, C1OutPage)
            If p Is Nothing Then Return
            AddHandler p.Header.Click, Sub() SelectedPage = p
            Controls.Add(p.Header)
            If _selected < 0 Then _selected = 0
        End Sub

        Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            Dim p = TryCast(e.Control, C1OutPage)
            If p IsNot Nothing Then Controls.Remove(p.Header)
        End Sub

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim p = Pages, h = 24, w = ClientSize.Width
            Dim top = 0, bottom = ClientSize.Height - (p.Count - 1 - _selected) * h
            For i = 0 To p.Count - 1
                p(i).Header.Text = If(p(i).Text <> "", p(i).Text, p(i).Name)
                If i <= _selected Then
                    p(i).Header.SetBounds(0, top, w, h) : top += h
                Else
                    p(i).Header.SetBounds(0, bottom + (i - _selected - 1) * h, w, h)
                End If
                p(i).Visible = (i = _selected)
            Next
            If _selected >= 0 AndAlso _selected < p.Count Then p(_selected).SetBounds(0, top, w, Math.Max(0, bottom - top))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
