Imports DDLaminaria

''' <summary>
''' The start's licence decision, the inactivity monitor with its flush dialog, and the plug-in
''' loading, on a frmMain that is not shown (showing it would start the sign-in).
''' </summary>
Public Class LicenceAndPluginTests

    ''' <summary>
    ''' The start signs in through frmLogin, then checks the licence: with an answer that is not the
    ''' demo edition, the version check refuses with a system-error message and ends the program.
    ''' </summary>
    <Fact>
    Public Sub StartRefusesALicenceThatIsNotTheDemo()
        Dim captions As New List(Of String)
        Dim driver As New Timer With {.Interval = 200}
        AddHandler driver.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                        captions.Add(box.Text)
                                        box.Close()
                                    Next
                                    Dim login As frmLogin = Application.OpenForms.OfType(Of frmLogin)().FirstOrDefault()
                                    If login IsNot Nothing AndAlso login.Enabled Then
                                        login.UsernameTextBox.Text = "demo"
                                        login.PasswordTextBox.Text = "demo"
                                        login.OK.PerformClick()
                                    End If
                                End Sub
        Dim main As New frmMain
        Dim keepTrusted As Boolean = My.Settings.TrastedConnection
        Cryptofit.DemoEdition = False
        Try
            My.Settings.TrastedConnection = False
            driver.Start()
            main.Show()
            ' The licensed branch clears the demo label; its first refusal ends the run (Application.Exit).
            Assert.Equal(String.Empty, main.DemoStatusLabel.Text)
            Assert.Equal("Системная ошибка", captions.First())
        Finally
            Cryptofit.DemoEdition = True
            driver.Dispose()
            AppState.StopInactiveMonitor()
            For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                form.Dispose()
            Next
            Application.DoEvents()
            My.Settings.TrastedConnection = keepTrusted
            AppState.IsBusy = False
        End Try
    End Sub

    <Fact>
    Public Sub IdleWatchedProgramRaisesTheFlushDialogUntilOkClosesIt()
        Dim main As New frmMain
        AppState.MainForm = main
        ' StartInactiveMonitor watches the program named JOBQUEUE: an idle copy of sleep.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        File.Copy("/bin/sleep", Path.Combine(folder, "JOBQUEUE"))
        Dim idle As Process = Process.Start(Path.Combine(folder, "JOBQUEUE"), "600")
        Dim keepPath As String = AppState.DataFilePath
        Dim dialogs As Integer = 0
        Dim aliveAfterCancel As Boolean
        Dim clicker As New Timer With {.Interval = 200}
        AddHandler clicker.Tick, Sub()
                                     For Each flush As frmFlush3 In Application.OpenForms.OfType(Of frmFlush3)().ToList()
                                         dialogs += 1
                                         ' Cancel first: the program keeps running, is watched on and
                                         ' raises the dialog again.
                                         If dialogs = 1 Then
                                             flush.btnCancel.PerformClick()
                                         Else
                                             aliveAfterCancel = Not idle.HasExited
                                             flush.btnOk.PerformClick()
                                         End If
                                     Next
                                 End Sub
        Try
            AppState.DataFilePath = String.Empty
            clicker.Start()
            AppState.StartInactiveMonitor(0)
            Dim deadline As Date = Now.AddSeconds(30)
            While Not idle.HasExited AndAlso Now < deadline
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            End While
            Assert.Equal(2, dialogs)
            Assert.True(aliveAfterCancel)
            Assert.True(idle.HasExited)
            Assert.True(main.ContextMenu.Enabled)
        Finally
            clicker.Dispose()
            AppState.StopInactiveMonitor()
            If AppState.MonitorCallbackHandle.IsAllocated Then AppState.MonitorCallbackHandle.Free()
            AppState.DataFilePath = keepPath
            If Not idle.HasExited Then idle.Kill()
            Directory.Delete(folder, True)
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ExamplePluginButtonComesAndGoesThroughTheAgent()
        Dim main As New frmMain
        AppState.MainForm = main
        Try
            ' Each sign-in loads the plug-ins again; one already loaded is not added twice.
            main.LoadPlugins()
            main.LoadPlugins()
            Assert.Single(main.pelvedorIPlagin)
            Assert.Single(main.MainToolStrip.Items.Find("ExamplePluginButton", False))
            Assert.True(main.ContextMenu.Items.ContainsKey("ExamplePluginMenuItem"))

            Dim agent As PluginMenuControl = CType(main.Controls("PluginLoader"), PluginHost).Agent
            agent.DeleteButton("ExamplePluginButton")
            Assert.False(main.MainToolStrip.Items.ContainsKey("ExamplePluginButton"))
            Assert.False(main.MainToolStrip.Items.ContainsKey("TSSpluginsAgent"))
            Assert.Empty(agent.ToolButtonItems)

            ' On exit the plug-in is disposed and takes its menu item away.
            main.pelvedorIPlagin(0).Dispose()
            Assert.False(main.ContextMenu.Items.ContainsKey("ExamplePluginMenuItem"))
        Finally
            main.Dispose()
        End Try
    End Sub

End Class
