' Sets up a deposit batch form and the helpers that display its values. Loading wires help text
' and grid styles, reuses or creates the shared attendance repository, builds the batch loader,
' applies permissions, then fills the years and the selected invoice. Load also subscribes the
' form to change broadcasts and registers Initialize with the dispatcher so the loader and years
' can be rebuilt later. Closing undoes both registrations. Closed shows the main form's side panel
' again.
Option Strict On
Option Explicit On
Option Infer On

Partial Public Class DepositBatchForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' The repository is created only when the shared cache holds none, so every form reuses one
    ''' instance over the application connection. This must run before anything reads _dataSource or
    ''' _formFilter.
    ''' </summary>
    Private Sub InitializeData()

        If AppContext.AppDatabase.DataCache.Repository Is Nothing Then

            AppContext.AppDatabase.DataCache.Repository = New AttendanceService _
                (AppContext.AppDatabase.Connection)

        End If

        _dataSource = AppContext.AppDatabase.DataCache.Repository

        _formFilter = _dataSource.GetFormFilter()

    End Sub

    ''' <summary>
    ''' Each call replaces the batch state with a fresh one bound to the deposit batch type,
    ''' discarding any earlier state.
    ''' </summary>
    Private Sub InitializeLoader()
        _entries = New BatchFormState _
            (AppContext.AppDatabase.Connection, _
                AppContext.Codes.DepositBatchType)
    End Sub

    ''' <summary>
    ''' This is the callback registered with the dispatcher. It rebuilds only the loader and year
    ''' list, not the repository or filter.
    ''' </summary>
    Public Sub Initialize()

        InitializeLoader()

        LoadYears()

    End Sub

    ''' <summary>
    ''' Walks the whole control tree depth first, and any control whose Tag holds a string gets that
    ''' string as its context help.
    ''' </summary>
    Private Sub SetHelpStrings _
    (ByVal parent As Control)

        If parent Is Nothing Then Exit Sub

        If parent.Tag IsNot Nothing AndAlso TypeOf parent.Tag Is String Then
            ContextHelp.SetHelpString(parent, CStr(parent.Tag))
        End If

        For Each child As Control In parent.Controls
            SetHelpStrings(child)
        Next

    End Sub

    ''' <summary>
    ''' Called on load and by the change broadcaster, so the three buttons follow the current
    ''' read-only state.
    ''' </summary>
    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions

        DeleteButton.Enabled = Not AppContext.IsReadOnly
        CancelButton2.Enabled = Not AppContext.IsReadOnly

        BrowseButton.Enabled = Not AppContext.IsReadOnly

    End Sub

    ''' <summary>
    ''' Stops at a radio button and searches only containers below, so each radio found gets one
    ''' font-update handler per call.
    ''' </summary>
    Private Sub AttachRadioHandlers(ByVal parent As Control)

        If parent Is Nothing Then Exit Sub

        If TypeOf parent Is System.Windows.Forms.RadioButton Then

            Dim radio As RadioButton = CType(parent, System.Windows.Forms.RadioButton)

            AddHandler radio.CheckedChanged, AddressOf UpdateRadioFont

        Else

            For Each child As Control In parent.Controls
                AttachRadioHandlers(child)
            Next

        End If


    End Sub

    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        MainForm2.Instance.ShowSidePanel()

    End Sub


    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Both registrations made in OnLoad are removed here, before the form goes away.
        Dispatcher.Unregister(AddressOf Me.Initialize)

        ChangeBroadcaster.Unsubscribe(Me)

    End Sub
    Private Sub OnLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        _isClosing = False

        ' The grid style names and the header font family come from the string table.
        SetHelpStrings(Me)

        _errorStyle = ItemGrid.Styles.Add(StringTable.GetString(30404))
        _errorStyle.ForeColor = Color.Red

        _headerStyle = ItemGrid.Styles.Add(StringTable.GetString(30421))
        _headerStyle.Font = New Font(StringTable.GetString(18650), 9, FontStyle.Bold)

        SetDefaultDates()
        ApplyLocalization()

        _isClosing = True

        ' Data and loader are prepared before permissions, subscription and the year and invoice
        ' loads that rely on them.
        InitializeData()
        InitializeLoader()

        RefreshPermissions()

        ChangeBroadcaster.Subscribe(Me)

        LoadYears()

        LoadSelectedInvoice()

        Dispatcher.Register(AddressOf Me.Initialize)

        _isClosing = True

    End Sub


#Region " Nested types "
    ''' <summary>
    ''' Formats an AppSettings entry as either its display name or its number, falling back to a
    ''' fixed string table text.
    ''' </summary>
    Private Class CellLabel

        Private _source As AppSettings = Nothing
        Private _isValid As Boolean = False
        Private _useDisplayName As Boolean
        Private Sub New()
        End Sub
        Private _emptyText As String = StringTable.GetString(30440)
        Friend Sub New(ByVal source As AppSettings, _
        ByVal useDisplayName As Boolean)
            _source = source
            _useDisplayName = useDisplayName
            _isValid = CheckValid()
        End Sub
        Friend ReadOnly Property IsValid() As Boolean
            Get
                Return _isValid
            End Get
        End Property

        Private Function CheckValid() As Boolean

            If _source Is Nothing Then
                ' Nothing converts to False for a Boolean, so a missing source or invalid number
                ' or key makes the label invalid.
                Return Nothing
            End If

            If Not Contact.IsValidNumber(_source.Number) Then
                Return Nothing
            End If

            If Not Contact.IsValidKey(_source.DisplayName) Then
                Return Nothing
            End If

            Return True

        End Function

        Public Overrides Function ToString() As String

            ' Validity is checked again on every call, so the text follows the source's current
            ' number and display name.
            _isValid = CheckValid()

            If _isValid Then

                If _useDisplayName Then

                    Return Contact.GetDisplayName(_source.DisplayName)

                Else

                    Return Contact.GetNumberText(_source.Number)

                End If

            Else

                Return _emptyText

            End If

        End Function
    End Class
    ''' <summary>
    ''' Wraps a date for list display, keeping its year and month as read when constructed.
    ''' </summary>
    Private Class MonthItem
        Private _date As System.DateTime
        Private _month As Integer
        Private _year As Integer

        Public Sub New(ByVal value As Date)
            _date = value
            _year = value.Year
            _month = value.Month
        End Sub


        Public ReadOnly Property [Date]() As Date
            Get
                Return _date
            End Get
        End Property
        Public ReadOnly Property Month() As Integer
            Get
                Return _month
            End Get
        End Property

        Public ReadOnly Property Year() As Integer
            Get
                Return _year
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Format _
                        (Me.Date, StringTable.GetString(11173))
        End Function


    End Class

#End Region

End Class
