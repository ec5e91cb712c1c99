''' <summary>
''' Turns a start time and a lesson length into a combo box of end times, one entry per quarter
''' hour, and keeps the length, end time and selected entry consistent with one another.
''' RebuildSlots fills the list from the start time and the slot limit, then selects the entry that
''' matches the current length. The selection handler turns the chosen index back into a length,
''' which also recomputes the end time. _slotIndexBase carries the index offset from RebuildSlots to
''' that handler, so StartTime must be set before RebuildSlots is called.
''' </summary>
Public Class LessonLengthPicker

    Dim _setStartTm As Date
    Dim _setDurationMinute As Integer
    Dim _endTm As Date
    Dim _setTimeSlotMinute As Integer = 120
    Dim _initialSetup As Boolean = False
    ''' <summary>
    ''' Number of quarter hours that list index 0 stands for; RebuildSlots sets it to 1 or 2.
    ''' </summary>
    Dim _slotIndexBase As Integer = 2

    Public Property StartTime() As Date
        Get
            StartTime = _setStartTm
        End Get
        Set(ByVal value As Date)
            _setStartTm = value
        End Set
    End Property

    Public Property LengthMinutes() As Integer
        Get
            LengthMinutes = _setDurationMinute
        End Get
        Set(ByVal value As Integer)
            _setDurationMinute = value
            _endTm = DateAdd(DateInterval.Minute, _setDurationMinute, _setStartTm)
        End Set
    End Property

    Public Property EndTime() As Date
        Get
            EndTime = _endTm
        End Get
        Set(ByVal value As Date)
            _endTm = value
            ' An end time at or before the start leaves the length at 0, which makes RebuildSlots
            ' return without building a list.
            _setDurationMinute = 0
            If _endTm > _setStartTm Then
                _setDurationMinute = CInt(DateDiff(DateInterval.Minute, _setStartTm, _endTm))
            End If
        End Set
    End Property

    Public Property SlotLengthMinutes() As Integer
        Get
            SlotLengthMinutes = _setTimeSlotMinute
        End Get
        Set(ByVal value As Integer)
            ' min lesson length = 15 minutes
            If value < 15 Then
                value = 15
            End If
            _setTimeSlotMinute = value
        End Set
    End Property

    Public Sub RebuildSlots()
        If _setDurationMinute <= 1 Then
            Return
        End If
        ' TimeSerial keeps only the time of day, so the 7:00 comparison below ignores any date
        ' part, including the year 2000 offset added by StartTimePicker.
        _setStartTm = TimeSerial(_setStartTm.Hour, _setStartTm.Minute, 0)
        If _setStartTm < #7:00:00 AM# Then _setStartTm = #7:00:00 AM#
        LessonLengthComboBox.Items.Clear()

        Dim overflow As Date

        Dim intUnit As Integer
        Dim strHourText As String
        Dim intHour As Integer
        Dim intMinute As Integer
        Dim strFullLessonLengthText As String
        Dim strTmp As String
        Dim intFullLoopCount As Integer
        Dim IntTmp As Integer
        Dim intLoopStart As Integer

        intLoopStart = 2
        ' start lesson length list from 30 minutes
        intFullLoopCount = CInt(_setTimeSlotMinute / 15)
        ' Slot limits under 45 minutes start the list at 15 minutes. CInt rounds, so a 100 minute
        ' limit gives 7 entries.
        If intFullLoopCount < 3 Then intLoopStart = 1
        _slotIndexBase = intLoopStart

        ' End times only grow with intUnit, so entries past 23:00 drop off the tail only and
        ' earlier indexes keep their meaning.
        For intUnit = intLoopStart To intFullLoopCount

            overflow = DateAdd(DateInterval.Minute, intUnit * 15, _setStartTm)

            ' latest end time 23:00
            If overflow > #11:00:00 PM# Then
            Else

                intHour = intUnit * 15
                intMinute = CInt(Fix(intHour / 60))
                strHourText = intMinute.ToString()
                strTmp = (intHour - intMinute * 60).ToString()
                ' For 90 minutes from 9:00 this builds "10:30  1 Hours .30:00".
                strFullLessonLengthText = Format(overflow, "H:mm") + "  " + strHourText + " Hours "
                If (intHour - intMinute * 60) > 0 Then
                    strFullLessonLengthText = strFullLessonLengthText + "." + strTmp + ":00"
                End If
                IntTmp = LessonLengthComboBox.Items.Add(strFullLessonLengthText)
            End If
        Next intUnit
        ' Index 0 stands for intLoopStart * 15 minutes: with a start of 2, 90 minutes selects index
        ' 4, and 100 minutes truncates to index 4 too. Selecting raises SelectedIndexChanged, which
        ' resets LengthMinutes from the index.
        intFullLoopCount = CInt(Fix(_setDurationMinute / 15 - intLoopStart))
        If LessonLengthComboBox.Items.Count > 0 And intFullLoopCount < LessonLengthComboBox.Items.Count Then
            LessonLengthComboBox.SelectedIndex = intFullLoopCount
        End If

        _initialSetup = True

    End Sub

    ''' <summary>
    ''' Selection is the only way the user changes the length.
    ''' </summary>
    Private Sub Process_End_Time_CHANGE(ByVal sender As Object, ByVal e As System.EventArgs) Handles LessonLengthComboBox.SelectedIndexChanged
        ' Inverse of the index rule in RebuildSlots; no selection (-1) yields one step below the first entry.
        LengthMinutes = (LessonLengthComboBox.SelectedIndex + _slotIndexBase) * 15
    End Sub

    Private Sub LessonLength_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
