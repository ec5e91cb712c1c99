Imports System.IO

' Text checks: the number is the least length the trimmed text must have.
Friend Class SelectionChecker
    Public Shared Function IsValid(ByVal s As String, ByVal minLength As Integer) As Boolean
        Return s IsNot Nothing AndAlso s.Trim().Length >= minLength
    End Function

    Public Shared Function IsInvalid(ByVal s As String, ByVal minLength As Integer) As Boolean
        Return Not IsValid(s, minLength)
    End Function

    Public Shared Function HasMinLength(ByVal s As String, ByVal minLength As Integer) As Boolean
        Return IsValid(s, minLength)
    End Function

    Public Shared Function HasMinimumLength(ByVal s As String, ByVal minLength As Integer) As Boolean
        Return IsValid(s, minLength)
    End Function

    Public Shared Function HasText(ByVal s As String, ByVal minLength As Integer) As Boolean
        Return IsValid(s, minLength)
    End Function

    Public Shared Function HasValue(ByVal s As String, ByVal minLength As Integer) As Boolean
        Return IsValid(s, minLength)
    End Function

    Public Shared Function IsValidLength(ByVal s As String, ByVal minLength As Integer) As Boolean
        Return IsValid(s, minLength)
    End Function

    Public Shared Function IsValidText(ByVal s As String, ByVal minLength As Integer) As Boolean
        Return IsValid(s, minLength)
    End Function

    Public Shared Function IsValidString(ByVal s As String, ByVal minLength As Integer) As Boolean
        Return IsValid(s, minLength)
    End Function

    Public Shared Function c0b5e952e328d85953225374726b273a1(ByVal s As String, ByVal minLength As Integer) As Boolean
        Return IsValid(s, minLength)
    End Function

    Public Shared Function IsValidFileName(ByVal s As String, ByVal minLength As Integer) As Boolean
        Return IsValid(s, minLength) AndAlso s.IndexOfAny(Path.GetInvalidPathChars()) < 0
    End Function

    Public Shared Function DirectoryExists(ByVal s As String, ByVal minLength As Integer) As Boolean
        Return IsValid(s, minLength) AndAlso Directory.Exists(s)
    End Function

    Public Shared Function IsFileAvailable(ByVal s As String, ByVal minLength As Integer) As Boolean
        If Not IsValidFileName(s, minLength) Then Return False
        If Not File.Exists(s) Then Return True
        Try
            Using f As New FileStream(s, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            End Using
            Return True
        Catch ex As IOException
            Return False
        Catch ex As UnauthorizedAccessException
            Return False
        End Try
    End Function
End Class

' The same checks under the name some callers use.
Friend Class InputValidator
    Inherits SelectionChecker
End Class
