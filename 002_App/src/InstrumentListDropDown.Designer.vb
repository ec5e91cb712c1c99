Imports C1.Win.C1Input

Partial Public Class InstrumentListDropDown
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

    Friend WithEvents InstrumentListBox As System.Windows.Forms.ListBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InstrumentListDropDown))
        Me.InstrumentListBox = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'InstrumentListBox
        '
        Me.InstrumentListBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.InstrumentListBox, "ListBox1")
        Me.InstrumentListBox.Name = "ListBox1"
        '
        'InstrumentListDropDown
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.InstrumentListBox)
        Me.Name = "InstrumentListDropDown"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
