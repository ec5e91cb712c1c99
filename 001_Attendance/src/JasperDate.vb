' Keeps a Date and a signed day number in step, where the number counts days from 1/1/2001 shifted
' down by 32768. The constructors and the Date setter fill both fields, and ToDate and ToDayNumber
' convert between the two forms.
Option Strict On

Imports System.Windows.Forms
Imports System.Data.Common



Friend Class JasperDate
	
    Friend Sub New()

		'Default to the date of 1/1/2001
        Me.m_date = BaseDate
        Me.m_dayNumber = ToDayNumber(Me.m_date)

    End Sub

    Friend Sub New(ByVal number As Integer)

        Me.m_dayNumber = number
        Me.m_date = ToDate(
			Me.m_dayNumber)

    End Sub

	'Re-calculate the date from a Julian-style integer
	Friend Shared Function ToDate(ByVal number As Integer) As Date
		
        ' Undoes the shift in ToDayNumber, so number -32767 becomes 1 day after BaseDate, which is
        ' 1/2/2001.
        Return BaseDate.AddDays(number + 32768)
		
    End Function
	
	'Calculate a Julian-style date as an Integer from a date value
    Friend Shared Function ToDayNumber(ByVal value As Date) As Integer
		Dim days As Integer
		
		' A default Date counts as zero days, so it maps to -32768, the same number as the base
		' date itself.
		If value = Nothing Then
			days = 0
		Else
			
			days = CInt(DateDiff(DateInterval.Day, _
			                     BaseDate, value, _
			                     FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
			
		End If
		
		Return days - 32768
		
	End Function
	
	'Class variables
    Private m_dayNumber As Integer 
	Private m_date As Date
	Private Const BaseDate As Date = #1/1/2001#
	
	Property DayNumber() As Integer
		Get
			Return m_dayNumber
		End Get
		Set(ByVal value As Integer)
			m_dayNumber = value
		End Set
	End Property
	
	Property [Date]() As Date
		Get
			Return m_date
		End Get
		Set(ByVal value As Date)
			m_date = value
			m_dayNumber = ToDayNumber(m_date)
		End Set
	End Property
	
End Class
	
