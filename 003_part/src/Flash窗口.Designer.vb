Namespace 动画时钟
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Flash窗口
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                ' Mono leaves the tray icon out of the container; its finalizer would remove it after the X11 driver has gone.
                通知栏提示.Dispose()
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Flash窗口))
        Me.菜单 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.隐藏 = New System.Windows.Forms.ToolStripMenuItem
        Me.分割线1 = New System.Windows.Forms.ToolStripSeparator
        Me.界面设置 = New System.Windows.Forms.ToolStripMenuItem
        Me.时钟层次 = New System.Windows.Forms.ToolStripMenuItem
        Me.自动置顶 = New System.Windows.Forms.ToolStripMenuItem
        Me.普通最前 = New System.Windows.Forms.ToolStripMenuItem
        Me.嵌入桌面 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.有影无形 = New System.Windows.Forms.ToolStripMenuItem
        Me.透明下拉框 = New System.Windows.Forms.ToolStripComboBox
        Me.分割线2 = New System.Windows.Forms.ToolStripSeparator
        Me.显示石英钟 = New System.Windows.Forms.ToolStripMenuItem
        Me.辅助工具 = New System.Windows.Forms.ToolStripMenuItem
        Me.计算器ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.手写板ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.京鼎右键菜单添加器ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.分割线3 = New System.Windows.Forms.ToolStripSeparator
        Me.开机自启动 = New System.Windows.Forms.ToolStripMenuItem
        Me.退出 = New System.Windows.Forms.ToolStripMenuItem
        Me.通知栏提示 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.动画框 = New 动画时钟.MyShockwaveFlash
        Me.菜单.SuspendLayout()
        CType(Me.动画框, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '菜单
        '
        Me.菜单.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.隐藏, Me.分割线1, Me.界面设置, Me.时钟层次, Me.分割线2, Me.显示石英钟, Me.辅助工具, Me.分割线3, Me.开机自启动, Me.退出})
        Me.菜单.Name = "ContextMenuStrip1"
        Me.菜单.Size = New System.Drawing.Size(153, 198)
        '
        '隐藏
        '
        Me.隐藏.Name = "隐藏"
        Me.隐藏.Size = New System.Drawing.Size(152, 22)
        Me.隐藏.Text = "隐藏"
        '
        '分割线1
        '
        Me.分割线1.Name = "分割线1"
        Me.分割线1.Size = New System.Drawing.Size(149, 6)
        '
        '界面设置
        '
        Me.界面设置.Name = "界面设置"
        Me.界面设置.Size = New System.Drawing.Size(152, 22)
        Me.界面设置.Text = "界面设置"
        '
        '时钟层次
        '
        Me.时钟层次.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.自动置顶, Me.普通最前, Me.嵌入桌面, Me.ToolStripSeparator3, Me.有影无形, Me.透明下拉框})
        Me.时钟层次.Name = "时钟层次"
        Me.时钟层次.Size = New System.Drawing.Size(152, 22)
        Me.时钟层次.Text = "时钟层次"
        '
        '自动置顶
        '
        Me.自动置顶.Name = "自动置顶"
        Me.自动置顶.Size = New System.Drawing.Size(181, 22)
        Me.自动置顶.Text = "自动置顶"
        '
        '普通最前
        '
        Me.普通最前.Name = "普通最前"
        Me.普通最前.Size = New System.Drawing.Size(181, 22)
        Me.普通最前.Text = "普通最前"
        '
        '嵌入桌面
        '
        Me.嵌入桌面.Name = "嵌入桌面"
        Me.嵌入桌面.Size = New System.Drawing.Size(181, 22)
        Me.嵌入桌面.Text = "嵌入桌面"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(178, 6)
        '
        '有影无形
        '
        Me.有影无形.Name = "有影无形"
        Me.有影无形.Size = New System.Drawing.Size(181, 22)
        Me.有影无形.Text = "有影无形"
        '
        '透明下拉框
        '
        Me.透明下拉框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.透明下拉框.Items.AddRange(New Object() {"不透明", "半透明", "全透明"})
        Me.透明下拉框.Name = "透明下拉框"
        Me.透明下拉框.Size = New System.Drawing.Size(121, 25)
        '
        '分割线2
        '
        Me.分割线2.Name = "分割线2"
        Me.分割线2.Size = New System.Drawing.Size(149, 6)
        '
        '显示石英钟
        '
        Me.显示石英钟.Name = "显示石英钟"
        Me.显示石英钟.Size = New System.Drawing.Size(152, 22)
        Me.显示石英钟.Text = "显示石英钟"
        '
        '辅助工具
        '
        Me.辅助工具.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.计算器ToolStripMenuItem, Me.手写板ToolStripMenuItem, Me.京鼎右键菜单添加器ToolStripMenuItem})
        Me.辅助工具.Name = "辅助工具"
        Me.辅助工具.Size = New System.Drawing.Size(152, 22)
        Me.辅助工具.Text = "实用工具"
        '
        '计算器ToolStripMenuItem
        '
        Me.计算器ToolStripMenuItem.Name = "计算器ToolStripMenuItem"
        Me.计算器ToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.计算器ToolStripMenuItem.Text = "计算器"
        '
        '手写板ToolStripMenuItem
        '
        Me.手写板ToolStripMenuItem.Name = "手写板ToolStripMenuItem"
        Me.手写板ToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.手写板ToolStripMenuItem.Text = "手写板"
        '
        '京鼎右键菜单添加器ToolStripMenuItem
        '
        Me.京鼎右键菜单添加器ToolStripMenuItem.Name = "京鼎右键菜单添加器ToolStripMenuItem"
        Me.京鼎右键菜单添加器ToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.京鼎右键菜单添加器ToolStripMenuItem.Text = "右键菜单添加器"
        '
        '分割线3
        '
        Me.分割线3.Name = "分割线3"
        Me.分割线3.Size = New System.Drawing.Size(149, 6)
        '
        '开机自启动
        '
        Me.开机自启动.Name = "开机自启动"
        Me.开机自启动.Size = New System.Drawing.Size(152, 22)
        Me.开机自启动.Text = "开机自启动"
        '
        '退出
        '
        Me.退出.Name = "退出"
        Me.退出.Size = New System.Drawing.Size(152, 22)
        Me.退出.Text = "退出"
        '
        '通知栏提示
        '
        Me.通知栏提示.ContextMenuStrip = Me.菜单
        Me.通知栏提示.Icon = CType(resources.GetObject("通知栏提示.Icon"), System.Drawing.Icon)
        Me.通知栏提示.Visible = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 10000
        '
        '动画框
        '
        Me.动画框.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.动画框.Enabled = True
        Me.动画框.Location = New System.Drawing.Point(12, 12)
        Me.动画框.Name = "动画框"
        Me.动画框.OcxState = CType(resources.GetObject("动画框.OcxState"), System.Windows.Forms.AxHost.State)
        Me.动画框.Size = New System.Drawing.Size(400, 200)
        Me.动画框.TabIndex = 1
        '
        'Flash窗口
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(424, 224)
        Me.Controls.Add(Me.动画框)
        Me.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Flash窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.菜单.ResumeLayout(False)
        CType(Me.动画框, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents 动画框 As 动画时钟.MyShockwaveFlash
    Friend WithEvents 菜单 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 隐藏 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 分割线1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 界面设置 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 时钟层次 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 自动置顶 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 普通最前 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 嵌入桌面 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 有影无形 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 透明下拉框 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents 分割线2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 开机自启动 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 退出 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 通知栏提示 As System.Windows.Forms.NotifyIcon
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents 显示石英钟 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 辅助工具 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 计算器ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 手写板ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 京鼎右键菜单添加器ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 分割线3 As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
