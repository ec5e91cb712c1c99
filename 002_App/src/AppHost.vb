' The program's host: its application object (My.Application) and its open windows.
Friend Module AppHost
    Public ReadOnly Property Application2 As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
End Module
