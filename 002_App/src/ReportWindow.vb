' A report whose rows are the families it lists, each with its lessons and notes.
Public Class ReportWindow
    Inherits ContactReport

    Public ReadOnly Property Groups As IList
        Get
            Return TryCast(Items, IList)
        End Get
    End Property
End Class
