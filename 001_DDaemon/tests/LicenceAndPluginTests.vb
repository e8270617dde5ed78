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
        Dim main As New frmMain
        Dim keepTrusted As Boolean = My.Settings.TrastedConnection
        Cryptofit.DemoEdition = False
        Try
            My.Settings.TrastedConnection = False
            Using AnswerDialogs(captions, SignInAs("demo"))
                main.Show()
            End Using
            ' The licensed branch clears the demo label; its first refusal ends the run (Application.Exit).
            Assert.Equal(String.Empty, main.DemoStatusLabel.Text)
            Assert.Equal("Системная ошибка", captions.First())
        Finally
            Cryptofit.DemoEdition = True
            AppState.StopInactiveMonitor()
            CloseWindows()
            DisposeMain(main)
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
            DisposeMain(main)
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
            Assert.Single(main.pelvedorPlugins)
            Assert.Single(main.MainToolStrip.Items.Find("ExamplePluginButton", False))
            Assert.True(main.ContextMenu.Items.ContainsKey("ExamplePluginMenuItem"))

            Dim agent As PluginMenuControl = CType(main.Controls("PluginLoader"), PluginHost).Agent
            agent.DeleteButton("ExamplePluginButton")
            Assert.False(main.MainToolStrip.Items.ContainsKey("ExamplePluginButton"))
            Assert.False(main.MainToolStrip.Items.ContainsKey("TSSpluginsAgent"))
            Assert.Empty(agent.ToolButtonItems)

            ' On exit the plug-in is disposed and takes its menu item away.
            main.pelvedorPlugins(0).Dispose()
            Assert.False(main.ContextMenu.Items.ContainsKey("ExamplePluginMenuItem"))
        Finally
            DisposeMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub PluginCallsAnswerFromTheDatabaseAndTheDocumentSystem()
        Dim main As New frmMain
        Try
            SignIn("demo")
            Assert.True(main.Test4Job(201))
            Assert.False(main.Test4Job(206))
            Assert.False(main.Test4Job(999))
            Assert.Equal("Сидоров Сидор (автор) → Демо Пользователь (согласование) → Петров Пётр (согласование)", main.GetXMLTree(201))
            Dim xmlError As String = Nothing
            Assert.Equal(String.Empty, main.GetXMLTree(999, xmlError))
            Assert.Contains("999", xmlError)
            Assert.Equal(1L, main.GetUserID())
        Finally
            DisposeMain(main)
        End Try
    End Sub

End Class
