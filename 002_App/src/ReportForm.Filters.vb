' Drives the report form's option radio buttons and its Search and Run buttons. Checking an option
' bolds that option's label, sets the grid's current row to -1, swaps the detail and summary
' panels, and disables RunButton while AllRadio is checked. Each button dispatches in two steps:
' first on the scope option (CustomRadio or AllRadio), then on the view option (DetailRadio or
' SummaryRadio), so each combination maps to one action. The only state these methods share is the
' checked state of the radio buttons.
Partial Public Class ReportForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents Validator As System.Windows.Forms.ErrorProvider
    Friend WithEvents SearchButton As System.Windows.Forms.Button
    Friend WithEvents HelpInfo As System.Windows.Forms.HelpProvider
    Friend WithEvents FilterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents SortGroup As System.Windows.Forms.GroupBox
    Friend WithEvents GridView As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SourceList As System.Windows.Forms.ListBox
    Friend WithEvents TargetList As System.Windows.Forms.ListBox
    Friend WithEvents SummaryRadio As System.Windows.Forms.RadioButton
    Friend WithEvents RunButton As System.Windows.Forms.Button
    Friend WithEvents DetailRadio As System.Windows.Forms.RadioButton
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents PageLabel As System.Windows.Forms.Label
    Friend WithEvents TotalLabel As System.Windows.Forms.Label
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents DetailPanel As System.Windows.Forms.Panel
    Friend WithEvents SummaryPanel As System.Windows.Forms.Panel
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents FilterPanel As System.Windows.Forms.Panel
    Friend WithEvents CaptionLabel As System.Windows.Forms.Label
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents AllRadio As System.Windows.Forms.RadioButton
    Friend WithEvents CustomRadio As System.Windows.Forms.RadioButton
    Friend WithEvents OptionsPanel As System.Windows.Forms.Panel
    Friend WithEvents SubtitleLabel As System.Windows.Forms.Label
    Friend WithEvents ButtonPanel As System.Windows.Forms.Panel
    Friend WithEvents ErrorLabel As System.Windows.Forms.Label

    '---------------------------------------------------------------------
    Private Sub OptionChecked(ByVal oSender As Object, ByVal e As System.EventArgs) Handles SummaryRadio.CheckedChanged, DetailRadio.CheckedChanged, AllRadio.CheckedChanged, CustomRadio.CheckedChanged

        ' The cast depends on the Handles clause listing only radio buttons; oSender is whichever
        ' one changed.
        Dim rb As RadioButton = CType(oSender, RadioButton)

        ' Switching options raises CheckedChanged on both the newly checked and the newly
        ' unchecked button, so each gets the bold or regular font that matches its state.
        If rb.Checked Then
            rb.Font = New Font(rb.Font, FontStyle.Bold)
            ' Setting the current row to -1 on every newly checked option keeps a row selected in
            ' the previous view from carrying over.
            GridView.Row = -1
        Else
            rb.Font = New Font(rb.Font, FontStyle.Regular)
        End If

        ' Select Case True runs only the first case whose expression is True; AllRadio and
        ' CustomRadio match no case, so they only get the font change and the button update.
        Select Case True
            Case rb Is DetailRadio
                ' Both the detail and summary events set the panels as opposites, so exactly one
                ' panel is visible after either event.
                DetailPanel.Visible = rb.Checked
                SummaryPanel.Visible = Not DetailPanel.Visible

            Case rb Is SummaryRadio
                SummaryPanel.Visible = rb.Checked
                DetailPanel.Visible = Not SummaryPanel.Visible

        End Select
        UpdateCancelState()
    End Sub
    Private Sub UpdateCancelState()

        ' While AllRadio is checked, RunButton is disabled, so a click on it does not reach the
        ' AllRadio branch of RunFilter.
        RunButton.Enabled = Not AllRadio.Checked

    End Sub
    Private Sub SearchButtonClick(ByVal oSender As Object, ByVal e As System.EventArgs) Handles SearchButton.Click

        ApplyFilter()

    End Sub
    Private Sub RunButtonClick(ByVal oSender As Object, ByVal e As System.EventArgs) Handles RunButton.Click

        RunFilter()

    End Sub
    Private Sub ApplyFilter()

        ' If neither scope option is checked, no case matches and the click does nothing.
        Select Case True
            Case CustomRadio.Checked
                ApplyCustomFilter()
            Case AllRadio.Checked
                ApplyAllFilter()
        End Select

    End Sub
    Private Sub ApplyCustomFilter()

        ' Custom scope: the detail view prints the report, and the summary view builds it.
        Select Case True
            Case DetailRadio.Checked
                PrintReport()
            Case SummaryRadio.Checked
                BuildReport()
        End Select

    End Sub
    Private Sub ApplyAllFilter()

        ' All scope: the detail view opens the editor, and the summary view shows the report.
        Select Case True
            Case DetailRadio.Checked
                OpenEditor()
            Case SummaryRadio.Checked
                ShowReport()
        End Select

    End Sub
    Private Sub LoadReport(ByVal reportName As String)
        ' The default layout file sits in the Report subfolder of the application's directory.
        Dim sDefaultLayoutPath As String = AppHost.Application2.Info.DirectoryPath & "\Report\설비Tag_Label.xml"
        ' This path replaces the default and is also joined to DirectoryPath, so it sits in
        ' the application folder.
        If AppContext.ShowWarnings Then sDefaultLayoutPath = AppHost.Application2.Info.DirectoryPath & "\Report\Location_Tag_Label.xml"
        ' The chosen layout file and reportName are both passed to Report.Load.
        Report.Load(sDefaultLayoutPath, reportName)
    End Sub

    Private Sub RunFilter()

        ' Uses the same scope-then-view dispatch as ApplyFilter but leads to the export actions.
        Select Case True
            Case CustomRadio.Checked
                RunCustomFilter()
            Case AllRadio.Checked
                RunAllFilter()
        End Select

    End Sub
    Private Sub RunCustomFilter()

        ' Custom scope: the detail view exports to Excel, and the summary view exports the
        ' records.
        Select Case True
            Case DetailRadio.Checked
                ExportToExcel()
            Case SummaryRadio.Checked
                ExportRecords()
        End Select

    End Sub
    Private Sub RunAllFilter()

        Select Case True
            Case DetailRadio.Checked
            Case SummaryRadio.Checked
        End Select

    End Sub
End Class
