' The lists the search panel is given by the student database form.
Partial Public Class AdvancedSearchControl
    Friend Instruments As ChangeEventArgs
    Friend Options As Catalog2

    Friend Sub Initialize(ByVal instruments As ChangeEventArgs, ByVal options As Catalog2)
        Me.Instruments = instruments
        Me.Options = options
    End Sub
End Class
