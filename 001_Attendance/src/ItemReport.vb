''' <summary>
''' Turns the parent source's phone call records into a DataTable for a list report, with one
''' numbered row per record. BuildTable sorts the records by Reference, then Prefix, and sends each
''' one to one of two Create_Row overloads. Records with a Schedule take their contact fields from
''' the schedule's own Record, plus its original, new, modified and offered counts and totals.
''' Records without a Schedule use their own contact fields and zeros instead. Create_DataTable and
''' both overloads address columns by the same EmbeddedStrings keys, so a column added or renamed
''' must change in all three. Apart from ResetState, the lifecycle overrides do nothing or return
''' Nothing.
''' </summary>
Public Class ItemReport
    Inherits ReportSourceBase

    Public Sub New()
        Category = Platform.ReportSettings.Standard
        ' Title, set below, is read from the same key, so TitleCode and Title hold the same text.
        TitleCode = EmbeddedStrings.ReadString(76295)
        Kind = Platform.Attributes.List
        BaseFlags = Platform.ReportFlags.Print Or Platform.ReportFlags.Export Or Platform.ReportFlags.Preview Or Platform.ReportFlags.Search Or Platform.ReportFlags.Sort Or Platform.ReportFlags.Filter Or Platform.ReportFlags.Refresh
        Title = EmbeddedStrings.ReadString(76295)
        ' ExtraFlags repeats BaseFlags without Preview.
        ExtraFlags = Platform.ReportFlags.Print Or Platform.ReportFlags.Export Or Platform.ReportFlags.Search Or Platform.ReportFlags.Sort Or Platform.ReportFlags.Filter Or Platform.ReportFlags.Refresh
        ViewFlags = Platform.ReportOptions.ShowHeader Or Platform.ReportOptions.ShowFooter Or Platform.ReportOptions.ShowGrid Or Platform.ReportOptions.ShowTotals
    End Sub

    Public Overrides Sub ResetState()
        ' BuildTable neither reads nor writes _Cached_Data, so clearing it does not change what
        ' the next BuildTable call produces.
        _Cached_Data = Nothing
    End Sub

    Public Overrides Sub Begin()

    End Sub

    Friend Overrides Function GetState() As Object
        Return Nothing

    End Function

    Public Overrides Sub Finish()

    End Sub

    Public Overrides Sub Flush()

    End Sub

    Public Overrides Function FormatOptions(ByVal Contact As IContact) As String
        Return Nothing

    End Function
    ''' <summary>
    ''' Returns Nothing when there is no parent source or it has no item collection. An empty
    ''' collection gives a table with columns but no rows.
    ''' </summary>
    Public Function BuildTable() As DataTable
        'Create a table for storing data
        Dim DTbl As DataTable = Create_DataTable()

        'Check we have in the parent source document and details
        If _Parent_Source Is Nothing OrElse _Parent_Source.Items Is Nothing Then Return Nothing

        ' Rows are numbered from 1 in Reference/Prefix order, and the counter only advances after
        ' a row is actually added, so the numbering has no gaps.
        Dim LineNumber As Integer = 1
        'Loop through all the records we want to export (ordered)
        For Each fd As PhoneCallRecord In (From SD In _Parent_Source.Items Order By SD.Reference, SD.Prefix)
            ' A record whose Schedule has no Record gets Nothing back from the schedule overload
            ' and is skipped entirely; it does not fall back to the record's own fields.
            If fd.Schedule IsNot Nothing Then
                Dim DRow As DataRow = Create_Row(DTbl, fd.Schedule, LineNumber)
                ' For example, if the second of three sorted records is skipped here, the other
                ' two rows are numbered 1 and 2.
                If DRow Is Nothing Then Continue For
                'Add the row to the table 
                DTbl.Rows.Add(DRow)
                'Increment our line number
                LineNumber += 1
            Else
                Dim DRow As DataRow = Create_Row(DTbl, fd, LineNumber)
                If DRow Is Nothing Then Continue For
                'Add the row to the table 
                DTbl.Rows.Add(DRow)
                'Increment our line number
                LineNumber += 1
            End If
        Next

        Return DTbl
    End Function

    ''' <summary>
    ''' Builds 17 columns: an Int32 line number, seven strings for contact details, then count/total
    ''' pairs typed Int32/Decimal, two Decimal columns and a string comment column. Create_Row fills
    ''' them by the same keys.
    ''' </summary>
    Private Function Create_DataTable() As System.Data.DataTable
        Dim dTbl As New DataTable
        dTbl.TableName = EmbeddedStrings.ReadString(75937)
        Dim col As System.Data.DataColumn
        col = dTbl.Columns.Add(EmbeddedStrings.ReadString(75966), GetType(System.Int32))
        col = dTbl.Columns.Add(EmbeddedStrings.ReadString(11488), GetType(System.String))
        dTbl.Columns.Add(EmbeddedStrings.ReadString(11499), GetType(System.String))
        col = dTbl.Columns.Add(EmbeddedStrings.ReadString(11561), GetType(System.String))
        dTbl.Columns.Add(EmbeddedStrings.ReadString(11578), GetType(System.String))
        col = dTbl.Columns.Add(EmbeddedStrings.ReadString(11595), GetType(System.String))
        col = dTbl.Columns.Add(EmbeddedStrings.ReadString(11604), GetType(System.String))
        col = dTbl.Columns.Add(EmbeddedStrings.ReadString(11621), GetType(System.String))
        col = dTbl.Columns.Add(EmbeddedStrings.ReadString(75991), GetType(System.Int32))
        col = dTbl.Columns.Add(EmbeddedStrings.ReadString(76028), GetType(System.Decimal))
        col = dTbl.Columns.Add(EmbeddedStrings.ReadString(76067), GetType(System.Int32))
        dTbl.Columns.Add(EmbeddedStrings.ReadString(76100), GetType(System.Decimal))
        dTbl.Columns.Add(EmbeddedStrings.ReadString(76135), GetType(System.Int32))
        col = dTbl.Columns.Add(EmbeddedStrings.ReadString(76158), GetType(System.Decimal))
        dTbl.Columns.Add(EmbeddedStrings.ReadString(76189), GetType(System.Decimal))
        dTbl.Columns.Add(EmbeddedStrings.ReadString(76236), GetType(System.Decimal))
        col = dTbl.Columns.Add(EmbeddedStrings.ReadString(76261), GetType(System.String))


        Return dTbl
    End Function


    Private Function Create_Row(ByVal Tbl As System.Data.DataTable, ByVal fd As CallSchedule, ByVal LineNumber As Integer) As System.Data.DataRow
        ' Needs the table, the schedule and the schedule's Record. Without any of them no row is
        ' made and the caller skips it.
        If fd Is Nothing OrElse Tbl Is Nothing OrElse fd.Record Is Nothing Then Return Nothing

        Dim row As DataRow = Tbl.NewRow()
        row(EmbeddedStrings.ReadString(75966)) = LineNumber
        row(EmbeddedStrings.ReadString(11488)) = fd.Record.Reference
        row(EmbeddedStrings.ReadString(11499)) = fd.Record.Prefix
        row(EmbeddedStrings.ReadString(11561)) = fd.Record.Name
        row(EmbeddedStrings.ReadString(11578)) = fd.Record.Title
        row(EmbeddedStrings.ReadString(11595)) = fd.Record.Company
        ' The address is prefixed with a fixed embedded string only when it has at least one
        ' character. Otherwise the column is an empty string, not null.
        Dim addressText As String = ""
        If TextSearch.HasMinimumLength(fd.Record.Address, 1) Then
            addressText = String.Concat(EmbeddedStrings.ReadString(5130), fd.Record.Address)
        End If
        row(EmbeddedStrings.ReadString(11604)) = addressText
        row(EmbeddedStrings.ReadString(11621)) = fd.Record.Postcode
        ' The counts and totals come from the schedule itself, while the contact fields above come
        ' from its Record.
        row(EmbeddedStrings.ReadString(75991)) = fd.OriginalCount
        row(EmbeddedStrings.ReadString(76028)) = fd.OriginalTotal
        row(EmbeddedStrings.ReadString(76067)) = fd.NewCount
        row(EmbeddedStrings.ReadString(76100)) = fd.NewTotal

        row(EmbeddedStrings.ReadString(76135)) = fd.ModifiedCount
        row(EmbeddedStrings.ReadString(76158)) = fd.ModifiedTotal
        row(EmbeddedStrings.ReadString(76189)) = fd.Offered
        row(EmbeddedStrings.ReadString(76236)) = fd.OfferedTotal
        ' The comment column gets the embedded text only when the schedule reports no comment, and
        ' an empty string otherwise.
        If fd.HasComment = False Then
            row(EmbeddedStrings.ReadString(76261)) = EmbeddedStrings.ReadString(76292)

        Else
            row(EmbeddedStrings.ReadString(76261)) = ""
        End If

        Return row
    End Function

    Private Function Create_Row(ByVal Tbl As System.Data.DataTable, ByVal dtl As PhoneCallRecord, ByVal LineNumber As Integer) As System.Data.DataRow
        ' A record without a schedule only needs the table and itself to be present.
        If Tbl Is Nothing OrElse dtl Is Nothing Then Return Nothing

        Dim row As DataRow = Tbl.NewRow()
        row(EmbeddedStrings.ReadString(75966)) = LineNumber
        row(EmbeddedStrings.ReadString(11488)) = dtl.Reference
        row(EmbeddedStrings.ReadString(11499)) = dtl.Prefix
        row(EmbeddedStrings.ReadString(11561)) = dtl.Name
        row(EmbeddedStrings.ReadString(11578)) = dtl.Title
        row(EmbeddedStrings.ReadString(11595)) = dtl.Company
        Dim addressText As String = ""
        If TextSearch.HasMinimumLength(dtl.Address, 1) Then
            addressText = String.Concat(EmbeddedStrings.ReadString(5130), dtl.Address)
        End If
        row(EmbeddedStrings.ReadString(11604)) = addressText
        row(EmbeddedStrings.ReadString(11621)) = dtl.Postcode
        ' Unscheduled records have no figures, so every count and total is zero. The integer
        ' literal is converted to each column's Int32 or Decimal type on assignment.
        row(EmbeddedStrings.ReadString(75991)) = 0
        row(EmbeddedStrings.ReadString(76028)) = 0
        row(EmbeddedStrings.ReadString(76067)) = 0
        row(EmbeddedStrings.ReadString(76100)) = 0
        row(EmbeddedStrings.ReadString(76135)) = 0
        row(EmbeddedStrings.ReadString(76158)) = 0
        row(EmbeddedStrings.ReadString(76189)) = 0
        row(EmbeddedStrings.ReadString(76236)) = 0
        ' This is the same text the schedule overload writes when HasComment is False.
        row(EmbeddedStrings.ReadString(76261)) = EmbeddedStrings.ReadString(76292)
        Return row
    End Function

    Protected Overrides Sub OnPrepare()

    End Sub

    ''' <summary>
    ''' Returns the Title that the constructor sets.
    ''' </summary>
    Public Overrides Function GetTitle() As String
        Return Title
    End Function

    Protected Overrides Sub Unload()

    End Sub

    Public Overrides Sub SetFilter(ByVal Filter As String)

    End Sub

    Public Overrides Function MatchFilter(ByVal Filter As String) As Boolean

    End Function
End Class
