' Stand-in for ComponentOne's C1.Win.C1Input, written from the program's calls.

Namespace C1.Win.C1Input

    <Flags>
    Public Enum FormatInfoInheritFlags
        None = 0
        FormatType = 1
        CustomFormat = 2
    End Enum

    Public Enum FormatTypeEnum
        DefaultFormat
        CustomFormat
    End Enum

    <Flags>
    Public Enum PreValidationInheritFlags
        None = 0
        ErrorMessage = 1
    End Enum

    <Flags>
    Public Enum PostValidationInheritFlags
        None = 0
        ErrorMessage = 1
    End Enum

    Public Class FormatInfo
        Public Property Inherit As FormatInfoInheritFlags
        Public Property FormatType As FormatTypeEnum
        Public Property CustomFormat As String
    End Class

    Public Class MaskInfo
        Public Property SaveLiterals As Boolean = True
    End Class

    Public Class PreValidation
        Public Property ErrorMessage As String
        Public Property Inherit As PreValidationInheritFlags
    End Class

    Public Class PostValidation
        Public Property ErrorMessage As String
        Public Property Inherit As PostValidationInheritFlags
    End Class

    Public Class FormatEventArgs
        Inherits EventArgs

        Public ReadOnly Property Value As Object
        Public Property Text As String

        Public Sub New(value As Object, text As String)
            Me.Value = value
            Me.Text = text
        End Sub
    End Class

    Public Delegate Sub FormatEventHandler(sender As Object, e As FormatEventArgs)

    Public Class NullableDateTimeEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub NullableDateTimeEventHandler(sender As Object, e As NullableDateTimeEventArgs)

    Public Class DropDownClosedEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub DropDownClosedEventHandler(sender As Object, e As DropDownClosedEventArgs)

    Public Class C1TextBox
        Inherits TextBox
        Implements ISupportInitialize

        Public Event ValueChanged As EventHandler
        Public Event Formatting As FormatEventHandler
        Public Event Formatted As FormatEventHandler
        Private _value As Object = ""
        Private _shownText As String = ""
        Public Property DataType As Type = GetType(String)
        Public Property TextDetached As Boolean
        Public Property MinShortYear As Integer
        Public Property Label As Label
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property EditFormat As New FormatInfo
        Public ReadOnly Property MaskInfo As New MaskInfo
        Public ReadOnly Property PreValidation As New PreValidation
        Public ReadOnly Property PostValidation As New PostValidation

        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                Dim v = Coerce(value)
                Dim changed = Not Object.Equals(v, _value)
                _value = v
                ShowValue()
                If changed Then OnValueChanged(EventArgs.Empty)
            End Set
        End Property

        Public ReadOnly Property ValueIsDbNull As Boolean
            Get
                Return TypeOf _value Is DBNull
            End Get
        End Property

        Public Function ValidateText() As Boolean
            If TextDetached OrElse Text = _shownText Then Return True
            Dim ok As Boolean
            Dim v = Parse(Text, ok)
            If ok Then Value = v
            Return ok
        End Function

        Protected Overridable Sub OnValueChanged(e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            MyBase.OnValidating(e)
            If Not ValidateText() Then ShowValue()
        End Sub

        Private Function Coerce(v As Object) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If DataType Is GetType(String) OrElse DataType Is v.GetType() Then Return v
            Dim ok As Boolean
            If TypeOf v Is String Then
                Dim p = Parse(CStr(v), ok)
                Return If(ok, p, v)
            End If
            If TypeOf v Is IConvertible Then
                Try
                    Return Convert.ChangeType(v, DataType)
                Catch ex As Exception
                End Try
            End If
            Return v
        End Function

        Private Function Parse(s As String, ByRef ok As Boolean) As Object
            ok = True
            If DataType Is GetType(String) Then Return s
            If s.Trim() = "" Then Return DBNull.Value
            Try
                If DataType Is GetType(Date) Then Return Date.Parse(s)
                Return Convert.ChangeType(Decimal.Parse(s, Globalization.NumberStyles.Any), DataType)
            Catch ex As Exception
                ok = False
                Return Nothing
            End Try
        End Function

        Private Sub ShowValue()
            If TextDetached Then Return
            Dim t As String
            Dim fmt = DisplayFormat.CustomFormat
            If TypeOf _value Is DBNull Then
                t = ""
            ElseIf Not String.IsNullOrEmpty(fmt) AndAlso TypeOf _value Is IFormattable Then
                t = DirectCast(_value, IFormattable).ToString(fmt, Nothing)
            ElseIf TypeOf _value Is Date AndAlso CDate(_value).TimeOfDay = TimeSpan.Zero Then
                t = CDate(_value).ToShortDateString()
            Else
                t = _value.ToString()
            End If
            Dim e As New FormatEventArgs(_value, t)
            RaiseEvent Formatting(Me, e)
            _shownText = e.Text
            Text = e.Text
            RaiseEvent Formatted(Me, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1NumericEdit
        Inherits C1TextBox

        Public Sub New()
            DataType = GetType(Decimal)
            Value = DBNull.Value
        End Sub
    End Class

    Public Class C1DropDownControl
        Inherits C1TextBox

        Public Event DropDownClosed As DropDownClosedEventHandler
        Private _className As String
        Private _form As DropDownForm
        Private _made As Boolean
        Public Property NumericInput As Boolean
        Public Property InterceptArrowKeys As Boolean = True
        Public Property MouseClickPassThrough As Boolean

        Public Sub New()
            Dim b As New Button With {.Dock = DockStyle.Right, .Width = 18, .Text = ChrW(9660), .Cursor = Cursors.Default, .TabStop = False}
            AddHandler b.Click, Sub() If DroppedDown Then CloseDropDown(False) Else OpenDropDown()
            Controls.Add(b)
        End Sub

        Public Property DropDownFormClassName As String
            Get
                Return _className
            End Get
            Set(value As String)
                _className = value
                _made = False
                _form = Nothing
            End Set
        End Property

        Public ReadOnly Property DropDownForm As DropDownForm
            Get
                If Not _made Then
                    _made = True
                    Dim t = FindFormType(_className)
                    If t IsNot Nothing Then
                        _form = DirectCast(Activator.CreateInstance(t), DropDownForm)
                        _form.Attach(Me)
                    End If
                End If
                Return _form
            End Get
        End Property

        Private Shared Function FindFormType(name As String) As Type
            If String.IsNullOrEmpty(name) Then Return Nothing
            name = name.Split(","c)(0).Trim()
            For Each a In AppDomain.CurrentDomain.GetAssemblies()
                Dim t As Type = Nothing
                Try
                    t = a.GetType(name, False)
                Catch ex As Exception
                End Try
                If t IsNot Nothing AndAlso GetType(DropDownForm).IsAssignableFrom(t) AndAlso Not t.IsAbstract Then Return t
            Next
            Return Nothing
        End Function

        Public Overridable ReadOnly Property DroppedDown As Boolean
            Get
                Return _form IsNot Nothing AndAlso _form.Visible
            End Get
        End Property

        Public Overridable Sub OpenDropDown()
            Dim f = DropDownForm
            If f Is Nothing OrElse f.Visible Then Return
            f.Location = PointToScreen(New Point(0, Height))
            f.Show(FindForm())
            f.Activate()
        End Sub

        Public Overridable Sub CloseDropDown(doPost As Boolean)
            If _form IsNot Nothing AndAlso _form.Visible Then _form.CloseDropDown(doPost)
        End Sub

        Friend Sub OnDropDownClosed()
            RaiseEvent DropDownClosed(Me, New DropDownClosedEventArgs())
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If _form IsNot Nothing Then _form.OnOwnerTextChanged()
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If Not e.Handled AndAlso (e.KeyCode = Keys.F4 OrElse (e.Alt AndAlso e.KeyCode = Keys.Down)) Then
                OpenDropDown()
                e.Handled = True
            End If
        End Sub
    End Class

    Public Class DateEditCalendar
        Inherits MonthCalendar
        Public Shadows Property MonthlyBoldedDates As Date()
            Get
                Return MyBase.MonthlyBoldedDates
            End Get
            Set(value As Date())
                MyBase.MonthlyBoldedDates = If(value, New Date() {})
            End Set
        End Property
    End Class

    Public Class C1DateEdit
        Inherits C1DropDownControl

        Public Event DateValueChanged As NullableDateTimeEventHandler
        Public ReadOnly Property Calendar As New DateEditCalendar
        Private ReadOnly _popup As New ToolStripDropDown
        Private _closing As Boolean

        Public Sub New()
            DataType = GetType(Date)
            Value = DBNull.Value
            _popup.Items.Add(New ToolStripControlHost(Calendar))
            AddHandler Calendar.DateSelected, Sub(s, e)
                                                  Value = e.Start
                                                  CloseDropDown(True)
                                              End Sub
            AddHandler _popup.Closed, Sub() If Not _closing Then OnDropDownClosed()
        End Sub

        Public Property CustomFormat As String
            Get
                Return DisplayFormat.CustomFormat
            End Get
            Set(value As String)
                DisplayFormat.CustomFormat = value
            End Set
        End Property

        Public Overrides ReadOnly Property DroppedDown As Boolean
            Get
                Return _popup.Visible OrElse MyBase.DroppedDown
            End Get
        End Property

        Public Overrides Sub OpenDropDown()
            If DropDownForm IsNot Nothing Then
                MyBase.OpenDropDown()
            ElseIf Not _popup.Visible Then
                If TypeOf Value Is Date Then Calendar.SetDate(CDate(Value))
                _popup.Show(Me, 0, Height)
            End If
        End Sub

        Public Overrides Sub CloseDropDown(doPost As Boolean)
            If _popup.Visible Then
                _closing = True
                _popup.Close()
                _closing = False
                OnDropDownClosed()
            End If
            MyBase.CloseDropDown(doPost)
        End Sub

        Protected Overrides Sub OnValueChanged(e As EventArgs)
            MyBase.OnValueChanged(e)
            RaiseEvent DateValueChanged(Me, New NullableDateTimeEventArgs())
        End Sub
    End Class

    Public Class DropDownForm
        Inherits Form

        Public Event OwnerControlTextChanged As EventHandler
        Public Event PostChanges As EventHandler
        Private _owner As C1DropDownControl
        Public Property FocusControl As Control

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
        End Sub

        Public ReadOnly Property OwnerControl As C1DropDownControl
            Get
                Return _owner
            End Get
        End Property

        Friend Sub Attach(owner As C1DropDownControl)
            _owner = owner
        End Sub

        Friend Sub OnOwnerTextChanged()
            RaiseEvent OwnerControlTextChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub CloseDropDown()
            CloseDropDown(False)
        End Sub

        Public Sub CloseDropDown(doPost As Boolean)
            If Not Visible Then Return
            If doPost Then RaiseEvent PostChanges(Me, EventArgs.Empty)
            Hide()
            If _owner IsNot Nothing Then _owner.OnDropDownClosed()
        End Sub

        Protected Overrides Sub OnActivated(e As EventArgs)
            MyBase.OnActivated(e)
            If FocusControl IsNot Nothing Then FocusControl.Focus()
        End Sub

        Protected Overrides Sub OnDeactivate(e As EventArgs)
            MyBase.OnDeactivate(e)
            CloseDropDown(False)
        End Sub

        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            MyBase.OnFormClosing(e)
            If e.CloseReason = CloseReason.UserClosing Then
                e.Cancel = True
                CloseDropDown(False)
            End If
        End Sub
    End Class

    Public Class C1PictureBox
        Inherits PictureBox
    End Class

End Namespace
