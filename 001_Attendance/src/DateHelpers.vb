' Helpers that move a date to the first or last day of its month and turn an English month name
' into its number, 1 to 12, with 0 for blank or unknown names.
Option Strict On

Imports System
Imports System.Windows.Forms
Imports System.Data.Common
Imports System.Reflection


Module DateHelpers
	
	Function GetFirstDayOfMonth(ByVal value As Date) As Date
		Return DateSerial(value.Year, value.Month, 1)
	End Function
	
	''' <summary>
	''' DaysInMonth gives the month's length, so any date in February 2024 yields 2/29/2024, and
	''' DateSerial drops the time of day.
	''' </summary>
	Function GetLastDayOfMonth(ByVal value As Date) As Date
		Return DateSerial(value.Year, value.Month, Date.DaysInMonth(value.Year, value.Month))
	End Function
	
	Function GetMonthNumber(ByVal monthName As String) As Integer
		
		If String.IsNullOrWhiteSpace(monthName) = True Then
			Return 0
		End If
		
		Select Case monthName
			
			Case "January"
				Return 1
			Case "February"
				Return 2
			Case "March"
				Return 3
			Case "April"
				Return 4
			Case "May"
				Return 5
			Case "June"
				Return 6
			Case "July"
				Return 7
			Case "August"
				Return 8
			Case "September"
				Return 9
			Case "October"
				Return 10
			Case "November"
				Return 11
			Case "December"
				Return 12
				
			Case Else
				Return 0
		End Select
		
	End Function
	
End Module
