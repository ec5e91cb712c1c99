' The program's host: its application object (My.Application) and its open windows.
Friend Module AppHost
    Public ReadOnly Property Application2 As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property

    Public ReadOnly AppForms As New AppFormsHost
End Module

Friend Class AppFormsHost
    Public ReadOnly WindowManager As New WindowManager
End Class

' The main window and its child windows.
Friend Class WindowManager
    Public ReadOnly Property MainForm As Form
        Get
            For Each f As Form In Application.OpenForms
                If f.IsMdiContainer Then Return f
            Next
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property MainView As Form
        Get
            Dim main As Form = MainForm
            If main IsNot Nothing AndAlso main.ActiveMdiChild IsNot Nothing Then Return main.ActiveMdiChild
            Return main
        End Get
    End Property

    Public Sub CloseChildForms(ByVal except As Form)
        Dim main As Form = MainForm
        If main Is Nothing Then Return
        For Each f As Form In main.MdiChildren
            If f IsNot except Then f.Close()
        Next
    End Sub

    ' The main window rebuilds its recent-files drop-down; DataFile's handlers then repaint.
    Public Sub RefreshRecentFiles()
        Dim main As MainForm2 = TryCast(MainForm, MainForm2)
        If main IsNot Nothing Then main.RefreshRecentFiles()
        DataFile.RaiseRecentFilesChanged()
    End Sub
End Class
