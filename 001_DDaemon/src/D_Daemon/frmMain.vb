' Drives the application's main window, which sits in the system tray and shows a grid of the
' user's jobs. frmMain_Load binds the form to AppState and either loads saved entry parameters or
' runs a login. It then tests the connection, runs the demo or key check, lays out toolbar and
' grid from My.Settings, loads plugins and starts the refresh timer. Later handlers share AppState
' flags: IsStarted is True while the window is locked, and IsBusy and IsSilent gate tray clicks.
' Many commands repeat the demo or key check before calling WorkPoint. Size, position and hidden
' state go to My.Settings on move, resize and close.
Imports System.IO
Imports System.Reflection
Imports DDLaminaria
Imports BrivaVio
Imports Janus.Windows.GridEX

Namespace D_Daemon

Public Class frmMain
    ''' <summary>
    ''' Current tray animation frame, in the form "Resource_" plus three digits. TimerTick parses
    ''' the digits to choose the next icon, and every reset sets it back to "Resource_000".
    ''' </summary>
    Public CurrentIcon As String = "Resource_000"
    ''' <summary>
    ''' Field chooser window opened by ColumnSetUpClick. It is kept so a second click on the same
    ''' button closes it instead of opening another.
    ''' </summary>
    Public FieldChooser As Janus.Windows.GridEX.GridEXFieldChooser

    ''' <summary>
    ''' Last non-minimized window state (Normal or Maximized). It is captured before the form is
    ''' minimized or hidden, so showing the form again can restore a maximized window as maximized.
    ''' </summary>
    Private varWindowState As FormWindowState
    ''' <summary>
    ''' True until the end of frmMain_Load. While it is True, Resize and Move events caused by
    ''' applying the saved layout do not write size and position back into My.Settings.
    ''' </summary>
    Private StartUpLocation As Boolean = True

    ''' <summary>
    ''' One group the current user belongs to, as loaded by GetDDGroups. GroupCode and GroupName are
    ''' both filled from the same name column.
    ''' </summary>
    Structure DD_Groups
        Dim Group_id As Long
        Dim GroupCode As String
        Dim GroupName As String
    End Structure

    ''' <summary>
    ''' Groups of the current profile. GetDDGroups always leaves at least one element, so InDDGroups
    ''' can loop over Length without a Nothing check once loading has run.
    ''' </summary>
    Public ArDDGroups() As DD_Groups

    ''' <summary>
    ''' Two plugin lists, one per plugin interface. Both are disposed and cleared on every full exit
    ''' path: ShutDown and the cleanup branches of frmMain_FormClosing.
    ''' </summary>
    Public lPlugins As New List(Of IPlugin)
    Public pelvedorPlugins As New List(Of PelveDor_TalbeNex_PluginInterface.ITalbeNexPlugin)

    ''' <summary>
    ''' Assigned the designer's MainDataSet in frmMain_Load, just before the grid layout is loaded
    ''' and the jobs are first refreshed.
    ''' </summary>
    Public DataSource As DataSetMain

#Region "Shut Down"
    ''' <summary>
    ''' Exit menu handler. It asks for confirmation, saves the window state and grid layout, closes
    ''' the schedule form, disposes the plugins and calls Application.Exit.
    ''' </summary>
    Private Sub ShutDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitMenuItem.Click

        ' The tray menu is detached while the confirmation box is open, so it cannot be used
        ' meanwhile. It is put back only when the user declines.
        AppState.MainForm.TrayIcon.ContextMenuStrip = Nothing

        If MsgBox("Вы уверены, что хотите выйти?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Закрыть") <> MsgBoxResult.Yes Then
            AppState.MainForm.TrayIcon.ContextMenuStrip = AppState.MainForm.ContextMenu
            Exit Sub
        End If

        ' A minimized form's bounds are not its restored ones, so size and position are stored
        ' only when the form is not minimized.
        If Me.WindowState <> FormWindowState.Minimized Then
            My.Settings.WindowWith = Me.Width
            My.Settings.WindowHeight = Me.Height
            My.Settings.WindowTop = Me.Top
            My.Settings.WindowLeft = Me.Left
        End If

        ' The D_Daemon folder under the roaming application data folder is created before
        ' SaveGridLayout runs. Any exception from saving the layout is ignored, so exit goes on.
        If Not Directory.Exists(Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData).Trim & "\D_Daemon") Then
            Directory.CreateDirectory(Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData).Trim & "\D_Daemon")
        End If

        Try
            AppState.SaveGridLayout()
        Catch ex As Exception

        End Try

        ' IsHidden records whether the form was in the tray at exit. frmMain_Shown reads it on the
        ' next start and hides the form again.
        If Me.Visible = True Then
            My.Settings.IsHidden = False
        Else
            My.Settings.IsHidden = True
        End If

        Me.TrayIcon.Visible = False
        My.Settings.Save()

        ' The schedule form is closed and its reference cleared. Code that tests
        ' AppState.SheduleForm for Nothing then treats it as gone.
        If AppState.SheduleForm IsNot Nothing Then AppState.SheduleForm.Close()
        AppState.SheduleForm = Nothing

        ' Each list is disposed inside its own Try. A Dispose that throws ends the loop for that
        ' list only; the second list is still processed. Assigning Nothing to the loop variable
        ' does not alter the list.
        Try
            For Each lPlugin As IPlugin In lPlugins
                lPlugin.Dispose()
                lPlugin = Nothing
            Next
        Catch ex As Exception

        End Try
        Try
            For Each pelvedorPlugin As PelveDor_TalbeNex_PluginInterface.ITalbeNexPlugin In pelvedorPlugins
                pelvedorPlugin.Dispose()
                pelvedorPlugin = Nothing
            Next
        Catch ex As Exception

        End Try
        ' Clearing the lists drops the disposed plugin objects, so the FormClosing cleanup that
        ' runs after Application.Exit finds empty lists.
        lPlugins.Clear()
        pelvedorPlugins.Clear()

        ' Application.Exit raises FormClosing with a non-user close reason, so frmMain_FormClosing
        ' runs again along its non-user branches.
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Opens the settings dialog. When the window is locked (IsStarted), frmBlock must first be
    ''' passed modally; setup opens only if IsStarted is False afterwards. When BlockForm already
    ''' exists, nothing happens, so a second unlock dialog is never stacked.
    ''' </summary>
    Private Sub ShowSetUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsMenuItem.Click, SetUpButton.Click
        If AppState.IsStarted Then
            If AppState.BlockForm Is Nothing Then
                AppState.BlockForm = New frmBlock
                AppState.BlockForm.ShowDialog()
                AppState.BlockForm = Nothing
                If Not AppState.IsStarted Then
                    ' Key check used throughout this form. A Cryptofit is built from server,
                    ' encrypted password and database; demo installs skip the check. Otherwise a
                    ' Personality for the database supplies GenereateLongWord, which must equal
                    ' cr.sKeyValid. A randomly chosen cML method must also return True; if either
                    ' test fails, an error is shown and Application.Exit is called.
                    Dim cr As New Cryptofit(My.Settings.SQLServer.Trim(), AppState.EncryptedPassword, My.Settings.DataBase.Trim(), String.Empty)
                    If Not cr.IsDemo() Then
                        Dim ps As New Personality(My.Settings.DataBase.Trim)
                        Dim rnd As New Random
                        ' Random.Next(1, 6) excludes its upper bound, so the value is 1 to 5. For
                        ' example 3 gives the method name "cML3", found by reflection and invoked
                        ' with no arguments.
                        Dim first_number As Object = rnd.Next(1, 6)
                        Dim myMethodInfoX As MethodInfo = cr.GetType().GetMethod("cML" & first_number.ToString())
                        Dim boolX As Boolean = CBool(myMethodInfoX.Invoke(cr, New Object() {}))
                        If Not boolX Or cr.sKeyValid <> ps.GenereateLongWord Then
                            MsgBox("Лицензия не действительна", MsgBoxStyle.Critical, "Системная ошибка")
                            Application.Exit()
                        End If
                    End If
                    ' The setup form gets this form in Tag. The tray context menu is disabled
                    ' while the modal dialog is open and enabled again when it returns.
                    Dim frmSetUp As New frmSetUp
                    frmSetUp.Tag = Me
                    Me.ContextMenu.Enabled = False
                    frmSetUp.ShowDialog()
                    Me.ContextMenu.Enabled = True
                End If
            End If

        Else

            ' Unlocked path: the same key check runs, then setup opens with AppState.MainForm as
            ' its Tag.
            Dim cr As New Cryptofit(My.Settings.SQLServer.Trim(), AppState.EncryptedPassword, My.Settings.DataBase.Trim(), String.Empty)
            If Not cr.IsDemo() Then
                Dim ps As New Personality(My.Settings.DataBase.Trim)
                Dim rnd As New Random
                Dim first_number As Object = rnd.Next(1, 6)
                Dim myMethodInfoX As MethodInfo = cr.GetType().GetMethod("cML" & first_number.ToString())
                Dim boolX As Boolean = CBool(myMethodInfoX.Invoke(cr, New Object() {}))
                If Not boolX Or cr.sKeyValid <> ps.GenereateLongWord Then
                    MsgBox("Лицензия не действительна", MsgBoxStyle.Critical, "Системная ошибка")
                    Application.Exit()
                End If
            End If

            Dim frmSetUp As New frmSetUp
            frmSetUp.Tag = AppState.MainForm
            Me.ContextMenu.Enabled = False
            frmSetUp.ShowDialog()
            Me.ContextMenu.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Balloon-tip click handler; it shows the hidden window. IsSilent is True for the whole
    ''' handler, which makes TrayIcon_MouseClick return at once if a click arrives meanwhile. Every
    ''' exit path resets IsSilent to False.
    ''' </summary>
    Private Sub AlterVisible(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrayIcon.BalloonTipClicked
        AppState.IsSilent = True
        If Not Me.Visible Then
            If AppState.IsStarted Then
                If AppState.BlockForm Is Nothing Then
                    ' A block form that already exists means an unlock dialog is open. The handler
                    ' then clears IsSilent and leaves without opening a second one.
                    AppState.BlockForm = New frmBlock
                Else
                    AppState.IsSilent = False
                    Exit Sub
                End If
                AppState.BlockForm.ShowDialog()
                AppState.BlockForm = Nothing

                If Not AppState.IsStarted Then
                    If Me.Visible Then
                        Me.Visible = False
                    Else
                        Me.Visible = True
                        ' AlwaisDock puts the window in the bottom-right corner of the primary
                        ' working area. For example, a 1920x1040 area and a 400x300 window give
                        ' Left 1520 and Top 740.
                        If My.Settings.AlwaisDock Then
                            Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
                            Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height
                        End If
                        ' TopMost is set True to bring the window to the front. It is then cleared
                        ' again unless OnTop asks the window to stay on top.
                        Me.TopMost = True
                        If My.Settings.OnTop = False Then Me.TopMost = False
                        Me.Focus()
                    End If
                End If
            Else
                If Me.Visible Then
                    ' The current state is recorded in varWindowState before minimizing, so the
                    ' restore branch can bring back Maximized; every other state restores to
                    ' Normal.
                    If Me.WindowState = FormWindowState.Maximized Then Me.varWindowState = FormWindowState.Maximized
                    If Me.WindowState = FormWindowState.Normal Then Me.varWindowState = FormWindowState.Normal
                    Me.WindowState = FormWindowState.Minimized
                    Me.Visible = False
                Else
                    Me.Visible = True
                    Select Case Me.varWindowState
                        Case FormWindowState.Maximized
                            Me.WindowState = FormWindowState.Maximized
                        Case Else
                            Me.WindowState = FormWindowState.Normal
                    End Select

                    ' After the window is shown again, the grid's current row is searched again by
                    ' the job id in column 7, so the selection stays on the same job.
                    Me.LocateCurrentRow()
                    If My.Settings.AlwaisDock Then
                        Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
                        Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height
                    End If
                    Me.TopMost = True
                    If My.Settings.OnTop = False Then Me.TopMost = False
                    If JobsGrid.CurrentRow IsNot Nothing Then
                        JobsGrid.Find(JobsGrid.RootTable.Columns(7), ConditionOperator.Equal, JobsGrid.CurrentRow.Cells(7).Value, -1, 1)
                    End If

                    Me.Focus()
                End If
            End If
        End If
        AppState.IsSilent = False
    End Sub

    ''' <summary>
    ''' Left click on the tray icon hides or shows the window. Clicks are ignored while IsSilent is
    ''' True or while IsBusy is False. An open setup or login form is activated instead of toggling
    ''' the main window.
    ''' </summary>
    Private Sub TrayIcon_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrayIcon.MouseClick
        If AppState.IsSilent Then Exit Sub
        If Not AppState.IsBusy Then Exit Sub
        If AppState.SetUpForm IsNot Nothing Then
            AppState.SetUpForm.Activate()
            Exit Sub
        End If
        If AppState.LoginForm IsNot Nothing Then
            AppState.LoginForm.Activate()
            Exit Sub
        End If
        AppState.IsSilent = False

        ' Locked window: the unlock dialog comes first, as in AlterVisible. Visible and minimized
        ' goes to Normal. Visible and normal or maximized is recorded, minimized and hidden.
        ' Hidden is shown and restored.
        If e.Button = MouseButtons.Left Then
            If AppState.IsStarted Then
                If AppState.BlockForm Is Nothing Then
                    AppState.BlockForm = New frmBlock
                    AppState.BlockForm.ShowDialog()
                    AppState.BlockForm = Nothing
                    If Not AppState.IsStarted Then
                        If Me.Visible Then
                            Me.Visible = False
                        Else
                            Me.Visible = True
                            If My.Settings.AlwaisDock Then
                                Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
                                Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height
                            End If
                            Me.TopMost = True
                            If My.Settings.OnTop = False Then Me.TopMost = False
                            Me.Focus()
                        End If
                    End If
                End If
            ElseIf Me.Visible Then
                If Me.WindowState = FormWindowState.Maximized Then Me.varWindowState = FormWindowState.Maximized
                If Me.WindowState = FormWindowState.Normal Then Me.varWindowState = FormWindowState.Normal
                If Me.WindowState = FormWindowState.Minimized Then
                    Me.WindowState = FormWindowState.Normal
                Else
                    Me.WindowState = FormWindowState.Minimized
                    Me.Visible = False
                End If
            Else
                ' Restoring from the tray: varWindowState decides between Maximized and Normal,
                ' and the current job row is found again. Docking and the TopMost flip follow, as
                ' in AlterVisible.
                Me.Visible = True
                Select Case Me.varWindowState
                    Case FormWindowState.Maximized
                        Me.WindowState = FormWindowState.Maximized
                    Case Else
                        Me.WindowState = FormWindowState.Normal
                End Select

                Me.LocateCurrentRow()
                If My.Settings.AlwaisDock Then
                    Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
                    Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height
                End If
                Me.TopMost = True
                If My.Settings.OnTop = False Then Me.TopMost = False
                If JobsGrid.CurrentRow IsNot Nothing Then
                    JobsGrid.Find(JobsGrid.RootTable.Columns(7), ConditionOperator.Equal, JobsGrid.CurrentRow.Cells(7).Value, -1, 1)
                End If
                Me.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the grid on the current job. It reads the id from column 7, moves to the first row and
    ''' finds the row whose column 7 equals that id. Errors from the search are ignored; a grid with
    ''' no current row is left alone.
    ''' </summary>
    Private Sub LocateCurrentRow()
        If Me.JobsGrid.CurrentRow IsNot Nothing Then
            ' CInt throws if column 7 is empty or not numeric. The conversion sits outside the
            ' Try, so such a value is not caught here.
            Dim TaskId As Integer = CInt(Me.JobsGrid.CurrentRow.Cells(7).Value)
            Try
                Dim fld As GridEXColumn = Me.JobsGrid.RootTable.Columns(7)
                Me.JobsGrid.MoveFirst()
                Me.JobsGrid.Find(fld, ConditionOperator.Equal, TaskId, -1, 1)
            Catch ex As Exception

            End Try
        End If
    End Sub

#End Region

#Region " Form Events"

    'This Code Manage size or preserve Cornet from Closeing the form
    Private Sub Resized(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Every non-minimized state is kept in varWindowState. Size and position are stored only
        ' after startup has finished.
        If Me.WindowState <> FormWindowState.Minimized Then
            Me.varWindowState = Me.WindowState
            If Me.StartUpLocation = False Then
                My.Settings.WindowWith = Me.Width
                My.Settings.WindowHeight = Me.Height
                My.Settings.WindowTop = Me.Top
                My.Settings.WindowLeft = Me.Left
            End If
        End If

        'Hide The Form ,When Minimized
        If Me.WindowState = FormWindowState.Minimized Then Me.Hide()
    End Sub

    ''' <summary>
    ''' With HideWhenClosing, a user close is cancelled and the window goes to the tray; any other
    ''' close reason runs the full cleanup. Without it, a close is refused while
    ''' LicenseState.TurnOffCurrent is set. Otherwise a user close needs confirmation, and every
    ''' path saves settings, closes the schedule forms, frees the monitor handle, stops the
    ''' inactivity monitor and disposes the plugins.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If My.Settings.HideWhenClosing Then 'Hide App In Bar
            'Cancel Close Event
            If e.CloseReason = CloseReason.UserClosing Then
                e.Cancel = True

                ' The window state is recorded before minimizing and hiding, so a later tray click
                ' can restore a maximized window.
                If Me.WindowState = FormWindowState.Maximized Then Me.varWindowState = FormWindowState.Maximized
                If Me.WindowState = FormWindowState.Normal Then Me.varWindowState = FormWindowState.Normal
                Me.WindowState = FormWindowState.Minimized
                Me.Visible = False
            Else
                ' Non-user closes also end up here, such as Application.Exit from ShutDown or a
                ' system shutdown. The helper forms are closed and both plugin lists disposed
                ' before the form goes away.
                If Me.WindowState <> FormWindowState.Minimized Then
                    My.Settings.WindowWith = Me.Width
                    My.Settings.WindowHeight = Me.Height
                    My.Settings.WindowTop = Me.Top
                    My.Settings.WindowLeft = Me.Left
                End If
                If Me.Visible = True Then
                    My.Settings.IsHidden = False
                Else
                    My.Settings.IsHidden = True
                End If
                If AppState.SheduleForm IsNot Nothing Then
                    AppState.SheduleForm.Close()
                End If
                AppState.SheduleForm = Nothing
                If AppState.ListSheduleForm IsNot Nothing Then
                    AppState.ListSheduleForm.Close()
                End If
                AppState.ListSheduleForm = Nothing
                Try
                    For Each lPlugin As IPlugin In lPlugins
                        lPlugin.Dispose()
                        lPlugin = Nothing
                    Next
                Catch ex As Exception

                End Try
                Try
                    For Each pelvedorPlugin As PelveDor_TalbeNex_PluginInterface.ITalbeNexPlugin In pelvedorPlugins
                        pelvedorPlugin.Dispose()
                        pelvedorPlugin = Nothing
                    Next
                Catch ex As Exception

                End Try
                lPlugins.Clear()
                pelvedorPlugins.Clear()
                ' The monitor callback handle is freed only when it is set and still allocated.
                ' Freeing an unallocated handle would throw, so the test comes first.
                ' StopInactiveMonitor runs after it.
                If Not (AppState.MonitorCallbackHandle = Nothing) AndAlso AppState.MonitorCallbackHandle.IsAllocated Then
                    AppState.MonitorCallbackHandle.Free()
                End If
                AppState.StopInactiveMonitor()
                My.Settings.Save()
                Me.TrayIcon.Visible = False
                AppState.SaveGridLayout()

            End If

        Else 'Close App

            ' While the turn-off state is set, closing is cancelled outright. frmMain_Load also
            ' disables the Exit menu item in that state.
            If LicenseState.TurnOffCurrent Then
                e.Cancel = True
                Exit Sub
            End If
            If Not Directory.Exists(Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData).Trim & "\D_Daemon") Then
                Directory.CreateDirectory(Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData).Trim & "\D_Daemon")
            End If

            Try
                AppState.SaveGridLayout()
            Catch ex As Exception

            End Try

            ' A user close asks for confirmation. The tray menu is detached during the question
            ' and restored whatever the answer, and declining cancels the close.
            If e.CloseReason = CloseReason.UserClosing Then
                AppState.MainForm.TrayIcon.ContextMenuStrip = Nothing
                If MsgBox("Вы уверены, что хотите выйти?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Закрыть") <> MsgBoxResult.Yes Then
                    AppState.MainForm.TrayIcon.ContextMenuStrip = AppState.MainForm.ContextMenu
                    ' Cancel closing.
                    e.Cancel = True
                    Exit Sub
                End If
                AppState.MainForm.TrayIcon.ContextMenuStrip = AppState.MainForm.ContextMenu

                My.Settings.WindowWith = Me.Width
                My.Settings.WindowHeight = Me.Height
                My.Settings.WindowTop = Me.Top
                My.Settings.WindowLeft = Me.Left

                If Me.Visible = True Then
                    My.Settings.IsHidden = False
                Else
                    My.Settings.IsHidden = True
                End If

                If AppState.SheduleForm IsNot Nothing Then
                    AppState.SheduleForm.Close()
                End If
                AppState.SheduleForm = Nothing

                If AppState.ListSheduleForm IsNot Nothing Then
                    AppState.ListSheduleForm.Close()
                End If
                AppState.ListSheduleForm = Nothing

                My.Settings.Save()
                Me.TrayIcon.Visible = False

            Else

                ' Close reasons other than the user follow the same save-and-close steps, without
                ' the question box.
                If Me.WindowState <> FormWindowState.Minimized Then
                    My.Settings.WindowWith = Me.Width
                    My.Settings.WindowHeight = Me.Height
                    My.Settings.WindowTop = Me.Top
                    My.Settings.WindowLeft = Me.Left
                End If
                If Me.Visible = True Then
                    My.Settings.IsHidden = False
                Else
                    My.Settings.IsHidden = True
                End If
                If AppState.SheduleForm IsNot Nothing Then
                    AppState.SheduleForm.Close()
                End If
                AppState.SheduleForm = Nothing
                If AppState.ListSheduleForm IsNot Nothing Then
                    AppState.ListSheduleForm.Close()
                End If
                AppState.ListSheduleForm = Nothing

                My.Settings.Save()
                Me.TrayIcon.Visible = False
            End If

            ' Shared tail of both non-hiding close paths: release the monitor handle, stop the
            ' inactivity monitor, then dispose and clear both plugin lists.
            If Not (AppState.MonitorCallbackHandle = Nothing) AndAlso AppState.MonitorCallbackHandle.IsAllocated Then
                AppState.MonitorCallbackHandle.Free()
            End If

            AppState.StopInactiveMonitor()

            Try
                For Each lPlugin As IPlugin In lPlugins
                    lPlugin.Dispose()
                    lPlugin = Nothing
                Next
            Catch ex As Exception

            End Try
            Try
                For Each pelvedorPlugin As PelveDor_TalbeNex_PluginInterface.ITalbeNexPlugin In pelvedorPlugins
                    pelvedorPlugin.Dispose()
                    pelvedorPlugin = Nothing
                Next
            Catch ex As Exception

            End Try
            lPlugins.Clear()
            pelvedorPlugins.Clear()
        End If
    End Sub

    ''' <summary>
    ''' F5 refreshes the job list only while the window is not locked. F1 opens the help file in any
    ''' state.
    ''' </summary>
    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 AndAlso Not AppState.IsStarted Then
            AppState.RefreshJobs(Me, False)
        End If

        ' помощь
        If e.KeyCode = Keys.F1 Then
            AppState.OpenHelpFile()
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Startup sequence. The order matters: AppState.MainForm must be set before any AppState call
    ''' that uses it. Login or saved entry parameters come before TestConnection. The key check
    ''' comes before the layout is applied, and StartUpLocation is cleared last so the layout code
    ''' does not overwrite saved bounds.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        AppState.MainForm = Me
        AppState.SyncConfigFile()

        Dim cr As Cryptofit
        Dim timeFlush As Integer

        ' Reading TrastedConnection is wrapped so that settings that cannot be read end the
        ' program with an error message. Nothing else runs in this block.
        Try
            If Not My.Settings.TrastedConnection Then
            End If
        Catch ex As Exception
            MsgBox("Ошибка в работе программы.Свяжитесь с разработчиком.", MsgBoxStyle.Critical, "Системная ошибка")
            Me.Close()
            Application.Exit()
            Exit Sub
        End Try

        ' TrastedConnection path: entry parameters are loaded without a login form. In the
        ' turn-off state, ApplyTurnOff and KillCurrentProcess run and Exit is disabled; otherwise
        ' the temporary ddtmp.sxd file is deleted if present.
        If My.Settings.TrastedConnection Then
            AppState.IsConfigLoaded = False
            Dim afl As Boolean = False
            AppState.LoadEntryParams(afl)
            LicenseState.CheckTurnOff()
            If LicenseState.TurnOffCurrent Then
                LicenseState.ApplyTurnOff()
                DatabaseSession.KillCurrentProcess()
                Me.ExitMenuItem.Enabled = False
            ElseIf File.Exists(Path.GetTempPath & "\ddtmp.sxd") Then
                File.Delete(Path.GetTempPath & "\ddtmp.sxd")
            End If

            ' Both IsConfigLoaded and a non-zero ProfileId are needed to skip the login dialog. If
            ' either is missing, frmLogin must return Yes or the application exits.
            If AppState.IsConfigLoaded And AppState.ProfileId <> 0 Then
                If AppState.IsBusy Then
                    AppState.RefreshJobs(AppState.MainForm, False)
                    AppState.IsStarted = False
                End If

                AppState.MainForm.Text = "TalbeNex " & IIf(My.Settings.ShowServer, " - " & Trim(My.Settings.SQLServer) & "/" & Trim(My.Settings.DataBase) & " - ", "") & AppState.AppTitle
                AppState.MainForm.TrayIcon.Text = ("TalbeNex " & AppState.AppTitle).PadRight(60).Trim
                AppState.IsBusy = True
                ' This branch runs only when TrastedConnection is True, so both the temporary-lock
                ' menu item and the hide button end up hidden.
                AppState.MainForm.TemporaryLockMenuItem.Visible = Not My.Settings.TrastedConnection
                AppState.MainForm.HideButton.Visible = Not My.Settings.TrastedConnection
                ' Groups are loaded into ArDDGroups before the plugins, so plugins that call
                ' InDDGroups during loading see the user's groups.
                AppState.MainForm.GetDDGroups(AppState.MainForm.ArDDGroups)
                AppState.MainForm.LoadPlugins()
                GC.Collect()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Else
                ' Any dialog result other than Yes closes the form and exits before the key check
                ' runs.
                AppState.LoginForm = New frmLogin
                If AppState.LoginForm.ShowDialog <> Windows.Forms.DialogResult.Yes Then
                    Me.Close()
                    Application.Exit()
                    Exit Sub
                End If

                GC.Collect()
                GC.WaitForPendingFinalizers()
                GC.Collect()

                Me.Text = "TalbeNex " & IIf(My.Settings.ShowServer, " - " & Trim(My.Settings.SQLServer) & "/" & Trim(My.Settings.DataBase) & " - ", "") & AppState.AppTitle
                Me.TrayIcon.Text = ("TalbeNex " & AppState.AppTitle).PadRight(60).Trim
                AppState.IsStarted = False
            End If
        Else
            ' Path without TrastedConnection. In the turn-off state a stored user name and entry
            ' key are used for a silent login through AutorityProcess. If that did not set IsBusy,
            ' the database session is killed and the normal login dialog is shown.
            LicenseState.CheckTurnOff()
            If LicenseState.TurnOffCurrent Then
                LicenseState.ApplyTurnOff()
                Me.ExitMenuItem.Enabled = False
                If AppState.UserName <> "" And AppState.EntryKey <> "" Then
                    AppState.LoginForm = New frmLogin()
                    AppState.LoginForm.UsernameTextBox.Text = AppState.UserName
                    AppState.LoginForm.PasswordTextBox.Text = AppState.EntryKey
                    AppState.LoginForm.AutorityProcess()
                    AppState.LoginForm.Close()
                    AppState.LoginForm = Nothing
                End If
                If Not AppState.IsBusy Then
                    DatabaseSession.KillCurrentProcess()
                    AppState.LoginForm = New frmLogin
                    If AppState.LoginForm.ShowDialog() <> Windows.Forms.DialogResult.Yes Then
                        Me.Close()
                        Application.Exit()
                        Exit Sub
                    End If
                    If LicenseState.TurnOffCurrent And Not My.Settings.TrastedConnection Then DatabaseSession.ChooseServer()

                End If
            Else
                ' Outside the turn-off state the temporary file is removed and a normal login is
                ' required.
                If File.Exists(Path.GetTempPath & "\ddtmp.sxd") Then
                    File.Delete(Path.GetTempPath & "\ddtmp.sxd")
                End If

                AppState.LoginForm = New frmLogin
                If AppState.LoginForm.ShowDialog() <> Windows.Forms.DialogResult.Yes Then
                    Me.Close()
                    Application.Exit()
                    Exit Sub
                End If
            End If

            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()

            Me.Text = "TalbeNex " & IIf(My.Settings.ShowServer, " - " & Trim(My.Settings.SQLServer) & "/" & Trim(My.Settings.DataBase) & " - ", "") & AppState.AppTitle
            Me.TrayIcon.Text = ("TalbeNex " & AppState.AppTitle).PadRight(60).Trim
            AppState.IsStarted = False
        End If

        ' A failed TestConnection ends startup with an error before any layout or refresh happens.
        If Not AppState.TestConnection() Then
            MsgBox("Ошибка защиты программы.", MsgBoxStyle.Critical, "Системная ошибка")
            Application.Exit()
            Exit Sub
        End If

        ' Unlike the later checks, this Cryptofit also receives the application version, and the
        ' non-demo branch audits that version as well as the key.
        cr = New Cryptofit(My.Settings.SQLServer.Trim(), AppState.EncryptedPassword, My.Settings.DataBase.Trim(), My.Application.Info.Version.ToString)
        If cr.IsDemo() Then
            Me.DemoStatusLabel.Text = "Демонстрационная версия"
            ' Rnd returns a Single in [0, 1), so 6 * Rnd truncated by Int gives 0 to 5. For
            ' example 0.73 gives 4 and shows frm4Click; Case Else falls back to frm0Click.
            Dim tmp As Integer = CType(Int((6 * Rnd())), Integer)
            Dim DlgMsg0 As DialogResult
            Select Case tmp
                Case 0
                    Dim FrmMsg0 As New frm0Click
                    Me.ContextMenu.Enabled = False
                    DlgMsg0 = FrmMsg0.ShowDialog
                    Me.ContextMenu.Enabled = True
                Case 1
                    Dim FrmMsg1 As New frm1Click
                    Me.ContextMenu.Enabled = False
                    DlgMsg0 = FrmMsg1.ShowDialog
                    Me.ContextMenu.Enabled = True
                Case 2
                    Dim FrmMsg2 As New frm2Click
                    Me.ContextMenu.Enabled = False
                    DlgMsg0 = FrmMsg2.ShowDialog
                    Me.ContextMenu.Enabled = True
                Case 3
                    Dim FrmMsg3 As New frm3Click
                    Me.ContextMenu.Enabled = False
                    DlgMsg0 = FrmMsg3.ShowDialog
                    Me.ContextMenu.Enabled = True
                Case 4
                    Dim FrmMsg4 As New frm4Click
                    Me.ContextMenu.Enabled = False
                    DlgMsg0 = FrmMsg4.ShowDialog
                    Me.ContextMenu.Enabled = True
                Case 5
                    Dim FrmMsg5 As New frm5Click
                    Me.ContextMenu.Enabled = False
                    DlgMsg0 = FrmMsg5.ShowDialog
                    Me.ContextMenu.Enabled = True
                Case Else
                    Dim FrmMsg0 As New frm0Click
                    Me.ContextMenu.Enabled = False
                    DlgMsg0 = FrmMsg0.ShowDialog
                    Me.ContextMenu.Enabled = True
            End Select

            ' Only an OK result from the demo dialog continues. Any other result hides the tray
            ' icon, saves settings, closes the schedule form, clears AppState.MainForm and exits.
            If DlgMsg0 <> Windows.Forms.DialogResult.OK Then
                Me.TrayIcon.Visible = False
                My.Settings.Save()
                If AppState.SheduleForm IsNot Nothing Then
                    AppState.SheduleForm.Close()
                End If
                AppState.SheduleForm = Nothing
                AppState.MainForm = Nothing
                Application.Exit()
            End If
        Else
            Dim ps As New Personality(My.Settings.DataBase.Trim)
            ' Two checks run in turn: VersionAuditor with sVersionValid against GenereateLongWord,
            ' then the random cML method with sKeyValid. Each failure shows its own message and
            ' calls Application.Exit.
            Dim fl_valid As Boolean = cr.VersionAuditor(My.Application.Info.Version.ToString)
            Me.DemoStatusLabel.Text = String.Empty
            If Not fl_valid Or cr.sVersionValid <> ps.GenereateLongWord Then
                MsgBox("Неверная актуальная версия", MsgBoxStyle.Critical, "Системная ошибка")
                Application.Exit()
            End If
            Dim rnd As New Random
            Dim first_number As Integer = rnd.Next(1, 6)
            Dim myMethodInfoX As MethodInfo = cr.GetType().GetMethod("cML" & first_number.ToString())
            fl_valid = CBool(myMethodInfoX.Invoke(cr, New Object() {}))
            If Not fl_valid Or cr.sKeyValid <> ps.GenereateLongWord Then
                MsgBox("Лицензия не действительна", MsgBoxStyle.Critical, "Системная ошибка")
                Application.Exit()
            End If
        End If

        My.Settings.Save()
        Me.TopMost = My.Settings.OnTop
        ' The opacity setting is a percentage, so a stored 85 gives Opacity 0.85.
        Me.Opacity = My.Settings.opacity / 100
        Me.Width = My.Settings.WindowWith
        Me.Height = My.Settings.WindowHeight

        ' The toolbar icon set follows ImageSize: MyXS uses 24-pixel images in a 30-pixel strip,
        ' MyS 32 in 39, MyM 48 in 55. Any other value keeps the designer images. Each image is
        ' read from an embedded resource stream.
        Select Case My.Settings.ImageSize
            Case "MyXS"
                Me.MainToolStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
                Me.MainToolStrip.Size = New System.Drawing.Size(832, 30)
                Me.AboutButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.About.ico"))
                Me.DirectumButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.mail.ico"))
                Me.ListButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.class.ico"))
                Me.RefreshButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.update.ico"))
                Me.ColumnSetUpButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.zoom_in.ico"))
                Me.GroupButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.LevelUp.ico"))
                Me.SetUpButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.SetUp.ico"))
                Me.HideButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.Block.ico"))
                Me.LoginButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.Lock.ico"))
                Me.HelpButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.HelpBlue.ico"))
            Case "MyS"
                Me.MainToolStrip.ImageScalingSize = New System.Drawing.Size(32, 32)
                Me.MainToolStrip.Size = New System.Drawing.Size(832, 39)
                Me.AboutButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.About256.ico"))
                Me.DirectumButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.mail256.ico"))
                Me.ListButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.class256.ico"))
                Me.RefreshButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.update256.ico"))
                Me.ColumnSetUpButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.zoom_in256.ico"))
                Me.GroupButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.LevelUp256.ico"))
                Me.SetUpButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.SetUp256.ico"))
                Me.HideButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.Block256.ico"))
                Me.LoginButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.Lock256.ico"))
                Me.HelpButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.HelpBlue256.ico"))
            Case "MyM"
                Me.MainToolStrip.ImageScalingSize = New System.Drawing.Size(48, 48)
                Me.MainToolStrip.Size = New System.Drawing.Size(832, 55)
                Me.AboutButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.About512.ico"))
                Me.DirectumButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.mail512.ico"))
                Me.ListButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.class512.ico"))
                Me.RefreshButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.update512.ico"))
                Me.ColumnSetUpButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.zoom_in512.ico"))
                Me.GroupButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.LevelUp512.ico"))
                Me.SetUpButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.SetUp512.ico"))
                Me.HideButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.Block512.ico"))
                Me.LoginButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.Lock512.ico"))
                Me.HelpButton.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.HelpBlue512.ico"))
        End Select
        ' The tray menu uses the same size codes with its own icon files. The exit icon file sizes
        ' run 24, 32 and 64 while the scaling sizes run 24, 32 and 48.
        Select Case My.Settings.ImageSizeMenu
            Case "MyXS"
                My.Settings.ImageSizeMenu = "MyXS"
                Me.ContextMenu.ImageScalingSize = New System.Drawing.Size(24, 24)
                Me.TasksMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.List24.ico"))
                Me.DirectumMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.mail.ico"))
                Me.NewTasksMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.class.ico"))
                Me.SettingsMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.SetUp.ico"))
                Me.TemporaryLockMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.Block.ico"))
                Me.SwitchUserMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.Lock.ico"))
                Me.HelpMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.HelpBlue.ico"))
                Me.ExitMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.Exit24.ico"))
            Case "MyS"
                My.Settings.ImageSizeMenu = "MyS"
                Me.ContextMenu.ImageScalingSize = New System.Drawing.Size(32, 32)
                Me.TasksMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.List256.ico"))
                Me.DirectumMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.mail256.ico"))
                Me.NewTasksMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.class256.ico"))
                Me.SettingsMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.SetUp256.ico"))
                Me.TemporaryLockMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.Block256.ico"))
                Me.SwitchUserMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.Lock256.ico"))
                Me.HelpMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.HelpBlue256.ico"))
                Me.ExitMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.Exit32.ico"))
            Case "MyM"
                My.Settings.ImageSizeMenu = "MyM"
                Me.ContextMenu.ImageScalingSize = New System.Drawing.Size(48, 48)
                Me.DirectumMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.mail512.ico"))
                Me.TasksMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.List512.ico"))
                Me.NewTasksMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.class512.ico"))
                Me.SettingsMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.SetUp512.ico"))
                Me.TemporaryLockMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.Block512.ico"))
                Me.SwitchUserMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.Lock512.ico"))
                Me.HelpMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.HelpBlue512.ico"))
                Me.ExitMenuItem.Image = System.Drawing.Image.FromStream(AppState.GetManifestStream("Resources.Exit64.ico"))
        End Select

        ' The grid sits 3 pixels below the toolbar and fills the rest of the form above the status
        ' bar, less 37 pixels. For example a 39-pixel strip, a 600-pixel form and a 22-pixel
        ' status bar give Top 42 and Height 499.
        Me.JobsGrid.Top = Me.MainToolStrip.Size.Height + 3
        Me.JobsGrid.Height = (Me.Height - Me.JobsGrid.Top) - Me.StatusBar.Height - 37
        Me.MainToolStrip.Refresh()
        Me.Refresh()
        'Calculate the settings

        If My.Settings.WindowLeft > Screen.PrimaryScreen.WorkingArea.Width - 20 Or My.Settings.WindowLeft + Me.Width < 20 Then
            'Try to set the window offscreen, reset to default
            Me.Left = 20
        Else
            ' The saved left edge is reused only if the window stays at least 20 pixels on screen.
            ' With a 1920-pixel working width, a saved left of 1910 fails the test and the window
            ' is placed at 20.
            Me.Left = My.Settings.WindowLeft
        End If
        ' The same 20-pixel rule is applied to the top edge against the working-area height.
        If My.Settings.WindowTop > Screen.PrimaryScreen.WorkingArea.Height - 20 Or My.Settings.WindowTop + Me.Height < 20 Then
            Me.Top = 20
        Else
            Me.Top = My.Settings.WindowTop
        End If

        ' The grid layout is loaded before the first refresh, so the jobs fill an already
        ' configured grid.
        Me.DataSource = Me.MainDataSet
        AppState.LoadGridLayout()

        AppState.RefreshJobs(Me, False)
        ' The refresh period from GetUpdateTime is stored in the settings and then used for the
        ' timer interval.
        My.Settings.UpdateTime = AppState.GetUpdateTime()
        ' The form stays fully transparent until frmMain_Shown sets the stored opacity and decides
        ' whether it is visible.
        Me.Opacity = 0

        ' UpdateTime is in minutes, so 5 gives 5 * 1000 * 60 = 300000 ms. A Windows Forms timer
        ' interval must be at least 1, so the value has to be positive.
        Me.UpdateTimer.Interval = My.Settings.UpdateTime * 1000 * 60
        Me.UpdateTimer.Start()

        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()

        ' From here on, Resize and Move write size and position to My.Settings.
        StartUpLocation = False
        ' The inactivity monitor starts only for a positive flush time; zero or less leaves it
        ' off.
        timeFlush = AppState.GetTimeFlush()
        If timeFlush > 0 Then
            AppState.StartInactiveMonitor(timeFlush)
        End If
    End Sub

    ''' <summary>
    ''' Reading DontDockingMainWind also checks that the settings can be read. If it throws, every
    ''' TalbeNex* settings folder is deleted, the program is started again through the command from
    ''' RunApplication, and this instance exits.
    ''' </summary>
    Private Sub Me_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        Dim settingsUnreadable As Boolean
        Try
            Dim dontDocking As Boolean = My.Settings.DontDockingMainWind
        Catch ex As Exception
            settingsUnreadable = True
        End Try

        If settingsUnreadable = True Then
            ClearSettingsFolders()
            Dim commandLine As String
            commandLine = LicenseState.RunApplication(" window ")
            ' An empty command line means no restart command was found. The error is shown, and
            ' the instance exits in both cases.
            If commandLine.Length > 0 Then
                LicenseState.ShowLoading()
                Shell("""""" & commandLine, AppWinStyle.MinimizedFocus, False, -1)
            Else
                MsgBox("Сервер не найден или Вы не установили свободного заместителя", MsgBoxStyle.Critical, "Системная ошибка")
            End If
            Application.Exit()
            Exit Sub
        End If

        ' пристыковка
        If Me.WindowState = FormWindowState.Normal Then
            ' Snapping to the working-area edges. A left or top edge within 10 pixels of 0 becomes
            ' 0. For a 400-pixel window on a 1920-pixel area, a Left of 1515 lies between 1510 and
            ' 1530 and becomes 1520. After a snap the handler returns without saving the position.
            If Not My.Settings.DontDockingMainWind Then
                If Me.Left < 10 And Me.Left > -10 Then
                    Me.Left = 0
                    Exit Sub
                End If
                If Me.Top < 10 And Me.Top > -10 Then
                    Me.Top = 0
                    Exit Sub
                End If

                If Me.Left > (Screen.PrimaryScreen.WorkingArea.Width - Me.Width - 10) And Me.Left < (Screen.PrimaryScreen.WorkingArea.Width - Me.Width + 10) Then
                    Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width)
                    Exit Sub
                End If
                If Me.Top > (Screen.PrimaryScreen.WorkingArea.Height - Me.Height - 10) And Me.Top < (Screen.PrimaryScreen.WorkingArea.Height - Me.Height + 10) Then
                    Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height)
                    Exit Sub
                End If
            End If
            ' Position is stored only when no snap happened and startup has finished. Moves of a
            ' minimized or maximized window are not stored here.
            If Not StartUpLocation Then
                My.Settings.WindowWith = Me.Width
                My.Settings.WindowHeight = Me.Height
                My.Settings.WindowTop = Me.Top
                My.Settings.WindowLeft = Me.Left
            End If
        End If

    End Sub

    ''' <summary>
    ''' Tray-menu command that toggles the window. A locked window first needs the unlock dialog.
    ''' Otherwise a visible window is simply hidden, without minimizing.
    ''' </summary>
    Private Sub TasksMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TasksMenuItem.Click
        If AppState.IsStarted Then
            If AppState.BlockForm Is Nothing Then
                AppState.BlockForm = New frmBlock
                AppState.BlockForm.ShowDialog()
                AppState.BlockForm = Nothing
                If Not AppState.IsStarted Then
                    If Me.Visible Then
                        Me.Visible = False
                    Else
                        Me.Visible = True
                        If My.Settings.AlwaisDock Then
                            Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
                            Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height
                        End If
                        Me.TopMost = True
                        If My.Settings.OnTop = False Then Me.TopMost = False
                        Me.Focus()
                    End If
                End If
            End If
        Else
            If Me.Visible Then
                Me.Visible = False
            Else
                Me.Visible = True
                ' Only a recorded Maximized or Normal state is applied on restore. If the form is
                ' minimized and varWindowState holds neither, it stays minimized.
                If Me.varWindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Maximized
                If Me.varWindowState = FormWindowState.Normal Then Me.WindowState = FormWindowState.Normal

                Me.LocateCurrentRow()
                If My.Settings.AlwaisDock Then
                    Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
                    Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height
                End If
                Me.TopMost = True
                If My.Settings.OnTop = False Then Me.TopMost = False

                Me.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Deletes every TalbeNex* folder under the company folder, in both LocalApplicationData and
    ''' ApplicationData, and skips any that cannot be removed. The array starts with two empty
    ''' entries. When GetDirectories fails, the loop sees Nothing, for which Directory.Exists
    ''' returns False.
    ''' </summary>
    Private Sub ClearSettingsFolders()
        Dim folder As String
        Dim folders As String() = New String(1) {}
        Try
            folders = Directory.GetDirectories(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & Trim(Application.CompanyName), "TalbeNex*")
        Catch ex As Exception

        End Try
        For Each folder In folders
            If Directory.Exists(folder) Then
                Try
                    Directory.Delete(folder, True)
                Catch ex As Exception

                End Try
            End If
        Next
        ' If this second GetDirectories call throws, folders still holds the first list. Those
        ' folders are already deleted, so Directory.Exists skips them.
        Try
            folders = Directory.GetDirectories(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & Trim(Application.CompanyName), "TalbeNex*")
        Catch ex As Exception

        End Try
        For Each folder In folders
            If Directory.Exists(folder) Then
                Try
                    Directory.Delete(folder, True)
                Catch ex As Exception

                End Try
            End If
        Next
    End Sub

#Region "TimerDelegates"

    ''' <summary>
    ''' Tray-icon animation. At the 50 ms interval each tick shows the next of 18 frames, with codes
    ''' stepping by 20 from 000 to 340. The last frame restores the idle icon and switches to a 3000
    ''' ms pause. The tick after the pause sets 50 ms again, so the cycle repeats until Animation is
    ''' off.
    ''' </summary>
    Private Sub TimerTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnimationTimer.Tick
        If Me.AnimationTimer.Interval = 50 Then
            If My.Settings.Animation = True Then
                ' "Resource_" is nine characters long, so Mid from position 10 for three
                ' characters yields the frame code. For example "Resource_020" gives 20 and shows
                ' the second frame.
                Dim frameStep As Integer = CInt(Mid(Me.CurrentIcon, 10, 3))
                Select Case frameStep
                    Case 0
                        Me.TrayIcon.Icon = My.Resources.Stop_5
                        Me.CurrentIcon = "Resource_020"
                    Case 20
                        Me.TrayIcon.Icon = My.Resources.Stop_5_r
                        Me.CurrentIcon = "Resource_040"
                    Case 40
                        Me.TrayIcon.Icon = My.Resources.Stop_5_rr
                        Me.CurrentIcon = "Resource_060"
                    Case 60
                        Me.TrayIcon.Icon = My.Resources.Stop_5_rrr
                        Me.CurrentIcon = "Resource_080"
                    Case 80
                        Me.TrayIcon.Icon = My.Resources.Stop_5_G
                        Me.CurrentIcon = "Resource_100"
                    Case 100
                        Me.TrayIcon.Icon = My.Resources.Stop_5_Gr
                        Me.CurrentIcon = "Resource_120"
                    Case 120
                        Me.TrayIcon.Icon = My.Resources.Stop_5_Grr
                        Me.CurrentIcon = "Resource_140"
                    Case 140
                        Me.TrayIcon.Icon = My.Resources.Stop_5_Grrr
                        Me.CurrentIcon = "Resource_160"
                    Case 160
                        Me.TrayIcon.Icon = My.Resources.Stop_5_GB
                        Me.CurrentIcon = "Resource_180"
                    Case 180
                        Me.TrayIcon.Icon = My.Resources.Stop_5_GBr
                        Me.CurrentIcon = "Resource_200"
                    Case 200
                        Me.TrayIcon.Icon = My.Resources.Stop_5_GBrr
                        Me.CurrentIcon = "Resource_220"
                    Case 220
                        Me.TrayIcon.Icon = My.Resources.Stop_5_GBrrr
                        Me.CurrentIcon = "Resource_240"
                    Case 240
                        Me.TrayIcon.Icon = My.Resources.Stop_5_B
                        Me.CurrentIcon = "Resource_260"
                    Case 260
                        Me.TrayIcon.Icon = My.Resources.Stop_5_Br
                        Me.CurrentIcon = "Resource_280"
                    Case 280
                        Me.TrayIcon.Icon = My.Resources.Stop_5_Brr
                        Me.CurrentIcon = "Resource_300"
                    Case 300
                        Me.TrayIcon.Icon = My.Resources.Stop_5_Brrr
                        Me.CurrentIcon = "Resource_320"
                    Case 320
                        Me.TrayIcon.Icon = My.Resources.Stop_5_0
                        Me.CurrentIcon = "Resource_340"
                    Case 340
                        Me.TrayIcon.Icon = My.Resources.Stop_4
                        Me.CurrentIcon = "Resource_000"
                        Me.AnimationTimer.Interval = 3000
                End Select
            Else
                ' With animation turned off, the icon and frame code are reset and the timer is
                ' stopped at its 50 ms interval, so a later Start begins at the first frame.
                Me.TrayIcon.Icon = My.Resources.Stop_4
                Me.CurrentIcon = "Resource_000"
                Me.AnimationTimer.Interval = 50
                Me.AnimationTimer.Stop()
            End If
        Else
            Me.AnimationTimer.Interval = 50
        End If
    End Sub

    ''' <summary>
    ''' Periodic refresh. RefreshJobs gets False once retrying has reached DefaultRetryLimit, and
    ''' True in every other case.
    ''' </summary>
    Private Sub TimerUpdateTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpdateTimer.Tick
        If AppState.IsRetrying And AppState.RetryCount >= AppState.DefaultRetryLimit Then
            AppState.RefreshJobs(Me, False)
        Else
            AppState.RefreshJobs(Me, True)
        End If
    End Sub

    ''' <summary>
    ''' Refresh button handler: license or demo check, then a job refresh. If the Cryptofit cannot
    ''' be built, a balloon shows the error text, the retry state is reset and the method returns
    ''' without refreshing.
    ''' </summary>
    Private Sub RefreshClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshButton.Click

        Dim cr As Cryptofit = Nothing
        Try
            cr = New Cryptofit(My.Settings.SQLServer.Trim(), AppState.EncryptedPassword, My.Settings.DataBase.Trim(), String.Empty)
        Catch ex As Exception
            Me.TrayIcon.ShowBalloonTip(1, "         Ошибка Лицензии: " & AppState.AppTitle, "        Ошибка Лицензии : Проверка лицензии не выполнена. Требуется завершение работы." & ex.Message, ToolTipIcon.Error)
            AppState.IsRetrying = False
            AppState.RetryCount = 0
        End Try

        If cr Is Nothing Then
            Exit Sub
        End If

        If cr.IsDemo() Then
            Me.DemoStatusLabel.Text = "Демонстрационная версия"
            ' The demo dialog appears only when more than 1,800,000 ms (30 minutes) of tick count
            ' have passed beyond RetryLimitCount, or when LastRunAt plus one hour is earlier than
            ' now plus two seconds. For example LastRunAt 10:00 and now 11:05 gives 11:00 <
            ' 11:05:02, so the dialog appears.
            If AppState.RetryLimitCount + 1800000 < My.Computer.Clock.TickCount Or DateTime.Compare(AppState.LastRunAt.AddHours(1), Now.AddSeconds(2)) < 0 Then
                Dim tmp As Integer = CType(Int((6 * Rnd())), Integer)
                Dim DlgMsg0 As DialogResult
                Select Case tmp
                    Case 0
                        Dim FrmMsg0 As New frm0Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg0.ShowDialog
                        Me.ContextMenu.Enabled = True
                    Case 1
                        Dim FrmMsg1 As New frm1Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg1.ShowDialog
                        Me.ContextMenu.Enabled = True
                    Case 2
                        Dim FrmMsg2 As New frm2Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg2.ShowDialog
                        Me.ContextMenu.Enabled = True
                    Case 3
                        Dim FrmMsg3 As New frm3Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg3.ShowDialog
                        Me.ContextMenu.Enabled = True
                    Case 4
                        Dim FrmMsg4 As New frm4Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg4.ShowDialog
                        Me.ContextMenu.Enabled = True
                    Case 5
                        Dim FrmMsg5 As New frm5Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg5.ShowDialog
                        Me.ContextMenu.Enabled = True
                    Case Else
                        Dim FrmMsg0 As New frm0Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg0.ShowDialog
                        Me.ContextMenu.Enabled = True
                End Select

                If DlgMsg0 <> Windows.Forms.DialogResult.OK Then
                    Me.TrayIcon.Visible = False
                    My.Settings.Save()
                    If AppState.SheduleForm IsNot Nothing Then
                        AppState.SheduleForm.Close()
                    End If
                    AppState.SheduleForm = Nothing
                    AppState.MainForm = Nothing
                    Application.Exit()
                End If
            End If
        Else
            Dim ps As New Personality(My.Settings.DataBase.Trim)
            Dim rnd As New Random
            Dim first_number As Object = rnd.Next(1, 6)
            Dim myMethodInfoX As MethodInfo = cr.GetType().GetMethod("cML" & first_number.ToString())
            Me.DemoStatusLabel.Text = String.Empty
            Dim fl_valid As Boolean = CBool(myMethodInfoX.Invoke(cr, New Object() {}))
            If Not fl_valid Or cr.sKeyValid <> ps.GenereateLongWord Then
                MsgBox("Лицензия не действительна", MsgBoxStyle.Critical, "Системная ошибка")
                Application.Exit()
            End If
        End If
        ' RefreshJobs runs after both the demo and the key path, unless the Cryptofit could not be
        ' built.
        AppState.RefreshJobs(Me, False)
    End Sub

#End Region

    ''' <summary>
    ''' Switch-user command. Any unlock dialog is closed and disposed first, so the login form is
    ''' the only modal window. The login's result is not examined, and the version and key checks
    ''' run afterwards either way.
    ''' </summary>
    Private Sub SwitchUser(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SwitchUserMenuItem.Click, LoginButton.Click

        If AppState.BlockForm IsNot Nothing Then
            AppState.BlockForm.Close()
            AppState.BlockForm.Dispose()
            AppState.BlockForm = Nothing
        End If

        AppState.LoginForm = New frmLogin
        AppState.LoginForm.PasswordTextBox.Text = String.Empty
        AppState.LoginForm.ShowDialog()

        ' The Cryptofit is rebuilt after the login, using the then-current EncryptedPassword and
        ' the application version.
        Dim cr As New Cryptofit(My.Settings.SQLServer.Trim(), AppState.EncryptedPassword, My.Settings.DataBase.Trim(), My.Application.Info.Version.ToString)
        If cr.IsDemo() Then
            Me.DemoStatusLabel.Text = "Демонстрационная версия"
            If AppState.RetryLimitCount + 1800000 < My.Computer.Clock.TickCount Or DateTime.Compare(AppState.LastRunAt.AddHours(1), Now.AddSeconds(2)) < 0 Then
                Dim tmp As Integer = CType(Int((6 * Rnd())), Integer)
                Dim DlgMsg0 As DialogResult
                Select Case tmp
                    Case 0
                        Dim FrmMsg0 As New frm0Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg0.ShowDialog
                        Me.ContextMenu.Enabled = True
                    Case 1
                        Dim FrmMsg1 As New frm1Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg1.ShowDialog
                        Me.ContextMenu.Enabled = True
                    Case 2
                        Dim FrmMsg2 As New frm2Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg2.ShowDialog
                        Me.ContextMenu.Enabled = True
                    Case 3
                        Dim FrmMsg3 As New frm3Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg3.ShowDialog
                        Me.ContextMenu.Enabled = True
                    Case 4
                        Dim FrmMsg4 As New frm4Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg4.ShowDialog
                        Me.ContextMenu.Enabled = True
                    Case 5
                        Dim FrmMsg5 As New frm5Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg5.ShowDialog
                        Me.ContextMenu.Enabled = True
                    Case Else
                        Dim FrmMsg0 As New frm0Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg0.ShowDialog
                        Me.ContextMenu.Enabled = True
                End Select

                If DlgMsg0 <> Windows.Forms.DialogResult.OK Then
                    Me.TrayIcon.Visible = False
                    My.Settings.Save()
                    If AppState.SheduleForm IsNot Nothing Then
                        AppState.SheduleForm.Close()
                    End If
                    AppState.SheduleForm = Nothing
                    AppState.MainForm = Nothing
                    Application.Exit()
                End If
            End If
        Else
            Dim ps As New Personality(My.Settings.DataBase.Trim)
            Dim fl_valid As Boolean = cr.VersionAuditor(My.Application.Info.Version.ToString)
            Me.DemoStatusLabel.Text = String.Empty
            If Not fl_valid Or cr.sVersionValid <> ps.GenereateLongWord Then
                MsgBox("Неверная актуальная версия", MsgBoxStyle.Critical, "Системная ошибка")
                Application.Exit()
            End If
            Dim rnd As New Random
            Dim first_number As Integer = rnd.Next(1, 6)
            Dim myMethodInfoX As MethodInfo = cr.GetType().GetMethod("cML" & first_number.ToString())
            fl_valid = CBool(myMethodInfoX.Invoke(cr, New Object() {}))
            If Not fl_valid Or cr.sKeyValid <> ps.GenereateLongWord Then
                MsgBox("Лицензия не действительна", MsgBoxStyle.Critical, "Системная ошибка")
                Application.Exit()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the external main window through WorkPoint. A locked window must first be unlocked
    ''' with frmBlock. The demo time gate or key check follows, then the wait form is shown and
    ''' OpenMainWindow is called with the entry key.
    ''' </summary>
    Private Sub DirectumClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DirectumMenuItem.Click, DirectumButton.Click
        If AppState.IsStarted Then
            If AppState.BlockForm Is Nothing Then
                AppState.BlockForm = New frmBlock
                AppState.BlockForm.ShowDialog()
                AppState.BlockForm = Nothing
                If Not AppState.IsStarted Then
                    Dim cr As New Cryptofit(My.Settings.SQLServer.Trim(), AppState.EncryptedPassword, My.Settings.DataBase.Trim(), String.Empty)
                    If cr.IsDemo() Then
                        Me.DemoStatusLabel.Text = "Демонстрационная версия"
                        If AppState.RetryLimitCount + 1800000 < My.Computer.Clock.TickCount Or DateTime.Compare(AppState.LastRunAt.AddHours(1), Now.AddSeconds(2)) < 0 Then
                            Dim tmp As Integer = CType(Int((6 * Rnd())), Integer)
                            Dim DlgMsg0 As DialogResult
                            Select Case tmp
                                Case 0
                                    Dim FrmMsg0 As New frm0Click
                                    Me.ContextMenu.Enabled = False
                                    DlgMsg0 = FrmMsg0.ShowDialog
                                    Me.ContextMenu.Enabled = True
                                Case 1
                                    Dim FrmMsg1 As New frm1Click
                                    Me.ContextMenu.Enabled = False
                                    DlgMsg0 = FrmMsg1.ShowDialog
                                    Me.ContextMenu.Enabled = True
                                Case 2
                                    Dim FrmMsg2 As New frm2Click
                                    Me.ContextMenu.Enabled = False
                                    DlgMsg0 = FrmMsg2.ShowDialog
                                    Me.ContextMenu.Enabled = True
                                Case 3
                                    Dim FrmMsg3 As New frm3Click
                                    Me.ContextMenu.Enabled = False
                                    DlgMsg0 = FrmMsg3.ShowDialog
                                    Me.ContextMenu.Enabled = True
                                Case 4
                                    Dim FrmMsg4 As New frm4Click
                                    Me.ContextMenu.Enabled = False
                                    DlgMsg0 = FrmMsg4.ShowDialog
                                    Me.ContextMenu.Enabled = True
                                Case 5
                                    Dim FrmMsg5 As New frm5Click
                                    Me.ContextMenu.Enabled = False
                                    DlgMsg0 = FrmMsg5.ShowDialog
                                    Me.ContextMenu.Enabled = True
                                Case Else
                                    Dim FrmMsg0 As New frm0Click
                                    Me.ContextMenu.Enabled = False
                                    DlgMsg0 = FrmMsg0.ShowDialog
                                    Me.ContextMenu.Enabled = True
                            End Select

                            If DlgMsg0 <> Windows.Forms.DialogResult.OK Then
                                Me.TrayIcon.Visible = False
                                My.Settings.Save()
                                If AppState.SheduleForm IsNot Nothing Then
                                    AppState.SheduleForm.Close()
                                End If
                                AppState.SheduleForm = Nothing
                                AppState.MainForm = Nothing
                                Application.Exit()
                            End If
                        End If
                    Else
                        Dim ps As New Personality(My.Settings.DataBase.Trim)
                        Dim rnd As New Random
                        Dim first_number As Object = rnd.Next(1, 6)
                        Dim myMethodInfoX As MethodInfo = cr.GetType().GetMethod("cML" & first_number.ToString())
                        Me.DemoStatusLabel.Text = String.Empty
                        Dim fl_valid As Boolean = CBool(myMethodInfoX.Invoke(cr, New Object() {}))
                        If Not fl_valid Or cr.sKeyValid <> ps.GenereateLongWord Then
                            MsgBox("Лицензия не действительна", MsgBoxStyle.Critical, "Системная ошибка")
                            Application.Exit()
                        End If
                    End If
                    My.Forms.frmWait.Show()
                    Dim Wp As WorkPoint = New WorkPoint(My.Settings.SQLServer.Trim(), My.Settings.DataBase.Trim(), My.Settings.TrastedConnection, AppState.UserName)
                    ' On failure the main form is activated before the message box, so
                    ' WorkPoint.LastError appears over this window.
                    If Not Wp.OpenMainWindow(AppState.EntryKey) Then
                        Me.Activate()
                        MessageBox.Show(Wp.LastError)
                    End If
                    ' The WorkPoint reference is dropped and a full collection is forced, with
                    ' finalizers run between two passes, so objects it held are finalized before
                    ' the handler returns.
                    Wp = Nothing
                    GC.Collect()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                End If
            End If
        Else
            Dim cr As New Cryptofit(My.Settings.SQLServer.Trim(), AppState.EncryptedPassword, My.Settings.DataBase.Trim(), String.Empty)
            If cr.IsDemo() Then
                Me.DemoStatusLabel.Text = "Демонстрационная версия"
                If AppState.RetryLimitCount + 1800000 < My.Computer.Clock.TickCount Or DateTime.Compare(AppState.LastRunAt.AddHours(1), Now.AddSeconds(2)) < 0 Then
                    Dim tmp As Integer = CType(Int((6 * Rnd())), Integer)
                    Dim DlgMsg0 As DialogResult
                    Select Case tmp
                        Case 0
                            Dim FrmMsg0 As New frm0Click
                            Me.ContextMenu.Enabled = False
                            DlgMsg0 = FrmMsg0.ShowDialog
                            Me.ContextMenu.Enabled = True
                        Case 1
                            Dim FrmMsg1 As New frm1Click
                            Me.ContextMenu.Enabled = False
                            DlgMsg0 = FrmMsg1.ShowDialog
                            Me.ContextMenu.Enabled = True
                        Case 2
                            Dim FrmMsg2 As New frm2Click
                            Me.ContextMenu.Enabled = False
                            DlgMsg0 = FrmMsg2.ShowDialog
                            Me.ContextMenu.Enabled = True
                        Case 3
                            Dim FrmMsg3 As New frm3Click
                            Me.ContextMenu.Enabled = False
                            DlgMsg0 = FrmMsg3.ShowDialog
                            Me.ContextMenu.Enabled = True
                        Case 4
                            Dim FrmMsg4 As New frm4Click
                            Me.ContextMenu.Enabled = False
                            DlgMsg0 = FrmMsg4.ShowDialog
                            Me.ContextMenu.Enabled = True
                        Case 5
                            Dim FrmMsg5 As New frm5Click
                            Me.ContextMenu.Enabled = False
                            DlgMsg0 = FrmMsg5.ShowDialog
                            Me.ContextMenu.Enabled = True
                        Case Else
                            Dim FrmMsg0 As New frm0Click
                            Me.ContextMenu.Enabled = False
                            DlgMsg0 = FrmMsg0.ShowDialog
                            Me.ContextMenu.Enabled = True
                    End Select

                    If DlgMsg0 <> Windows.Forms.DialogResult.OK Then
                        Me.TrayIcon.Visible = False
                        My.Settings.Save()
                        If AppState.SheduleForm IsNot Nothing Then
                            AppState.SheduleForm.Close()
                        End If
                        AppState.SheduleForm = Nothing
                        AppState.MainForm = Nothing
                        Application.Exit()
                    End If
                End If
            Else
                Dim ps As New Personality(My.Settings.DataBase.Trim)
                Dim rnd As New Random
                Dim first_number As Object = rnd.Next(1, 6)
                Dim myMethodInfoX As MethodInfo = cr.GetType().GetMethod("cML" & first_number.ToString())
                Me.DemoStatusLabel.Text = String.Empty
                Dim fl_valid As Boolean = CBool(myMethodInfoX.Invoke(cr, New Object() {}))
                If Not fl_valid Or cr.sKeyValid <> ps.GenereateLongWord Then
                    MsgBox("Лицензия не действительна", MsgBoxStyle.Critical, "Системная ошибка")
                    Application.Exit()
                End If
            End If
            My.Forms.frmWait.Show()
            Dim Wp As WorkPoint = New WorkPoint(My.Settings.SQLServer.Trim(), My.Settings.DataBase.Trim(), My.Settings.TrastedConnection, AppState.UserName)
            If Not Wp.OpenMainWindow(AppState.EntryKey) Then
                Me.Activate()
                MessageBox.Show(Wp.LastError)
            End If
            Wp = Nothing
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        End If
    End Sub

    ''' <summary>
    ''' Opens one job's form through WorkPoint.OpenJobForm with the entry key. A failure activates
    ''' this form and shows LastError. Callers check that the id is non-zero first.
    ''' </summary>
    Private Sub OpenTask(ByVal iJobid As Integer)

        Dim Wp As WorkPoint = New WorkPoint(My.Settings.SQLServer.Trim(), My.Settings.DataBase.Trim(), My.Settings.TrastedConnection, AppState.UserName)
        If Not Wp.OpenJobForm(iJobid, AppState.EntryKey) Then
            Me.Activate()
            MsgBox(Wp.LastError)
        End If
        Wp = Nothing
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Locks the window: the state is recorded, the form hidden, the tray text gets a lock suffix
    ''' and the menu item is disabled. IsStarted = True makes the tray and menu handlers show
    ''' frmBlock before they act.
    ''' </summary>
    Private Sub TemporaryLockMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TemporaryLockMenuItem.Click
        If Me.Visible Then
            If Me.WindowState = FormWindowState.Maximized Then Me.varWindowState = FormWindowState.Maximized
            If Me.WindowState = FormWindowState.Normal Then Me.varWindowState = FormWindowState.Normal
            Me.Visible = False
        End If
        AppState.MainForm.TrayIcon.Text = ("TalbeNex " & AppState.AppTitle & " - Временно Заблокирована").PadRight(60).Trim
        Me.TemporaryLockMenuItem.Enabled = False
        AppState.IsStarted = True
    End Sub

    ''' <summary>
    ''' Same lock as the menu item, after a key check. It also disables the settings menu item.
    ''' </summary>
    Private Sub HideButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideButton.Click
        Dim cr As New Cryptofit(My.Settings.SQLServer.Trim(), AppState.EncryptedPassword, My.Settings.DataBase.Trim(), String.Empty)
        If Not cr.IsDemo() Then
            Dim ps As New Personality(My.Settings.DataBase.Trim)
            Dim rnd As New Random
            Dim first_number As Object = rnd.Next(1, 6)
            Dim myMethodInfoX As MethodInfo = cr.GetType().GetMethod("cML" & first_number.ToString())
            Dim boolX As Boolean = CBool(myMethodInfoX.Invoke(cr, New Object() {}))
            If Not boolX Or cr.sKeyValid <> ps.GenereateLongWord Then
                MsgBox("Лицензия не действительна", MsgBoxStyle.Critical, "Системная ошибка")
                Application.Exit()
            End If
        End If
        If Me.Visible Then
            Me.Visible = False
        End If
        AppState.MainForm.TrayIcon.Text = ("TalbeNex " & AppState.AppTitle & " - Временно Заблокирована").PadRight(60).Trim
        Me.SettingsMenuItem.Enabled = False
        Me.TemporaryLockMenuItem.Enabled = False
        AppState.IsStarted = True
    End Sub

    Private Sub ListClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListButton.Click, NewTasksMenuItem.Click
    End Sub

    ''' <summary>
    ''' Runs the key check for non-demo installs, then opens the help file.
    ''' </summary>
    Private Sub HelpClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpMenuItem.Click, HelpButton.Click
        Dim cr As New Cryptofit(My.Settings.SQLServer.Trim(), AppState.EncryptedPassword, My.Settings.DataBase.Trim(), String.Empty)
        If Not cr.IsDemo() Then
            Dim ps As New Personality(My.Settings.DataBase.Trim)
            Dim rnd As New Random
            Dim first_number As Object = rnd.Next(1, 6)
            Dim myMethodInfoX As MethodInfo = cr.GetType().GetMethod("cML" & first_number.ToString())
            Dim boolX As Boolean = CBool(myMethodInfoX.Invoke(cr, New Object() {}))
            If Not boolX Or cr.sKeyValid <> ps.GenereateLongWord Then
                MsgBox("Лицензия не действительна", MsgBoxStyle.Critical, "Системная ошибка")
                Application.Exit()
            End If
        End If
        AppState.OpenHelpFile()
    End Sub

    ''' <summary>
    ''' Toggles the column chooser: an open, undisposed chooser is closed and forgotten. Otherwise,
    ''' after the key check, a new chooser is opened for the grid's first table.
    ''' </summary>
    Private Sub ColumnSetUpClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColumnSetUpButton.Click
        If FieldChooser IsNot Nothing AndAlso Not FieldChooser.IsDisposed Then
            FieldChooser.Close()
            FieldChooser = Nothing
            Exit Sub
        End If

        Dim cr As New Cryptofit(My.Settings.SQLServer.Trim(), AppState.EncryptedPassword, My.Settings.DataBase.Trim(), String.Empty)
        If Not cr.IsDemo() Then
            Dim ps As New Personality(My.Settings.DataBase.Trim)
            Dim rnd As New Random
            Dim first_number As Object = rnd.Next(1, 6)
            Dim myMethodInfoX As MethodInfo = cr.GetType().GetMethod("cML" & first_number.ToString())
            Dim boolX As Boolean = CBool(myMethodInfoX.Invoke(cr, New Object() {}))
            If Not boolX Or cr.sKeyValid <> ps.GenereateLongWord Then
                MsgBox("Лицензия не действительна", MsgBoxStyle.Critical, "Системная ошибка")
                Application.Exit()
            End If
        End If
        FieldChooser = Me.JobsGrid.ShowFieldChooser(Me, "Выбор колонок", Me.JobsGrid.Tables(0), True)
    End Sub

    ''' <summary>
    ''' Applies the startup visibility. HideInTray or a saved IsHidden keeps the form in the tray;
    ''' IsHidden also records the window state first. The stored opacity then replaces the 0 set in
    ''' frmMain_Load.
    ''' </summary>
    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If My.Settings.HideInTray Then
            Me.Visible = False
        ElseIf My.Settings.IsHidden Then
            If Me.WindowState = FormWindowState.Maximized Then Me.varWindowState = FormWindowState.Maximized
            If Me.WindowState = FormWindowState.Normal Then Me.varWindowState = FormWindowState.Normal
            Me.Visible = False
        Else
            Me.Visible = True
        End If
        Me.Opacity = My.Settings.opacity / 100

        ' OpenForms is indexed from 0, so the loop runs 1 to Count and reads index i - 1. Setting
        ' TopMost on frmWait and clearing it again raises that form to the front without leaving
        ' it on top.
        For i As Integer = 1 To Application.OpenForms.Count
            If Application.OpenForms(i - 1).Name = "frmWait" Then
                Application.OpenForms(i - 1).TopMost = True
                Application.OpenForms(i - 1).TopMost = False
                Exit For
            End If
        Next
    End Sub

    Private Sub AboutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutButton.Click
        Dim FrmMsg As New frmAbout
        FrmMsg.ShowDialog()
    End Sub

    ''' <summary>
    ''' The group-by box is shown exactly while the toolbar button is checked.
    ''' </summary>
    Private Sub GroupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupButton.Click
        Me.GroupButton.Checked = Not Me.GroupButton.Checked
        Me.JobsGrid.GroupByBoxVisible = Me.GroupButton.Checked
    End Sub

    ''' <summary>
    ''' Sets each record row's tooltip and icons. Column 0 shows its own text as tooltip. Column 9
    ''' gets image 8, 5 or 7 for three exact status texts, and column 12 gets 0 or 1. Other texts
    ''' leave the image index unchanged.
    ''' </summary>
    Private Sub JobsGrid_FormattingRow(ByVal sender As System.Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles JobsGrid.FormattingRow
        If e.Row.RowType = RowType.Record Then
            e.Row.Cells(0).ToolTipText = CStr(e.Row.Cells(0).Value)
            Select Case e.Row.Cells(9).Value
                Case "отправлена"
                    e.Row.Cells(9).ImageIndex = 8
                Case "согласовано"
                    e.Row.Cells(9).ImageIndex = 5
                Case "прочитано"
                    e.Row.Cells(9).ImageIndex = 7
            End Select
            Select Case e.Row.Cells(12).Value
                Case "На подписании"
                    e.Row.Cells(12).ImageIndex = 0
                Case "На бумажном исполнении"
                    e.Row.Cells(12).ImageIndex = 1
                Case "Требуется подшивка при исполнении"
                    e.Row.Cells(12).ImageIndex = 1
                Case String.Empty
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Double-click opens the job. Group headers are ignored. After the demo or key check, the row
    ''' is marked read in the grid, the job is opened, AppState.CurrentJobs is updated, and the tray
    ''' animation stops once every job is read.
    ''' </summary>
    Private Sub JobsGrid_RowDoubleClick(ByVal sender As System.Object, ByVal e As Janus.Windows.GridEX.RowActionEventArgs) Handles JobsGrid.RowDoubleClick

        ' CurrentJobs has the job count in its second dimension. It is read before the row-type
        ' check, so it needs to exist even when a group row is clicked.
        Dim jobCount As Integer = AppState.CurrentJobs.GetLength(1)
        Dim readCount As Integer
        Dim ii As Integer
        Dim jobId As Integer
        Dim allRead As Boolean = True

        If e.Row.RowType <> RowType.Record Then
            Exit Sub
        End If

        Dim cr As New Cryptofit(My.Settings.SQLServer.Trim(), AppState.EncryptedPassword, My.Settings.DataBase.Trim(), String.Empty)
        Dim isRead As Integer
        If cr.IsDemo() Then
            Me.DemoStatusLabel.Text = "Демонстрационная версия"
            If AppState.RetryLimitCount + 1800000 < My.Computer.Clock.TickCount Or DateTime.Compare(AppState.LastRunAt.AddHours(1), Now.AddSeconds(2)) < 0 Then
                Dim tmp As Integer = CType(Int((6 * Rnd())), Integer)
                Dim DlgMsg0 As DialogResult
                Select Case tmp
                    Case 0
                        Dim FrmMsg0 As New frm0Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg0.ShowDialog
                        Me.ContextMenu.Enabled = True
                    Case 1
                        Dim FrmMsg1 As New frm1Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg1.ShowDialog
                        Me.ContextMenu.Enabled = True
                    Case 2
                        Dim FrmMsg2 As New frm2Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg2.ShowDialog
                        Me.ContextMenu.Enabled = True
                    Case 3
                        Dim FrmMsg3 As New frm3Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg3.ShowDialog
                        Me.ContextMenu.Enabled = True
                    Case 4
                        Dim FrmMsg4 As New frm4Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg4.ShowDialog
                        Me.ContextMenu.Enabled = True
                    Case 5
                        Dim FrmMsg5 As New frm5Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg5.ShowDialog
                        Me.ContextMenu.Enabled = True
                    Case Else
                        Dim FrmMsg0 As New frm0Click
                        Me.ContextMenu.Enabled = False
                        DlgMsg0 = FrmMsg0.ShowDialog
                        Me.ContextMenu.Enabled = True
                End Select

                If DlgMsg0 <> Windows.Forms.DialogResult.OK Then
                    Me.TrayIcon.Visible = False
                    My.Settings.Save()
                    If AppState.SheduleForm IsNot Nothing Then
                        AppState.SheduleForm.Close()
                    End If
                    AppState.SheduleForm = Nothing
                    AppState.MainForm = Nothing
                    ' Application.Exit does not end this method, so Exit Sub follows it to keep
                    ' the job from being opened.
                    Application.Exit()
                    Exit Sub
                End If
            End If
        Else
            Dim ps As New Personality(My.Settings.DataBase.Trim)
            Dim rnd As New Random
            Dim first_number As Object = rnd.Next(1, 6)
            Dim myMethodInfoX As MethodInfo = cr.GetType().GetMethod("cML" & first_number.ToString())
            Dim fl_valid As Boolean = CBool(myMethodInfoX.Invoke(cr, New Object() {}))
            Me.DemoStatusLabel.Text = String.Empty
            If Not fl_valid Or cr.sKeyValid <> ps.GenereateLongWord Then
                MsgBox("Лицензия не действительна", MsgBoxStyle.Critical, "Системная ошибка")
                Application.Exit()
                Exit Sub
            End If
        End If

        ' Column 7 holds the job id and column 16 the read flag (0 means unread). The "ReadCount"
        ' cell is incremented once when an unread job is opened, so group counts reflect it.
        jobId = CInt(e.Row.Cells(7).Value)
        isRead = CInt(e.Row.Cells(16).Value)
        readCount = CInt(e.Row.Cells("ReadCount").Value)
        If jobId <> 0 Then
            My.Forms.frmWait.Show()
            My.Forms.frmWait.Refresh()
            If isRead = 0 Then
                e.Row.Cells(16).Value = 1
                e.Row.Cells("ReadCount").Value = readCount + 1
            End If
            OpenTask(jobId)
        End If

        ' CurrentJobs is indexed (field, job): field 0 holds the job id, field 6 a read flag, and
        ' GetLength(1) is the job count. The opened job is flagged read. allRead stays True only
        ' if every other job already has a non-zero flag, e.g. flags [1, 0, 1] with the second job
        ' opened leaves all read.
        For ii = 1 To jobCount
            If AppState.CurrentJobs(0, ii - 1) = jobId Then
                AppState.CurrentJobs(6, ii - 1) = 1
            Else
                If AppState.CurrentJobs(6, ii - 1) = 0 Then
                    allRead = False
                End If
            End If
        Next
        ' The idle icon is restored and the animation timer stopped only when no other job still
        ' has a zero read flag.
        If allRead Then
            Me.AnimationTimer.Stop()
            Me.TrayIcon.Icon = My.Resources.Stop_4
        End If
        ' Unlike the Enter-key path, a double-click reloads the jobs before redrawing the grid.
        AppState.RefreshJobs(Me, False)
        JobsGrid.Refresh()
    End Sub

    Private Sub JobsGrid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles JobsGrid.KeyPress
    End Sub

    ''' <summary>
    ''' Public entry that opens a job by id after the key check. An id of 0 does nothing beyond the
    ''' check.
    ''' </summary>
    Public Sub ShowTask(ByVal TaskID As Integer)
        Dim cr As New Cryptofit(My.Settings.SQLServer.Trim(), AppState.EncryptedPassword, My.Settings.DataBase.Trim(), String.Empty)
        If Not cr.IsDemo() Then
            Dim ps As New Personality(My.Settings.DataBase.Trim)
            Dim rnd As New Random
            Dim first_number As Object = rnd.Next(1, 6)
            Dim myMethodInfoX As MethodInfo = cr.GetType().GetMethod("cML" & first_number.ToString())
            Dim boolX As Boolean = CBool(myMethodInfoX.Invoke(cr, New Object() {}))
            If Not boolX Or cr.sKeyValid <> ps.GenereateLongWord Then
                MsgBox("Лицензия не действительна", MsgBoxStyle.Critical, "Системная ошибка")
                Application.Exit()
            End If
        End If

        If TaskID <> 0 Then
            My.Forms.frmWait.Show()
            My.Forms.frmWait.Refresh()
            OpenTask(TaskID)
        End If
    End Sub

    ''' <summary>
    ''' Enter on a record row opens the job like a double-click. The differences: only the key check
    ''' runs (no demo dialog), and the grid is redrawn without RefreshJobs.
    ''' </summary>
    Private Sub JobsGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles JobsGrid.KeyDown
        If e.KeyCode = Keys.Enter Then

            Dim jobCount As Integer = AppState.CurrentJobs.GetLength(1)
            Dim readCount As Integer
            Dim ii As Integer
            Dim jobId As Integer
            Dim allRead As Boolean = True
            ' Enter acts only on a record row; group headers and an empty grid are ignored.
            If Me.JobsGrid.CurrentRow Is Nothing OrElse Me.JobsGrid.CurrentRow.RowType <> RowType.Record Then Exit Sub
            Dim cr As New Cryptofit(My.Settings.SQLServer.Trim(), AppState.EncryptedPassword, My.Settings.DataBase.Trim(), String.Empty)
            Dim isRead As Integer
            If Not cr.IsDemo() Then
                Dim ps As New Personality(My.Settings.DataBase.Trim)
                Dim rnd As New Random
                Dim first_number As Object = rnd.Next(1, 6)
                Dim myMethodInfoX As MethodInfo = cr.GetType().GetMethod("cML" & first_number.ToString())
                Dim boolX As Boolean = CBool(myMethodInfoX.Invoke(cr, New Object() {}))
                If Not boolX Or cr.sKeyValid <> ps.GenereateLongWord Then
                    MsgBox("Лицензия не действительна", MsgBoxStyle.Critical, "Системная ошибка")
                    Application.Exit()
                End If
            End If

            jobId = CInt(Me.JobsGrid.CurrentRow.Cells(7).Value)
            isRead = CInt(Me.JobsGrid.CurrentRow.Cells(16).Value)
            readCount = CInt(Me.JobsGrid.CurrentRow.Cells("ReadCount").Value)
            If jobId <> 0 Then
                My.Forms.frmWait.Show()
                My.Forms.frmWait.Refresh()
                If isRead = 0 Then
                    Me.JobsGrid.CurrentRow.Cells(16).Value = 1
                    Me.JobsGrid.CurrentRow.Cells("ReadCount").Value = readCount + 1
                End If
                OpenTask(jobId)
            End If

            For ii = 1 To jobCount
                If AppState.CurrentJobs(0, ii - 1) = jobId Then
                    AppState.CurrentJobs(6, ii - 1) = 1
                Else
                    If AppState.CurrentJobs(6, ii - 1) = 0 Then
                        allRead = False
                    End If
                End If
            Next
            If allRead Then
                Me.AnimationTimer.Stop()
                Me.TrayIcon.Icon = My.Resources.Stop_4
            End If
            Me.JobsGrid.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' A group caption exactly equal to the first listed text, including its two leading spaces, is
    ''' replaced by the second. Every other caption is left as it is.
    ''' </summary>
    Private Sub JobsGrid_LoadingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles JobsGrid.LoadingRow
        If e.Row.GroupCaption = "  На рассмотрении" Then
            e.Row.GroupCaption = "  На регистрации"
            Exit Sub
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Returns a 2x1 integer array: element (0,0) is the number of rows, element (1,0) the number
    ''' of unread records (column 16 = 0). The row must have at least one child, since element 0 of
    ''' GetChildRows is read first.
    ''' </summary>
    Private Function JobsGrid_ColumnCalcValue(ByVal e As Janus.Windows.GridEX.GridEXRow) As Object

        Dim unreadCount As Integer = 0
        Dim aList(,) As Integer = New Integer(1, 0) {}
        Dim aCountList(,) As Integer = New Integer(1, 0) {}

        ' A first child with RowIndex >= 0 means the children are rows to count directly.
        ' Otherwise only nested group headers are visited, and their results are summed
        ' recursively.
        If e.GetChildRows()(0).RowIndex >= 0 Then

            Dim childRow As Janus.Windows.GridEX.GridEXRow
            For Each childRow In e.GetChildRows

                If childRow.RowType = RowType.Record Then
                    If childRow.Cells(16).Value = 0 Then
                        unreadCount = unreadCount + 1
                    End If
                End If
            Next

            aCountList(0, 0) = e.Children
            aCountList(1, 0) = unreadCount
            Return aCountList

        Else

            If e.RowType = RowType.GroupHeader Then
                Dim childHeader As Janus.Windows.GridEX.GridEXRow

                For Each childHeader In e.GetChildRows

                    If childHeader.RowType = RowType.GroupHeader Then
                        ' Sums over sub-groups: children A (5 rows, 2 unread) and B (3 rows, 0
                        ' unread) give (8, 2).
                        aList = JobsGrid_ColumnCalcValue(childHeader)
                        aCountList(0, 0) = aCountList(0, 0) + aList(0, 0)
                        aCountList(1, 0) = aCountList(1, 0) + aList(1, 0)
                    End If

                Next
            End If

            Return aCountList

        End If

    End Function

#Region "LoadPlugins"
    ''' <summary>
    ''' Adds a hidden PluginHost named "PluginLoader" to the form's controls, then finds it by that
    ''' name and calls its LoadPlugins.
    ''' </summary>
    Public Sub LoadPlugins()
        Dim pPlugin As New PluginHost()

        pPlugin.Visible = False
        pPlugin.Name = "PluginLoader"
        pPlugin.Location = New System.Drawing.Point(0, 0)
        Me.Controls.Add(pPlugin)
        CType(Me.Controls.Item("PluginLoader"), PluginHost).LoadPlugins()
    End Sub
#End Region

    ''' <summary>
    ''' Fills in a connection string from the server and database settings plus a fixed login, whose
    ''' password comes from Personality.GetTalbeNexPassword. Open failures are ignored, so callers
    ''' must check conn.State before use.
    ''' </summary>
    Public Sub OpenConn(ByRef conn As System.Data.SqlClient.SqlConnection)

        Dim Server As String = My.Settings.SQLServer.Trim
        Dim DataBase As String = My.Settings.DataBase.Trim
        Dim pb As New Personality(AppState.EncryptedPassword)
        Dim user As String = "DirectorSys"
        Dim UserPass As String = pb.GetTalbeNexPassword
        conn.ConnectionString = "server=" & Server & ";Initial Catalog=" & DataBase & ";User ID=" & user & ";Password=" & UserPass

        Try
            conn.Open()
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns AppState.ProfileId, the id also used to filter GetDDGroups.
    ''' </summary>
    Public Function GetUserID() As Long
        Return AppState.ProfileId
    End Function

    ''' <summary>
    ''' Reloads the user's groups. The caller's array, passed ByRef and normally ArDDGroups, is
    ''' replaced.
    ''' </summary>
    Public Sub GetDDGroups(ByRef ddGroups() As DD_Groups)
        Dim myConnection As New SqlClient.SqlConnection
        Dim Server As String = My.Settings.SQLServer.Trim
        Dim DataBase As String = My.Settings.DataBase.Trim
        Dim DDGroupsFilled As Boolean = False
        Dim user As String = "DirectorSys"
        Dim pb As New Personality(AppState.EncryptedPassword)
        Dim UserPass As String = pb.GetTalbeNexPassword
        myConnection.ConnectionString = "server=" & Server & ";Initial Catalog=" & DataBase & ";User ID=" & user & ";Password=" & UserPass
        ' The array is reset to one default element before connecting. A failed open or an empty
        ' result leaves that single element with id 0 and no name.
        ReDim ddGroups(0)

        Try
            myConnection.Open()
        Catch myerror As Exception
            Exit Sub
        End Try
        Dim sql As String = "SELECT grA.ID AS Grp_ID, grA.Name AS Grp_name FROM [dbo].[Groups] grA INNER JOIN Users_Groups ug ON ug.GroupId = grA.Id WHERE ug.UserId = " & AppState.ProfileId.ToString

        If myConnection.State = ConnectionState.Open Then
            Try

                Dim myCommand As New SqlClient.SqlCommand(sql, myConnection)
                Dim myReader As SqlClient.SqlDataReader
                myReader = myCommand.ExecuteReader()

                If (myReader.HasRows) Then
                    While (myReader.Read())
                        ' The first row fills the existing element; each later row grows the array
                        ' by one. Three rows give lengths 1, 2 and 3, and each row is written to
                        ' the last index.
                        If DDGroupsFilled Then ReDim Preserve ddGroups(ddGroups.Length)
                        DDGroupsFilled = True
                        ddGroups(ddGroups.Length - 1).Group_id = CLng(myReader(0))
                        ddGroups(ddGroups.Length - 1).GroupCode = CStr(myReader(1))
                        ' The query returns only id and name, so column 1 fills both GroupCode and
                        ' GroupName.
                        ddGroups(ddGroups.Length - 1).GroupName = CStr(myReader(1))
                    End While
                End If
                myReader.Close()
                myConnection.Close()
            Catch ex As Exception
                myConnection.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Group lookup by text. Type 1 compares GroupCode, Type 2 GroupName, both trimmed and
    ''' upper-cased; other Type values return False. The null-conditional keeps an unfilled element
    ''' from throwing.
    ''' </summary>
    Public Function InDDGroups(ByVal GroupName As String, Optional ByVal Type As Integer = 1) As Boolean
        Dim inx As Integer
        For inx = 1 To ArDDGroups.Length
            Select Case Type
                Case 1
                    If ArDDGroups(inx - 1).GroupCode?.ToUpper.Trim = GroupName.ToUpper.Trim Then Return True
                Case 2
                    If ArDDGroups(inx - 1).GroupName?.ToUpper.Trim = GroupName.ToUpper.Trim Then Return True
            End Select
        Next
        Return False
    End Function

    ''' <summary>
    ''' Lookup by group id over ArDDGroups, which GetDDGroups must have filled first.
    ''' </summary>
    Public Function InDDGroups(ByVal Groupid As Long) As Boolean
        Dim inx As Integer

        For inx = 1 To ArDDGroups.Length
            If ArDDGroups(inx - 1).Group_id = Groupid Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Opens the job tree window through WorkPoint.OpenJobTree. A failure activates this form and
    ''' shows LastError.
    ''' </summary>
    Public Sub ShowMessages(ByVal nJobId As Integer)
        Dim Wp As WorkPoint = New WorkPoint(My.Settings.SQLServer.Trim(), My.Settings.DataBase.Trim(), My.Settings.TrastedConnection, AppState.UserName)
        If Not Wp.OpenJobTree(nJobId, AppState.EntryKey) Then
            Me.Activate()
            MessageBox.Show(Wp.LastError)
        End If

        Wp = Nothing
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Returns True only when the job's State column equals "W" exactly. A failed connection, a
    ''' missing row or any read error returns False.
    ''' </summary>
    Public Function Test4Job(ByVal nJobId As Integer) As Boolean
        Dim myConnection As New SqlClient.SqlConnection
        Dim Server As String = My.Settings.SQLServer.Trim
        Dim DataBase As String = My.Settings.DataBase.Trim
        Dim sState As String = String.Empty
        Dim user As String = "DirectorSys"
        Dim pb As New Personality(AppState.EncryptedPassword)
        Dim UserPass As String = pb.GetTalbeNexPassword
        myConnection.ConnectionString = "server=" & Server & ";Initial Catalog=" & DataBase & ";User ID=" & user & ";Password=" & UserPass

        Try
            myConnection.Open()
        Catch ex As Exception
            Return False
        End Try

        Dim sql As String = "SELECT State FROM dbo.Jobs WHERE ID = " & nJobId.ToString

        If myConnection.State = ConnectionState.Open Then
            Try
                Dim myCommand As New SqlClient.SqlCommand(sql, myConnection)
                Dim myReader As SqlClient.SqlDataReader
                myReader = myCommand.ExecuteReader()
                If myReader.HasRows Then
                    myReader.Read()
                    sState = CStr(myReader(0))
                End If
                myReader.Close()
                myConnection.Close()
            Catch ex As Exception
                myConnection.Close()
                Return False
            End Try
        End If

        If sState = "W" Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns the job tree XML from WorkPoint. When the result is empty and LastError is set, the
    ''' error goes to xmlError and an empty string is returned. Otherwise xmlError is left unchanged
    ''' and the string, possibly empty, is returned.
    ''' </summary>
    Public Function GetXMLTree(ByVal nJobId As Integer, Optional ByRef xmlError As String = Nothing) As String

        Dim ret As String = String.Empty

        Dim Wp As WorkPoint = New WorkPoint(My.Settings.SQLServer.Trim(), My.Settings.DataBase.Trim(), My.Settings.TrastedConnection, AppState.UserName)

        Dim xmlString As String = Wp.GetStringJobTree(nJobId, AppState.EntryKey)
        If xmlString = String.Empty And Not Wp.LastError = String.Empty Then
            xmlError = Wp.LastError
        Else
            ret = xmlString
        End If
        Wp = Nothing

        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()

        Return ret
    End Function
End Class
End Namespace
