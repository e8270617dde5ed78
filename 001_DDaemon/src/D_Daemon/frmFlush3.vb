' Shows a non-activating notice that slides up into the bottom-right corner of the primary screen
' and counts down to an automatic close. Closing with OK, by button or when the countdown ends,
' asks the inactive monitor to close its monitoring process, while Cancel just closes.
Namespace D_Daemon
Public Class frmFlush3

    Private CloseTimeOut As Integer
    Public Sub New()
        InitializeComponent()
    End Sub
    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property
    Private Sub frmFlush3_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only an OK result stops the process, and any exception from that call is swallowed so
        ' the form still closes.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            Try
                AppState.GetInactiveMonitor().CloseMonitoringProcess()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub frmFlush3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Counts down from the progress bar's maximum; each 1000 ms tick subtracts one.
        CloseTimeOut = ProgressBar1.Maximum
        ' Reparenting the labels makes them draw on top of the picture box, with positions
        ' relative to it.
        Label1.Parent = PictureBox1
        Label2.Parent = PictureBox1
        btnOk.Text = "Закрыть (x" & CStr(CloseTimeOut) & ")"
        TimerClose.Start()

    End Sub

    Private Sub TimerClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerClose.Tick
        CloseTimeOut -= 1
        ' With a maximum of 10, the tenth tick brings the count to 0 and closes with OK; earlier
        ' ticks shrink the bar and the button's count.
        If CloseTimeOut <= 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            btnOk.Text = "Закрыть (x" & CStr(CloseTimeOut) & ")"
            ProgressBar1.Value = CloseTimeOut
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmFlush3_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Raises the form 5 pixels per step with 25 ms pauses, so a 200-pixel form takes 41 steps,
        ' about one second, on the UI thread.
        For i As Integer = 0 To Me.Height Step 5
            System.Threading.Thread.Sleep(25)

            AppState.SetWindowPos(Me.Handle.ToInt32(),
                             -1,
                             Screen.PrimaryScreen.WorkingArea.Width - Me.Width,
                             Screen.PrimaryScreen.WorkingArea.Height - i,
                             Me.Width,
                             Me.Height,
                             16UI)
        Next
    End Sub
End Class
End Namespace
