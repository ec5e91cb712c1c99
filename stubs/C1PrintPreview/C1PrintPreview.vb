' Plain stand-in for ComponentOne's C1PrintPreview (a preview pane showing a C1PrintDocument and added pages), written from the program's calls.
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace C1.Win.C1PrintPreview

    Public Enum ToolBarButtonActionEnum
        None
        FileSave
        PageSetup
        Reflow
        [Stop]
        ShowNavigationBar
        MouseHand
        MouseZoom
        MouseZoomOut
        MouseSelect
        FindText
        GoFirst
        GoPrev
        GoNext
        GoLast
        HistoryPrev
        HistoryNext
        ZoomOut
        ZoomIn
        ViewActualSize
        ViewFullPage
        ViewPageWidth
        ViewTwoPages
        ViewFourPages
        Help
    End Enum

    Public Enum ToolBarImageSetEnum
        MSOffice2007Dark
    End Enum

    Public Enum ZoomModeEnum
        PageWidth
    End Enum

    Public Class PageSettingsChangedArgs
        Inherits EventArgs
    End Class

    Public Class PreviewToolBarButton
        Inherits ToolBarButton
        Private m_action As ToolBarButtonActionEnum
        Public Property Action As ToolBarButtonActionEnum
            Get
                Return m_action
            End Get
            Set(value As ToolBarButtonActionEnum)
                m_action = value
                If Text = "" AndAlso value <> ToolBarButtonActionEnum.None Then Text = value.ToString()
            End Set
        End Property
    End Class

    Public Class PreviewToolBar
        Inherits ToolBar
        Public Property ImageSet As ToolBarImageSetEnum
    End Class

    Public Class PreviewOutlineView
        Inherits TreeView
    End Class

    Public Class PreviewThumbnailView
        Inherits ListView
    End Class

    Public Class PreviewNavigationBar
        Inherits Panel
        Public ReadOnly Property OutlineView As New PreviewOutlineView
        Public ReadOnly Property ThumbnailsView As New PreviewThumbnailView
        Public Shadows Property Padding As Point
    End Class

    ' Pages one under another at the zoom factor; Mono's PrintPreviewControl needs an installed printer, so pages are painted here.
    Public Class PreviewPane
        Inherits Panel
        Friend Owner As C1PrintPreview
        Private m_zoom As Single = 1, m_fit As Boolean

        Public Sub New()
            AutoScroll = True : DoubleBuffered = True : BackColor = Color.Gray
        End Sub

        Public Property ZoomMode As ZoomModeEnum
            Get
                Return ZoomModeEnum.PageWidth
            End Get
            Set(value As ZoomModeEnum)
                m_fit = True : InvalidatePreview()
            End Set
        End Property

        Public Property ZoomFactor As Single
            Get
                Return m_zoom
            End Get
            Set(value As Single)
                m_zoom = value : m_fit = False : InvalidatePreview()
            End Set
        End Property

        Private ReadOnly Property PageScale As Single
            Get
                Return Math.Max(If(m_fit, (ClientSize.Width - 30) / Owner.PageSize.Width, m_zoom * 0.96F), 0.05F)
            End Get
        End Property

        Private ReadOnly Property Stride As Single
            Get
                Return Owner.PageSize.Height * PageScale + 10
            End Get
        End Property

        Friend Sub InvalidatePreview()
            If Owner Is Nothing Then Return
            AutoScrollMinSize = New Size(CInt(Owner.PageSize.Width * PageScale) + 20, CInt(Stride * Owner.PageCount) + 10)
            Invalidate()
        End Sub

        Friend Property CurrentPage As Integer
            Get
                Return CInt(Math.Floor(-AutoScrollPosition.Y / Stride))
            End Get
            Set(value As Integer)
                AutoScrollPosition = New Point(-AutoScrollPosition.X, CInt(Stride * Math.Max(Math.Min(value, Owner.PageCount - 1), 0)))
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Owner Is Nothing Then Return
            Dim s = PageScale, p = Owner.PageSize, g = e.Graphics
            For i = 0 To Owner.PageCount - 1
                Dim top = 10 + AutoScrollPosition.Y + Stride * i
                If top > ClientSize.Height OrElse top + p.Height * s < 0 Then Continue For
                Dim st = g.Save()
                g.TranslateTransform(10 + AutoScrollPosition.X, top) : g.ScaleTransform(s, s)
                g.FillRectangle(Brushes.White, 0, 0, p.Width, p.Height)
                g.SetClip(New RectangleF(0, 0, p.Width, p.Height))
                Owner.DrawPage(g, i)
                g.Restore(st)
            Next
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e) : InvalidatePreview()
        End Sub
    End Class

    Public Class PreviewPages
        Inherits System.Collections.ObjectModel.Collection(Of Image)
        Friend Event Changed()
        Public Sub AddPage(page As Image)
            Add(page)
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As Image)
            MyBase.InsertItem(index, item) : RaiseEvent Changed()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems() : RaiseEvent Changed()
        End Sub
    End Class

    ' Shows the document's own pages, then the added pages, one after another.
    Public Class C1PrintPreview
        Inherits UserControl
        Implements System.ComponentModel.ISupportInitialize
        Private Shared ReadOnly s_blank As New C1.C1PrintDocument.C1PrintDocument
        Private WithEvents m_print As New PrintDocument
        Private WithEvents m_pages As New PreviewPages
        Private WithEvents m_bar As New PreviewToolBar With {.Appearance = ToolBarAppearance.Flat}
        Private m_doc As Object, m_page, m_from, m_to As Integer

        Public Event PageSettingsChanged(sender As Object, e As PageSettingsChangedArgs)
        Public Event ButtonClick As ToolBarButtonClickEventHandler
        Public ReadOnly Property PreviewPane As New PreviewPane With {.Dock = DockStyle.Fill, .Owner = Me}
        Public ReadOnly Property NavigationBar As New PreviewNavigationBar
        Public ReadOnly Property StatusBar As New StatusBar
        Public ReadOnly Property Splitter As New Splitter
        Public Property C1DPageSettings As String = ""

        Public Sub New()
            Controls.Add(PreviewPane) : Controls.Add(m_bar)
        End Sub

        Public ReadOnly Property ToolBar As PreviewToolBar
            Get
                Return m_bar
            End Get
        End Property

        Public ReadOnly Property Pages As PreviewPages
            Get
                Return m_pages
            End Get
        End Property

        Public Property Document As Object
            Get
                Return m_doc
            End Get
            Set(value As Object)
                m_doc = value
                m_pages.Clear()
            End Set
        End Property

        Private ReadOnly Property Doc As C1.C1PrintDocument.C1PrintDocument
            Get
                Return If(TryCast(m_doc, C1.C1PrintDocument.C1PrintDocument), s_blank)
            End Get
        End Property

        Private ReadOnly Property DocPages As Integer
            Get
                Return If(TypeOf m_doc Is C1.C1PrintDocument.C1PrintDocument, Doc.PageCount, 0)
            End Get
        End Property

        Public ReadOnly Property PageCount As Integer
            Get
                Return DocPages + m_pages.Count
            End Get
        End Property

        Public ReadOnly Property PageSettings As C1.C1PrintDocument.DocPageSettings
            Get
                Return Doc.PageSettings
            End Get
        End Property

        Friend ReadOnly Property PageSize As SizeF
            Get
                Return Doc.PageSize
            End Get
        End Property

        Friend Sub DrawPage(g As Graphics, i As Integer)
            If i < DocPages Then
                Doc.DrawPage(g, i)
            ElseIf i < PageCount Then
                g.DrawImage(m_pages(i - DocPages), New RectangleF(PointF.Empty, PageSize))
            End If
        End Sub

        Public Function Print(Optional showDialog As Boolean = False, Optional fromPage As Integer = 1, Optional toPage As Integer = 0) As Boolean
            m_print.DocumentName = Doc.DocumentName
            m_print.DefaultPageSettings.Landscape = PageSettings.Landscape
            If showDialog Then
                Using d As New PrintDialog With {.Document = m_print}
                    If d.ShowDialog() <> DialogResult.OK Then Return False
                End Using
            End If
            m_from = fromPage - 1 : m_to = toPage
            Try
                m_print.Print()
            Finally
                m_from = 0 : m_to = 0
            End Try
            Return True
        End Function

        Private Sub OnBeginPrint(sender As Object, e As PrintEventArgs) Handles m_print.BeginPrint
            m_page = Math.Max(m_from, 0)
        End Sub

        Private Sub OnPrintPage(sender As Object, e As PrintPageEventArgs) Handles m_print.PrintPage
            DrawPage(e.Graphics, m_page)
            m_page += 1
            e.HasMorePages = m_page < If(m_to > 0, Math.Min(m_to, PageCount), PageCount)
        End Sub

        Private Sub OnPagesChanged() Handles m_pages.Changed
            PreviewPane.InvalidatePreview()
        End Sub

        Private Sub OnButtonClick(sender As Object, e As ToolBarButtonClickEventArgs) Handles m_bar.ButtonClick
            Dim b = TryCast(e.Button, PreviewToolBarButton), p = PreviewPane
            Select Case If(b Is Nothing, ToolBarButtonActionEnum.None, b.Action)
                Case ToolBarButtonActionEnum.GoFirst : p.CurrentPage = 0
                Case ToolBarButtonActionEnum.GoPrev : p.CurrentPage -= 1
                Case ToolBarButtonActionEnum.GoNext : p.CurrentPage += 1
                Case ToolBarButtonActionEnum.GoLast : p.CurrentPage = PageCount - 1
                Case ToolBarButtonActionEnum.ZoomIn : p.ZoomFactor *= 1.25F
                Case ToolBarButtonActionEnum.ZoomOut : p.ZoomFactor /= 1.25F
                Case ToolBarButtonActionEnum.ViewActualSize : p.ZoomFactor = 1
                Case ToolBarButtonActionEnum.ViewPageWidth : p.ZoomMode = ZoomModeEnum.PageWidth
                Case ToolBarButtonActionEnum.PageSetup
                    Using d As New PageSetupDialog With {.Document = m_print}
                        If d.ShowDialog() = DialogResult.OK Then RaiseEvent PageSettingsChanged(Me, New PageSettingsChangedArgs)
                    End Using
            End Select
            RaiseEvent ButtonClick(Me, e)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
