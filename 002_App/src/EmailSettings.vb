' Keeps the program's table of email types: it builds one disabled entry for each supported type,
' reads an XML file in the config folder to switch on the types that file names, and writes that
' file back from the enabled entries. LoadEmailEntries runs CreateDefaultEntries and then
' ApplyConfigFile, and only then puts the result into the shared EmailEntries list that
' SaveEmailConfig later walks. The XML names each type by its enum member name, so the enum,
' GetEmailTypeText and ParseEmailType must keep the same spellings for a saved type to load back.
' EmailEntry carries one type's paths and enabled state, and setting its EmailType also fills in
' its Folder and Description.
Option Explicit On
Module EmailSettings

    Private Const EmailConfigFileName As String = "EmailConfig.xml"
    ''' <summary>
    ''' Shared by the whole program and keyed by EmailTypeEnum. It starts empty until
    ''' LoadEmailEntries replaces it with a freshly built list, and SaveEmailConfig writes out
    ''' whatever list it holds at that moment.
    ''' </summary>
    Public EmailEntries As SortedList = New SortedList

    '==================================================================================================================================
    '   Each email type has a file_email template associated with it. When a new email type is created in code, it needs to be added 
    '   below for purposes of being translated to a string value, in addition to any code that triggers the generation
    '   of that email type.
    '==================================================================================================================================

    Public Enum EmailTypeEnum As Byte
        ''' <summary>
        ''' Values must fit a Byte, and 1 is not assigned. Unknown at 255 is what ParseEmailType
        ''' returns for text it does not recognise, so a new type given 255 could not be told apart
        ''' from Unknown.
        ''' </summary>
        GenericEmail = 0
        Family_RegularScheduleConfirmation = 2
        Family_DailyScheduleLessonReminder = 3
        Family_PaymentOverdue = 4
        Family_SchoolClosed = 5
        Family_Invoice = 6
        Family_LessonCancelled = 7
        Teacher_WeeklySchedule = 8
        Teacher_MonthlyLessonCheckList = 9
        Teacher_DailyScheduleChange = 10
        Staff_DailySchedule = 11
        Unknown = 255
    End Enum

    ''' <summary>
    ''' Uses EmailSettings.EmailTypeEnum enum to translate the enum to a string representation. Returns "" is the enum is not valid, or if Unknown is passed.
    ''' </summary>
    Public Function GetEmailTypeText(ByVal et As EmailSettings.EmailTypeEnum) As String

        ' Case Else covers Unknown and any Byte cast into the enum that has no member, so both
        ' give an empty string, which EmailEntry then uses as its Description. Each string equals
        ' its member name, and ParseEmailType maps the same strings back.
        Select Case et
            Case EmailTypeEnum.Family_DailyScheduleLessonReminder : Return "Family_DailyScheduleLessonReminder"
            Case EmailTypeEnum.Family_PaymentOverdue : Return "Family_PaymentOverdue"
            Case EmailTypeEnum.Family_Invoice : Return "Family_Invoice"
            Case EmailTypeEnum.Family_SchoolClosed : Return "Family_SchoolClosed"
            Case EmailTypeEnum.Family_RegularScheduleConfirmation : Return "Family_RegularScheduleConfirmation"
            Case EmailTypeEnum.Family_LessonCancelled : Return "Family_LessonCancelled"
            Case EmailTypeEnum.Teacher_WeeklySchedule : Return "Teacher_WeeklySchedule"
            Case EmailTypeEnum.Teacher_DailyScheduleChange : Return "Teacher_DailyScheduleChange"
            Case EmailTypeEnum.Teacher_MonthlyLessonCheckList : Return "Teacher_MonthlyLessonCheckList"
            Case EmailTypeEnum.Staff_DailySchedule : Return "Staff_DailySchedule"
            Case EmailTypeEnum.GenericEmail : Return "GenericEmail"
            Case Else : Return ""
        End Select

    End Function

    ''' <summary>
    ''' Reverse of GetEmailTypeText, used when reading the config XML. The text must equal a member
    ''' name, and anything else, including an empty string or Nothing, returns Unknown so callers
    ''' can skip it. For example, "Family_Invoice" gives 6, while "Family Invoice" gives 255.
    ''' </summary>
    Public Function ParseEmailType(ByVal str As String) As EmailSettings.EmailTypeEnum

        Select Case str
            Case "GenericEmail" : Return EmailSettings.EmailTypeEnum.GenericEmail
            Case "Family_RegularScheduleConfirmation" : Return EmailSettings.EmailTypeEnum.Family_RegularScheduleConfirmation
            Case "Family_DailyScheduleLessonReminder" : Return EmailSettings.EmailTypeEnum.Family_DailyScheduleLessonReminder
            Case "Family_Invoice" : Return EmailSettings.EmailTypeEnum.Family_Invoice
            Case "Family_LessonCancelled" : Return EmailSettings.EmailTypeEnum.Family_LessonCancelled
            Case "Family_PaymentOverdue" : Return EmailSettings.EmailTypeEnum.Family_PaymentOverdue
            Case "Family_SchoolClosed" : Return EmailSettings.EmailTypeEnum.Family_SchoolClosed
            Case "Teacher_MonthlyLessonCheckList" : Return EmailSettings.EmailTypeEnum.Teacher_MonthlyLessonCheckList
            Case "Teacher_WeeklySchedule" : Return EmailSettings.EmailTypeEnum.Teacher_WeeklySchedule
            Case "Teacher_DailyScheduleChange" : Return EmailSettings.EmailTypeEnum.Teacher_DailyScheduleChange
            Case "Staff_DailySchedule" : Return EmailSettings.EmailTypeEnum.Staff_DailySchedule
            Case Else : Return EmailTypeEnum.Unknown
        End Select

    End Function

    Public Sub LoadEmailEntries()

        ' Builds into a local list and assigns EmailEntries only after the config is applied, so
        ' other code keeps seeing the previous list until the new one is complete. Each call
        ' starts again from all-disabled defaults rather than adding to earlier state.
        Dim sl As SortedList = CreateDefaultEntries()
        ApplyConfigFile(sl)
        EmailEntries = sl

    End Sub

    ''' <summary>
    ''' When called, generates all applicable emails enum types in the system, adds them to a dictionary (sorted list), and 
    ''' returns that dictionary to the caller. 
    ''' </summary>
    Public Function CreateDefaultEntries() As System.Collections.SortedList

        ' Adds nine entries, each disabled and keyed by its enum value, so the SortedList orders
        ' them by number (2 through 11), not by the order of the blocks below. GenericEmail and
        ' Family_LessonCancelled get no entry, so ApplyConfigFile and SaveEmailConfig never touch
        ' them. SortedList.Add throws on a duplicate key, so a copied block whose key is left
        ' unchanged fails at load time.
        Dim et As EmailTypeEnum
        Dim ecfg As EmailEntry
        Dim sl As SortedList = New SortedList
        Dim dirPath As String = AppHost.Application2.Info.DirectoryPath + LibDev.DirName_ConfigFiles

        'Family_RegularScheduleConfirmation
        ecfg = New EmailEntry
        et = EmailTypeEnum.Family_RegularScheduleConfirmation
        ecfg.IsEnabled = False
        ' The EmailType setter also fills in Folder and Description for the entry.
        ecfg.EmailType = et
        ' TypeName is the enum member name, which SaveEmailConfig writes to the XML and
        ' ParseEmailType must recognise on reload.
        ecfg.TypeName = et.ToString
        ' SourcePath is built under the application directory, and OutputPath is the "_html" file
        ' in DirectoryLocator's config folder that CopyEmailTemplate creates from it.
        ecfg.SourcePath = GetEmailFilePath(et, False)
        ecfg.OutputPath = GetEmailFilePath(et, True)
        sl.Add(EmailTypeEnum.Family_RegularScheduleConfirmation, ecfg)

        'Family_DailyScheduleLessonReminder
        ecfg = New EmailEntry
        et = EmailTypeEnum.Family_DailyScheduleLessonReminder
        ecfg.IsEnabled = False
        ecfg.EmailType = et
        ecfg.TypeName = et.ToString
        ecfg.SourcePath = GetEmailFilePath(et, False)
        ecfg.OutputPath = GetEmailFilePath(et, True)
        sl.Add(EmailTypeEnum.Family_DailyScheduleLessonReminder, ecfg)

        'Family_Invoice
        ecfg = New EmailEntry
        et = EmailTypeEnum.Family_Invoice
        ecfg.IsEnabled = False
        ecfg.EmailType = et
        ecfg.TypeName = et.ToString
        ecfg.SourcePath = GetEmailFilePath(et, False)
        ecfg.OutputPath = GetEmailFilePath(et, True)
        sl.Add(EmailTypeEnum.Family_Invoice, ecfg)

        'Family_PaymentOverdue
        ecfg = New EmailEntry
        et = EmailTypeEnum.Family_PaymentOverdue
        ecfg.IsEnabled = False
        ecfg.EmailType = et
        ecfg.TypeName = et.ToString
        ecfg.SourcePath = GetEmailFilePath(et, False)
        ecfg.OutputPath = GetEmailFilePath(et, True)
        sl.Add(EmailTypeEnum.Family_PaymentOverdue, ecfg)

        'Teacher_DailyScheduleChange
        ecfg = New EmailEntry
        et = EmailTypeEnum.Teacher_DailyScheduleChange
        ecfg.IsEnabled = False
        ecfg.EmailType = et
        ecfg.TypeName = et.ToString
        ecfg.SourcePath = GetEmailFilePath(et, False)
        ecfg.OutputPath = GetEmailFilePath(et, True)
        sl.Add(EmailTypeEnum.Teacher_DailyScheduleChange, ecfg)

        'Family_SchoolClosed
        ecfg = New EmailEntry
        et = EmailTypeEnum.Family_SchoolClosed
        ecfg.IsEnabled = False
        ecfg.EmailType = et
        ecfg.TypeName = et.ToString
        ecfg.SourcePath = GetEmailFilePath(et, False)
        ecfg.OutputPath = GetEmailFilePath(et, True)
        sl.Add(EmailTypeEnum.Family_SchoolClosed, ecfg)

        'Teacher_WeeklySchedule
        ecfg = New EmailEntry
        et = EmailTypeEnum.Teacher_WeeklySchedule
        ecfg.IsEnabled = False
        ecfg.EmailType = et
        ecfg.TypeName = et.ToString
        ecfg.SourcePath = GetEmailFilePath(et, False)
        ecfg.OutputPath = GetEmailFilePath(et, True)
        sl.Add(EmailTypeEnum.Teacher_WeeklySchedule, ecfg)

        'Staff_DailySchedule
        ecfg = New EmailEntry
        et = EmailTypeEnum.Staff_DailySchedule
        ecfg.IsEnabled = False
        ecfg.EmailType = et
        ecfg.TypeName = et.ToString
        ecfg.SourcePath = GetEmailFilePath(et, False)
        ecfg.OutputPath = GetEmailFilePath(et, True)
        sl.Add(EmailTypeEnum.Staff_DailySchedule, ecfg)

        'Teacher_MonthlyLessonCheckList
        ecfg = New EmailEntry
        et = EmailTypeEnum.Teacher_MonthlyLessonCheckList
        ecfg.IsEnabled = False
        ecfg.EmailType = et
        ecfg.TypeName = et.ToString
        ecfg.SourcePath = GetEmailFilePath(et, False)
        ecfg.OutputPath = GetEmailFilePath(et, True)
        sl.Add(EmailTypeEnum.Teacher_MonthlyLessonCheckList, ecfg)
        Return sl

    End Function

    Public Function GetEmailFilePath(ByVal et As EmailTypeEnum, _
                                     ByVal WebFormat As Boolean) As String

        ' The base folder is the application directory plus the config-files folder name. It is
        ' replaced by DirectoryLocator's config path when WebFormat is True.
        Dim dirPath As String = AppHost.Application2.Info.DirectoryPath + LibDev.DirName_ConfigFiles
        Dim filePath As String = "", fileName As String = ""

        ' fileName starts empty, so the "_html" suffix is the only part that varies. WebFormat
        ' False gives dirPath + "\Email_.rpt", and True gives the config path +
        ' "\Email__html.rpt".
        If WebFormat = True Then
            fileName = fileName + "_html"
            dirPath = DirectoryLocator.GetConfigFilesPath()
        End If

        ' The path is built the same way for all nine listed types, so the type only decides
        ' between that path and an empty string. GenericEmail, Family_LessonCancelled and Unknown
        ' match no case and return "".
        Select Case et

            Case EmailTypeEnum.Family_DailyScheduleLessonReminder : filePath = dirPath + "\Email_" + fileName + ".rpt"
            Case EmailTypeEnum.Family_PaymentOverdue : filePath = dirPath + "\Email_" + fileName + ".rpt"
            Case EmailTypeEnum.Family_Invoice : filePath = dirPath + "\Email_" + fileName + ".rpt"
            Case EmailTypeEnum.Family_SchoolClosed : filePath = dirPath + "\Email_" + fileName + ".rpt"
            Case EmailTypeEnum.Family_RegularScheduleConfirmation : filePath = dirPath + "\Email_" + fileName + ".rpt"
            Case EmailTypeEnum.Teacher_WeeklySchedule : filePath = dirPath + "\Email_" + fileName + ".rpt"
            Case EmailTypeEnum.Teacher_DailyScheduleChange : filePath = dirPath + "\Email_" + fileName + ".rpt"
            Case EmailTypeEnum.Teacher_MonthlyLessonCheckList : filePath = dirPath + "\Email_" + fileName + ".rpt"
            Case EmailTypeEnum.Staff_DailySchedule : filePath = dirPath + "\Email_" + fileName + ".rpt"

        End Select

        Return filePath

    End Function

    Private Function GetEmailConfigXMLFileName() As String

        Dim fn As String = DirectoryLocator.GetConfigFilesPath()
        ' Returns an empty name when there is no config folder, and callers treat that empty
        ' string as having no file.
        If Not InputValidator.IsValidString(fn, 1) Then Return ""
        Dim s As String = fn + "\" + "EmailConfig.xml"
        ' Creates an empty Emails file when none exists, so a first run leaves a file with no
        ' entries, and ApplyConfigFile then enables nothing.
        If Not System.IO.File.Exists(s) Then CreateEmptyConfig(s)
        Return s

    End Function

    Public Sub CreateEmptyConfig(ByVal fileName As String)

        Dim doc As XElement = New XElement("Emails")
        ' Uses the same root name SaveEmailConfig writes. XElement.Save replaces any file already
        ' at that path.
        doc.Save(fileName)

    End Sub

    Public Sub ApplyConfigFile(ByVal SortedList As SortedList)

        ' Only entries already in the list can be enabled, so a missing or empty list makes the
        ' file irrelevant.
        If SortedList Is Nothing OrElse SortedList.Count <= 0 Then Exit Sub
        Dim overrideXmlFile As String = GetEmailConfigXMLFileName()
        ' The name lookup may itself create an empty file, so in practice this exit is taken when
        ' an empty name came back.
        If Not System.IO.File.Exists(overrideXmlFile) Then Exit Sub
        ' XElement.Load throws on malformed XML, and nothing here catches it. The exception
        ' reaches LoadEmailEntries' caller, and EmailEntries keeps its previous list.
        Dim xdoc As XElement = XElement.Load(GetEmailConfigXMLFileName)
        If xdoc Is Nothing Then Exit Sub
        Dim emailType As EmailTypeEnum, e As EmailEntry

        ' Walks only the direct Email children of the root, the shape BuildXmlEntry produces. The
        ' nested Email holds the type name, and ReportName_Custom is not read back.
        For Each el As XElement In xdoc.Elements("Email")

            'Use "Email" to locate the email type enum name
            emailType = ParseEmailType(el.Descendants(XName.Get("Email", "")).Value.ToString)
            ' Unrecognised or misspelt names become Unknown and are skipped rather than failing
            ' the load.
            If emailType = EmailTypeEnum.Unknown Then Continue For

            ' Parsed types with no default entry, such as GenericEmail, have nothing to enable.
            If SortedList.ContainsKey(emailType) = True Then

                e = TryCast(SortedList(emailType), EmailEntry)
                If e Is Nothing Then Continue For
                ' Appearing in the file is the only condition for being enabled, and the paths set
                ' by CreateDefaultEntries are kept. A type listed twice just enables the same
                ' entry again.
                e.IsEnabled = True

            End If

        Next

    End Sub

    Public Function BuildXmlEntry(ByVal name As String, ByVal outputPath As String) As XElement

        ' Produces an outer Email element holding an inner Email element with the name and a
        ' ReportName_Custom element with the path. For Family_Invoice, the inner text is
        ' "Family_Invoice". The outer and inner elements share a name, which is why
        ' ApplyConfigFile looks for an Email descendant inside each Email child.
        Dim doc As XElement = New XElement("Email")
        Dim el As XElement
        el = New XElement("Email")
        el.Add(name)
        doc.Add(el)
        el = New XElement("ReportName_Custom")
        el.Add(outputPath)
        doc.Add(el)
        Return doc

    End Function

    Public Sub SaveEmailConfig()

        If EmailEntries Is Nothing Then Exit Sub
        Dim saveFile As String = GetEmailConfigXMLFileName()

        If Not InputValidator.IsValidString(saveFile, 1) Then Exit Sub
        Try
            ' Delete errors are swallowed, and doc.Save below writes the whole file again
            ' regardless.
            If System.IO.File.Exists(saveFile) Then System.IO.File.Delete(saveFile)
        Catch ex As Exception

        End Try

        Dim doc As XElement = New XElement("Emails"), el As XElement
        Dim entry As System.Collections.DictionaryEntry
        Dim e As Object, c As EmailSettings.EmailEntry
        Dim sl As System.Collections.IDictionaryEnumerator = EmailEntries.GetEnumerator()

        ' The SortedList is enumerated in key order, so the XML lists types by enum value, and
        ' each value is an EmailEntry because only CreateDefaultEntries fills the list.
        While sl.MoveNext()

            e = sl.Current
            entry = CType(e, System.Collections.DictionaryEntry)
            c = CType(entry.Value, EmailSettings.EmailEntry)
            ' Only enabled entries are written, and ApplyConfigFile treats exactly these as
            ' enabled, so a disabled type is recorded by its absence.
            If c.IsEnabled = False Then Continue While
            ' An enabled entry whose OutputPath fails the validator is also left out, so it comes
            ' back disabled on the next load.
            If Not InputValidator.IsValidString(c.OutputPath, 4) Then Continue While
            el = BuildXmlEntry(c.TypeName, c.OutputPath)
            doc.Add(el)

        End While

        ' If no entry qualifies, the saved file is an empty Emails root, the same as
        ' CreateEmptyConfig writes.
        doc.Save(saveFile)

    End Sub

    Public Sub CopyEmailTemplate(ByVal entry As EmailSettings.EmailEntry)

        If entry Is Nothing Then Exit Sub
        ' An existing output file is left as it is, and no message is shown.
        If System.IO.File.Exists(entry.OutputPath) Then Exit Sub
        Dim rptFileFullPath As String = entry.SourcePath
        ' A missing source template ends the copy with a message box rather than an exception.
        If Not System.IO.File.Exists(rptFileFullPath) Then MsgBox("Template does not exist.", MsgBoxStyle.Critical, LibDev.Title_AppName) : Exit Sub
        Dim origFileInfo As System.IO.FileInfo = New System.IO.FileInfo(entry.SourcePath)
        Dim c As String = DirectoryLocator.GetConfigFilesPath()
        ' The config folder is checked only for a usable name. File.Copy below still fails if the
        ' destination folder is missing, and that case lands in the Catch.
        If Not InputValidator.IsValidString(c, 1) Then MsgBox("Path does not exist.", MsgBoxStyle.Critical, LibDev.Title_AppName) : Exit Sub
        Dim dest As String = entry.OutputPath
        Try
            ' File.Copy is called without the overwrite flag. Any IO or permission error is shown
            ' to the user and not rethrown.
            System.IO.File.Copy(rptFileFullPath, dest)
        Catch ex As Exception
            MsgBox("Failed to copy template to """ + dest + """", MsgBoxStyle.Critical, LibDev.Title_AppName)
        End Try

    End Sub

    ''' <summary>
    ''' Holds one email type's template paths and enabled state. ToString returns Description, which
    ''' the EmailType setter fills, so an entry displays as its type name.
    ''' </summary>
    Public Class EmailEntry

        Private _emailType As EmailSettings.EmailTypeEnum

        Public Property TypeName As String
        Public Property OutputPath As String
        ''' <summary>
        ''' Defaults to False, and within this module only ApplyConfigFile sets it to True.
        ''' </summary>
        Public Property IsEnabled As Boolean = False
        Public Property SourcePath As String
        Public Property Folder As ContactReport.ItemDetails
        Public Property Description As String = ""

        Public Overrides Function ToString() As String
            Return Description
        End Function

        Public Property EmailType As EmailSettings.EmailTypeEnum
            Get
                Return _emailType
            End Get
            Set(ByVal value As EmailSettings.EmailTypeEnum)
                ' Setting the type also derives Folder and Description, overwriting any values
                ' assigned before, so assign EmailType first when changing either afterwards.
                _emailType = value
                Select Case _emailType
                    ' Types with no matching ContactReport folder, Unknown and undefined values
                    ' all map to None.
                    Case EmailTypeEnum.Family_DailyScheduleLessonReminder : Folder = ContactReport.ItemDetails.LessonReminder
                    Case EmailTypeEnum.Family_Invoice : Folder = ContactReport.ItemDetails.Invoice
                    Case EmailTypeEnum.Family_LessonCancelled : Folder = ContactReport.ItemDetails.None
                    Case EmailTypeEnum.Family_PaymentOverdue : Folder = ContactReport.ItemDetails.None
                    Case EmailTypeEnum.Family_RegularScheduleConfirmation : Folder = ContactReport.ItemDetails.RegularSchedule
                    Case EmailTypeEnum.Family_SchoolClosed : Folder = ContactReport.ItemDetails.SchoolClosed
                    Case EmailTypeEnum.GenericEmail : Folder = ContactReport.ItemDetails.None
                    Case EmailTypeEnum.Teacher_MonthlyLessonCheckList : Folder = ContactReport.ItemDetails.LessonCheckList
                    Case EmailTypeEnum.Teacher_WeeklySchedule : Folder = ContactReport.ItemDetails.WeeklySchedule
                    Case EmailTypeEnum.Teacher_DailyScheduleChange : Folder = ContactReport.ItemDetails.ScheduleChange
                    Case EmailTypeEnum.Staff_DailySchedule : Folder = ContactReport.ItemDetails.StaffSchedule
                    Case EmailTypeEnum.Unknown : Folder = ContactReport.ItemDetails.None
                    Case Else : Folder = ContactReport.ItemDetails.None
                End Select
                ' For Unknown or an undefined value this sets Description to "", so ToString
                ' returns an empty string.
                Description = GetEmailTypeText(_emailType)
            End Set
        End Property

    End Class

End Module
