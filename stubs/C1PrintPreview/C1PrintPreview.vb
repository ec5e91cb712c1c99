' Plain stand-in for ComponentOne's C1PrintPreview (a PrintPreviewControl showing a C1PrintDocument and added pages), written from the program's calls.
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

    Public Class PreviewPane
        Inherits PrintPreviewControl
        Public Property ZoomMode As ZoomModeEnum
        Public Property ZoomFactor As Single
            Get
                Return CSng(Zoom)
            End Get
            Set(value As Single)
                Zoom = value
            End Set
        End Property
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
        Private WithEvents m_print As New PrintDocument
        Private WithEvents m_pages As New PreviewPages
        Private WithEvents m_bar As New PreviewToolBar With {.Appearance = ToolBarAppearance.Flat}
        Private m_doc As Object, m_page, m_from, m_to As Integer

        Public Event PageSettingsChanged(sender As Object, e As PageSettingsChangedArgs)
        Public Event ButtonClick As ToolBarButtonClickEventHandler
        Public ReadOnly Property PreviewPane As New PreviewPane With {.Dock = DockStyle.Fill}
        Public ReadOnly Property NavigationBar As New PreviewNavigationBar
        Public ReadOnly Property StatusBar As New StatusBar
        Public ReadOnly Property Splitter As New Splitter
        Public Property C1DPageSettings As String = ""

        Public Sub New()
            Controls.Add(PreviewPane) : Controls.Add(m_bar)
            PreviewPane.Document = m_print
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
                If TypeOf value Is C1.C1PrintDocument.C1PrintDocument Then m_print.DefaultPageSettings.Landscape = value.PageSettings.Landscape
                m_pages.Clear()
            End Set
        End Property

        Private ReadOnly Property DocPages As Integer
            Get
                Dim d = TryCast(m_doc, C1.C1PrintDocument.C1PrintDocument)
                Return If(d Is Nothing, 0, d.PageCount)
            End Get
        End Property

        Public ReadOnly Property PageCount As Integer
            Get
                Return DocPages + m_pages.Count
            End Get
        End Property

        Public ReadOnly Property PageSettings As PageSettings
            Get
                Return m_print.DefaultPageSettings
            End Get
        End Property

        Public Function Print(Optional showDialog As Boolean = False, Optional fromPage As Integer = 1, Optional toPage As Integer = 0) As Boolean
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
            Dim n = DocPages, last = If(m_to > 0, Math.Min(m_to, PageCount), PageCount)
            If m_page < n Then
                CType(m_doc, C1.C1PrintDocument.C1PrintDocument).DrawPage(e.Graphics, m_page)
            ElseIf m_page < PageCount Then
                e.Graphics.DrawImage(m_pages(m_page - n), e.PageBounds)
            End If
            m_page += 1
            e.HasMorePages = m_page < last
        End Sub

        Private Sub OnPagesChanged() Handles m_pages.Changed
            PreviewPane.InvalidatePreview()
        End Sub

        Private Sub OnButtonClick(sender As Object, e As ToolBarButtonClickEventArgs) Handles m_bar.ButtonClick
            Dim b = TryCast(e.Button, PreviewToolBarButton), p = PreviewPane
            Select Case If(b Is Nothing, ToolBarButtonActionEnum.None, b.Action)
                Case ToolBarButtonActionEnum.GoFirst : p.StartPage = 0
                Case ToolBarButtonActionEnum.GoPrev : p.StartPage = Math.Max(p.StartPage - 1, 0)
                Case ToolBarButtonActionEnum.GoNext : p.StartPage = Math.Min(p.StartPage + 1, Math.Max(PageCount - 1, 0))
                Case ToolBarButtonActionEnum.GoLast : p.StartPage = Math.Max(PageCount - 1, 0)
                Case ToolBarButtonActionEnum.ZoomIn : p.Zoom *= 1.25
                Case ToolBarButtonActionEnum.ZoomOut : p.Zoom /= 1.25
                Case ToolBarButtonActionEnum.ViewActualSize : p.Zoom = 1
                Case ToolBarButtonActionEnum.ViewFullPage : p.Rows = 1 : p.Columns = 1 : p.AutoZoom = True
                Case ToolBarButtonActionEnum.ViewTwoPages : p.Rows = 1 : p.Columns = 2 : p.AutoZoom = True
                Case ToolBarButtonActionEnum.ViewFourPages : p.Rows = 2 : p.Columns = 2 : p.AutoZoom = True
                Case ToolBarButtonActionEnum.PageSetup
                    Using d As New PageSetupDialog With {.Document = m_print}
                        If d.ShowDialog() = DialogResult.OK Then p.InvalidatePreview() : RaiseEvent PageSettingsChanged(Me, New PageSettingsChangedArgs)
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
