''' <summary>
''' Wraps a DateTimePicker that holds a lesson start time and feeds it to a LessonLengthPicker. When
''' the user changes the value, the ValueChanged handler rounds it to a quarter hour, clamps the
''' hour, and writes it back. It then passes the time to the linked picker and calls RebuildSlots.
''' suspendToggle controls whether that handler runs: Load turns it on, and the StartTime setter
''' turns it off while it assigns the value. As a result, setting the time from code neither rounds
''' it nor updates the linked picker.
''' </summary>
Public Class StartTimePicker

    ''' <summary>
    ''' While False, the ValueChanged handler returns without changing anything.
    ''' </summary>
    Dim suspendToggle As Boolean = False
    Dim _lesson_length As LessonLengthPicker
    Dim _add_lesson_length As Boolean = False

    Public Property StartTime() As Date
        Get
            With StartTimeInput.Value
                ' Returns the time of day only, with the seconds dropped.
                Return TimeSerial(.Hour, .Minute, 0)
            End With
        End Get
        Set(ByVal value As Date)
            suspendToggle = False
            Dim dteDate As Date
            ' The time is placed on today's date, which keeps it inside the DateTimePicker's
            ' allowed range.
            dteDate = Today
            dteDate = DateAdd(DateInterval.Hour, value.Hour, dteDate)
            dteDate = DateAdd(DateInterval.Minute, value.Minute, dteDate)
            StartTimeInput.Value = dteDate
            suspendToggle = True
        End Set
    End Property

    ''' <summary>
    ''' Optional; while it is Nothing, start changes update only this control.
    ''' </summary>
    Public Property LessonPicker() As LessonLengthPicker
        Get
            Return _lesson_length
        End Get
        Set(ByVal value As LessonLengthPicker)
            _lesson_length = value
        End Set
    End Property

    Public Property IsReady() As Boolean
        Get
            Return _add_lesson_length
        End Get
        Set(ByVal value As Boolean)
            _add_lesson_length = value
        End Set
    End Property


    Private Sub DTPStartTime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles StartTimeInput.KeyPress
        If e.KeyChar = "+" Then
        End If
    End Sub

    ''' <summary>
    ''' Snaps each user-chosen start to a quarter hour, clamps it to 6:00 to 23:45, and pushes it to
    ''' the linked length picker.
    ''' </summary>
    Private Sub DTPStartTime_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles StartTimeInput.ValueChanged
        Dim DTPTmp As DateTimePicker
        Dim int_Minutes As Integer
        Dim int_Hour As Integer
        Dim int_Remainder As Integer
        If Me.suspendToggle = False Then Exit Sub
        DTPTmp = CType(sender, DateTimePicker)
        With DTPTmp.Value
            int_Minutes = .Minute
            int_Hour = .Hour
        End With
        ' Remainders above 7 round up and the rest round down: 9:01 becomes 9:00, 9:10 becomes
        ' 9:15.
        int_Remainder = int_Minutes Mod 15
        If int_Remainder = 0 Then
            ' OK
        Else
            If int_Remainder > 7 Then
                int_Minutes = int_Minutes - int_Remainder + 15
                ' 9:53 rounds to 60 minutes, which carries into 10:00.
                If int_Minutes = 60 Then
                    int_Minutes = 0
                    int_Hour = int_Hour + 1
                End If
            ElseIf int_Remainder <= 7 Then
                int_Minutes = int_Minutes - int_Remainder
            End If
        End If
        ' A carry from 23:53 gives hour 24, which is pulled back to 23:45.
        If int_Hour > 23 Then int_Hour = 23 : int_Minutes = 45
        If int_Hour < 6 Then int_Hour = 6 : int_Minutes = 0
        Dim TimeTmp As Date
        TimeTmp = TimeSerial(int_Hour, int_Minutes, 0)
        ' TimeSerial yields year 1, which lies below the DateTimePicker's minimum date, so 2000
        ' years are added before assigning.
        TimeTmp = DateAdd(DateInterval.Year, 2000, TimeTmp)
        DTPTmp.Value = TimeTmp
        If Not Me._lesson_length Is Nothing Then
            Me._lesson_length.StartTime = TimeTmp
            Me._lesson_length.RebuildSlots()
        End If

    End Sub

    Private Sub Start_Time_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.suspendToggle = False
        Me.suspendToggle = True
    End Sub
End Class
