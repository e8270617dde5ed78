Namespace D_Daemon
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetUp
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ServerLabel = New System.Windows.Forms.Label()
        Me.ServerTextBox = New System.Windows.Forms.TextBox()
        Me.DataBaseLabel = New System.Windows.Forms.Label()
        Me.DataBaseTextBox = New System.Windows.Forms.TextBox()
        Me.UpdateTimeLabel = New System.Windows.Forms.Label()
        Me.UpdateTimeNumeric = New System.Windows.Forms.NumericUpDown()
        Me.TimeFlushLabel = New System.Windows.Forms.Label()
        Me.TimeFlushNumeric = New System.Windows.Forms.NumericUpDown()
        Me.OpacityLabel = New System.Windows.Forms.Label()
        Me.OpacityNumeric = New System.Windows.Forms.NumericUpDown()
        Me.ImageSizeLabel = New System.Windows.Forms.Label()
        Me.ImageSizeComboBox = New System.Windows.Forms.ComboBox()
        Me.ImageSizeMenuLabel = New System.Windows.Forms.Label()
        Me.ImageSizeMenuComboBox = New System.Windows.Forms.ComboBox()
        Me.TrastedCheckBox = New System.Windows.Forms.CheckBox()
        Me.SheduleCheckBox = New System.Windows.Forms.CheckBox()
        Me.ShowNewOnlyCheckBox = New System.Windows.Forms.CheckBox()
        Me.AnimationCheckBox = New System.Windows.Forms.CheckBox()
        Me.HideInTrayCheckBox = New System.Windows.Forms.CheckBox()
        Me.HideWhenClosingCheckBox = New System.Windows.Forms.CheckBox()
        Me.OnTopCheckBox = New System.Windows.Forms.CheckBox()
        Me.AlwaisDockCheckBox = New System.Windows.Forms.CheckBox()
        Me.DontDockingCheckBox = New System.Windows.Forms.CheckBox()
        Me.ShowServerCheckBox = New System.Windows.Forms.CheckBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        CType(Me.UpdateTimeNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeFlushNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OpacityNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ServerLabel
        '
        Me.ServerLabel.AutoSize = True
        Me.ServerLabel.Location = New System.Drawing.Point(12, 15)
        Me.ServerLabel.Name = "ServerLabel"
        Me.ServerLabel.TabIndex = 0
        Me.ServerLabel.Text = "Сервер SQL:"
        '
        'ServerTextBox
        '
        Me.ServerTextBox.Location = New System.Drawing.Point(170, 12)
        Me.ServerTextBox.Name = "ServerTextBox"
        Me.ServerTextBox.Size = New System.Drawing.Size(180, 20)
        Me.ServerTextBox.TabIndex = 1
        '
        'DataBaseLabel
        '
        Me.DataBaseLabel.AutoSize = True
        Me.DataBaseLabel.Location = New System.Drawing.Point(12, 41)
        Me.DataBaseLabel.Name = "DataBaseLabel"
        Me.DataBaseLabel.TabIndex = 2
        Me.DataBaseLabel.Text = "База данных:"
        '
        'DataBaseTextBox
        '
        Me.DataBaseTextBox.Location = New System.Drawing.Point(170, 38)
        Me.DataBaseTextBox.Name = "DataBaseTextBox"
        Me.DataBaseTextBox.Size = New System.Drawing.Size(180, 20)
        Me.DataBaseTextBox.TabIndex = 3
        '
        'UpdateTimeLabel
        '
        Me.UpdateTimeLabel.AutoSize = True
        Me.UpdateTimeLabel.Location = New System.Drawing.Point(12, 67)
        Me.UpdateTimeLabel.Name = "UpdateTimeLabel"
        Me.UpdateTimeLabel.TabIndex = 4
        Me.UpdateTimeLabel.Text = "Интервал обновления, мин:"
        '
        'UpdateTimeNumeric
        '
        Me.UpdateTimeNumeric.Location = New System.Drawing.Point(170, 64)
        Me.UpdateTimeNumeric.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.UpdateTimeNumeric.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpdateTimeNumeric.Name = "UpdateTimeNumeric"
        Me.UpdateTimeNumeric.Size = New System.Drawing.Size(80, 20)
        Me.UpdateTimeNumeric.TabIndex = 5
        '
        'TimeFlushLabel
        '
        Me.TimeFlushLabel.AutoSize = True
        Me.TimeFlushLabel.Location = New System.Drawing.Point(12, 93)
        Me.TimeFlushLabel.Name = "TimeFlushLabel"
        Me.TimeFlushLabel.TabIndex = 6
        Me.TimeFlushLabel.Text = "Время бездействия, мин:"
        '
        'TimeFlushNumeric
        '
        Me.TimeFlushNumeric.Location = New System.Drawing.Point(170, 90)
        Me.TimeFlushNumeric.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.TimeFlushNumeric.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TimeFlushNumeric.Name = "TimeFlushNumeric"
        Me.TimeFlushNumeric.Size = New System.Drawing.Size(80, 20)
        Me.TimeFlushNumeric.TabIndex = 7
        '
        'OpacityLabel
        '
        Me.OpacityLabel.AutoSize = True
        Me.OpacityLabel.Location = New System.Drawing.Point(12, 119)
        Me.OpacityLabel.Name = "OpacityLabel"
        Me.OpacityLabel.TabIndex = 8
        Me.OpacityLabel.Text = "Непрозрачность, %:"
        '
        'OpacityNumeric
        '
        Me.OpacityNumeric.Location = New System.Drawing.Point(170, 116)
        Me.OpacityNumeric.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.OpacityNumeric.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.OpacityNumeric.Name = "OpacityNumeric"
        Me.OpacityNumeric.Size = New System.Drawing.Size(80, 20)
        Me.OpacityNumeric.TabIndex = 9
        '
        'ImageSizeLabel
        '
        Me.ImageSizeLabel.AutoSize = True
        Me.ImageSizeLabel.Location = New System.Drawing.Point(12, 145)
        Me.ImageSizeLabel.Name = "ImageSizeLabel"
        Me.ImageSizeLabel.TabIndex = 10
        Me.ImageSizeLabel.Text = "Значки панели:"
        '
        'ImageSizeComboBox
        '
        Me.ImageSizeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ImageSizeComboBox.Items.AddRange(New Object() {"MyXS", "MyS", "MyM"})
        Me.ImageSizeComboBox.Location = New System.Drawing.Point(170, 142)
        Me.ImageSizeComboBox.Name = "ImageSizeComboBox"
        Me.ImageSizeComboBox.Size = New System.Drawing.Size(80, 20)
        Me.ImageSizeComboBox.TabIndex = 11
        '
        'ImageSizeMenuLabel
        '
        Me.ImageSizeMenuLabel.AutoSize = True
        Me.ImageSizeMenuLabel.Location = New System.Drawing.Point(12, 171)
        Me.ImageSizeMenuLabel.Name = "ImageSizeMenuLabel"
        Me.ImageSizeMenuLabel.TabIndex = 12
        Me.ImageSizeMenuLabel.Text = "Значки меню:"
        '
        'ImageSizeMenuComboBox
        '
        Me.ImageSizeMenuComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ImageSizeMenuComboBox.Items.AddRange(New Object() {"MyXS", "MyS", "MyM"})
        Me.ImageSizeMenuComboBox.Location = New System.Drawing.Point(170, 168)
        Me.ImageSizeMenuComboBox.Name = "ImageSizeMenuComboBox"
        Me.ImageSizeMenuComboBox.Size = New System.Drawing.Size(80, 20)
        Me.ImageSizeMenuComboBox.TabIndex = 13
        '
        'TrastedCheckBox
        '
        Me.TrastedCheckBox.AutoSize = True
        Me.TrastedCheckBox.Location = New System.Drawing.Point(12, 194)
        Me.TrastedCheckBox.Name = "TrastedCheckBox"
        Me.TrastedCheckBox.TabIndex = 14
        Me.TrastedCheckBox.Text = "Вход по учётной записи Windows"
        Me.TrastedCheckBox.UseVisualStyleBackColor = True
        '
        'SheduleCheckBox
        '
        Me.SheduleCheckBox.AutoSize = True
        Me.SheduleCheckBox.Location = New System.Drawing.Point(12, 217)
        Me.SheduleCheckBox.Name = "SheduleCheckBox"
        Me.SheduleCheckBox.TabIndex = 15
        Me.SheduleCheckBox.Text = "Показывать напоминания"
        Me.SheduleCheckBox.UseVisualStyleBackColor = True
        '
        'ShowNewOnlyCheckBox
        '
        Me.ShowNewOnlyCheckBox.AutoSize = True
        Me.ShowNewOnlyCheckBox.Location = New System.Drawing.Point(12, 240)
        Me.ShowNewOnlyCheckBox.Name = "ShowNewOnlyCheckBox"
        Me.ShowNewOnlyCheckBox.TabIndex = 16
        Me.ShowNewOnlyCheckBox.Text = "Сообщать только о новых заданиях"
        Me.ShowNewOnlyCheckBox.UseVisualStyleBackColor = True
        '
        'AnimationCheckBox
        '
        Me.AnimationCheckBox.AutoSize = True
        Me.AnimationCheckBox.Location = New System.Drawing.Point(12, 263)
        Me.AnimationCheckBox.Name = "AnimationCheckBox"
        Me.AnimationCheckBox.TabIndex = 17
        Me.AnimationCheckBox.Text = "Анимация значка в трее"
        Me.AnimationCheckBox.UseVisualStyleBackColor = True
        '
        'HideInTrayCheckBox
        '
        Me.HideInTrayCheckBox.AutoSize = True
        Me.HideInTrayCheckBox.Location = New System.Drawing.Point(12, 286)
        Me.HideInTrayCheckBox.Name = "HideInTrayCheckBox"
        Me.HideInTrayCheckBox.TabIndex = 18
        Me.HideInTrayCheckBox.Text = "Запускать свёрнутым в трей"
        Me.HideInTrayCheckBox.UseVisualStyleBackColor = True
        '
        'HideWhenClosingCheckBox
        '
        Me.HideWhenClosingCheckBox.AutoSize = True
        Me.HideWhenClosingCheckBox.Location = New System.Drawing.Point(12, 309)
        Me.HideWhenClosingCheckBox.Name = "HideWhenClosingCheckBox"
        Me.HideWhenClosingCheckBox.TabIndex = 19
        Me.HideWhenClosingCheckBox.Text = "Закрытие окна прячет его в трей"
        Me.HideWhenClosingCheckBox.UseVisualStyleBackColor = True
        '
        'OnTopCheckBox
        '
        Me.OnTopCheckBox.AutoSize = True
        Me.OnTopCheckBox.Location = New System.Drawing.Point(12, 332)
        Me.OnTopCheckBox.Name = "OnTopCheckBox"
        Me.OnTopCheckBox.TabIndex = 20
        Me.OnTopCheckBox.Text = "Поверх всех окон"
        Me.OnTopCheckBox.UseVisualStyleBackColor = True
        '
        'AlwaisDockCheckBox
        '
        Me.AlwaisDockCheckBox.AutoSize = True
        Me.AlwaisDockCheckBox.Location = New System.Drawing.Point(12, 355)
        Me.AlwaisDockCheckBox.Name = "AlwaisDockCheckBox"
        Me.AlwaisDockCheckBox.TabIndex = 21
        Me.AlwaisDockCheckBox.Text = "Показывать в правом нижнем углу"
        Me.AlwaisDockCheckBox.UseVisualStyleBackColor = True
        '
        'DontDockingCheckBox
        '
        Me.DontDockingCheckBox.AutoSize = True
        Me.DontDockingCheckBox.Location = New System.Drawing.Point(12, 378)
        Me.DontDockingCheckBox.Name = "DontDockingCheckBox"
        Me.DontDockingCheckBox.TabIndex = 22
        Me.DontDockingCheckBox.Text = "Не прилипать к краям экрана"
        Me.DontDockingCheckBox.UseVisualStyleBackColor = True
        '
        'ShowServerCheckBox
        '
        Me.ShowServerCheckBox.AutoSize = True
        Me.ShowServerCheckBox.Location = New System.Drawing.Point(12, 401)
        Me.ShowServerCheckBox.Name = "ShowServerCheckBox"
        Me.ShowServerCheckBox.TabIndex = 23
        Me.ShowServerCheckBox.Text = "Показывать сервер в заголовке"
        Me.ShowServerCheckBox.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Location = New System.Drawing.Point(194, 432)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.TabIndex = 24
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Location = New System.Drawing.Point(275, 432)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton.TabIndex = 25
        Me.CancelButton.Text = "Отмена"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'frmSetUp
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        MyBase.CancelButton = Me.CancelButton
        Me.ClientSize = New System.Drawing.Size(362, 467)
        Me.Controls.Add(Me.ServerLabel)
        Me.Controls.Add(Me.ServerTextBox)
        Me.Controls.Add(Me.DataBaseLabel)
        Me.Controls.Add(Me.DataBaseTextBox)
        Me.Controls.Add(Me.UpdateTimeLabel)
        Me.Controls.Add(Me.UpdateTimeNumeric)
        Me.Controls.Add(Me.TimeFlushLabel)
        Me.Controls.Add(Me.TimeFlushNumeric)
        Me.Controls.Add(Me.OpacityLabel)
        Me.Controls.Add(Me.OpacityNumeric)
        Me.Controls.Add(Me.ImageSizeLabel)
        Me.Controls.Add(Me.ImageSizeComboBox)
        Me.Controls.Add(Me.ImageSizeMenuLabel)
        Me.Controls.Add(Me.ImageSizeMenuComboBox)
        Me.Controls.Add(Me.TrastedCheckBox)
        Me.Controls.Add(Me.SheduleCheckBox)
        Me.Controls.Add(Me.ShowNewOnlyCheckBox)
        Me.Controls.Add(Me.AnimationCheckBox)
        Me.Controls.Add(Me.HideInTrayCheckBox)
        Me.Controls.Add(Me.HideWhenClosingCheckBox)
        Me.Controls.Add(Me.OnTopCheckBox)
        Me.Controls.Add(Me.AlwaisDockCheckBox)
        Me.Controls.Add(Me.DontDockingCheckBox)
        Me.Controls.Add(Me.ShowServerCheckBox)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.CancelButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetUp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Настройки"
        CType(Me.UpdateTimeNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeFlushNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OpacityNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ServerLabel As System.Windows.Forms.Label
    Friend WithEvents ServerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DataBaseLabel As System.Windows.Forms.Label
    Friend WithEvents DataBaseTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UpdateTimeLabel As System.Windows.Forms.Label
    Friend WithEvents UpdateTimeNumeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents TimeFlushLabel As System.Windows.Forms.Label
    Friend WithEvents TimeFlushNumeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents OpacityLabel As System.Windows.Forms.Label
    Friend WithEvents OpacityNumeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents ImageSizeLabel As System.Windows.Forms.Label
    Friend WithEvents ImageSizeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ImageSizeMenuLabel As System.Windows.Forms.Label
    Friend WithEvents ImageSizeMenuComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TrastedCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SheduleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ShowNewOnlyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AnimationCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HideInTrayCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HideWhenClosingCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents OnTopCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AlwaisDockCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DontDockingCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ShowServerCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
End Class
End Namespace
