Friend Class EntryList3
End Class
