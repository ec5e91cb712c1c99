' One e-mail of a distribution (a ContactReport2 with its recipient, text and sending stage).
Public Class MailItem
    Inherits ContactReport2

    Public Enum SendStage
        Pending
        Sending
        Sent
        Failed
        InvalidAddress
    End Enum

    Public Shadows Status As SendStage
    Public Shadows Subject As String = ""
    Public EmailAddress As String = ""
    Public ErrorMessage As String = ""
    Public BodyTemplate As String = ""
    Public Body As String = ""
    Public IsLocked As Boolean
    Public HasAttachment As Boolean
    Public AttachmentBuilder As Func(Of ContactGroup, String)
    Public Group As ContactGroup
    Public Children As RowGroup

    Public Property Stage As SendStage
        Get
            Return Status
        End Get
        Set(ByVal value As SendStage)
            Status = value
        End Set
    End Property

    Public Property Reason As String
        Get
            Return ErrorMessage
        End Get
        Set(ByVal value As String)
            ErrorMessage = value
        End Set
    End Property

    Public Property Recipient As String
        Get
            Return EmailAddress
        End Get
        Set(ByVal value As String)
            EmailAddress = value
        End Set
    End Property

    Public Property MessageBody As String
        Get
            Return Body
        End Get
        Set(ByVal value As String)
            Body = value
        End Set
    End Property

    Public ReadOnly Property Details As MailItem
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property Contact As ContactGroup
        Get
            Return Group
        End Get
    End Property

    Public Shadows ReadOnly Property StatusText As String
        Get
            Return Status.ToString()
        End Get
    End Property

    Public Shadows ReadOnly Property StatusColor As Color
        Get
            Select Case Status
                Case SendStage.Sent : Return Color.Green
                Case SendStage.Sending : Return Color.Blue
                Case SendStage.Failed, SendStage.InvalidAddress : Return Color.Red
            End Select
            Return Color.Black
        End Get
    End Property

    ' The recipient's address (from the contact when none is set) and the text to send.
    Public Sub Prepare()
        If EmailAddress.Length = 0 Then
            If TypeOf Group Is Account Then
                EmailAddress = DirectCast(Group, Account).Email
            ElseIf TypeOf Group Is Teacher Then
                EmailAddress = DirectCast(Group, Teacher).Email
            ElseIf TypeOf Group Is AccessChecker Then
                EmailAddress = DirectCast(Group, AccessChecker).EmailAddress
            End If
        End If
        Body = BodyTemplate
    End Sub

    Public Shared Function IsValidEmail(ByVal address As String) As Boolean
        Try
            Return New Net.Mail.MailAddress(address.Trim()).Address = address.Trim()
        Catch ex As FormatException
            Return False
        End Try
    End Function
End Class
