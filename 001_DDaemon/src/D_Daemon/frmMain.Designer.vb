Namespace D_Daemon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container()
        Dim JobsGrid_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.TrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TasksMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DirectumMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewTasksMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SettingsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TemporaryLockMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SwitchUserMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnimationTimer = New System.Windows.Forms.Timer(Me.components)
        Me.UpdateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.StatusBar = New System.Windows.Forms.StatusStrip()
        Me.DemoStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MainToolStrip = New System.Windows.Forms.ToolStrip()
        Me.DirectumButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolbarSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ListButton = New System.Windows.Forms.ToolStripButton()
        Me.RefreshButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolbarSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ColumnSetUpButton = New System.Windows.Forms.ToolStripButton()
        Me.GroupButton = New System.Windows.Forms.ToolStripButton()
        Me.SetUpButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolbarSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.HideButton = New System.Windows.Forms.ToolStripButton()
        Me.LoginButton = New System.Windows.Forms.ToolStripButton()
        Me.HelpButton = New System.Windows.Forms.ToolStripButton()
        Me.AboutButton = New System.Windows.Forms.ToolStripButton()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.JobsGrid = New Janus.Windows.GridEX.GridEX()
        Me.JobsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MainDataSet = New DataSetMain()
        Me.JobsAdapter = New JobsTableAdapter()
        Me.ContextMenu.SuspendLayout()
        Me.StatusBar.SuspendLayout()
        Me.MainToolStrip.SuspendLayout()
        CType(Me.JobsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JobsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TrayIcon
        '
        Me.TrayIcon.ContextMenuStrip = Me.ContextMenu
        Me.TrayIcon.Icon = CType(resources.GetObject("TrayIcon.Icon"), System.Drawing.Icon)
        Me.TrayIcon.Text = "TalbeNex "
        Me.TrayIcon.Visible = True
        '
        'ContextMenu
        '
        Me.ContextMenu.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TasksMenuItem, Me.DirectumMenuItem, Me.NewTasksMenuItem, Me.MenuSeparator1, Me.SettingsMenuItem, Me.TemporaryLockMenuItem, Me.SwitchUserMenuItem, Me.HelpMenuItem, Me.MenuSeparator2, Me.ExitMenuItem})
        Me.ContextMenu.Name = "ContextMenu"
        Me.ContextMenu.Size = New System.Drawing.Size(297, 320)
        '
        'TasksMenuItem
        '
        Me.TasksMenuItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TasksMenuItem.Image = My.Resources.List256
        Me.TasksMenuItem.Name = "TasksMenuItem"
        Me.TasksMenuItem.Size = New System.Drawing.Size(296, 38)
        Me.TasksMenuItem.Text = "Задачи"
        '
        'DirectumMenuItem
        '
        Me.DirectumMenuItem.Image = My.Resources.Mail256
        Me.DirectumMenuItem.Name = "DirectumMenuItem"
        Me.DirectumMenuItem.Size = New System.Drawing.Size(296, 38)
        Me.DirectumMenuItem.Text = "DIRECTUM"
        '
        'NewTasksMenuItem
        '
        Me.NewTasksMenuItem.Image = My.Resources.bell_256
        Me.NewTasksMenuItem.Name = "NewTasksMenuItem"
        Me.NewTasksMenuItem.Size = New System.Drawing.Size(296, 38)
        Me.NewTasksMenuItem.Text = "Список новых заданий"
        Me.NewTasksMenuItem.Visible = False
        '
        'MenuSeparator1
        '
        Me.MenuSeparator1.Name = "MenuSeparator1"
        Me.MenuSeparator1.Size = New System.Drawing.Size(293, 6)
        '
        'SettingsMenuItem
        '
        Me.SettingsMenuItem.Image = My.Resources.Set256
        Me.SettingsMenuItem.Name = "SettingsMenuItem"
        Me.SettingsMenuItem.Size = New System.Drawing.Size(296, 38)
        Me.SettingsMenuItem.Text = "Настройка"
        '
        'TemporaryLockMenuItem
        '
        Me.TemporaryLockMenuItem.Image = My.Resources.Block256
        Me.TemporaryLockMenuItem.Name = "TemporaryLockMenuItem"
        Me.TemporaryLockMenuItem.Size = New System.Drawing.Size(296, 38)
        Me.TemporaryLockMenuItem.Text = "Временно заблокировать"
        Me.TemporaryLockMenuItem.ToolTipText = "Временно заблокировать"
        '
        'SwitchUserMenuItem
        '
        Me.SwitchUserMenuItem.Image = My.Resources.login256
        Me.SwitchUserMenuItem.Name = "SwitchUserMenuItem"
        Me.SwitchUserMenuItem.Size = New System.Drawing.Size(296, 38)
        Me.SwitchUserMenuItem.Text = "Смена пользователя"
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.Image = My.Resources.HelpBlue32
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.HelpMenuItem.ShortcutKeyDisplayString = "F1"
        Me.HelpMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HelpMenuItem.Size = New System.Drawing.Size(296, 38)
        Me.HelpMenuItem.Text = "Помощь"
        '
        'MenuSeparator2
        '
        Me.MenuSeparator2.Name = "MenuSeparator2"
        Me.MenuSeparator2.Size = New System.Drawing.Size(293, 6)
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Image = My.Resources.Exit32
        Me.ExitMenuItem.Name = "ExitMenuItem"
        Me.ExitMenuItem.Size = New System.Drawing.Size(296, 38)
        Me.ExitMenuItem.Text = "Выход"
        '
        'AnimationTimer
        '
        Me.AnimationTimer.Interval = 50
        '
        'UpdateTimer
        '
        Me.UpdateTimer.Interval = 60000
        '
        'StatusBar
        '
        Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DemoStatusLabel})
        Me.StatusBar.Location = New System.Drawing.Point(0, 311)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Size = New System.Drawing.Size(900, 22)
        Me.StatusBar.TabIndex = 5
        Me.StatusBar.Text = "StatusBar"
        '
        'DemoStatusLabel
        '
        Me.DemoStatusLabel.Name = "DemoStatusLabel"
        Me.DemoStatusLabel.Size = New System.Drawing.Size(0, 17)
        '
        'StatusLabel
        '
        Me.StatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(0, 17)
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MainToolStrip
        '
        Me.MainToolStrip.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.MainToolStrip.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.MainToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DirectumButton, Me.ToolbarSeparator3, Me.ListButton, Me.RefreshButton, Me.ToolbarSeparator2, Me.ColumnSetUpButton, Me.GroupButton, Me.SetUpButton, Me.ToolbarSeparator4, Me.HideButton, Me.LoginButton, Me.HelpButton, Me.AboutButton})
        Me.MainToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.MainToolStrip.Name = "MainToolStrip"
        Me.MainToolStrip.Size = New System.Drawing.Size(900, 39)
        Me.MainToolStrip.TabIndex = 9
        Me.MainToolStrip.Text = "MainToolStrip"
        '
        'DirectumButton
        '
        Me.DirectumButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DirectumButton.Image = My.Resources.Mail32
        Me.DirectumButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DirectumButton.Name = "DirectumButton"
        Me.DirectumButton.Size = New System.Drawing.Size(159, 36)
        Me.DirectumButton.Text = "DIRECTUM"
        Me.DirectumButton.ToolTipText = "Открыть DIRECTUM"
        '
        'ToolbarSeparator3
        '
        Me.ToolbarSeparator3.Name = "ToolbarSeparator3"
        Me.ToolbarSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'ListButton
        '
        Me.ListButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ListButton.Image = My.Resources.class256
        Me.ListButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ListButton.Name = "ListButton"
        Me.ListButton.Size = New System.Drawing.Size(36, 36)
        Me.ListButton.Text = "Список"
        Me.ListButton.ToolTipText = "Список заданий"
        Me.ListButton.Visible = False
        '
        'RefreshButton
        '
        Me.RefreshButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RefreshButton.Image = My.Resources.update256
        Me.RefreshButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RefreshButton.Name = "RefreshButton"
        Me.RefreshButton.Size = New System.Drawing.Size(36, 36)
        Me.RefreshButton.Text = "Обновить"
        Me.RefreshButton.ToolTipText = "Обновить список"
        '
        'ToolbarSeparator2
        '
        Me.ToolbarSeparator2.Name = "ToolbarSeparator2"
        Me.ToolbarSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'ColumnSetUpButton
        '
        Me.ColumnSetUpButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ColumnSetUpButton.Image = My.Resources.zoom_in256
        Me.ColumnSetUpButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ColumnSetUpButton.Name = "ColumnSetUpButton"
        Me.ColumnSetUpButton.Size = New System.Drawing.Size(36, 36)
        Me.ColumnSetUpButton.Text = "Колонки"
        Me.ColumnSetUpButton.ToolTipText = "Настройка колонок"
        '
        'GroupButton
        '
        Me.GroupButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GroupButton.Image = My.Resources.LevelUp256
        Me.GroupButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GroupButton.Name = "GroupButton"
        Me.GroupButton.Size = New System.Drawing.Size(36, 36)
        Me.GroupButton.Text = "Группировка"
        Me.GroupButton.ToolTipText = "Панель группировки"
        '
        'SetUpButton
        '
        Me.SetUpButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SetUpButton.Image = My.Resources.SetUp256
        Me.SetUpButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SetUpButton.Name = "SetUpButton"
        Me.SetUpButton.Size = New System.Drawing.Size(36, 36)
        Me.SetUpButton.Text = "Настройки"
        Me.SetUpButton.ToolTipText = "Настройка"
        '
        'ToolbarSeparator4
        '
        Me.ToolbarSeparator4.Name = "ToolbarSeparator4"
        Me.ToolbarSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'HideButton
        '
        Me.HideButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HideButton.Image = My.Resources.Find256
        Me.HideButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HideButton.Name = "HideButton"
        Me.HideButton.Size = New System.Drawing.Size(36, 36)
        Me.HideButton.Text = "Временно заблокировать"
        Me.HideButton.ToolTipText = "Временно заблокировать"
        '
        'LoginButton
        '
        Me.LoginButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LoginButton.Image = My.Resources.Lock256
        Me.LoginButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LoginButton.Name = "LoginButton"
        Me.LoginButton.Size = New System.Drawing.Size(36, 36)
        Me.LoginButton.Text = "Сменить пользователя"
        Me.LoginButton.ToolTipText = "Смена пользователя"
        '
        'HelpButton
        '
        Me.HelpButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpButton.Image = My.Resources.HelpBlue256
        Me.HelpButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HelpButton.Name = "HelpButton"
        Me.HelpButton.Size = New System.Drawing.Size(36, 36)
        Me.HelpButton.Text = "Справка"
        Me.HelpButton.ToolTipText = "Справка (F1)"
        '
        'AboutButton
        '
        Me.AboutButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.AboutButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AboutButton.Image = My.Resources.About
        Me.AboutButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AboutButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AboutButton.Name = "AboutButton"
        Me.AboutButton.Size = New System.Drawing.Size(109, 36)
        Me.AboutButton.Text = "О программе"
        Me.AboutButton.ToolTipText = "О программе"
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "Image0.ico")
        Me.ImageList.Images.SetKeyName(1, "Image1.ico")
        Me.ImageList.Images.SetKeyName(2, "Image2.ico")
        Me.ImageList.Images.SetKeyName(3, "Image3.ico")
        Me.ImageList.Images.SetKeyName(4, "Image4.ico")
        Me.ImageList.Images.SetKeyName(5, "Image5.ico")
        Me.ImageList.Images.SetKeyName(6, "Image6.ico")
        Me.ImageList.Images.SetKeyName(7, "Image7.ico")
        Me.ImageList.Images.SetKeyName(8, "Image8.ico")
        '
        'JobsGrid
        '
        Me.JobsGrid.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.JobsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JobsGrid.BuiltInTextsData = resources.GetString("JobsGrid.BuiltInTextsData")
        Me.JobsGrid.ColumnAutoResize = True
        Me.JobsGrid.DataSource = Me.JobsBindingSource
        JobsGrid_DesignTimeLayout.LayoutString = resources.GetString("JobsGrid_DesignTimeLayout.LayoutString")
        Me.JobsGrid.DesignTimeLayout = JobsGrid_DesignTimeLayout
        Me.JobsGrid.EnterKeyBehavior = Janus.Windows.GridEX.EnterKeyBehavior.None
        Me.JobsGrid.FilterRowUpdateMode = Janus.Windows.GridEX.FilterRowUpdateMode.WhenValueChanges
        Me.JobsGrid.FocusCellDisplayMode = Janus.Windows.GridEX.FocusCellDisplayMode.UseSelectedFormatStyle
        Me.JobsGrid.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.JobsGrid.GroupByBoxVisible = False
        Me.JobsGrid.GroupExpandBoxStyle = Janus.Windows.GridEX.ExpandBoxStyle.SmallBox
        Me.JobsGrid.HideColumnsWhenGrouped = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.JobsGrid.HideSelection = Janus.Windows.GridEX.HideSelection.Highlight
        Me.JobsGrid.ImageList = Me.ImageList
        Me.JobsGrid.IncrementalSearchMode = Janus.Windows.GridEX.IncrementalSearchMode.AllCharacters
        Me.JobsGrid.Location = New System.Drawing.Point(3, 42)
        Me.JobsGrid.Name = "JobsGrid"
        Me.JobsGrid.Size = New System.Drawing.Size(894, 266)
        Me.JobsGrid.TabIndex = 11
        '
        'JobsBindingSource
        '
        Me.JobsBindingSource.DataMember = "Jobs"
        Me.JobsBindingSource.DataSource = Me.MainDataSet
        '
        'MainDataSet
        '
        Me.MainDataSet.DataSetName = "DataSetMain"
        Me.MainDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'JobsAdapter
        '
        Me.JobsAdapter.ClearBeforeFill = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoScrollMargin = New System.Drawing.Size(3, 3)
        Me.ClientSize = New System.Drawing.Size(900, 333)
        Me.Controls.Add(Me.JobsGrid)
        Me.Controls.Add(Me.MainToolStrip)
        Me.Controls.Add(Me.StatusBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TalbeNex "
        Me.ContextMenu.ResumeLayout(False)
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        Me.MainToolStrip.ResumeLayout(False)
        Me.MainToolStrip.PerformLayout()
        CType(Me.JobsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JobsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TrayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SettingsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TasksMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnimationTimer As System.Windows.Forms.Timer
    Friend WithEvents UpdateTimer As System.Windows.Forms.Timer
    Friend WithEvents MenuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SwitchUserMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents DirectumButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RefreshButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents LoginButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SetUpButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ListButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolbarSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents JobsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents MainDataSet As DataSetMain
    Friend WithEvents JobsAdapter As JobsTableAdapter
    Friend WithEvents TemporaryLockMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HideButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents NewTasksMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DirectumMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnSetUpButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents ToolbarSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolbarSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents JobsGrid As Janus.Windows.GridEX.GridEX
    Friend WithEvents GroupButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DemoStatusLabel As System.Windows.Forms.ToolStripStatusLabel
End Class
End Namespace
