Namespace D_Daemon
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShedule
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.TimeTextBox = New System.Windows.Forms.TextBox()
        Me.IdTextBox = New System.Windows.Forms.TextBox()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.OpenButton = New System.Windows.Forms.Button()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.SheduleButton = New System.Windows.Forms.Button()
        Me.FirstRadioButton = New System.Windows.Forms.RadioButton()
        Me.SecondRadioButton = New System.Windows.Forms.RadioButton()
        Me.OptionsGroupBox = New System.Windows.Forms.GroupBox()
        Me.DatePicker = New System.Windows.Forms.DateTimePicker()
        Me.PeriodComboBox = New System.Windows.Forms.ComboBox()
        Me.AmountNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.DirectumButton = New System.Windows.Forms.Button()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.OptionsGroupBox.SuspendLayout()
        CType(Me.AmountNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NameTextBox
        '
        Me.NameTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NameTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.NameTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameTextBox.Location = New System.Drawing.Point(5, 31)
        Me.NameTextBox.Multiline = True
        Me.NameTextBox.Name = "txtName"
        Me.NameTextBox.ReadOnly = True
        Me.NameTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NameTextBox.Size = New System.Drawing.Size(466, 52)
        Me.NameTextBox.TabIndex = 3
        '
        'TimeTextBox
        '
        Me.TimeTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.TimeTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TimeTextBox.Location = New System.Drawing.Point(299, 5)
        Me.TimeTextBox.Name = "txtTime"
        Me.TimeTextBox.ReadOnly = True
        Me.TimeTextBox.Size = New System.Drawing.Size(112, 20)
        Me.TimeTextBox.TabIndex = 4
        '
        'IdTextBox
        '
        Me.IdTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IdTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.IdTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IdTextBox.Location = New System.Drawing.Point(417, 5)
        Me.IdTextBox.Name = "txtId"
        Me.IdTextBox.ReadOnly = True
        Me.IdTextBox.Size = New System.Drawing.Size(54, 20)
        Me.IdTextBox.TabIndex = 5
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(5, 91)
        Me.DeleteButton.Name = "btnDelete"
        Me.DeleteButton.Size = New System.Drawing.Size(97, 24)
        Me.DeleteButton.TabIndex = 2
        Me.DeleteButton.Text = "Удалить"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'OpenButton
        '
        Me.OpenButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OpenButton.Location = New System.Drawing.Point(271, 91)
        Me.OpenButton.Name = "btnOpen"
        Me.OpenButton.Size = New System.Drawing.Size(97, 24)
        Me.OpenButton.TabIndex = 0
        Me.OpenButton.Text = "Открыть"
        Me.OpenButton.UseVisualStyleBackColor = True
        '
        'ExitButton
        '
        Me.ExitButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExitButton.Location = New System.Drawing.Point(374, 91)
        Me.ExitButton.Name = "btnExit"
        Me.ExitButton.Size = New System.Drawing.Size(97, 24)
        Me.ExitButton.TabIndex = 1
        Me.ExitButton.Text = "В следующий раз"
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'SheduleButton
        '
        Me.SheduleButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SheduleButton.Location = New System.Drawing.Point(363, 37)
        Me.SheduleButton.Name = "btnShedule"
        Me.SheduleButton.Size = New System.Drawing.Size(97, 24)
        Me.SheduleButton.TabIndex = 0
        Me.SheduleButton.Text = "Запланировать"
        Me.SheduleButton.UseVisualStyleBackColor = True
        '
        'FirstRadioButton
        '
        Me.FirstRadioButton.AutoSize = True
        Me.FirstRadioButton.Checked = True
        Me.FirstRadioButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FirstRadioButton.Location = New System.Drawing.Point(8, 19)
        Me.FirstRadioButton.Name = "RadioButton1"
        Me.FirstRadioButton.Size = New System.Drawing.Size(221, 17)
        Me.FirstRadioButton.TabIndex = 1
        Me.FirstRadioButton.TabStop = True
        Me.FirstRadioButton.Text = "Отмечу работу как рабочую через "
        Me.FirstRadioButton.UseVisualStyleBackColor = True
        '
        'SecondRadioButton
        '
        Me.SecondRadioButton.AutoSize = True
        Me.SecondRadioButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SecondRadioButton.Location = New System.Drawing.Point(8, 42)
        Me.SecondRadioButton.Name = "RadioButton2"
        Me.SecondRadioButton.Size = New System.Drawing.Size(119, 17)
        Me.SecondRadioButton.TabIndex = 4
        Me.SecondRadioButton.Text = "Выбрать дату, это"
        Me.SecondRadioButton.UseVisualStyleBackColor = True
        '
        'OptionsGroupBox
        '
        Me.OptionsGroupBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OptionsGroupBox.Controls.Add(Me.DatePicker)
        Me.OptionsGroupBox.Controls.Add(Me.PeriodComboBox)
        Me.OptionsGroupBox.Controls.Add(Me.AmountNumericUpDown)
        Me.OptionsGroupBox.Controls.Add(Me.SheduleButton)
        Me.OptionsGroupBox.Controls.Add(Me.SecondRadioButton)
        Me.OptionsGroupBox.Controls.Add(Me.FirstRadioButton)
        Me.OptionsGroupBox.Location = New System.Drawing.Point(5, 130)
        Me.OptionsGroupBox.Name = "GroupBox1"
        Me.OptionsGroupBox.Size = New System.Drawing.Size(466, 69)
        Me.OptionsGroupBox.TabIndex = 6
        Me.OptionsGroupBox.TabStop = False
        Me.OptionsGroupBox.Text = "Запланировать"
        '
        'DatePicker
        '
        Me.DatePicker.CustomFormat = "dd.MM.yy HH:mm"
        Me.DatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DatePicker.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.DatePicker.Location = New System.Drawing.Point(235, 40)
        Me.DatePicker.Name = "DateTimePicker1"
        Me.DatePicker.Size = New System.Drawing.Size(122, 20)
        Me.DatePicker.TabIndex = 5
        '
        'PeriodComboBox
        '
        Me.PeriodComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodComboBox.FormattingEnabled = True
        Me.PeriodComboBox.Items.AddRange(New Object() {"Дней", "Часов", "Минут"})
        Me.PeriodComboBox.Location = New System.Drawing.Point(285, 18)
        Me.PeriodComboBox.Name = "cmbPeriod"
        Me.PeriodComboBox.Size = New System.Drawing.Size(72, 21)
        Me.PeriodComboBox.TabIndex = 3
        '
        'AmountNumericUpDown
        '
        Me.AmountNumericUpDown.Location = New System.Drawing.Point(235, 19)
        Me.AmountNumericUpDown.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.AmountNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.AmountNumericUpDown.Name = "NumericUpDown1"
        Me.AmountNumericUpDown.Size = New System.Drawing.Size(44, 20)
        Me.AmountNumericUpDown.TabIndex = 2
        Me.AmountNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'HintToolTip
        '
        Me.HintToolTip.AutoPopDelay = 5000
        Me.HintToolTip.InitialDelay = 100
        Me.HintToolTip.IsBalloon = True
        Me.HintToolTip.ReshowDelay = 100
        Me.HintToolTip.ShowAlways = True
        '
        'DirectumButton
        '
        Me.DirectumButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DirectumButton.Location = New System.Drawing.Point(137, 91)
        Me.DirectumButton.Name = "btnDirectum"
        Me.DirectumButton.Size = New System.Drawing.Size(97, 24)
        Me.DirectumButton.TabIndex = 7
        Me.DirectumButton.Text = "В Directum"
        Me.DirectumButton.UseVisualStyleBackColor = True
        '
        'TypeLabel
        '
        Me.TypeLabel.AutoSize = True
        Me.TypeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TypeLabel.Location = New System.Drawing.Point(2, 7)
        Me.TypeLabel.Name = "lbType"
        Me.TypeLabel.Size = New System.Drawing.Size(49, 13)
        Me.TypeLabel.TabIndex = 8
        Me.TypeLabel.Text = "lbType"
        '
        'frmShedule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(474, 196)
        Me.ControlBox = False
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.DirectumButton)
        Me.Controls.Add(Me.OptionsGroupBox)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.OpenButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.IdTextBox)
        Me.Controls.Add(Me.TimeTextBox)
        Me.Controls.Add(Me.NameTextBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1000, 230)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(482, 230)
        Me.Name = "frmShedule"
        Me.ShowInTaskbar = False
        Me.Text = "Напоминаш ка"
        Me.TopMost = True
        Me.OptionsGroupBox.ResumeLayout(False)
        Me.OptionsGroupBox.PerformLayout()
        CType(Me.AmountNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TimeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents IdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents OpenButton As System.Windows.Forms.Button
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents SheduleButton As System.Windows.Forms.Button
    Friend WithEvents FirstRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SecondRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents OptionsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents PeriodComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents AmountNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents DatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents DirectumButton As System.Windows.Forms.Button
    Friend WithEvents TypeLabel As System.Windows.Forms.Label

End Class
End Namespace
