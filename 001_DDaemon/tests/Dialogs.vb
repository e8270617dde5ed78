''' <summary>
''' What the tests share: the sign-in values, a user answering the windows the code under test
''' opens, and closing them all afterwards.
''' </summary>
Friend Module Dialogs

    ''' <summary>Signs a demo user in as the sign-in dialog does, without the dialog.</summary>
    Friend Sub SignIn(ByVal user As String)
        AppState.UserName = user
        AppState.EntryKey = user
        Dim failed As Boolean = True
        AppState.LoadEntryParams(failed)
        Assert.False(failed)
    End Sub

    ''' <summary>
    ''' Every 200 ms answers the open windows as a user would: a message box is declined (No where
    ''' it offers it, else closed) and its caption kept, the demo edition's reminder is answered OK,
    ''' and any other window is handed to answer.
    ''' </summary>
    Friend Function AnswerDialogs(ByVal captions As List(Of String), Optional ByVal answer As Action(Of Form) = Nothing) As Timer
        Dim driver As New Timer With {.Interval = 200}
        AddHandler driver.Tick, Sub()
                                    For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If form.GetType().Name = "MessageBoxForm" Then
                                            captions.Add(form.Text)
                                            Dim no As Button = form.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "No")
                                            If no IsNot Nothing Then no.PerformClick() Else form.Close()
                                        ElseIf TypeOf form Is frm0Click Then
                                            CType(form, frm0Click).OkButton.PerformClick()
                                        ElseIf TypeOf form Is frm3Click Then
                                            CType(form, frm3Click).OkButton.PerformClick()
                                        ElseIf TypeOf form Is TalbeNex.frm4Click Then
                                            CType(form, TalbeNex.frm4Click).ButtonOk.PerformClick()
                                        ElseIf answer IsNot Nothing AndAlso form.Visible Then
                                            answer(form)
                                        End If
                                    Next
                                End Sub
        driver.Start()
        Return driver
    End Function

    ''' <summary>Fills in and sends the sign-in dialog while it waits for input.</summary>
    Friend Function SignInAs(ByVal user As String) As Action(Of Form)
        Return Sub(form)
                   Dim login As frmLogin = TryCast(form, frmLogin)
                   If login Is Nothing OrElse Not login.Enabled Then Exit Sub
                   login.UsernameTextBox.Text = user
                   login.PasswordTextBox.Text = user
                   login.OK.PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Disposes every open window but the tray balloon, which its tray icon disposes, and forgets
    ''' the reminder windows.
    ''' </summary>
    Friend Sub CloseWindows()
        For Each form As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name <> "BalloonWindow").ToList()
            form.Dispose()
        Next
        Application.DoEvents()
        AppState.ListSheduleForm = Nothing
        AppState.SheduleForm = Nothing
    End Sub

    ''' <summary>
    ''' Disposes a main form with its tray icon: under Mono a NotifyIcon does not join the form's
    ''' components, so the form's Dispose leaves it to the finalizer, where a tray balloon still
    ''' open fails once the display is gone.
    ''' </summary>
    Friend Sub DisposeMain(ByVal main As frmMain)
        main.TrayIcon.Dispose()
        main.Dispose()
    End Sub

    ''' <summary>The titles of the open windows.</summary>
    Friend Function OpenTitles() As List(Of String)
        Return Application.OpenForms.Cast(Of Form)().Select(Function(f) f.Text).ToList()
    End Function

End Module
