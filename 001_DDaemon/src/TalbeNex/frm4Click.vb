Namespace TalbeNex
Public Class frm4Click

    Dim FormLoader As Integer = 0
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Chiamata richiesta da Progettazione.
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' A caller using ShowDialog receives OK from this value.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub LinkWebsite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkWebsite.LinkClicked
        System.Diagnostics.Process.Start("http://www.softwarehouse.example")
        LinkWebsite.LinkVisited = True
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LinkWebsite.Text = My.Application.Info.Copyright
    End Sub

End Class

End Namespace
