<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransactionPrintForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TransactionPrintForm))
        Me.GroupBoxTransactionSelection = New System.Windows.Forms.GroupBox()
        Me.RadioButtonAll = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCollected = New System.Windows.Forms.RadioButton()
        Me.RadioButtonToBeCollected = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CheckBoxPrintPreview = New System.Windows.Forms.CheckBox()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.ButtonRestore = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxTablesPerPage = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBoxStudiosPerTable = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LabelPhone2 = New System.Windows.Forms.Label()
        Me.LabelPhone1 = New System.Windows.Forms.Label()
        Me.LabelParent2 = New System.Windows.Forms.Label()
        Me.LabelParent1 = New System.Windows.Forms.Label()
        Me.LabelMisc6 = New System.Windows.Forms.Label()
        Me.LabelMisc8 = New System.Windows.Forms.Label()
        Me.C1Report1 = New C1.Win.C1Report.C1Report()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonDetailed = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSummary = New System.Windows.Forms.RadioButton()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.GroupBoxTransactionSelection.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.C1Report1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxTransactionSelection
        '
        Me.GroupBoxTransactionSelection.BackColor = System.Drawing.Color.LightSkyBlue
        Me.GroupBoxTransactionSelection.Controls.Add(Me.RadioButtonAll)
        Me.GroupBoxTransactionSelection.Controls.Add(Me.RadioButtonCollected)
        Me.GroupBoxTransactionSelection.Controls.Add(Me.RadioButtonToBeCollected)
        resources.ApplyResources(Me.GroupBoxTransactionSelection, "GroupBoxTransactionSelection")
        Me.GroupBoxTransactionSelection.Name = "GroupBoxTransactionSelection"
        Me.GroupBoxTransactionSelection.TabStop = False
        '
        'RadioButtonAll
        '
        resources.ApplyResources(Me.RadioButtonAll, "RadioButtonAll")
        Me.RadioButtonAll.Name = "RadioButtonAll"
        Me.RadioButtonAll.UseVisualStyleBackColor = True
        '
        'RadioButtonCollected
        '
        resources.ApplyResources(Me.RadioButtonCollected, "RadioButtonCollected")
        Me.RadioButtonCollected.Name = "RadioButtonCollected"
        Me.RadioButtonCollected.UseVisualStyleBackColor = True
        '
        'RadioButtonToBeCollected
        '
        resources.ApplyResources(Me.RadioButtonToBeCollected, "RadioButtonToBeCollected")
        Me.RadioButtonToBeCollected.Checked = True
        Me.RadioButtonToBeCollected.Name = "RadioButtonToBeCollected"
        Me.RadioButtonToBeCollected.TabStop = True
        Me.RadioButtonToBeCollected.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        '
        'CheckBoxPrintPreview
        '
        resources.ApplyResources(Me.CheckBoxPrintPreview, "CheckBoxPrintPreview")
        Me.CheckBoxPrintPreview.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxPrintPreview.Checked = True
        Me.CheckBoxPrintPreview.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxPrintPreview.Name = "CheckBoxPrintPreview"
        Me.CheckBoxPrintPreview.UseVisualStyleBackColor = False
        '
        'ButtonPrint
        '
        resources.ApplyResources(Me.ButtonPrint, "ButtonPrint")
        Me.ButtonPrint.Name = "ButtonPrint"
        '
        'ButtonClose
        '
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ButtonClose, "ButtonClose")
        Me.ButtonClose.Name = "ButtonClose"
        '
        'ButtonRestore
        '
        resources.ApplyResources(Me.ButtonRestore, "ButtonRestore")
        Me.ButtonRestore.Name = "ButtonRestore"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'TextBoxTablesPerPage
        '
        resources.ApplyResources(Me.TextBoxTablesPerPage, "TextBoxTablesPerPage")
        Me.TextBoxTablesPerPage.Name = "TextBoxTablesPerPage"
        '
        'TextBox3
        '
        resources.ApplyResources(Me.TextBox3, "TextBox3")
        Me.TextBox3.Name = "TextBox3"
        '
        'TextBoxStudiosPerTable
        '
        resources.ApplyResources(Me.TextBoxStudiosPerTable, "TextBoxStudiosPerTable")
        Me.TextBoxStudiosPerTable.Name = "TextBoxStudiosPerTable"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.LightGray
        Me.GroupBox3.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.LabelPhone2)
        Me.Panel2.Controls.Add(Me.LabelPhone1)
        Me.Panel2.Controls.Add(Me.LabelParent2)
        Me.Panel2.Controls.Add(Me.LabelParent1)
        Me.Panel2.Controls.Add(Me.LabelMisc6)
        Me.Panel2.Controls.Add(Me.LabelMisc8)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'LabelPhone2
        '
        Me.LabelPhone2.BackColor = System.Drawing.Color.White
        Me.LabelPhone2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelPhone2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LabelPhone2, "LabelPhone2")
        Me.LabelPhone2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelPhone2.Name = "LabelPhone2"
        '
        'LabelPhone1
        '
        Me.LabelPhone1.BackColor = System.Drawing.Color.White
        Me.LabelPhone1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelPhone1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LabelPhone1, "LabelPhone1")
        Me.LabelPhone1.ForeColor = System.Drawing.Color.Black
        Me.LabelPhone1.Name = "LabelPhone1"
        '
        'LabelParent2
        '
        Me.LabelParent2.BackColor = System.Drawing.Color.White
        Me.LabelParent2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelParent2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LabelParent2, "LabelParent2")
        Me.LabelParent2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelParent2.Name = "LabelParent2"
        '
        'LabelParent1
        '
        Me.LabelParent1.BackColor = System.Drawing.Color.White
        Me.LabelParent1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelParent1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LabelParent1, "LabelParent1")
        Me.LabelParent1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelParent1.Name = "LabelParent1"
        '
        'LabelMisc6
        '
        Me.LabelMisc6.BackColor = System.Drawing.Color.Transparent
        Me.LabelMisc6.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LabelMisc6, "LabelMisc6")
        Me.LabelMisc6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelMisc6.Name = "LabelMisc6"
        '
        'LabelMisc8
        '
        Me.LabelMisc8.BackColor = System.Drawing.Color.Transparent
        Me.LabelMisc8.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LabelMisc8, "LabelMisc8")
        Me.LabelMisc8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelMisc8.Name = "LabelMisc8"
        '
        'C1Report1
        '
        Me.C1Report1.ReportDefinition = resources.GetString("C1Report1.ReportDefinition")
        Me.C1Report1.ReportName = "BSSCourseList"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightSkyBlue
        Me.GroupBox1.Controls.Add(Me.RadioButtonDetailed)
        Me.GroupBox1.Controls.Add(Me.RadioButtonSummary)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'RadioButtonDetailed
        '
        resources.ApplyResources(Me.RadioButtonDetailed, "RadioButtonDetailed")
        Me.RadioButtonDetailed.Name = "RadioButtonDetailed"
        Me.RadioButtonDetailed.UseVisualStyleBackColor = True
        '
        'RadioButtonSummary
        '
        resources.ApplyResources(Me.RadioButtonSummary, "RadioButtonSummary")
        Me.RadioButtonSummary.Checked = True
        Me.RadioButtonSummary.Name = "RadioButtonSummary"
        Me.RadioButtonSummary.TabStop = True
        Me.RadioButtonSummary.UseVisualStyleBackColor = True
        '
        'BSSCourseList
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.CancelButton = Me.ButtonClose
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBoxTransactionSelection)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonPrint)
        Me.Controls.Add(Me.CheckBoxPrintPreview)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BSSCourseList"
        Me.GroupBoxTransactionSelection.ResumeLayout(False)
        Me.GroupBoxTransactionSelection.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.C1Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBoxTransactionSelection As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxPrintPreview As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ButtonRestore As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTablesPerPage As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxStudiosPerTable As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents LabelPhone2 As System.Windows.Forms.Label
    Public WithEvents LabelPhone1 As System.Windows.Forms.Label
    Public WithEvents LabelParent2 As System.Windows.Forms.Label
    Public WithEvents LabelParent1 As System.Windows.Forms.Label
    Public WithEvents LabelMisc6 As System.Windows.Forms.Label
    Public WithEvents LabelMisc8 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonCollected As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonToBeCollected As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAll As System.Windows.Forms.RadioButton
    Friend WithEvents C1Report1 As C1.Win.C1Report.C1Report
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDetailed As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSummary As System.Windows.Forms.RadioButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
