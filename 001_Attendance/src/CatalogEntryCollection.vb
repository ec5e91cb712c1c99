' Keeps a collection of CachedPage items, saves the ones with pending changes, and finds items
' whose Version equals an Account's PrimaryKey.
Imports JasperDataLayer

Public Class CatalogEntryCollection
   Inherits JasperDataLayer.BaseCollection(Of CachedPage)

   ''' <summary>
   ''' Only new, modified or deleted items are saved, each with the same connection string.
   ''' </summary>
   Public Sub ApplyToEligible(ByVal connectionString As String ) 
      For Each item As CachedPage In Me
         If ( item.IsModified OrElse item.IsNew OrElse item.IsMarkedDeleted ) Then item.Save(connectionString)
      Next
   End Sub

   Public Function HasConflictingItem(ByVal account As Account) As Boolean
      For Each item As CachedPage In Me
         ' Matches on the same account reference or on Version equal to PrimaryKey.
         If item.Parent Is account OrElse item.Version = account.PrimaryKey Then Return True
      Next
      Return False
   End Function

   Public Function CopyVisible() As CatalogEntryCollection
      Dim result As New CatalogEntryCollection
      For Each page As CachedPage In Me
         ' Pages marked deleted are left out, so an empty source gives an empty result.
         If Not page.IsMarkedDeleted Then result.AddUnique(page)
      Next
      Return result
   End Function

   ''' <summary>
   ''' Returns the first match, or Nothing when the account is null or nothing matches; unlike
   ''' HasConflictingItem, it does not check Parent.
   ''' </summary>
   Public Function FindByKey(ByVal account As Account) As CachedPage
      If account Is Nothing Then Return Nothing
      For Each item As CachedPage In Me
         If item.Version = account.PrimaryKey Then Return item
      Next
      Return Nothing
   End Function

End Class
