' Builds the window's whole control tree: it creates every control field, nests them in bordered
' panels, sets the colours and grid options, and attaches the panels to the form. Size, position,
' text and any other localizable settings come from the form's embedded resources. Each control's
' resource key is also assigned as its Name, so the two always match. Layout is paused on the form
' and every panel while this runs, and resumed at the end. Code that uses these fields relies on
' this routine having run first, because this is where every one of them gets its instance.
Partial Public Class ColumnSelectionForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeLayout()
        ' Reads the resources embedded for this form type, picking the variant for the current UI
        ' culture. Each ApplyResources call below uses this one manager. For a key K it copies
        ' entries such as K.Text, K.Location and K.Size onto the control.
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ColumnSelectionForm))
        ' All controls are created before any is configured or parented, so the Controls.Add calls
        ' further down can refer to any of them whatever order the sections come in. A control
        ' created here stays unparented until some panel or the form adds it.
        Me.RadioButtonOne = New System.Windows.Forms.RadioButton
        Me.RadioButtonTwo = New System.Windows.Forms.RadioButton
        Me.PanelOne = New System.Windows.Forms.Panel
        Me.DoneButton = New System.Windows.Forms.Button
        Me.LabelSeven = New System.Windows.Forms.Label
        Me.LabelEight = New System.Windows.Forms.Label
        Me.LabelThree = New System.Windows.Forms.Label
        Me.ButtonThree = New System.Windows.Forms.Button
        Me.ButtonFour = New System.Windows.Forms.Button
        Me.ListBoxOne = New System.Windows.Forms.ListBox
        Me.CheckBoxOne = New System.Windows.Forms.CheckBox
        Me.LabelTwo = New System.Windows.Forms.Label
        Me.LabelFour = New System.Windows.Forms.Label
        Me.PanelTwo = New System.Windows.Forms.Panel
        Me.HeaderPanel = New System.Windows.Forms.Panel
        Me.SummaryLabelOne = New System.Windows.Forms.Label
        Me.SummaryLabelTwo = New System.Windows.Forms.Label
        Me.SummaryLabelThree = New System.Windows.Forms.Label
        Me.SummaryLabelFour = New System.Windows.Forms.Label
        Me.ExitButton = New System.Windows.Forms.Button
        Me.ButtonFive = New System.Windows.Forms.Button
        Me.LabelFive = New System.Windows.Forms.Label
        Me.LabelOne = New System.Windows.Forms.Label
        Me.ButtonOne = New System.Windows.Forms.Button
        Me.ButtonTwo = New System.Windows.Forms.Button
        ' The grid is a C1FlexGrid control, not a standard Windows Forms control. It gets the same
        ' resource treatment as the rest, and its grid-specific options are set in its own section
        ' below.
        Me.FlexGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.LabelSix = New System.Windows.Forms.Label
        Me.PanelThree = New System.Windows.Forms.Panel
        Me.QuitButton = New System.Windows.Forms.Button
        Me.RadioButtonThree = New System.Windows.Forms.RadioButton
        Me.ButtonEight = New System.Windows.Forms.Button
        Me.ButtonSix = New System.Windows.Forms.Button
        Me.PanelFour = New System.Windows.Forms.Panel
        Me.ResultLabelTwo = New System.Windows.Forms.Label
        Me.ResultPanel = New System.Windows.Forms.Panel
        Me.FileInfoLabelThree = New System.Windows.Forms.Label
        Me.ResultLabelOne = New System.Windows.Forms.Label
        Me.FinishButton = New System.Windows.Forms.Button
        Me.PanelSix = New System.Windows.Forms.Panel
        Me.LabelNineteen = New System.Windows.Forms.Label
        Me.ListBoxThree = New System.Windows.Forms.ListBox
        Me.LabelSixteen = New System.Windows.Forms.Label
        Me.PanelFive = New System.Windows.Forms.Panel
        Me.BrowseButton = New System.Windows.Forms.Button
        Me.LabelTwenty = New System.Windows.Forms.Label
        Me.LabelEighteen = New System.Windows.Forms.Label
        Me.ListBoxTwo = New System.Windows.Forms.ListBox
        Me.LabelFourteen = New System.Windows.Forms.Label
        Me.ButtonNine = New System.Windows.Forms.Button
        Me.LabelNine = New System.Windows.Forms.Label
        Me.LabelThirteen = New System.Windows.Forms.Label
        Me.LabelTen = New System.Windows.Forms.Label
        Me.LabelTwelve = New System.Windows.Forms.Label
        Me.LabelEleven = New System.Windows.Forms.Label
        Me.LabelSeventeen = New System.Windows.Forms.Label
        Me.LabelFifteen = New System.Windows.Forms.Label
        Me.ButtonSeven = New System.Windows.Forms.Button
        Me.LabelTwentyOne = New System.Windows.Forms.Label
        Me.PanelSeven = New System.Windows.Forms.Panel
        Me.LabelTwentyTwo = New System.Windows.Forms.Label
        Me.PanelEight = New System.Windows.Forms.Panel
        Me.ResultLabelThree = New System.Windows.Forms.Label
        Me.ResultLabelFour = New System.Windows.Forms.Label
        Me.FileInfoLabelOne = New System.Windows.Forms.Label
        Me.FileInfoLabelTwo = New System.Windows.Forms.Label
        Me.StepLabelFour = New System.Windows.Forms.Label
        Me.StepLabelTwo = New System.Windows.Forms.Label
        Me.StepLabelThree = New System.Windows.Forms.Label
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.InstructionLabel = New System.Windows.Forms.Label
        Me.StepLabelOne = New System.Windows.Forms.Label
        Me.LabelTwentyFour = New System.Windows.Forms.Label
        Me.LabelTwentyThree = New System.Windows.Forms.Label
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ResetButton = New System.Windows.Forms.Button
        ' Pausing layout on each container stops docking and anchoring from being recalculated
        ' after every child is added or resized. Each panel paused here is resumed near the end of
        ' the routine, once its children and resources are in place.
        Me.PanelOne.SuspendLayout()
        Me.PanelTwo.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        ' BeginInit on the grid groups the property changes that follow into one initialization.
        ' It is paired with the EndInit call after the panels are attached, so the grid settles
        ' its state only once every option is set.
        CType(Me.FlexGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelThree.SuspendLayout()
        Me.PanelFour.SuspendLayout()
        Me.ResultPanel.SuspendLayout()
        Me.PanelSix.SuspendLayout()
        Me.PanelFive.SuspendLayout()
        Me.PanelSeven.SuspendLayout()
        Me.PanelEight.SuspendLayout()
        ' The form itself is paused last, after all its panels, and is resumed last, so the
        ' top-level layout pass runs once the nested containers are finished.
        Me.SuspendLayout()
        '
        'RadioButtonOne
        '
        resources.ApplyResources(Me.RadioButtonOne, StringTable.GetString(85079))
        ' The same StringTable string is used both as the resource key and as the control's Name,
        ' and every section below follows this pattern. If the string changes, the matching
        ' resource entries must change with it, or that control loses its size, position and text.
        Me.RadioButtonOne.Name = StringTable.GetString(85079)
        ' With visual styles on, the control is drawn with the theme's background rather than a
        ' flat BackColor.
        Me.RadioButtonOne.UseVisualStyleBackColor = True
        '
        'RadioButtonTwo
        '
        resources.ApplyResources(Me.RadioButtonTwo, StringTable.GetString(85130))
        ' RadioButtonOne, RadioButtonTwo and RadioButtonThree are all added to PanelThree further
        ' down. Because they share that one container, checking one of them clears the other two.
        Me.RadioButtonTwo.Name = StringTable.GetString(85130)
        Me.RadioButtonTwo.UseVisualStyleBackColor = True
        '
        'PanelOne
        '
        Me.PanelOne.BackColor = System.Drawing.SystemColors.Control
        ' A sunken 3D border sets this panel apart from the DimGray form behind it. PanelTwo,
        ' PanelThree, PanelFour and PanelEight use the same Control colour and Fixed3D border.
        Me.PanelOne.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        ' Adding a child makes this panel its parent, so the child's resource Location is taken
        ' relative to the panel's client area. Children added earlier sit higher in the z-order,
        ' so they draw on top where they overlap.
        Me.PanelOne.Controls.Add(Me.DoneButton)
        Me.PanelOne.Controls.Add(Me.LabelSeven)
        Me.PanelOne.Controls.Add(Me.LabelEight)
        Me.PanelOne.Controls.Add(Me.LabelThree)
        Me.PanelOne.Controls.Add(Me.ButtonThree)
        Me.PanelOne.Controls.Add(Me.ButtonFour)
        Me.PanelOne.Controls.Add(Me.ListBoxOne)
        ' Resources are applied after the children are added. The panel's own size and position
        ' from the resource file then set the frame its children are laid out in when layout
        ' resumes.
        resources.ApplyResources(Me.PanelOne, StringTable.GetString(85183))
        Me.PanelOne.Name = StringTable.GetString(85183)
        ' PanelOne, PanelTwo, PanelThree, PanelFour and PanelEight all get this same Tag string.
        ' HeaderPanel, ResultPanel, PanelFive, PanelSix and PanelSeven get no Tag at all.
        Me.PanelOne.Tag = StringTable.GetString(4544)
        '
        'DoneButton
        '
        resources.ApplyResources(Me.DoneButton, StringTable.GetString(85218))
        Me.DoneButton.Name = StringTable.GetString(85218)
        Me.DoneButton.UseVisualStyleBackColor = True
        '
        'LabelSeven
        '
        Me.LabelSeven.BackColor = System.Drawing.Color.White
        ' A white background, black text and a single-line border make this label look like a
        ' read-only value box. Several labels below use the same styling.
        Me.LabelSeven.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelSeven.ForeColor = System.Drawing.Color.Black
        ' The colours above are set before ApplyResources. If the resource file holds a value for
        ' one of those same properties, the resource value wins because it is written later.
        resources.ApplyResources(Me.LabelSeven, StringTable.GetString(85243))
        Me.LabelSeven.Name = StringTable.GetString(85243)
        '
        'LabelEight
        '
        resources.ApplyResources(Me.LabelEight, StringTable.GetString(85258))
        Me.LabelEight.Name = StringTable.GetString(85258)
        '
        'LabelThree
        '
        resources.ApplyResources(Me.LabelThree, StringTable.GetString(6957))
        Me.LabelThree.Name = StringTable.GetString(6957)
        '
        'ButtonThree
        '
        resources.ApplyResources(Me.ButtonThree, StringTable.GetString(85287))
        Me.ButtonThree.Name = StringTable.GetString(85287)
        Me.ButtonThree.UseVisualStyleBackColor = True
        '
        'ButtonFour
        '
        resources.ApplyResources(Me.ButtonFour, StringTable.GetString(85308))
        Me.ButtonFour.Name = StringTable.GetString(85308)
        Me.ButtonFour.UseVisualStyleBackColor = True
        '
        'ListBoxOne
        '
        Me.ListBoxOne.FormattingEnabled = True
        resources.ApplyResources(Me.ListBoxOne, StringTable.GetString(85331))
        Me.ListBoxOne.Name = StringTable.GetString(85331)
        '
        'CheckBoxOne
        '
        resources.ApplyResources(Me.CheckBoxOne, StringTable.GetString(85362))
        ' Checked and CheckState are kept in step by the CheckBox, so setting both here just
        ' states the same initial checked state twice. The box starts ticked.
        Me.CheckBoxOne.Checked = True
        Me.CheckBoxOne.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxOne.Name = StringTable.GetString(85362)
        Me.CheckBoxOne.UseVisualStyleBackColor = True
        '
        'LabelTwo
        '
        resources.ApplyResources(Me.LabelTwo, StringTable.GetString(228))
        Me.LabelTwo.Name = StringTable.GetString(228)
        '
        'LabelFour
        '
        resources.ApplyResources(Me.LabelFour, StringTable.GetString(85413))
        Me.LabelFour.Name = StringTable.GetString(85413)
        '
        'PanelTwo
        '
        Me.PanelTwo.BackColor = System.Drawing.SystemColors.Control
        Me.PanelTwo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        ' HeaderPanel is nested inside PanelTwo, so its resource position is relative to PanelTwo,
        ' and moving PanelTwo moves it too.
        Me.PanelTwo.Controls.Add(Me.HeaderPanel)
        Me.PanelTwo.Controls.Add(Me.ExitButton)
        Me.PanelTwo.Controls.Add(Me.ButtonFive)
        Me.PanelTwo.Controls.Add(Me.LabelFive)
        Me.PanelTwo.Controls.Add(Me.LabelOne)
        Me.PanelTwo.Controls.Add(Me.ButtonOne)
        resources.ApplyResources(Me.PanelTwo, StringTable.GetString(85448))
        Me.PanelTwo.Name = StringTable.GetString(85448)
        Me.PanelTwo.Tag = StringTable.GetString(4544)
        '
        'HeaderPanel
        '
        Me.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.HeaderPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HeaderPanel.Controls.Add(Me.SummaryLabelOne)
        Me.HeaderPanel.Controls.Add(Me.SummaryLabelTwo)
        Me.HeaderPanel.Controls.Add(Me.SummaryLabelThree)
        Me.HeaderPanel.Controls.Add(Me.SummaryLabelFour)
        resources.ApplyResources(Me.HeaderPanel, StringTable.GetString(85479))
        Me.HeaderPanel.Name = StringTable.GetString(85479)
        '
        'SummaryLabelOne
        '
        resources.ApplyResources(Me.SummaryLabelOne, StringTable.GetString(446))
        Me.SummaryLabelOne.Name = StringTable.GetString(446)
        '
        'SummaryLabelTwo
        '
        resources.ApplyResources(Me.SummaryLabelTwo, StringTable.GetString(357))
        Me.SummaryLabelTwo.Name = StringTable.GetString(357)
        '
        'SummaryLabelThree
        '
        resources.ApplyResources(Me.SummaryLabelThree, StringTable.GetString(12033))
        Me.SummaryLabelThree.Name = StringTable.GetString(12033)
        '
        'SummaryLabelFour
        '
        resources.ApplyResources(Me.SummaryLabelFour, StringTable.GetString(8029))
        Me.SummaryLabelFour.Name = StringTable.GetString(8029)
        '
        'ExitButton
        '
        resources.ApplyResources(Me.ExitButton, StringTable.GetString(85514))
        Me.ExitButton.Name = StringTable.GetString(85514)
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'ButtonFive
        '
        resources.ApplyResources(Me.ButtonFive, StringTable.GetString(85539))
        Me.ButtonFive.Name = StringTable.GetString(85539)
        Me.ButtonFive.UseVisualStyleBackColor = True
        '
        'LabelFive
        '
        resources.ApplyResources(Me.LabelFive, StringTable.GetString(407))
        Me.LabelFive.Name = StringTable.GetString(407)
        '
        'LabelOne
        '
        Me.LabelOne.BackColor = System.Drawing.Color.White
        Me.LabelOne.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelOne.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.LabelOne, StringTable.GetString(85560))
        Me.LabelOne.Name = StringTable.GetString(85560)
        '
        'ButtonOne
        '
        resources.ApplyResources(Me.ButtonOne, StringTable.GetString(85591))
        Me.ButtonOne.Name = StringTable.GetString(85591)
        Me.ButtonOne.UseVisualStyleBackColor = True
        '
        'ButtonTwo
        '
        resources.ApplyResources(Me.ButtonTwo, StringTable.GetString(85636))
        ' ButtonTwo is configured here, but it is parented to PanelFour, not PanelTwo. That
        ' happens in PanelFour's section.
        Me.ButtonTwo.Name = StringTable.GetString(85636)
        Me.ButtonTwo.UseVisualStyleBackColor = True
        '
        'FlexGrid
        '
        Me.FlexGrid.AllowEditing = False
        ' Sorting is off, so clicking a column header does not reorder rows. Rows stay in whatever
        ' order code puts them.
        Me.FlexGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        resources.ApplyResources(Me.FlexGrid, StringTable.GetString(85665))
        ' No focus rectangle is drawn around the current cell. With the list-box selection mode
        ' set below, only the row highlight shows.
        Me.FlexGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.FlexGrid.Name = StringTable.GetString(85665)
        ' Rows.Count includes any fixed header rows, so this is the grid's total row count at
        ' design time, not its number of data rows.
        Me.FlexGrid.Rows.Count = 4
        ' Each row's default height is 17 pixels. Rows that are not sized individually use this
        ' value.
        Me.FlexGrid.Rows.DefaultSize = 17
        ' ListBox selection mode selects whole rows. Ctrl-click and Shift-click add rows to the
        ' selection, the way a multi-select list box behaves.
        Me.FlexGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        ' The grid's style definitions are stored as one serialized string in the resource file
        ' under this key and loaded as-is. ResourceManager.GetString returns Nothing when the key
        ' is absent.
        Me.FlexGrid.StyleInfo = resources.GetString(StringTable.GetString(85706))
        '
        'LabelSix
        '
        Me.LabelSix.BackColor = System.Drawing.Color.DarkGreen
        ' BackColor is set before ApplyResources and ForeColor after it. A resource entry could
        ' override the dark green background, but the white text is always kept.
        Me.LabelSix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSix, StringTable.GetString(25239))
        Me.LabelSix.ForeColor = System.Drawing.Color.White
        Me.LabelSix.Name = StringTable.GetString(25239)
        '
        'PanelThree
        '
        Me.PanelThree.BackColor = System.Drawing.SystemColors.Control
        Me.PanelThree.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        ' PanelThree holds the three radio buttons, the checkbox and several buttons and labels,
        ' so the radio buttons form a single group inside it.
        Me.PanelThree.Controls.Add(Me.QuitButton)
        Me.PanelThree.Controls.Add(Me.RadioButtonThree)
        Me.PanelThree.Controls.Add(Me.ButtonEight)
        Me.PanelThree.Controls.Add(Me.ButtonSix)
        Me.PanelThree.Controls.Add(Me.RadioButtonOne)
        Me.PanelThree.Controls.Add(Me.CheckBoxOne)
        Me.PanelThree.Controls.Add(Me.LabelTwo)
        Me.PanelThree.Controls.Add(Me.RadioButtonTwo)
        Me.PanelThree.Controls.Add(Me.LabelFour)
        resources.ApplyResources(Me.PanelThree, StringTable.GetString(85767))
        Me.PanelThree.Name = StringTable.GetString(85767)
        Me.PanelThree.Tag = StringTable.GetString(4544)
        '
        'QuitButton
        '
        resources.ApplyResources(Me.QuitButton, StringTable.GetString(85794))
        Me.QuitButton.Name = StringTable.GetString(85794)
        Me.QuitButton.UseVisualStyleBackColor = True
        '
        'RadioButtonThree
        '
        resources.ApplyResources(Me.RadioButtonThree, StringTable.GetString(85819))
        Me.RadioButtonThree.Name = StringTable.GetString(85819)
        Me.RadioButtonThree.UseVisualStyleBackColor = True
        '
        'ButtonEight
        '
        resources.ApplyResources(Me.ButtonEight, StringTable.GetString(85870))
        Me.ButtonEight.Name = StringTable.GetString(85870)
        Me.ButtonEight.UseVisualStyleBackColor = True
        '
        'ButtonSix
        '
        resources.ApplyResources(Me.ButtonSix, StringTable.GetString(85893))
        Me.ButtonSix.Name = StringTable.GetString(85893)
        Me.ButtonSix.UseVisualStyleBackColor = True
        '
        'PanelFour
        '
        Me.PanelFour.BackColor = System.Drawing.SystemColors.Control
        Me.PanelFour.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelFour.Controls.Add(Me.ResultLabelTwo)
        ' ResultPanel is nested inside PanelFour, as are PanelFive and PanelSix, so this section
        ' holds the deepest containers on the form.
        Me.PanelFour.Controls.Add(Me.ResultPanel)
        Me.PanelFour.Controls.Add(Me.FinishButton)
        Me.PanelFour.Controls.Add(Me.PanelSix)
        Me.PanelFour.Controls.Add(Me.LabelSixteen)
        Me.PanelFour.Controls.Add(Me.PanelFive)
        Me.PanelFour.Controls.Add(Me.LabelFifteen)
        Me.PanelFour.Controls.Add(Me.ButtonSeven)
        Me.PanelFour.Controls.Add(Me.ButtonTwo)
        resources.ApplyResources(Me.PanelFour, StringTable.GetString(85916))
        Me.PanelFour.Name = StringTable.GetString(85916)
        Me.PanelFour.Tag = StringTable.GetString(4544)
        '
        'ResultLabelTwo
        '
        resources.ApplyResources(Me.ResultLabelTwo, StringTable.GetString(85947))
        Me.ResultLabelTwo.Name = StringTable.GetString(85947)
        '
        'ResultPanel
        '
        Me.ResultPanel.BackColor = System.Drawing.Color.White
        Me.ResultPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        ' ResultPanel has a white background and a sunken border, so its two labels appear as a
        ' framed white block inside PanelFour.
        Me.ResultPanel.Controls.Add(Me.FileInfoLabelThree)
        Me.ResultPanel.Controls.Add(Me.ResultLabelOne)
        resources.ApplyResources(Me.ResultPanel, StringTable.GetString(86000))
        Me.ResultPanel.Name = StringTable.GetString(86000)
        '
        'FileInfoLabelThree
        '
        resources.ApplyResources(Me.FileInfoLabelThree, StringTable.GetString(86075))
        Me.FileInfoLabelThree.Name = StringTable.GetString(86075)
        '
        'ResultLabelOne
        '
        resources.ApplyResources(Me.ResultLabelOne, StringTable.GetString(6773))
        Me.ResultLabelOne.Name = StringTable.GetString(6773)
        '
        'FinishButton
        '
        resources.ApplyResources(Me.FinishButton, StringTable.GetString(86138))
        Me.FinishButton.Name = StringTable.GetString(86138)
        Me.FinishButton.UseVisualStyleBackColor = True
        '
        'PanelSix
        '
        Me.PanelSix.Controls.Add(Me.LabelNineteen)
        Me.PanelSix.Controls.Add(Me.ListBoxThree)
        resources.ApplyResources(Me.PanelSix, StringTable.GetString(86163))
        Me.PanelSix.Name = StringTable.GetString(86163)
        '
        'LabelNineteen
        '
        resources.ApplyResources(Me.LabelNineteen, StringTable.GetString(86198))
        Me.LabelNineteen.Name = StringTable.GetString(86198)
        '
        'ListBoxThree
        '
        Me.ListBoxThree.BackColor = System.Drawing.Color.White
        Me.ListBoxThree.FormattingEnabled = True
        resources.ApplyResources(Me.ListBoxThree, StringTable.GetString(86225))
        Me.ListBoxThree.Name = StringTable.GetString(86225)
        '
        'LabelSixteen
        '
        resources.ApplyResources(Me.LabelSixteen, StringTable.GetString(5718))
        Me.LabelSixteen.Name = StringTable.GetString(5718)
        '
        'PanelFive
        '
        Me.PanelFive.Controls.Add(Me.BrowseButton)
        Me.PanelFive.Controls.Add(Me.LabelTwenty)
        Me.PanelFive.Controls.Add(Me.LabelEighteen)
        Me.PanelFive.Controls.Add(Me.ListBoxTwo)
        Me.PanelFive.Controls.Add(Me.LabelFourteen)
        Me.PanelFive.Controls.Add(Me.ButtonNine)
        Me.PanelFive.Controls.Add(Me.LabelNine)
        Me.PanelFive.Controls.Add(Me.LabelThirteen)
        Me.PanelFive.Controls.Add(Me.LabelTen)
        Me.PanelFive.Controls.Add(Me.LabelTwelve)
        Me.PanelFive.Controls.Add(Me.LabelEleven)
        Me.PanelFive.Controls.Add(Me.LabelSeventeen)
        resources.ApplyResources(Me.PanelFive, StringTable.GetString(86258))
        Me.PanelFive.Name = StringTable.GetString(86258)
        '
        'BrowseButton
        '
        resources.ApplyResources(Me.BrowseButton, StringTable.GetString(86299))
        Me.BrowseButton.Name = StringTable.GetString(86299)
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'LabelTwenty
        '
        resources.ApplyResources(Me.LabelTwenty, StringTable.GetString(5257))
        Me.LabelTwenty.Name = StringTable.GetString(5257)
        '
        'LabelEighteen
        '
        Me.LabelEighteen.BackColor = System.Drawing.Color.LemonChiffon
        Me.LabelEighteen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelEighteen, StringTable.GetString(86328))
        Me.LabelEighteen.Name = StringTable.GetString(86328)
        '
        'ListBoxTwo
        '
        Me.ListBoxTwo.BackColor = System.Drawing.SystemColors.Window
        Me.ListBoxTwo.FormattingEnabled = True
        resources.ApplyResources(Me.ListBoxTwo, StringTable.GetString(86353))
        Me.ListBoxTwo.Name = StringTable.GetString(86353)
        '
        'LabelFourteen
        '
        resources.ApplyResources(Me.LabelFourteen, StringTable.GetString(86380))
        Me.LabelFourteen.Name = StringTable.GetString(86380)
        '
        'ButtonNine
        '
        resources.ApplyResources(Me.ButtonNine, StringTable.GetString(86397))
        Me.ButtonNine.Name = StringTable.GetString(86397)
        Me.ButtonNine.UseVisualStyleBackColor = True
        '
        'LabelNine
        '
        Me.LabelNine.BackColor = System.Drawing.Color.White
        Me.LabelNine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelNine, StringTable.GetString(86430))
        Me.LabelNine.Name = StringTable.GetString(86430)
        '
        'LabelThirteen
        '
        resources.ApplyResources(Me.LabelThirteen, StringTable.GetString(86463))
        Me.LabelThirteen.Name = StringTable.GetString(86463)
        '
        'LabelTen
        '
        Me.LabelTen.BackColor = System.Drawing.Color.White
        Me.LabelTen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTen, StringTable.GetString(86480))
        Me.LabelTen.Name = StringTable.GetString(86480)
        '
        'LabelTwelve
        '
        resources.ApplyResources(Me.LabelTwelve, StringTable.GetString(86511))
        Me.LabelTwelve.Name = StringTable.GetString(86511)
        '
        'LabelEleven
        '
        Me.LabelEleven.BackColor = System.Drawing.Color.White
        Me.LabelEleven.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelEleven, StringTable.GetString(86528))
        Me.LabelEleven.Name = StringTable.GetString(86528)
        '
        'LabelSeventeen
        '
        resources.ApplyResources(Me.LabelSeventeen, StringTable.GetString(86569))
        Me.LabelSeventeen.Name = StringTable.GetString(86569)
        '
        'LabelFifteen
        '
        resources.ApplyResources(Me.LabelFifteen, StringTable.GetString(86596))
        Me.LabelFifteen.Name = StringTable.GetString(86596)
        '
        'ButtonSeven
        '
        resources.ApplyResources(Me.ButtonSeven, StringTable.GetString(86645))
        Me.ButtonSeven.Name = StringTable.GetString(86645)
        Me.ButtonSeven.UseVisualStyleBackColor = True
        '
        'LabelTwentyOne
        '
        resources.ApplyResources(Me.LabelTwentyOne, StringTable.GetString(86668))
        ' Here ApplyResources runs before the colour and border lines. These explicit values are
        ' written afterwards, so they override any resource entries for the same properties.
        Me.LabelTwentyOne.BackColor = System.Drawing.Color.White
        Me.LabelTwentyOne.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelTwentyOne.Name = StringTable.GetString(86668)
        '
        'PanelSeven
        '
        resources.ApplyResources(Me.PanelSeven, StringTable.GetString(86705))
        ' PanelSeven also applies resources first and sets its Gainsboro colour afterwards, so the
        ' colour here always wins. It has no border, unlike the other top-level panels.
        Me.PanelSeven.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelSeven.Controls.Add(Me.LabelTwentyTwo)
        ' The grid is parented to PanelSeven, between the two white labels. The order of the adds
        ' sets their z-order in case they overlap.
        Me.PanelSeven.Controls.Add(Me.FlexGrid)
        Me.PanelSeven.Controls.Add(Me.LabelTwentyOne)
        Me.PanelSeven.Name = StringTable.GetString(86705)
        '
        'LabelTwentyTwo
        '
        resources.ApplyResources(Me.LabelTwentyTwo, StringTable.GetString(86746))
        Me.LabelTwentyTwo.BackColor = System.Drawing.Color.White
        Me.LabelTwentyTwo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelTwentyTwo.Name = StringTable.GetString(86746)
        '
        'PanelEight
        '
        Me.PanelEight.BackColor = System.Drawing.SystemColors.Control
        Me.PanelEight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        ' PanelEight holds the title, the instruction and step labels, the file and result labels,
        ' and the Close and Reset buttons.
        Me.PanelEight.Controls.Add(Me.ResultLabelThree)
        Me.PanelEight.Controls.Add(Me.ResultLabelFour)
        Me.PanelEight.Controls.Add(Me.FileInfoLabelOne)
        Me.PanelEight.Controls.Add(Me.FileInfoLabelTwo)
        Me.PanelEight.Controls.Add(Me.StepLabelFour)
        Me.PanelEight.Controls.Add(Me.StepLabelTwo)
        Me.PanelEight.Controls.Add(Me.StepLabelThree)
        Me.PanelEight.Controls.Add(Me.TitleLabel)
        Me.PanelEight.Controls.Add(Me.InstructionLabel)
        Me.PanelEight.Controls.Add(Me.StepLabelOne)
        Me.PanelEight.Controls.Add(Me.LabelTwentyFour)
        Me.PanelEight.Controls.Add(Me.LabelTwentyThree)
        ' CloseButton and ResetButton are the last two children of PanelEight, so they sit lowest
        ' in its z-order.
        Me.PanelEight.Controls.Add(Me.CloseButton)
        Me.PanelEight.Controls.Add(Me.ResetButton)
        resources.ApplyResources(Me.PanelEight, StringTable.GetString(86785))
        Me.PanelEight.Name = StringTable.GetString(86785)
        Me.PanelEight.Tag = StringTable.GetString(4544)
        '
        'ResultLabelThree
        '
        resources.ApplyResources(Me.ResultLabelThree, StringTable.GetString(86820))
        Me.ResultLabelThree.Name = StringTable.GetString(86820)
        '
        'ResultLabelFour
        '
        Me.ResultLabelFour.BackColor = System.Drawing.Color.White
        Me.ResultLabelFour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ResultLabelFour, StringTable.GetString(86871))
        Me.ResultLabelFour.Name = StringTable.GetString(86871)
        '
        'FileInfoLabelOne
        '
        Me.FileInfoLabelOne.BackColor = System.Drawing.Color.White
        Me.FileInfoLabelOne.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.FileInfoLabelOne, StringTable.GetString(86912))
        Me.FileInfoLabelOne.Name = StringTable.GetString(86912)
        '
        'FileInfoLabelTwo
        '
        resources.ApplyResources(Me.FileInfoLabelTwo, StringTable.GetString(86965))
        Me.FileInfoLabelTwo.Name = StringTable.GetString(86965)
        '
        'StepLabelFour
        '
        resources.ApplyResources(Me.StepLabelFour, StringTable.GetString(87018))
        Me.StepLabelFour.Name = StringTable.GetString(87018)
        '
        'StepLabelTwo
        '
        Me.StepLabelTwo.BackColor = System.Drawing.Color.White
        Me.StepLabelTwo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.StepLabelTwo, StringTable.GetString(87063))
        Me.StepLabelTwo.Name = StringTable.GetString(87063)
        '
        'StepLabelThree
        '
        resources.ApplyResources(Me.StepLabelThree, StringTable.GetString(87104))
        Me.StepLabelThree.Name = StringTable.GetString(87104)
        '
        'TitleLabel
        '
        Me.TitleLabel.BackColor = System.Drawing.Color.White
        Me.TitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TitleLabel, StringTable.GetString(87161))
        Me.TitleLabel.Name = StringTable.GetString(87161)
        '
        'InstructionLabel
        '
        resources.ApplyResources(Me.InstructionLabel, StringTable.GetString(87198))
        Me.InstructionLabel.Name = StringTable.GetString(87198)
        '
        'StepLabelOne
        '
        Me.StepLabelOne.BackColor = System.Drawing.Color.White
        Me.StepLabelOne.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.StepLabelOne, StringTable.GetString(87245))
        Me.StepLabelOne.Name = StringTable.GetString(87245)
        '
        'LabelTwentyFour
        '
        resources.ApplyResources(Me.LabelTwentyFour, StringTable.GetString(87282))
        Me.LabelTwentyFour.Name = StringTable.GetString(87282)
        '
        'LabelTwentyThree
        '
        Me.LabelTwentyThree.BackColor = System.Drawing.Color.White
        Me.LabelTwentyThree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTwentyThree, StringTable.GetString(87329))
        Me.LabelTwentyThree.Name = StringTable.GetString(87329)
        '
        'CloseButton
        '
        resources.ApplyResources(Me.CloseButton, StringTable.GetString(8196))
        Me.CloseButton.Name = StringTable.GetString(8196)
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'ResetButton
        '
        resources.ApplyResources(Me.ResetButton, StringTable.GetString(87366))
        Me.ResetButton.Name = StringTable.GetString(87366)
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'ColumnSelectionForm
        '
        resources.ApplyResources(Me, StringTable.GetString(509))
        ' Font scaling resizes controls in proportion to the form's font when it differs from the
        ' design-time font. The baseline dimensions come from the form's own resource entries
        ' applied just above.
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        ' The dark grey form background shows in the gaps between the Control-coloured panels,
        ' which frames each panel.
        Me.BackColor = System.Drawing.Color.DimGray
        ' The form adds panels in this order, so PanelFour is at the top of the z-order and
        ' LabelSix, added last, is at the bottom. Reordering these lines changes which control
        ' draws over another where they overlap.
        Me.Controls.Add(Me.PanelFour)
        Me.Controls.Add(Me.PanelTwo)
        Me.Controls.Add(Me.PanelOne)
        Me.Controls.Add(Me.PanelThree)
        Me.Controls.Add(Me.PanelEight)
        Me.Controls.Add(Me.PanelSeven)
        Me.Controls.Add(Me.LabelSix)
        ' The form's Name uses a different StringTable string from the resource key passed to
        ' ApplyResources for the form.
        Me.Name = StringTable.GetString(87397)
        ' The title bar shows no icon.
        Me.ShowIcon = False
        ' The form gets no taskbar button of its own while it is open.
        Me.ShowInTaskbar = False
        ' ResumeLayout(False) lifts the pause without an immediate layout pass, and the
        ' PerformLayout call that follows then lays out this panel's children once. Every paused
        ' panel is resumed with this same pair of calls.
        Me.PanelOne.ResumeLayout(False)
        Me.PanelOne.PerformLayout()
        Me.PanelTwo.ResumeLayout(False)
        Me.PanelTwo.PerformLayout()
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        ' EndInit closes the grid's initialization batch opened by BeginInit, once all its
        ' properties have been set and it has been parented to PanelSeven.
        CType(Me.FlexGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelThree.ResumeLayout(False)
        Me.PanelThree.PerformLayout()
        Me.PanelFour.ResumeLayout(False)
        Me.PanelFour.PerformLayout()
        Me.ResultPanel.ResumeLayout(False)
        Me.ResultPanel.PerformLayout()
        Me.PanelSix.ResumeLayout(False)
        Me.PanelSix.PerformLayout()
        Me.PanelFive.ResumeLayout(False)
        Me.PanelFive.PerformLayout()
        Me.PanelSeven.ResumeLayout(False)
        Me.PanelSeven.PerformLayout()
        Me.PanelEight.ResumeLayout(False)
        Me.PanelEight.PerformLayout()
        ' The form's own layout pause is lifted last, after all the nested panels are resumed, so
        ' the top-level layout sees their final sizes.
        Me.ResumeLayout(False)

    End Sub
End Class
