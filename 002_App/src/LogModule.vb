Imports System.IO

Public Module LogModule

    Public SharedEventLog As New EventLog
    ''' <summary>
    ''' Numbers LogMessage entries from 1 across all callers and is never reset while the process
    ''' runs.
    ''' </summary>
    Private _cnt As Int32 = 1

    ''' <summary>
    ''' Dispose event log, flush and close.
    ''' </summary>
    Public Sub CloseEventLog()
        SharedEventLog.Close()
        SharedEventLog.Dispose()
    End Sub


    Public Sub WriteDefaultEntry()
        My.Application.Log.WriteEntry(My.Resources.LOGGING)
    End Sub

    ''' <summary>
    ''' Event logging in a text file.
    ''' </summary>
    Public Sub LogMessage(ByVal logmessage As String, ByVal eventtype As TraceEventType)

        Dim timeSt As String
        Dim dateSt As String

        ' "HH" is a 24-hour clock, so 14:05 and 02:05 log differently.
        timeSt = Format(Now, "HH:mm")
        dateSt = Format(Today, "MMMM dd, yyyy")

        My.Application.Log.WriteEntry(CStr(_cnt) & ": " & dateSt & ": " & timeSt & ": " & logmessage, eventtype)
        _cnt += 1
    End Sub

    ''' <summary>
    ''' Event logging in a text file.
    ''' </summary>
    Public Sub LogMessage(ByVal logmessage As Exception)
        WriteDefaultEntry()
    End Sub

    ''' <summary>
    ''' Log error untuk ditampilkan ke user, lalu program ditutup
    ''' </summary>
    Public Sub ShowFatalErrorAndExit(ByVal [error] As Exception)
        ' End stops the process at once after the message box, so form closing handlers and
        ' pending Finally blocks do not run.
        Dim e As New ErrorLogger
        Dim errorLog As String = ""
        ' A null exception still produces an entry, with a generic message and an empty stack
        ' trace.
        If [error] IsNot Nothing Then
            e.WriteToFile([error].Message, [error].StackTrace, "JL", "")
        Else
            e.WriteToFile("Terjadi kesalahan.", "", "JL", "")
        End If
        errorLog = ErrorLogger.LogFilePath

        'Tampilkan ke user
        Dim r As MsgBoxResult = MsgBox("Terjadi kesalahan dan akan ditutup." & errorLog, MsgBoxStyle.Critical, "Program error")
        End
    End Sub

    ''' <summary>
    ''' Usually to display error to the user.
    ''' </summary>
    Public Sub ShowError(ByVal [error] As Exception, Optional ByVal Display As Boolean = False)
        Dim e As New ErrorLogger
        Dim errorLog As String = ""
        If [error] IsNot Nothing Then
            e.WriteToFile([error].Message, [error].StackTrace, "JL", "")
        Else
            e.WriteToFile("Terjadi kesalahan.", "", "JL", "")
        End If
        errorLog = ErrorLogger.LogFilePath

        If Display Then
            'Tampilkan ke user
            Dim r As MsgBoxResult = MsgBox("Terjadi kesalahan." & errorLog, MsgBoxStyle.Critical, "Program error")
        End If
    End Sub

    ''' <summary>
    ''' Writes errors to a log file and to the Windows event log.
    ''' </summary>
    <System.CLSCompliant(True)>
    Public Class ErrorLogger

        Public Shared LogFilePath As String = ""

        Public Sub WriteToFile(ByVal message As String, ByVal stacktrace As String, ByVal customSource As String, ByVal customEventlog As String)

            'prepare file log
            Dim dir As String = DirectoryLocator.WorkingDir()
            ' If the working folder check fails, nothing is written and LogFilePath keeps its
            ' previous value, which stays empty until one write succeeds.
            If Not SelectionChecker.DirectoryExists(dir, 1) Then
                'do not make a could not make directory thingy
                Exit Sub
            Else
                LogFilePath = dir & "\JasperLog.log"
            End If
            ' OpenOrCreate creates an empty file when none exists; it is closed again without
            ' writing.
            Dim stream As New FileStream(LogFilePath, FileMode.OpenOrCreate, FileAccess.ReadWrite)

            Dim w As New StreamWriter(stream)
            w.Close()
            stream.Close()

            Dim ss As New FileStream(LogFilePath, FileMode.Append, FileAccess.Write)
            Dim s As New StreamWriter(ss)

            s.Write("-->" & customSource & vbCrLf)
            s.Write("Event: " & customEventlog & vbCrLf)
            s.Write("Message: " & message & vbCrLf)
            s.Write("Stack trace:" & stacktrace & vbCrLf)
            s.Write("Date: " & DateTime.Now.ToString() & vbCrLf)
            ' VB strings have no backslash escapes, so this writes the literal characters \nst and
            ' a line break after every entry.
            s.Write("\nst" & vbCrLf)

            s.Close()
            ss.Close()

        End Sub

        ''' <summary>
        ''' Write to windows event log.
        ''' </summary>
        Public Function TryWriteEventLog(ByVal Message As String, Optional ByVal Source As String = "CompanyName", Optional ByVal Type As EventLogEntryType = EventLogEntryType.Information, Optional ByVal logName As String = "ProductName") As Boolean
            Dim MyEventLog As New EventLog()
            Try
                ' Checking or creating an event source can need administrative rights; any
                ' exception makes this return False instead of propagating.
                If Not EventLog.SourceExists(Source) Then
                    EventLog.CreateEventSource(Source, logName)
                End If
                MyEventLog.Source = Source
                MyEventLog.WriteEntry(Message, Type)
                Return True
            Catch Ex As Exception
                'Error Failed to write to event log.
                Return False
            Finally
                MyEventLog.Dispose()
            End Try
        End Function
    End Class
End Module
