Namespace D_Daemon
Public Class frm0Click

    Dim intTXT As Integer = 0

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        ' Lets a ShowDialog caller read OK as the result.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub WebsiteLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles WebsiteLink.LinkClicked

        ' Hands the address to the shell, so the default browser opens it while this form stays
        ' open.
        System.Diagnostics.Process.Start("http://pelvedor.blogspot.com")
        ' Sets the link to its visited color once the address has been started.
        Me.WebsiteLink.LinkVisited = True

    End Sub

    Private Sub frm0Click_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        WebsiteLink.Text = My.Application.Info.Copyright

    End Sub
End Class
End Namespace
