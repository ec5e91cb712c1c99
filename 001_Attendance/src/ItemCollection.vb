''' <summary>
''' Answers lookups over the Subject of each ContactReport2 entry, which may be a PageCache or a
''' PhoneCallRecord; every search is a linear scan in collection order.
''' </summary>
Public Class ItemCollection
    Inherits JasperDataLayer.BaseCollection(Of ContactReport2)

    Public Property Metadata() As ItemRecord
    Public Property Options() As PrintableRichTextBox
    Public Property Title() As String
    Public Property Subject() As String
    Public Property Keywords() As String
    Public Property Description() As String = ""
    Public Property Details() As Platform.Attributes


    ''' <summary>
    ''' Only PageCache subjects with a non-Nothing EntryList are checked; the first one containing
    ''' the account gives True.
    ''' </summary>
    Public Function HasTag(ByVal account As Account) As Boolean
        Dim cache As PageCache
        For Each entry In Me
            If TypeOf entry.Subject Is PageCache Then
                cache = entry.Subject
                If Not cache.EntryList Is Nothing AndAlso cache.EntryList.Contains(account) Then Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Compares by reference, so an equal but distinct PageCache is not found.
    ''' </summary>
    Public Function ContainsGroup(ByVal group As PageCache) As Boolean
        For Each entry In Me
            If entry.Subject Is group Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' With no Nothing guard, passing Nothing matches an entry whose Subject is Nothing.
    ''' </summary>
    Public Function ContainsKey(ByVal record As PhoneCallRecord) As Boolean
        For Each entry In Me
            If entry.Subject Is record Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns the first entry holding this same instance, or Nothing.
    ''' </summary>
    Public Function FindByKey(ByVal record As PhoneCallRecord) As ContactReport2
        If record Is Nothing Then Return Nothing
        For Each entry In Me
            If entry.Subject Is record Then Return entry
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Same first-match reference search as FindByKey, keyed on a PageCache.
    ''' </summary>
    Public Function FindByGroup(ByVal group As PageCache) As ContactReport2
        If group Is Nothing Then Return Nothing
        For Each entry In Me
            If entry.Subject Is group Then Return entry
        Next
        Return Nothing
    End Function

End Class
