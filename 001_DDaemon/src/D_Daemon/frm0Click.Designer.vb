Namespace D_Daemon
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm0Click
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ProductLogo = New System.Windows.Forms.PictureBox
        Me.BrandLogo = New System.Windows.Forms.PictureBox
        Me.WebsiteLink = New System.Windows.Forms.LinkLabel
        Me.UpdateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.OkButton = New System.Windows.Forms.Button
        Me.InfoPanel = New System.Windows.Forms.Panel
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.VersionLabel = New System.Windows.Forms.Label
        Me.ProductLabel = New System.Windows.Forms.Label
        Me.AuthorLabel = New System.Windows.Forms.Label
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.CompanyLabel = New System.Windows.Forms.Label
        Me.InstitutionLabel = New System.Windows.Forms.Label
        Me.NameLabel = New System.Windows.Forms.Label
        CType(Me.ProductLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrandLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InfoPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ProductLogo
        '
        Me.ProductLogo.Image = My.Resources.alumni
        Me.ProductLogo.Location = New System.Drawing.Point(61, 12)
        Me.ProductLogo.Name = "PictureBox2"
        Me.ProductLogo.Size = New System.Drawing.Size(64, 64)
        Me.ProductLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ProductLogo.TabIndex = 15
        Me.ProductLogo.TabStop = False
        '
        'BrandLogo
        '
        Me.BrandLogo.Image = My.Resources.logo_small
        Me.BrandLogo.Location = New System.Drawing.Point(12, 82)
        Me.BrandLogo.Name = "PictureBox1"
        Me.BrandLogo.Size = New System.Drawing.Size(163, 48)
        Me.BrandLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.BrandLogo.TabIndex = 14
        Me.BrandLogo.TabStop = False
        '
        'WebsiteLink
        '
        Me.WebsiteLink.AutoSize = True
        Me.WebsiteLink.Location = New System.Drawing.Point(18, 133)
        Me.WebsiteLink.Name = "LinkLabel1"
        Me.WebsiteLink.Size = New System.Drawing.Size(141, 13)
        Me.WebsiteLink.TabIndex = 13
        Me.WebsiteLink.TabStop = True
        Me.WebsiteLink.Text = "© 2008 PelveDor SEPTIEMBRE"
        '
        'UpdateTimer
        '
        Me.UpdateTimer.Interval = 1000
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Location = New System.Drawing.Point(322, 126)
        Me.OkButton.Name = "OK_Button"
        Me.OkButton.Size = New System.Drawing.Size(67, 23)
        Me.OkButton.TabIndex = 10
        Me.OkButton.Text = "&OK"
        '
        'InfoPanel
        '
        Me.InfoPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoPanel.Controls.Add(Me.TitleLabel)
        Me.InfoPanel.Controls.Add(Me.VersionLabel)
        Me.InfoPanel.Controls.Add(Me.ProductLabel)
        Me.InfoPanel.Controls.Add(Me.AuthorLabel)
        Me.InfoPanel.Controls.Add(Me.DescriptionLabel)
        Me.InfoPanel.Controls.Add(Me.CompanyLabel)
        Me.InfoPanel.Controls.Add(Me.InstitutionLabel)
        Me.InfoPanel.Controls.Add(Me.NameLabel)
        Me.InfoPanel.Location = New System.Drawing.Point(0, 0)
        Me.InfoPanel.Name = "Panel1"
        Me.InfoPanel.Size = New System.Drawing.Size(400, 160)
        Me.InfoPanel.TabIndex = 17
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(184, 97)
        Me.TitleLabel.Name = "Label8"
        Me.TitleLabel.Size = New System.Drawing.Size(62, 13)
        Me.TitleLabel.TabIndex = 33
        Me.TitleLabel.Text = "Gracias por"
        '
        'VersionLabel
        '
        Me.VersionLabel.AutoSize = True
        Me.VersionLabel.Location = New System.Drawing.Point(244, 97)
        Me.VersionLabel.Name = "Label7"
        Me.VersionLabel.Size = New System.Drawing.Size(122, 13)
        Me.VersionLabel.TabIndex = 29
        Me.VersionLabel.Text = "Todo el Apoyo Mostrado"
        '
        'ProductLabel
        '
        Me.ProductLabel.AutoSize = True
        Me.ProductLabel.Location = New System.Drawing.Point(184, 65)
        Me.ProductLabel.Name = "Label5"
        Me.ProductLabel.Size = New System.Drawing.Size(111, 13)
        Me.ProductLabel.TabIndex = 27
        Me.ProductLabel.Text = "a la Promoción 2008-II"
        '
        'AuthorLabel
        '
        Me.AuthorLabel.AutoSize = True
        Me.AuthorLabel.Location = New System.Drawing.Point(185, 21)
        Me.AuthorLabel.Name = "Label1"
        Me.AuthorLabel.Size = New System.Drawing.Size(190, 13)
        Me.AuthorLabel.TabIndex = 30
        Me.AuthorLabel.Text = "El Sistema de Captura D.A.S. (ERP)"
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(184, 33)
        Me.DescriptionLabel.Name = "Label3"
        Me.DescriptionLabel.Size = New System.Drawing.Size(107, 13)
        Me.DescriptionLabel.TabIndex = 32
        Me.DescriptionLabel.Text = "Dado Por Concluido"
        '
        'CompanyLabel
        '
        Me.CompanyLabel.AutoSize = True
        Me.CompanyLabel.Location = New System.Drawing.Point(184, 84)
        Me.CompanyLabel.Name = "Label6"
        Me.CompanyLabel.Size = New System.Drawing.Size(173, 13)
        Me.CompanyLabel.TabIndex = 28
        Me.CompanyLabel.Text = "de la Carrera de Administración™"
        '
        'InstitutionLabel
        '
        Me.InstitutionLabel.AutoSize = True
        Me.InstitutionLabel.Location = New System.Drawing.Point(184, 52)
        Me.InstitutionLabel.Name = "Label4"
        Me.InstitutionLabel.Size = New System.Drawing.Size(204, 13)
        Me.InstitutionLabel.TabIndex = 26
        Me.InstitutionLabel.Text = "de la Universidad Estatal a Distancia"
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NameLabel.Location = New System.Drawing.Point(288, 33)
        Me.NameLabel.Name = "Label2"
        Me.NameLabel.Size = New System.Drawing.Size(66, 13)
        Me.NameLabel.TabIndex = 31
        Me.NameLabel.Text = "PelveDor 2008"
        '
        'frm0Click
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 160)
        Me.Controls.Add(Me.ProductLogo)
        Me.Controls.Add(Me.BrandLogo)
        Me.Controls.Add(Me.WebsiteLink)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.InfoPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm0Click"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frm0Click"
        Me.TopMost = True
        CType(Me.ProductLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrandLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InfoPanel.ResumeLayout(False)
        Me.InfoPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProductLogo As System.Windows.Forms.PictureBox
    Friend WithEvents BrandLogo As System.Windows.Forms.PictureBox
    Friend WithEvents WebsiteLink As System.Windows.Forms.LinkLabel
    Friend WithEvents UpdateTimer As System.Windows.Forms.Timer
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents InfoPanel As System.Windows.Forms.Panel
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents ProductLabel As System.Windows.Forms.Label
    Friend WithEvents AuthorLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents CompanyLabel As System.Windows.Forms.Label
    Friend WithEvents InstitutionLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label

End Class
End Namespace
