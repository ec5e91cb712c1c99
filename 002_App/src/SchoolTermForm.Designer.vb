<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SchoolTermForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SchoolTermForm))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonTransfer = New System.Windows.Forms.Button()
        Me.LabelTransfer = New System.Windows.Forms.Label()
        Me.ButtonCancelTransfer = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ButtonEraseSchoolTerm = New System.Windows.Forms.Button()
        Me.ButtonCopy = New System.Windows.Forms.Button()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonEmptySchedule = New System.Windows.Forms.Button()
        Me.ButtonAddNewTerm = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.C1FlexGridSchoolTerms = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.GroupBox1.SuspendLayout()
        CType(Me.C1FlexGridSchoolTerms, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        BlankImages.Fill(Me.ImageList1, 1)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        '
        'ButtonTransfer
        '
        resources.ApplyResources(Me.ButtonTransfer, "ButtonTransfer")
        Me.ButtonTransfer.Name = "ButtonTransfer"
        '
        'LabelTransfer
        '
        resources.ApplyResources(Me.LabelTransfer, "LabelTransfer")
        Me.LabelTransfer.Name = "LabelTransfer"
        '
        'ButtonCancelTransfer
        '
        resources.ApplyResources(Me.ButtonCancelTransfer, "ButtonCancelTransfer")
        Me.ButtonCancelTransfer.Name = "ButtonCancelTransfer"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.ButtonCancelTransfer)
        Me.GroupBox1.Controls.Add(Me.ButtonTransfer)
        Me.GroupBox1.Controls.Add(Me.LabelTransfer)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'ButtonEraseSchoolTerm
        '
        resources.ApplyResources(Me.ButtonEraseSchoolTerm, "ButtonEraseSchoolTerm")
        Me.ButtonEraseSchoolTerm.Name = "ButtonEraseSchoolTerm"
        '
        'ButtonCopy
        '
        resources.ApplyResources(Me.ButtonCopy, "ButtonCopy")
        Me.ButtonCopy.Name = "ButtonCopy"
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        BlankImages.Fill(Me.ImageList2, 1)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        '
        'ButtonEmptySchedule
        '
        resources.ApplyResources(Me.ButtonEmptySchedule, "ButtonEmptySchedule")
        Me.ButtonEmptySchedule.Name = "ButtonEmptySchedule"
        '
        'ButtonAddNewTerm
        '
        resources.ApplyResources(Me.ButtonAddNewTerm, "ButtonAddNewTerm")
        Me.ButtonAddNewTerm.Name = "ButtonAddNewTerm"
        '
        'ButtonClose
        '
        resources.ApplyResources(Me.ButtonClose, "ButtonClose")
        Me.ButtonClose.Name = "ButtonClose"
        '
        'C1FlexGridSchoolTerms
        '
        Me.C1FlexGridSchoolTerms.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.C1FlexGridSchoolTerms.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        resources.ApplyResources(Me.C1FlexGridSchoolTerms, "C1FlexGridSchoolTerms")
        Me.C1FlexGridSchoolTerms.Cursor = System.Windows.Forms.Cursors.Default
        Me.C1FlexGridSchoolTerms.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.C1FlexGridSchoolTerms.Name = "C1FlexGridSchoolTerms"
        Me.C1FlexGridSchoolTerms.Rows.Count = 11
        Me.C1FlexGridSchoolTerms.Rows.DefaultSize = 17
        Me.C1FlexGridSchoolTerms.Rows.Fixed = 2
        Me.C1FlexGridSchoolTerms.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.C1FlexGridSchoolTerms.ShowErrors = True
        Me.C1FlexGridSchoolTerms.StyleInfo = resources.GetString("C1FlexGridSchoolTerms.StyleInfo")
        '
        'SchoolTermForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonEraseSchoolTerm)
        Me.Controls.Add(Me.ButtonCopy)
        Me.Controls.Add(Me.ButtonEmptySchedule)
        Me.Controls.Add(Me.ButtonAddNewTerm)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.C1FlexGridSchoolTerms)
        Me.MinimizeBox = False
        Me.Name = "SchoolTerms"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.C1FlexGridSchoolTerms, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ButtonTransfer As System.Windows.Forms.Button
    Friend WithEvents LabelTransfer As System.Windows.Forms.Label
    Friend WithEvents ButtonCancelTransfer As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonEraseSchoolTerm As System.Windows.Forms.Button
    Friend WithEvents ButtonCopy As System.Windows.Forms.Button
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ButtonEmptySchedule As System.Windows.Forms.Button
    Friend WithEvents ButtonAddNewTerm As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents C1FlexGridSchoolTerms As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
