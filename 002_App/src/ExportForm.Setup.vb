' Builds this form's data bindings, help strings and permission state when it loads, and rebuilds
' its bindings and grid whenever the Dispatcher reports changed data. HandleFormLoad runs the
' setup steps in a fixed order, then subscribes to ChangeBroadcaster and registers Initialize with
' the Dispatcher. FormClosing removes both hooks again. The key handlers keep Delete and C flags
' that are reset on every key release.
Partial Public Class ExportForm
	Inherits Form
	Implements StringTable2.IEventSink, ChangeBroadcaster.ISubscriber

#Region "Declarations"

	Public Enum PageStatus As Byte
		Idle = 0
		Running = 1
		Paused = 2
		Stopped = 3
		Unknown = 255
	End Enum

#End Region

#Region "Private Methods"

	''' <summary>
	''' The binder and record set both bind to the batch after it is reset, the item provider loads
	''' before the layout attaches to it, and the batch is filled before the transaction is assigned
	''' from it.
	''' </summary>
	Private Sub InitializeBindings()
		_searchCriteria = New DetailBinder(AppContext.AppDatabase.Connection, AppContext.Codes.Current)
		_monthSummary = New DetailRecordSet(AppContext.AppDatabase.Connection, AppContext.Codes.Current)
		_currentBatch.Reset()
		_searchCriteria.Bind(_currentBatch)
		_monthSummary.Bind(_currentBatch)
		_itemProvider.Clear()
		_document.Open(AppContext.AppDatabase.Connection, AppContext.Codes)
		_selectedLesson = New ColumnLayout(AppContext.AppDatabase.Connection, AppContext.Codes.Current)
		_itemProvider.Load()
		_selectedLesson.Attach(_itemProvider)
		_selectedTransaction = New PaymentTransaction(AppContext.AppDatabase.Connection, AppContext.Codes.Current)
		_currentBatch.Fill()
		_selectedTransaction.Assign(_currentBatch)
	End Sub

	''' <summary>
	''' Registered with the Dispatcher on load, so every data-change signal re-runs the bindings and
	''' then rebuilds the grid.
	''' </summary>
	Public Sub Initialize()
		InitializeBindings()
		RebuildGrid()
	End Sub

	''' <summary>
	''' Walks the whole control tree depth-first and copies any String Tag into the context help; a
	''' Nothing control ends that branch.
	''' </summary>
	Private Sub SetHelpStrings(ByVal ctl As Control)
		Dim child As Control
		If ctl Is Nothing Then Exit Sub
		If ctl.Tag IsNot Nothing AndAlso TypeOf ctl.Tag Is String Then
			ContextHelpProvider.SetHelpString(ctl, CStr(ctl.Tag))
		End If

		For Each child In ctl.Controls
			SetHelpStrings(CType(child, Control))
		Next child

	End Sub

	Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions

		' The action button is disabled whenever AppContext.RememberUser is True.
		ActionButton.Enabled = Not AppContext.RememberUser
	End Sub


#Region "Event Handlers"

	''' <summary>
	''' Handle close of form
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	Private Overloads Sub OnFormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

		MainForm2.Instance.ShowSidePanel()

	End Sub

	Private Overloads Sub OnFormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dispatcher.Unregister(New Dispatcher.DataChangedHandler(AddressOf Initialize))
		ChangeBroadcaster.Unsubscribe(Me)
	End Sub

	Private Overloads Sub OnKeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

		' Both flags are cleared first so only the latest key counts; pressing C after Delete
		' leaves only _copyKeyDown set.
		_deleteKeyDown = False
		_copyKeyDown = False
		Select Case e.KeyCode
			Case System.Windows.Forms.Keys.Delete
				_deleteKeyDown = True
			Case System.Windows.Forms.Keys.C
				_copyKeyDown = True
		End Select

	End Sub

	Private Overloads Sub OnKeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
		_deleteKeyDown = False
		_copyKeyDown = False
	End Sub

	Private Sub HandleFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		' Stays False while the setup steps run and becomes True only after all of them finish.
		_isLoaded = False

		Call SetHelpStrings(Me)
		Call InitializeDataSources()
		Call InitializeBindings()
		Call AddMonthColumns()
		Call WireRadioButtons()
		Call RefreshPermissions()
		' Hooks are added only after setup completes; OnFormClosing removes both.
		ChangeBroadcaster.Subscribe(Me)
		Dispatcher.Register(New Dispatcher.DataChangedHandler(AddressOf Initialize))

		' form is now loaded
		_isLoaded = True

	End Sub

#End Region

#End Region

End Class
