Namespace TalbeNex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm4Click
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Friend WithEvents PictureLogo As System.Windows.Forms.PictureBox
    Friend WithEvents LinkWebsite As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PictureLogo = New System.Windows.Forms.PictureBox()
        Me.LinkWebsite = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.ContentPanel = New System.Windows.Forms.Panel()
        Me.HeadingLabel = New System.Windows.Forms.Label()
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.CompanyLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.AuthorLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.BuildLabel = New System.Windows.Forms.Label()
        CType(Me.PictureLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContentPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureLogo
        '
        Me.PictureLogo.Image = Global.My.Resources.Resources.logoFC
        Me.PictureLogo.Location = New System.Drawing.Point(61, 12)
        Me.PictureLogo.Name = "PictureBox2"
        Me.PictureLogo.Size = New System.Drawing.Size(64, 64)
        Me.PictureLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureLogo.TabIndex = 23
        Me.PictureLogo.TabStop = False
        '
        'LinkWebsite
        '
        Me.LinkWebsite.AutoSize = True
        Me.LinkWebsite.Location = New System.Drawing.Point(18, 133)
        Me.LinkWebsite.Name = "LinkLabel1"
        Me.LinkWebsite.Size = New System.Drawing.Size(141, 13)
        Me.LinkWebsite.TabIndex = 21
        Me.LinkWebsite.TabStop = True
        Me.LinkWebsite.Text = "http://www.softwarehouse.example"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.My.Resources.Resources.DDLogo
        Me.PictureBox1.Location = New System.Drawing.Point(12, 82)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(163, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 22
        Me.PictureBox1.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'ButtonOk
        '
        Me.ButtonOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOk.Location = New System.Drawing.Point(321, 125)
        Me.ButtonOk.Name = "OK_Button"
        Me.ButtonOk.Size = New System.Drawing.Size(67, 23)
        Me.ButtonOk.TabIndex = 18
        Me.ButtonOk.Text = "Ok"
        '
        'ContentPanel
        '
        Me.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ContentPanel.Controls.Add(Me.HeadingLabel)
        Me.ContentPanel.Controls.Add(Me.VersionLabel)
        Me.ContentPanel.Controls.Add(Me.CompanyLabel)
        Me.ContentPanel.Controls.Add(Me.Label1)
        Me.ContentPanel.Controls.Add(Me.Label3)
        Me.ContentPanel.Controls.Add(Me.AuthorLabel)
        Me.ContentPanel.Controls.Add(Me.DateLabel)
        Me.ContentPanel.Controls.Add(Me.BuildLabel)
        Me.ContentPanel.Controls.Add(Me.ButtonOk)
        Me.ContentPanel.Location = New System.Drawing.Point(0, 0)
        Me.ContentPanel.Name = "Panel1"
        Me.ContentPanel.Size = New System.Drawing.Size(400, 160)
        Me.ContentPanel.TabIndex = 25
        '
        'HeadingLabel
        '
        Me.HeadingLabel.AutoSize = True
        Me.HeadingLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.HeadingLabel.Location = New System.Drawing.Point(184, 97)
        Me.HeadingLabel.Name = "Label8"
        Me.HeadingLabel.Size = New System.Drawing.Size(62, 13)
        Me.HeadingLabel.TabIndex = 33
        Me.HeadingLabel.Text = "Il Fabbro: "
        '
        'VersionLabel
        '
        Me.VersionLabel.AutoSize = True
        Me.VersionLabel.Location = New System.Drawing.Point(244, 97)
        Me.VersionLabel.Name = "Label7"
        Me.VersionLabel.Size = New System.Drawing.Size(122, 13)
        Me.VersionLabel.TabIndex = 29
        Me.VersionLabel.Text = "Maria Rossi"
        '
        'CompanyLabel
        '
        Me.CompanyLabel.AutoSize = True
        Me.CompanyLabel.Location = New System.Drawing.Point(184, 65)
        Me.CompanyLabel.Name = "Label5"
        Me.CompanyLabel.Size = New System.Drawing.Size(111, 13)
        Me.CompanyLabel.TabIndex = 27
        Me.CompanyLabel.Text = "Marco Bianchi, M.D."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(185, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(190, 13)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Esempio Software S. a. s."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(184, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 13)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Luca Ferri, M.D."
        '
        'AuthorLabel
        '
        Me.AuthorLabel.AutoSize = True
        Me.AuthorLabel.Location = New System.Drawing.Point(184, 84)
        Me.AuthorLabel.Name = "Label6"
        Me.AuthorLabel.Size = New System.Drawing.Size(173, 13)
        Me.AuthorLabel.TabIndex = 28
        Me.AuthorLabel.Text = "Giulia Conti, Biotech Inform. Eng."
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Location = New System.Drawing.Point(184, 52)
        Me.DateLabel.Name = "Label4"
        Me.DateLabel.Size = New System.Drawing.Size(204, 13)
        Me.DateLabel.TabIndex = 26
        Me.DateLabel.Text = "Elena Galli, Biotech Inform. Eng."
        '
        'BuildLabel
        '
        Me.BuildLabel.AutoSize = True
        Me.BuildLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BuildLabel.Location = New System.Drawing.Point(288, 33)
        Me.BuildLabel.Name = "Label2"
        Me.BuildLabel.Size = New System.Drawing.Size(66, 13)
        Me.BuildLabel.TabIndex = 31
        Me.BuildLabel.Text = "Software:"
        '
        'frm4Click
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 160)
        Me.Controls.Add(Me.PictureLogo)
        Me.Controls.Add(Me.LinkWebsite)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ContentPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm4Click"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frm4Click"
        Me.TopMost = True
        CType(Me.PictureLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents HeadingLabel As System.Windows.Forms.Label
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents CompanyLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents AuthorLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents BuildLabel As System.Windows.Forms.Label

End Class
End Namespace
