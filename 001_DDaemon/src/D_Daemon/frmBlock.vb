' Password dialog that unlocks the main form. A matching entry re-enables its hide and login
' buttons, updates the tray tooltip and clears the started flag. Any close resets the shared
' BlockForm reference.
Namespace D_Daemon
Public Class frmBlock

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.UserLabel.Text = AppState.AppTitle
    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub

    Private Sub OkButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OkButton.Click
        ' A mismatch shows an error and leaves the dialog open for another try.
        If Me.PasswordBox.Text = AppState.EntryKey Then
            AppState.MainForm.HideButton.Enabled = True
            AppState.MainForm.LoginButton.Enabled = True
            AppState.MainForm.TrayIcon.Text = ("Eingeloggt als: " & AppState.AppTitle).PadRight(60).Trim()

            AppState.IsStarted = False
            Me.Close()
        Else
            MsgBox("Das Passwort ist ungültig!", MsgBoxStyle.Critical, "D-Daemon")
        End If
    End Sub

    Private Sub HelpButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpButton.Click
        AppState.OpenHelpFile()
    End Sub

    Private Sub frmBlock_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Runs on every close, including Cancel and a successful entry.
        AppState.BlockForm = Nothing
    End Sub
End Class
End Namespace
