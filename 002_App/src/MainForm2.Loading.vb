' The load handler prepares panels, help strings and inputs, and turns warnings on only when a
' specific command-line argument is present. It then subscribes to data-change and recent-files
' notifications, registers the form, and flags the application as started.
Partial Public Class MainForm2
    Inherits Form

    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Instance = Me
        ToggleSidePanel(True)
        SetHelpStringsRecursive(Me)
        ResetInputFields()
        UpdateViewModeChecks()

        ' This reset keeps warnings off unless the argument is present.
        AppContext.ShowWarnings = False
        If AppHost.Application2.CommandLineArgs.Contains(ResourceStrings.GetString(144256)) Then
            AppContext.ShowWarnings = True
        End If

        Dispatcher.AddDataChangedHandler(New Dispatcher.DataChangedHandler(AddressOf RefreshAllViews))
        DataFile.AddRecentFilesHandler(New DataFile.RecentFilesHandler(AddressOf RefreshAndInvalidate))
        DatabaseSourceForm.RegisterOpenWindow(Me)

        AppContext.RememberUser = True
        AppContext.IsStarted = True
    End Sub

End Class
