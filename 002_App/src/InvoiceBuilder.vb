Friend Class InvoiceBuilder
End Class
