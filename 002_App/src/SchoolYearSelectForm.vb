''' <summary>
''' Lets the user pick a school year from a grid and makes it the application's active year. On
''' load, tooltips are attached from each control's Tag, and the year list is read from the
''' database's data cache, which is created there on first use. When the form is shown, it closes
''' with an error message if the list is empty. Otherwise it fills the grid newest first and marks
''' the row of the year currently held in AppContext.Codes. Clicking a data row writes that year to
''' AppContext and to the database's SchoolYearId, calls Dispatcher.ApplySelection, and closes the
''' form. Closing the form clears the shared Instance.
''' </summary>
Public Class SchoolYearSelectForm

#Region " Declarations "

    ''' <summary>
    ''' Cleared in Form_Closed, so after the form closes this field no longer points at the closed
    ''' form.
    ''' </summary>
    Friend Shared Instance As SchoolYearSelectForm

    Private schoolYears As Selector
    Private currentYear As Dispatcher
    Private selectedYear As Dispatcher

    Private isLoaded As Boolean
    Private loadedAt As Date

    ''' <summary>
    ''' Set when Form_Shown finds no years, so Form_Activated can still close the form if the Close
    ''' call in Form_Shown did not take effect.
    ''' </summary>
    Private closeRequested As Boolean
#End Region

#Region " Constructors "

    Public Sub New()
        MyBase.New()

        currentYear = Nothing
        selectedYear = Nothing

        isLoaded = False
        closeRequested = False

        Me.InitializeComponent()
    End Sub

#End Region

#Region " Methods "

    Private Sub FillGrid()
        ' NOTE: C1FlexGrid Redraw = False freezes the control only if the data is 
        '       inserted by AddItem. If the data is set by Item(row, col) the Redraw does not work 
        '       and the object is visible while the data are entered. It is a C1FlexGrid bug.

        With Me.YearGrid

            .Redraw = False

            ' Keeps only the header row, so each refill starts from an empty list.
            .Rows.Count = 1
            ' Running number shown in the first column; nothing items are skipped before it is
            ' incremented, so it stays in step with the grid row index.
            Dim rowIndex As Integer = 1
            Dim selectedRowIndex As Integer = -1
            Dim row As C1.Win.C1FlexGrid.Row

            Dim orderedItems = schoolYears.OrderByDescending(Function(o1) o1.StartDate)
            For Each item In orderedItems

                If item Is Nothing Then Continue For

                Dim label = ""
                If item.IsCurrent Then
                    label = " (aktuelles Schuljahr)"
                End If
                row = .AddItem(rowIndex & vbTab & item.Title & vbTab & item.StartDate & vbTab & item.EndDate & vbTab & label)
                row.UserData = item

                If currentYear IsNot Nothing AndAlso _
                   item.Id = currentYear.Id Then

                    ' selectedYear is only set here, and only when a row's Id matches the year
                    ' that was current when the form was shown.
                    selectedYear = item
                    selectedRowIndex = row.Index

                    With .GetCellRange(row.Index, 0)
                        .Image = Me.ImageList1.Images(0)
                        .StyleNew.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.LeftCenter
                    End With

                End If

                rowIndex += 1

            Next

            ' Stays -1 if no row matched, so no row is selected.
            .Row = selectedRowIndex

            .Redraw = True

        End With

    End Sub

    Private Sub SelectYearAtMouse()

        Dim rowIndex As Integer = Me.YearGrid.MouseRow()
        ' Row 0 is the header, and a click outside the data rows gives an index outside 1 to
        ' Rows.Count - 1; both cases are ignored.
        If (rowIndex <= 0) Or (rowIndex >= Me.YearGrid.Rows.Count) Then
            Exit Sub
        End If

        Dim schoolYear = TryCast(Me.YearGrid.Rows(rowIndex).UserData, Dispatcher)
        If schoolYear Is Nothing Then Exit Sub

        ' The year is stored in AppContext first, so the Id written to the database and the
        ' ApplySelection call both use the new year.
        AppContext.Codes = schoolYear
        AppContext.AppDatabase.SchoolYearId = AppContext.Codes.Id
        Dispatcher.ApplySelection()

        Me.Close()

    End Sub

    Private Sub LoadSchoolYears()

        ' die Schuljahresliste holen

        If AppContext.AppDatabase.DataCache.SchoolYears Is Nothing Then
            ' The cache is created only once, so later openings reuse the same list without
            ' reloading it.
            AppContext.AppDatabase.DataCache.SchoolYears = _
              New Selector(AppContext.AppDatabase.SchoolId, -1)
        End If

        schoolYears = AppContext.AppDatabase.DataCache.SchoolYears

    End Sub

    Private Sub SetHelpStrings(ByVal parentControl As System.Windows.Forms.Control)

        If parentControl Is Nothing Then Exit Sub

        ' Only string tags become help text, and every nested control is visited recursively.
        If parentControl.Tag IsNot Nothing AndAlso TypeOf parentControl.Tag Is String Then
            Me.HelpProvider.SetHelpString(parentControl, parentControl.Tag)
        End If
        For Each childControl As System.Windows.Forms.Control In parentControl.Controls
            Me.SetHelpStrings(childControl)
        Next

    End Sub

#End Region

#Region " Event Handlers "

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Test auf zulässige Zustände!

        If schoolYears Is Nothing OrElse schoolYears.Count <= 0 Then

            Dim result = MsgBox("Schuljahre konnten nicht aufbereitet werden.", MsgBoxStyle.Critical, "Schuljahre konnten nicht analysiert werden")

            Me.closeRequested = True
            Try
                Me.Close()
            Catch ex As Exception
            End Try
            Exit Sub
        End If

        ' Shown runs after Load, so schoolYears has already been filled by the time it is checked
        ' above.
        currentYear = AppContext.Codes

        Me.FillGrid()

    End Sub

    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        SchoolYearSelectForm.Instance = Nothing

    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        If Me.closeRequested Then
            Me.Close()
        End If

    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.isLoaded = False

        ' der HelpProvider braucht die Hilfetexte an jedem einzelnen Steuerelement
        Me.SetHelpStrings(Me)

        ' die Schuljahresliste holen
        Me.LoadSchoolYears()

        Me.isLoaded = True

    End Sub

    Private Sub YearGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles YearGrid.Click
        ' default click event
        SelectYearAtMouse()
    End Sub

    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub

#End Region

End Class
