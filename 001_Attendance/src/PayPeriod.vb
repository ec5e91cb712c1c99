' Holds one pay period, loads it from an OleDb data reader and writes it back with an insert,
' update or delete chosen from the flags inherited from KeyedItem. Generate gathers one day record
' for each date from StartDate to EndDate, builds Items from those days and creates the Statement.
' It then calls UpdatePaidTotal, which recalculates each Statement entry. CalculateTotals reads
' the values that recalculation left behind, so it should run after Generate or UpdatePaidTotal.
' Both total methods return early while Statement is Nothing, and both count a node only once even
' when several entries share it.
Imports System.Data.OleDb


Public Class PayPeriod
    Inherits KeyedItem(Of PayPeriod)

#Region " Class Member Declarations "
    ''' <summary>
    ''' Stays -1 until a row is loaded, SetId is called, or Save adopts a generated ID; PrimaryKey
    ''' returns it.
    ''' </summary>
    Private m_AccountID As Int32 = -1

    Public Property StartDate As Date
    Public Property EndDate As Date
    Public Property IsFinalized As Boolean = False
    Public Property PeriodNumber As Integer = 0
    Public Property Schedule As ScheduleEntry
    Public Property DayList As DocumentCollection = Nothing
    Public Property Items As NodeCollection = Nothing
    Public Property Statement As RecordCollection2 = Nothing
    Public Property PaidTotal As Decimal = 0D
    ''' <summary>
    ''' The default is 1 Or 2 Or 4 = 7, so FourthPayDay is off unless a stored value includes it.
    ''' </summary>
    Public Property Days As PayDayFlags = PayDayFlags.FirstPayDay Or PayDayFlags.SecondPayDay Or PayDayFlags.ThirdPayDay
    Public Property Totals As ConfigurationLoader.PayOptionSettings = Nothing
    Public Property ActiveCount As Integer = 0
    Public Property Taxes As Decimal = 0D
    Public Property InactiveCount As Integer = 0
    Public Property Deductions As Decimal = 0D
    Public Property TotalCount As Integer = 0
    Public Property Benefits As Decimal = 0D
    Public Property Earnings As Decimal = 0D
    Public Property TotalPay As Decimal = 0D
#End Region 'Class Member Declarations

#Region "Methods"
    Public Sub New()
        MyBase.New()

        ' A new object is both new and modified, so the first Save takes the insert branch.
        MyBase._isNew = True
        MyBase._isModified = True

    End Sub

    Public Sub New(ByVal dataReader As System.Data.IDataReader, Optional ByVal partialLoad As Boolean = False)
        MyBase.New()

        Call LoadFromDataReader(dataReader, partialLoad)

    End Sub

    ''' <summary>
    ''' Each column is copied only when its value already has the expected runtime type, so a DBNull
    ''' or differently typed value leaves that property at its default. If a read throws, the rest
    ''' of the fields keep their defaults and the new and modified flags are not cleared.
    ''' </summary>
    Private Sub LoadFromDataReader(ByVal dataReader As System.Data.IDataReader, ByVal partialLoad As Boolean)
        Dim liNewDays As Byte

        Try
            If TypeOf dataReader(EmbeddedStrings.ReadString(59815)) Is Int32 Then
                m_AccountID = CInt(dataReader(EmbeddedStrings.ReadString(59815)))
            End If
            If TypeOf dataReader(EmbeddedStrings.ReadString(27190)) Is Date Then
                Me.StartDate = CDate(dataReader(EmbeddedStrings.ReadString(27190)))
            End If
            If TypeOf dataReader(EmbeddedStrings.ReadString(27209)) Is Date Then
                Me.EndDate = CDate(dataReader(EmbeddedStrings.ReadString(27209)))
            End If
            If TypeOf dataReader(EmbeddedStrings.ReadString(6095)) Is Int32 Then
                Me.PeriodNumber = CInt(dataReader(EmbeddedStrings.ReadString(6095)))
            End If
            If TypeOf dataReader(EmbeddedStrings.ReadString(38951)) Is Boolean Then
                Me.IsFinalized = CBool(dataReader(EmbeddedStrings.ReadString(38951)))
            End If

            liNewDays = 0
            If TypeOf dataReader(EmbeddedStrings.ReadString(59824)) Is Byte Then

                liNewDays = CByte(dataReader(EmbeddedStrings.ReadString(59824)))

            End If

            ' A stored 0 or a missing Byte falls back to the default; a stored 5, for example,
            ' gives FirstPayDay Or ThirdPayDay.
            If liNewDays > 0 Then
                Me.Days = CType(liNewDays, PayDayFlags)
            Else
                'If no pay days have been stored, use the default
                Me.Days = PayDayFlags.FirstPayDay Or PayDayFlags.SecondPayDay Or PayDayFlags.ThirdPayDay

            End If

            'The object is completely loaded at this point
            MyBase._isNew = False
            MyBase._isModified = False
        Catch ex As Exception

        End Try
    End Sub

    Public Overrides Function ToString() As String
        ' The period is shown as its start date, formatted with an embedded format string.
        Return Me.StartDate.ToString(EmbeddedStrings.ReadString(9123))
    End Function

    ''' <summary>
    ''' Reuses day records already in rcDays and adds any it creates to that collection, so the
    ''' caller's rcDays can grow. DayList, by contrast, gets only this period's days.
    ''' </summary>
    Public Sub Generate(ByVal sConnectionstring As String, ByVal prSchedule As ScheduleEntry, ByVal rcDays As DocumentCollection, ByVal charges As ChargeLookup, ByVal rcItems As NodeCollection, ByVal pages As PageItemCollection, ByVal regions As PageCollection, ByVal menus As MenuCollection)

        Dim r As AttendanceRecord4

        If prSchedule Is Nothing Then Return

        Me.Schedule = prSchedule
        Dim DateStart As Date = Me.StartDate

        'Create a record for each day in the period
        Dim rcDaysTemp As New DocumentCollection

        ' The end date is included; a period from the 1st to the 14th makes 14 passes.
        While DateStart <= Me.EndDate

            r = Nothing
            Try
                r = rcDays.FindByDate(DateStart)

                If r Is Nothing Then
                    ' Only runs when rcDays has no record for the date; the new record is added to
                    ' rcDays so later periods can find it.
                    r = AttendanceRecord4.GetOrCreate(sConnectionstring, Me.PeriodNumber, DateStart, charges, pages, regions, rcItems, menus)
                    rcDays.AddUnique(r)
                End If
            Catch ex As Exception
                ' A failing day shows a message and the loop goes on. That day is left out of
                ' DayList only when no record was obtained.
                MsgBox(EmbeddedStrings.ReadString(59847), MsgBoxStyle.Critical, EmbeddedStrings.ReadString(57925))
            End Try
            If r IsNot Nothing Then rcDaysTemp.AddUnique(r)

            DateStart = DateStart.AddDays(1)

        End While

        Me.DayList = rcDaysTemp

        Me.Items = rcDaysTemp.BuildTree()

        ' Clears Schedule on every item, so IsApproved returns False after Generate until each
        ' item gets a schedule that is Included.
        For Each item As PhoneCallRecord In Me.Items
            item.Schedule = Nothing
        Next

        'Create the statement for this period
        Me.Statement = New RecordCollection2(sConnectionstring, Me.PrimaryKey)

        Me.Statement.LinkAccounts(rcItems)

        Me.Statement.AssignBranch(Me)

        Me.Statement.NotifyBranchChanged(Me)

        ' Must come after the statement is linked and assigned, because it recalculates every
        ' entry against Me.Schedule.
        Call UpdatePaidTotal()

    End Sub



    'Calculate earnings, taxes, deductions, benefits and total pay
    Public Function CalculateTotals() As Decimal
        If Me.Statement Is Nothing Then
            Return Decimal.Zero
        End If

        Dim tmpTotalAmount As Decimal = Decimal.Zero

        Me.ActiveCount = 0
        Me.InactiveCount = 0

        Me.Taxes = Decimal.Zero
        Me.Deductions = Decimal.Zero
        Me.Benefits = Decimal.Zero
        Me.Earnings = Decimal.Zero
        'Count each node only once, even when it appears in more than one group
        Dim rcNodesAdded As New NodeCollection
        For Each r As CallSchedule In Me.Statement
            If Not rcNodesAdded.Contains(r.Node) Then
                rcNodesAdded.AddUnique(r.Node)
                tmpTotalAmount += r.PeriodAmount
                Me.Earnings += r.Earned
                Me.ActiveCount += r.Active
                Me.InactiveCount += r.Inactive
                Me.Taxes += r.Tax
                Me.Deductions += r.Deduction
                Me.Benefits += r.Benefit

            End If
        Next

        ' TotalCount is always the sum of the two counts just gathered.
        Me.TotalCount = Me.ActiveCount + Me.InactiveCount

        Me.TotalPay = tmpTotalAmount

        Return tmpTotalAmount
    End Function
    ''' <summary>
    ''' With no Statement, PaidTotal keeps its previous value instead of being reset.
    ''' </summary>
    Public Sub UpdatePaidTotal()
        If Me.Statement Is Nothing Then
            Return
        End If
        Me.PaidTotal = Decimal.Zero
        Dim tmpTotalAmount As Decimal = Decimal.Zero
        Dim rcNodesPaid As New NodeCollection
        For Each r As CallSchedule In Me.Statement
            ' The period's schedule is pushed to each entry before recalculating. Every entry
            ' is visited, including repeats of a node, but each node's amount is added once.
            r.Schedule = Me.Schedule
            r.Calculate()
            ' An excluded entry does not claim its node, so a later Included entry for the same
            ' node can still be counted.
            If r.Included AndAlso Not rcNodesPaid.Contains(r.Node) Then
                rcNodesPaid.AddUnique(r.Node)
                tmpTotalAmount += r.PeriodAmount
            End If
        Next
        Me.PaidTotal = tmpTotalAmount
    End Sub

    Public Overrides ReadOnly Property PrimaryKey() As Integer
        Get
            Return m_AccountID
        End Get
    End Property

    ''' <summary>
    ''' Changing the key makes later updates and deletes target the row with that ID.
    ''' </summary>
    Public Sub SetId(ByVal id As Integer)
        m_AccountID = id
    End Sub

    Public ReadOnly Property IsApproved() As Boolean
        Get
            ' With no Items, as before Generate has run, the period counts as approved; an empty
            ' Items gives the same result.
            If Me.Items Is Nothing Then Return True

            For Each r As PhoneCallRecord In Me.Items
                If Not (r.Schedule IsNot Nothing AndAlso r.Schedule.Included) Then
                    Return False
                End If
            Next
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Save this Object
    ''' </summary>
    ''' <param name="sConnectionString"></param>
    ''' <remarks></remarks>
    Public Sub Save(ByVal sConnectionString As String)

        ' Nothing is written unless the object is new, modified or deleted.
        If Not MyBase._isModified And Not MyBase._isNew And Not MyBase._isDeleted Then Exit Sub

        'Create a connection object
        Dim cn As New OleDbConnection(sConnectionString)

        'Create the parameter objects
        Dim pPeriodNumber As New OleDbParameter(EmbeddedStrings.ReadString(6095), OleDbType.Integer)
        pPeriodNumber.Value = Me.PeriodNumber
        Dim pStartDate As New OleDbParameter(EmbeddedStrings.ReadString(27190), OleDbType.Date)
        pStartDate.Value = Me.StartDate
        Dim pEndDate As New OleDbParameter(EmbeddedStrings.ReadString(60039), OleDbType.Date)
        pEndDate.Value = Me.EndDate
        Dim pIsFinalized As New OleDbParameter(EmbeddedStrings.ReadString(38951), OleDbType.Boolean)
        pIsFinalized.Value = Me.IsFinalized
        Dim pDays As New OleDbParameter(EmbeddedStrings.ReadString(59824), OleDbType.UnsignedTinyInt)
        pDays.Value = Me.Days
        Dim pID As New OleDbParameter(EmbeddedStrings.ReadString(59815), OleDbType.Integer)
        pID.Value = Me.PrimaryKey

        Dim sql As String = ""

        Dim cmd As New OleDbCommand    'Create the command object

        Dim returnValue As Integer       'Holds the number of rows that were inserted/updated/deleted
        Dim newID As Integer           'Holds the auto generated ID
        Try
            'Open the connection
            cn.Open()
            ' Deletion wins over the other flags, and its SQL is built by appending the numeric
            ' ID.
            If MyBase._isDeleted Then
                sql = EmbeddedStrings.ReadString(60054) & m_AccountID
            ElseIf MyBase._isNew Then
                sql = EmbeddedStrings.ReadString(60141)

                ' OleDb parameters bind by position, so this order must match the placeholders in
                ' the embedded SQL; the insert omits the ID.
                cmd.Parameters.AddRange(New OleDbParameter() {pPeriodNumber, pStartDate, pEndDate, pIsFinalized, pDays})
            ElseIf MyBase._isModified Then
                sql = EmbeddedStrings.ReadString(60343)
                ' The ID goes last here because it belongs to the update's WHERE clause.
                cmd.Parameters.AddRange(New OleDbParameter() {pPeriodNumber, pStartDate, pEndDate, pIsFinalized, pDays, pID})
            End If


            cmd.CommandText = sql   'Assign the command string
            cmd.Connection = cn     'Asign the command to the connection object
            returnValue = cmd.ExecuteNonQuery()                '***Run the query
            ' The generated ID is read on the same open connection after every statement. It is
            ' adopted only when no positive key exists yet, so an update keeps its key.
            cmd.CommandText = EmbeddedStrings.ReadString(2395)      'Get the Autoincrement
            newID = CInt(cmd.ExecuteScalar())
            ' Success means exactly one affected row. Any other count throws, the catch below
            ' rewraps it with a prefix message, and the flags stay set so the next Save repeats
            ' the same statement.
            If returnValue = 1 Then
                If m_AccountID <= 0 Then
                    m_AccountID = newID
                End If
                MyBase._isModified = False
                MyBase._isNew = False
            Else
                'No Rows were modified
                Throw New Exception(EmbeddedStrings.ReadString(60549))
            End If
        Catch ex As Exception
            Throw New Exception(EmbeddedStrings.ReadString(60646) & ex.Message)
        Finally
            'CLose the connection
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Returns Nothing when no row matches. SingleRow means only the first row is read. Any failure
    ''' is replaced by a generic exception that drops the original message.
    ''' </summary>
    Public Shared Function FindByDate(ByVal sConnectionstring As String, ByVal dateStart As Date) As PayPeriod

        ' An empty connection string is rejected before any connection is made.
        If sConnectionstring.Length <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(2684))
        End If
        'Create a connection object
        Dim cn As New OleDbConnection(sConnectionstring)

        Dim ai As PayPeriod = Nothing
        Try
            'Open the connection
            cn.Open()

            'Create 1 Parameter object
            Dim DateFrom As New OleDbParameter(EmbeddedStrings.ReadString(60800), OleDbType.Date)
            DateFrom.Value = dateStart

            Dim sSql As String = EmbeddedStrings.ReadString(60823) 'Create the sql string

            Dim cmd As New OleDbCommand(sSql, cn) 'Create the command object
            'Add the parameters to the command
            cmd.Parameters.AddRange(New OleDbParameter() {DateFrom})

            Dim dr As OleDbDataReader = Nothing 'Create the datareader object

            'Execute the command and get the datareader
            dr = cmd.ExecuteReader(CommandBehavior.SingleRow)

            If dr.Read Then
                ai = New PayPeriod(dr, False)
            End If

        Catch ex As Exception
            Throw New Exception(EmbeddedStrings.ReadString(15206))

        Finally
            'CLose the connection
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try

        Return ai

    End Function
#End Region

    ''' <summary>
    ''' Backed by Byte; values run from 1 to 4.
    ''' </summary>
    Public Enum PayPeriodFrequencyEnum As Byte
        CalendarMonth = 1
        TwoWeeks = 2
        OnceWeek = 3
        Custom = 4
    End Enum

    ''' <summary>
    ''' Each value is a separate bit, so the flags combine with Or. All four together make 15, which
    ''' fits the UnsignedTinyInt column written by Save.
    ''' </summary>
    <Flags()>
    Public Enum PayDayFlags As Byte
        FirstPayDay = 1
        SecondPayDay = 2
        ThirdPayDay = 4
        FourthPayDay = 8
    End Enum
End Class
