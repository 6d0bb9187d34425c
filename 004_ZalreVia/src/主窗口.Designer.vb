Partial Class 主窗口
    Inherits System.Windows.Forms.Form

    'The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(主窗口))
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
        Me.定时设置 = New System.Windows.Forms.ToolStripMenuItem
        Me.今日提示 = New System.Windows.Forms.ToolStripMenuItem
        Me.分割线3 = New System.Windows.Forms.ToolStripSeparator
        Me.校准时间 = New System.Windows.Forms.ToolStripMenuItem
        Me.万年历 = New System.Windows.Forms.ToolStripMenuItem
        Me.开机自启动 = New System.Windows.Forms.ToolStripMenuItem
        Me.分割线4 = New System.Windows.Forms.ToolStripSeparator
        Me.帮助 = New System.Windows.Forms.ToolStripMenuItem
        Me.关于 = New System.Windows.Forms.ToolStripMenuItem
        Me.退出 = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.通知栏提示 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.工具提示控件 = New System.Windows.Forms.ToolTip(Me.components)
        Me.窗口抖动时钟 = New System.Windows.Forms.Timer(Me.components)
        Me.机械效果时钟 = New System.Windows.Forms.Timer(Me.components)
        Me.编号框 = New System.Windows.Forms.ComboBox()
        Me.市县框 = New System.Windows.Forms.ComboBox()
        Me.省份框 = New System.Windows.Forms.ComboBox()
        Me.项目震动时钟 = New System.Windows.Forms.Timer(Me.components)
        Me.菜单.SuspendLayout()
        Me.SuspendLayout()
        '
        '菜单
        '
        Me.菜单.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.隐藏, Me.分割线1, Me.界面设置, Me.时钟层次, Me.分割线2, Me.定时设置, Me.今日提示, Me.分割线3, Me.校准时间, Me.万年历, Me.开机自启动, Me.分割线4, Me.帮助, Me.关于, Me.退出})
        Me.菜单.Name = "ContextMenuStrip1"
        Me.菜单.Size = New System.Drawing.Size(139, 292)
        '
        '隐藏
        '
        Me.隐藏.Image = My.Resources.Resource1.隐藏
        Me.隐藏.Name = "隐藏"
        Me.隐藏.Size = New System.Drawing.Size(138, 24)
        Me.隐藏.Text = "隐藏"
        '
        '分割线1
        '
        Me.分割线1.Name = "分割线1"
        Me.分割线1.Size = New System.Drawing.Size(135, 6)
        '
        '界面设置
        '
        Me.界面设置.Image = My.Resources.Resource1.界面设置
        Me.界面设置.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.界面设置.Name = "界面设置"
        Me.界面设置.Size = New System.Drawing.Size(138, 24)
        Me.界面设置.Text = "界面设置"
        '
        '时钟层次
        '
        Me.时钟层次.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.自动置顶, Me.普通最前, Me.嵌入桌面, Me.ToolStripSeparator3, Me.有影无形, Me.透明下拉框})
        Me.时钟层次.Image = My.Resources.Resource1.时钟层次
        Me.时钟层次.Name = "时钟层次"
        Me.时钟层次.Size = New System.Drawing.Size(138, 24)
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
        Me.透明下拉框.Items.AddRange(New Object() {"不透明", "10%透明", "20%透明", "30%透明", "40%透明", "50%透明", "60%透明", "70%透明", "80%透明", "90%透明", "全透明"})
        Me.透明下拉框.Name = "透明下拉框"
        Me.透明下拉框.Size = New System.Drawing.Size(121, 25)
        '
        '分割线2
        '
        Me.分割线2.Name = "分割线2"
        Me.分割线2.Size = New System.Drawing.Size(135, 6)
        '
        '定时设置
        '
        Me.定时设置.Image = My.Resources.Resource1.定时设置
        Me.定时设置.Name = "定时设置"
        Me.定时设置.Size = New System.Drawing.Size(138, 24)
        Me.定时设置.Text = "定时设置"
        '
        '今日提示
        '
        Me.今日提示.Image = My.Resources.Resource1.今日提示
        Me.今日提示.Name = "今日提示"
        Me.今日提示.Size = New System.Drawing.Size(138, 24)
        Me.今日提示.Text = "今日提示"
        '
        '分割线3
        '
        Me.分割线3.Name = "分割线3"
        Me.分割线3.Size = New System.Drawing.Size(135, 6)
        '
        '校准时间
        '
        Me.校准时间.Image = My.Resources.Resource1.校准时间
        Me.校准时间.Name = "校准时间"
        Me.校准时间.Size = New System.Drawing.Size(138, 24)
        Me.校准时间.Text = "校准时间"
        '
        '万年历
        '
        Me.万年历.Image = My.Resources.Resource1.万年历
        Me.万年历.Name = "万年历"
        Me.万年历.Size = New System.Drawing.Size(138, 24)
        Me.万年历.Text = "超级万年历"
        '
        '开机自启动
        '
        Me.开机自启动.Image = My.Resources.Resource1.对钩
        Me.开机自启动.Name = "开机自启动"
        Me.开机自启动.Size = New System.Drawing.Size(138, 24)
        Me.开机自启动.Text = "开机自启动"
        '
        '分割线4
        '
        Me.分割线4.Name = "分割线4"
        Me.分割线4.Size = New System.Drawing.Size(135, 6)
        '
        '帮助
        '
        Me.帮助.Image = My.Resources.Resource1.帮助
        Me.帮助.Name = "帮助"
        Me.帮助.Size = New System.Drawing.Size(138, 24)
        Me.帮助.Text = "帮助"
        '
        '关于
        '
        Me.关于.Image = My.Resources.Resource1.菜单关于
        Me.关于.Name = "关于"
        Me.关于.Size = New System.Drawing.Size(138, 24)
        Me.关于.Text = "关于"
        '
        '退出
        '
        Me.退出.Image = My.Resources.Resource1.退出
        Me.退出.Name = "退出"
        Me.退出.Size = New System.Drawing.Size(138, 24)
        Me.退出.Text = "退出"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        '通知栏提示
        '
        Me.通知栏提示.ContextMenuStrip = Me.菜单
        Me.通知栏提示.Icon = CType(resources.GetObject("通知栏提示.Icon"), System.Drawing.Icon)
        Me.通知栏提示.Visible = True
        '
        '工具提示控件
        '
        Me.工具提示控件.AutoPopDelay = 5000
        Me.工具提示控件.InitialDelay = 500
        Me.工具提示控件.IsBalloon = True
        Me.工具提示控件.ReshowDelay = 500
        Me.工具提示控件.ShowAlways = True
        '
        '窗口抖动时钟
        '
        Me.窗口抖动时钟.Interval = 20
        '
        '机械效果时钟
        '
        Me.机械效果时钟.Interval = 1000
        '
        '编号框
        '
        Me.编号框.FormattingEnabled = True
        Me.编号框.Location = New System.Drawing.Point(216, 201)
        Me.编号框.Name = "编号框"
        Me.编号框.Size = New System.Drawing.Size(62, 20)
        Me.编号框.TabIndex = 50
        Me.编号框.Visible = False
        '
        '市县框
        '
        Me.市县框.Cursor = System.Windows.Forms.Cursors.Default
        Me.市县框.DropDownHeight = 205
        Me.市县框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.市县框.FormattingEnabled = True
        Me.市县框.IntegralHeight = False
        Me.市县框.Location = New System.Drawing.Point(173, 165)
        Me.市县框.MaxDropDownItems = 40
        Me.市县框.Name = "市县框"
        Me.市县框.Size = New System.Drawing.Size(105, 20)
        Me.市县框.TabIndex = 49
        Me.市县框.Visible = False
        '
        '省份框
        '
        Me.省份框.Cursor = System.Windows.Forms.Cursors.Default
        Me.省份框.DropDownHeight = 205
        Me.省份框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.省份框.FormattingEnabled = True
        Me.省份框.IntegralHeight = False
        Me.省份框.Location = New System.Drawing.Point(12, 165)
        Me.省份框.MaxDropDownItems = 40
        Me.省份框.Name = "省份框"
        Me.省份框.Size = New System.Drawing.Size(105, 20)
        Me.省份框.TabIndex = 48
        Me.省份框.Visible = False
        '
        '项目震动时钟
        '
        Me.项目震动时钟.Interval = 20
        '
        '主窗口
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(290, 290)
        Me.ContextMenuStrip = Me.菜单
        Me.Controls.Add(Me.编号框)
        Me.Controls.Add(Me.市县框)
        Me.Controls.Add(Me.省份框)
        Me.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "主窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.菜单.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents 菜单 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 隐藏 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 分割线1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 界面设置 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 时钟层次 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 自动置顶 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 普通最前 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 嵌入桌面 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 有影无形 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 透明下拉框 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents 分割线2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 校准时间 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 开机自启动 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 分割线3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 退出 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents 通知栏提示 As System.Windows.Forms.NotifyIcon
    Private WithEvents 工具提示控件 As System.Windows.Forms.ToolTip
    Friend WithEvents 窗口抖动时钟 As System.Windows.Forms.Timer
    Friend WithEvents 定时设置 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 分割线4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 万年历 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 帮助 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 关于 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 机械效果时钟 As System.Windows.Forms.Timer
End Class
