Imports Janus.Windows.GridEX

''' <summary>
''' The job grid, the reminders, the lock, settings, help and about dialogs, and the tray menu,
''' each through the program's own code; the main form is not shown (showing it starts the
''' sign-in) except where the tray menu needs it.
''' </summary>
Public Class GridAndFormsTests

    Private Shared Function NewMain() As frmMain
        Dim main As New frmMain
        AppState.MainForm = main
        Return main
    End Function

    ''' <summary>
    ''' Returns the first row whose group value, read as text, equals the given value; First throws
    ''' when nothing matches, so a missing group fails the test right there and not at a later
    ''' assertion.
    ''' </summary>
    Private Shared Function Header(ByVal rows As IEnumerable(Of GridEXRow), ByVal value As String) As GridEXRow
        Return rows.First(Function(r) CStr(r.GroupValue) = value)
    End Function

    ''' <summary>Runs one query on the database, with the time as @Time where one is given.</summary>
    Private Shared Function Scalar(ByVal sql As String, ByVal time As Object) As Object
        ' The connection is created outside Using so AppState.ApplyConnectionString can set it up
        ' first; the Using block then disposes it however the query ends.
        Dim con As New SqlClient.SqlConnection
        AppState.ApplyConnectionString(con)
        Using con
            con.Open()
            Dim cmd As New SqlClient.SqlCommand(sql, con)
            ' With Nothing no parameter is added, so only SQL that does not refer to @Time can be
            ' run without a time.
            If time IsNot Nothing Then cmd.Parameters.Add("@Time", SqlDbType.DateTime).Value = time
            ' ExecuteScalar yields the first column of the first row, so this one helper serves
            ' single-value SELECTs, COUNT(*) and the UPDATE and INSERT restores, whose result is
            ' ignored.
            Return cmd.ExecuteScalar()
        End Using
    End Function

    <Fact>
    Public Sub GroupExpansionSurvivesReload()
        Dim main As frmMain = NewMain()
        Try
            ' User "1" with the three zeros is the same call that returns six jobs in the database
            ' tests.
            main.JobsAdapter.FillJobs(main.MainDataSet.Jobs, "1", 0, 0, 0)
            Dim grid As GridEX = main.JobsGrid
            ' Adds JubType as a further group level; the group headers are then found by their
            ' GroupValue.
            grid.RootTable.Groups.Add(grid.RootTable.Columns("JubType"))
            ' Two levels: task, then kind of job; the same kind under two tasks is two groups.
            Header(grid.GetRows(), "Приказ об отпусках").Expanded = False
            ' Only the "Задание" group inside one task is collapsed, so the restore has to tell it
            ' apart from the same kind under another task, which is checked at the end.
            Header(Header(grid.GetRows(), "Подготовка квартального отчёта").GetChildRows(), "Задание").Expanded = False
            ' The state must be saved before the refill, because the refill leaves every row
            ' expanded, as the next assertion shows.
            AppState.SaveExpandedGroups(main)

            main.JobsAdapter.FillJobs(main.MainDataSet.Jobs, "1", 0, 0, 0)
            Assert.True(grid.GetRows().All(Function(r) r.Expanded))
            AppState.RestoreExpandedGroups(main)

            Dim rows() As GridEXRow = grid.GetRows()
            Assert.Equal(5, rows.Length)
            Assert.False(Header(rows, "Приказ об отпусках").Expanded)
            Dim report As GridEXRow = Header(rows, "Подготовка квартального отчёта")
            Assert.True(report.Expanded)
            Assert.False(Header(report.GetChildRows(), "Задание").Expanded)
            ' The same kind under another task stays expanded, so the saved state follows the
            ' whole path of group values and not the value alone.
            Assert.True(Header(Header(rows, "Юридическая экспертиза договора №17").GetChildRows(), "Задание").Expanded)
        Finally
            DisposeMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub LayoutSurvivesSaveAndLoad()
        Dim main As frmMain = NewMain()
        Try
            Dim table As GridEXTable = main.JobsGrid.RootTable
            table.Columns("AuthorName").Visible = False
            table.Groups.Clear()
            table.Groups.Add(table.Columns("JubType"))
            main.JobsGrid.GroupByBoxVisible = True
            ' Saves a hidden column, a single JubType group and a visible group-by box; the lines
            ' after undo each one, so the load has to bring back all three.
            AppState.SaveGridLayout()

            table.Columns("AuthorName").Visible = True
            table.Groups.Clear()
            main.JobsGrid.GroupByBoxVisible = False
            AppState.LoadGridLayout()

            Assert.False(table.Columns("AuthorName").Visible)
            Assert.Equal("JubType", table.Groups.Single().Column.Key)
            ' The group button follows the loaded GroupByBoxVisible, so the load updates the
            ' toolbar as well as the grid.
            Assert.True(main.GroupButton.Checked)
        Finally
            ' Deletes the layout file in the application-data folder so later runs start from the
            ' default layout.
            File.Delete(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TalbeNex.xml"))
            DisposeMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub LockDialogUnlocksOnlyWithTheEntryKey()
        Dim main As frmMain = NewMain()
        Dim block As frmBlock = Nothing
        Dim captions As New List(Of String)
        Try
            ' The entry key is the password the lock dialog accepts; the title is what the tray
            ' text shows after unlocking.
            AppState.EntryKey = "demo"
            AppState.AppTitle = "Демо Пользователь"
            ' The temporary-lock item sets IsStarted; the test then creates the lock form and
            ' registers it itself.
            main.TemporaryLockMenuItem.PerformClick()
            Assert.True(AppState.IsStarted)
            block = New frmBlock
            AppState.BlockForm = block
            block.Show()

            block.PasswordBox.Text = "wrong"
            ' AnswerDialogs records the caption of each message box raised inside the block; a
            ' wrong password gives exactly one, and the dialog stays open.
            Using AnswerDialogs(captions)
                block.OkButton.PerformClick()
            End Using
            Assert.Equal({"D-Daemon"}, captions)
            Assert.True(AppState.IsStarted)
            Assert.True(block.Visible)

            block.PasswordBox.Text = "demo"
            block.OkButton.PerformClick()
            ' The right key clears IsStarted, disposes the dialog, clears AppState.BlockForm and
            ' puts the signed-in title into the tray text.
            Assert.False(AppState.IsStarted)
            Assert.True(block.IsDisposed)
            Assert.Null(AppState.BlockForm)
            Assert.Equal("Eingeloggt als: Демо Пользователь", main.TrayIcon.Text)
        Finally
            ' These values are shared AppState, so they are reset for the tests that follow.
            AppState.IsStarted = False
            AppState.EntryKey = Nothing
            AppState.AppTitle = Nothing
            ' Disposing a form that the unlock already disposed does no harm; the check only
            ' covers a form that was never created.
            If block IsNot Nothing Then block.Dispose()
            DisposeMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub PostponeMovesTheReminderByAmountAndUnitFromNow()
        ' The setting and both version strings are kept so the Finally block can put them back.
        Dim keepShedule As Boolean = My.Settings.Shedule
        Dim keepVersions() As String = {AppState.ServerVersion, AppState.ClientVersion}
        Dim form As New frmShedule
        Dim captions As New List(Of String)
        ' Reminder 302's due time is kept because the postpone moves it.
        Dim keepDue As Object = Scalar("SELECT SuspendTime FROM SBNotification WHERE XRecID = 302", Nothing)
        Try
            ' The list refresh afterwards is another job; version 7.16 writes SBNotification.
            My.Settings.Shedule = False
            AppState.ServerVersion = "7.16"
            AppState.ClientVersion = "7.16"
            form.ShID = 302
            form.Show()
            ' An amount of 3 with the second period entry is expected to mean three hours, as the
            ' range check below shows.
            form.AmountNumericUpDown.Value = 3
            form.PeriodComboBox.SelectedIndex = 1
            ' The clock is read before and after the click to bracket the moment the form took as
            ' now. The due time must therefore fall between before+3h and after+3h, with a second
            ' of slack on each side for database rounding.
            Dim before As Date = Now
            Using AnswerDialogs(captions)
                form.SheduleButton.PerformClick()
            End Using
            Dim after As Date = Now

            Assert.Empty(captions)
            ' A successful postpone disposes the reminder window and raises no message box.
            Assert.True(form.IsDisposed)
            Dim due As Date = CDate(Scalar("SELECT SuspendTime FROM SBNotification WHERE XRecID = 302", Nothing))
            Assert.InRange(due, before.AddHours(3).AddSeconds(-1), after.AddHours(3).AddSeconds(1))
        Finally
            ' Demo's reminder is due again for the other tests.
            Scalar("UPDATE SBNotification SET SuspendTime = @Time WHERE XRecID = 302", keepDue)
            My.Settings.Shedule = keepShedule
            AppState.ServerVersion = keepVersions(0)
            AppState.ClientVersion = keepVersions(1)
            form.Dispose()
        End Try
    End Sub

    ''' <summary>The ids of the reminders in the reminder list, in order.</summary>
    Private Shared Function ListedReminders() As IEnumerable(Of Integer)
        ' Reads each row's lngInterval cell as the reminder id and sorts the ids ascending, so the
        ' assertions do not depend on the grid's row order. AppState.ListSheduleForm must already
        ' be set by a refresh.
        Return AppState.ListSheduleForm.GetGridEX.GetRows().Select(Function(r) CInt(r.Cells("lngInterval").Value)).OrderBy(Function(id) id)
    End Function

    <Fact>
    Public Sub RefreshOpensAWindowPerReminderOrTheListFromSeven()
        Dim main As frmMain = NewMain()
        Try
            ' The sign-in sets the user values that the refresh uses to pick that user's
            ' reminders.
            SignIn("demo")
            AppState.RefreshJobs(main, False)
            ' After sorting by ShID, index 1 is reminder 302 and index 2 is 303.
            Dim windows As List(Of frmShedule) = Application.OpenForms.OfType(Of frmShedule)().OrderBy(Function(f) f.ShID).ToList()
            Assert.Equal({301L, 302L, 303L}, windows.Select(Function(f) f.ShID))
            Assert.Equal("Предоставить данные для отчёта", windows(1).NameTextBox.Text)
            Assert.Equal("202", windows(1).IdTextBox.Text)
            ' The window's time text, parsed as a date, must equal the stored SuspendTime.
            Assert.Equal(CDate(Scalar("SELECT SuspendTime FROM SBNotification WHERE XRecID = 302", Nothing)), CDate(windows(1).TimeTextBox.Text))
            ' Reminder 303 belongs to a task, which gives type "T" here and the task title in the
            ' next test.
            Assert.Equal("T", windows(2).TypeJob)
            CloseWindows()

            ' The second user has eight reminders (Range(311, 8) is 311 through 318); these open
            ' no window and appear in the list form, whereas the first user's three each open a
            ' window.
            SignIn("petrov")
            AppState.RefreshJobs(main, False)
            Assert.Empty(Application.OpenForms.OfType(Of frmShedule)())
            Assert.Equal(Enumerable.Range(311, 8), ListedReminders())
        Finally
            CloseWindows()
            DisposeMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub ReminderOpensItsJobOrTaskAndDeleteRemovesIt()
        Dim main As frmMain = NewMain()
        Dim captions As New List(Of String)
        ' Reminder 303 is deleted by this test, so its due time is kept for putting it back.
        Dim keepDue As Object = Scalar("SELECT SuspendTime FROM SBNotification WHERE XRecID = 303", Nothing)
        Try
            SignIn("demo")
            AppState.RefreshJobs(main, False)
            Dim windows As Dictionary(Of Long, frmShedule) = Application.OpenForms.OfType(Of frmShedule)().ToDictionary(Function(f) f.ShID)
            Using AnswerDialogs(captions)
                ' Reminder 301 is for a job and 303 for a task; each is expected to open a window
                ' titled by its kind and source id, 201 and 103.
                windows(301).OpenButton.PerformClick()
                windows(303).OpenButton.PerformClick()
                Assert.Contains("Работа 201", OpenTitles())
                Assert.Contains("Задача 103", OpenTitles())

                windows(303).DeleteButton.PerformClick()
            End Using
            Assert.Empty(captions)
            Assert.True(windows(303).IsDisposed)
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM SBNotification WHERE XRecID = 303", Nothing)))
            ' The list that follows holds the reminders still due.
            Assert.Equal({301, 302}, ListedReminders())
        Finally
            ' Reinserts 303 with source 103, type 'T', user 1 and the kept due time, but only when
            ' the row is gone, so a run that failed before the delete adds no duplicate.
            If CInt(Scalar("SELECT COUNT(*) FROM SBNotification WHERE XRecID = 303", Nothing)) = 0 Then
                Scalar("INSERT INTO SBNotification (XRecID, SourceID, SourceType, UserID, SuspendTime) VALUES (303, 103, 'T', 1, @Time)", keepDue)
            End If
            CloseWindows()
            DisposeMain(main)
        End Try
    End Sub

    Private Shared Sub PressEnter(ByVal grid As GridEX)
        ' Control.OnKeyDown is protected, so reflection calls it on the grid to feed Enter as a
        ' key press would, without a shown window or focus.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New KeyEventArgs(Keys.Enter)})
    End Sub

    <Fact>
    Public Sub OpeningAnUnreadJobMarksItReadOnce()
        Dim main As frmMain = NewMain()
        Dim keepShedule As Boolean = My.Settings.Shedule
        Dim captions As New List(Of String)
        Try
            ' The refresh after opening would show the reminders too.
            My.Settings.Shedule = False
            SignIn("demo")
            Dim grid As GridEX = main.JobsGrid
            ' Enter on the empty grid does nothing.
            PressEnter(grid)
            main.JobsAdapter.FillJobs(main.MainDataSet.Jobs, "1", 0, 0, 0)
            ' Find makes job 202 the current row and returns True when it is found; a ReadCount of
            ' 0 marks the job as unread.
            Assert.True(grid.Find(grid.RootTable.Columns("XRecID"), ConditionOperator.Equal, 202, -1, 1))
            Assert.Equal(0, CInt(grid.CurrentRow.Cells("ReadCount").Value))
            Using AnswerDialogs(captions)
                ' The grid raises RowDoubleClick for its current row.
                Dim doubleClick As [Delegate] = CType(GetType(GridEX).GetField("RowDoubleClickEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(grid), [Delegate])
                doubleClick.DynamicInvoke(grid, New RowActionEventArgs(grid.CurrentRow))
                ' The first open sets Readed to 1 and raises ReadCount from 0 to 1.
                Assert.Equal(1, CInt(grid.CurrentRow.Cells("Readed").Value))
                Assert.Equal(1, CInt(grid.CurrentRow.Cells("ReadCount").Value))

                ' Enter on the same row opens the job again and leaves the count alone.
                PressEnter(grid)
            End Using
            Assert.Equal(1, CInt(grid.CurrentRow.Cells("ReadCount").Value))
            ' The double click and the Enter each open a window titled for job 202, which gives
            ' two.
            Assert.Equal(2, OpenTitles().Where(Function(t) t = "Работа 202").Count())
            Assert.Empty(captions)
        Finally
            My.Settings.Shedule = keepShedule
            CloseWindows()
            DisposeMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub SettingsOkAppliesToTheWindowAndCancelWritesNothing()
        Dim main As frmMain = NewMain()
        ' Kept as Object so four settings of different types can be restored by casting in
        ' Finally.
        Dim keep() As Object = {My.Settings.OnTop, My.Settings.opacity, My.Settings.UpdateTime, My.Settings.ChangeUpdateTime}
        Dim captions As New List(Of String)
        Dim button As String = "OK"
        Try
            ' The database leaves the update interval to the user.
            My.Settings.ChangeUpdateTime = True
            My.Settings.OnTop = False
            My.Settings.opacity = 100
            ' AnswerDialogs passes each shown form to this handler, which acts only on the
            ' settings dialog. It toggles on-top, lowers opacity by 30, sets the interval to 7,
            ' then presses whichever button the button variable names at that moment.
            Dim answer As Action(Of Form) = Sub(form)
                                                Dim setUp As frmSetUp = TryCast(form, frmSetUp)
                                                If setUp Is Nothing Then Exit Sub
                                                setUp.OnTopCheckBox.Checked = Not setUp.OnTopCheckBox.Checked
                                                setUp.OpacityNumeric.Value = setUp.OpacityNumeric.Value - 30
                                                setUp.UpdateTimeNumeric.Value = 7
                                                If button = "OK" Then setUp.OkButton.PerformClick() Else setUp.CancelButton.PerformClick()
                                            End Sub
            Using AnswerDialogs(captions, answer)
                ' From OnTop False and opacity 100, OK stores OnTop True, opacity 70 and interval
                ' 7. The window applies these as TopMost, Opacity 0.7 and a timer of 7×60×1000 =
                ' 420000 ms.
                main.SetUpButton.PerformClick()
                Assert.True(My.Settings.OnTop)
                Assert.Equal(70, My.Settings.opacity)
                Assert.Equal(7, My.Settings.UpdateTime)
                Assert.True(main.TopMost)
                Assert.Equal(0.7, main.Opacity, 2)
                Assert.Equal(7 * 60 * 1000, main.UpdateTimer.Interval)

                ' The same edits ended with Cancel must leave the stored settings at the values
                ' that OK wrote.
                button = "Cancel"
                main.SetUpButton.PerformClick()
            End Using
            Assert.True(My.Settings.OnTop)
            Assert.Equal(70, My.Settings.opacity)
            Assert.Empty(captions)
        Finally
            My.Settings.OnTop = CBool(keep(0))
            My.Settings.opacity = CInt(keep(1))
            My.Settings.UpdateTime = CInt(keep(2))
            My.Settings.ChangeUpdateTime = CBool(keep(3))
            ' Saving here writes the restored values so the settings file does not keep this
            ' test's values.
            My.Settings.Save()
            DisposeMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub HelpStartsTheHelpProgramOrSaysItIsMissing()
        ' Process ids taken before the call let the loop pick out only a process the help call
        ' started.
        Dim before As List(Of Integer) = Process.GetProcesses().Select(Function(p) p.Id).ToList()
        AppState.OpenHelpFile()
        Dim started As Process = Nothing
        ' Polls 50 times at 100 ms, about five seconds, for a new process whose command line names
        ' the help program.
        For i As Integer = 1 To 50
            started = Process.GetProcesses().FirstOrDefault(Function(p) Not before.Contains(p.Id) AndAlso CommandLine(p).Contains("FlujoCaja.exe"))
            If started IsNot Nothing Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.NotNull(started)
        started.Kill()

        Dim program As String = Path.Combine(My.Application.Info.DirectoryPath, "FlujoCaja.exe")
        Dim captions As New List(Of String)
        ' With the program renamed, OpenHelpFile is expected to raise one message box with the
        ' caption below; the Finally block restores the name.
        File.Move(program, program & ".off")
        Try
            Using AnswerDialogs(captions)
                AppState.OpenHelpFile()
            End Using
            Assert.Equal({"No se puede ejecutar el módulo"}, captions)
        Finally
            File.Move(program & ".off", program)
        End Try
    End Sub

    ''' <summary>Under Mono a program runs as a mono process whose command line names it.</summary>
    Private Shared Function CommandLine(ByVal process As Process) As String
        Try
            ' The /proc/<id>/cmdline file lists the arguments separated by NUL characters, which
            ' Contains passes over. A process that ended after the listing has no such file, and
            ' the IOException turns that into an empty string, so the search skips it.
            Return File.ReadAllText("/proc/" & process.Id & "/cmdline")
        Catch ex As IOException
            Return String.Empty
        End Try
    End Function

    <Fact>
    Public Sub AboutBoxShowsTheProgramsNameAndVersion()
        Dim main As frmMain = NewMain()
        Dim shown As New List(Of String)
        Dim captions As New List(Of String)
        Try
            ' The label texts are read while the dialog is still open, before OK closes it.
            Using AnswerDialogs(captions, Sub(form)
                                             Dim about As frmAbout = TryCast(form, frmAbout)
                                             If about Is Nothing Then Exit Sub
                                             shown.AddRange({about.TitleLabel.Text, about.VersionLabel.Text})
                                             about.OkButton.PerformClick()
                                         End Sub)
                main.AboutButton.PerformClick()
            End Using
            Dim program As Reflection.Assembly = GetType(frmMain).Assembly
            ' The version label is expected to be the word for version followed by the assembly
            ' version of the program's main assembly.
            Assert.Equal({"D_Daemon", "Версия " & program.GetName().Version.ToString()}, shown)
        Finally
            DisposeMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub TasksItemTogglesAndDocksTheWindowAndExitCanBeDeclined()
        ' Not created through NewMain; this form is shown, and SignInAs answers the sign-in as
        ' demo.
        Dim main As New frmMain
        Dim keep() As Boolean = {My.Settings.TrastedConnection, My.Settings.AlwaisDock}
        Dim captions As New List(Of String)
        Try
            My.Settings.TrastedConnection = False
            My.Settings.AlwaisDock = True
            Using AnswerDialogs(captions, SignInAs("demo"))
                main.Show()
                ' The form may already be hidden after showing, so the first click is made only
                ' when it is visible, to reach a known hidden state.
                If main.Visible Then main.TasksMenuItem.PerformClick()
                Assert.False(main.Visible)
                main.TasksMenuItem.PerformClick()
                Assert.True(main.Visible)
                ' With AlwaisDock on, the window is placed in the lower-right corner of the
                ' primary screen's working area.
                Assert.Equal(Screen.PrimaryScreen.WorkingArea.Width - main.Width, main.Left)
                Assert.Equal(Screen.PrimaryScreen.WorkingArea.Height - main.Height, main.Top)

                ' Exit asks for confirmation and is declined here; the form therefore stays
                ' undisposed, and the last caption is the close prompt.
                main.ExitMenuItem.PerformClick()
            End Using
            Assert.Equal("Закрыть", captions.Last())
            Assert.False(main.IsDisposed)
            Assert.Same(main.ContextMenu, main.TrayIcon.ContextMenuStrip)
        Finally
            ' Stops the inactivity monitor and closes any other windows left by the shown form
            ' before disposing it; IsBusy is cleared for later tests.
            AppState.StopInactiveMonitor()
            CloseWindows()
            DisposeMain(main)
            My.Settings.TrastedConnection = keep(0)
            My.Settings.AlwaisDock = keep(1)
            AppState.IsBusy = False
        End Try
    End Sub

End Class
