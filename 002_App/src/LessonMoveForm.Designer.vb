<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LessonMoveForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LessonMoveForm))
        Me.HeaderLabel = New System.Windows.Forms.Label
        Me.GroupMoveFrom = New System.Windows.Forms.GroupBox
        Me.PanelMoveFrom = New System.Windows.Forms.Panel
        Me.FinishTimeLabel = New System.Windows.Forms.Label
        Me.CostLabel = New System.Windows.Forms.Label
        Me.PriceLabel = New System.Windows.Forms.Label
        Me.InstrumentLabel = New System.Windows.Forms.Label
        Me.StudioLabel = New System.Windows.Forms.Label
        Me.LabelDay = New System.Windows.Forms.Label
        Me.StartTimeLabel = New System.Windows.Forms.Label
        Me.TeacherLabel = New System.Windows.Forms.Label
        Me.PanelHeader = New System.Windows.Forms.Panel
        Me.LabelHeaderTitle = New System.Windows.Forms.Label
        Me.LabelHeaderSubtitle = New System.Windows.Forms.Label
        Me.LabelHeaderTime = New System.Windows.Forms.Label
        Me.LabelHeaderCost = New System.Windows.Forms.Label
        Me.LabelHeaderPrice = New System.Windows.Forms.Label
        Me.LabelHeaderInstrument = New System.Windows.Forms.Label
        Me.LabelHeaderStudio = New System.Windows.Forms.Label
        Me.LabelHeaderTeacher = New System.Windows.Forms.Label
        Me.LabelSummary = New System.Windows.Forms.Label
        Me.GroupMoveTo = New System.Windows.Forms.GroupBox
        Me.PanelMoveTo = New System.Windows.Forms.Panel
        Me.LessonStartTimeControl = New StartTimePicker
        Me.LessonLengthControl = New LessonLengthPicker
        Me.DateLesson = New C1.Win.C1Input.C1DateEdit
        Me.DropDownInstrument = New C1.Win.C1Input.C1DropDownControl
        Me.LabelInstrument = New System.Windows.Forms.Label
        Me.LabelTargetStudio = New System.Windows.Forms.Label
        Me.LabelTeacherTitle = New System.Windows.Forms.Label
        Me.LabelTeacherName = New System.Windows.Forms.Label
        Me.NumericPrice = New C1.Win.C1Input.C1NumericEdit
        Me.NumericCost = New C1.Win.C1Input.C1NumericEdit
        Me.LabelUsualPrice = New System.Windows.Forms.Label
        Me.PanelTeacher = New System.Windows.Forms.Panel
        Me.ButtonGetTeacher = New System.Windows.Forms.Button
        Me.LabelTeacherHeader = New System.Windows.Forms.Label
        Me.LabelUsualCost = New System.Windows.Forms.Label
        Me.LabelMoveTeacher = New System.Windows.Forms.Label
        Me.LabelDayUnit = New System.Windows.Forms.Label
        Me.LabelDateTitle = New System.Windows.Forms.Label
        Me.LabelDateText = New System.Windows.Forms.Label
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonSave = New System.Windows.Forms.Button
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.ComboStudio = New System.Windows.Forms.ComboBox
        Me.GroupMoveFrom.SuspendLayout()
        Me.PanelMoveFrom.SuspendLayout()
        Me.PanelHeader.SuspendLayout()
        Me.GroupMoveTo.SuspendLayout()
        Me.PanelMoveTo.SuspendLayout()
        CType(Me.DateLesson, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DropDownInstrument, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericCost, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTeacher.SuspendLayout()
        Me.SuspendLayout()
        '
        'HeaderLabel
        '
        Me.HeaderLabel.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.HeaderLabel, "Label3")
        Me.HeaderLabel.Name = "Label3"
        '
        'GroupMoveFrom
        '
        Me.GroupMoveFrom.Controls.Add(Me.PanelMoveFrom)
        Me.GroupMoveFrom.Controls.Add(Me.PanelHeader)
        resources.ApplyResources(Me.GroupMoveFrom, "GroupMoveFrom")
        Me.GroupMoveFrom.Name = "GroupMoveFrom"
        Me.GroupMoveFrom.TabStop = False
        '
        'PanelMoveFrom
        '
        Me.PanelMoveFrom.BackColor = System.Drawing.Color.Snow
        Me.PanelMoveFrom.Controls.Add(Me.FinishTimeLabel)
        Me.PanelMoveFrom.Controls.Add(Me.CostLabel)
        Me.PanelMoveFrom.Controls.Add(Me.PriceLabel)
        Me.PanelMoveFrom.Controls.Add(Me.InstrumentLabel)
        Me.PanelMoveFrom.Controls.Add(Me.StudioLabel)
        Me.PanelMoveFrom.Controls.Add(Me.LabelDay)
        Me.PanelMoveFrom.Controls.Add(Me.StartTimeLabel)
        Me.PanelMoveFrom.Controls.Add(Me.TeacherLabel)
        resources.ApplyResources(Me.PanelMoveFrom, "Panel4")
        Me.PanelMoveFrom.Name = "Panel4"
        '
        'FinishTimeLabel
        '
        Me.FinishTimeLabel.BackColor = System.Drawing.Color.White
        Me.FinishTimeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.FinishTimeLabel, "LabelSFinishTime")
        Me.FinishTimeLabel.Name = "LabelSFinishTime"
        '
        'CostLabel
        '
        Me.CostLabel.BackColor = System.Drawing.Color.White
        Me.CostLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.CostLabel, "LabelSCost")
        Me.CostLabel.Name = "LabelSCost"
        '
        'PriceLabel
        '
        Me.PriceLabel.BackColor = System.Drawing.Color.White
        Me.PriceLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.PriceLabel, "LabelSPrice")
        Me.PriceLabel.Name = "LabelSPrice"
        '
        'InstrumentLabel
        '
        Me.InstrumentLabel.BackColor = System.Drawing.Color.White
        Me.InstrumentLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.InstrumentLabel, "LabelSInstrument")
        Me.InstrumentLabel.Name = "LabelSInstrument"
        '
        'StudioLabel
        '
        Me.StudioLabel.BackColor = System.Drawing.Color.White
        Me.StudioLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.StudioLabel, "LabelSStudio")
        Me.StudioLabel.Name = "LabelSStudio"
        '
        'LabelDay
        '
        Me.LabelDay.BackColor = System.Drawing.Color.White
        Me.LabelDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelDay, "LabelSDay")
        Me.LabelDay.Name = "LabelSDay"
        '
        'StartTimeLabel
        '
        Me.StartTimeLabel.BackColor = System.Drawing.Color.White
        Me.StartTimeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.StartTimeLabel, "LabelSStartTime")
        Me.StartTimeLabel.Name = "LabelSStartTime"
        '
        'TeacherLabel
        '
        Me.TeacherLabel.BackColor = System.Drawing.Color.White
        Me.TeacherLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TeacherLabel, "LabelSTeacher")
        Me.TeacherLabel.Name = "LabelSTeacher"
        '
        'PanelHeader
        '
        Me.PanelHeader.BackColor = System.Drawing.Color.DarkGreen
        Me.PanelHeader.Controls.Add(Me.LabelHeaderTitle)
        Me.PanelHeader.Controls.Add(Me.LabelHeaderSubtitle)
        Me.PanelHeader.Controls.Add(Me.LabelHeaderTime)
        Me.PanelHeader.Controls.Add(Me.LabelHeaderCost)
        Me.PanelHeader.Controls.Add(Me.LabelHeaderPrice)
        Me.PanelHeader.Controls.Add(Me.LabelHeaderInstrument)
        Me.PanelHeader.Controls.Add(Me.LabelHeaderStudio)
        Me.PanelHeader.Controls.Add(Me.LabelHeaderTeacher)
        resources.ApplyResources(Me.PanelHeader, "Panel3")
        Me.PanelHeader.Name = "Panel3"
        '
        'LabelHeaderTitle
        '
        resources.ApplyResources(Me.LabelHeaderTitle, "Label2")
        Me.LabelHeaderTitle.ForeColor = System.Drawing.Color.White
        Me.LabelHeaderTitle.Name = "Label2"
        '
        'LabelHeaderSubtitle
        '
        resources.ApplyResources(Me.LabelHeaderSubtitle, "Label15")
        Me.LabelHeaderSubtitle.ForeColor = System.Drawing.Color.White
        Me.LabelHeaderSubtitle.Name = "Label15"
        '
        'LabelHeaderTime
        '
        resources.ApplyResources(Me.LabelHeaderTime, "Label1")
        Me.LabelHeaderTime.ForeColor = System.Drawing.Color.White
        Me.LabelHeaderTime.Name = "Label1"
        '
        'LabelHeaderCost
        '
        resources.ApplyResources(Me.LabelHeaderCost, "Label27")
        Me.LabelHeaderCost.ForeColor = System.Drawing.Color.White
        Me.LabelHeaderCost.Name = "Label27"
        '
        'LabelHeaderPrice
        '
        resources.ApplyResources(Me.LabelHeaderPrice, "Label26")
        Me.LabelHeaderPrice.ForeColor = System.Drawing.Color.White
        Me.LabelHeaderPrice.Name = "Label26"
        '
        'LabelHeaderInstrument
        '
        resources.ApplyResources(Me.LabelHeaderInstrument, "Label16")
        Me.LabelHeaderInstrument.ForeColor = System.Drawing.Color.White
        Me.LabelHeaderInstrument.Name = "Label16"
        '
        'LabelHeaderStudio
        '
        resources.ApplyResources(Me.LabelHeaderStudio, "Label12")
        Me.LabelHeaderStudio.ForeColor = System.Drawing.Color.White
        Me.LabelHeaderStudio.Name = "Label12"
        '
        'LabelHeaderTeacher
        '
        resources.ApplyResources(Me.LabelHeaderTeacher, "Label13")
        Me.LabelHeaderTeacher.ForeColor = System.Drawing.Color.White
        Me.LabelHeaderTeacher.Name = "Label13"
        '
        'LabelSummary
        '
        Me.LabelSummary.BackColor = System.Drawing.Color.White
        Me.LabelSummary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSummary, "LabelSStudent")
        Me.LabelSummary.Name = "LabelSStudent"
        '
        'GroupMoveTo
        '
        Me.GroupMoveTo.Controls.Add(Me.PanelMoveTo)
        Me.GroupMoveTo.Controls.Add(Me.PanelTeacher)
        resources.ApplyResources(Me.GroupMoveTo, "GroupBoxMoveTo")
        Me.GroupMoveTo.Name = "GroupBoxMoveTo"
        Me.GroupMoveTo.TabStop = False
        '
        'PanelMoveTo
        '
        Me.PanelMoveTo.BackColor = System.Drawing.Color.Snow
        Me.PanelMoveTo.Controls.Add(Me.LessonStartTimeControl)
        Me.PanelMoveTo.Controls.Add(Me.LessonLengthControl)
        Me.PanelMoveTo.Controls.Add(Me.DateLesson)
        Me.PanelMoveTo.Controls.Add(Me.DropDownInstrument)
        Me.PanelMoveTo.Controls.Add(Me.LabelTargetStudio)
        Me.PanelMoveTo.Controls.Add(Me.LabelTeacherTitle)
        Me.PanelMoveTo.Controls.Add(Me.LabelTeacherName)
        Me.PanelMoveTo.Controls.Add(Me.NumericPrice)
        Me.PanelMoveTo.Controls.Add(Me.NumericCost)
        Me.PanelMoveTo.Controls.Add(Me.LabelUsualPrice)
        resources.ApplyResources(Me.PanelMoveTo, "Panel6")
        Me.PanelMoveTo.Name = "Panel6"
        '
        'LessonStartTimeControl
        '
        Me.LessonStartTimeControl.LessonPicker = Nothing
        resources.ApplyResources(Me.LessonStartTimeControl, "UcLessonStartTime1")
        Me.LessonStartTimeControl.IsReady = False
        Me.LessonStartTimeControl.Name = "UcLessonStartTime1"
        Me.LessonStartTimeControl.StartTime = New Date(1, 1, 1, 15, 30, 0, 0)
        '
        'LessonLengthControl
        '
        Me.LessonLengthControl.EndTime = New Date(CType(0, Long))
        resources.ApplyResources(Me.LessonLengthControl, "UCDLessonLength1")
        Me.LessonLengthControl.LengthMinutes = 0
        Me.LessonLengthControl.SlotLengthMinutes = 120
        Me.LessonLengthControl.Name = "UCDLessonLength1"
        Me.LessonLengthControl.StartTime = New Date(CType(0, Long))
        '
        'DateLesson
        '
        resources.ApplyResources(Me.DateLesson, "C1DateDDate")
        Me.DateLesson.DropDownFormClassName = "C1.Win.C1Input.C1DateTimePickerForm"
        Me.DateLesson.Name = "C1DateDDate"
        '
        'DropDownInstrument
        '
        Me.DropDownInstrument.DropDownFormClassName = "App.InstrumentSelectDropDown"
        resources.ApplyResources(Me.DropDownInstrument, "C1DropDownInstrument")
        Me.DropDownInstrument.HideSelection = False
        Me.DropDownInstrument.Label = Me.LabelInstrument
        Me.DropDownInstrument.Name = "C1DropDownInstrument"
        Me.DropDownInstrument.NumericInput = False
        Me.DropDownInstrument.TextDetached = True
        '
        'LabelInstrument
        '
        resources.ApplyResources(Me.LabelInstrument, "Label41")
        Me.LabelInstrument.Name = "Label41"
        '
        'LabelTargetStudio
        '
        Me.LabelTargetStudio.BackColor = System.Drawing.Color.White
        Me.LabelTargetStudio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTargetStudio, "LabelDStudio")
        Me.LabelTargetStudio.Name = "LabelDStudio"
        '
        'LabelTeacherTitle
        '
        Me.LabelTeacherTitle.BackColor = System.Drawing.Color.SlateBlue
        Me.LabelTeacherTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTeacherTitle, "LabelTeacherUsualCost")
        Me.LabelTeacherTitle.ForeColor = System.Drawing.Color.White
        Me.LabelTeacherTitle.Name = "LabelTeacherUsualCost"
        '
        'LabelTeacherName
        '
        Me.LabelTeacherName.BackColor = System.Drawing.Color.White
        Me.LabelTeacherName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTeacherName, "LabelDTeacher")
        Me.LabelTeacherName.Name = "LabelDTeacher"
        '
        'NumericPrice
        '
        Me.NumericPrice.DisplayFormat.FormatType = CType(resources.GetObject("C1NumericDPrice.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.NumericPrice.DisplayFormat.Inherit = CType(resources.GetObject("C1NumericDPrice.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.NumericPrice.EditFormat.FormatType = CType(resources.GetObject("C1NumericDPrice.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.NumericPrice.EditFormat.Inherit = CType(resources.GetObject("C1NumericDPrice.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.NumericPrice, "C1NumericDPrice")
        Me.NumericPrice.Name = "C1NumericDPrice"
        '
        'NumericCost
        '
        Me.NumericCost.DisplayFormat.FormatType = CType(resources.GetObject("C1NumericDCost.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.NumericCost.DisplayFormat.Inherit = CType(resources.GetObject("C1NumericDCost.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.NumericCost.EditFormat.FormatType = CType(resources.GetObject("C1NumericDCost.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.NumericCost.EditFormat.Inherit = CType(resources.GetObject("C1NumericDCost.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.NumericCost, "C1NumericDCost")
        Me.NumericCost.Name = "C1NumericDCost"
        '
        'LabelUsualPrice
        '
        Me.LabelUsualPrice.BackColor = System.Drawing.Color.SlateBlue
        Me.LabelUsualPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelUsualPrice, "LabelTeacherUsualPrice")
        Me.LabelUsualPrice.ForeColor = System.Drawing.Color.White
        Me.LabelUsualPrice.Name = "LabelTeacherUsualPrice"
        '
        'PanelTeacher
        '
        Me.PanelTeacher.BackColor = System.Drawing.Color.CadetBlue
        Me.PanelTeacher.Controls.Add(Me.ButtonGetTeacher)
        Me.PanelTeacher.Controls.Add(Me.LabelTeacherHeader)
        Me.PanelTeacher.Controls.Add(Me.LabelUsualCost)
        Me.PanelTeacher.Controls.Add(Me.LabelMoveTeacher)
        Me.PanelTeacher.Controls.Add(Me.LabelInstrument)
        Me.PanelTeacher.Controls.Add(Me.LabelDayUnit)
        Me.PanelTeacher.Controls.Add(Me.LabelDateTitle)
        Me.PanelTeacher.Controls.Add(Me.LabelDateText)
        resources.ApplyResources(Me.PanelTeacher, "Panel7")
        Me.PanelTeacher.Name = "Panel7"
        '
        'ButtonGetTeacher
        '
        Me.ButtonGetTeacher.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButtonGetTeacher, "ButtonGetTeacher")
        Me.ButtonGetTeacher.Name = "ButtonGetTeacher"
        Me.ButtonGetTeacher.UseVisualStyleBackColor = False
        '
        'LabelTeacherHeader
        '
        resources.ApplyResources(Me.LabelTeacherHeader, "Label7")
        Me.LabelTeacherHeader.ForeColor = System.Drawing.Color.Black
        Me.LabelTeacherHeader.Name = "Label7"
        '
        'LabelUsualCost
        '
        resources.ApplyResources(Me.LabelUsualCost, "Label38")
        Me.LabelUsualCost.Name = "Label38"
        '
        'LabelMoveTeacher
        '
        resources.ApplyResources(Me.LabelMoveTeacher, "Label39")
        Me.LabelMoveTeacher.Name = "Label39"
        '
        'LabelDayUnit
        '
        resources.ApplyResources(Me.LabelDayUnit, "Label42")
        Me.LabelDayUnit.Name = "Label42"
        '
        'LabelDateTitle
        '
        resources.ApplyResources(Me.LabelDateTitle, "Label43")
        Me.LabelDateTitle.Name = "Label43"
        '
        'LabelDateText
        '
        resources.ApplyResources(Me.LabelDateText, "Label44")
        Me.LabelDateText.Name = "Label44"
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Name = "ButtonCancel"
        '
        'ButtonSave
        '
        resources.ApplyResources(Me.ButtonSave, "ButtonSave")
        Me.ButtonSave.Name = "ButtonSave"
        '
        'ComboStudio
        '
        resources.ApplyResources(Me.ComboStudio, "cmbStudio")
        Me.ComboStudio.Name = "cmbStudio"
        '
        'LessonMoveForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.ComboStudio)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.GroupMoveTo)
        Me.Controls.Add(Me.HeaderLabel)
        Me.Controls.Add(Me.GroupMoveFrom)
        Me.Controls.Add(Me.LabelSummary)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddLesson3"
        Me.ShowInTaskbar = False
        Me.GroupMoveFrom.ResumeLayout(False)
        Me.PanelMoveFrom.ResumeLayout(False)
        Me.PanelHeader.ResumeLayout(False)
        Me.GroupMoveTo.ResumeLayout(False)
        Me.PanelMoveTo.ResumeLayout(False)
        CType(Me.DateLesson, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DropDownInstrument, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericCost, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTeacher.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents GroupMoveFrom As System.Windows.Forms.GroupBox
    Friend WithEvents PanelMoveFrom As System.Windows.Forms.Panel
    Friend WithEvents FinishTimeLabel As System.Windows.Forms.Label
    Friend WithEvents CostLabel As System.Windows.Forms.Label
    Friend WithEvents PriceLabel As System.Windows.Forms.Label
    Friend WithEvents InstrumentLabel As System.Windows.Forms.Label
    Friend WithEvents StudioLabel As System.Windows.Forms.Label
    Friend WithEvents StartTimeLabel As System.Windows.Forms.Label
    Friend WithEvents TeacherLabel As System.Windows.Forms.Label
    Friend WithEvents PanelHeader As System.Windows.Forms.Panel
    Friend WithEvents LabelHeaderTime As System.Windows.Forms.Label
    Friend WithEvents LabelHeaderCost As System.Windows.Forms.Label
    Friend WithEvents LabelHeaderPrice As System.Windows.Forms.Label
    Friend WithEvents LabelHeaderInstrument As System.Windows.Forms.Label
    Friend WithEvents LabelHeaderSubtitle As System.Windows.Forms.Label
    Friend WithEvents LabelHeaderTeacher As System.Windows.Forms.Label
    Friend WithEvents LabelHeaderStudio As System.Windows.Forms.Label
    Friend WithEvents LabelSummary As System.Windows.Forms.Label
    Friend WithEvents GroupMoveTo As System.Windows.Forms.GroupBox
    Friend WithEvents PanelMoveTo As System.Windows.Forms.Panel
    Friend WithEvents DropDownInstrument As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents LabelInstrument As System.Windows.Forms.Label
    Friend WithEvents LabelTeacherTitle As System.Windows.Forms.Label
    Friend WithEvents LabelTargetStudio As System.Windows.Forms.Label
    Friend WithEvents LabelTeacherName As System.Windows.Forms.Label
    Friend WithEvents NumericPrice As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents NumericCost As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents LabelUsualPrice As System.Windows.Forms.Label
    Friend WithEvents PanelTeacher As System.Windows.Forms.Panel
    Friend WithEvents ButtonGetTeacher As System.Windows.Forms.Button
    Friend WithEvents LabelTeacherHeader As System.Windows.Forms.Label
    Friend WithEvents LabelUsualCost As System.Windows.Forms.Label
    Friend WithEvents LabelMoveTeacher As System.Windows.Forms.Label
    Friend WithEvents LabelDayUnit As System.Windows.Forms.Label
    Friend WithEvents LabelDateTitle As System.Windows.Forms.Label
    Friend WithEvents LabelDateText As System.Windows.Forms.Label
    Friend WithEvents DateLesson As C1.Win.C1Input.C1DateEdit
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents LabelDay As System.Windows.Forms.Label
    Friend WithEvents LabelHeaderTitle As System.Windows.Forms.Label
    Friend WithEvents LessonLengthControl As LessonLengthPicker
    Friend WithEvents LessonStartTimeControl As StartTimePicker
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents ComboStudio As System.Windows.Forms.ComboBox

End Class
