''' <summary>
''' A hidden control that creates one LicenseManager2 with itself, exposes it read-only through
''' State, and paints a StringTable string at its top-left corner.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Friend Class PlaceholderControl
    Inherits System.Windows.Forms.Control

    Private _state As New LicenseManager2()

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Browsable(False) keeps State out of the designer's property grid.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public ReadOnly Property State() As LicenseManager2
        Get
            Return _state
        End Get
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.DrawString(StringTable.GetString(247703), Font, SystemBrushes.WindowText, New PointF(0.0F, 0.0F))
    End Sub
End Class
