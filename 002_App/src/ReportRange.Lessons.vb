' The pay periods (DataExporter) the pay windows list and report on.
Partial Friend Class ReportRange
    Inherits List(Of DataExporter)

    Public Sub AddItem(ByVal period As DataExporter)
        If period IsNot Nothing AndAlso Not Contains(period) Then Add(period)
    End Sub

    Public Sub cea3d99f3d98144e2072690aaf38ff09c(ByVal period As DataExporter)
        AddItem(period)
    End Sub

    ' Every period of the range is finalized.
    Public ReadOnly Property IsComplete As Boolean
        Get
            Return TrueForAll(Function(p) p.IsFinalized)
        End Get
    End Property
End Class
