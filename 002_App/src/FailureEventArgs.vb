' Event data for a failure: friend code sets the fields, while outside handlers can read only the
' exception and context.
Option Explicit On

Public Class FailureEventArgs
    Inherits EventArgs
    Friend Exception As System.Exception
    Friend Context As FailureContext
    Friend OccurredAt As Date
    Friend ReportedAt As Date
    ''' <summary>
    ''' The Friend constructor lets only code in this assembly create instances.
    ''' </summary>
    Friend Sub New()
    End Sub
    Public ReadOnly Property Context2() As FailureContext
        Get
            Return Context
        End Get
    End Property
    Public ReadOnly Property [Error]() As System.Exception
        Get
            Return Exception
        End Get
    End Property
End Class
