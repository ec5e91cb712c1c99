Imports System.IO

' Opening and closing the database file of the session.
Friend Module AppUtilities

    Public Function LoadDataFile(ByVal fileName As String) As AppStartup
        If Not File.Exists(fileName) Then Return Nothing
        Return New AppStartup(fileName)
    End Function

    ' Opens the file as the session, with no user logged in yet. "" when opened, else the reason.
    Public Function ImportFile(ByVal fileName As String) As String
        Try
            Dim db As AppStartup = LoadDataFile(fileName)
            If db Is Nothing Then Return StringTable.GetString(82687)
            If Not db.IsValid Then Return StringTable.GetString(82644)
            AppContext.AppDatabase = db
            AppContext.CurrentUser3 = Nothing
            AppContext.IsConnected = True
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    Public Sub ResetCurrentFile()
        AppContext.AppDatabase = Nothing
        AppContext.CurrentUser3 = Nothing
        AppContext.IsConnected = False
        AppContext.IsInitialized = False
    End Sub
End Module
