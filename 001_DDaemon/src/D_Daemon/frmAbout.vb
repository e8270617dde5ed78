Namespace D_Daemon
Public Class frmAbout

    ''' <summary>
    ''' Title, version and copyright come from the assembly's information. AboutForm points at
    ''' this form while it is open.
    ''' </summary>
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AppState.AboutForm = Me
        Me.Text = "О программе " & My.Application.Info.Title
        Me.TitleLabel.Text = My.Application.Info.Title
        Me.VersionLabel.Text = "Версия " & My.Application.Info.Version.ToString
        Me.CopyrightLabel.Text = My.Application.Info.Copyright
    End Sub

    Private Sub frmAbout_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        AppState.AboutForm = Nothing
    End Sub
End Class
End Namespace
