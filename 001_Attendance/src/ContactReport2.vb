' Fills placeholder tokens in a template string with data from a contact subject, report dates and
' record collections, and maps a result status to a display label and colour. Callers set
' Template, Subject, the dates and whichever collections the template needs, then call Render,
' which stores the output of ReplaceStandardPocketsData in RenderedText. Simple "[[Name]]" tokens
' are replaced first; then each "[[[Token ... ]]]" region is found and replaced by a converter
' that builds pipe-delimited rows from Appointments, Entries, Notes or Reminders. Each converter
' checks the runtime type of Subject and returns an empty string or an error text instead of rows
' when its data is missing. ReadFileText is a standalone helper that loads a file as UTF-8 text.
Imports System.Drawing
Imports System.IO
Imports System.Text

Public Class ContactReport2

#Region " Enums "

	''' <summary>
	''' Byte-backed outcomes of a telephone contact attempt, starting at NotCalledYet = 0.
	''' </summary>
	Enum TelephoneContactedStatusEnum As Byte

		NotCalledYet
		Spoke
		LeftMessage
		Busy
		WrongNumber
		NoAnswer

	End Enum

	''' <summary>
	''' None = 0 is the default of Status; StatusLabel and StatusColorOf give each value its text
	''' and colour.
	''' </summary>
	Enum ResultStatusEnum As Byte

		None
		Confirmed
		Cancelled
		Missed
		Declined
		Attended
		Rescheduled

	End Enum

	''' <summary>
	''' Signature for a caller-supplied function that turns a contact into display text; an instance
	''' is held in FormatPerson.
	''' </summary>
	Delegate Function PersonFormatter(ByVal Person As IContact) As String

#End Region

#Region " Properties "

	Public Property Clinic As PrintableRichTextBox
	''' <summary>
	''' Output of Render, overwritten on every call; Template itself is never modified because
	''' replacements work on string copies.
	''' </summary>
	Public Property RenderedText As String

	Public Property [Template] As String
	Public Property Header As String
	Public Property Footer As String
	Public Property Title As String

	''' <summary>
	''' Its runtime type selects which regions produce rows: ContactRecord2 enables the salutation,
	''' PhoneCallRecord the hours and group regions, PageCache the table and reminders regions.
	''' </summary>
	Public Property Subject As IContact
	Public Property Session As AttendanceRecord4 = Nothing
	Public Property Appointments As AppointmentCollection = Nothing
	Public Property Entries As CallLog = Nothing
	Public Property Reminders As RecordBatch = Nothing
	Public Property Calls As MenuCollection = Nothing
	Public Property Notes As RecordList = Nothing

	''' <summary>
	''' Status and StatusNote together feed StatusText; only Missed and Declined let the note
	''' replace the label.
	''' </summary>
	Public Property Status As ResultStatusEnum = ResultStatusEnum.None
	Public Property StatusNote As String = ""
	Public Property IsReminded As Boolean = False
	Public Property CallStatus As Platform.Attributes = Platform.Attributes.NotCalled

	''' <summary>
	''' Each date defaults to Today as evaluated when the instance is created, not when Render runs.
	''' </summary>
	Public Property StartDate As DateTime = Today
	Public Property ReminderDate As DateTime = Today
	Public Property FollowUpDate As DateTime = Today
	Public Property ReportDate As DateTime = Today

	Public Property IsArchived As Boolean = False

	Public FormatPerson As PersonFormatter

	Public ReadOnly Property StatusText As String
		Get
			Return StatusLabel(Status, StatusNote)
		End Get
	End Property

	Public ReadOnly Property StatusColor As Color
		Get
			Return StatusColorOf(Status)
		End Get
	End Property

#End Region

#Region " Methods "

	''' <summary>
	''' Yields the status label, so an instance whose Status is None prints as an empty string.
	''' </summary>
	Public Overrides Function ToString() As String

		Return StatusText

	End Function

	''' <summary>
	''' Returns Nothing when the file does not exist; on a read error it shows a message box and
	''' returns whatever text was decoded before the failure.
	''' </summary>
	Public Shared Function ReadFileText(ByVal FullFileName As String) As String

		Const ChunkSize As Integer = 1024

		If Not File.Exists(FullFileName) Then

			Return Nothing

		End If

		Dim InFile As FileStream = Nothing

		Dim DocumentContent = New StringBuilder

		Try

			DocumentContent = New StringBuilder

			InFile = File.OpenRead(FullFileName)

			Dim fileLength = InFile.Length

			' VB array bounds are inclusive, so this buffer holds ChunkSize + 1 = 1025 bytes.
			Dim buffer(0 To ChunkSize) As Byte
			Dim encoding = New System.Text.UTF8Encoding(True)
			Dim textDecoder = encoding.GetDecoder
			' Sizing from GetMaxCharCount guarantees a full buffer always decodes into this array
			' without overflow.
			Dim chars(encoding.GetMaxCharCount(buffer.Length)) As Char
			Dim bytesRead As Integer = InFile.Read(buffer, 0, buffer.Length)
			Dim TotalBytesRead = bytesRead

			Do While bytesRead <> 0

				' The Decoder keeps state between calls, so a multi-byte UTF-8 sequence split
				' across two chunks is still decoded as one character.
				Dim charCount As Integer = textDecoder.GetChars(buffer, 0, bytesRead, chars, 0)
				DocumentContent.Append(chars, 0, charCount)

				bytesRead = InFile.Read(buffer, 0, buffer.Length)

				TotalBytesRead += bytesRead

			Loop

		Catch ex As Exception

			MsgBox("Unable to load the text file.", MsgBoxStyle.OkOnly, Nothing)

		Finally

			' Runs on success and failure alike, so the stream is closed even when the read
			' throws.
			If Not InFile Is Nothing Then

				InFile.Close()

			End If

		End Try

		Return DocumentContent.ToString

	End Function

	''' <summary>
	''' Passes only text that is at least 8 characters long and contains both a space and an
	''' apostrophe; "a'b c def" (9 characters) passes, while "abc defgh" fails for lack of an
	''' apostrophe.
	''' </summary>
	Public Shared Function IsValidTemplate(ByVal TypedName As String) As Boolean

		'Must not be null or empty
		If String.IsNullOrWhiteSpace(TypedName) Then

			Return False

		End If

		'No shorter than 8 characters
		If TypedName.Length < 8 Then

			Return False

		End If

		'Must have a space in it
		If Not TypedName.Contains(" ") Then

			Return False

		End If

		If Not TypedName.Contains("'") Then

			Return False

		End If

		Return True

	End Function

	''' <summary>
	''' Stores the substituted template in RenderedText; a Nothing result from the substitution is
	''' turned into an empty string.
	''' </summary>
	Public Sub Render()

		If String.IsNullOrWhiteSpace([Template]) Then

			RenderedText = ""

		End If

		Dim fileContent As String

		fileContent = ReplaceStandardPocketsData()

		If fileContent Is Nothing Then

			RenderedText = ""

			Exit Sub

		End If

		RenderedText = fileContent.ToString

	End Sub

	''' <summary>
	''' Works on a copy of Template in a fixed order: salutation and first-name tokens, the
	''' long-date token, the date regions, then the hours, group, table and reminders regions.
	''' </summary>
	Private Function ReplaceStandardPocketsData() As String

		If String.IsNullOrWhiteSpace([Template]) Then

			Return ""

		End If

		Dim NewDocumentContent = [Template]

		If Not Subject Is Nothing Then

			' The salutation comes only from a ContactRecord2; a leading space is added so
			' "Dear[[Salutation]]" with title "Dr" becomes "Dear Dr", and the token is removed
			' when the title fails the minimum-length check.
			If TypeOf Subject Is ContactRecord2 Then

				Dim mPerson As ContactRecord2 = CType(Subject, ContactRecord2)

				Dim Salutation As String = mPerson.Title

				If TextSearch.HasMinimumLength(Salutation, 1) Then

					NewDocumentContent = NewDocumentContent.Replace("[[Salutation]]", " " & Trim(Salutation))

				Else

					NewDocumentContent = NewDocumentContent.Replace("[[Salutation]]", "")

				End If

			End If

			' Both first-name tokens receive the same trimmed value.
			NewDocumentContent = NewDocumentContent.Replace("[[FirstName]]", Trim(Subject.FirstName))
			NewDocumentContent = NewDocumentContent.Replace("[[PersonFirstName]]", Trim(Subject.FirstName))

		End If

		Dim Cursor As Integer = 0

		' Long date format follows the current culture.
		NewDocumentContent = NewDocumentContent.Replace("[[Date]]", ReportDate.ToLongDateString)

		' Each call replaces the span from the token prefix up to the next "]]]" with the
		' formatted date, so "[[[TodayDate]]]" becomes StartDate as day/month/year.
		Me.ReplaceDates(NewDocumentContent, "[[[TodayDate", StartDate, "dd/MM/yyyy")
		ReplaceDates(NewDocumentContent, "[[[TodayDate", ReminderDate, "yyyy-mm-dd")
		Me.ReplaceDates(NewDocumentContent, "[[[TodayDate", FollowUpDate, "dd/MM/yyyy")
		Me.ReplaceDates(NewDocumentContent, "[[Date]]", ReportDate, "dd/MM/yyyy")

		Cursor = 0

		' Region scan: find the opening token from Cursor, find the next "]]]", take the span
		' including the three closing characters and replace every identical span at once. For "x
		' [[[Hours]]] y", StartIndex is 2, EndIndex is 10, and the length 10 - 2 + 3 = 11 selects
		' "[[[Hours]]]".
		Do While Cursor < NewDocumentContent.Length

			Dim StartIndex As Integer = NewDocumentContent.IndexOf("[[[Hours", Cursor)

			If StartIndex >= 0 Then

				Dim EndIndex As Integer = NewDocumentContent.IndexOf("]]]", StartIndex)

				If EndIndex >= StartIndex Then

					Dim Replacable As String = NewDocumentContent.Substring(StartIndex, EndIndex - StartIndex + 3)
					Dim Replacement As String = ConvertHoursRegionToHoursText(Replacable)

					NewDocumentContent = NewDocumentContent.Replace(Replacable, Replacement)

					Cursor = EndIndex

				Else

					' An opening token with no closing "]]]" after it stops the scan and stays in
					' the text.
					Exit Do

				End If

			Else

				'Early bail
				Exit Do

			End If

		Loop

		Cursor = 0

		' Same scan as above for the group region, whose text is passed to its converter.
		Do While Cursor < NewDocumentContent.Length

			Dim StartIndex As Integer = NewDocumentContent.IndexOf("[[[TherapietGroup", Cursor)

			If StartIndex >= 0 Then

				Dim EndIndex As Integer = NewDocumentContent.IndexOf("]]]", StartIndex)

				If EndIndex >= StartIndex Then

					Dim Replacable As String = NewDocumentContent.Substring(StartIndex, EndIndex - StartIndex + 3)
					Dim Replacement As String = ConvertTherapietGroupRegionToTherapietGroupText(Replacable)

					NewDocumentContent = NewDocumentContent.Replace(Replacable, Replacement)

					Cursor = EndIndex

				Else

					Exit Do

				End If

			Else

				'Early bail
				Exit Do

			End If

		Loop

		Cursor = 0

		Do While Cursor < NewDocumentContent.Length

			Dim StartIndex As Integer = NewDocumentContent.IndexOf("[[[TeilnehmerTable", Cursor)

			If StartIndex >= 0 Then

				Dim EndIndex As Integer = NewDocumentContent.IndexOf("]]]", StartIndex)

				If EndIndex >= StartIndex Then

					Dim Replacable As String = NewDocumentContent.Substring(StartIndex, EndIndex - StartIndex + 3)
					' The region's own text is discarded; the table is built only from Notes and
					' Subject.
					Dim Replacement As String = ConvertTeilnehmerTableRegionToTeilnehmerTableText()

					NewDocumentContent = NewDocumentContent.Replace(Replacable, Replacement)

					Cursor = EndIndex

				Else

					Exit Do

				End If

			Else

				'Early bail
				Exit Do

			End If

		Loop

		Cursor = 0

		Do While Cursor < NewDocumentContent.Length

			Dim StartIndex As Integer = NewDocumentContent.IndexOf("[[[Reminders", Cursor)

			If StartIndex >= 0 Then

				Dim EndIndex As Integer = NewDocumentContent.IndexOf("]]]", StartIndex)

				If EndIndex >= StartIndex Then

					Dim Replacable As String = NewDocumentContent.Substring(StartIndex, EndIndex - StartIndex + 3)
					Dim Replacement As String = ConvertRemindersRegionToRemindersText()

					NewDocumentContent = NewDocumentContent.Replace(Replacable, Replacement)

					Cursor = EndIndex

				Else

					Exit Do

				End If

			Else

				'Early bail
				Exit Do

			End If

		Loop

		Return NewDocumentContent

	End Function

	''' <summary>
	''' ByRef lets the caller's string receive the replacements; null or whitespace input is left
	''' unchanged.
	''' </summary>
	Private Sub ReplaceDates(ByRef DocumentContent As String, ByVal Token As String, ByVal DateValue As DateTime, ByVal DateFormat As String)

		If String.IsNullOrWhiteSpace(DocumentContent) Then

			Exit Sub

		End If

		Dim Cursor As Integer = 0

		Do While Cursor < DocumentContent.Length

			Dim StartIndex As Integer = DocumentContent.IndexOf(Token, Cursor)

			If StartIndex >= 0 Then

				Dim EndIndex As Integer = DocumentContent.IndexOf("]]]", StartIndex)

				If EndIndex >= StartIndex Then

					Dim Replacable As String = DocumentContent.Substring(StartIndex, EndIndex - StartIndex + 3)
					' In a custom format, "/" is the culture's date separator, so the output can
					' differ by culture.
					Dim Replacement As String = DateValue.ToString(DateFormat)

					DocumentContent = DocumentContent.Replace(Replacable, Replacement)

					Cursor = EndIndex

				Else

					Exit Sub

				End If

			Else

				Exit Sub

			End If

		Loop

	End Sub

	''' <summary>
	''' Needs a non-empty Appointments and a PhoneCallRecord subject, otherwise returns "" or an
	''' error text; each appointment becomes one row of student first name, start time, session
	''' date, group name, entry count and status, framed by line breaks.
	''' </summary>
	Private Function ConvertHoursRegionToHoursText(ByVal HoursText As String) As String

		If Me.Appointments Is Nothing OrElse Me.Appointments.Count <= 0 Then

			Return ""

		End If

		If Not TypeOf Me.Subject Is PhoneCallRecord Then

			Return "ERROR: therapy group not passed in."

		Else

			Dim ReturnValue As String = vbCrLf

			For Each Appointment As ISchedulable In Me.Appointments

				Dim RowText As String = "|"

				Dim StudentName As String = ""

				If Not Appointment.Student Is Nothing Then

					StudentName = Appointment.Student.FirstName

				End If

				Dim GroupDescription As String = ""

				' The group name comes from the IRecordBase default property indexed with Nothing,
				' used only when that value exists.
				If Not DirectCast(Appointment, IRecordBase)(Nothing) Is Nothing Then

					GroupDescription = DirectCast(Appointment, IRecordBase)(Nothing).Name

				End If

				Dim EntriesText As String = ""

				' AttendanceRecord rows show "0" when Entries is Nothing or "n entries" otherwise;
				' other appointment types leave this column blank.
				If TypeOf Appointment Is AttendanceRecord Then

					EntriesText = "0"

					Dim Record As AttendanceRecord = DirectCast(Appointment, AttendanceRecord)

					If Not Record.Entries Is Nothing Then

						Dim EntryCount As Integer = Record.Entries.Count

						EntriesText = EntryCount.ToString & " entries"

					End If

				End If

				Dim SessionDate As String = ""

				If Not Appointment.CurrentStudent Is Nothing Then

					SessionDate = Appointment.CurrentStudent.Date.ToString("dd/MM/yyyy")

				End If

				Dim AttendanceStatus As String = ""

				' Attended rows leave the status column blank; every other status writes its text.
				If Not Appointment(Nothing) = AttendanceRecord4.AttendanceStatusEnum.Attended Then

					AttendanceStatus = Appointment.StatusText(Nothing)

				End If

				RowText = RowText & " " & StudentName & " | " & Appointment.StartTime.ToShortTimeString & " | " & SessionDate & " | " & GroupDescription & " | " & EntriesText & " | " & AttendanceStatus & " |" & vbCrLf

				ReturnValue &= RowText

			Next

			ReturnValue &= vbCrLf

			Return ReturnValue

		End If

	End Function

	''' <summary>
	''' Needs non-empty Entries and a PhoneCallRecord subject. Lessons, practices, exams and
	''' make-ups render as "time - name (kind)", with make-ups labelled as lessons; transfers and
	''' excused entries get their own phrasing.
	''' </summary>
	Private Function ConvertTherapietGroupRegionToTherapietGroupText(ByVal GroupText As String) As String

		If TextHelper.IsEmpty(Me.Entries) Then

			Return ""

		End If

		If Not TypeOf Me.Subject Is PhoneCallRecord Then

			Return "ERROR: phone call record not passed in."

		Else

			Dim ThePerson As PhoneCallRecord = DirectCast(Me.Subject, PhoneCallRecord)

			Dim ReturnValue As String = vbCrLf

			For Each Entry As AttendanceRecord2 In Me.Entries

				Dim StudentName As String = ""

				If Not Entry.Room Is Nothing Then

					StudentName = Entry.Room.FullName

				End If

				Select Case Entry.Kind

					Case AttendanceRecord2.SessionType.Lesson, AttendanceRecord2.SessionType.Practice, AttendanceRecord2.SessionType.Exam, AttendanceRecord2.SessionType.MakeUp

						ReturnValue = "{0} - {1}"

						Select Case Entry.Kind

							Case AttendanceRecord2.SessionType.Lesson

								ReturnValue &= " (lesson)"

							Case AttendanceRecord2.SessionType.Exam

								ReturnValue &= " (exam)"

							Case AttendanceRecord2.SessionType.MakeUp

								ReturnValue &= " (lesson)"

							Case AttendanceRecord2.SessionType.Practice

								ReturnValue &= " (practice)"

						End Select

						ReturnValue = String.Format(ReturnValue, Entry.StartTime.ToShortTimeString, StudentName)

					Case AttendanceRecord2.SessionType.Transfer

						' A transfer whose Lane equals the subject's PrimaryKey is described
						' relative to this contact; otherwise the target group's name is shown
						' when present.
						If ThePerson.PrimaryKey = Entry.Lane Then

							ReturnValue &= " - transferred to this contact"

						ElseIf Entry.Group Is Nothing Then

							ReturnValue &= " - transferred"

						Else

							ReturnValue &= " - transferred to {0}"

							ReturnValue = String.Format(ReturnValue, Entry.Group.Name)

						End If

					Case AttendanceRecord2.SessionType.Excused

						Dim Description As String = ""

						If Not CType(Entry, IRecordBase)(Nothing) Is Nothing Then

							Description = ": " & CType(Entry, IRecordBase)(Nothing).Name

						End If

						ReturnValue = "{0} - {1} excused{2}"

						' Produces "time - name excused" followed by ": group" when the record
						' supplies one.
						ReturnValue = String.Format(ReturnValue, Entry.StartTime.ToShortTimeString, StudentName, Description)

				End Select

				ReturnValue &= vbCrLf

				' The loop ends after its first pass, so only the first entry is formatted.
				Exit For

			Next

			Return ReturnValue

		End If

	End Function

	''' <summary>
	''' Returns "" when Notes is empty or Subject is not a PageCache, and an error text when the
	''' subject's EntryList is empty; each note becomes a row of name, start time, code, description
	''' and group.
	''' </summary>
	Private Function ConvertTeilnehmerTableRegionToTeilnehmerTableText() As String

		If Me.Notes Is Nothing OrElse Me.Notes.Count <= 0 Then Return ""

		If Not TypeOf Me.Subject Is PageCache Then

			Return ""

		Else

			Dim ThePerson As PageCache = DirectCast(Me.Subject, PageCache)

			If ThePerson.EntryList Is Nothing OrElse ThePerson.EntryList.Count <= 0 Then Return "ERROR: therapy group not passed in."

			Dim ReturnValue As String = vbCrLf

			For Each NoteItem As IActivatable In Me.Notes

				Dim RowText As String = "|"

				Dim StudentName As String = ""

				If Not NoteItem.Student Is Nothing Then

					StudentName = NoteItem.Student.FirstName

				End If

				Dim GroupName As String = ""

				If Not NoteItem.Group Is Nothing Then

					GroupName = NoteItem.Group.Name

				End If

				Dim Description As String = ""

				If Not DirectCast(NoteItem, IRecordBase)(Nothing) Is Nothing Then

					Description = DirectCast(NoteItem, IRecordBase)(Nothing).Name

				End If

				RowText = RowText & " " & StudentName & " | " & NoteItem.StartTime.ToShortTimeString & " | " & NoteItem.Code & " | " & Description & " | " & GroupName & " |" & vbCrLf

				ReturnValue &= RowText

			Next

			ReturnValue &= vbCrLf

			Return ReturnValue

		End If

	End Function

	''' <summary>
	''' Unlike the table region, empty Reminders yields the error text rather than an empty string;
	''' the remaining checks and row layout match the table except that no code column is written.
	''' </summary>
	Private Function ConvertRemindersRegionToRemindersText() As String

		If Me.Reminders Is Nothing OrElse Me.Reminders.Count <= 0 Then Return "ERROR: therapy group not passed in."

		If Not TypeOf Me.Subject Is PageCache Then

			Return "ERROR: therapy group not passed in."

		Else

			Dim ThePerson As PageCache = DirectCast(Me.Subject, PageCache)

			If ThePerson.EntryList Is Nothing OrElse ThePerson.EntryList.Count <= 0 Then Return "ERROR: therapy group not passed in."

			Dim ReturnValue As String = vbCrLf

			For Each ReminderItem As BatchRecord In Me.Reminders

				Dim StudentName As String = ""

				If Not ReminderItem.Student Is Nothing Then

					StudentName = ReminderItem.Student.FirstName

				End If

				Dim GroupName As String = ""

				If Not ReminderItem.Group Is Nothing Then

					GroupName = ReminderItem.Group.Name

				End If

				Dim Description As String = ""

				If Not DirectCast(ReminderItem, IRecordBase)(Nothing) Is Nothing Then

					Description = DirectCast(ReminderItem, IRecordBase)(Nothing).Name

				End If

				Dim RowText As String = "|"

				RowText = RowText & " " & StudentName & " | " & ReminderItem.StartTime.ToShortTimeString & " | "
				RowText = RowText & " " & Description & " | " & GroupName & " | "
				RowText &= vbCrLf

				ReturnValue &= RowText

			Next

			ReturnValue &= vbCrLf

			Return ReturnValue

		End If

	End Function

	''' <summary>
	''' A non-blank StatusNote overrides only Declined and Missed; Missed with note "no show"
	''' returns "no show", while a whitespace note returns "Missed". None and unlisted values give
	''' "".
	''' </summary>
	Public Shared Function StatusLabel(ByVal Status As ResultStatusEnum, Optional ByVal StatusNote As String = "") As String

		Select Case Status

			Case ResultStatusEnum.Attended

				Return "Attended"

			Case ResultStatusEnum.Declined

				If String.IsNullOrWhiteSpace(StatusNote) Then

					Return "Declined"

				Else

					Return StatusNote

				End If

			Case ResultStatusEnum.Missed

				If String.IsNullOrWhiteSpace(StatusNote) Then

					Return "Missed"

				Else

					Return StatusNote

				End If

			Case ResultStatusEnum.Rescheduled

				Return "Rescheduled"

			Case ResultStatusEnum.None

				Return ""

			Case ResultStatusEnum.Cancelled

				Return "Cancelled"

			Case ResultStatusEnum.Confirmed

				Return "Confirmed"

			Case Else

				Return ""

		End Select

	End Function

	''' <summary>
	''' Rescheduled has no case of its own and falls through to black, as do None and Cancelled.
	''' </summary>
	Public Shared Function StatusColorOf(ByVal Status As ResultStatusEnum) As Color

		Select Case Status

			Case ResultStatusEnum.Attended

				Return Color.DarkBlue

			Case ResultStatusEnum.Missed, ResultStatusEnum.Declined

				Return Color.Red

			Case ResultStatusEnum.None

				Return Color.Black

			Case ResultStatusEnum.Cancelled

				Return Color.Black

			Case ResultStatusEnum.Confirmed

				Return Color.Green

			Case Else

				Return Color.Black

		End Select

	End Function

#End Region

End Class
