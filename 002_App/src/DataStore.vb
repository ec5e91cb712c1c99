' The program's own settings of the open file (AppContext.Environment2), kept in its Settings table.
Friend Class DataStore
    Private Const Table As String = "CREATE TABLE IF NOT EXISTS Settings (Name TEXT PRIMARY KEY, Value TEXT)"

    ' The e-mail server the distributions are sent through.
    Friend Class MailSettingsGroup
        Public SmtpServer As New ValueHolder(Of String)
        Public UserName As New ValueHolder(Of String)
        Public Password As New ValueHolder(Of String)
        Public SenderName As New ValueHolder(Of String)
        Public EmailAddress As New ValueHolder(Of String)
        Public Port As New ValueHolder(Of Integer)
        Public IsApproved As New ValueHolder(Of Boolean)

        ' The options window writes the same settings under these names.
        Public ReadOnly Property Balance As ValueHolder(Of String)
            Get
                Return SmtpServer
            End Get
        End Property

        Public ReadOnly Property LastName As ValueHolder(Of String)
            Get
                Return UserName
            End Get
        End Property

        Public ReadOnly Property FirstName As ValueHolder(Of String)
            Get
                Return Password
            End Get
        End Property

        Public ReadOnly Property CarryOver As ValueHolder(Of String)
            Get
                Return SenderName
            End Get
        End Property

        Friend Function Values() As Dictionary(Of String, Object)
            Return New Dictionary(Of String, Object) From {{"Mail.SmtpServer", SmtpServer}, {"Mail.UserName", UserName}, {"Mail.Password", Password},
                {"Mail.SenderName", SenderName}, {"Mail.EmailAddress", EmailAddress}, {"Mail.Port", Port}, {"Mail.Ssl", IsApproved}}
        End Function
    End Class

    Public ReadOnly MailSettings As New MailSettingsGroup

    Public Shared Function Load(ByVal connection As String) As DataStore
        Dim store As New DataStore
        PeopleStore.Execute(connection, Table)
        Dim saved As New Dictionary(Of String, String)
        For Each row As DataRow In PeopleStore.Query(connection, "SELECT Name, Value FROM Settings").Rows
            saved(PeopleStore.Text(row("Name"))) = PeopleStore.Text(row("Value"))
        Next
        For Each pair In store.MailSettings.Values()
            If saved.ContainsKey(pair.Key) Then
                Dim v As Object = pair.Value
                v.Value = CTypeDynamic(saved(pair.Key), v.GetType().GetGenericArguments()(0))
                v.AcceptChanges()
            End If
        Next
        Return store
    End Function

    Public Function SaveMailSettings(ByVal connection As String) As Boolean
        Try
            PeopleStore.Execute(connection, Table)
            For Each pair In MailSettings.Values()
                Dim v As Object = pair.Value
                PeopleStore.Execute(connection, "INSERT OR REPLACE INTO Settings (Name, Value) VALUES (?, ?)", pair.Key, CStr(v.Value))
                v.AcceptChanges()
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
