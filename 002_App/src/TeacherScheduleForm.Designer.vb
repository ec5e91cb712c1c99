<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TeacherScheduleForm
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TeacherScheduleForm))
    Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
    Me.DTBMonday = New C1.Win.C1Command.C1DockingTabPage()
    Me.C1FlexGridMonday = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.DTBTuesday = New C1.Win.C1Command.C1DockingTabPage()
    Me.C1FlexGridTuesday = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.DTBWednesday = New C1.Win.C1Command.C1DockingTabPage()
    Me.C1FlexGridWednesday = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.DTBThursday = New C1.Win.C1Command.C1DockingTabPage()
    Me.C1FlexGridThursday = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.DTBFriday = New C1.Win.C1Command.C1DockingTabPage()
    Me.C1FlexGridFriday = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.DTBSaturday = New C1.Win.C1Command.C1DockingTabPage()
    Me.C1FlexGridSaturday = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.DTBSunday = New C1.Win.C1Command.C1DockingTabPage()
    Me.C1FlexGridSunday = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.LabelTimeDisplay = New System.Windows.Forms.Label()
    Me.Panel2 = New System.Windows.Forms.Panel()
    Me.ButtonDeleteSpot = New System.Windows.Forms.Button()
    Me.ButtonClose = New System.Windows.Forms.Button()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
    Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
    Me.C1CommandDock1 = New C1.Win.C1Command.C1CommandDock()
    Me.C1DockingTabOptions = New C1.Win.C1Command.C1DockingTab()
    Me.C1DockingTabPageActiveTeacherList = New C1.Win.C1Command.C1DockingTabPage()
    Me.UcTeacherSelect1 = New TeacherListControl()
    Me.UcTeacherAvailability1 = New LessonSlotControl()
    Me.UCTeacherDetails1 = New TeacherInfoControl()
    CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.C1DockingTab1.SuspendLayout()
    Me.DTBMonday.SuspendLayout()
    CType(Me.C1FlexGridMonday, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.DTBTuesday.SuspendLayout()
    CType(Me.C1FlexGridTuesday, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.DTBWednesday.SuspendLayout()
    CType(Me.C1FlexGridWednesday, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.DTBThursday.SuspendLayout()
    CType(Me.C1FlexGridThursday, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.DTBFriday.SuspendLayout()
    CType(Me.C1FlexGridFriday, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.DTBSaturday.SuspendLayout()
    CType(Me.C1FlexGridSaturday, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.DTBSunday.SuspendLayout()
    CType(Me.C1FlexGridSunday, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel2.SuspendLayout()
    Me.Panel1.SuspendLayout()
    CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SplitContainer1.Panel1.SuspendLayout()
    Me.SplitContainer1.Panel2.SuspendLayout()
    Me.SplitContainer1.SuspendLayout()
    CType(Me.C1CommandDock1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.C1CommandDock1.SuspendLayout()
    CType(Me.C1DockingTabOptions, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.C1DockingTabOptions.SuspendLayout()
    Me.C1DockingTabPageActiveTeacherList.SuspendLayout()
    Me.SuspendLayout()
    '
    'C1DockingTab1
    '
    Me.C1DockingTab1.Alignment = System.Windows.Forms.TabAlignment.Bottom
    Me.C1DockingTab1.BackColor = System.Drawing.Color.RoyalBlue
    Me.C1DockingTab1.Controls.Add(Me.DTBMonday)
    Me.C1DockingTab1.Controls.Add(Me.DTBTuesday)
    Me.C1DockingTab1.Controls.Add(Me.DTBWednesday)
    Me.C1DockingTab1.Controls.Add(Me.DTBThursday)
    Me.C1DockingTab1.Controls.Add(Me.DTBFriday)
    Me.C1DockingTab1.Controls.Add(Me.DTBSaturday)
    Me.C1DockingTab1.Controls.Add(Me.DTBSunday)
    resources.ApplyResources(Me.C1DockingTab1, "C1DockingTab1")
    Me.C1DockingTab1.Name = "C1DockingTab1"
    Me.C1DockingTab1.SelectedIndex = 0
    Me.C1DockingTab1.ShowCaption = True
    Me.HelpProvider1.SetShowHelp(Me.C1DockingTab1, CType(resources.GetObject("C1DockingTab1.ShowHelp"), Boolean))
    Me.C1DockingTab1.TabAreaBackColor = System.Drawing.SystemColors.Control
    Me.C1DockingTab1.TabsSpacing = 0
    Me.C1DockingTab1.TabStyle = CType(2, C1.Win.C1Command.TabStyleEnum)
    '
    'DTBMonday
    '
    Me.DTBMonday.Controls.Add(Me.C1FlexGridMonday)
    resources.ApplyResources(Me.DTBMonday, "DTBMonday")
    Me.DTBMonday.Name = "DTBMonday"
    Me.HelpProvider1.SetShowHelp(Me.DTBMonday, CType(resources.GetObject("DTBMonday.ShowHelp"), Boolean))
    Me.DTBMonday.TabBackColorSelected = System.Drawing.Color.GhostWhite
    Me.DTBMonday.Tag = resources.GetString("DTBMonday.Tag")
    '
    'C1FlexGridMonday
    '
    Me.C1FlexGridMonday.AllowEditing = False
    Me.C1FlexGridMonday.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.ColumnsUniform
    Me.C1FlexGridMonday.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
    Me.C1FlexGridMonday.BackColor = System.Drawing.Color.Cornsilk
    resources.ApplyResources(Me.C1FlexGridMonday, "C1FlexGridMonday")
    Me.C1FlexGridMonday.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
    Me.C1FlexGridMonday.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
    Me.C1FlexGridMonday.ForeColor = System.Drawing.Color.Black
    Me.C1FlexGridMonday.Name = "C1FlexGridMonday"
    Me.C1FlexGridMonday.Rows.DefaultSize = 15
    Me.C1FlexGridMonday.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
    Me.HelpProvider1.SetShowHelp(Me.C1FlexGridMonday, CType(resources.GetObject("C1FlexGridMonday.ShowHelp"), Boolean))
    Me.C1FlexGridMonday.ShowSort = False
    Me.C1FlexGridMonday.StyleInfo = resources.GetString("C1FlexGridMonday.StyleInfo")
    Me.C1FlexGridMonday.Tag = resources.GetString("C1FlexGridMonday.Tag")
    '
    'DTBTuesday
    '
    Me.DTBTuesday.Controls.Add(Me.C1FlexGridTuesday)
    resources.ApplyResources(Me.DTBTuesday, "DTBTuesday")
    Me.DTBTuesday.Name = "DTBTuesday"
    Me.HelpProvider1.SetShowHelp(Me.DTBTuesday, CType(resources.GetObject("DTBTuesday.ShowHelp"), Boolean))
    Me.DTBTuesday.TabBackColorSelected = System.Drawing.Color.GhostWhite
    Me.DTBTuesday.Tag = resources.GetString("DTBTuesday.Tag")
    '
    'C1FlexGridTuesday
    '
    Me.C1FlexGridTuesday.AllowEditing = False
    Me.C1FlexGridTuesday.BackColor = System.Drawing.Color.Cornsilk
    resources.ApplyResources(Me.C1FlexGridTuesday, "C1FlexGridTuesday")
    Me.C1FlexGridTuesday.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
    Me.C1FlexGridTuesday.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
    Me.C1FlexGridTuesday.ForeColor = System.Drawing.Color.Black
    Me.C1FlexGridTuesday.Name = "C1FlexGridTuesday"
    Me.C1FlexGridTuesday.Rows.DefaultSize = 15
    Me.C1FlexGridTuesday.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
    Me.HelpProvider1.SetShowHelp(Me.C1FlexGridTuesday, CType(resources.GetObject("C1FlexGridTuesday.ShowHelp"), Boolean))
    Me.C1FlexGridTuesday.StyleInfo = resources.GetString("C1FlexGridTuesday.StyleInfo")
    Me.C1FlexGridTuesday.Tag = resources.GetString("C1FlexGridTuesday.Tag")
    '
    'DTBWednesday
    '
    Me.DTBWednesday.Controls.Add(Me.C1FlexGridWednesday)
    resources.ApplyResources(Me.DTBWednesday, "DTBWednesday")
    Me.DTBWednesday.Name = "DTBWednesday"
    Me.HelpProvider1.SetShowHelp(Me.DTBWednesday, CType(resources.GetObject("DTBWednesday.ShowHelp"), Boolean))
    Me.DTBWednesday.TabBackColorSelected = System.Drawing.Color.GhostWhite
    Me.DTBWednesday.Tag = resources.GetString("DTBWednesday.Tag")
    '
    'C1FlexGridWednesday
    '
    Me.C1FlexGridWednesday.AllowEditing = False
    Me.C1FlexGridWednesday.BackColor = System.Drawing.Color.Cornsilk
    resources.ApplyResources(Me.C1FlexGridWednesday, "C1FlexGridWednesday")
    Me.C1FlexGridWednesday.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
    Me.C1FlexGridWednesday.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
    Me.C1FlexGridWednesday.Name = "C1FlexGridWednesday"
    Me.C1FlexGridWednesday.Rows.DefaultSize = 15
    Me.C1FlexGridWednesday.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
    Me.HelpProvider1.SetShowHelp(Me.C1FlexGridWednesday, CType(resources.GetObject("C1FlexGridWednesday.ShowHelp"), Boolean))
    Me.C1FlexGridWednesday.StyleInfo = resources.GetString("C1FlexGridWednesday.StyleInfo")
    Me.C1FlexGridWednesday.Tag = resources.GetString("C1FlexGridWednesday.Tag")
    '
    'DTBThursday
    '
    Me.DTBThursday.Controls.Add(Me.C1FlexGridThursday)
    resources.ApplyResources(Me.DTBThursday, "DTBThursday")
    Me.DTBThursday.Name = "DTBThursday"
    Me.HelpProvider1.SetShowHelp(Me.DTBThursday, CType(resources.GetObject("DTBThursday.ShowHelp"), Boolean))
    Me.DTBThursday.TabBackColorSelected = System.Drawing.Color.GhostWhite
    '
    'C1FlexGridThursday
    '
    Me.C1FlexGridThursday.AllowEditing = False
    Me.C1FlexGridThursday.BackColor = System.Drawing.Color.Cornsilk
    resources.ApplyResources(Me.C1FlexGridThursday, "C1FlexGridThursday")
    Me.C1FlexGridThursday.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
    Me.C1FlexGridThursday.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
    Me.C1FlexGridThursday.Name = "C1FlexGridThursday"
    Me.C1FlexGridThursday.Rows.DefaultSize = 15
    Me.C1FlexGridThursday.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
    Me.HelpProvider1.SetShowHelp(Me.C1FlexGridThursday, CType(resources.GetObject("C1FlexGridThursday.ShowHelp"), Boolean))
    Me.C1FlexGridThursday.StyleInfo = resources.GetString("C1FlexGridThursday.StyleInfo")
    Me.C1FlexGridThursday.Tag = StringTable.GetString(201261)
    '
    'DTBFriday
    '
    Me.DTBFriday.Controls.Add(Me.C1FlexGridFriday)
    resources.ApplyResources(Me.DTBFriday, "DTBFriday")
    Me.DTBFriday.Name = "DTBFriday"
    Me.HelpProvider1.SetShowHelp(Me.DTBFriday, CType(resources.GetObject("DTBFriday.ShowHelp"), Boolean))
    Me.DTBFriday.TabBackColorSelected = System.Drawing.Color.GhostWhite
    '
    'C1FlexGridFriday
    '
    Me.C1FlexGridFriday.AllowEditing = False
    Me.C1FlexGridFriday.BackColor = System.Drawing.Color.Cornsilk
    resources.ApplyResources(Me.C1FlexGridFriday, "C1FlexGridFriday")
    Me.C1FlexGridFriday.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
    Me.C1FlexGridFriday.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
    Me.C1FlexGridFriday.Name = "C1FlexGridFriday"
    Me.C1FlexGridFriday.Rows.DefaultSize = 15
    Me.C1FlexGridFriday.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
    Me.HelpProvider1.SetShowHelp(Me.C1FlexGridFriday, CType(resources.GetObject("C1FlexGridFriday.ShowHelp"), Boolean))
    Me.C1FlexGridFriday.StyleInfo = resources.GetString("C1FlexGridFriday.StyleInfo")
    Me.C1FlexGridFriday.Tag = StringTable.GetString(201958)
    '
    'DTBSaturday
    '
    Me.DTBSaturday.Controls.Add(Me.C1FlexGridSaturday)
    resources.ApplyResources(Me.DTBSaturday, "DTBSaturday")
    Me.DTBSaturday.Name = "DTBSaturday"
    Me.HelpProvider1.SetShowHelp(Me.DTBSaturday, CType(resources.GetObject("DTBSaturday.ShowHelp"), Boolean))
    Me.DTBSaturday.TabBackColorSelected = System.Drawing.Color.GhostWhite
    '
    'C1FlexGridSaturday
    '
    Me.C1FlexGridSaturday.AllowEditing = False
    Me.C1FlexGridSaturday.BackColor = System.Drawing.Color.Cornsilk
    resources.ApplyResources(Me.C1FlexGridSaturday, "C1FlexGridSaturday")
    Me.C1FlexGridSaturday.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
    Me.C1FlexGridSaturday.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
    Me.C1FlexGridSaturday.Name = "C1FlexGridSaturday"
    Me.C1FlexGridSaturday.Rows.DefaultSize = 15
    Me.C1FlexGridSaturday.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
    Me.HelpProvider1.SetShowHelp(Me.C1FlexGridSaturday, CType(resources.GetObject("C1FlexGridSaturday.ShowHelp"), Boolean))
    Me.C1FlexGridSaturday.StyleInfo = resources.GetString("C1FlexGridSaturday.StyleInfo")
    Me.C1FlexGridSaturday.Tag = StringTable.GetString(202110)
    '
    'DTBSunday
    '
    Me.DTBSunday.Controls.Add(Me.C1FlexGridSunday)
    resources.ApplyResources(Me.DTBSunday, "DTBSunday")
    Me.DTBSunday.Name = "DTBSunday"
    Me.HelpProvider1.SetShowHelp(Me.DTBSunday, CType(resources.GetObject("DTBSunday.ShowHelp"), Boolean))
    Me.DTBSunday.TabBackColorSelected = System.Drawing.Color.GhostWhite
    '
    'C1FlexGridSunday
    '
    Me.C1FlexGridSunday.AllowEditing = False
    Me.C1FlexGridSunday.BackColor = System.Drawing.Color.Cornsilk
    resources.ApplyResources(Me.C1FlexGridSunday, "C1FlexGridSunday")
    Me.C1FlexGridSunday.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
    Me.C1FlexGridSunday.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
    Me.C1FlexGridSunday.Name = "C1FlexGridSunday"
    Me.C1FlexGridSunday.Rows.DefaultSize = 15
    Me.C1FlexGridSunday.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
    Me.HelpProvider1.SetShowHelp(Me.C1FlexGridSunday, CType(resources.GetObject("C1FlexGridSunday.ShowHelp"), Boolean))
    Me.C1FlexGridSunday.StyleInfo = resources.GetString("C1FlexGridSunday.StyleInfo")
    Me.C1FlexGridSunday.Tag = StringTable.GetString(203181)
    '
    'LabelTimeDisplay
    '
    Me.LabelTimeDisplay.BackColor = System.Drawing.Color.White
    Me.LabelTimeDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    resources.ApplyResources(Me.LabelTimeDisplay, "LabelTimeDisplay")
    Me.LabelTimeDisplay.Name = "LabelTimeDisplay"
    Me.HelpProvider1.SetShowHelp(Me.LabelTimeDisplay, CType(resources.GetObject("LabelTimeDisplay.ShowHelp"), Boolean))
    '
    'Panel2
    '
    Me.Panel2.Controls.Add(Me.LabelTimeDisplay)
    Me.Panel2.Controls.Add(Me.UcTeacherAvailability1)
    Me.Panel2.Controls.Add(Me.UCTeacherDetails1)
    Me.Panel2.Controls.Add(Me.ButtonDeleteSpot)
    Me.Panel2.Controls.Add(Me.ButtonClose)
    resources.ApplyResources(Me.Panel2, "Panel2")
    Me.Panel2.Name = "Panel2"
    Me.HelpProvider1.SetShowHelp(Me.Panel2, CType(resources.GetObject("Panel2.ShowHelp"), Boolean))
    Me.Panel2.Tag = resources.GetString("Panel2.Tag")
    '
    'ButtonDeleteSpot
    '
    resources.ApplyResources(Me.ButtonDeleteSpot, "ButtonDeleteSpot")
    Me.ButtonDeleteSpot.BackColor = System.Drawing.SystemColors.Control
    Me.ButtonDeleteSpot.Name = "ButtonDeleteSpot"
    Me.HelpProvider1.SetShowHelp(Me.ButtonDeleteSpot, CType(resources.GetObject("ButtonDeleteSpot.ShowHelp"), Boolean))
    Me.ButtonDeleteSpot.UseVisualStyleBackColor = False
    '
    'ButtonClose
    '
    resources.ApplyResources(Me.ButtonClose, "ButtonClose")
    Me.ButtonClose.BackColor = System.Drawing.SystemColors.Control
    Me.ButtonClose.Name = "ButtonClose"
    Me.HelpProvider1.SetShowHelp(Me.ButtonClose, CType(resources.GetObject("ButtonClose.ShowHelp"), Boolean))
    Me.ButtonClose.UseVisualStyleBackColor = False
    '
    'Panel1
    '
    Me.Panel1.Controls.Add(Me.C1DockingTab1)
    resources.ApplyResources(Me.Panel1, "Panel1")
    Me.Panel1.Name = "Panel1"
    Me.HelpProvider1.SetShowHelp(Me.Panel1, CType(resources.GetObject("Panel1.ShowHelp"), Boolean))
    '
    'SplitContainer1
    '
    Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
    Me.SplitContainer1.Name = "SplitContainer1"
    '
    'SplitContainer1.Panel1
    '
    Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
    Me.HelpProvider1.SetShowHelp(Me.SplitContainer1.Panel1, CType(resources.GetObject("SplitContainer1.Panel1.ShowHelp"), Boolean))
    '
    'SplitContainer1.Panel2
    '
    Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
    Me.HelpProvider1.SetShowHelp(Me.SplitContainer1.Panel2, CType(resources.GetObject("SplitContainer1.Panel2.ShowHelp"), Boolean))
    Me.HelpProvider1.SetShowHelp(Me.SplitContainer1, CType(resources.GetObject("SplitContainer1.ShowHelp"), Boolean))
    '
    'C1CommandDock1
    '
    Me.C1CommandDock1.Controls.Add(Me.C1DockingTabOptions)
    resources.ApplyResources(Me.C1CommandDock1, "C1CommandDock1")
    Me.C1CommandDock1.Id = 1
    Me.C1CommandDock1.Name = "C1CommandDock1"
    Me.HelpProvider1.SetShowHelp(Me.C1CommandDock1, CType(resources.GetObject("C1CommandDock1.ShowHelp"), Boolean))
    '
    'C1DockingTabOptions
    '
    Me.C1DockingTabOptions.Alignment = System.Windows.Forms.TabAlignment.Right
    Me.C1DockingTabOptions.Animate = False
    Me.C1DockingTabOptions.CanAutoHide = True
    Me.C1DockingTabOptions.CanMoveTabs = True
    Me.C1DockingTabOptions.Controls.Add(Me.C1DockingTabPageActiveTeacherList)
    Me.C1DockingTabOptions.ForeColor = System.Drawing.Color.Black
    resources.ApplyResources(Me.C1DockingTabOptions, "C1DockingTabOptions")
    Me.C1DockingTabOptions.Name = "C1DockingTabOptions"
    Me.C1DockingTabOptions.SelectedIndex = 0
    Me.C1DockingTabOptions.SelectedTabBold = True
    Me.C1DockingTabOptions.ShowCaption = True
    Me.HelpProvider1.SetShowHelp(Me.C1DockingTabOptions, CType(resources.GetObject("C1DockingTabOptions.ShowHelp"), Boolean))
    Me.C1DockingTabOptions.ShowSingleTab = False
    Me.C1DockingTabOptions.TabSizeMode = CType(1, C1.Win.C1Command.TabSizeModeEnum)
    Me.C1DockingTabOptions.TabsSpacing = 0
    '
    'C1DockingTabPageActiveTeacherList
    '
    Me.C1DockingTabPageActiveTeacherList.BackColor = System.Drawing.Color.LightSteelBlue
    resources.ApplyResources(Me.C1DockingTabPageActiveTeacherList, "C1DockingTabPageActiveTeacherList")
    Me.C1DockingTabPageActiveTeacherList.Controls.Add(Me.UcTeacherSelect1)
    Me.C1DockingTabPageActiveTeacherList.ForeColor = System.Drawing.Color.Black
    Me.C1DockingTabPageActiveTeacherList.Name = "C1DockingTabPageActiveTeacherList"
    Me.HelpProvider1.SetShowHelp(Me.C1DockingTabPageActiveTeacherList, CType(resources.GetObject("C1DockingTabPageActiveTeacherList.ShowHelp"), Boolean))
    Me.C1DockingTabPageActiveTeacherList.Tag = resources.GetString("C1DockingTabPageActiveTeacherList.Tag")
    '
    'UcTeacherSelect1
    '
    resources.ApplyResources(Me.UcTeacherSelect1, "UcTeacherSelect1")
    Me.UcTeacherSelect1.Name = "UcTeacherSelect1"
    Me.UcTeacherSelect1.SelectedTeacher = Nothing
    Me.UcTeacherSelect1.FilterPanelVisible = True
    Me.HelpProvider1.SetShowHelp(Me.UcTeacherSelect1, CType(resources.GetObject("UcTeacherSelect1.ShowHelp"), Boolean))
    Me.UcTeacherSelect1.Tag = resources.GetString("UcTeacherSelect1.Tag")
    Me.UcTeacherSelect1.TeacherCountVisible = True
    Me.UcTeacherSelect1.DisplayMode = 0
    Me.UcTeacherSelect1.SelectedTeacherId = -1
    '
    'UcTeacherAvailability1
    '
    resources.ApplyResources(Me.UcTeacherAvailability1, "UcTeacherAvailability1")
    Me.UcTeacherAvailability1.Name = "UcTeacherAvailability1"
    Me.HelpProvider1.SetShowHelp(Me.UcTeacherAvailability1, CType(resources.GetObject("UcTeacherAvailability1.ShowHelp"), Boolean))
    '
    'UCTeacherDetails1
    '
    resources.ApplyResources(Me.UCTeacherDetails1, "UCTeacherDetails1")
    Me.UCTeacherDetails1.Name = "UCTeacherDetails1"
    Me.HelpProvider1.SetShowHelp(Me.UCTeacherDetails1, CType(resources.GetObject("UCTeacherDetails1.ShowHelp"), Boolean))
    '
    'TeacherScheduleForm
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
    Me.BackColor = System.Drawing.Color.RoyalBlue
    resources.ApplyResources(Me, "$this")
    Me.Controls.Add(Me.SplitContainer1)
    Me.Controls.Add(Me.C1CommandDock1)
    Me.Name = StringTable.GetString(236731)
    Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
    Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
    CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.C1DockingTab1.ResumeLayout(False)
    Me.DTBMonday.ResumeLayout(False)
    CType(Me.C1FlexGridMonday, System.ComponentModel.ISupportInitialize).EndInit()
    Me.DTBTuesday.ResumeLayout(False)
    CType(Me.C1FlexGridTuesday, System.ComponentModel.ISupportInitialize).EndInit()
    Me.DTBWednesday.ResumeLayout(False)
    CType(Me.C1FlexGridWednesday, System.ComponentModel.ISupportInitialize).EndInit()
    Me.DTBThursday.ResumeLayout(False)
    CType(Me.C1FlexGridThursday, System.ComponentModel.ISupportInitialize).EndInit()
    Me.DTBFriday.ResumeLayout(False)
    CType(Me.C1FlexGridFriday, System.ComponentModel.ISupportInitialize).EndInit()
    Me.DTBSaturday.ResumeLayout(False)
    CType(Me.C1FlexGridSaturday, System.ComponentModel.ISupportInitialize).EndInit()
    Me.DTBSunday.ResumeLayout(False)
    CType(Me.C1FlexGridSunday, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel2.ResumeLayout(False)
    Me.Panel1.ResumeLayout(False)
    Me.SplitContainer1.Panel1.ResumeLayout(False)
    Me.SplitContainer1.Panel2.ResumeLayout(False)
    CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.SplitContainer1.ResumeLayout(False)
    CType(Me.C1CommandDock1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.C1CommandDock1.ResumeLayout(False)
    CType(Me.C1DockingTabOptions, System.ComponentModel.ISupportInitialize).EndInit()
    Me.C1DockingTabOptions.ResumeLayout(False)
    Me.C1DockingTabPageActiveTeacherList.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub


  Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
  Friend WithEvents DTBMonday As C1.Win.C1Command.C1DockingTabPage
  Friend WithEvents C1FlexGridMonday As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents DTBTuesday As C1.Win.C1Command.C1DockingTabPage
  Friend WithEvents C1FlexGridTuesday As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents DTBWednesday As C1.Win.C1Command.C1DockingTabPage
  Friend WithEvents C1FlexGridWednesday As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents DTBThursday As C1.Win.C1Command.C1DockingTabPage
  Friend WithEvents C1FlexGridThursday As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents DTBFriday As C1.Win.C1Command.C1DockingTabPage
  Friend WithEvents C1FlexGridFriday As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents DTBSaturday As C1.Win.C1Command.C1DockingTabPage
  Friend WithEvents C1FlexGridSaturday As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents DTBSunday As C1.Win.C1Command.C1DockingTabPage
  Friend WithEvents C1FlexGridSunday As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents LabelTimeDisplay As System.Windows.Forms.Label
  Friend WithEvents UcTeacherAvailability1 As LessonSlotControl
  Friend WithEvents Panel2 As System.Windows.Forms.Panel
  Friend WithEvents UCTeacherDetails1 As TeacherInfoControl
  Friend WithEvents ButtonDeleteSpot As System.Windows.Forms.Button
  Friend WithEvents ButtonClose As System.Windows.Forms.Button
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
  Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
  Friend WithEvents C1CommandDock1 As C1.Win.C1Command.C1CommandDock
  Friend WithEvents C1DockingTabOptions As C1.Win.C1Command.C1DockingTab
  Friend WithEvents C1DockingTabPageActiveTeacherList As C1.Win.C1Command.C1DockingTabPage
  Friend WithEvents UcTeacherSelect1 As TeacherListControl
End Class
