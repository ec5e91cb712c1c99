' Shared helpers that read AppContext but keep no state of their own. They cover phone-label
' stripping and formatting, quarter-hour time slots, weekday search, color strings, C1 grid and
' print-table styling, recursive text-box clearing, and typed unboxing with fallbacks. The time
' helpers treat a Byte slot as the count of quarter hours since midnight, so SlotToDateTime,
' SlotToTimeString, TimeToSlot and FormatDuration share that unit. FormatColor writes the
' nine-digit layout that ParseColor reads. FormatPhoneNumber runs NormalizePhoneNumber first and
' formats only what is left.
Imports System.Text.RegularExpressions
Module CommonHelpers

    ''' <summary>
    ''' Removes the listed label texts, plus one more read from StringTable, wherever they occur,
    ''' then drops a single leading slash; for example "Tel.:/0123" becomes "0123". A result that is
    ''' all whitespace becomes "".
    ''' </summary>
    Public Function NormalizePhoneNumber(pstr As String) As String
        Dim lstr As String = Replace(pstr, "Tel.:", "")
        lstr = Replace(lstr, "Mobile:", "")
        lstr = Replace(lstr, "Fax:", "")
        lstr = Replace(lstr, "TEL:", "")
        lstr = Replace(lstr, "FAX:", "")
        lstr = Replace(lstr, "MOBILE:", "")
        lstr = Replace(lstr, StringTable.GetString(15984), "")
        If Left(lstr, 1) = "/" Then lstr = Mid(lstr, 2)
        If String.IsNullOrWhiteSpace(lstr) Then Return "" Else Return lstr
    End Function

    ''' <summary>
    ''' Does the same stripping as NormalizePhoneNumber, but without the fax labels and without
    ''' removing the leading slash.
    ''' </summary>
    Public Function StripFormatting(pstr As String) As String
        Dim lstr As String = Replace(pstr, "Tel.:", "")
        lstr = Replace(lstr, "Mobile:", "")
        lstr = Replace(lstr, "TEL:", "")
        lstr = Replace(lstr, "MOBILE:", "")
        lstr = Replace(lstr, StringTable.GetString(15984), "")
        If String.IsNullOrWhiteSpace(lstr) Then Return "" Else Return lstr
    End Function

    Public Function FormatPhoneNumber(pstr As String) As String
        If String.IsNullOrWhiteSpace(pstr) Then Return ""
        Dim lstr As String = NormalizePhoneNumber(pstr)
        ' Only numeric text is formatted. Ten characters become "Fax.:" plus a 3-3-4 grouping, so
        ' "0123456789" gives "Fax.:012-345-6789". Seven characters become a 3-4 grouping, so
        ' "5551234" gives "555-1234". Every other length returns "".
        If Not IsNumeric(lstr) Then Return ""

        If lstr.Length = 10 Then
            Return ("Fax.:" & Left(lstr, 3) & "-" & Mid(lstr, 4, 3) & "-" & Right(lstr, 4))
        ElseIf lstr.Length = 7 Then
            Return (Left(lstr, 3) & "-" & Right(lstr, 4))
        End If

        Return ""

    End Function
    Public Function LookupValue(ByVal index As Byte) As String
        ' Returns "" for any index past the upper bound of AppContext.LookupValues instead of
        ' throwing.
        If index < 0 Or index > AppContext.LookupValues.GetUpperBound(0) Then Return ""
        Return AppContext.LookupValues(index)
    End Function
    Public Function ShowInfoMessage(ByVal obj As Object) As String
        MsgBox("unbekanntes obj")
        Return ""
    End Function
    ''' <summary>
    ''' Steps one day at a time from expectedDate, forward or, when backward is set, back, until the
    ''' weekday matches; an already matching date is returned unchanged. Unless Futureonly is set, a
    ''' date earlier than AppContext.Codes.StartDate is first raised to it.
    ''' </summary>
    Public Function NextDayOfWeek(ByVal caweekd As Byte, ByVal expectedDate As Date, Optional ByVal backward As Boolean = False, Optional ByVal Futureonly As Boolean = False) As Date
        Dim month As Byte
        If Not Futureonly Then
            If expectedDate < AppContext.Codes.StartDate Then expectedDate = AppContext.Codes.StartDate
        End If
        ' caweekd counts Monday as 0: adding 1 maps it onto DayOfWeek. Sunday (6) becomes 7, which
        ' wraps to DayOfWeek.Sunday = 0.
        month = caweekd + 1
        If month = 7 Then month = 0
        While expectedDate.DayOfWeek <> month
            If backward Then
                expectedDate = DateAdd(DateInterval.Day, -1, expectedDate)
            Else
                expectedDate = DateAdd(DateInterval.Day, 1, expectedDate)
            End If
        End While
        Return expectedDate
    End Function


    Public Function ShowNoticeMessage(ByVal obj As Object) As String
        MsgBox("unbekanntes obj")
        Return ""
    End Function

    Friend Sub HideTableBorders(ByVal ptable As C1.C1PrintDocument.RenderTable)
        ' Clears the vertical inner borders of the first body row and all four outer borders, so
        ' the table renders without lines.
        ptable.Body.Rows(0).StyleTableCell.BorderTableVert.Empty = True
        ptable.Style.Borders.Top.Empty = True
        ptable.Style.Borders.Left.Empty = True
        ptable.Style.Borders.Right.Empty = True
        ptable.Style.Borders.Bottom.Empty = True
    End Sub

    Public Function SlotToDateTime(pHourMinute As Byte) As Date
        Dim lHour, lMinute As Int16

        ' Starts from a fixed base date given in ticks, so only the time of day carries meaning.
        SlotToDateTime = New Date(631139040000000000)
        ' Subtracting the remainder and then multiplying by 15/60 equals slot \ 4. Slot 37 gives 9
        ' hours and (37 Mod 4) * 15 = 15 minutes, so 09:15. Slots above 95 run into the following
        ' days.
        lHour = Math.Floor((pHourMinute - (pHourMinute Mod 4)) * 15 / 60)
        lMinute = (pHourMinute Mod 4) * 15

        SlotToDateTime = DateAdd(DateInterval.Hour, lHour, SlotToDateTime)
        SlotToDateTime = DateAdd(DateInterval.Minute, lMinute, SlotToDateTime)
        Return SlotToDateTime
    End Function

    Public Function TimeToSlot(pdate As Date) As Byte
        ' Minute / 15 is floating division, and the Double is rounded when converted to Byte:
        ' 09:07 gives 36.47, which becomes 36, while 09:08 gives 36.53, which becomes 37.
        Return pdate.Hour * 4 + pdate.Minute / 15
    End Function

    Public Function SlotToTimeString(pHourMinute As Byte, Optional withseconds As Boolean = False) As String
        Dim lHour, lMinute As Int16
        Dim ldate As Date = New Date(631139040000000000)
        lHour = Math.Floor((pHourMinute - (pHourMinute Mod 4)) * 15 / 60)
        lMinute = (pHourMinute Mod 4) * 15
        ' Uses the same quarter-hour split as SlotToDateTime; TimeSerial replaces the base date
        ' assigned above.
        ldate = TimeSerial(lHour, lMinute, 0)
        ' withseconds selects the culture's short time pattern; otherwise the result is a 24-hour
        ' "HH:mm" string.
        If withseconds Then Return ldate.ToShortTimeString Else Return Format(ldate, "HH:mm")
    End Function

    Public Function FormatDuration(pvon As Byte, pbis As Byte) As String
        ' Widening pbis to Integer keeps the subtraction out of Byte arithmetic, where an end
        ' before the start would overflow; such spans and zero spans return "".
        Dim ldiff As Int32 = CInt(pbis) - pvon
        If ldiff <= 0 Then Return ""
        Dim hoch As Int32 = Math.Floor((ldiff - (ldiff Mod 4)) * 15 / 60)
        Dim Minuten As Int32 = (ldiff Mod 4) * 15
        Dim retstr1 As String, retstr2 As String
        If hoch = 1 Then
            retstr1 = "1 Std"
        ElseIf hoch > 1 Then
            retstr1 = hoch & " Std"
        Else
            retstr1 = ""
        End If
        If Minuten = 0 Then
            retstr2 = ""
        ElseIf Minuten > 0 Then
            retstr2 = Minuten & " Min"
        Else
            retstr2 = ""
        End If
        ' Both parts are always joined with a space, so a span of 6 slots gives "1 Std 30 Min", 8
        ' gives "2 Std " and 2 gives " 30 Min".
        Return retstr1 & " " & retstr2
    End Function
    Public Function ParseColor(ByVal str As String, ByVal DefaultColor As Color) As Color
        ' Expects three zero-padded decimal groups RRRGGGBBB, so "255128000" gives (255,128,0);
        ' any other length returns DefaultColor. Non-digit text makes CInt throw, and a group
        ' above 255 makes FromArgb throw.
        If str.Length = 9 Then
            Dim r As Integer = CInt(str.Substring(0, 3))
            Dim g As Integer = CInt(str.Substring(3, 3))
            Dim b As Integer = CInt(str.Substring(6, 3))
            Return Color.FromArgb(r, g, b)
        End If
        Return DefaultColor
    End Function

    Public Function FormatColor(ByVal pC As Color, ByVal DefaultColor As Color) As String
        ' Adding 1000 forces four digits, so Substring(1, 3) yields a zero-padded group: R = 5
        ' gives "1005", which becomes "005".
        Dim r As Integer = 1000 + pC.R
        Dim g As Integer = 1000 + pC.G
        Dim b As Integer = 1000 + pC.B
        Return (r.ToString.Substring(1, 3) & g.ToString.Substring(1, 3) & b.ToString.Substring(1, 3))

    End Function


    Public Sub ApplyCellStyle(ByRef prange As C1.Win.C1FlexGrid.CellRange, ByRef pstyle As C1.Win.C1FlexGrid.CellStyle)
        ' A range without its own style gets a centered one through StyleNew, so the copies below
        ' have a style to write into. When pstyle is Nothing, only this default is applied.
        If prange.Style Is Nothing Then prange.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        If pstyle Is Nothing Then
            Return
        Else
            prange.Style.BackColor = pstyle.BackColor
            prange.Style.Border.Color = pstyle.Border.Color
            prange.Style.Border.Direction = pstyle.Border.Direction
            prange.Style.Border.Style = pstyle.Border.Style
            prange.Style.Border.Width = pstyle.Border.Width
            prange.Style.Display = pstyle.Display
            prange.Style.Font = pstyle.Font
            prange.Style.ForeColor = pstyle.ForeColor
            prange.Style.Format = pstyle.Format
            prange.Style.Margins = pstyle.Margins
            prange.Style.TextAlign = pstyle.TextAlign
        End If
    End Sub

    Public Sub ClearTextBoxes(pcontrol As Control)
        ' Walks depth-first over the child controls. Enabled plain TextBox controls, other than
        ' the two C1 input types, are blanked. Any control with children is descended into, even
        ' when that control is disabled.
        For Each ctrl As Control In pcontrol.Controls

            If TypeOf (ctrl) Is TextBox AndAlso Not TypeOf ctrl Is C1.Win.C1Input.C1NumericEdit AndAlso
                Not TypeOf ctrl Is C1.Win.C1Input.C1TextBox AndAlso ctrl.Enabled Then
                ctrl.Text = ""
            End If
            If ctrl.Controls.Count > 0 Then
                ClearTextBoxes(ctrl)
            End If
        Next
    End Sub

#Region "Set Null to Nothing"

    ''' <summary>
    ''' Each helper in this region unboxes only when the runtime type matches exactly. Otherwise,
    ''' for Nothing, DBNull or another numeric type, it returns a fixed fallback: 1774-01-01, "",
    ''' pNo (255 by default), pNo (0 by default), -1 or 0. For example, a boxed Int32 5 passed to
    ''' AsByte still yields 255.
    ''' </summary>
    Friend Function AsDate(obj As Object) As Date
        If TypeOf obj Is Date Then Return obj Else Return DateSerial(1774, 1, 1)
    End Function
    Friend Function AsString(obj As Object) As String
        If TypeOf obj Is String Then Return obj Else Return ""
    End Function

    Friend Function AsByte(obj As Object, Optional pNo As Byte = 255) As Byte
        If TypeOf obj Is Byte Then Return obj Else Return pNo
    End Function

    Friend Function AsDecimal(obj As Object, Optional pNo As Decimal = 0) As Decimal
        ' A Single is accepted too and converted to Decimal on return.
        If Not (TypeOf obj Is Single OrElse TypeOf obj Is Decimal) Then Return pNo Else Return obj
    End Function

    Friend Function AsInt(obj As Object) As Int32
        If TypeOf obj Is Int32 Then Return obj Else Return -1
    End Function
    Friend Function AsShort(obj As Object) As Int16
        If TypeOf obj Is Int16 Then Return obj Else Return 0
    End Function
#End Region

    Public Function MatchesPattern(s As String) As Boolean

        Dim pattern As String = "^[\w-_\.]*[\w-_\.]\@[\w]+\.+[\w]+[\w\.]*$"
        Dim result As Text.RegularExpressions.Match = Regex.Match(s, pattern)
        Return result.Success


    End Function
End Module
