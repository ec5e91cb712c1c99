Friend Class BatchFormFilter
End Class
