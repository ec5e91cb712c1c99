Option Explicit On
Option Strict On

Module DateRangeHelpers

    ''' <summary>
    ''' Returns the first day of a date's month
    ''' </summary>
    Public Function FirstDayOfMonth(ByVal dt As Date) As Date
        ' The time of day is dropped, so the result is midnight.
        Return DateSerial(dt.Year, dt.Month, 1)
    End Function

    ''' <summary>
    ''' Gets the last day for a given date's month
    ''' </summary>
    Public Function LastDayOfMonth(ByVal dt As Date) As Date
        ' DaysInMonth allows for leap years. Any date in February 2024 gives 29 February 2024, and
        ' any date in February 2023 gives 28 February 2023.
        Return DateSerial(dt.Year, dt.Month, _
            Date.DaysInMonth(dt.Year, dt.Month))
    End Function

    ''' <summary>
    ''' Translate month name to index
    ''' </summary>
    ''' <returns>Returns month number or 0 for not found</returns>
    Public Function ParseMonthName(ByVal monthName As String) As Integer
        ' Nothing, empty or whitespace-only input returns 0 without reading the string table.
        If String.IsNullOrWhiteSpace(monthName) Then
            Return 0
        End If

        ' Input must equal a string table entry. Cases are tested in order, so if two entries
        ' match, the earlier month wins.
        Select Case monthName
            Case StringTable.GetString(107330)
                Return 1
            Case StringTable.GetString(107345)
                Return 2
            Case StringTable.GetString(107362)
                Return 3
            Case StringTable.GetString(107373)
                Return 4
            Case StringTable.GetString(107384)
                Return 5
            Case StringTable.GetString(107391)
                Return 6
            Case StringTable.GetString(107400)
                Return 7
            Case StringTable.GetString(107409)
                Return 8
            Case StringTable.GetString(107422)
                Return 9
            Case StringTable.GetString(107441)
                Return 10
            Case StringTable.GetString(107456)
                Return 11
            Case StringTable.GetString(107473)
                Return 12

        End Select
        ' 0 means no match. Callers must check for it before using the result as a month.
        Return 0 ' If we did not find it.

    End Function

End Module
