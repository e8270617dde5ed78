Imports Janus.Windows.GridEX

''' <summary>
''' The job grid's group state and layout, the lock dialog and the reminder form, each through
''' the program's own code on a frmMain that is not shown (showing it would start the sign-in).
''' </summary>
Public Class GridAndFormsTests

    Private Shared Function NewMain() As frmMain
        Dim main As New frmMain
        AppState.MainForm = main
        Return main
    End Function

    Private Shared Function Header(ByVal rows As IEnumerable(Of GridEXRow), ByVal value As String) As GridEXRow
        Return rows.First(Function(r) CStr(r.GroupValue) = value)
    End Function

    ''' <summary>Closes each message box the code under test opens and keeps its caption.</summary>
    Private Shared Function CloseMessages(ByVal captions As List(Of String)) As Timer
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                        captions.Add(box.Text)
                                        box.Close()
                                    Next
                                End Sub
        closer.Start()
        Return closer
    End Function

    Private Shared Function Reminder302(ByVal sql As String, ByVal time As Object) As Object
        Dim con As New SqlClient.SqlConnection
        AppState.ApplyConnectionString(con)
        Using con
            con.Open()
            Dim cmd As New SqlClient.SqlCommand(sql, con)
            If time IsNot Nothing Then cmd.Parameters.Add("@Time", SqlDbType.DateTime).Value = time
            Return cmd.ExecuteScalar()
        End Using
    End Function

    <Fact>
    Public Sub GroupExpansionSurvivesReload()
        Dim main As frmMain = NewMain()
        Try
            main.JobsAdapter.FillJobs(main.MainDataSet.Jobs, "1", 0, 0, 0)
            Dim grid As GridEX = main.JobsGrid
            grid.RootTable.Groups.Add(grid.RootTable.Columns("JubType"))
            ' Two levels: task, then kind of job; the same kind under two tasks is two groups.
            Header(grid.GetRows(), "Приказ об отпусках").Expanded = False
            Header(Header(grid.GetRows(), "Подготовка квартального отчёта").GetChildRows(), "Задание").Expanded = False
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
            Assert.True(Header(Header(rows, "Юридическая экспертиза договора №17").GetChildRows(), "Задание").Expanded)
        Finally
            main.Dispose()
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
            AppState.SaveGridLayout()

            table.Columns("AuthorName").Visible = True
            table.Groups.Clear()
            main.JobsGrid.GroupByBoxVisible = False
            AppState.LoadGridLayout()

            Assert.False(table.Columns("AuthorName").Visible)
            Assert.Equal("JubType", table.Groups.Single().Column.Key)
            Assert.True(main.GroupButton.Checked)
        Finally
            File.Delete(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TalbeNex.xml"))
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub LockDialogUnlocksOnlyWithTheEntryKey()
        Dim main As frmMain = NewMain()
        Dim block As frmBlock = Nothing
        Dim captions As New List(Of String)
        Try
            AppState.EntryKey = "demo"
            AppState.AppTitle = "Демо Пользователь"
            main.TemporaryLockMenuItem.PerformClick()
            Assert.True(AppState.IsStarted)
            block = New frmBlock
            AppState.BlockForm = block
            block.Show()

            block.PasswordBox.Text = "wrong"
            Using CloseMessages(captions)
                block.OkButton.PerformClick()
            End Using
            Assert.Equal({"D-Daemon"}, captions)
            Assert.True(AppState.IsStarted)
            Assert.True(block.Visible)

            block.PasswordBox.Text = "demo"
            block.OkButton.PerformClick()
            Assert.False(AppState.IsStarted)
            Assert.True(block.IsDisposed)
            Assert.Null(AppState.BlockForm)
            Assert.Equal("Eingeloggt als: Демо Пользователь", main.TrayIcon.Text)
        Finally
            AppState.IsStarted = False
            AppState.EntryKey = Nothing
            AppState.AppTitle = Nothing
            If block IsNot Nothing Then block.Dispose()
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PostponeMovesTheReminderByAmountAndUnitFromNow()
        Dim keepShedule As Boolean = My.Settings.Shedule
        Dim keepVersions() As String = {AppState.ServerVersion, AppState.ClientVersion}
        Dim form As New frmShedule
        Dim captions As New List(Of String)
        Dim keepDue As Object = Reminder302("SELECT SuspendTime FROM SBNotification WHERE XRecID = 302", Nothing)
        Try
            ' The list refresh afterwards is another job; version 7.16 writes SBNotification.
            My.Settings.Shedule = False
            AppState.ServerVersion = "7.16"
            AppState.ClientVersion = "7.16"
            form.ShID = 302
            form.Show()
            form.AmountNumericUpDown.Value = 3
            form.PeriodComboBox.SelectedIndex = 1
            Dim before As Date = Now
            Using CloseMessages(captions)
                form.SheduleButton.PerformClick()
            End Using
            Dim after As Date = Now

            Assert.Empty(captions)
            Assert.True(form.IsDisposed)
            Dim due As Date = CDate(Reminder302("SELECT SuspendTime FROM SBNotification WHERE XRecID = 302", Nothing))
            Assert.InRange(due, before.AddHours(3).AddSeconds(-1), after.AddHours(3).AddSeconds(1))
        Finally
            ' Demo's reminder is due again for the other tests.
            Reminder302("UPDATE SBNotification SET SuspendTime = @Time WHERE XRecID = 302", keepDue)
            My.Settings.Shedule = keepShedule
            AppState.ServerVersion = keepVersions(0)
            AppState.ClientVersion = keepVersions(1)
            form.Dispose()
        End Try
    End Sub

End Class
