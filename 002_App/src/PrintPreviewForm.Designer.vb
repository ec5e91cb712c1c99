Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintPreviewForm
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
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintPreviewForm))
        Dim C1DocEngine1 As C1.C1PrintDocument.C1DocEngine = New C1.C1PrintDocument.C1DocEngine()
        Dim Root1 As C1.C1PrintDocument.DocEngine.Render.Root = New C1.C1PrintDocument.DocEngine.Render.Root()
        Dim DrawelRoot1 As C1.C1PrintDocument.DocEngine.Src.DrawelRoot = New C1.C1PrintDocument.DocEngine.Src.DrawelRoot()
        Dim DrawelText1 As C1.C1PrintDocument.DocEngine.Src.DrawelText = New C1.C1PrintDocument.DocEngine.Src.DrawelText()
        Dim C1DColors1 As C1.C1PrintDocument.DocEngine.Src.C1DColors = New C1.C1PrintDocument.DocEngine.Src.C1DColors()
        Dim Widths1 As C1.C1PrintDocument.DocEngine.Src.Widths = New C1.C1PrintDocument.DocEngine.Src.Widths()
        Dim Widths2 As C1.C1PrintDocument.DocEngine.Src.Widths = New C1.C1PrintDocument.DocEngine.Src.Widths()
        Dim DrawelText2 As C1.C1PrintDocument.DocEngine.Src.DrawelText = New C1.C1PrintDocument.DocEngine.Src.DrawelText()
        Dim C1DColors2 As C1.C1PrintDocument.DocEngine.Src.C1DColors = New C1.C1PrintDocument.DocEngine.Src.C1DColors()
        Dim Widths3 As C1.C1PrintDocument.DocEngine.Src.Widths = New C1.C1PrintDocument.DocEngine.Src.Widths()
        Dim Widths4 As C1.C1PrintDocument.DocEngine.Src.Widths = New C1.C1PrintDocument.DocEngine.Src.Widths()
        Dim UIStrings1 As C1.Util.UIStrings = New C1.Util.UIStrings()
        Me.HistoryNextButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.HistoryPrevButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.ZoomOutButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.Separator5Button = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.GoNextButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.GoPrevButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.Separator4Button = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.GoLastButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.ZoomInButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.ViewFourPagesButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.ViewTwoPagesButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.HelpButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.Separator7Button = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.ViewActualSizeButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.Separator6Button = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.ViewPageWidthButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.ViewFullPageButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.ReflowButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.PageSetupButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.Separator1Button = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.StopButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.PrintPreview = New C1.Win.C1PrintPreview.C1PrintPreview()
        Me.FileSaveButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.FilePrintButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.ShowNavigationBarButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.Separator2Button = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.MouseHandButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.MouseZoomButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.MouseZoomOutButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.MouseSelectButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.FindTextButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.Separator3Button = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.GoFirstButton = New C1.Win.C1PrintPreview.PreviewToolBarButton()
        Me.PrintDocument = New C1.C1PrintDocument.C1PrintDocument()
        Me.LogoPictureBox = New C1.Win.C1Input.C1PictureBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.PrintToPdfButton = New System.Windows.Forms.Button()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.PdfDocument = New C1.C1Pdf.C1PdfDocument()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        CType(Me.PrintPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HistoryNextButton
        '
        Me.HistoryNextButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.HistoryNext
        resources.ApplyResources(Me.HistoryNextButton, StringTable.GetString(184786))
        CType(Me.HistoryNextButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(184786)
        CType(Me.HistoryNextButton, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        '
        'HistoryPrevButton
        '
        Me.HistoryPrevButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.HistoryPrev
        resources.ApplyResources(Me.HistoryPrevButton, StringTable.GetString(184823))
        CType(Me.HistoryPrevButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(184823)
        CType(Me.HistoryPrevButton, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        '
        'ZoomOutButton
        '
        Me.ZoomOutButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.ZoomOut
        resources.ApplyResources(Me.ZoomOutButton, StringTable.GetString(184860))
        CType(Me.ZoomOutButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(184860)
        '
        'Separator5Button
        '
        Me.Separator5Button.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.None
        CType(Me.Separator5Button, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(184889)
        CType(Me.Separator5Button, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        resources.ApplyResources(Me.Separator5Button, StringTable.GetString(184889))
        '
        'GoNextButton
        '
        Me.GoNextButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.GoNext
        resources.ApplyResources(Me.GoNextButton, StringTable.GetString(184922))
        CType(Me.GoNextButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(184922)
        '
        'GoPrevButton
        '
        Me.GoPrevButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.GoPrev
        resources.ApplyResources(Me.GoPrevButton, StringTable.GetString(184949))
        CType(Me.GoPrevButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(184949)
        '
        'Separator4Button
        '
        Me.Separator4Button.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.None
        CType(Me.Separator4Button, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(184976)
        CType(Me.Separator4Button, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'GoLastButton
        '
        Me.GoLastButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.GoLast
        resources.ApplyResources(Me.GoLastButton, StringTable.GetString(185009))
        CType(Me.GoLastButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(185009)
        '
        'ZoomInButton
        '
        Me.ZoomInButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.ZoomIn
        resources.ApplyResources(Me.ZoomInButton, StringTable.GetString(185036))
        CType(Me.ZoomInButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(185036)
        '
        'ViewFourPagesButton
        '
        Me.ViewFourPagesButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.ViewFourPages
        resources.ApplyResources(Me.ViewFourPagesButton, StringTable.GetString(185063))
        CType(Me.ViewFourPagesButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(185063)
        CType(Me.ViewFourPagesButton, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        '
        'ViewTwoPagesButton
        '
        Me.ViewTwoPagesButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.ViewTwoPages
        resources.ApplyResources(Me.ViewTwoPagesButton, StringTable.GetString(185104))
        CType(Me.ViewTwoPagesButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(185104)
        CType(Me.ViewTwoPagesButton, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        '
        'HelpButton
        '
        Me.HelpButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.Help
        resources.ApplyResources(Me.HelpButton, StringTable.GetString(185143))
        CType(Me.HelpButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(185143)
        '
        'Separator7Button
        '
        Me.Separator7Button.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.None
        CType(Me.Separator7Button, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(185166)
        CType(Me.Separator7Button, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        resources.ApplyResources(Me.Separator7Button, StringTable.GetString(185166))
        '
        'ViewActualSizeButton
        '
        Me.ViewActualSizeButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.ViewActualSize
        resources.ApplyResources(Me.ViewActualSizeButton, StringTable.GetString(185199))
        CType(Me.ViewActualSizeButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(185199)
        CType(Me.ViewActualSizeButton, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        '
        'Separator6Button
        '
        Me.Separator6Button.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.None
        CType(Me.Separator6Button, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(185242)
        CType(Me.Separator6Button, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        resources.ApplyResources(Me.Separator6Button, StringTable.GetString(185242))
        '
        'ViewPageWidthButton
        '
        Me.ViewPageWidthButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.ViewPageWidth
        resources.ApplyResources(Me.ViewPageWidthButton, StringTable.GetString(185275))
        CType(Me.ViewPageWidthButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(185275)
        CType(Me.ViewPageWidthButton, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        '
        'ViewFullPageButton
        '
        Me.ViewFullPageButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.ViewFullPage
        resources.ApplyResources(Me.ViewFullPageButton, StringTable.GetString(185316))
        CType(Me.ViewFullPageButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(185316)
        CType(Me.ViewFullPageButton, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        '
        'ReflowButton
        '
        Me.ReflowButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.Reflow
        resources.ApplyResources(Me.ReflowButton, StringTable.GetString(185355))
        CType(Me.ReflowButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(185355)
        '
        'PageSetupButton
        '
        Me.PageSetupButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.PageSetup
        resources.ApplyResources(Me.PageSetupButton, StringTable.GetString(185382))
        CType(Me.PageSetupButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(185382)
        '
        'Separator1Button
        '
        Me.Separator1Button.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.None
        CType(Me.Separator1Button, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(185415)
        CType(Me.Separator1Button, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'StopButton
        '
        Me.StopButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.Stop
        resources.ApplyResources(Me.StopButton, StringTable.GetString(185448))
        CType(Me.StopButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(185448)
        '
        'PrintPreview
        '
        Me.PrintPreview.C1DPageSettings = StringTable.GetString(185471)
        Me.PrintPreview.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PrintPreview, StringTable.GetString(185629))
        C1DocEngine1.DisplayName = ""
        C1DocEngine1.Name = ""
        C1DocEngine1.rnd = Root1
        DrawelRoot1.bc = Nothing
        DrawelRoot1.bo = Nothing
        DrawelRoot1.dct = Nothing
        DrawelRoot1.f = New System.Drawing.Font(StringTable.GetString(1928), 20.0!)
        DrawelRoot1.hh = Nothing
        DrawelRoot1.i = CType(1, Long)
        DrawelRoot1.ib = Nothing
        DrawelRoot1.iba = Nothing
        DrawelRoot1.mi = Nothing
        DrawelRoot1.n = StringTable.GetString(185660)
        DrawelRoot1.oi = Nothing
        DrawelRoot1.pa = Nothing
        C1DColors1.Bottom = System.Drawing.Color.LightGreen
        C1DColors1.Left = System.Drawing.Color.LightGreen
        C1DColors1.Right = System.Drawing.Color.LightGreen
        C1DColors1.Top = System.Drawing.Color.Gray
        DrawelText1.bc = C1DColors1
        DrawelText1.bl = 1
        DrawelText1.bo = Widths1
        DrawelText1.cb = System.Drawing.Color.GhostWhite
        DrawelText1.cf = System.Drawing.Color.Blue
        DrawelText1.f = New System.Drawing.Font(StringTable.GetString(1928), 18.0!)
        DrawelText1.hh = Nothing
        DrawelText1.i = CType(3, Long)
        DrawelText1.ib = Nothing
        DrawelText1.iba = Nothing
        DrawelText1.mi = Nothing
        DrawelText1.n = StringTable.GetString(185669)
        DrawelText1.oi = Nothing
        DrawelText1.pa = Widths2
        DrawelText1.s = Nothing
        DrawelText1.sp = Nothing
        DrawelText1.t = StringTable.GetString(185678)
        DrawelText1.th = C1.C1PrintDocument.DocEngine.Src.Names.HorzTextAlignment.Center
        DrawelText1.ud = Nothing
        DrawelText1.ww = Nothing
        DrawelText1.xx = Nothing
        DrawelText1.yy = Nothing
        DrawelRoot1.pf = DrawelText1
        C1DColors2.Bottom = System.Drawing.Color.Gray
        C1DColors2.Left = System.Drawing.Color.LightGreen
        C1DColors2.Right = System.Drawing.Color.LightGreen
        C1DColors2.Top = System.Drawing.Color.LightGreen
        DrawelText2.bc = C1DColors2
        DrawelText2.bl = 1
        DrawelText2.bo = Widths3
        DrawelText2.cb = System.Drawing.Color.GhostWhite
        DrawelText2.cf = System.Drawing.Color.Blue
        DrawelText2.f = New System.Drawing.Font(StringTable.GetString(1928), 18.0!)
        DrawelText2.gn = StringTable.GetString(185765)
        DrawelText2.gt = StringTable.GetString(185770)
        DrawelText2.hh = Nothing
        DrawelText2.i = CType(2, Long)
        DrawelText2.ib = Nothing
        DrawelText2.iba = Nothing
        DrawelText2.mi = Nothing
        DrawelText2.n = StringTable.GetString(185669)
        DrawelText2.oi = Nothing
        DrawelText2.pa = Widths4
        DrawelText2.s = Nothing
        DrawelText2.sp = Nothing
        DrawelText2.t = StringTable.GetString(185775)
        DrawelText2.th = C1.C1PrintDocument.DocEngine.Src.Names.HorzTextAlignment.Center
        DrawelText2.ud = Nothing
        DrawelText2.ww = Nothing
        DrawelText2.xx = Nothing
        DrawelText2.yy = Nothing
        DrawelRoot1.ph = DrawelText2
        DrawelRoot1.ps = Nothing
        DrawelRoot1.rf = True
        DrawelRoot1.s = StringTable.GetString(185802)
        DrawelRoot1.sp = Nothing
        DrawelRoot1.ud = resources.GetObject(StringTable.GetString(185821))
        DrawelRoot1.ww = Nothing
        DrawelRoot1.xx = Nothing
        DrawelRoot1.yy = Nothing
        C1DocEngine1.src = DrawelRoot1
        resources.ApplyResources(UIStrings1, StringTable.GetString(185850))
        C1DocEngine1.UIStrings = UIStrings1
        Me.PrintPreview.Document = C1DocEngine1
        Me.PrintPreview.Name = StringTable.GetString(185629)
        '
        'PrintPreview.NavigationBar
        '
        Me.PrintPreview.NavigationBar.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintPreview.NavigationBar.Font = New System.Drawing.Font(StringTable.GetString(18650), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        '
        'PrintPreview.NavigationBar.OutlineView
        '
        Me.PrintPreview.NavigationBar.OutlineView.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintPreview.NavigationBar.OutlineView.Font = New System.Drawing.Font(StringTable.GetString(18650), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PrintPreview.NavigationBar.OutlineView.Indent = 19
        Me.PrintPreview.NavigationBar.OutlineView.ItemHeight = 16
        Me.PrintPreview.NavigationBar.OutlineView.TabIndex = 0
        Me.PrintPreview.NavigationBar.OutlineView.Visible = False
        Me.PrintPreview.NavigationBar.Padding = New System.Drawing.Point(6, 3)
        Me.PrintPreview.NavigationBar.TabIndex = 2
        '
        'PrintPreview.NavigationBar.ThumbnailsView
        '
        Me.PrintPreview.NavigationBar.ThumbnailsView.AutoArrange = True
        Me.PrintPreview.NavigationBar.ThumbnailsView.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintPreview.NavigationBar.ThumbnailsView.Font = New System.Drawing.Font(StringTable.GetString(18650), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PrintPreview.NavigationBar.ThumbnailsView.TabIndex = 0
        Me.PrintPreview.NavigationBar.ThumbnailsView.Visible = True
        Me.PrintPreview.NavigationBar.Width = 160
        Me.PrintPreview.PreviewPane.ZoomFactor = 1.0!
        Me.PrintPreview.PreviewPane.ZoomMode = C1.Win.C1PrintPreview.ZoomModeEnum.PageWidth
        Me.PrintPreview.Splitter.Cursor = System.Windows.Forms.Cursors.VSplit
        Me.PrintPreview.Splitter.Width = 3
        Me.PrintPreview.StatusBar.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintPreview.StatusBar.Font = New System.Drawing.Font(StringTable.GetString(18650), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PrintPreview.StatusBar.TabIndex = 4
        Me.PrintPreview.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.FileSaveButton, Me.FilePrintButton, Me.PageSetupButton, Me.ReflowButton, Me.StopButton, Me.Separator1Button, Me.ShowNavigationBarButton, Me.Separator2Button, Me.MouseHandButton, Me.MouseZoomButton, Me.MouseZoomOutButton, Me.MouseSelectButton, Me.FindTextButton, Me.Separator3Button, Me.GoFirstButton, Me.GoPrevButton, Me.GoNextButton, Me.GoLastButton, Me.Separator4Button, Me.HistoryPrevButton, Me.HistoryNextButton, Me.Separator5Button, Me.ZoomOutButton, Me.ZoomInButton, Me.Separator6Button, Me.ViewActualSizeButton, Me.ViewFullPageButton, Me.ViewPageWidthButton, Me.ViewTwoPagesButton, Me.ViewFourPagesButton, Me.Separator7Button, Me.HelpButton})
        Me.PrintPreview.ToolBar.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintPreview.ToolBar.Font = New System.Drawing.Font(StringTable.GetString(18650), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PrintPreview.ToolBar.ImageSet = C1.Win.C1PrintPreview.ToolBarImageSetEnum.MSOffice2007Dark
        '
        'FileSaveButton
        '
        Me.FileSaveButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.FileSave
        resources.ApplyResources(Me.FileSaveButton, StringTable.GetString(185871))
        CType(Me.FileSaveButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(185871)
        '
        'FilePrintButton
        '
        Me.FilePrintButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.None
        resources.ApplyResources(Me.FilePrintButton, StringTable.GetString(185902))
        CType(Me.FilePrintButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(185902)
        '
        'ShowNavigationBarButton
        '
        Me.ShowNavigationBarButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.ShowNavigationBar
        resources.ApplyResources(Me.ShowNavigationBarButton, StringTable.GetString(185935))
        CType(Me.ShowNavigationBarButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(185935)
        CType(Me.ShowNavigationBarButton, System.Windows.Forms.ToolBarButton).Pushed = True
        CType(Me.ShowNavigationBarButton, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        '
        'Separator2Button
        '
        Me.Separator2Button.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.None
        CType(Me.Separator2Button, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(185984)
        CType(Me.Separator2Button, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'MouseHandButton
        '
        Me.MouseHandButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.MouseHand
        resources.ApplyResources(Me.MouseHandButton, StringTable.GetString(186017))
        CType(Me.MouseHandButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(186017)
        CType(Me.MouseHandButton, System.Windows.Forms.ToolBarButton).Pushed = True
        CType(Me.MouseHandButton, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        '
        'MouseZoomButton
        '
        Me.MouseZoomButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.MouseZoom
        resources.ApplyResources(Me.MouseZoomButton, StringTable.GetString(186050))
        CType(Me.MouseZoomButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(186050)
        CType(Me.MouseZoomButton, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        '
        'MouseZoomOutButton
        '
        Me.MouseZoomOutButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.MouseZoomOut
        resources.ApplyResources(Me.MouseZoomOutButton, StringTable.GetString(186083))
        CType(Me.MouseZoomOutButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(186083)
        CType(Me.MouseZoomOutButton, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        '
        'MouseSelectButton
        '
        Me.MouseSelectButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.MouseSelect
        resources.ApplyResources(Me.MouseSelectButton, StringTable.GetString(186122))
        CType(Me.MouseSelectButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(186122)
        CType(Me.MouseSelectButton, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        '
        'FindTextButton
        '
        Me.FindTextButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.FindText
        resources.ApplyResources(Me.FindTextButton, StringTable.GetString(186159))
        CType(Me.FindTextButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(186159)
        '
        'Separator3Button
        '
        Me.Separator3Button.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.None
        CType(Me.Separator3Button, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(186190)
        CType(Me.Separator3Button, System.Windows.Forms.ToolBarButton).Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'GoFirstButton
        '
        Me.GoFirstButton.Action = C1.Win.C1PrintPreview.ToolBarButtonActionEnum.GoFirst
        resources.ApplyResources(Me.GoFirstButton, StringTable.GetString(186223))
        CType(Me.GoFirstButton, System.Windows.Forms.ToolBarButton).Name = StringTable.GetString(186223)
        '
        'PrintDocument
        '
        Me.PrintDocument.C1DPageSettings = StringTable.GetString(186252)
        Me.PrintDocument.ColumnCount = 3
        Me.PrintDocument.ColumnSpacingStr = StringTable.GetString(30101)
        Me.PrintDocument.ColumnSpacingUnit.DefaultType = True
        Me.PrintDocument.ColumnSpacingUnit.UnitValue = StringTable.GetString(30101)
        Me.PrintDocument.DefaultUnit = C1.C1PrintDocument.UnitTypeEnum.mm
        Me.PrintDocument.DocumentName = StringTable.GetString(186508)
        '
        'LogoPictureBox
        '
        resources.ApplyResources(Me.LogoPictureBox, StringTable.GetString(186543))
        Me.LogoPictureBox.Name = StringTable.GetString(186543)
        Me.LogoPictureBox.TabStop = False
        '
        'CloseButton
        '
        resources.ApplyResources(Me.CloseButton, StringTable.GetString(8196))
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Name = StringTable.GetString(8196)
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'PrintToPdfButton
        '
        resources.ApplyResources(Me.PrintToPdfButton, StringTable.GetString(186570))
        Me.PrintToPdfButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.PrintToPdfButton.Name = StringTable.GetString(186570)
        Me.PrintToPdfButton.UseVisualStyleBackColor = True
        '
        'PdfDocument
        '
        Me.PdfDocument.Landscape = True
        '
        'PrintPreviewForm
        '
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.Controls.Add(Me.PrintToPdfButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.PrintPreview)
        Me.Controls.Add(Me.LogoPictureBox)
        Me.Name = StringTable.GetString(186603)
        Me.ShowInTaskbar = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.PrintPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HistoryNextButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents HistoryPrevButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents ZoomOutButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents Separator5Button As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents GoNextButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents GoPrevButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents Separator4Button As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents GoLastButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents ZoomInButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents ViewFourPagesButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents ViewTwoPagesButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend Shadows WithEvents HelpButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents Separator7Button As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents ViewActualSizeButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents Separator6Button As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents ViewPageWidthButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents ViewFullPageButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents ReflowButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents PageSetupButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents Separator1Button As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents StopButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents PrintPreview As C1.Win.C1PrintPreview.C1PrintPreview
    Friend WithEvents FileSaveButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents FilePrintButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents ShowNavigationBarButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents Separator2Button As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents MouseHandButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents MouseZoomButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents MouseZoomOutButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents MouseSelectButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents FindTextButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents Separator3Button As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents GoFirstButton As C1.Win.C1PrintPreview.PreviewToolBarButton
    Friend WithEvents PrintDocument As C1.C1PrintDocument.C1PrintDocument
    Friend WithEvents LogoPictureBox As C1.Win.C1Input.C1PictureBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents PrintToPdfButton As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PdfDocument As C1.C1Pdf.C1PdfDocument
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
End Class
