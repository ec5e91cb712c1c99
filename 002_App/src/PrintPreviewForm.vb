' Shows a list of C1PrintDocument objects in a C1PrintPreview control and lets the user print the
' pages or export them to PDF. On load it sets help strings from control tags, restores the window
' state and saved zoom, then builds the preview. The first document becomes the preview's
' document, and the pages of each later document are appended as metafiles. On closing it saves
' the window state, file setting and zoom. _documents must be set before Load for anything to
' appear.
Imports C1.Win.C1PrintPreview
Imports C1.C1PrintDocument
Imports C1.C1PrintDocument.DocEngine
Imports C1.C1PrintDocument.Util
Partial Public Class PrintPreviewForm
    Private isLoaded As Boolean = False
    Private m_sSaveFile As String = ""
    ''' <summary>
    ''' Item 0 becomes the preview document; items after it only contribute their pages.
    ''' </summary>
    Friend _documents As ArrayList
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub CtrlMouseSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreview.Load
        Me.isLoaded = False
        isLoaded = True
    End Sub


    Private Sub CtrlPageSettingsChanged(ByVal sender As System.Object, ByVal e As PageSettingsChangedArgs) Handles PrintPreview.PageSettingsChanged
    End Sub


    Private Sub mnu_PrintToPdf2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToPdfButton.Click
        CtrlSaveAsPDF()
    End Sub

    Private Sub CtrlPreviewToolBarButton(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles PrintPreview.ButtonClick
        ' Check for button
        If e.Button Is FilePrintButton Then
            Dim bRet As Boolean
            ' Prints pages 1 through PageCount, including appended pages; the form closes whatever
            ' the result.
            bRet = PrintPreview.Print(False, 1, PrintPreview.PageCount)
            Me.Close()
            Return
        End If


    End Sub
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub ShowPreviewNew()
        Dim i As Integer
        ' Cleared first so an empty or missing list leaves a blank preview.
        PrintPreview.Document = Nothing
        If (Me._documents Is Nothing) OrElse (Me._documents.Count <= 0) Then
            Exit Sub
        End If
        Dim Cdoc As C1PrintDocument = Me._documents.Item(0)
        If (Cdoc Is Nothing) Then
            Exit Sub
        End If
        PrintPreview.Document = Cdoc
        If (Me._documents.Count <= 1) Then
            Exit Sub
        End If
        For i = 1 To Me._documents.Count - 1
            Dim Cdocx As C1PrintDocument = Me._documents(i)
            Dim j As Integer
            ' Pages are taken from 1 to PageCount, so a 3-page second document adds its pages 1, 2
            ' and 3 after the first document's pages.
            For j = 1 To Cdocx.PageCount
                PrintPreview.Pages.AddPage(Cdocx.PageAsMetafile(j, True))
            Next
        Next
    End Sub


    Private Sub CtrlSaveAsPDF()
        If PrintPreview.Document Is Nothing Then
            Exit Sub
        End If
        ' Exports the Pages collection, which holds the appended pages too, using the current
        ' landscape setting.
        PrintDispatcher.SaveAsPdf(PrintPreview.Pages, PrintPreview.PageSettings.Landscape)
    End Sub


    Private Sub SavePreview()
        ' Exceptions are swallowed so a failed save never blocks closing.
        Try
            ' Save this window position
            WindowPersistence.SaveSetting(Me.Name, StringTable.GetString(186636), m_sSaveFile)
            WindowPersistence.SaveSetting(Me.Name, StringTable.GetString(186669), PrintPreview.PreviewPane.ZoomFactor)
        Catch ex As Exception
        End Try
    End Sub


    Private Sub LoadPreview()
        Try
            Dim val As Object = WindowPersistence.LoadSetting(Me.Name, StringTable.GetString(186636))
            If TypeOf val Is String Then
                m_sSaveFile = CType(val, String)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetHelpProvider(Ctrl As Control)
        If Ctrl Is Nothing Then Exit Sub
        ' Only string tags become help strings; the recursion reaches every nested control.
        If Not Ctrl.Tag Is Nothing AndAlso TypeOf Ctrl.Tag Is String Then
            HelpProvider.SetHelpString(Ctrl, CType(Ctrl.Tag, String))
        End If
        For Each Xx As Control In Ctrl.Controls
            SetHelpProvider(Xx)
        Next
    End Sub


    Private Sub frmPreview_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        WindowPersistence.SaveWindowState(Me)
        SavePreview()
    End Sub

    Private Sub frmPreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetHelpProvider(Me)
        WindowPersistence.RestoreWindowState(Me)
        LoadPreview()

        ' A stored zoom of zero or less keeps the control's default zoom.
        Dim nPrew As Decimal = WindowPersistence.LoadSetting(Me.Name, StringTable.GetString(186669))
        If nPrew > 0 Then
            PrintPreview.PreviewPane.ZoomFactor = CType(nPrew, Single)
        End If
        ' The preview is built only after the zoom has been applied.
        If Not Me._documents Is Nothing Then ShowPreviewNew()
    End Sub

End Class
