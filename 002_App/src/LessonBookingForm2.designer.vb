<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class LessonBookingForm2
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LessonBookingForm2))
        Me.C1NumericDCost = New C1.Win.C1Input.C1NumericEdit()
        Me.C1NumericDPrice = New C1.Win.C1Input.C1NumericEdit()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.LabelSFinishTime = New System.Windows.Forms.Label()
        Me.LabelSCost = New System.Windows.Forms.Label()
        Me.LabelSPrice = New System.Windows.Forms.Label()
        Me.LabelSInstrument = New System.Windows.Forms.Label()
        Me.LabelSStudio = New System.Windows.Forms.Label()
        Me.LabelSStartTime = New System.Windows.Forms.Label()
        Me.LabelSDay = New System.Windows.Forms.Label()
        Me.LabelSTeacher = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.GroupBoxMoveTo = New System.Windows.Forms.GroupBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.LessonStartTimeControl = New StartTimePicker()
        Me.LessonLengthControl = New LessonLengthPicker()
        Me.C1DropDownInstrument = New C1.Win.C1Input.C1DropDownControl()
        Me.LabelTeacherUsualCost = New System.Windows.Forms.Label()
        Me.LabelDStudio = New System.Windows.Forms.Label()
        Me.LabelDDay = New System.Windows.Forms.Label()
        Me.LabelDTeacher = New System.Windows.Forms.Label()
        Me.LabelTeacherUsualPrice = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        CType(Me.C1NumericDCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1NumericDPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBoxMoveTo.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.C1DropDownInstrument, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1NumericDCost
        '
        Me.C1NumericDCost.DisplayFormat.FormatType = CType(resources.GetObject("C1NumericDCost.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.C1NumericDCost.DisplayFormat.Inherit = CType(resources.GetObject("C1NumericDCost.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.C1NumericDCost.EditFormat.FormatType = CType(resources.GetObject("C1NumericDCost.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.C1NumericDCost.EditFormat.Inherit = CType(resources.GetObject("C1NumericDCost.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.C1NumericDCost, "C1NumericDCost")
        Me.C1NumericDCost.Name = "C1NumericDCost"
        '
        'C1NumericDPrice
        '
        Me.C1NumericDPrice.DisplayFormat.FormatType = CType(resources.GetObject("C1NumericDPrice.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.C1NumericDPrice.DisplayFormat.Inherit = CType(resources.GetObject("C1NumericDPrice.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.C1NumericDPrice.EditFormat.FormatType = CType(resources.GetObject("C1NumericDPrice.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.C1NumericDPrice.EditFormat.Inherit = CType(resources.GetObject("C1NumericDPrice.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.C1NumericDPrice, "C1NumericDPrice")
        Me.C1NumericDPrice.Name = "C1NumericDPrice"
        '
        'ButtonSave
        '
        resources.ApplyResources(Me.ButtonSave, "ButtonSave")
        Me.ButtonSave.Name = "ButtonSave"
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Name = "ButtonCancel"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel4)
        Me.GroupBox2.Controls.Add(Me.Panel3)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Linen
        Me.Panel4.Controls.Add(Me.LabelSFinishTime)
        Me.Panel4.Controls.Add(Me.LabelSCost)
        Me.Panel4.Controls.Add(Me.LabelSPrice)
        Me.Panel4.Controls.Add(Me.LabelSInstrument)
        Me.Panel4.Controls.Add(Me.LabelSStudio)
        Me.Panel4.Controls.Add(Me.LabelSStartTime)
        Me.Panel4.Controls.Add(Me.LabelSDay)
        Me.Panel4.Controls.Add(Me.LabelSTeacher)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'LabelSFinishTime
        '
        Me.LabelSFinishTime.BackColor = System.Drawing.Color.White
        Me.LabelSFinishTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSFinishTime, "LabelSFinishTime")
        Me.LabelSFinishTime.Name = "LabelSFinishTime"
        '
        'LabelSCost
        '
        Me.LabelSCost.BackColor = System.Drawing.Color.White
        Me.LabelSCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSCost, "LabelSCost")
        Me.LabelSCost.Name = "LabelSCost"
        '
        'LabelSPrice
        '
        Me.LabelSPrice.BackColor = System.Drawing.Color.White
        Me.LabelSPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSPrice, "LabelSPrice")
        Me.LabelSPrice.Name = "LabelSPrice"
        '
        'LabelSInstrument
        '
        Me.LabelSInstrument.BackColor = System.Drawing.Color.White
        Me.LabelSInstrument.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSInstrument, "LabelSInstrument")
        Me.LabelSInstrument.Name = "LabelSInstrument"
        '
        'LabelSStudio
        '
        Me.LabelSStudio.BackColor = System.Drawing.Color.White
        Me.LabelSStudio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSStudio, "LabelSStudio")
        Me.LabelSStudio.Name = "LabelSStudio"
        '
        'LabelSStartTime
        '
        Me.LabelSStartTime.BackColor = System.Drawing.Color.White
        Me.LabelSStartTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSStartTime, "LabelSStartTime")
        Me.LabelSStartTime.Name = "LabelSStartTime"
        '
        'LabelSDay
        '
        Me.LabelSDay.BackColor = System.Drawing.Color.White
        Me.LabelSDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSDay, "LabelSDay")
        Me.LabelSDay.Name = "LabelSDay"
        '
        'LabelSTeacher
        '
        Me.LabelSTeacher.BackColor = System.Drawing.Color.White
        Me.LabelSTeacher.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSTeacher, "LabelSTeacher")
        Me.LabelSTeacher.Name = "LabelSTeacher"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkBlue
        Me.Panel3.Controls.Add(Me.Button2)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Label27)
        Me.Panel3.Controls.Add(Me.Label26)
        Me.Panel3.Controls.Add(Me.Label16)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.Label12)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Name = "Label27"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.ForeColor = System.Drawing.Color.White
        Me.Label26.Name = "Label26"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Name = "Label16"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Name = "Label15"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Name = "Label13"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Name = "Label12"
        '
        'LabelTitle
        '
        Me.LabelTitle.BackColor = System.Drawing.Color.White
        Me.LabelTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTitle, "LabelTitle")
        Me.LabelTitle.Name = "LabelTitle"
        '
        'GroupBoxMoveTo
        '
        Me.GroupBoxMoveTo.Controls.Add(Me.Panel6)
        resources.ApplyResources(Me.GroupBoxMoveTo, "GroupBoxMoveTo")
        Me.GroupBoxMoveTo.Name = "GroupBoxMoveTo"
        Me.GroupBoxMoveTo.TabStop = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Wheat
        Me.Panel6.Controls.Add(Me.LessonStartTimeControl)
        Me.Panel6.Controls.Add(Me.LessonLengthControl)
        Me.Panel6.Controls.Add(Me.C1DropDownInstrument)
        Me.Panel6.Controls.Add(Me.LabelTeacherUsualCost)
        Me.Panel6.Controls.Add(Me.LabelDStudio)
        Me.Panel6.Controls.Add(Me.LabelDDay)
        Me.Panel6.Controls.Add(Me.LabelDTeacher)
        Me.Panel6.Controls.Add(Me.C1NumericDPrice)
        Me.Panel6.Controls.Add(Me.C1NumericDCost)
        Me.Panel6.Controls.Add(Me.LabelTeacherUsualPrice)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'LessonStartTimeControl
        '
        Me.LessonStartTimeControl.LessonPicker = Me.LessonLengthControl
        resources.ApplyResources(Me.LessonStartTimeControl, "LessonStartTimeControl")
        Me.LessonStartTimeControl.IsReady = False
        Me.LessonStartTimeControl.Name = "LessonStartTimeControl"
        Me.LessonStartTimeControl.StartTime = New Date(1, 1, 1, 15, 30, 0, 0)
        '
        'LessonLengthControl
        '
        Me.LessonLengthControl.EndTime = New Date(CType(0, Long))
        resources.ApplyResources(Me.LessonLengthControl, "LessonLengthControl")
        Me.LessonLengthControl.LengthMinutes = CType(0, Byte)
        Me.LessonLengthControl.SlotLengthMinutes = 120
        Me.LessonLengthControl.Name = "LessonLengthControl"
        Me.LessonLengthControl.StartTime = New Date(CType(0, Long))
        '
        'C1DropDownInstrument
        '
        Me.C1DropDownInstrument.DropDownFormClassName = "App.InstrumentSelectDropDown, PELLAVEL"
        resources.ApplyResources(Me.C1DropDownInstrument, "C1DropDownInstrument")
        Me.C1DropDownInstrument.HideSelection = False
        Me.C1DropDownInstrument.Name = "C1DropDownInstrument"
        Me.C1DropDownInstrument.NumericInput = False
        Me.C1DropDownInstrument.TextDetached = True
        '
        'LabelTeacherUsualCost
        '
        Me.LabelTeacherUsualCost.BackColor = System.Drawing.Color.SlateBlue
        Me.LabelTeacherUsualCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTeacherUsualCost, "LabelTeacherUsualCost")
        Me.LabelTeacherUsualCost.ForeColor = System.Drawing.Color.White
        Me.LabelTeacherUsualCost.Name = "LabelTeacherUsualCost"
        '
        'LabelDStudio
        '
        Me.LabelDStudio.BackColor = System.Drawing.Color.White
        Me.LabelDStudio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelDStudio, "LabelDStudio")
        Me.LabelDStudio.Name = "LabelDStudio"
        '
        'LabelDDay
        '
        Me.LabelDDay.BackColor = System.Drawing.Color.White
        Me.LabelDDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelDDay, "LabelDDay")
        Me.LabelDDay.Name = "LabelDDay"
        '
        'LabelDTeacher
        '
        Me.LabelDTeacher.BackColor = System.Drawing.Color.White
        Me.LabelDTeacher.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelDTeacher, "LabelDTeacher")
        Me.LabelDTeacher.Name = "LabelDTeacher"
        '
        'LabelTeacherUsualPrice
        '
        Me.LabelTeacherUsualPrice.BackColor = System.Drawing.Color.SlateBlue
        Me.LabelTeacherUsualPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTeacherUsualPrice, "LabelTeacherUsualPrice")
        Me.LabelTeacherUsualPrice.ForeColor = System.Drawing.Color.White
        Me.LabelTeacherUsualPrice.Name = "LabelTeacherUsualPrice"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'LessonBookingForm2
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBoxMoveTo)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.LabelTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LessonBookingForm2"
        CType(Me.C1NumericDCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1NumericDPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBoxMoveTo.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.C1DropDownInstrument, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxMoveTo As System.Windows.Forms.GroupBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents C1DropDownInstrument As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents LabelSTeacher As System.Windows.Forms.Label
    Friend WithEvents LabelSFinishTime As System.Windows.Forms.Label
    Friend WithEvents LabelSStartTime As System.Windows.Forms.Label
    Friend WithEvents LabelSDay As System.Windows.Forms.Label
    Friend WithEvents LabelSStudio As System.Windows.Forms.Label
    Friend WithEvents LabelSInstrument As System.Windows.Forms.Label
    Friend WithEvents LabelSCost As System.Windows.Forms.Label
    Friend WithEvents LabelSPrice As System.Windows.Forms.Label
    Friend WithEvents LabelDStudio As System.Windows.Forms.Label
    Friend WithEvents LabelDDay As System.Windows.Forms.Label
    Friend WithEvents LabelDTeacher As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents C1NumericDCost As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents C1NumericDPrice As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents LabelTeacherUsualCost As System.Windows.Forms.Label
    Friend WithEvents LabelTeacherUsualPrice As System.Windows.Forms.Label
    Friend WithEvents LessonStartTimeControl As StartTimePicker
    Friend WithEvents LessonLengthControl As LessonLengthPicker
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
End Class
