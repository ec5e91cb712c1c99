Imports Mono.Data.Sqlite

' The rights a command asks of the user. The main window enables the commands that ask Write by
' the View right and those that ask Admin by the Edit right (MainForm2.RefreshPermissions): they are those rights.
Friend Enum AccessRight
    Write = AccessChecker.AccessRight.View
    Admin = AccessChecker.AccessRight.Edit
End Enum

' A user of a database file: login, password and rights. Permissions is the same class.
Friend Class AccessChecker
    Implements IEditable(Of AccessChecker)

    <Flags()> Friend Enum AccessLevel
        None = 0
        ViewList = 1
        ViewDetails = 2
        Edit = 4
        Modify = 8
        Delete = 16
        Manager = 32
        Supervisor = 64
        Full = 128
    End Enum

    <Flags()> Friend Enum AccessRight
        Basic = 0
        Read = 1
        ' Viewing is the staff window's daily financial box, editing its school structure box.
        View = ViewModifyDailyFinancialData
        Edit = ModifySchoolStructure
        Some = 8
        Export = 16
        Finance = 32
        ViewPayments = 64
        ViewModifyFinance = 128
        ViewModifyDailyFinancialData = 256
        ModifySchoolStructure = 512
        ModifySchedule = 1024
        EditLessons = 2048
        EditArrangements = 4096
        TeacherManagement = 8192
        PerformsManualTeacherEntry = 16384
        ManagePaymentsBilling = 32768
        Is_Access = 65536
        Deleted = 131072
    End Enum

    Private Const AllRights As AccessRight = CType(131071, AccessRight)
    Private Const DefaultUser As String = "Admin"

    Private Const Columns As String = "UserID, Password, DisplayName, Level, Rights, FirstName, LastName, EmailAddress, Notation, IsActive, StaffId"

    Public UserID As String = ""
    Public Password As String = ""
    Public DisplayName As String = ""
    Public Level As AccessLevel
    Public Rights As AccessRight
    Public FirstName As String = ""
    Public LastName As String = ""
    Public EmailAddress As String = ""
    Public Notation As String = ""
    Public IsActive As Boolean = True
    Public StaffId As Integer
    Private _isNew As Boolean = True
    Private _saved As String = ""

    Public Property UserName As String
        Get
            Return UserID
        End Get
        Set(ByVal value As String)
            UserID = value
        End Set
    End Property

    Private ReadOnly Property State As String
        Get
            Return String.Join(vbTab, UserID, Password, DisplayName, Level, Rights, FirstName, LastName, EmailAddress, Notation, IsActive)
        End Get
    End Property

    Public ReadOnly Property IsModified As Boolean Implements IEditable(Of AccessChecker).IsModified
        Get
            Return _isNew OrElse State <> _saved
        End Get
    End Property

    Public ReadOnly Property ProcessID As String
        Get
            Return UserID
        End Get
    End Property

    Public ReadOnly Property IsNew As Boolean Implements IEditable(Of AccessChecker).IsNew
        Get
            Return _isNew
        End Get
    End Property

    Public Sub Update() Implements IEditable(Of AccessChecker).Update, IEditable(Of AccessChecker).EndEdit
        If DisplayName.Length = 0 Then DisplayName = UserID
    End Sub

    Private ReadOnly Property IsDeleted As Boolean Implements IEditable(Of AccessChecker).IsDeleted
        Get
            Return (Rights And AccessRight.Deleted) <> 0
        End Get
    End Property

    Private Sub MarkDeleted() Implements IEditable(Of AccessChecker).MarkDeleted
        Rights = Rights Or AccessRight.Deleted
    End Sub

    Private Sub MarkModified() Implements IEditable(Of AccessChecker).MarkModified
        _saved = ""
    End Sub

    Private Function Clone() As Object Implements IEditable(Of AccessChecker).Clone
        Return MemberwiseClone()
    End Function

    Private Sub AcceptChanges() Implements IEditable(Of AccessChecker).AcceptChanges
        _saved = State
    End Sub

    Private Shared Function Open(ByVal dbName As String) As SqliteConnection
        Return BillingStore.OpenFile(dbName, "CREATE TABLE IF NOT EXISTS AppUsers (StaffId INTEGER PRIMARY KEY, UserID TEXT UNIQUE, Password TEXT, DisplayName TEXT, Level INT, Rights INT, FirstName TEXT, LastName TEXT, EmailAddress TEXT, Notation TEXT, IsActive BIT)", True)
    End Function

    Private Shared Function Find(ByVal cn As SqliteConnection, ByVal userId As String) As Permissions
        Using cmd As New SqliteCommand("SELECT " & Columns & " FROM AppUsers WHERE UserID = @u OR @u = '' ORDER BY Level DESC", cn)
            cmd.Parameters.AddWithValue("@u", userId)
            Using r = cmd.ExecuteReader()
                If Not r.Read() Then Return Nothing
                Dim u As New Permissions
                u.UserID = CStr(r(0)) : u.Password = CStr(r(1)) : u.DisplayName = CStr(r(2))
                u.Level = CType(CInt(r(3)), AccessLevel) : u.Rights = CType(CInt(r(4)), AccessRight)
                u.FirstName = CStr(r(5)) : u.LastName = CStr(r(6)) : u.EmailAddress = CStr(r(7))
                u.Notation = CStr(r(8)) : u.IsActive = CBool(r(9)) : u.StaffId = CInt(r(10))
                u._isNew = False
                u._saved = u.State
                Return u
            End Using
        End Using
    End Function

    Public Shared Function Login(ByVal userId As String, ByVal password As String, ByVal dbName As String, ByVal asReadOnly As Boolean) As Permissions
        Using cn = Open(dbName)
            Dim u = Find(cn, userId)
            If u Is Nothing OrElse u.Password <> password Then Return Nothing
            Return u
        End Using
    End Function

    ' The user of the file at path; a file without users gets its first user, with every right.
    Public Shared Function Create(ByVal displayName As String, ByVal userId As String, ByVal path As String, ByVal asReadOnly As Boolean) As AccessChecker
        Using cn = Open(path)
            Dim u = Find(cn, userId)
            If u IsNot Nothing Then Return u
        End Using
        Dim n As New Permissions
        n.UserID = If(userId.Length > 0, userId, DefaultUser)
        n.DisplayName = displayName
        n.Level = AccessLevel.Full
        n.Rights = AllRights
        Return n
    End Function

    Public Sub Save(ByVal path As String)
        Using cn = Open(path)
            Using cmd As New SqliteCommand("INSERT OR REPLACE INTO AppUsers (" & Columns & ") VALUES (@u, @p, @d, @l, @r, @f, @n, @e, @o, @a, @s)", cn)
                cmd.Parameters.AddWithValue("@u", UserID)
                cmd.Parameters.AddWithValue("@p", Password)
                cmd.Parameters.AddWithValue("@d", DisplayName)
                cmd.Parameters.AddWithValue("@l", CInt(Level))
                cmd.Parameters.AddWithValue("@r", CInt(Rights))
                cmd.Parameters.AddWithValue("@f", FirstName)
                cmd.Parameters.AddWithValue("@n", LastName)
                cmd.Parameters.AddWithValue("@e", EmailAddress)
                cmd.Parameters.AddWithValue("@o", Notation)
                cmd.Parameters.AddWithValue("@a", IsActive)
                cmd.Parameters.AddWithValue("@s", If(_isNew, CObj(DBNull.Value), StaffId))
                cmd.ExecuteNonQuery()
                cmd.CommandText = "SELECT last_insert_rowid()"
                If _isNew Then StaffId = CInt(cmd.ExecuteScalar())
            End Using
        End Using
        _isNew = False
        _saved = State
    End Sub

    Public Sub SaveToStaffRS(ByVal connection As String)
        Save(BillingStore.FileOf(connection))
    End Sub

    Public Shared Function IsNameAvailable(ByVal name As String, ByVal staffId As Integer, ByVal connection As String) As Boolean
        Using cn = Open(BillingStore.FileOf(connection))
            Dim u = Find(cn, name)
            Return u Is Nothing OrElse u.StaffId = staffId
        End Using
    End Function

    Public Shared Function IsComplete(ByVal user As AccessChecker) As Boolean
        Return SelectionChecker.IsValid(user.UserID, 1)
    End Function

    Public Sub ChangePassword(ByVal dbName As String)
        Save(dbName)
    End Sub

    Public Shared Function CanNotChangePassword(ByVal user As AccessChecker) As String
        If user Is Nothing Then Return ""
        If Not SelectionChecker.HasMinLength(user.Password, 4) Then Return "The password must have at least 4 characters."
        Return ""
    End Function

    Public Shared Function HasAccess(ByVal user As AccessChecker, ByVal level As AccessLevel) As Boolean
        If user Is Nothing Then Return False
        Return (user.Level And AccessLevel.Full) = AccessLevel.Full OrElse (user.Level And level) = level
    End Function

    Public Shared Function HasAccess(ByVal user As AccessChecker, ByVal right As AccessRight) As Boolean
        Return HasRight(user, right)
    End Function

    Public Shared Function HasAccess(ByVal user As AccessChecker, ByVal right As Global.App.AccessRight) As Boolean
        Return HasRight(user, CType(right, AccessRight))
    End Function

    Public Shared Function HasRight(ByVal user As AccessChecker, ByVal right As AccessRight) As Boolean
        If user Is Nothing OrElse (user.Rights And AccessRight.Deleted) = AccessRight.Deleted Then Return False
        Return (user.Level And AccessLevel.Full) = AccessLevel.Full OrElse (user.Rights And right) = right
    End Function

    Public Shared Function cfdc1d1596d25f6db0d45de182bdeb3a1(ByVal user As AccessChecker, ByVal right As AccessRight) As Boolean
        Return HasRight(user, right)
    End Function

    Public Shared Function CanLaunch(ByVal user As AccessChecker, ByVal right As AccessRight) As Boolean
        Return HasRight(user, right)
    End Function
End Class

Friend Class Permissions
    Inherits AccessChecker
End Class
