' Partial form code that, on load, checks that the database and configuration exist, subscribes to
' change broadcasts, runs a fixed series of loaders, restores the last selected tab and then marks
' the form initialized. On closing, it unsubscribes and saves the selected tab under the same key
' that loading reads. It also copies the current page's title to its child pages, putting the
' page's fields back if the check refuses the copy or the copy throws. The six edit buttons are
' enabled only while RememberUser is false.
Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Public Class OptionsForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

    Friend WithEvents BtnCStrReValuat As System.Windows.Forms.Button

    ''' <summary>
    ''' Proceeds only when the NotesTextBox2 text equals the PortTextBox text. For example, "A"
    ''' against "B" shows an error and returns before any page field is touched.
    ''' </summary>
    Private Sub RevalueTitle()
        Dim oldCaption, CapTx, NewCaption, msg As String
        CapTx = ResultNameTextBox.Text
        NewCaption = PortTextBox.Text
        OldCaption = NotesTextBox2.Text
        If OldCaption <> NewCaption Then
            Dim resp As MsgBoxResult = MsgBox( _
               StringTable.GetString(166462) _
               , MsgBoxStyle.Critical, StringTable.GetString(166505))
            Exit Sub
        End If
        ' Entitled and Title are kept so they can be put back if the check refuses the change or the copy
        ' throws.
        Dim oldCstrEntitled As String = _currentPage.Entitled
        Dim oldCstrTitle As String = _currentPage.Title
        ' The proposed values are written to the page before the check, so CheckCopy judges the
        ' page as it would be after the change.
        _currentPage.Entitled = NewCaption
        _currentPage.Title = CapTx
        msg = AccessChecker.CheckCopy(_currentPage)
        ' A null or empty message means the check passed. Any text is shown to the user, and the
        ' saved Entitled and Title are restored.
        If msg IsNot Nothing AndAlso msg.Length > 0 Then
            Dim resp As MsgBoxResult = MsgBox(msg, _
                MsgBoxStyle.Information, StringTable.GetString(166550))
            _currentPage.Entitled = oldCstrEntitled
            _currentPage.Title = oldCstrTitle
        Else
            Try
                _currentPage.CopyTitleToChildren(AppContext.AppDatabase.BaseSt)
                MsgBox(StringTable.GetString(166583), MsgBoxStyle.Information, StringTable.GetString(89231))
            Catch ex As Exception
                MsgBox(StringTable.GetString(166684), MsgBoxStyle.Critical, StringTable.GetString(11134))
                _currentPage.Entitled = oldCstrEntitled
                _currentPage.Title = oldCstrTitle
            End Try
        End If
    End Sub

#Region "Form Interface"

    ''' <summary>
    ''' Each button's Enabled is the negation of RememberUser, so every call sets all six to the
    ''' same state.
    ''' </summary>
    Public Sub RefreshPermissions() _
    Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        SaveButton.Enabled = Not AppContext.RememberUser
        BtnCStrReValuat.Enabled = Not AppContext.RememberUser
        Button3.Enabled = Not AppContext.RememberUser
        Button4.Enabled = Not AppContext.RememberUser
        Button5.Enabled = Not AppContext.RememberUser
        Button6.Enabled = Not AppContext.RememberUser
    End Sub

    ''' <summary>
    ''' Reads the tab name that TabRegister saved under this form's name and the same key. A missing
    ''' or unrecognised name falls back to MainTabPage2.
    ''' </summary>
    Private Sub TabDisplay()
        Dim TabKey As String = CStr(WindowPersistence.LoadSetting(Me.Name, _
                    StringTable.GetString(166856)))
        Select Case TabKey
            Case MainTabPage2.Name
                MainDockingTab.SelectedTab = MainTabPage2
            Case SecondTabPage.Name
                MainDockingTab.SelectedTab = SecondTabPage
            Case ThirdTabPage.Name
                MainDockingTab.SelectedTab = ThirdTabPage
            Case DockTab2.Name
                MainDockingTab.SelectedTab = DockTab2
            Case SettingsTabPage.Name
                MainDockingTab.SelectedTab = SettingsTabPage
            Case GeneralTabPage.Name
                MainDockingTab.SelectedTab = GeneralTabPage
            Case AdvancedTabPage.Name
                MainDockingTab.SelectedTab = AdvancedTabPage
            Case DockTab3.Name
                MainDockingTab.SelectedTab = DockTab3
            Case DockTab1.Name
                MainDockingTab.SelectedTab = DockTab1
            Case MainTabPage.Name
                MainDockingTab.SelectedTab = MainTabPage
            Case Else
                MainDockingTab.SelectedTab = MainTabPage2
        End Select
    End Sub

    Private Sub TabRegister()
        ' With no tab selected, nothing is written, so the previously saved tab stays in effect.
        If MainDockingTab.SelectedTab Is Nothing Then Exit Sub
        WindowPersistence.SaveSetting(Me.Name, StringTable.GetString(166856), _
                MainDockingTab.SelectedTab.Name)
    End Sub

    Private Sub HandleFormClosing(sender As Object, e As FormClosingEventArgs) _
    Handles Me.FormClosing
        ChangeBroadcaster.Unsubscribe(Me)
        TabRegister()
    End Sub

    Private Sub HandleLoad(sender As Object, e As EventArgs) _
    Handles MyBase.Load
        ControlHelpers.WireHelpHandlers(Me, ContextHelpProvider, _
                        AddressOf Me.LoadTagText, _
                        AddressOf Me.ClearText)

        ' The flag stays False while the loaders below run and becomes True only after all of them
        ' return. If any of them throws, it remains False.
        _isInitialized = False

        ' Both checks run before any loader or subscription, so a missing database or
        ' configuration throws out of Load before the form subscribes.
        If AppContext.AppDatabase Is Nothing Then _
                Throw New Exception(StringTable.GetString(166877))
        If AppContext.Configuration Is Nothing Then _
                Throw New Exception(StringTable.GetString(166938))

        LoadProfileDetails()

        RefreshPermissions()

        ' Subscribing after the first RefreshPermissions call means the buttons already have a
        ' state before any broadcast can reach the form.
        ChangeBroadcaster.Subscribe(Me)

        LoadControls()

        RefreshControls()

        ApplyCodeText()

        LoadSettingsFields()

        ShowReportDetails()

        RestoreAttendanceStatus()

        LoadSettingsIntoControls()

        LoadEntries()

        ' The tab is restored only after every loader has filled its controls.
        TabDisplay()

        _isInitialized = True
    End Sub

#End Region 'Form Interface
End Class
