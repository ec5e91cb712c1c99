Imports App
Imports Attendance

' The accounting windows of the main window's Accounting page, opened as their openers in MainForm2 open them.
Public Class AccountingWindowsTests
    Private Shared Function OpenFile() As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".jsp")
        DatabaseSchema.CreateDatabase(path)
        Assert.Equal("", AppUtilities.ImportFile(path))
        AppContext.Codes = New Dispatcher With {.IsLoaded = True, .ItemCount = 1, .StartDate = #9/1/2026#, .EndDate = #6/30/2027#}
        Return AppContext.AppDatabase.Connection
    End Function

    Private Shared Function Probe(opener As String) As String
        Dim errs As New List(Of String)
        Dim h As Threading.ThreadExceptionEventHandler = Sub(s, e) errs.Add(e.Exception.ToString())
        AddHandler Application.ThreadException, h
        Using m As New MainForm2
            Try
                OpenFile()
                GetType(MainForm2).GetField("_isInitialized", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(m, False)
                m.Show()
                AppContext.CurrentUser3 = Permissions.Create("Teacher", "", AppContext.AppDatabase.FilePath, False)
                GetType(MainForm2).GetMethod(opener, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, Nothing)
                Application.DoEvents()
                For Each f In m.MdiChildren
                    errs.Add("child " & f.GetType().Name & " " & f.IsHandleCreated)
                    f.CreateControl()
                    errs.Add("created " & f.IsHandleCreated)
                    f.Refresh()
                    Application.DoEvents()
                    f.Close()
                    Application.DoEvents()
                Next
            Catch ex As Exception
                errs.Add(ex.ToString())
            Finally
                Dispatcher.RemoveDataChangedHandler(AddressOf m.RefreshAllViews)
                DataFile.RemoveRecentFilesHandler(AddressOf m.RefreshAndInvalidate)
                RemoveHandler Application.ThreadException, h
                AppUtilities.ResetCurrentFile()
            End Try
        End Using
        Return String.Join(vbLf & "=====" & vbLf, errs)
    End Function

    <Fact>
    Public Sub ProbeAll()
        Dim out As New Text.StringBuilder
        For Each p In {"OpenInvoiceEntry", "OpenProductList", "OpenOrderEntry", "OpenCategoryList", "OpenSupplierList", "OpenStockLevels"}
            out.AppendLine("##### " & p)
            out.AppendLine(Probe(p))
        Next
        IO.File.WriteAllText("/tmp/acct/probe.txt", out.ToString())
    End Sub
End Class
