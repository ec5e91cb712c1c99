Friend Class AccountKey
End Class
