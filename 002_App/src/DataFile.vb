Imports System.IO

' An open database file (the session). AppStartup is the same class under its other name.
Friend MustInherit Class DataFile
    Public Delegate Sub RecentFilesHandler()
    Private Shared _recentFilesChanged As RecentFilesHandler
    Private Const RecentKey As String = "RecentFiles"
    Private Const BackupSteps As Integer = 22

    Public Event ProgressChanged(ByVal stepsDone As Integer)

    Public ReadOnly FilePath As String
    Public LocationName As String = ""
    Public BackupPath As String = ""
    Public FormColor As Color = SystemColors.Control
    Public ReadOnly Property SchoolId As String
        Get
            Return Connection
        End Get
    End Property
    Public SchoolYearId As Integer
    Public CurrentTermId As Integer
    Public CurrentPeriodId As Integer
    Public ReadOnly Property OrganizationID As String
        Get
            Return Connection
        End Get
    End Property
    Public ReadOnly DataCache As New SessionCache

    Public ReadOnly Property ScheduleLists As SessionCache
        Get
            Return DataCache
        End Get
    End Property

    Protected Sub New(ByVal fileName As String)
        FilePath = Path.GetFullPath(fileName)
    End Sub

    ' The user logged in to the file.
    Public ReadOnly Property UserID As String
        Get
            Return If(AppContext.CurrentUser3 Is Nothing, "", AppContext.CurrentUser3.UserID)
        End Get
    End Property

    Public ReadOnly Property UserLogin As String
        Get
            Return If(AppContext.CurrentUser3 Is Nothing, "", AppContext.CurrentUser3.DisplayName)
        End Get
    End Property

    Public ReadOnly Property FileSpec As String
        Get
            Return FilePath
        End Get
    End Property

    Public ReadOnly Property DBName As String
        Get
            Return FilePath
        End Get
    End Property

    Public ReadOnly Property PendingPath As String
        Get
            Return FilePath
        End Get
    End Property

    Public ReadOnly Property CurrentFolder As String
        Get
            Return Connection
        End Get
    End Property

    Public ReadOnly Property Name As String
        Get
            Return Path.GetFileNameWithoutExtension(FilePath)
        End Get
    End Property

    Public ReadOnly Property DatabaseName As String
        Get
            Return Name
        End Get
    End Property

    Public ReadOnly Property Title As String
        Get
            Return Name & " - " & FilePath
        End Get
    End Property

    Public ReadOnly Property HeaderText As String
        Get
            Return Path.GetFileName(FilePath)
        End Get
    End Property

    ' The connection string the data classes open.
    Public ReadOnly Property Connection As String
        Get
            Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=""" & FilePath & """"
        End Get
    End Property

    Public ReadOnly Property ConnectionString As String
        Get
            Return Connection
        End Get
    End Property

    Public ReadOnly Property Current As String
        Get
            Return Connection
        End Get
    End Property

    Public ReadOnly Property Catalogue As String
        Get
            Return Connection
        End Get
    End Property

    Public ReadOnly Property ConnectionInfo As String
        Get
            Return Connection
        End Get
    End Property

    Public ReadOnly Property Synchronize As String
        Get
            Return Connection
        End Get
    End Property

    Public ReadOnly Property CurrentLocation As String
        Get
            Return Connection
        End Get
    End Property

    Public ReadOnly Property CALLED_PROGRAMM As String
        Get
            Return Connection
        End Get
    End Property

    Public ReadOnly Property BaseSt As String
        Get
            Return Connection
        End Get
    End Property

    Public ReadOnly Property Bookings As String
        Get
            Return Connection
        End Get
    End Property

    Public ReadOnly Property c08ec65860abcfe5b378ccf9b042552b1 As String
        Get
            Return Connection
        End Get
    End Property

    ' A database file is an SQLite file.
    Public ReadOnly Property IsValid As Boolean
        Get
            If Not File.Exists(FilePath) Then Return False
            Dim head(15) As Byte
            Using f As New FileStream(FilePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                If f.Read(head, 0, 16) < 16 Then Return False
            End Using
            Return Text.Encoding.ASCII.GetString(head, 0, 15) = "SQLite format 3"
        End Get
    End Property

    ' Copies the file to BackupPath, reporting each step.
    Public Function InitializeDataBaseConnection() As Boolean
        Using src As New FileStream(FilePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Using dst As New FileStream(BackupPath, FileMode.Create, FileAccess.Write)
                Dim chunk As Long = src.Length \ BackupSteps + 1
                Dim buf(CInt(chunk) - 1) As Byte
                For i As Integer = 1 To BackupSteps
                    Dim n As Integer = src.Read(buf, 0, buf.Length)
                    dst.Write(buf, 0, n)
                    RaiseEvent ProgressChanged(i)
                Next
            End Using
        End Using
        Return True
    End Function

    ' Loads the open file's session after a login or a change of file.
    Public Shared Sub Load()
        AppContext.IsInitialized = AppContext.AppDatabase IsNot Nothing AndAlso AppContext.AppDatabase.IsValid
        AppContext.LoadConfiguration()
    End Sub

    Public Shared Function LoadRecentFiles() As ArrayList
        Dim list As New ArrayList
        Dim saved As String = TryCast(WindowPersistence.LoadSetting(RecentKey, "Files"), String)
        If saved IsNot Nothing AndAlso saved.Length > 0 Then list.AddRange(saved.Split("|"c))
        Return list
    End Function

    Public Shared Sub SaveRecentFiles(ByVal files As ArrayList)
        WindowPersistence.SaveSetting(RecentKey, "Files", String.Join("|", files.Cast(Of String)()))
    End Sub

    Public Shared Sub AddRecentFilesHandler(ByVal handler As RecentFilesHandler)
        _recentFilesChanged = CType([Delegate].Combine(_recentFilesChanged, handler), RecentFilesHandler)
    End Sub

    Public Shared Sub RemoveRecentFilesHandler(ByVal handler As RecentFilesHandler)
        _recentFilesChanged = CType([Delegate].Remove(_recentFilesChanged, handler), RecentFilesHandler)
    End Sub

    Public Shared Sub RaiseRecentFilesChanged()
        If _recentFilesChanged IsNot Nothing Then _recentFilesChanged.Invoke()
    End Sub
End Class

Friend NotInheritable Class AppStartup
    Inherits DataFile

    Public Sub New(ByVal fileName As String)
        MyBase.New(fileName)
    End Sub
End Class
