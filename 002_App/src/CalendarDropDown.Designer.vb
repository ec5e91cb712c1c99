Partial Class CalendarDropDown
    Inherits C1.Win.C1Input.DropDownForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents MonthView As System.Windows.Forms.MonthCalendar
    Friend WithEvents CalendarGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents RadioPanel As System.Windows.Forms.Panel
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBoxYear As C1.Win.C1Input.C1TextBox
    Friend WithEvents LabelYear As System.Windows.Forms.Label
    Friend WithEvents ButtonMonthBack As System.Windows.Forms.Button
    Friend WithEvents ButtonMonthNext As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalendarDropDown))
        Me.MonthView = New System.Windows.Forms.MonthCalendar
        Me.CalendarGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.RadioPanel = New System.Windows.Forms.Panel
        Me.RadioButton12 = New System.Windows.Forms.RadioButton
        Me.RadioButton11 = New System.Windows.Forms.RadioButton
        Me.RadioButton10 = New System.Windows.Forms.RadioButton
        Me.RadioButton9 = New System.Windows.Forms.RadioButton
        Me.RadioButton8 = New System.Windows.Forms.RadioButton
        Me.RadioButton7 = New System.Windows.Forms.RadioButton
        Me.RadioButton6 = New System.Windows.Forms.RadioButton
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.TextBoxYear = New C1.Win.C1Input.C1TextBox
        Me.LabelYear = New System.Windows.Forms.Label
        Me.ButtonMonthBack = New System.Windows.Forms.Button
        Me.ButtonMonthNext = New System.Windows.Forms.Button
        CType(Me.CalendarGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadioPanel.SuspendLayout()
        CType(Me.TextBoxYear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MonthView
        '
        Me.MonthView.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.MonthView, "MonthCalendar1")
        Me.MonthView.Name = "MonthCalendar1"
        Me.MonthView.TitleForeColor = System.Drawing.Color.White
        Me.MonthView.TrailingForeColor = System.Drawing.Color.Gray
        '
        'CalendarGrid
        '
        Me.CalendarGrid.AllowEditing = False
        Me.CalendarGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
        Me.CalendarGrid.BackColor = System.Drawing.Color.White
        Me.CalendarGrid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        resources.ApplyResources(Me.CalendarGrid, "C1FlexGridCalendarGrid")
        Me.CalendarGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.CalendarGrid.EditOptions = C1.Win.C1FlexGrid.EditFlags.None
        Me.CalendarGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.CalendarGrid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.CalendarGrid.Name = "C1FlexGridCalendarGrid"
        Me.CalendarGrid.Rows.Count = 8
        Me.CalendarGrid.Rows.DefaultSize = 17
        Me.CalendarGrid.Rows.Fixed = 0
        Me.CalendarGrid.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.CalendarGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.CalendarGrid.StyleInfo = resources.GetString("C1FlexGridCalendarGrid.StyleInfo")
        '
        'RadioPanel
        '
        Me.RadioPanel.Controls.Add(Me.RadioButton12)
        Me.RadioPanel.Controls.Add(Me.RadioButton11)
        Me.RadioPanel.Controls.Add(Me.RadioButton10)
        Me.RadioPanel.Controls.Add(Me.RadioButton9)
        Me.RadioPanel.Controls.Add(Me.RadioButton8)
        Me.RadioPanel.Controls.Add(Me.RadioButton7)
        Me.RadioPanel.Controls.Add(Me.RadioButton6)
        Me.RadioPanel.Controls.Add(Me.RadioButton5)
        Me.RadioPanel.Controls.Add(Me.RadioButton4)
        Me.RadioPanel.Controls.Add(Me.RadioButton3)
        Me.RadioPanel.Controls.Add(Me.RadioButton2)
        Me.RadioPanel.Controls.Add(Me.RadioButton1)
        resources.ApplyResources(Me.RadioPanel, "Panel1")
        Me.RadioPanel.Name = "Panel1"
        '
        'RadioButton12
        '
        resources.ApplyResources(Me.RadioButton12, "RadioButton12")
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Tag = "6"
        '
        'RadioButton11
        '
        resources.ApplyResources(Me.RadioButton11, "RadioButton11")
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Tag = "5"
        '
        'RadioButton10
        '
        resources.ApplyResources(Me.RadioButton10, "RadioButton10")
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Tag = "4"
        '
        'RadioButton9
        '
        resources.ApplyResources(Me.RadioButton9, "RadioButton9")
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Tag = "3"
        '
        'RadioButton8
        '
        resources.ApplyResources(Me.RadioButton8, "RadioButton8")
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Tag = "2"
        '
        'RadioButton7
        '
        resources.ApplyResources(Me.RadioButton7, "RadioButton7")
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Tag = "1"
        '
        'RadioButton6
        '
        resources.ApplyResources(Me.RadioButton6, "RadioButton6")
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Tag = "06"
        '
        'RadioButton5
        '
        resources.ApplyResources(Me.RadioButton5, "RadioButton5")
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Tag = "05"
        '
        'RadioButton4
        '
        resources.ApplyResources(Me.RadioButton4, "RadioButton4")
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Tag = "04"
        '
        'RadioButton3
        '
        resources.ApplyResources(Me.RadioButton3, "RadioButton3")
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Tag = "03"
        '
        'RadioButton2
        '
        resources.ApplyResources(Me.RadioButton2, "RadioButton2")
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Tag = "02"
        '
        'RadioButton1
        '
        resources.ApplyResources(Me.RadioButton1, "RadioButton1")
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Tag = "01"
        '
        'TextBoxYear
        '
        Me.TextBoxYear.DataType = GetType(Integer)
        resources.ApplyResources(Me.TextBoxYear, "TextBoxYear")
        Me.TextBoxYear.Label = Me.LabelYear
        Me.TextBoxYear.MaskInfo.SaveLiterals = False
        Me.TextBoxYear.MinShortYear = 1000
        Me.TextBoxYear.Name = "TextBoxYear"
        '
        'LabelYear
        '
        resources.ApplyResources(Me.LabelYear, "LabelYear")
        Me.LabelYear.Name = "LabelYear"
        '
        'ButtonMonthBack
        '
        resources.ApplyResources(Me.ButtonMonthBack, "ButtonMonthBack")
        Me.ButtonMonthBack.Name = "ButtonMonthBack"
        '
        'ButtonMonthNext
        '
        resources.ApplyResources(Me.ButtonMonthNext, "ButtonMonthNext")
        Me.ButtonMonthNext.Name = "ButtonMonthNext"
        '
        'CalendarDropDown
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.ButtonMonthNext)
        Me.Controls.Add(Me.ButtonMonthBack)
        Me.Controls.Add(Me.LabelYear)
        Me.Controls.Add(Me.TextBoxYear)
        Me.Controls.Add(Me.RadioPanel)
        Me.Controls.Add(Me.CalendarGrid)
        Me.Controls.Add(Me.MonthView)
        Me.FocusControl = Me.CalendarGrid
        Me.Name = "CustomCalendar"
        CType(Me.CalendarGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadioPanel.ResumeLayout(False)
        CType(Me.TextBoxYear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
