' A list the session's caches and schedule windows hold.
Friend Class InvoiceBuilder
End Class
