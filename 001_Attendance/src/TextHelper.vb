Imports System.Globalization

Public Module TextHelper
    Public Enum ComparisonResult
        None = 0
        SamePeriod = 1
        SameStudent = 2
        SameLane = 3
    End Enum

    Private Const SlotMinutes As Integer = 15

    Public Function SlotToTime(ByVal slot As Integer) As DateTime
        Return DateTime.MinValue.AddMinutes(slot * SlotMinutes)
    End Function

    Public Function TimeToSlot(ByVal value As DateTime) As Byte
        Return CByte((value.Hour * 60 + value.Minute) \ SlotMinutes)
    End Function

    ' Minutes from one slot to another; an end before the start gives 0 and a span over 255
    ' minutes gives 255, as the durations are Byte.
    Public Function SpanMinutes(ByVal startSlot As Integer, ByVal endSlot As Integer) As Byte
        Return CByte(Math.Max(0, Math.Min(CInt(Byte.MaxValue), (endSlot - startSlot) * SlotMinutes)))
    End Function

    Public Function PeriodToTime(ByVal period As Integer) As DateTime
        Return SlotToTime(period)
    End Function

    Public Function TimeToPeriod(ByVal value As DateTime) As Byte
        Return TimeToSlot(value)
    End Function

    Public Function DayName(ByVal day As Integer) As String
        Return CultureInfo.CurrentCulture.DateTimeFormat.DayNames((day + 1) Mod 7)
    End Function

    Public Function GetCode(ByVal day As Integer) As String
        Return CultureInfo.CurrentCulture.DateTimeFormat.AbbreviatedDayNames((day + 1) Mod 7)
    End Function

    Public Function ToDate(ByVal dayNumber As Integer) As Date
        Return JasperDate.ToDate(dayNumber)
    End Function

    Public Function CropValue(ByVal value As String, ByVal length As Integer) As String
        If value Is Nothing Then Return ""
        If value.Length > length Then Return value.Substring(0, length)
        Return value
    End Function

    Public Function Truncate(ByVal value As String, ByVal length As Integer) As String
        Return CropValue(value, length)
    End Function

    Public Function FixString(ByVal value As String, ByVal length As Integer) As String
        Return CropValue(value, length)
    End Function

    Public Function TrimString(ByVal value As String, ByVal length As Integer) As String
        Return CropValue(CleanText(value), length)
    End Function

    Public Function CleanText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Trim()
    End Function

    Public Function FormatCode(ByVal value As String) As String
        Return CleanText(value)
    End Function

    Public Function NormalizeText(ByVal value As String) As String
        Return CleanText(value).ToUpperInvariant()
    End Function

    ' Characters a file name cannot hold, and "", which Mono's path mapping also takes as a
    ' separator, become "_", so a name built from the text stays in its folder.
    Public Function ToFileName(ByVal value As String) As String
        Return String.Join("_", value.Split(IO.Path.GetInvalidFileNameChars().Concat({"\"c}).ToArray()))
    End Function

    Public Function IsEmpty(ByVal items As ICollection) As Boolean
        Return items Is Nothing OrElse items.Count = 0
    End Function

    Public Function ToExtendedArgbString(ByVal value As Color) As String
        Return "#" & value.ToArgb().ToString("X8")
    End Function

    Public Function GetExtendedColorForString(ByVal text As String, ByVal fallback As Color) As Color
        Dim argb As Integer
        If text IsNot Nothing AndAlso text.StartsWith("#") AndAlso text.Length = 9 AndAlso _
            Integer.TryParse(text.Substring(1), NumberStyles.HexNumber, CultureInfo.InvariantCulture, argb) Then
            Return Color.FromArgb(argb)
        End If
        Return fallback
    End Function

    Public Function ColorToString(ByVal value As Color) As String
        Return ToExtendedArgbString(value)
    End Function

    Public Function ParseColor(ByVal text As String, ByVal fallback As Color) As Color
        Return GetExtendedColorForString(text, fallback)
    End Function
End Module
