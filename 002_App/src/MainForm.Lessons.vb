Partial Public Class MainForm
    ' The teacher the detail panel shows.
    Private ReadOnly Property CurrentTeacherId As Integer
        Get
            Dim panel As Object = DetailPanel
            If panel Is Nothing OrElse panel._currentTeacher Is Nothing Then Return 0
            Return panel._currentTeacher.Id
        End Get
    End Property

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        _defaultInstance = Me
        RegisterHelpStrings(Me)
        EnsureServices()
        InitializeGrids()
        WireGridEvents()
        PopulateGrids()
        ReDim _cellStates(6, 66, _items.Count)
        ReDim _cellHighlights(6, 66, _items.Count)
        ReDim _assignmentFlags(6, 66, _items.Count)
        InitializeView()
        RefreshPermissions()
        ChangeBroadcaster.Subscribe(Me)
        _isReady = True
    End Sub

    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ChangeBroadcaster.Unsubscribe(Me)
        _defaultInstance = Nothing
    End Sub

    ' Controls the handlers name that no designer part creates.
    Friend WithEvents DeleteButton As New System.Windows.Forms.Button
    Friend WithEvents DockLayoutCommand As New C1.Win.C1Command.C1Command
    Friend WithEvents UnusedCommand1 As New C1.Win.C1Command.C1Command
    Friend WithEvents UnusedCommand2 As New C1.Win.C1Command.C1Command
    Friend WithEvents UnusedCommand3 As New C1.Win.C1Command.C1Command
    Friend WithEvents c2ff3527e7eeaa1adbc51f26c6b08c8d1 As New C1.Win.C1Command.C1Command
    Friend WithEvents c33cab437767f2352867204d0205e2391 As New C1.Win.C1Command.C1Command
    Friend WithEvents c71973751353ff31503caf21cce58a874 As New C1.Win.C1Command.C1Command
    Friend WithEvents cedd38e41d4a0e736b10d7d37f9ef37ee As New C1.Win.C1Command.C1Command
    Friend WithEvents c9f002531cfc4b5de6f8723511ae235ef As New C1.Win.C1Command.C1Command
    Friend WithEvents ce8c53ddbc336385d3b4af2656be82d85 As New C1.Win.C1Command.C1Command
    Friend WithEvents WorksheetGrid As New C1.Win.C1FlexGrid.C1FlexGrid

    ' Tells the week grids that the lesson assignments changed or were cleared.
    Private WithEvents _changeNotifier As New AssignmentNotifier

    Private Class AssignmentNotifier
        Public Event Changed(ByVal args As ChangeEventArgs)
        Public Event Cleared()

        Public Sub NotifyChanged(ByVal args As ChangeEventArgs)
            RaiseEvent Changed(args)
        End Sub

        Public Sub NotifyCleared()
            RaiseEvent Cleared()
        End Sub
    End Class
End Class
