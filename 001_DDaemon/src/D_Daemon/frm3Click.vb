Namespace D_Daemon
Public Class frm3Click
	Private _clickcount As Integer = 0

	Public Sub New()

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.

	End Sub


	Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
		' A caller using ShowDialog receives OK as the return value.
		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()

	End Sub

	Private Sub WebsiteLinkLabel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles WebsiteLinkLabel.LinkClicked
		System.Diagnostics.Process.Start("http://www.vendor.example")
		WebsiteLinkLabel.LinkVisited = True
	End Sub

	Private Sub frm3Click_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		WebsiteLinkLabel.Text = My.Application.Info.Copyright
	End Sub


End Class
End Namespace
