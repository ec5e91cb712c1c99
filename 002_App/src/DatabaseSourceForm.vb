Public Class DatabaseSourceForm

#Region " Public Properties/Classes/Structures "
    Friend IsStartupPending As Boolean = False
    Friend CreateNewRequested As Boolean = False
    ''' <summary>
    ''' Defaults to True, so the file dialog opens on load unless a caller clears this.
    ''' </summary>
    Friend BrowseRequested As Boolean = True
#End Region

#Region " Private Properties/Classes/Structures "
    Private _isUserInvoked As Boolean = False
#End Region

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ' Keep track of the open windows.
    Friend Shared OpenWindows As New ArrayList()

    Private Sub DatabaseSourceForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

    End Sub

#Region " Properties Specific to this Form/Window "
    Private Sub CreateDatabaseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CreateDatabaseButton.Click
        CreateNewDatabase()
    End Sub
#End Region

#Region "Friend shared subs"

    ' Subs to manage the list of open windows.
    Friend Shared Sub RegisterOpenWindow(ByVal window As Dialogs.IRefreshable)
        Dim found As Boolean = False
        For Each item As Dialogs.IRefreshable In OpenWindows
            ' Matches by reference, not Equals, so two equal but distinct windows can both be
            ' registered.
            If item Is window Then
                found = True
                Exit For
            End If
        Next
        If Not found Then 'Only add if not there.
            OpenWindows.Add(window)
        End If
    End Sub

    Friend Shared Sub UnregisterOpenWindow(ByVal window As Dialogs.IRefreshable)
        ' Removing a window that was never registered does nothing.
        OpenWindows.Remove(window)
    End Sub

    ' Refresh every open window.
    Private Sub RefreshOpenWindows()
        For Each window As Dialogs.IRefreshable In OpenWindows
            If Not window Is Nothing Then
                window.Refresh()
            End If
        Next
    End Sub

#End Region

    ' Use this convenient procedure to close all the child windows.
    Friend Sub CloseMdiChildren()
        ' This form is skipped since it may itself be an MDI child.
        For Each childForm As Form In MainForm2.Instance.MdiChildren
            If childForm IsNot Me Then
                childForm.Close()
            End If
        Next
    End Sub

    ' Show the current file name and location name.
    Private Sub LoadSourceInfo()
        FileNameTextBox.Text = ""
        LocationNameTextBox.Text = ""
        ' Extract out locations.
        If Not AppContext.Session Is Nothing _
            AndAlso Not AppContext.Session.FilePath Is Nothing _
            AndAlso AppContext.Session.FilePath.Length > 0 Then
            FileNameTextBox.Text = AppContext.Session.FilePath
        End If

        If Not AppContext.Session Is Nothing _
            AndAlso Not AppContext.Session.LocationName Is Nothing _
            AndAlso AppContext.Session.LocationName.Length > 0 Then
            LocationNameTextBox.Text = AppContext.Session.LocationName
        End If
    End Sub

#Region " Button Handling "


    ' Process the OK button.
    Private Sub OpenSource(Optional ByVal fileArg As String = "")
        Dim fileName As String = FileNameTextBox.Text

        ' If a file name was passed in, use it.
        If InputValidator.HasMinimumLength(fileArg, 1) Then
            ' A non-empty argument overrides the text box; BrowseForSource passes nothing because
            ' it has already filled the text box.
            fileName = fileArg
        Else
            fileName = FileNameTextBox.Text
        End If

        ' An empty or missing path keeps the dialog open and shows the message.
        If Not FileExists(fileName) Then
            Dim result As MsgBoxResult = MsgBox("File does not exist.", MsgBoxStyle.Critical, "Cannot Open a File that Does not Exist")
            Exit Sub
        End If

        'Set the database - also connects.
        If ConnectToFile(fileName) Then
            ' Connection succeeded, so get out of here.
            ' Add the change to the list of databases.
            AddToRecentFiles(fileName)
            ' The main form's session is reinitialized only when both the main form and a session
            ' exist.
            If Not MainForm2.Instance Is Nothing AndAlso _
              Not AppContext.Session Is Nothing Then
                MainForm2.Instance.InitializeSession()
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' Don't do anything.
        End If
    End Sub

    Private Sub OkButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkButton.Click
        OpenSource("")
    End Sub
    Private Sub ChangeSourceButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChangeSourceButton.Click
        BrowseForSource()
    End Sub
    ' Show browse file dialog then update the FileName with the filename.
    Private Sub BrowseForSource()
        SourceFileDialog.Filter = "Jasper Files (*.jsp)|*.jsp"
        SourceFileDialog.Multiselect = False
        SourceFileDialog.Title = "Select a JASPER File"
        Dim result As DialogResult = SourceFileDialog.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            FileNameTextBox.Text = SourceFileDialog.FileName

            ' Process the OK button.
            OpenSource()
        End If
        ' Else, do nothing.
    End Sub
    ' Cancel close the form.
    Private Sub CancelDialogButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelDialogButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region
    ' Check if the file exists
    Private Function FileExists(ByVal path As String) As Boolean
        If path Is Nothing OrElse path.Length <= 0 Then
            Return False
        End If
        If Not IO.File.Exists(path) Then
            Return False
        End If

        Return True
    End Function


#Region " Open/Communicate with DB "
    ' DB Functions

    ' Open a new database file.
    Private Function ConnectToFile(ByVal fileName As String) As Boolean

        ' Child forms are closed before the import is tried, so they stay closed even when opening
        ' fails.
        AppHost.AppForms.WindowManager.CloseChildForms(Me)
        FileNameTextBox.Text = ""
        ' The session and user are captured before the import so a conflicting file can be backed
        ' out.
        Dim savedSession As DataFile = AppContext.Session
        Dim savedUser As Permissions = AppContext.CurrentUser3
        If fileName.Length > 0 Then
            FileNameTextBox.Text = fileName

            Dim resultText As String = AppUtilities.ImportFile(fileName)
            ' An empty result means the import succeeded; any text is a failure reason.
            If resultText.Length = 0 Then
                AppContext.IsConnected = True
                AppContext.HasUser = False
                ' HasUser follows whatever user the import left in CurrentUser3.
                If Not AppContext.CurrentUser3 Is Nothing Then
                    AppContext.HasUser = True
                End If
                Return True
            ElseIf resultText = "A different article is currently being edited." Then
                AppContext.Session = savedSession
                AppContext.CurrentUser3 = savedUser
                Return False
            Else
                Dim result As MsgBoxResult = MsgBox("Cannot Open this File. ", _
                        MsgBoxStyle.Critical, fileName)
                Return False
            End If
        End If
    End Function

    ' Update the vector of recent files.
    Private Sub AddToRecentFiles(ByVal fileName As String)
        If AppContext.RecentFiles Is Nothing Then
            ' Create a new vector of database names.
            AppContext.RecentFiles = New ArrayList()
        End If

        ' Either pop it to the top or add to the array.
        AppContext.RecentFiles.Remove(fileName)
        AppContext.RecentFiles.Insert(0, fileName)
        ' Keep the size of the ArrayList to less than 7.
        If AppContext.RecentFiles.Count > 6 Then
            ' With six entries and a new file the list reaches 7, so RemoveRange(6, 1) drops the
            ' oldest and six remain.
            AppContext.RecentFiles.RemoveRange(6, AppContext.RecentFiles.Count - 6)
        End If

        ' Save it.
        DataFile.SaveRecentFiles(AppContext.RecentFiles)
        AppHost.AppForms.WindowManager.RefreshRecentFiles()
    End Sub

#End Region

#Region " Form Actions "
    ' Form Procs

    ' Create a new database file and open it.
    Private Sub CreateNewDatabase()
        Dim newFile As String = FileExporter.ExportToFile()
        ' An empty path from the export skips everything below.
        If newFile.Length > 0 Then
            ' A cancelled password dialog gives an empty password, and the message below still
            ' shows it.
            Dim password As String = GetNewPassword(newFile)
            Dim result As MsgBoxResult = MsgBox(ResourceStrings.GetString(91124) & password, MsgBoxStyle.Information, ResourceStrings.GetString(91334))
            FileNameTextBox.Text = newFile
            LocationNameTextBox.Text = ""
            ' The new path is passed directly so the open does not depend on the text box.
            OpenSource(newFile)
        End If
    End Sub

    ' Ask the user for the password of the new file.
    Private Function GetNewPassword(ByVal filePath As String) As String
        Using dialog As PasswordChangeForm = New PasswordChangeForm()
            dialog._filePath = filePath
            If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Return dialog._confirmedPassword
            Else
                Return ""
            End If
        End Using
    End Function
#End Region

#Region " Properties and Routines "

#Region " Set Tag "

    Private Sub SetHelpStrings(ByVal control As Control)
        If control Is Nothing Then
            Return
        End If
        ' Only string tags become help text; the recursion covers controls nested at any depth.
        If Not control.Tag Is Nothing AndAlso TypeOf control.Tag Is String Then
            HelpTextProvider.SetHelpString(control, CStr(control.Tag))
        End If

        For Each child As Control In control.Controls
            SetHelpStrings(child)
        Next
    End Sub
#End Region
#End Region

#Region " Form Handle Load and Unload "

    ' Load the form.
    Private Sub DatabaseSourceForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Startup launches count as not user-invoked.
        _isUserInvoked = Not IsStartupPending

        SetHelpStrings(Me)

        ' Load it here.
        LoadSourceInfo()

        ' Creating a new file takes precedence over browsing when both are requested.
        If CreateNewRequested Then
            CreateNewDatabase()
        ElseIf BrowseRequested Then
            BrowseForSource()
        End If

    End Sub

#End Region

End Class
