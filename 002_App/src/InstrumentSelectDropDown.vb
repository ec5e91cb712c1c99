' Shows a filtered list of Department items for a C1TextBox owner. Assigning Filter reloads the
' list through LoadItems. Picking a row copies the Department into the owner's Value and its Name
' into the owner's Text, then closes the drop-down. `checkLoad` makes RowSelected ignore
' selections raised while the list is being reloaded.
Imports C1.Win.C1Input
Partial Public Class InstrumentSelectDropDown

#Region "Private member"
    Private intInstrumentID As Integer
    Private pInstrumentSelect As Department
    Private pFilter As ChangeEventArgs

    Private blnCallClick As Boolean = False
    Private checkLoad As Boolean = False
    Private manualTextChange As Boolean = False
#End Region

    Friend Property SelectedInstrument() As Department
        Get
            Return pInstrumentSelect
        End Get
        Set(ByVal Value As Department)
            ' Nothing clears both the owner text and the list selection; neither branch updates
            ' `intInstrumentID`.
            If Value IsNot Nothing Then
                pInstrumentSelect = Value
                CType(OwnerControl, C1TextBox).Text = pInstrumentSelect.Name
                InstrumentSelect.SelectedItem = Value
            Else
                pInstrumentSelect = Nothing
                CType(OwnerControl, C1TextBox).Text = ""
                InstrumentSelect.SelectedItem = Nothing
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting this reloads the list at once, so items only appear after a filter has been
    ''' assigned.
    ''' </summary>
    Friend Property Filter() As ChangeEventArgs
        Get
            Return pFilter
        End Get
        Set(ByVal Value As ChangeEventArgs)
            pFilter = Value
            PrepareData()
        End Set
    End Property
    Private Sub InstrumentSelect_RowSelected() Handles InstrumentSelect.RowSelected
        ' Skips selections fired during PrepareData's reload.
        If checkLoad = False Then Exit Sub
        pInstrumentSelect = InstrumentSelect.SelectedItem
        If Not pInstrumentSelect Is Nothing Then
            intInstrumentID = pInstrumentSelect.ID
            CType(OwnerControl, C1TextBox).Value = pInstrumentSelect
            CType(OwnerControl, C1TextBox).Text = pInstrumentSelect.Name
        End If
        ' Closes the drop-down even when no row is selected.
        CloseDropDown()
    End Sub
    Private Sub PrepareData()
        ' The flag is dropped for the duration of LoadItems and restored only afterwards.
        checkLoad = False
        InstrumentSelect.HeaderHidden = True
        InstrumentSelect.LoadItems(pFilter, False)
        checkLoad = True
    End Sub
    Private Sub DropDownForm_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        checkLoad = True
    End Sub

End Class
