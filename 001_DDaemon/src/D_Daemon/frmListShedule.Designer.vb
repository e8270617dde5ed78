Namespace D_Daemon
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListShedule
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
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListShedule))
        GridEXLayout1 = New Janus.Windows.GridEX.GridEXLayout
        Me.GridEXList = New Janus.Windows.GridEX.GridEX
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.GridEXList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridEXList
        '
        Me.GridEXList.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEXList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.GridEXList.BoundMode = Janus.Windows.GridEX.BoundMode.Bound
        Me.GridEXList.BuiltInTextsData = resources.GetString("GridEXList.BuiltInTextsData")
        Me.GridEXList.ColumnAutoResize = True
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.GridEXList.DesignTimeLayout = GridEXLayout1
        Me.GridEXList.EnterKeyBehavior = Janus.Windows.GridEX.EnterKeyBehavior.MoveToNextCell
        Me.GridEXList.FocusCellDisplayMode = Janus.Windows.GridEX.FocusCellDisplayMode.Cell
        Me.GridEXList.GroupByBoxVisible = False
        Me.GridEXList.ImageList = Me.ImageList2
        Me.GridEXList.Location = New System.Drawing.Point(0, 0)
        Me.GridEXList.Name = "GridEXList"
        Me.GridEXList.Size = New System.Drawing.Size(929, 263)
        Me.GridEXList.TabIndex = 0
        Me.GridEXList.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "")
        Me.ImageList2.Images.SetKeyName(2, "")
        Me.ImageList2.Images.SetKeyName(3, "")
        Me.ImageList2.Images.SetKeyName(4, "")
        Me.ImageList2.Images.SetKeyName(5, "")
        Me.ImageList2.Images.SetKeyName(6, "")
        Me.ImageList2.Images.SetKeyName(7, "")
        Me.ImageList2.Images.SetKeyName(8, "")
        '
        'frmListShedule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(928, 262)
        Me.Controls.Add(Me.GridEXList)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmListShedule"
        Me.Text = "Liste des agendas"
        CType(Me.GridEXList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridEXList As Janus.Windows.GridEX.GridEX
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
End Class
End Namespace
