Imports C1.Win.C1Input

Partial Public Class InstrumentSelectDropDown
    Inherits DropDownForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents InstrumentSelect As GridPanel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InstrumentSelectDropDown))
        Me.InstrumentSelect = New GridPanel
        Me.SuspendLayout()
        '
        'InstrumentSelect
        '
        resources.ApplyResources(Me.InstrumentSelect, "InstrumentSelect")
        Me.InstrumentSelect.HeaderHidden = False
        Me.InstrumentSelect.Name = "InstrumentSelect"
        Me.InstrumentSelect.SelectedItem = Nothing
        '
        'InstrumentSelectDropDown
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.InstrumentSelect)
        Me.Name = "InstrumentSelectDropDown"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
