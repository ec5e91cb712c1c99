Partial Class BillingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents, so methods of BillingForm can handle these labels' events through
    ''' Handles clauses; each field holds Nothing until a Label is assigned.
    ''' </summary>
    Public WithEvents EndDateLabel As System.Windows.Forms.Label
    Public WithEvents StartDateLabel As System.Windows.Forms.Label
    Public WithEvents NameLabel2 As System.Windows.Forms.Label
    Public WithEvents CodeLabel As System.Windows.Forms.Label
    Public WithEvents DateLabel As System.Windows.Forms.Label
    Public WithEvents CountLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Friend rather than Public, so this help provider is reachable only within its own assembly.
    ''' </summary>
    Friend WithEvents ContextHelp As System.Windows.Forms.HelpProvider
    Public WithEvents ContentPanel2 As System.Windows.Forms.Panel
    Public WithEvents CodeHintLabel As System.Windows.Forms.Label
    Public WithEvents RangeLabel As System.Windows.Forms.Label
    Public WithEvents UnitLabel As System.Windows.Forms.Label
End Class
