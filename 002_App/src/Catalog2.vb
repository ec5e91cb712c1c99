Friend Class Catalog2
End Class
