' Report classes that save and restore each contact's e-mail and telephone status by key, plus one
' report that turns unconfirmed contacts into messages. ReportBase and PersonReportBase share one
' flow. TryExport calls BuildReport, which copies the status pair of each matching PersonList item
' into a new SerializedReport, and LoadFromReport looks each stored key up in a record store and
' rebuilds PersonList. The two differ only in item type and store: PhoneCallRecord with
' CallRecords, and PageCache with PageRecords. PersonStatusReport needs LoadPersons to run before
' FilterContacts, since filtering reads the PersonList it sets.
Option Strict On

Imports System
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Data.Common
Imports System.Data.SqlServerCe
Imports System.Xml.Serialization
Imports System.Resources
Imports C1.C1PrintDocument



''' <summary>
''' Exports and restores the two statuses for the PhoneCallRecord items in PersonList, keyed by
''' PrimaryKey.
''' </summary>
Public MustInherit Class ReportBase
Inherits Platform
	
	''' <summary>
	''' Rebuilds first, so the export reflects the current PersonList, and returns False only when
	''' no SerializedReport exists after that build.
	''' </summary>
	Public Overrides Function TryExport(
			ByVal path As String) As Boolean
		
		Me.BuildReport()
		
		If Me.SerialReport Is Nothing = False Then
			Me.SerialReport.Export(path)
			Return True
		Else
			Return False
		End If
		
	End Function
	
	'Serialization pre-processing
	Protected Overrides Sub BuildReport()
		' With no PersonList, any earlier SerialReport is kept, so TryExport can still export that
		' older report.
		If Me.PersonList Is Nothing = True Then Return
		Me.SerialReport = New Platform.SerializedReport() With {.Owner = Me}
		
		'Populate the serialized report with the person entries
		For Each contact As IContact In Me.PersonList
			
			Dim callRecord As PhoneCallRecord = TryCast(contact, PhoneCallRecord)
			' Items that are not PhoneCallRecord are skipped, since the entry needs their
			' PrimaryKey.
			If callRecord Is Nothing = True Then Continue For
			
			With Me.SerialReport.S_PersonList
				Dim entry As New Platform.SerializedReport.Serialize_PersonEntry
				entry.PersonID = callRecord.PrimaryKey
				' Contact goes into the e-mail status and ContactedStatus into the telephone
				' status, and LoadFromReport applies the same mapping in reverse.
				entry.EmailSentStatus = contact.Contact
				entry.TelephoneContactStatus = contact.ContactedStatus
				.AddUnique(entry)
			End With
		Next
		
	End Sub ' End BuildReport
	
	
	Public Overrides Sub SetReportPath(
			ByVal path As String)
		
	End Sub ' End SetReportPath
	
	
	'DeSerialization post-processing
	Protected Overrides Sub LoadFromReport()
		'Clean out the rows and re-populate using the data
		'from the SerializedReport
		If Me.SerialReport Is Nothing = True OrElse Me.SerialReport.S_PersonList Is Nothing = True Then
			Return
		End If
		
		' Without CallRecords the stored keys cannot be resolved, so PersonList is left as it was
		' rather than cleared.
		If Me.CallRecords Is Nothing Then Return
		
		' PersonList is replaced only after every guard passes, and each record from GetById gets
		' both statuses back before it is added.
		Me.PersonList = New ArchiveCollection()
		For Each entry As Platform.SerializedReport.Serialize_PersonEntry In Me.SerialReport.S_PersonList
			Dim callRecord As PhoneCallRecord = Me.CallRecords.GetById(entry.PersonID)
			callRecord.ContactedStatus = entry.TelephoneContactStatus
			callRecord.Contact = entry.EmailSentStatus
			Me.PersonList.AddUnique(callRecord)
		Next
		
	End Sub ' End LoadFromReport
	
End Class ' End ReportBase

Public Class PersonStatusReport
Inherits ReportBase
	
	Public Sub New()
		ReportKey = "TelephoneEmailConfirmation_Updated"
		ReportAttribute = Platform.Attributes.EmailStatus
		ReportFlag = Platform.ReportFlags.Persons
		
		DisplayName = "TelephoneEmailConfirmation_Updated"
		DefaultFlag = Platform.ReportFlags.Persons
		Options = Platform.ReportOptions.Standard
		
	End Sub ' End New
	''' <summary>
	''' Rebuilds PersonList from Persons on each call, so FilterContacts sees the current people.
	''' </summary>
	Public Overrides Sub LoadPersons() 
		
		Dim list As New ArchiveCollection()
		For Each person As ContactRecord2 In Persons
			list.AddUnique(person)
		Next
		Me.PersonList = list
		
	End Sub
	
	Public Overrides Sub FilterContacts() 
		If Me.PersonList Is Nothing = True Then Return
 
		' Messages is recreated only when PersonList exists, so if LoadPersons has not run, the
		' previous Messages stays.
		Me.Messages = New ItemCollection()
		Me.Messages.Details = 
			Platform.Attributes.EmailStatus
		Me.Messages.Description = "TelephoneEmailConfirmation_Updated"
		
		For Each contact As IContact In Me.PersonList
			' Confirmed contacts need no message, so a list of three with one Confirmed yields at
			' most two reports.
			If contact.Contact = ContactReport2.ResultStatusEnum.Confirmed Then
				'Already confirmed
				Continue For
			End If
			
			Dim person As ContactRecord2 = 
				TryCast(contact, ContactRecord2)

			' Contacts that are not ContactRecord2 are dropped, because the report needs the
			' person and FirstName.
			If person Is Nothing = True Then Continue For
			
			'Found a person not confirmed yet: create a message
			Dim report As New ContactReport2
			report.Subject = person
			report.Title = person.FirstName
			report.CallStatus = 
				Platform.Attributes.EmailStatus
			
			Me.Messages.AddUnique(report)
			
		Next

	End Sub ' End FilterContacts

	
	Public Overrides Sub OnLoad() 
	End Sub ' End OnLoad
	Public Overrides Sub OnSave() 
	End Sub ' End OnSave
	
	''' <summary>
	''' Returns Nothing for every contact, so this report gives no title, data or description of its
	''' own.
	''' </summary>
	Public Overrides Function GetTitle(
			ByVal contact As IContact) As String
		Return Nothing
	End Function ' End GetTitle
	
	Friend Overrides Function GetData() As Object
		Return Nothing
	End Function ' End GetData

	Public Overrides Function GetDescription() As String
		Return Nothing
	End Function ' End GetDescription
	
End Class

''' <summary>
''' Follows the same export and restore flow as ReportBase, but over PageCache items resolved
''' through PageRecords, and its LoadPersons and FilterContacts do nothing.
''' </summary>
Public MustInherit Class PersonReportBase
Inherits Platform
	
	''' <summary>
	''' Unlike PersonStatusReport, the description comes from DisplayName.
	''' </summary>
	Public Overrides Function GetDescription() As String
		Return DisplayName
	End Function ' End GetDescription
	
	Public Overrides Sub OnSave() 
	End Sub ' End OnSave
	Public Overrides Sub OnLoad() 
	End Sub ' End OnLoad
	
	Public Overrides Function GetTitle(
			ByVal contact As IContact) As String
		Return Nothing
	End Function ' End GetTitle
	
	Friend Overrides Function GetData() As Object
		Return Nothing
	End Function ' End GetData

	
	
	Public Overrides Function TryExport(
			ByVal path As String) As Boolean
		
		Me.BuildReport()
		
		' False only when BuildReport found no PersonList and no earlier SerialReport existed.
		If Me.SerialReport Is Nothing = False Then
			Me.SerialReport.Export(path)
			Return True
		Else
			Return False
		End If
		
	End Function
	
	'Serialization pre-processing
	Protected Overrides Sub BuildReport()
		If Me.PersonList Is Nothing = True Then Return
		Me.SerialReport = New Platform.SerializedReport() With {.Owner = Me}
		
		'Populate the serialized report with the person entries
		For Each contact As IContact In Me.PersonList
			
			Dim page As PageCache = TryCast(contact, PageCache)
			' Items that are not PageCache are left out of the export.
			If page Is Nothing = True Then Continue For
			
			With Me.SerialReport.S_PersonList
				Dim entry As New Platform.SerializedReport.Serialize_PersonEntry
				entry.PersonID = page.PrimaryKey
				entry.EmailSentStatus = contact.Contact
				entry.TelephoneContactStatus = contact.ContactedStatus
				.AddUnique(entry)
			End With
		Next
		
	End Sub ' End BuildReport
	
	
	Public Overrides Sub SetReportPath(
			ByVal path As String)
		
	End Sub ' End SetReportPath
	
	
	'DeSerialization post-processing
	Protected Overrides Sub LoadFromReport()
		'Clean out the rows and re-populate using the data
		'from the SerializedReport
		If Me.SerialReport Is Nothing = True OrElse Me.SerialReport.S_PersonList Is Nothing = True Then
			Return
		End If
		
		' PageRecords is needed to turn each stored PersonID back into a PageCache, and without it
		' nothing changes.
		If Me.PageRecords Is Nothing Then Return
		
		Me.PersonList = New ArchiveCollection()
		For Each entry As Platform.SerializedReport.Serialize_PersonEntry In Me.SerialReport.S_PersonList
			Dim page As PageCache = Me.PageRecords.GetById(entry.PersonID)
			page.ContactedStatus = entry.TelephoneContactStatus
			' Statuses are written onto the PageCache returned by GetById, mirroring the mapping
			' used in BuildReport.
			page.Contact = entry.EmailSentStatus
			Me.PersonList.AddUnique(page)
		Next
		
	End Sub ' End LoadFromReport
	
	Public Overrides Sub LoadPersons() 
	End Sub ' End LoadPersons
	
	Public Overrides Sub FilterContacts() 
	End Sub ' End FilterContacts
	
End Class
   
