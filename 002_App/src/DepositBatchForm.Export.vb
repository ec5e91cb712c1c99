' The deposit batch's export command, which ExportItems answers: no designer part creates it, so it is put
' beside the batch's print button when the window loads.
Partial Public Class DepositBatchForm
    Friend WithEvents ExportButton As New Button With {.Name = "ExportButton", .UseVisualStyleBackColor = True}

    Private Sub AddExportButton(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ExportButton.SetBounds(PrintBatchButton.Left, PrintBatchButton.Bottom + 4, PrintBatchButton.Width, PrintBatchButton.Height)
        ExportButton.Anchor = PrintBatchButton.Anchor
        DetailsGroup.Controls.Add(ExportButton)
    End Sub
End Class
