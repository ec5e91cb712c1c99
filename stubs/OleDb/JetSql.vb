' Stands in for System.Data.OleDb (Jet) on SQLite: Jet SQL to SQLite, and values back as the CLR types Jet gives.
Namespace Global.System.Data.OleDb
    Friend Module JetSql
        Private ReadOnly Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

        Friend Function DateText(ByVal d As Date) As String
            Return d.ToString("yyyy-MM-dd HH:mm:ss", Inv)
        End Function

        ' Placeholders (? and @name) become @p0, @p1... in order; count gets their number.
        Friend Function Translate(ByVal sql As String, ByRef count As Integer) As String
            Dim sb As New Text.StringBuilder()
            Dim i, j, depth As Integer
            Dim limit As String = Nothing, lastWord As String = ""
            count = 0
            Do While i < sql.Length
                Dim ch As Char = sql(i)
                j = i + 1
                Select Case ch
                    Case "'"c, """"c, "["c
                        j = sql.IndexOf(If(ch = "["c, "]"c, ch), i + 1) + 1
                        If j = 0 Then j = sql.Length
                        sb.Append(sql, i, j - i)
                    Case "#"c
                        j = sql.IndexOf("#"c, i + 1) + 1
                        Dim d As Date
                        If j > 0 AndAlso Date.TryParse(sql.Substring(i + 1, j - i - 2), Inv, Globalization.DateTimeStyles.None, d) Then
                            sb.Append("'" & DateText(d) & "'")
                        Else
                            sb.Append(ch)
                            j = i + 1
                        End If
                    Case "&"c
                        sb.Append(" || ")
                    Case "?"c
                        sb.Append("@p" & count)
                        count += 1
                    Case "@"c
                        If String.Compare(sql, i, "@@IDENTITY", 0, 10, StringComparison.OrdinalIgnoreCase) = 0 Then
                            sb.Append("last_insert_rowid()")
                            j = i + 10
                        Else
                            Do While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c)
                                j += 1
                            Loop
                            sb.Append("@p" & count)
                            count += 1
                        End If
                    Case Else
                        If Char.IsLetter(ch) OrElse ch = "_"c Then
                            Do While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c)
                                j += 1
                            Loop
                            Dim word As String = sql.Substring(i, j - i).ToUpperInvariant()
                            Dim k As Integer = j
                            Do While k < sql.Length AndAlso Char.IsWhiteSpace(sql(k))
                                k += 1
                            Loop
                            Dim n As Integer = k
                            Do While n < sql.Length AndAlso Char.IsDigit(sql(n))
                                n += 1
                            Loop
                            If word = "TOP" AndAlso depth = 0 AndAlso (lastWord = "SELECT" OrElse lastWord = "DISTINCT") AndAlso n > k Then
                                limit = sql.Substring(k, n - k)
                                j = n
                            ElseIf word = "TRUE" OrElse word = "FALSE" Then
                                sb.Append(If(word = "TRUE", "1", "0"))
                            Else
                                sb.Append(sql, i, j - i)
                            End If
                            lastWord = word
                        Else
                            If ch = "("c Then depth += 1
                            If ch = ")"c Then depth -= 1
                            sb.Append(ch)
                        End If
                End Select
                i = j
            Loop
            Dim result As String = sb.ToString().TrimEnd()
            If limit IsNot Nothing Then result = result.TrimEnd(";"c) & " LIMIT " & limit
            Return result
        End Function

        Friend Function ToJet(ByVal r As Mono.Data.Sqlite.SqliteDataReader, ByVal i As Integer) As Object
            If r.IsDBNull(i) Then Return DBNull.Value
            Dim v As Object
            Try
                v = r.GetValue(i)
            Catch ex As FormatException
                v = r.GetString(i)
            End Try
            Dim t As String = r.GetDataTypeName(i).ToUpperInvariant()
            Try
                If t = "" Then
                    Dim d As Date
                    If TypeOf v Is Long AndAlso Math.Abs(CLng(v)) <= Integer.MaxValue Then Return CInt(v)
                    If TypeOf v Is String AndAlso Date.TryParseExact(CStr(v), "yyyy-MM-dd HH:mm:ss", Inv, Globalization.DateTimeStyles.None, d) Then Return d
                    Return v
                End If
                If t.Contains("CHAR") OrElse t.Contains("TEXT") OrElse t.Contains("MEMO") Then Return Convert.ToString(v, Inv)
                If t.Contains("SMALLINT") OrElse t.Contains("SHORT") Then Return Convert.ToInt16(v)
                If t.Contains("TINYINT") OrElse t.Contains("BYTE") Then Return Convert.ToByte(v)
                If t.Contains("BIT") OrElse t.Contains("BOOL") OrElse t.Contains("YESNO") Then Return Convert.ToBoolean(v)
                If t.Contains("INT") OrElse t.Contains("COUNTER") OrElse t.Contains("LONG") Then Return Convert.ToInt32(v)
                If t.Contains("DATE") OrElse t.Contains("TIME") Then Return Convert.ToDateTime(v)
                If t.Contains("SINGLE") OrElse t.Contains("REAL") Then Return Convert.ToSingle(v)
                If t.Contains("DOUBLE") OrElse t.Contains("FLOAT") Then Return Convert.ToDouble(v)
                If t.Contains("CURRENCY") OrElse t.Contains("MONEY") OrElse t.Contains("DEC") OrElse t.Contains("NUMERIC") Then Return Convert.ToDecimal(v)
            Catch ex As Exception
            End Try
            Return v
        End Function
    End Module
End Namespace
