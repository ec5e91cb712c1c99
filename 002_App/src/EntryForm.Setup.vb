' Drives an entry form for a lesson record through its lifetime. On load it reads cached lookup
' data from AppContext.AppDatabase.DataCache, creating only the entries that are still missing so
' every form shares one instance of each. It then fills either a blank new record or the selected
' lesson's details and grid, restores the saved window position and applies rights before
' subscribing to ChangeBroadcaster. Each activation may shrink the layout once, and closing asks
' for confirmation when IsDirty, saves the position, then clears Instance and unsubscribes.
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D

Partial Public Class EntryForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Hidden by AdjustLayout in Lookup or Embedded hosting, and otherwise shown only when the user
    ''' has the Edit right.
    ''' </summary>
    Public WithEvents FooterPanel As System.Windows.Forms.Panel
#End Region

#Region "Data Member"

    ''' <summary>
    ''' Set once the footer has been removed, so its height is subtracted from the form only once
    ''' even though Activated fires repeatedly.
    ''' </summary>
    Private _layoutAdjusted As Boolean
#End Region

    Private Sub LoadWindowPosition()
        Dim kcu As Microsoft.Win32.RegistryKey
        Try
            ' CreateSubKey opens each key, or creates it if it does not exist yet, so the first
            ' run finds an empty key instead of failing.
            Using k1 As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(StringTable.GetString(81715)), k2 As Microsoft.Win32.RegistryKey = k1.CreateSubKey(StringTable.GetString(123043))
                kcu = k2.CreateSubKey(StringTable.GetString(123056))
                Using kcu
                    ' Baca kunci
                    Me.Left = kcu.GetValue(StringTable.GetString(123097))
                    ' A missing value comes back as Nothing, which becomes 0 when converted to the
                    ' integer position; any registry error is swallowed and the designer position
                    ' stays.
                    Me.Top = kcu.GetValue(StringTable.GetString(123146))
                End Using
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Private Sub InitializeData()
        Try
            ' Each cache entry is built only when absent, so later forms reuse the objects already
            ' loaded on the shared connection.
            If AppContext.AppDatabase.DataCache.CurrentTerm Is Nothing Then AppContext.AppDatabase.DataCache.CurrentTerm = New AttendanceService(AppContext.AppDatabase.Connection)
            If AppContext.AppDatabase.DataCache.Contact Is Nothing Then AppContext.AppDatabase.DataCache.Contact = New Catalog2(AppContext.AppDatabase.Connection)
            If AppContext.AppDatabase.DataCache.Payment Is Nothing Then AppContext.AppDatabase.DataCache.Payment = New TeacherCollection(AppContext.AppDatabase.Connection, -1)
            If AppContext.AppDatabase.DataCache.Guardian Is Nothing Then AppContext.AppDatabase.DataCache.Guardian = New ChangeEventArgs(AppContext.AppDatabase.Connection)
            If AppContext.AppDatabase.DataCache.LessonInfo Is Nothing Then AppContext.AppDatabase.DataCache.LessonInfo = New CategoryList(AppContext.AppDatabase.Connection, -1)
            _payment = AppContext.AppDatabase.DataCache.Payment
            _guardian = AppContext.AppDatabase.DataCache.Guardian
            _lessonInfo = AppContext.AppDatabase.DataCache.LessonInfo
            _rules = AppContext.AppDatabase.DataCache.CurrentTerm
            _contact = AppContext.AppDatabase.DataCache.Contact
            ' Details are loaded only for a saved record with a positive Id; a new or unsaved
            ' lesson skips this step.
            If SelectedLesson IsNot Nothing AndAlso Not CType(SelectedLesson, IEditable(Of AppSettings)).IsNew AndAlso SelectedLesson.Id > 0 Then
                SelectedLesson.LoadDetails(AppContext.AppDatabase.Connection, AppContext.Codes.Id, _payment, _lessonInfo, _guardian)
            End If

        Catch ex As Exception
            ' On failure the form reports the error and closes, and _rules may then still be
            ' Nothing, which Form_Load checks.
            MsgBox(StringTable.GetString(123193), MsgBoxStyle.Critical)
            Me.Close()
        End Try
    End Sub

    Private Sub ApplyHelpStrings(ByVal control As Control)
        If control Is Nothing Then Return
        ' Only a String Tag becomes a help hint; the recursion then walks every child, depth
        ' first, at any nesting level.
        If control.Tag IsNot Nothing AndAlso TypeOf control.Tag Is String Then
            HelpHints.SetHelpString(control, CType(control.Tag, String))
        End If

        For Each child As Control In control.Controls
            Me.ApplyHelpStrings(child)
        Next
    End Sub

#Region "Interface Method"
    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        Dim canEdit As Boolean = AccessChecker.HasRight(AppContext.CurrentUser3, AccessChecker.AccessRight.Edit)
        ' When RememberUser is set, the three commands below are disabled whatever rights the user
        ' has.
        If AppContext.RememberUser Then
            Me.ExportLink.Text = StringTable.GetString(123361)
        Else
            Me.ExportLink.Text = StringTable.GetString(123372)
        End If

        Me.PrintCommand.Enabled = Not AppContext.RememberUser
        Me.ApplyCommand.Enabled = Not AppContext.RememberUser
        Me.ConfirmButton.Enabled = Not AppContext.RememberUser

        Me.FooterPanel.Visible = canEdit
        Me.PrintCommand2.Enabled = canEdit
        ' Governed by the Export right, separately from canEdit.
        Me.CloseCommand.Enabled = AccessChecker.HasRight(AppContext.CurrentUser3, AccessChecker.AccessRight.Export)
    End Sub
#End Region

#Region "Event Method"
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.SaveWindowPosition()
    End Sub

    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Instance = Nothing
        ChangeBroadcaster.Unsubscribe(Me)
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If _isLoadingData Then
            Me.Close()
        End If
        Me.AdjustLayout()
        ' baris program bagian ini akan dijalankan sekali pada saat pertama form aktif
        Static _staticLocalsReady As Boolean = True
        If _staticLocalsReady Then
            If IsNewStudent Then
                Me.CodeInput.Focus()
                _staticLocalsReady = False
            Else
                Me.ReferenceTextBox.Focus()
                _staticLocalsReady = False
            End If
        End If
    End Sub

    ' baris program bagian ini akan dijalankan seterusnya pada setiap form aktif

    Private Sub AdjustLayout()
        ' Example: a form 500 high with a 40-high footer becomes 460 on its first activation in
        ' Lookup or Embedded mode and stays 460 on later activations.
        If (ChangeBroadcaster.CurrentHost = FormMode.Lookup Or ChangeBroadcaster.CurrentHost = FormMode.Embedded) AndAlso Not _layoutAdjusted Then
            _layoutAdjusted = True
            Me.FooterPanel.Visible = False
            ' Moves the notes box up to 2 pixels below MainPanel, into the space freed by the
            ' hidden footer.
            Me.NotesTextBox3.Top = Me.MainPanel.Top + Me.MainPanel.Height + 2
            Me.Height = Me.Height - Me.FooterPanel.Height
        End If
    End Sub

    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.IsDirty Then
            ' Any answer other than Yes cancels the close and keeps the edits.
            If Not MsgBox(StringTable.GetString(120067), MsgBoxStyle.YesNo, StringTable.GetString(21884)) = MsgBoxResult.Yes Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            If Me.IsDirty Then
                If MsgBox(StringTable.GetString(120067), MsgBoxStyle.YesNo, StringTable.GetString(21884)) = MsgBoxResult.Yes Then
                    ' Clearing IsDirty first stops Form_FormClosing from asking the same question
                    ' again during Close.
                    Me.IsDirty = False
                    Me.Close()
                End If
            Else
                Me.Close()
            End If
        End If
    End Sub
#End Region

    Private Sub LoadTypeItems()
        ' Clearing first keeps repeated calls from duplicating items; a profile kind that matches
        ' no case leaves the combo empty and the label unchanged.
        TypeCombo.Items.Clear()
        Select Case AppContext.Configuration.Profile.Kind.ToString()
            Case StringTable.GetString(123397)
                StatusLabel2.Text = StringTable.GetString(123416)
                TypeCombo.Items.AddRange(AppContext.FirstCategoryItems)
            Case StringTable.GetString(123427)
                StatusLabel2.Text = StringTable.GetString(107015)
                TypeCombo.Items.AddRange(AppContext.SecondCategoryItems)
            Case StringTable.GetString(123440)
                StatusLabel2.Text = StringTable.GetString(123416)
                TypeCombo.Items.AddRange(AppContext.ThirdCategoryItems)
        End Select
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        IsLoading = False
        ' A form that is neither IsLoaded nor given a SelectedLesson has nothing to show, so
        ' loading stops with an exception.
        If (Not IsLoaded) And SelectedLesson Is Nothing Then Throw New Exception(StringTable.GetString(53289))
        Me.ApplyHelpStrings(Me)

        LoadTypeItems()

        InitializeData()
        ' Stops loading if InitializeData failed before the cached rules were assigned.
        If _rules Is Nothing Then Throw New Exception(StringTable.GetString(123467))

        Instance = Me

        InitializeControls()

        ClearForm()

        If IsLoaded Then
            ' New-record path: the grid keeps only its first row and ApplyCommand stays disabled
            ' until RefreshPermissions runs.
            CreateNewRecord()
            ItemsGrid.Rows.Count = 1
            ApplyCommand.Enabled = False
            DetailTabs.SelectedTab = DetailsPage
        Else
            RefreshGrid()
            DetailTabs.SelectedTab = DetailsTabPage
            Me.DetailsTabPage.Invalidate(True)
            Me.DetailsTabPage.Visible = True
            ShowRecord2()

            ' The grid is filled from the lesson whose details InitializeData loaded earlier.
            GridPopulator.PopulateGrid(ItemsGrid, SelectedLesson, FirstParticipant)
        End If

        If IsModified Then
            AddRecord()
        End If
        ' Ambil Pos
        Me.LoadWindowPosition()
        ' Runs after the record is shown, so the permission settings override the enabled states
        ' chosen above.
        Me.RefreshPermissions()
        ' The form subscribes only after RefreshPermissions has applied the current rights.
        ChangeBroadcaster.Subscribe(Me)
        IsLoading = True
    End Sub
End Class
