' Backs a drop-down list for a C1TextBox owner control, filled from the `_instruments` catalog
' when the form loads. While the list is open, the owner's typed text drives the highlighted row.
' Up/Down keys and the mouse move the highlight, and the arrow keys copy the row's text back into
' the owner. On PostChanges, the chosen row's text becomes the owner's Value; if no row is chosen,
' the typed text is added to the list. The `checkLoad` flag keeps the text-sync handler idle until
' loading is finished.
Imports C1.Win.C1Input

Partial Public Class InstrumentListDropDown

    Friend SearchText As String = ""
    Friend Mode As DropDownTypes.DropDownMode = DropDownTypes.DropDownMode.List
    Friend _instruments As Catalog2
    Private checkSelectAll As Boolean = False
    ''' <summary>
    ''' Stays False until DropDownForm_Load has filled the list, so owner text changes before that
    ''' do not try to select rows.
    ''' </summary>
    Private checkLoad As Boolean = False

    Public Sub RefreshItems()
        InstrumentListBox.Items.Clear()
        ' With no catalog assigned, the list is left empty rather than failing.
        If _instruments Is Nothing Then Exit Sub
        For Each item As DropDownTypes In _instruments
            InstrumentListBox.Items.Add(item)
        Next
    End Sub
    Private Sub ctlDropdown_OwnerControlTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.OwnerControlTextChanged
        If checkLoad = False Then Exit Sub
        ' FindString matches a case-insensitive prefix, so typing "ab" highlights the first item
        ' starting with "ab". When nothing matches it returns -1, which clears the selection.
        InstrumentListBox.SelectedIndex = InstrumentListBox.FindString(CType(OwnerControl, C1TextBox).Text)
    End Sub
    Private Sub InstrumentListBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles InstrumentListBox.MouseMove
        ' Over empty space IndexFromPoint returns -1, so hovering below the last item clears the
        ' highlight.
        InstrumentListBox.SelectedIndex = InstrumentListBox.IndexFromPoint(e.X, e.Y)
    End Sub
    ''' <summary>
    ''' Lets the owner control forward its own key presses into the same navigation logic.
    ''' </summary>
    Friend Sub HandleKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.DropDownForm_KeyDown(sender, e)
    End Sub
    Private Sub DropDownForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The key is marked handled even at the first row, so pressing Up there is swallowed
        ' without moving anything.
        If e.Modifiers = Keys.None And e.KeyCode = Keys.Up Then
            If InstrumentListBox.SelectedIndex > 0 Then
                InstrumentListBox.SelectedIndex -= 1
                CType(OwnerControl, C1TextBox).Text = InstrumentListBox.Text
                CType(OwnerControl, C1TextBox).SelectAll()
            End If
            e.Handled = True
        End If
        If e.Modifiers = Keys.None And e.KeyCode = Keys.Down Then
            ' With an empty list, Count - 1 is -1, so Down never advances.
            If InstrumentListBox.SelectedIndex < InstrumentListBox.Items.Count - 1 Then
                InstrumentListBox.SelectedIndex += 1
                CType(OwnerControl, C1TextBox).Text = InstrumentListBox.Text
                CType(OwnerControl, C1TextBox).SelectAll()
            End If
            e.Handled = True
        End If

        ' Removes the row from the list box only; the next RefreshItems re-adds it from
        ' `_instruments`.
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.Delete And InstrumentListBox.SelectedIndex >= 0 Then
            InstrumentListBox.Items.RemoveAt(InstrumentListBox.SelectedIndex)
            e.Handled = True
        End If
    End Sub

    Private Sub InstrumentListBox_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles InstrumentListBox.MouseDown
        InstrumentListBox.SelectedIndex = InstrumentListBox.IndexFromPoint(e.X, e.Y)
        ' Selects the clicked row first, so PostChanges sees it when the drop-down closes.
        Me.CloseDropDown(True)
    End Sub

    Private Sub DropDownForm_PostChanges(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.PostChanges


        If InstrumentListBox.SelectedIndex >= 0 Then
            CType(OwnerControl, C1TextBox).Value = InstrumentListBox.Text
        Else
            ' FindStringExact is case-insensitive, so typed text that differs from an existing
            ' entry only in case is not added again.
            Dim idx As Integer = InstrumentListBox.FindStringExact(CType(OwnerControl, C1TextBox).Text)
            If idx < 0 Then
                idx = InstrumentListBox.Items.Add(CType(OwnerControl, C1TextBox).Text)
            End If
        End If
    End Sub

    Private Sub DropDownForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clearing the flag around RefreshItems keeps list filling from triggering owner-text
        ' synchronisation.
        checkLoad = False
        RefreshItems()
        checkLoad = True
    End Sub

End Class
