<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewScheduleForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NewScheduleForm))
        Dim style1 As C1.Win.C1List.Style = New C1.Win.C1List.Style
        Dim style2 As C1.Win.C1List.Style = New C1.Win.C1List.Style
        Dim style3 As C1.Win.C1List.Style = New C1.Win.C1List.Style
        Dim style4 As C1.Win.C1List.Style = New C1.Win.C1List.Style
        Dim style5 As C1.Win.C1List.Style = New C1.Win.C1List.Style
        Dim style6 As C1.Win.C1List.Style = New C1.Win.C1List.Style
        Dim style7 As C1.Win.C1List.Style = New C1.Win.C1List.Style
        Dim style8 As C1.Win.C1List.Style = New C1.Win.C1List.Style
        Me.ScheduleGroupBox = New System.Windows.Forms.GroupBox
        Me.FieldsPanel = New System.Windows.Forms.Panel
        Me.InstrumentDropDown = New C1.Win.C1Input.C1DropDownControl
        Me.CostEdit = New C1.Win.C1Input.C1NumericEdit
        Me.NewScheduleLabel = New System.Windows.Forms.Label
        Me.EndDateEdit = New C1.Win.C1Input.C1DateEdit
        Me.EndDateLabel = New System.Windows.Forms.Label
        Me.CostLabel = New System.Windows.Forms.Label
        Me.PriceLabel = New System.Windows.Forms.Label
        Me.InstrumentLabel = New System.Windows.Forms.Label
        Me.StudentLabel = New System.Windows.Forms.Label
        Me.NotesLabel = New System.Windows.Forms.Label
        Me.LessonLabel = New System.Windows.Forms.Label
        Me.StartDateEdit = New C1.Win.C1Input.C1DateEdit
        Me.PriceEdit = New C1.Win.C1Input.C1NumericEdit
        Me.ConfirmedCheckBox = New System.Windows.Forms.CheckBox
        Me.LessonsPanel = New System.Windows.Forms.Panel
        Me.LessonLength = New App.LessonLengthPicker
        Me.LessonStartTime = New App.StartTimePicker
        Me.StartTimeLabel = New System.Windows.Forms.Label
        Me.EndTimeLabel = New System.Windows.Forms.Label
        Me.TeacherLabel = New System.Windows.Forms.Label
        Me.StudioLabel = New System.Windows.Forms.Label
        Me.LessonNameLabel = New System.Windows.Forms.Label
        Me.GroupLabel = New System.Windows.Forms.Label
        Me.DayOfWeekLabel = New System.Windows.Forms.Label
        Me.NameLabel = New System.Windows.Forms.Label
        Me.CancelButton = New System.Windows.Forms.Button
        Me.SaveButton = New System.Windows.Forms.Button
        Me.NameList = New C1.Win.C1List.C1List
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.ListLabel = New System.Windows.Forms.Label
        Me.SecondStartTime = New App.StartTimePicker
        Me.ThirdStartTime = New App.StartTimePicker
        Me.HelpSupport = New System.Windows.Forms.HelpProvider
        Me.ScheduleGroupBox.SuspendLayout()
        Me.FieldsPanel.SuspendLayout()
        CType(Me.InstrumentDropDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndDateEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartDateEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PriceEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LessonsPanel.SuspendLayout()
        CType(Me.NameList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ScheduleGroupBox
        '
        Me.ScheduleGroupBox.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ScheduleGroupBox.Controls.Add(Me.FieldsPanel)
        Me.ScheduleGroupBox.Controls.Add(Me.ConfirmedCheckBox)
        resources.ApplyResources(Me.ScheduleGroupBox, "cade7982188f3e6cf9ca84631e04a137b")
        Me.ScheduleGroupBox.Name = "cade7982188f3e6cf9ca84631e04a137b"
        Me.ScheduleGroupBox.TabStop = False
        '
        'FieldsPanel
        '
        Me.FieldsPanel.BackColor = System.Drawing.Color.Wheat
        Me.FieldsPanel.Controls.Add(Me.InstrumentDropDown)
        Me.FieldsPanel.Controls.Add(Me.CostEdit)
        Me.FieldsPanel.Controls.Add(Me.NewScheduleLabel)
        Me.FieldsPanel.Controls.Add(Me.EndDateEdit)
        Me.FieldsPanel.Controls.Add(Me.EndDateLabel)
        Me.FieldsPanel.Controls.Add(Me.CostLabel)
        Me.FieldsPanel.Controls.Add(Me.PriceLabel)
        Me.FieldsPanel.Controls.Add(Me.InstrumentLabel)
        Me.FieldsPanel.Controls.Add(Me.StudentLabel)
        Me.FieldsPanel.Controls.Add(Me.NotesLabel)
        Me.FieldsPanel.Controls.Add(Me.LessonLabel)
        Me.FieldsPanel.Controls.Add(Me.StartDateEdit)
        Me.FieldsPanel.Controls.Add(Me.PriceEdit)
        resources.ApplyResources(Me.FieldsPanel, "caceb3680ce6bc8786db6cbc98ca45301")
        Me.FieldsPanel.Name = "caceb3680ce6bc8786db6cbc98ca45301"
        '
        'InstrumentDropDown
        '
        Me.InstrumentDropDown.DropDownFormClassName = "A.c0f891e400002f6786956070557b80221"
        resources.ApplyResources(Me.InstrumentDropDown, "c62f832c71628cc1b72d65448d2b5c791")
        Me.InstrumentDropDown.Name = "c62f832c71628cc1b72d65448d2b5c791"
        Me.InstrumentDropDown.TextDetached = True
        '
        'CostEdit
        '
        Me.CostEdit.DisplayFormat.FormatType = CType(resources.GetObject("c4f6c66d26b5af16a0c326b349c6c8805.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.CostEdit.DisplayFormat.Inherit = CType(resources.GetObject("c4f6c66d26b5af16a0c326b349c6c8805.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.CostEdit.EditFormat.FormatType = CType(resources.GetObject("c4f6c66d26b5af16a0c326b349c6c8805.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.CostEdit.EditFormat.Inherit = CType(resources.GetObject("c4f6c66d26b5af16a0c326b349c6c8805.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.CostEdit, "cfef0ec81c0fa419d32416ae997f8df6d")
        Me.CostEdit.Name = "cfef0ec81c0fa419d32416ae997f8df6d"
        '
        'NewScheduleLabel
        '
        resources.ApplyResources(Me.NewScheduleLabel, "cdb7808cb649014dc5faa3a9543572525")
        Me.NewScheduleLabel.ForeColor = System.Drawing.Color.Red
        Me.NewScheduleLabel.Name = "cdb7808cb649014dc5faa3a9543572525"
        '
        'EndDateEdit
        '
        resources.ApplyResources(Me.EndDateEdit, "c6c18cb2ec0acc078ecea2233d7e8782e")
        Me.EndDateEdit.Name = "c6c18cb2ec0acc078ecea2233d7e8782e"
        '
        'EndDateLabel
        '
        resources.ApplyResources(Me.EndDateLabel, "ca1d3e8150ff9d4f9df118934f4504140")
        Me.EndDateLabel.Name = "ca1d3e8150ff9d4f9df118934f4504140"
        '
        'CostLabel
        '
        resources.ApplyResources(Me.CostLabel, "c60d7c720dd34c9b16f213889d31e2276")
        Me.CostLabel.Name = "c60d7c720dd34c9b16f213889d31e2276"
        '
        'PriceLabel
        '
        resources.ApplyResources(Me.PriceLabel, "cc1a8ac76f1195aa91600818699e35fcf")
        Me.PriceLabel.Name = "cc1a8ac76f1195aa91600818699e35fcf"
        '
        'InstrumentLabel
        '
        resources.ApplyResources(Me.InstrumentLabel, "c3f7cfc0e3f26ef3365fe4b0b63380024")
        Me.InstrumentLabel.Name = "c3f7cfc0e3f26ef3365fe4b0b63380024"
        '
        'StudentLabel
        '
        Me.StudentLabel.BackColor = System.Drawing.Color.White
        Me.StudentLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.StudentLabel, "c9e5525f054781eed2123b0b737a178a8")
        Me.StudentLabel.Name = "c9e5525f054781eed2123b0b737a178a8"
        '
        'NotesLabel
        '
        resources.ApplyResources(Me.NotesLabel, "cd149a35f148d9910a4e36d4f1426a597")
        Me.NotesLabel.Name = "cd149a35f148d9910a4e36d4f1426a597"
        '
        'LessonLabel
        '
        resources.ApplyResources(Me.LessonLabel, "c0ec4420011a7854e32f3d781fcbfa53e")
        Me.LessonLabel.Name = "c0ec4420011a7854e32f3d781fcbfa53e"
        '
        'StartDateEdit
        '
        resources.ApplyResources(Me.StartDateEdit, "c38f2b6229d2fa32767f9cfbf0024367a")
        Me.StartDateEdit.Name = "c38f2b6229d2fa32767f9cfbf0024367a"
        '
        'PriceEdit
        '
        Me.PriceEdit.DisplayFormat.FormatType = CType(resources.GetObject("c8b40edf68835950da4045ed741d19320.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.PriceEdit.DisplayFormat.Inherit = CType(resources.GetObject("c8b40edf68835950da4045ed741d19320.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.PriceEdit.EditFormat.FormatType = CType(resources.GetObject("c8b40edf68835950da4045ed741d19320.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.PriceEdit.EditFormat.Inherit = CType(resources.GetObject("c8b40edf68835950da4045ed741d19320.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.PriceEdit, "cfacbf0e84b7e89674ae3c82017a145c5")
        Me.PriceEdit.Name = "cfacbf0e84b7e89674ae3c82017a145c5"
        '
        'ConfirmedCheckBox
        '
        Me.ConfirmedCheckBox.Checked = True
        Me.ConfirmedCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.ConfirmedCheckBox, "c4fbba7be1d1ee0433995975345940cea")
        Me.ConfirmedCheckBox.Name = "c4fbba7be1d1ee0433995975345940cea"
        '
        'LessonsPanel
        '
        Me.LessonsPanel.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.LessonsPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LessonsPanel.Controls.Add(Me.LessonLength)
        Me.LessonsPanel.Controls.Add(Me.LessonStartTime)
        Me.LessonsPanel.Controls.Add(Me.StartTimeLabel)
        Me.LessonsPanel.Controls.Add(Me.EndTimeLabel)
        Me.LessonsPanel.Controls.Add(Me.TeacherLabel)
        Me.LessonsPanel.Controls.Add(Me.StudioLabel)
        Me.LessonsPanel.Controls.Add(Me.LessonNameLabel)
        Me.LessonsPanel.Controls.Add(Me.GroupLabel)
        Me.LessonsPanel.Controls.Add(Me.DayOfWeekLabel)
        Me.LessonsPanel.Controls.Add(Me.NameLabel)
        resources.ApplyResources(Me.LessonsPanel, "cc697885f62526acd123097c56a3233c0")
        Me.LessonsPanel.Name = "cc697885f62526acd123097c56a3233c0"
        '
        'LessonLength
        '
        resources.ApplyResources(Me.LessonLength, "cd42b1ff806a726561c48e9791cc085ff")
        Me.LessonLength.EndTime = New Date(CType(0, Long))
        Me.LessonLength.LengthMinutes = 0
        Me.LessonLength.SlotLengthMinutes = 120
        Me.LessonLength.Name = "cd42b1ff806a726561c48e9791cc085ff"
        Me.LessonLength.StartTime = New Date(CType(0, Long))
        '
        'LessonStartTime
        '
        resources.ApplyResources(Me.LessonStartTime, "ca55eb3a25f34212fc1bdde8f345cbb0c")
        Me.LessonStartTime.LessonPicker = Me.LessonLength
        Me.LessonStartTime.IsReady = False
        Me.LessonStartTime.Name = "ca55eb3a25f34212fc1bdde8f345cbb0c"
        Me.LessonStartTime.StartTime = New Date(1, 1, 1, 15, 30, 0, 0)
        '
        'StartTimeLabel
        '
        resources.ApplyResources(Me.StartTimeLabel, "cb67af393e3a91bb38cdcf0c6d14924be")
        Me.StartTimeLabel.Name = "cb67af393e3a91bb38cdcf0c6d14924be"
        '
        'EndTimeLabel
        '
        resources.ApplyResources(Me.EndTimeLabel, "c2d102ff271eaee90bb7225f3a1bef202")
        Me.EndTimeLabel.Name = "c2d102ff271eaee90bb7225f3a1bef202"
        '
        'TeacherLabel
        '
        Me.TeacherLabel.BackColor = System.Drawing.Color.White
        Me.TeacherLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TeacherLabel, "ce55dd1392c8646609a3a11ab796d7230")
        Me.TeacherLabel.Name = "ce55dd1392c8646609a3a11ab796d7230"
        '
        'StudioLabel
        '
        Me.StudioLabel.BackColor = System.Drawing.Color.White
        Me.StudioLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.StudioLabel, "c81075b849b804b66b11b40778ba8fb31")
        Me.StudioLabel.Name = "c81075b849b804b66b11b40778ba8fb31"
        '
        'LessonNameLabel
        '
        resources.ApplyResources(Me.LessonNameLabel, "ccaec5f869d973dcb048ed0781ff67c95")
        Me.LessonNameLabel.Name = "ccaec5f869d973dcb048ed0781ff67c95"
        '
        'GroupLabel
        '
        resources.ApplyResources(Me.GroupLabel, "c25c31fdf84d895064f8c33c0bee1bac7")
        Me.GroupLabel.Name = "c25c31fdf84d895064f8c33c0bee1bac7"
        '
        'DayOfWeekLabel
        '
        Me.DayOfWeekLabel.BackColor = System.Drawing.Color.White
        Me.DayOfWeekLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.DayOfWeekLabel, "c61e94c0323cb4aa69b372a239e2fbd0c")
        Me.DayOfWeekLabel.Name = "c61e94c0323cb4aa69b372a239e2fbd0c"
        '
        'NameLabel
        '
        resources.ApplyResources(Me.NameLabel, "caae202fa9d5312ddc49619f0bd6e921c")
        Me.NameLabel.Name = "caae202fa9d5312ddc49619f0bd6e921c"
        '
        'CancelButton
        '
        resources.ApplyResources(Me.CancelButton, "c3901722ce2c56c6e9a9264f074c2786c")
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Name = "c3901722ce2c56c6e9a9264f074c2786c"
        '
        'SaveButton
        '
        resources.ApplyResources(Me.SaveButton, "c99d0e2a9855ee2ba5f01759ff7a5911f")
        Me.SaveButton.Name = "c99d0e2a9855ee2ba5f01759ff7a5911f"
        '
        'NameList
        '
        Me.NameList.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.NameList.CaptionHeight = 17
        Me.NameList.CaptionStyle = style1
        Me.NameList.ColumnCaptionHeight = 17
        Me.NameList.ColumnFooterHeight = 17
        Me.NameList.DeadAreaBackColor = System.Drawing.SystemColors.ControlDark
        Me.NameList.EvenRowStyle = style2
        Me.NameList.FooterStyle = style3
        Me.NameList.HeadingStyle = style4
        Me.NameList.HighLightRowStyle = style5
        Me.NameList.Images.Add(CType(resources.GetObject("c950d2c9ce793c15bfdfe73e4bd2243cd.Images"), System.Drawing.Image))
        Me.NameList.ItemHeight = 15
        resources.ApplyResources(Me.NameList, "cdfa40c95cbd724afafda6282adda4240")
        Me.NameList.MatchEntryTimeout = CType(2000, Long)
        Me.NameList.Name = "cdfa40c95cbd724afafda6282adda4240"
        Me.NameList.OddRowStyle = style6
        Me.NameList.RowDivider.Color = CType(resources.GetObject("c950d2c9ce793c15bfdfe73e4bd2243cd.RowDivider.Color"), System.Drawing.Color)
        Me.NameList.RowDivider.Style = CType(resources.GetObject("c950d2c9ce793c15bfdfe73e4bd2243cd.RowDivider.Style"), C1.Win.C1List.LineStyleEnum)
        Me.NameList.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.NameList.SelectedStyle = style7
        Me.NameList.Style = style8
        Me.NameList.PropBag = resources.GetString("c950d2c9ce793c15bfdfe73e4bd2243cd.PropBag")
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, "c2f052ebee19bbf067a0898e15c79b2aa")
        Me.TitleLabel.Name = "c2f052ebee19bbf067a0898e15c79b2aa"
        '
        'ListLabel
        '
        resources.ApplyResources(Me.ListLabel, "c084cb752d00efca74e8d4de2629e0125")
        Me.ListLabel.Name = "c084cb752d00efca74e8d4de2629e0125"
        '
        'SecondStartTime
        '
        resources.ApplyResources(Me.SecondStartTime, "cdfb6f64556d886eb165900bfa8df123e")
        Me.SecondStartTime.LessonPicker = Me.LessonLength
        Me.SecondStartTime.IsReady = False
        Me.SecondStartTime.Name = "cdfb6f64556d886eb165900bfa8df123e"
        Me.SecondStartTime.StartTime = New Date(1, 1, 1, 15, 30, 0, 0)
        '
        'ThirdStartTime
        '
        resources.ApplyResources(Me.ThirdStartTime, "cfd765b21b00515c6d5ea7e6a88a527aa")
        Me.ThirdStartTime.LessonPicker = Me.LessonLength
        Me.ThirdStartTime.IsReady = False
        Me.ThirdStartTime.Name = "cfd765b21b00515c6d5ea7e6a88a527aa"
        Me.ThirdStartTime.StartTime = New Date(1, 1, 1, 15, 30, 0, 0)
        '
        'NewScheduleForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        MyBase.CancelButton = Me.CancelButton
        Me.Controls.Add(Me.ThirdStartTime)
        Me.Controls.Add(Me.ListLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.SecondStartTime)
        Me.Controls.Add(Me.NameList)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.ScheduleGroupBox)
        Me.Controls.Add(Me.LessonsPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "cadc06fd283bf634e4d13f7938da7d84e"
        Me.ScheduleGroupBox.ResumeLayout(False)
        Me.FieldsPanel.ResumeLayout(False)
        CType(Me.InstrumentDropDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndDateEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartDateEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PriceEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LessonsPanel.ResumeLayout(False)
        CType(Me.NameList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ScheduleGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents FieldsPanel As System.Windows.Forms.Panel
    Friend WithEvents InstrumentDropDown As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents CostEdit As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents NewScheduleLabel As System.Windows.Forms.Label
    Friend WithEvents EndDateEdit As C1.Win.C1Input.C1DateEdit
    Friend WithEvents EndDateLabel As System.Windows.Forms.Label
    Friend WithEvents CostLabel As System.Windows.Forms.Label
    Friend WithEvents PriceLabel As System.Windows.Forms.Label
    Friend WithEvents InstrumentLabel As System.Windows.Forms.Label
    Friend WithEvents StudentLabel As System.Windows.Forms.Label
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents LessonLabel As System.Windows.Forms.Label
    Friend WithEvents StartDateEdit As C1.Win.C1Input.C1DateEdit
    Friend WithEvents PriceEdit As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents ConfirmedCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents LessonsPanel As System.Windows.Forms.Panel
    Friend WithEvents LessonLength As App.LessonLengthPicker
    Friend WithEvents LessonStartTime As App.StartTimePicker
    Friend WithEvents StartTimeLabel As System.Windows.Forms.Label
    Friend WithEvents EndTimeLabel As System.Windows.Forms.Label
    Friend WithEvents TeacherLabel As System.Windows.Forms.Label
    Friend WithEvents StudioLabel As System.Windows.Forms.Label
    Friend WithEvents LessonNameLabel As System.Windows.Forms.Label
    Friend WithEvents GroupLabel As System.Windows.Forms.Label
    Friend WithEvents DayOfWeekLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents NameList As C1.Win.C1List.C1List
    Friend WithEvents SecondStartTime As App.StartTimePicker
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ListLabel As System.Windows.Forms.Label
    Friend WithEvents ThirdStartTime As App.StartTimePicker
    Friend WithEvents HelpSupport As System.Windows.Forms.HelpProvider
End Class
