''' <summary>
''' Shows a splash form with the program version and licensee details, and closes it after a timer
''' or on any key press or click. On load, a 3000 ms timer starts when IsInitialized is True. A
''' serial number is then validated through a TrackedWebClient, and the client is kept in
''' SerialNumValidator only if validation succeeds. LoadVersion_On_SplashScreen reads that field to
''' fill the licensee labels, so LoadLicenseeInfo must run first. CloseForm marshals itself onto the
''' UI thread, so any thread can call it.
''' </summary>
Public Class LicenseSplashForm

    Friend IsInitialized As Boolean = True
    Private nDBMajorVersion, nDBMinorVersion As Integer
    Private SerialNumValidator As TrackedWebClient
    Private bIsClosing As Boolean

    Public Sub CloseForm()

        ' When called off the UI thread, Invoke re-runs CloseForm on the thread that owns the
        ' form.
        If Me.InvokeRequired Then
            Me.Invoke(New CloseHandler(AddressOf CloseForm))
            Return
        End If

        Me.Close()

    End Sub

    Private Sub SplashScreen_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    Private Sub SplashScreen_KeyDown(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        CloseForm()

    End Sub

    ''' <summary>
    ''' The form, its panels, labels and logo all route clicks here, so a click anywhere closes the
    ''' splash.
    ''' </summary>
    Private Sub SplashScreen_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseClick, LabelVersion.MouseClick, LogoBox.MouseClick, SchoolNameLabel.MouseClick, ExpiryLabel.MouseClick, LicenseeNameLabel.MouseClick, EmailLabel.MouseClick, CompanyNameLabel.MouseClick, MainPanel.MouseClick, LicenseeInfoPanel.MouseClick, LicenseStatusLabel.MouseClick
        CloseForm()

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As System.EventArgs) Handles CloseTimer.Tick
        ' Stopping and disposing the timer before closing stops it from ticking again.
        CloseTimer.Stop()
        CloseTimer.Dispose()
        CloseForm()

    End Sub

    Private Sub LoadAndDraw_Logo()
    End Sub

    Private Sub LoadLicenseeInfo()
        SerialNumValidator = New TrackedWebClient("a-CvI4y679cNVozklVQP2gChmyJc6MEBPy2krAflO77tqMo4Cr")
        SerialNumValidator.Edition2 = Endpoint.ULTIMA

        ' A failed check leaves the field Nothing, which makes LoadVersion_On_SplashScreen skip
        ' the licensee details.
        If Not SerialNumValidator.ValidateSerialNum Then
            SerialNumValidator = Nothing
        End If
    End Sub

    Private Sub LoadVersion_On_SplashScreen()
        Try
            Dim vi As FileVersionInfo = FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location)
            LabelVersion.Text = String.Format(LabelVersion.Text, vi.FileMajorPart.ToString, vi.FileMinorPart.ToString, vi.FileBuildPart.ToString, vi.FilePrivatePart.ToString)

        Catch ex As Exception
            LabelVersion.Text = "Error: Cannot Find Version Info."
        End Try

        LabelVersion.Text = LabelVersion.Text & " / " & My.Application.Info.Copyright

        If SerialNumValidator Is Nothing Then
            Exit Sub
        End If
        Dim Licensee As Hashtable = SerialNumValidator.GetSettings("A76c52h2Av3FX3h3652oL454")
        Dim licName, licEmail, licSchoolName, licPhone, licOrg As String
        Dim licExpiry As Date
        licName = LoadSerialNumberInfo(Licensee.Item("I7756Z5231A6H1C7A7260512qgFs"))
        licOrg = LoadSerialNumberInfo(Licensee.Item("V81F77451W60052443z2896g5O226"))
        licEmail = LoadSerialNumberInfo(Licensee.Item("Z54Z5mq26A337456p7C667A9I7T5-3s"))
        licSchoolName = LoadSerialNumberInfo(Licensee.Item("jzR82I4H8366572469l#5Z6G9?11Qdr!"))
        licPhone = LoadSerialNumberInfo(Licensee.Item("8okl780B9l634X00991A647075vR"))

        LicenseeNameLabel.Text = licName
        CompanyNameLabel.Text = licOrg
        SchoolNameLabel.Text = licSchoolName
        EmailLabel.Text = licEmail

        ' A year past 2100 counts as no expiry, so the label is hidden.
        If SerialNumValidator.ExpiresOn.Year > 2100 Then
            ExpiryLabel.Visible = False
        Else
            ExpiryLabel.Text = SerialNumValidator.ExpiresOn.ToString("dd MMM yyyy")
            ExpiryLabel.Visible = True
        End If
        licExpiry = SerialNumValidator.ExpiresOn
        ' This sets the text again with an "Expires: " prefix, while the visibility chosen above
        ' is kept.
        ExpiryLabel.Text = "Expires: " & SerialNumValidator.ExpiresOn.ToString("dd MMM yyyy")
        LicenseStatusLabel.Text = GlobalLicenseChecker(SerialNumValidator)

    End Sub

    Private Sub SplashScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' When IsInitialized is False, no timer starts, and only a key press or click closes the
        ' form.
        If IsInitialized Then
            CloseTimer.Interval = 3000
            CloseTimer.Enabled = True
            CloseTimer.Start()
        End If

        LoadAndDraw_Logo()

        LoadLicenseeInfo()

        LoadVersion_On_SplashScreen()
    End Sub

    Public Delegate Sub CloseHandler()
End Class
