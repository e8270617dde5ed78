Namespace D_Daemon
Public Class frmWait

    ''' <summary>
    ''' Shown while the client opens. Each time the form becomes visible the timer starts again,
    ''' and its first tick closes the form.
    ''' </summary>
    Private Sub frmWait_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            CloseTimer.Stop()
            CloseTimer.Start()
        End If
    End Sub

    Private Sub CloseTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseTimer.Tick
        CloseTimer.Stop()
        Me.Close()
    End Sub
End Class
End Namespace
