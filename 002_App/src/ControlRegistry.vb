''' <summary>
''' Tracks WinForms controls and ToolStripItems in membership lists. A target's presence in a list
''' records that the matching Set method was last called with False for it. Each Set method removes
''' the target when the state is True and adds it once when the state is False. CanEdit and CanView
''' return True only when the target is absent from every list they consult. The IsControl and
''' SetControl helpers read and write the real Enabled, Visible or Available property, and only for
''' a Control or a ToolStripItem. ClearAll empties every list.
''' </summary>
Friend Class ControlRegistry

    ''' <summary>
    ''' Contains and Remove match with Object.Equals, which is reference identity for controls, and
    ''' they scan linearly.
    ''' </summary>
    Friend PendingControls As System.Collections.ArrayList = New System.Collections.ArrayList
    Friend TrackedControls As System.Collections.ArrayList = New System.Collections.ArrayList

    Friend DisabledControls As System.Collections.ArrayList = New System.Collections.ArrayList
    Friend ConcealedControls As System.Collections.ArrayList = New System.Collections.ArrayList
    Friend ReadOnlyControls As System.Collections.ArrayList = New System.Collections.ArrayList
    Friend GroupedControls As System.Collections.ArrayList = New System.Collections.ArrayList
    Friend EditableControls As System.Collections.ArrayList = New System.Collections.ArrayList

    Friend ExcludedControls As System.Collections.ArrayList = New System.Collections.ArrayList
    Friend HiddenControls As System.Collections.ArrayList = New System.Collections.ArrayList
    Friend CapturedControls As System.Collections.ArrayList = New System.Collections.ArrayList
    Friend CollapsedControls As System.Collections.ArrayList = New System.Collections.ArrayList
    Friend TabStopControls As System.Collections.ArrayList = New System.Collections.ArrayList

    Friend ViewableControls As System.Collections.ArrayList = New System.Collections.ArrayList

#Region "Method"
#Region "Checks"
    Friend Function CanEdit(ByVal target As Object) As Boolean

        ' Nothing cannot be edited here, whereas IsNotDisabled treats Nothing as not disabled.
        If target Is Nothing Then
            Return False
        End If

        ' Any one of the three lists blocks editing. For example, SetReadOnly(box, False) alone
        ' makes CanEdit(box) return False even while box.Enabled is True, because the real
        ' property is not read here.
        If DisabledControls.Contains(target) = True OrElse ReadOnlyControls.Contains(target) = True Then
            Return False
        End If

        ' EditableControls holds targets last given SetEditable(..., False), so membership here
        ' means not editable.
        If EditableControls.Contains(target) = True Then
            Return False
        End If

        Return True
    End Function

    Friend Function CanView(ByVal target As Object) As Boolean

        If target Is Nothing Then
            Return False
        End If

        ' Hidden, Collapsed and Viewable membership each block viewing, in the same way the three
        ' lists block editing in CanEdit.
        If HiddenControls.Contains(target) = True OrElse CollapsedControls.Contains(target) = True Then
            Return False
        End If

        If ViewableControls.Contains(target) = True Then
            Return False
        End If

        Return True
    End Function
#End Region

    ' Clears all lists.
    Friend Sub ClearAll()
        ' After clearing, CanEdit and CanView return True for any non-null target, and
        ' IsNotDisabled returns True for every target.
        PendingControls.Clear()
        TrackedControls.Clear()

        DisabledControls.Clear()
        ConcealedControls.Clear()
        ReadOnlyControls.Clear()
        GroupedControls.Clear()
        EditableControls.Clear()

        ExcludedControls.Clear()
        HiddenControls.Clear()
        CapturedControls.Clear()
        CollapsedControls.Clear()
        TabStopControls.Clear()

        ViewableControls.Clear()
    End Sub

    Friend Sub SetDisabled(ByVal target As Object, ByVal state As Boolean)

        If target Is Nothing Then
            Exit Sub
        End If

        ' The Contains guard keeps at most one entry, so a single call with True fully restores
        ' the target.
        If state = True Then
            DisabledControls.Remove(target)
        ElseIf DisabledControls.Contains(target) = False Then
            DisabledControls.Add(target)
        End If
    End Sub

    Friend Function IsControlEnabled(ByVal target As Object) As Boolean

        ' Control is tested first and then ToolStripItem, because a ToolStripItem is not a
        ' Control. Any other type, including Nothing, reports False.
        If TypeOf target Is Control Then
            Return CType(target, Control).Enabled
        End If

        If TypeOf target Is ToolStripItem Then
            Return CType(target, ToolStripItem).Enabled
        End If

        Return False
    End Function

    Friend Function IsControlVisible(ByVal target As Object) As Boolean

        If TypeOf target Is Control Then
            Return CType(target, Control).Visible
        End If

        If TypeOf target Is ToolStripItem Then
            ' ToolStripItem.Visible also depends on whether the parent strip is shown, whereas
            ' Available is the item's own setting.
            Return CType(target, ToolStripItem).Available
        End If

        Return False
    End Function

    Friend Function IsControlDisposed(ByVal target As Object) As Boolean

        If TypeOf target Is Control Then
            Return CType(target, Control).IsDisposed
        End If

        If TypeOf target Is ToolStripItem Then
            Return CType(target, ToolStripItem).IsDisposed
        End If

        Return False
    End Function

    Friend Sub SetControlEnabled(ByVal target As Object, ByVal enabled As Boolean)

        ' Each match exits at once. Nothing or an unsupported type is ignored without error.
        If TypeOf target Is Control Then
            CType(target, Control).Enabled = enabled
            Exit Sub
        End If

        If TypeOf target Is ToolStripItem Then
            CType(target, ToolStripItem).Enabled = enabled
            Exit Sub
        End If
    End Sub

    Friend Sub SetControlVisible(ByVal target As Object, ByVal visible As Boolean)

        If TypeOf target Is Control Then
            CType(target, Control).Visible = visible
            Exit Sub
        End If

        If TypeOf target Is ToolStripItem Then
            ' Setting Available keeps this method consistent with IsControlVisible, which reads
            ' Available.
            CType(target, ToolStripItem).Available = visible
            Exit Sub
        End If
    End Sub

    Friend Function IsNotDisabled(ByVal target As Object) As Boolean

        ' Nothing counts as not disabled, unlike CanEdit and CanView, which return False for it.
        If target Is Nothing Then
            Return True
        End If

        Return Not DisabledControls.Contains(target)
    End Function

    Friend Sub SetEditable(ByVal target As Object, ByVal state As Boolean)

        If target Is Nothing Then
            Exit Sub
        End If

        If state = True Then
            ' Follows the same rule as SetDisabled. This list is one of the three that CanEdit
            ' consults.
            EditableControls.Remove(target)
        ElseIf EditableControls.Contains(target) = False Then
            EditableControls.Add(target)
        End If
    End Sub

    Friend Sub SetReadOnly(ByVal target As Object, ByVal state As Boolean)

        If target Is Nothing Then
            Exit Sub
        End If

        If state = True Then
            ' Follows the same rule as SetDisabled. It also feeds CanEdit.
            ReadOnlyControls.Remove(target)
        ElseIf ReadOnlyControls.Contains(target) = False Then
            ReadOnlyControls.Add(target)
        End If
    End Sub

    Friend Sub SetHidden(ByVal target As Object, ByVal state As Boolean)

        If target Is Nothing Then
            Exit Sub
        End If

        If state = True Then
            ' Follows the same rule as SetDisabled. It feeds CanView.
            HiddenControls.Remove(target)
        ElseIf HiddenControls.Contains(target) = False Then
            HiddenControls.Add(target)
        End If
    End Sub

    Friend Sub SetViewable(ByVal target As Object, ByVal state As Boolean)

        If target Is Nothing Then
            Exit Sub
        End If

        If state = True Then
            ' Follows the same rule as SetDisabled. Membership blocks CanView.
            ViewableControls.Remove(target)
        ElseIf ViewableControls.Contains(target) = False Then
            ViewableControls.Add(target)
        End If
    End Sub

    Friend Sub SetCollapsed(ByVal target As Object, ByVal state As Boolean)

        If target Is Nothing Then
            Exit Sub
        End If

        If state = True Then
            ' Follows the same rule as SetDisabled. It feeds CanView.
            CollapsedControls.Remove(target)
        ElseIf CollapsedControls.Contains(target) = False Then
            CollapsedControls.Add(target)
        End If
    End Sub

    ' ConfigurationForm's names for SetDisabled and IsNotDisabled.
    Friend Sub SetActive(ByVal target As Object, ByVal state As Boolean)
        ' The state passes straight through, so SetActive(x, False) adds x to DisabledControls,
        ' and IsActive(x) then returns False.
        SetDisabled(target, state)
    End Sub

    Friend Function IsActive(ByVal target As Object) As Boolean
        Return IsNotDisabled(target)
    End Function
#End Region

End Class
