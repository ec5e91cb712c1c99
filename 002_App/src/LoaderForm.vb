' Shows a progress form while a BackgroundWorker runs
' DatabaseLocation.InitializeDataBaseConnection off the UI thread. On load the form registers
' itself in _activeForm, highlights the target path in LocationBox when one is set, then starts
' the worker. ProgressChanged events from DatabaseLocation become percentages sent through the
' worker to the progress bar. When the worker finishes, the form closes, and _loadSucceeded,
' _hasFailed and _lastError carry the outcome.
Imports System.ComponentModel
Public Class LoaderForm

    Friend Shared _activeForm As LoaderForm
    Friend _hasFailed As Boolean = False
    Friend _secondaryText As String
    Friend _selectedText As String
    Friend _lastError As System.Exception

    Friend WithEvents DatabaseLocation As AppStartup
    ''' <summary>
    ''' Denominator for progress: 11 reported steps give CInt(11 / 22 * 100) = 50 percent.
    ''' </summary>
    Friend _totalSteps As Integer = 22

    ''' <summary>
    ''' Shared, so the result can still be read after the form closes.
    ''' </summary>
    Friend Shared _loadSucceeded As Boolean = False

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Worker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Worker.DoWork
        'with many strings of work what can be done here is a for lop which loops though each work string count 
        'instead of having method calls for each work string

        Try

            If DatabaseLocation.InitializeDataBaseConnection AndAlso Not Worker.CancellationPending Then
                _loadSucceeded = True
            End If

        Catch ex As Exception
            ' The exception is caught here, so RunWorkerCompleted sees no error; callers must read
            ' _hasFailed and _lastError instead.
            LogMessage("ERROR: " & ex.Message, TraceEventType.Error)
            Worker.CancelAsync()
            _lastError = ex
            _hasFailed = True
        End Try

    End Sub
    Private Sub Worker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Worker.ProgressChanged
        ProgressIndicator.Value = e.ProgressPercentage
    End Sub
    Private Sub Worker_RunWorkerCompleted(ByVal sender As Object, _
  ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
  Handles Worker.RunWorkerCompleted
        ' Runs after success, failure or cancellation alike.
        Me.Close()

    End Sub

    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelButton.Click
        ' DoWork checks CancellationPending only after initialization, so initialization keeps running
        ' after the form closes.
        Worker.CancelAsync()
        ' A cancelled load reads as unsuccessful, since DoWork sets this only when no cancellation
        ' is pending.
        _loadSucceeded = False

        Me.Close()
    End Sub
    Friend Sub HandleStep(ByVal NumberOfFilesCopied As Integer)
    End Sub
    Private Sub UpdateProgressBarValue(ByVal NumberOfFilesCopied As Integer) Handles DatabaseLocation.ProgressChanged
        ' Division is floating point, so 7 steps give 31.8, which CInt rounds to 32.
        Worker.ReportProgress(CInt((NumberOfFilesCopied / _totalSteps) * 100))

    End Sub
    Private Sub RunBackgroundWorkerThread()
        Try
            ' DatabaseLocation must be assigned before Load, or no work starts.
            If Not DatabaseLocation Is Nothing Then
                Worker.RunWorkerAsync()
            End If
        Catch ex As Exception
            LogMessage("ERROR: " & ex.Message, TraceEventType.Error)
            Worker.CancelAsync()
            Throw ex
        End Try
    End Sub
    Private Sub LoaderForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Clears the shared reference so it never points at a closed form.
        _activeForm = Nothing
    End Sub
    Private Sub LoaderForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _activeForm = Me
        Dim focusThis = Me.ContentPanel.Focus

        If _selectedText IsNot Nothing AndAlso _selectedText.Length > 0 Then
            Me.LocationBox.Text = "Backing up database to  " & _selectedText & "....."
            Me.LocationBox.SelectionAlignment = HorizontalAlignment.Center
            ' The selection starts right after the fixed prefix, so only the path turns bold and
            ' blue.
            Me.LocationBox.SelectionStart = "Backing up database to  ".Length
            Me.LocationBox.SelectionLength = _selectedText.Length
            Me.LocationBox.SelectionFont = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
            Me.LocationBox.SelectionColor = System.Drawing.Color.Blue
        End If

        RunBackgroundWorkerThread()

    End Sub
End Class
