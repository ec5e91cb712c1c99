''' <summary>
''' Sets the warning flag, hooks a UI-thread exception handler, applies the saved language, shows
''' the license splash, then runs MainForm2 as the message loop.
''' </summary>
Friend Module Startup

    Private Sub jamThreadExceptionHandler(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        LogModule.LogMessage(e.Exception.Message, TraceEventType.Error)
        ' A message box appears only when there is a second-level inner exception, and it shows
        ' that exception's message; the outer message is logged first in every case.
        If e.Exception.InnerException IsNot Nothing AndAlso e.Exception.InnerException.InnerException IsNot Nothing Then
            MsgBox("GUI Error:" & e.Exception.InnerException.InnerException.Message)
        End If
        LogModule.ShowFatalErrorAndExit(e.Exception)
    End Sub

    Public Sub Main(ByVal args() As String)
        AppContext.ShowWarnings = False
        ' Warnings are enabled only when "/?" is among AppHost's command-line arguments.
        If AppHost.Application2.CommandLineArgs.Contains("/?") Then AppContext.ShowWarnings = True
        AddHandler Application.ThreadException, AddressOf jamThreadExceptionHandler
        ' The culture names are hidden strings; a name this build cannot resolve keeps the current culture.
        Try
            LanguageSettings.ApplyLanguage(LanguageSettings.LoadLanguage())
        Catch ex As Globalization.CultureNotFoundException
        End Try
        Dim splash As New LicenseSplashForm
        splash.Show()
        Application.Run(New MainForm2)

    End Sub

End Module
