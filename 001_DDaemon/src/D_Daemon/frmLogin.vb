' A Windows Forms sign-in dialog that takes a SQL Server name, a database, and either a user name
' and password or a trusted connection, and writes them into shared application state and
' My.Settings. AutorityProcess drives each attempt: it stores the entered values, calls
' LoadEntryParams, and on success retitles and unlocks MainForm, loads plugins and closes itself.
' FormClosing decides whether the dialog may close, quits the application when it is closed before
' any sign-in, and restores MainForm's tray menu once a sign-in has happened. In gDebug mode the
' dialog cannot be cancelled and a timer keeps it pinned on top at its first position.
Namespace D_Daemon
Public Class frmLogin
    Private formp As Point

    ''' <summary>
    ''' True only while a successful sign-in is closing the form, so FormClosing lets that close
    ''' through in debug mode.
    ''' </summary>
    Private userLogon As Boolean = False

    Sub New()

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        If My.Settings.TrastedConnection Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If

        ' With no saved last user, the Windows account name is offered as the default login.
        If My.Settings.LastUser = String.Empty Then
            UsernameTextBox.Text = System.Environment.UserName
        Else
            UsernameTextBox.Text = My.Settings.LastUser
        End If

        txtServer.Text = My.Settings.SQLServer
        txtDataBase.Text = My.Settings.DataBase
        ' The version is prefixed with a tab so it sits indented inside the label.
        lbVersion.Text = ChrW(Keys.Tab) & My.Application.Info.Version.ToString

        ' Seeded from the clock tick count only while still zero, so later constructions keep the
        ' first value.
        LoadCount = IIf(LoadCount = 0, My.Computer.Clock.TickCount + 1, LoadCount)
        LastRunAt = IIf(LastRunAt = CDate(Nothing), Now, LastRunAt)

        ' In debug mode the dialog cannot be dismissed: Cancel and the window's close box are
        ' removed, and FormClosing also rejects non-sign-in closes.
        If gDebug = True Then
            Cancel.Enabled = False
            Me.ControlBox = False
        End If

    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        AutorityProcess()
    End Sub

    Public Sub AutorityProcess()

        Dim Trusted As Boolean = False

        ' The form is disabled and repainted at once because the attempt runs on the UI thread,
        ' which would otherwise leave the title unpainted until the end.
        Enabled = False

        Text = "Подключение..."
        Me.Refresh()

        SkipCount = IIf(SkipCount = 0, My.Computer.Clock.TickCount + 1, SkipCount)
        ' Cleared before the load so that a value left from an earlier attempt cannot count as
        ' success below.
        IsConfigLoaded = False
        LastSaveAt = IIf(LastSaveAt = CDate(Nothing), Now.AddSeconds(1), LastSaveAt)

        ' The password check only shows a message; the attempt carries on whatever it finds.
        UserPasswordTextBox_TextChanged(PasswordTextBox.Text)


        LoginForm = Me
        My.Settings.SQLServer = txtServer.Text
        My.Settings.DataBase = txtDataBase.Text
        UserName = UsernameTextBox.Text
        EntryKey = PasswordTextBox.Text

        LastFlushAt = IIf(LastFlushAt = CDate(Nothing), Now.AddSeconds(1), LastFlushAt)

        If My.Settings.TrastedConnection Then
            LoadEntryParams(Trusted)
        Else
            LoadEntryParams(Trusted)
        End If

        ' Success needs both a loaded configuration and a non-zero profile; anything else keeps
        ' the dialog open with the main menu disabled.
        If IsConfigLoaded And Not ProfileId = 0 Then

            ' Stops the debug re-positioning timer so it no longer pulls the form forward once
            ' signed in.
            timeShow.Stop()

            ' IsBusy already True means this is a repeat sign-in over a running session, so the
            ' main form's jobs are refreshed and IsStarted is cleared.
            If IsBusy Then
                RefreshJobs(MainForm, False)
                IsStarted = False
            End If

            ' With ShowServer set, server "srv" and database "db", this gives "TalbeNex [srv/db["
            ' followed by AppTitle.
            Dim myName As String = "TalbeNex " & IIf(My.Settings.ShowServer, "[" & Trim(My.Settings.SQLServer) & "/" & Trim(My.Settings.DataBase) & "[", "No Connect") & AppTitle

            MainForm.Text = myName

            MainForm.TrayIcon.Text = ("Пользователь: " & AppTitle).PadRight(60).Trim
            IsBusy = True

            My.Settings.LastUser = UsernameTextBox.Text
            UserName = UsernameTextBox.Text
            EntryKey = PasswordTextBox.Text
            SignedInUserName = UsernameTextBox.Text
            SignedInEntryKey = PasswordTextBox.Text
            LoginForm = Me

            ' Locking and hiding are offered only for password logins.
            MainForm.TemporaryLockMenuItem.Visible = Not (My.Settings.TrastedConnection)
            MainForm.HideButton.Visible = Not (My.Settings.TrastedConnection)

            MainForm.ContextMenu.Enabled = True

            Call MainForm.GetDDGroups(MainForm.ArDDGroups)

            'запускаем все плагины
            MainForm.LoadPlugins()

            ' Close raises FormClosing synchronously, so userLogon is True only for the duration
            ' of that close.
            userLogon = True
            DialogResult = Windows.Forms.DialogResult.Yes
            Close()
            userLogon = False

        Else

            MainForm.ContextMenu.Enabled = False

        End If

        ' Puts back the credentials of the last successful sign-in, so a failed attempt does not
        ' leave its values in the globals.
        UserName = SignedInUserName
        EntryKey = SignedInEntryKey

        Enabled = True

        Text = "Авторизировать"

        Me.Refresh()

        RetryLimitCount = IIf(RetryLimitCount = 0, My.Computer.Clock.TickCount + 2, RetryLimitCount)

    End Sub

    Private Sub UserPasswordTextBox_TextChanged(ByVal e As String)
        ' Matches ASCII space, punctuation and symbol ranges; ASCII letters and digits and every
        ' non-ASCII character fall outside them and pass.
        Dim strZapTab As String = "[\x20-\x2F]|[\x3A-\x40]|[\x5B-\x60]|[\x7B-\x7F]"

        Dim r3 As New System.Text.RegularExpressions.Regex(strZapTab) 'Проверка ввода запрещенных символов

        Dim m As System.Text.RegularExpressions.MatchCollection

        m = r3.Matches(e)

        If m.Count > 0 Then

            System.Windows.Forms.MessageBox.Show("Введены запрещенные символы - запрещено вводить любые символы кроме букв латинского алфавита." _
                                     , "Информация", _
                                     System.Windows.Forms.MessageBoxButtons.OK, _
                                     System.Windows.Forms.MessageBoxIcon.Information)

        End If

    End Sub

    ''' <summary>
    ''' Counts matches of each allowed class; text passes only when the counts add up to its length,
    ''' so each character must match exactly one class. For "ab", no class matches, 0 differs from
    ''' 2, and the message appears.
    ''' </summary>
    Private Sub UserTextBox_TextChanged(ByVal e As String)
        Dim strText As String = "[а-яА-ЯёЁ-муМУ]"
        Dim strNumber As String = "[0-9]"

        Dim strZapTab1 As String = "[\x20-\x2F]"
        Dim strZapTab3 As String = "[\x58-\x60]"
        Dim strZapTab4 As String = "[\x7B-\x7F]"

        Dim r As New System.Text.RegularExpressions.Regex(strText) 'Проверка ввода русского текста
        Dim r2 As New System.Text.RegularExpressions.Regex(strNumber) 'Проверка ввода цифр
        Dim r4 As New System.Text.RegularExpressions.Regex(strZapTab1) 'Проверка ввода запрещенных символов
        Dim r5 As New System.Text.RegularExpressions.Regex(strZapTab3) 'Проверка ввода запрещенных символов
        Dim r6 As New System.Text.RegularExpressions.Regex(strZapTab4) 'Проверка ввода запрещенных символов

        Dim m As System.Text.RegularExpressions.MatchCollection

        m = r.Matches(e)

        Dim m2 As System.Text.RegularExpressions.MatchCollection = r2.Matches(e)

        Dim m4 As System.Text.RegularExpressions.MatchCollection = r4.Matches(e)
        Dim m5 As System.Text.RegularExpressions.MatchCollection = r5.Matches(e)
        Dim m6 As System.Text.RegularExpressions.MatchCollection = r6.Matches(e)

        Dim result1 As Integer = m.Count + m2.Count + m4.Count + m5.Count + m6.Count
        If result1 <> e.Length Then

            System.Windows.Forms.MessageBox.Show("Введены запрещенные символы - запрещено вводить любые символы кроме букв латинского алфавита и русских букв." _
                                     , "Информация", _
                                     System.Windows.Forms.MessageBoxButtons.OK, _
                                     System.Windows.Forms.MessageBoxIcon.Information)

        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' Before any sign-in, Cancel quits the whole application; once a session exists it only
        ' closes the dialog.
        If Not IsBusy Then
            Application.Exit()
        Else
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Toggles between a compact form ending just under this button and an expanded form ending
    ''' under the version label, enabling the server and database boxes only when expanded. With
    ''' lbVersion.Top = 200 and Height = 13, the expanded height is 200 + 13 + 37 = 250.
    ''' </summary>
    Private Sub btnShowHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowHide.Click
        Dim tmpSz As Size
        tmpSz.Width = Me.Width
        If btnShowHide.Text = ">" Then
            txtDataBase.Enabled = True
            txtServer.Enabled = True
            tmpSz.Height = lbVersion.Top + lbVersion.Height + 37
            Me.Size = tmpSz
            btnShowHide.Text = "<"
        Else
            txtDataBase.Enabled = False
            txtServer.Enabled = False
            tmpSz.Height = btnShowHide.Top + btnShowHide.Height + 41
            Me.Size = tmpSz
            btnShowHide.Text = ">"
        End If
    End Sub

    Private Sub frmLogin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If gDebug = True And Not userLogon Then
            e.Cancel = True
            Return
        End If

        ' Closing the dialog by the user before any sign-in ends the application.
        If e.CloseReason = CloseReason.UserClosing AndAlso Not IsBusy Then
            Application.Exit()
            e.Cancel = False
        End If

        ' A successful sign-in sets DialogResult.Yes before it closes the dialog; a close with Yes
        ' is cancelled unless sign-in succeeded, which keeps the dialog open after a failed attempt.
        If Me.DialogResult = Windows.Forms.DialogResult.Yes AndAlso (Not IsBusy Or Not IsConfigLoaded) Then
            e.Cancel = True
        End If

        ' After a sign-in, the tray context menu removed in frmLogin_Load is restored and the
        ' shared reference to this dialog is dropped.
        If IsBusy Then
            MainForm.TrayIcon.ContextMenuStrip = MainForm.ContextMenu
            MainForm.TopMost = My.Settings.OnTop
            LoginForm = Nothing
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call OpenHelpFile()
    End Sub

    ''' <summary>
    ''' A trusted connection clears and disables the credential boxes; the choice is saved at once
    ''' so it is kept even if sign-in is never completed.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            UsernameTextBox.Text = String.Empty
            UsernameTextBox.Enabled = False

            PasswordTextBox.Text = String.Empty
            PasswordTextBox.Enabled = False
            My.Settings.TrastedConnection = True
        Else
            UsernameTextBox.Enabled = True
            PasswordTextBox.Enabled = True
            My.Settings.TrastedConnection = False
        End If
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Runs every 200 ms in debug mode, moving the dialog back to its load position and toggling
    ''' TopMost to bring it back over other windows.
    ''' </summary>
    Private Sub timeShow_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timeShow.Tick
        LoginForm.Location = formp
        LoginForm.TopMost = False
        LoginForm.TopMost = True
    End Sub

    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ErrorCount = IIf(ErrorCount = 0, My.Computer.Clock.TickCount - 1, ErrorCount)

        ' The tray menu is detached while the dialog is up, so the main form cannot be used before
        ' sign-in.
        MainForm.TrayIcon.ContextMenuStrip = Nothing

        WarnCount = IIf(WarnCount = 0, My.Computer.Clock.TickCount + 2, WarnCount)
        LastNotifyAt = Now.AddSeconds(1)
        MainForm.TopMost = False
        LastUpdateAt = Now.AddMilliseconds(-1)
        If gDebug = True Then
            ' The load position is recorded for timeShow_Tick to restore.
            formp = Me.Location
            timeShow.Enabled = True
            timeShow.Interval = 200
            timeShow.Start()
        End If
    End Sub
End Class
End Namespace
