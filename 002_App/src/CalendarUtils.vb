' Counts how many times a weekday occurs in the month of a reference date. It steps a day at a
' time to the first match, then a week at a time.
Option Strict On
Option Explicit On
Option Infer Off

Module CalendarUtils
    'sistema custom operations
    Friend Function CountWeekdayInMonth(ByVal referenceDate As Date, ByVal weekdayIndex As Byte) As Integer

        Dim count As Integer = 0

        Dim firstDay As Date = DateSerial(referenceDate.Year, referenceDate.Month, 1)
        Dim lastDay As Date = DateSerial(referenceDate.Year, referenceDate.Month, DateTime.DaysInMonth(referenceDate.Year, referenceDate.Month))

        ' Turns the zero-based index (0 = Monday) into DatePart's Monday-first 1–7 numbering; e.g.
        ' index 4 in March 2024 matches 1, 8, 15, 22, 29, returning 5.
        weekdayIndex += CByte(1)

        Dim current As Date

        current = firstDay

        Do While current <= lastDay

            If DatePart(DateInterval.Weekday, current, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = weekdayIndex Then

                count += 1

                current = current.AddDays(7)

            Else

                current = current.AddDays(1)

            End If

        Loop

        Return count

    End Function

End Module
