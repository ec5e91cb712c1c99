' Holds PayPeriod rows read through OleDb and answers questions about them: which period contains
' a date, which PhoneCallRecord items the periods hold, and, through shared functions, the dates
' of the next period and which periods overlap or sit apart from a given one. The
' connection-string constructor fills the collection at once through LoadData, latest start date
' first. ApplyFilter later writes back only the periods that changed. The shared functions work on
' the collection passed to them and don't use instance state.
Imports System.Data.OleDb

Public Class PayPeriodCollection
    Inherits JasperDataLayer.BaseCollection(Of PayPeriod)

    Public Property IsLoaded As Boolean = True
    Public Property IsApproved As Boolean

    '' ''Constructors

    Public Sub New()

    End Sub

    ''' <summary>
    ''' A MaxRecordCount of zero or less, including the default -1, loads every row. A positive
    ''' value keeps only that many periods with the latest start dates.
    ''' </summary>
    Public Sub New(ByVal ConnectionString As String, Optional ByVal MaxRecordCount As Integer = -1)
        MyBase.New()
        LoadData(ConnectionString, MaxRecordCount)
    End Sub

    Public Sub ApplyFilter(ByVal ConnectionString As String)
        For Each period As PayPeriod In Me
            ' Unchanged periods are skipped, so only new, edited or deleted rows reach Save.
            If period.IsModified OrElse period.IsNew OrElse period.IsMarkedDeleted Then
                period.Save(ConnectionString)
            End If
        Next
    End Sub

    Public Function GetAllPayGroups() As NodeCollection
        Dim rval As New NodeCollection()

        For Each period As PayPeriod In Me
            ' A period whose Items is Nothing adds nothing to the result.
            If period.Items Is Nothing Then
            Else
                For Each callRecord As PhoneCallRecord In period.Items
                    ' The Contains check means a record held by several periods appears once in
                    ' the result.
                    If Not rval.Contains(callRecord) Then
                        rval.AddUnique(callRecord)
                    End If
                Next
            End If
        Next

        Return rval
    End Function

    Public Function FindPeriodForDate(ByVal targetDate As Date) As PayPeriod

        For Each period As PayPeriod In Me


            ' Both ends are inclusive and the dates are compared with any time of day they carry.
            ' The first match in collection order wins.
            If (period.StartDate <= targetDate) And (period.EndDate >= targetDate) Then
                Return period
            End If

        Next

        Return Nothing 'found

    End Function

    Public Shared Function CreateNextPeriod(ByVal screenPayPeriodDates As PayPeriodCollection, ByVal scheduleEntry As ScheduleEntry, ByVal PayFrequency As PayPeriod.PayPeriodFrequencyEnum) As PayPeriod
        Dim rval As PayPeriod = Nothing
        Dim nsd As Date
        Dim ned As Date

        If screenPayPeriodDates IsNot Nothing Then
            ' The period with the latest StartDate becomes the base, whatever order the collection
            ' is in.
            Dim screenPP = From pp In screenPayPeriodDates Order By pp.StartDate
            rval = screenPP.LastOrDefault
        End If

        If rval Is Nothing Then
            ' With no earlier period, the new one starts on scheduleEntry.StartDate, or on the
            ' first of that month. If PayFrequency matches no Case, both dates keep the default
            ' Date value.
            Select Case PayFrequency
                Case PayPeriod.PayPeriodFrequencyEnum.CalendarMonth
                    nsd = DateHelpers.GetFirstDayOfMonth(scheduleEntry.StartDate)
                    ned = DateHelpers.GetLastDayOfMonth(nsd)
                Case PayPeriod.PayPeriodFrequencyEnum.TwoWeeks
                    nsd = scheduleEntry.StartDate
                    ned = nsd.AddDays(13)
                Case PayPeriod.PayPeriodFrequencyEnum.OnceWeek
                    nsd = scheduleEntry.StartDate
                    ned = nsd.AddDays(6)
                Case PayPeriod.PayPeriodFrequencyEnum.Custom
                    nsd = scheduleEntry.StartDate
                    ned = nsd.AddDays(20)
            End Select
        Else
            Dim lastDate As Date
            Select Case PayFrequency
                Case PayPeriod.PayPeriodFrequencyEnum.CalendarMonth
                    ' A monthly period always becomes the next whole calendar month. For example,
                    ' a last period starting Mar 10 gives Mar 1, then Apr 1 to Apr 30.
                    lastDate = DateHelpers.GetFirstDayOfMonth(rval.StartDate)
                    nsd = lastDate.AddMonths(1)
                    ned = DateHelpers.GetLastDayOfMonth(nsd)
                Case PayPeriod.PayPeriodFrequencyEnum.TwoWeeks
                    lastDate = rval.EndDate
                    ' Period lengths count both ends. A two-week period ending Jan 14 is followed
                    ' by Jan 15 to Jan 28. Weekly periods span 7 days and Custom periods span 21.
                    nsd = lastDate.AddDays(1)
                    ned = nsd.AddDays(13)
                Case PayPeriod.PayPeriodFrequencyEnum.OnceWeek
                    lastDate = rval.EndDate
                    nsd = lastDate.AddDays(1)
                    ned = nsd.AddDays(6)
                Case PayPeriod.PayPeriodFrequencyEnum.Custom
                    lastDate = rval.EndDate
                    nsd = lastDate.AddDays(1)
                    ned = nsd.AddDays(20)
            End Select
        End If

        ' The new period is never finalized and takes its PeriodNumber from
        ' scheduleEntry.PrimaryKey, not from the prior period. scheduleEntry is read here on every
        ' path, so it must be supplied.
        Return New PayPeriod With {.IsFinalized = False, .StartDate = nsd, .EndDate = ned, .PeriodNumber = scheduleEntry.PrimaryKey}
    End Function

    Public Shared Function FindFirstOverlappingPeriod(ByVal sourcepaperiods As PayPeriodCollection, ByVal targetPayPeriod As PayPeriod) As PayPeriod

        If targetPayPeriod Is Nothing Then
            Throw New Exception("TargetPayPeriod not supplied.")
        End If

        If sourcepaperiods Is Nothing Then
            Throw New Exception("SourcePayPeriods not supplied.")
        End If

        ' Both ends are inclusive, so periods sharing a single day count as overlapping. A
        ' period with the target's PrimaryKey is never matched, and the earliest-starting overlap is
        ' returned.
        Dim match = From pp In sourcepaperiods Order By pp.StartDate Where (pp.StartDate <= targetPayPeriod.EndDate) And (pp.EndDate >= targetPayPeriod.StartDate) And (pp.PrimaryKey <> targetPayPeriod.PrimaryKey)

        ' Gives Nothing when no other period overlaps the target.
        Return match.FirstOrDefault

    End Function

    Public Shared Function FindAdjacentPeriod(ByVal sourcepaperiods As PayPeriodCollection, ByVal TargetPayPeriod As PayPeriod) As PayPeriod

        If TargetPayPeriod Is Nothing Then
            Throw New Exception("TargetPayPeriod not supplied.")
        End If

        If sourcepaperiods Is Nothing Then
            Throw New Exception("SourcePayPeriods not supplied.")
        End If

        ' With no periods, or only the target itself, there is no neighbour to report.
        If sourcepaperiods.Count = 0 OrElse (sourcepaperiods.Count = 1 And sourcepaperiods(0).PrimaryKey = TargetPayPeriod.PrimaryKey) Then
            Return Nothing
        End If

        ' Takes the latest-starting period that ends before the target begins.
        Dim priorMatches = From pp In sourcepaperiods Where pp.EndDate < TargetPayPeriod.StartDate Select pp Order By pp.StartDate
        Dim priorPeriod As PayPeriod = priorMatches.LastOrDefault

        Dim priorGap As Long = 0
        If priorPeriod IsNot Nothing Then
            priorGap = DateDiff(DateInterval.Day, priorPeriod.EndDate, TargetPayPeriod.StartDate)
        End If

        ' A gap of 0 also covers the case with no prior period, so the method returns Nothing then
        ' without looking at later periods.
        If priorGap = 0 Then
            Return Nothing
        ElseIf priorGap > 1 Then
            Return priorPeriod
        Else
            Dim nextMatches = From pp In sourcepaperiods Where pp.StartDate > TargetPayPeriod.EndDate Select pp Order By pp.StartDate
            Dim nextPeriod As PayPeriod = nextMatches.FirstOrDefault

            Dim nextGap As Long = 0
            If nextPeriod IsNot Nothing Then
                nextGap = DateDiff(DateInterval.Day, TargetPayPeriod.EndDate, nextPeriod.StartDate)
            End If

            If nextGap = 0 Then
                Return Nothing
            ElseIf nextGap > 1 Then
                Return nextPeriod
            Else
                Return Nothing
            End If
        End If

    End Function

    Private Sub LoadData(ByVal ConnectionString As String, Optional ByVal MaxRecordCount As Integer = -1)

        ' An empty string is rejected before any connection is attempted.
        If ConnectionString.Length <= 0 Then
            Throw New Exception("Invalid Connection String.")
        End If

        Dim cnSQL As New System.Data.OleDb.OleDbConnection(ConnectionString)


        Try

            cnSQL.Open()
            Dim cmdSQL As OleDbCommand

            Dim LimitSQL As String = ""

            Dim StrSQL As String = "Select "

            ' With MaxRecordCount 10 the query becomes "Select TOP 10 * From PayPeriod  Order By
            ' StartDate Desc".
            If MaxRecordCount > 0 Then
                LimitSQL = "TOP " & MaxRecordCount
            End If

            StrSQL = StrSQL & LimitSQL & " * From PayPeriod  Order By StartDate Desc"

            cmdSQL = New OleDbCommand(StrSQL, cnSQL)

            Dim dr As System.Data.OleDb.OleDbDataReader = Nothing

            dr = cmdSQL.ExecuteReader

            While dr.Read
                Dim pp As New PayPeriod(dr, False)
                Me.AddUnique(pp)
            End While

        Catch ex As Exception

            ' Any failure in opening, querying or reading is rethrown with only the original
            ' message kept.
            Throw New Exception("Problem in PayPeriod.Load(): " & ex.Message)

        Finally

            ' The connection is closed on both success and failure.
            If cnSQL.State = System.Data.ConnectionState.Open Then

                cnSQL.Close()

            End If

        End Try

    End Sub


End Class
