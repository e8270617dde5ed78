Namespace D_Daemon
Public Class frmSetUp

    ''' <summary>
    ''' Shows the stored settings. The update interval and the flush time are editable only while
    ''' the database leaves them to the user (ChangeUpdateTime, ChangeTimeFlush). SetUpForm points
    ''' at this form while it is open.
    ''' </summary>
    Private Sub frmSetUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AppState.SetUpForm = Me
        ServerTextBox.Text = My.Settings.SQLServer
        DataBaseTextBox.Text = My.Settings.DataBase
        TrastedCheckBox.Checked = My.Settings.TrastedConnection
        UpdateTimeNumeric.Value = Math.Min(Math.Max(My.Settings.UpdateTime, 1), 60)
        UpdateTimeNumeric.Enabled = My.Settings.ChangeUpdateTime
        TimeFlushNumeric.Value = Math.Min(Math.Max(My.Settings.TimeFlush, 0), 1440)
        TimeFlushNumeric.Enabled = My.Settings.ChangeTimeFlush
        OpacityNumeric.Value = Math.Min(Math.Max(My.Settings.opacity, 10), 100)
        ' A stored size outside the list leaves the box empty, and OK then keeps the stored value.
        ImageSizeComboBox.SelectedIndex = ImageSizeComboBox.Items.IndexOf(My.Settings.ImageSize)
        ImageSizeMenuComboBox.SelectedIndex = ImageSizeMenuComboBox.Items.IndexOf(My.Settings.ImageSizeMenu)
        SheduleCheckBox.Checked = My.Settings.Shedule
        ShowNewOnlyCheckBox.Checked = My.Settings.ShowNewOnly
        AnimationCheckBox.Checked = My.Settings.Animation
        HideInTrayCheckBox.Checked = My.Settings.HideInTray
        HideWhenClosingCheckBox.Checked = My.Settings.HideWhenClosing
        OnTopCheckBox.Checked = My.Settings.OnTop
        AlwaisDockCheckBox.Checked = My.Settings.AlwaisDock
        DontDockingCheckBox.Checked = My.Settings.DontDockingMainWind
        ShowServerCheckBox.Checked = My.Settings.ShowServer
    End Sub

    ''' <summary>
    ''' Writes every value back and saves. The window's top-most state, opacity and update timer
    ''' follow at once; icon sizes apply at the next start. Cancel writes nothing.
    ''' </summary>
    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        My.Settings.SQLServer = ServerTextBox.Text.Trim
        My.Settings.DataBase = DataBaseTextBox.Text.Trim
        My.Settings.TrastedConnection = TrastedCheckBox.Checked
        My.Settings.UpdateTime = CInt(UpdateTimeNumeric.Value)
        My.Settings.TimeFlush = CInt(TimeFlushNumeric.Value)
        My.Settings.opacity = CInt(OpacityNumeric.Value)
        If ImageSizeComboBox.SelectedIndex >= 0 Then My.Settings.ImageSize = CStr(ImageSizeComboBox.SelectedItem)
        If ImageSizeMenuComboBox.SelectedIndex >= 0 Then My.Settings.ImageSizeMenu = CStr(ImageSizeMenuComboBox.SelectedItem)
        My.Settings.Shedule = SheduleCheckBox.Checked
        My.Settings.ShowNewOnly = ShowNewOnlyCheckBox.Checked
        My.Settings.Animation = AnimationCheckBox.Checked
        My.Settings.HideInTray = HideInTrayCheckBox.Checked
        My.Settings.HideWhenClosing = HideWhenClosingCheckBox.Checked
        My.Settings.OnTop = OnTopCheckBox.Checked
        My.Settings.AlwaisDock = AlwaisDockCheckBox.Checked
        My.Settings.DontDockingMainWind = DontDockingCheckBox.Checked
        My.Settings.ShowServer = ShowServerCheckBox.Checked
        My.Settings.Save()

        Dim main As frmMain = TryCast(Me.Tag, frmMain)
        If main IsNot Nothing Then
            main.TopMost = My.Settings.OnTop
            main.Opacity = My.Settings.opacity / 100
            main.UpdateTimer.Interval = My.Settings.UpdateTime * 1000 * 60
        End If
        Me.Close()
    End Sub

    Private Sub frmSetUp_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        AppState.SetUpForm = Nothing
    End Sub
End Class
End Namespace
