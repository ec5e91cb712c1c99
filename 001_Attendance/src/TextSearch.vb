Option Strict On

Imports System
Imports System.Windows.Forms
Imports System.Data.Common
Imports System.Reflection
Imports System.Text.RegularExpressions


Module TextSearch

    ''' <summary>
    ''' Each space-separated word must appear somewhere in the text, in any order and ignoring
    ''' case. Blank text always fails, and a blank search always passes.
    ''' </summary>
    Function ContainsAllWords(ByVal text As String, ByVal searchText As String) As Boolean

		'This will match to the LITERAL text passed in, so, if you search
		'for "United State" it WILL return TRUE for "United States".

        If String.IsNullOrWhiteSpace(text) = True Then Return False
        If String.IsNullOrWhiteSpace(searchText) = True Then Return True

        text = text.ToUpper
        searchText = searchText.ToUpper

        ' Splitting on single spaces makes empty words from repeated spaces, and Contains
        ' treats an empty word as found.
        Dim words() As String = searchText.Split(New Char() {" "c})
        For Each word As String In words
            If text.Contains(word) = False Then
                Return False
            End If
        Next

        Return True

    End Function

    Function HasMinimumLength(ByVal text As String, ByVal minimumLength As Integer) As Boolean

        If String.IsNullOrWhiteSpace(text) = True Then Return False
        ' Text made only of whitespace fails whatever minimumLength is.
        If text.Length < minimumLength Then Return False
        Return True

    End Function
	
End Module
