' A list the session's caches and schedule windows hold.
Friend Class EntryList3
End Class
