''' <summary>
''' Declares the record contracts. IRecordBase holds the shared members, IRankedItem and
''' ISchedulable each extend it, and IActivatable extends IRankedItem, so any IActivatable
''' implementer must supply all three member sets. Many properties take an optional Account
''' argument, so callers may use them with or without one. The Priority enum types the Level and
''' Urgency properties, while Tier and Severity are declared alongside.
''' </summary>
Public Interface IActivatable
	Inherits IRankedItem

	ReadOnly Property IsActive As Boolean
	Property SubRank As Integer
	ReadOnly Property Priority As Byte
	Property CallRecord As PhoneCallRecord

End Interface

#Region "Tile object interfaces"
''' <summary>
''' The default property Subject returns a Category for an Account; both derived interfaces shadow
''' it, so what record(account) yields depends on the interface type the reference is declared as.
''' </summary>
Public Interface IRecordBase
	ReadOnly Property PrimaryKey As Integer
	Property Version As Integer
	Property Cost(Optional oAI As Account = Nothing) As Decimal
	Property Fee(Optional oAI As Account = Nothing) As Decimal
	Default Property Subject(oAI As Account) As Category
	Property Period As Integer
	Property Lane As Integer
	Property Span As Integer
	Property StartSlot As Byte
	Property StartTime As DateTime
	Property EndSlot As Byte
	Property EndTime As DateTime
	Property DurationMinutes As Byte
	Property Teacher As Page3
	Property Group As PhoneCallRecord
	Property Student As Account
	Property PlannedStart(Optional oAI As Account = Nothing) As Date
	Property PlannedEnd(Optional oAI As Account = Nothing) As Date
	ReadOnly Property IsLoaded As Boolean
	ReadOnly Property Parent As Account
	ReadOnly Property PhoneCall As PhoneCallRecord
	Property Level As Priority
	Property Urgency As Priority
	Overloads Function ToString() As String
	''' <summary>
	''' Clone returns Object, so callers cast the copy back to the record type they need.
	''' </summary>
	Function Clone() As Object
End Interface

Public Interface IRankedItem
	Inherits IRecordBase

	Property Rank As Byte
	ReadOnly Property Code As String
	''' <summary>
	''' Shadows the base default: through an IRankedItem reference, indexing by Account yields a
	''' DateTime, while the Category stays reachable as Subject.
	''' </summary>
	Default Shadows Property Item(oAI As Account) As DateTime
	Property EndDate(Optional oAI As Account = Nothing) As DateTime
	Property Active(Optional oAI As Account = Nothing) As Boolean
	Property Locked(Optional oAI As Account = Nothing) As Boolean
	Property Position As Integer
	Function GetRank() As Integer
End Interface

Public Interface ISchedulable
	Inherits IRecordBase

	Property Sequence As Integer
	ReadOnly Property StatusText(Optional oAI As Account = Nothing) As String
	''' <summary>
	''' Also shadows Subject, so indexing an ISchedulable by Account returns an attendance status
	''' instead of a Category.
	''' </summary>
	Default Shadows Property Status(oAI As Account) As AttendanceRecord4.AttendanceStatusEnum
	Property CurrentStudent As AttendanceRecord4
	ReadOnly Property ItemName As String
	ReadOnly Property PeriodName As String
	Property IsEnabled As Boolean
	Property Slot As AttendanceRecord4.AttendanceFlags
	ReadOnly Property Caption As String
End Interface

#Region "Supporting enums and interfaces"
Public Interface IContact
	ReadOnly Property PrimaryKey As Integer
	Property FirstName As String
	Property LastName As String
	Property Contact As ContactReport2.ResultStatusEnum
	Property ContactedStatus As ContactReport2.TelephoneContactedStatusEnum
End Interface


''' <summary>
''' No member is 0, so a Level or Urgency left at its Byte default matches no named value.
''' </summary>
Public Enum Priority As Byte
	Low = 1
	Medium = 2
	High = 3
End Enum

''' <summary>
''' As a module member, Tier can be named without the ReportModule qualifier.
''' </summary>
Module ReportModule
    Public Enum Tier As Byte
        Basic = 1
        Standard = 2
        Premium = 3
    End Enum

End Module

#End Region
#End Region


#Region "Enums"
Public Enum Severity As Byte
	Trace = 1
	Debug = 2
	Info = 3
	Warning = 4
	[Error] = 5
	Critical = 6
	''' <summary>
	''' Unknown takes the top Byte value, 255, leaving 7 through 254 unnamed.
	''' </summary>
	Unknown = &HFF
End Enum

#End Region
