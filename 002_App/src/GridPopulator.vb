' Fills a C1FlexGrid with one block of rows per non-null student in LanList.Students, and each
' block starts with a row holding the student's Id and Name. Each of the student's lessons, sorted
' by DayCode then StartTime, fills one row: the first lesson reuses the student's row and later
' lessons get new rows below it. A student with no lessons gets a single row whose lesson columns
' all show the same upper-cased "No <ClassName>" text, merged, centred and red. If SelCLan is
' found among the students, its row becomes the current row once filling ends.
Option Strict On
Imports C1.Win.C1FlexGrid
Module GridPopulator


    Public Sub PopulateGrid(FlxGrid As C1FlexGrid, LanList As AppSettings, Optional SelCLan As Student = Nothing)
        With FlxGrid

            ' Repainting stays off while rows are added and is switched back on only at the end of
            ' the sub.
            .Redraw = False
            ' Cutting the count to one removes every row left by an earlier call and keeps only
            ' the first row.
            .Rows.Count = 1

            Dim SelRow As Row = Nothing

            For Each oClan In LanList.Students
                If Not IsNothing(oClan) Then

                    Dim AdjRow As Row = .Rows.Add

                    ' Only a student's first row stores the student object, so the rows added for
                    ' later lessons have no UserData.
                    AdjRow.UserData = oClan
                    ' This compares references with Is, so only the same instance as SelCLan is
                    ' selected, not an equal copy.
                    If Not IsNothing(SelCLan) AndAlso SelCLan Is oClan Then SelRow = AdjRow

                    AdjRow(clnCLanI) = oClan.Id
                    AdjRow(clnCLanName) = oClan.Name

                    ' This counts the lessons written for the student. For example, with three
                    ' lessons the first reuses the row added above and the next two add two rows.
                    Dim totRecords As Integer = 1


                    Dim SubAcLg As StudentLessons = oClan.Lessons()
                    If IsNothing(SubAcLg) OrElse SubAcLg.Count = 0 Then

                        ' The identical text written below lets the adjacent cells merge into one
                        ' span, and GetMergedRange then returns that span for styling.
                        AdjRow.AllowMerging = True


                        'create special row
                        Dim SubAcLgString As String = "No " & oClan.ClassName
                        SubAcLgString = SubAcLgString.ToUpper

                        AdjRow(clnDataJoin) = SubAcLgString
                        AdjRow(clnbeghtime) = SubAcLgString
                        AdjRow(clnType) = SubAcLgString
                        AdjRow(clnstaffs) = SubAcLgString
                        AdjRow(clnstudents) = SubAcLgString
                        AdjRow(clnEndTime) = SubAcLgString
                        AdjRow(clnLastnames) = SubAcLgString

                        Dim rng As CellRange = .GetMergedRange(AdjRow.Index, .Cols(clnDataJoin).Index)

                        rng.StyleNew.TextAlign = TextAlignEnum.CenterCenter
                        rng.StyleDisplay.ForeColor = Color.Red
                    Else
                        Dim OrderedSubAcLgr = From r In SubAcLg Order By r.DayCode, r.StartTime

                        For Each SubAcEl In OrderedSubAcLgr
                            If Not IsNothing(SubAcEl) Then

                                ' The second and later lessons each get a new row, which has no Id
                                ' or Name.
                                If totRecords > 1 Then AdjRow = .Rows.Add

                                With SubAcEl
                                    AdjRow(clnDataJoin) = .Description

                                    AdjRow(clnbeghtime) = .StartTime.ToShortTimeString
                                    ' When a lesson has no teacher, the last-name cell stays
                                    ' empty.
                                    If Not IsNothing(.Teacher) Then
                                        AdjRow(clnLastnames) = DirectCast(.Teacher, Teacher).LastName
                                    End If
                                    ' The start and end dates depend on the student, and the "d"
                                    ' format writes them as short dates in the current culture.
                                    AdjRow(clnstaffs) = .StartDate(oClan).ToString("d")
                                    AdjRow(clnstudents) = .PaidTill.ToString("d")
                                    AdjRow(clnEndTime) = .EndDate(oClan).ToString("d")
                                    ' A lesson that is neither a ChildItem nor a ResultRecord
                                    ' leaves the type cell empty.
                                    If TypeOf CObj(SubAcEl) Is ChildItem Then
                                        AdjRow(clnType) = FourCalLanguage.ComputedM
                                    ElseIf TypeOf SubAcEl Is ResultRecord Then
                                        AdjRow(clnType) = FourCalLanguage.FixedM
                                    End If
                                    ' A Boolean column takes True or False directly, and any other
                                    ' column takes the matching text from FourCalLanguage.
                                    Dim locked As Boolean = FlxGrid.Cols(clnControl).DataType Is GetType(Boolean)
                                    If .IsLocked = True Then
                                        If locked Then
                                            AdjRow(clnControl) = True
                                        Else
                                            AdjRow(clnControl) = FourCalLanguage.LedM
                                        End If
                                    Else
                                        If locked Then
                                            AdjRow(clnControl) = False
                                        Else
                                            AdjRow(clnControl) = FourCalLanguage.NledM
                                        End If
                                    End If
                                    ' The comments column is optional, and a null comment is
                                    ' written as an empty string.
                                    If FlxGrid.Cols.Contains(clnComments) Then
                                        Dim comment As String = ""
                                        If Not IsNothing(SubAcEl.Comment) Then
                                            comment = SubAcEl.Comment
                                        End If
                                        AdjRow(clnComments) = comment
                                    End If
                                    Dim DayCode As String = ""
                                    ' Only DayCode values 1, 2 and 3 are mapped, so any other
                                    ' value leaves the day cell blank.
                                    Select Case CType(SubAcEl, ScheduleItem).DayCode
                                        Case 1 : DayCode = FourCalLanguage.sunM
                                        Case 2 : DayCode = FourCalLanguage.monM
                                        Case 3 : DayCode = FourCalLanguage.tueM
                                    End Select
                                    AdjRow(clnday) = DayCode
                                End With
                                totRecords += 1
                            End If
                        Next 'SuBAcEl


                    End If

                End If '<>nothing 
            Next

            ' If SelCLan was not found, the current row is not changed.
            If Not IsNothing(SelRow) Then
                .Row = SelRow.Index
            End If

            .Redraw = True

        End With ' .flx


    End Sub

End Module
