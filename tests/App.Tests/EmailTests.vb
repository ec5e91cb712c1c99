Imports System.Diagnostics

' E-mail distribution: opened by itself it lists the file's families; each family's message goes to the server the open file's mail settings name.
Public Class EmailTests
    ' Opened from the tool bar (no recipients handed in), the window lists the families of the file's students.
    <Fact>
    Public Sub OpenedByItselfTheWindowListsTheFilesFamilies()
        StudentWindowsTests.Loaded("Tom Lee", "Mia Lee", "Ann Cho")
        App.AppContext.Codes = New App.Dispatcher With {.Id = 1, .IsLoaded = True, .ItemCount = 1}
        Try
            Using f As New App.EmailDistributionForm
                f.Show()
                Dim families = f.DataGrid.Rows.Cast(Of C1.Win.C1FlexGrid.Row).Select(Function(r) TryCast(r.UserData, App.MailItem)).Where(Function(m) m IsNot Nothing).Select(Function(m) m.Group).ToList()
                Assert.Equal(2, families.Distinct().Count())
                Assert.All(families, Sub(g) Assert.IsType(Of Attendance.Account)(g))
                Assert.Equal(2, f.Pages.Count)
            End Using
        Finally
            App.AppContext.Codes = Nothing
            App.AppUtilities.ResetCurrentFile()
        End Try
    End Sub

    ' Two families' messages both reach the server: each send starts after the previous one has completed.
    <Fact>
    Public Sub EachFamilysMessageGoesToTheServerTheMailSettingsName()
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port = DirectCast(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim received As New Text.StringBuilder
        Dim server = New Process With {.StartInfo = New ProcessStartInfo("/usr/bin/python3", "-u -m aiosmtpd -n -l 127.0.0.1:" & port) With {.UseShellExecute = False, .RedirectStandardOutput = True}}
        AddHandler server.OutputDataReceived, Sub(s, e)
                                                   SyncLock received
                                                       received.AppendLine(e.Data)
                                                   End SyncLock
                                               End Sub
        server.Start()
        server.BeginOutputReadLine()
        Try
            Assert.Equal("", App.AppUtilities.ImportFile(DataLayerTests.NewDatabase().Split(""""c)(1)))
            With App.AppContext.Configuration.MailSettings
                .SmtpServer.Value = "127.0.0.1" : .Port.Value = port : .IsApproved.Value = False
                .UserName.Value = "office" : .Password.Value = "secret" : .EmailAddress.Value = "office@school.test"
            End With
            Dim items = {"lee", "cho"}.Select(Function(n) New App.MailItem With {.Group = New Attendance.Account With {.Name = n, .Email = n & "@family.test"}}).ToList()
            Using f As New App.EmailDistributionForm
                f.OriginalPages = New Attendance.ItemCollection From {items(0), items(1)}
                f.Show()
                f.SubjectTextBox.Text = "Recital on Sunday"
                Dim until = Now.AddSeconds(10)
                Do
                    Try
                        Using c As New Net.Sockets.TcpClient("127.0.0.1", port)
                        End Using
                        Exit Do
                    Catch ex As Net.Sockets.SocketException
                        Threading.Thread.Sleep(100)
                    End Try
                Loop While Now < until
                f.PrimaryButton.PerformClick()
                until = Now.AddSeconds(20)
                While Now < until AndAlso items.Any(Function(i) i.Status = App.MailItem.SendStage.Pending OrElse i.Status = App.MailItem.SendStage.Sending)
                    Application.DoEvents()
                End While
            End Using
            Assert.All(items, Sub(i) Assert.Equal(App.MailItem.SendStage.Sent, i.Status))
            Threading.Thread.Sleep(500)
            SyncLock received
                Assert.Contains("lee@family.test", received.ToString())
                Assert.Contains("cho@family.test", received.ToString())
                Assert.Contains("Recital on Sunday", received.ToString())
            End SyncLock
        Finally
            App.AppUtilities.ResetCurrentFile()
            server.Kill()
        End Try
    End Sub

    ' The text written in the editor, with no template ticked, is every message's body.
    <Fact>
    Public Sub TheEditorTextIsTheBodyWithoutATemplate()
        Try
            Assert.Equal("", App.AppUtilities.ImportFile(DataLayerTests.NewDatabase().Split(""""c)(1)))
            Dim item As New App.MailItem With {.Group = New Attendance.Account With {.Name = "lee", .Email = "lee@family.test"}}
            Using boxes As New MessageBoxes, f As New App.EmailDistributionForm
                f.OriginalPages = New Attendance.ItemCollection From {item}
                f.Show()
                f.SslCheckBox.Checked = False
                f.SubjectTextBox.Text = "Recital"
                f.ContentEditor.Text = "Bring your music"
                f.PrimaryButton.PerformClick()
            End Using
            Assert.Contains("Bring your music", item.BodyTemplate)
        Finally
            App.AppUtilities.ResetCurrentFile()
        End Try
    End Sub
End Class
