Imports System.Data.SqlClient

' The settings file, the connection, the database settings, the sign-in values and the user's
' groups through AppState and frmMain, against the SQL stand-in on this machine.
Public Class SettingsAndDatabaseTests
    Implements IDisposable

    ''' <summary>
    ''' These values are read when the class is created. xUnit makes a new instance for each test
    ''' and calls Dispose after it, so each test's changes to these two settings are undone and
    ''' saved.
    ''' </summary>
    Private ReadOnly UpdateTime As Integer = My.Settings.UpdateTime
    Private ReadOnly TimeFlush As Integer = My.Settings.TimeFlush

    Public Sub Dispose() Implements IDisposable.Dispose
        My.Settings.UpdateTime = UpdateTime
        My.Settings.TimeFlush = TimeFlush
        My.Settings.Save()
    End Sub

    ' A main form holding the groups of the given user, as the sign-in leaves it.
    Private Shared Function SignedInForm(ByVal userId As Integer) As frmMain
        ' The profile id is set before the form exists, so GetDDGroups loads that user's groups
        ' into ArDDGroups.
        AppState.ProfileId = userId
        AppState.MainForm = New frmMain
        AppState.MainForm.GetDDGroups(AppState.MainForm.ArDDGroups)
        Return AppState.MainForm
    End Function

    Private Shared Sub CloseForm()
        ' Clearing AppState.MainForm after disposing keeps later code from reaching a disposed
        ' form.
        DisposeMain(AppState.MainForm)
        AppState.MainForm = Nothing
    End Sub

    Private Shared Sub SetFlushTime(ByVal minutes As Integer)
        Dim conn As New SqlConnection
        ApplyConnectionString(conn)
        conn.Open()
        ' Sets the minutes of the DDTimeEmail row, which the flush-time tests change and then set
        ' back to 30.
        Dim cmd As New SqlCommand("UPDATE BUSU01 SET MasFu1 = @Minutes WHERE FncID = 'DDTimeEmail'", conn)
        cmd.Parameters.AddWithValue("@Minutes", minutes)
        cmd.ExecuteNonQuery()
        conn.Close()
    End Sub

    <Fact>
    Public Sub ChangedSettingsFileIsAppliedOnce()
        Dim shipped As String = Path.Combine(My.Application.Info.DirectoryPath, "procinvcatdoc.sql")
        Dim original As String = File.ReadAllText(shipped)
        Try
            ' A fresh GUID in a comment makes the file differ from every earlier run, so the sync
            ' sees a changed file.
            File.WriteAllText(shipped, "<TalbeNex><!-- " & Guid.NewGuid.ToString & " --><ItemArray><SQLServer>localhost</SQLServer>" &
                              "<DataBase>DocBase</DataBase><UpdateTime>61</UpdateTime></ItemArray></TalbeNex>")
            My.Settings.UpdateTime = 20
            SyncConfigFile()
            ' After syncing the changed file, the stored 20 reads 5 and not the file's 61.
            Assert.Equal(5, My.Settings.UpdateTime)
            My.Settings.UpdateTime = 12
            ' A second sync of the unchanged file leaves the user's 12 alone, so the file is
            ' applied only once.
            SyncConfigFile()
            Assert.Equal(12, My.Settings.UpdateTime)
        Finally
            File.WriteAllText(shipped, original)
        End Try
    End Sub

    <Fact>
    Public Sub ConnectionOpensOnlyWithTheInstalledPassword()
        Assert.True(TestConnection())
        Dim config As String = Path.Combine(Path.GetDirectoryName(GetType(DDLaminaria.Personality).Assembly.Location), "DDLaminaria.dll.config")
        Dim original As String = File.ReadAllText(config)
        Try
            ' Puts "wrong" in front of every value attribute in the library's config, so the
            ' password no longer matches and the connection test must fail.
            File.WriteAllText(config, original.Replace("value=""", "value=""wrong"))
            Assert.False(TestConnection())
        Finally
            File.WriteAllText(config, original)
        End Try
    End Sub

    <Fact>
    Public Sub UpdateAndFlushTimesComeFromTheDatabase()
        SignedInForm(1)
        Try
            My.Settings.UpdateTime = 9
            My.Settings.TimeFlush = 7
            My.Settings.Save()
            ' User 1's database values win over the stored 9 and 7 (update time 5, flush time 30),
            ' and neither Change flag is set.
            Assert.Equal(5, GetUpdateTime())
            Assert.False(My.Settings.ChangeUpdateTime)
            Assert.Equal(30, GetTimeFlush())
            Assert.Equal(30, My.Settings.TimeFlush)
            Assert.False(My.Settings.ChangeTimeFlush)
        Finally
            CloseForm()
        End Try
    End Sub

    <Fact>
    Public Sub FlushTimeOutsideTheDayKeepsTheStoredOne()
        SignedInForm(1)
        Try
            ' 1441 minutes is one more than the 1440 in a day, so the stored 7 is kept and
            ' ChangeTimeFlush is set.
            SetFlushTime(1441)
            My.Settings.TimeFlush = 7
            My.Settings.Save()
            Assert.Equal(7, GetTimeFlush())
            Assert.True(My.Settings.ChangeTimeFlush)
        Finally
            SetFlushTime(30)
            CloseForm()
        End Try
    End Sub

    <Fact>
    Public Sub DefaultFlushGroupKeepsTheStoredFlushTime()
        ' User 2's groups lead GetTimeFlush to keep the stored 7.
        SignedInForm(2)
        Try
            My.Settings.TimeFlush = 7
            My.Settings.Save()
            Assert.Equal(7, GetTimeFlush())
            Assert.True(My.Settings.ChangeTimeFlush)
        Finally
            CloseForm()
        End Try
    End Sub

    <Fact>
    Public Sub UserInNoGroupGetsTheDatabasesUpdateTime()
        ' No group holds user 99, so GetDDGroups leaves only the empty default entry, which is in
        ' no group either.
        SignedInForm(99)
        Try
            My.Settings.UpdateTime = 9
            My.Settings.Save()
            Assert.Equal(5, GetUpdateTime())
            Assert.False(My.Settings.ChangeUpdateTime)
        Finally
            CloseForm()
        End Try
    End Sub

    <Fact>
    Public Sub FillJobsReturnsOnlyTheUsersJobs()
        Dim adapter As New JobsTableAdapter
        ' The adapter gets its connection from AppState before it is filled.
        ApplyConnectionString(adapter.Connection)
        Dim jobs As New DataSetMain.JobsDataTable
        Assert.Equal(6, adapter.FillJobs(jobs, "1", 0, 0, 0))
        Assert.Equal({201, 202, 203, 204, 205, 206}, jobs.Select(Function(r) CInt(r("XRecID"))).OrderBy(Function(id) id))
        Assert.All(jobs, Sub(r) Assert.Equal("Демо Пользователь", r("ExecutorName")))
        ' Due within six days, or with no final date: all but 202 (due in eight).
        adapter.FillJobs(jobs, "1", 0, 0, 6)
        Assert.DoesNotContain(202, jobs.Select(Function(r) CInt(r("XRecID"))))
        Assert.Equal(5, jobs.Count)
    End Sub

    <Fact>
    Public Sub GoodSignInSetsTheUserValues()
        AppState.ProfileId = 0
        SignIn("demo")
        Assert.Equal(1, AppState.ProfileId)
        Assert.Equal("Демо Пользователь", AppState.AppTitle)
        Assert.Equal("demo", Path.GetFileName(AppState.DataFilePath))
        Assert.True(Directory.Exists(AppState.DataFilePath))
    End Sub

    <Fact>
    Public Sub GroupsAreFoundByCodeNameAndId()
        Dim form As frmMain = SignedInForm(1)
        Try
            ' User 1 is in two groups. Code names match regardless of case and surrounding spaces,
            ' but the second argument must match as well, so the same name with 3 fails. The Long
            ' overload looks up by another id: 4 matches and 1 does not.
            Assert.Equal(2, form.ArDDGroups.Length)
            Assert.True(form.InDDGroups(" канцелярия ", 1))
            Assert.True(form.InDDGroups("РУКОВОДСТВО", 2))
            Assert.True(form.InDDGroups(4L))
            Assert.False(form.InDDGroups("UseDDDefaultUpdateTime", 1))
            Assert.False(form.InDDGroups("Руководство", 3))
            Assert.False(form.InDDGroups(1L))
        Finally
            CloseForm()
        End Try
    End Sub

    <Fact>
    Public Sub SwitchingUserSignsInTheOtherUser()
        Dim main As New frmMain
        AppState.MainForm = main
        Dim keepTrusted As Boolean = My.Settings.TrastedConnection
        Dim keepShedule As Boolean = My.Settings.Shedule
        Dim captions As New List(Of String)
        Try
            My.Settings.TrastedConnection = False
            ' The sign-in's refresh would show petrov's reminders too.
            My.Settings.Shedule = False
            SignIn("demo")
            AppState.IsBusy = True
            Using AnswerDialogs(captions, SignInAs("petrov"))
                ' The login button is answered with the second user's credentials, and the profile
                ' values below must switch to that user.
                main.LoginButton.PerformClick()
            End Using
            Assert.Equal("petrov", AppState.UserName)
            Assert.Equal(2, AppState.ProfileId)
            Assert.Equal("Петров Пётр", AppState.AppTitle)
        Finally
            My.Settings.TrastedConnection = keepTrusted
            My.Settings.Shedule = keepShedule
            AppState.IsBusy = False
            CloseWindows()
            DisposeMain(main)
        End Try
    End Sub

End Class
