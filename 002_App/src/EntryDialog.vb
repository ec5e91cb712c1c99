' The list dialog of School setup's custom-data page: OptionsForm sets ReadOnlyMode and shows it.
Friend Class EntryDialog
    Inherits Form

    Public ReadOnlyMode As Boolean

    Public Sub New()
        Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
        Controls.Add(ok)
        AcceptButton = ok
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
