' An invoice shown in a grid cell, with the student it bills.
Public Class CellWrapper
    Public ReadOnly Invoice As Invoice
    Public ReadOnly Student As Student

    Public Sub New(ByVal invoice As Invoice, ByVal student As Student)
        Me.Invoice = invoice
        Me.Student = student
    End Sub

    Public Overrides Function ToString() As String
        Return If(Invoice Is Nothing, "", Invoice.Total.ToString("N2"))
    End Function
End Class
