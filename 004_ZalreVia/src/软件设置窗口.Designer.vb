<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 软件设置窗口
    Inherits SkinForm.CCWin.MainForm

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。    
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(软件设置窗口))
        Me.工具提示控件 = New System.Windows.Forms.ToolTip(Me.components)
        Me.热键冲突提示标签 = New System.Windows.Forms.Label()
        Me.锁屏标签 = New System.Windows.Forms.Label()
        Me.语言标签 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.圆形时钟 = New Clock.圆形时钟()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.框架 = New System.Windows.Forms.Label()
        Me.分割线2 = New System.Windows.Forms.Label()
        Me.分割线1 = New System.Windows.Forms.Label()
        Me.机械效果单选框 = New System.Windows.Forms.RadioButton()
        Me.石英效果单选框 = New System.Windows.Forms.RadioButton()
        Me.右键菜单 = New System.Windows.Forms.CheckBox()
        Me.音效 = New System.Windows.Forms.CheckBox()
        Me.类型框 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.比例框 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.方案框 = New System.Windows.Forms.ComboBox()
        Me.针心顶边框 = New System.Windows.Forms.NumericUpDown()
        Me.针心左边框 = New System.Windows.Forms.NumericUpDown()
        Me.秒针长度框 = New System.Windows.Forms.NumericUpDown()
        Me.时分针 = New System.Windows.Forms.CheckBox()
        Me.秒针 = New System.Windows.Forms.CheckBox()
        Me.阴影 = New System.Windows.Forms.CheckBox()
        Me.反弹 = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.语言类型框 = New System.Windows.Forms.ComboBox()
        Me.半自动效果单选框 = New System.Windows.Forms.RadioButton()
        Me.秒针颜色框 = New Clock.颜色框()
        Me.分针颜色框 = New Clock.颜色框()
        Me.时针颜色框 = New Clock.颜色框()
        Me.热键框 = New Clock.热键框()
        Me.换皮肤1 = New Clock.换皮肤()
        Me.关闭按钮1 = New Clock.关闭按钮()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.针心顶边框, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.针心左边框, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.秒针长度框, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        '工具提示控件
        '
        Me.工具提示控件.AutomaticDelay = 50
        Me.工具提示控件.AutoPopDelay = 8000
        Me.工具提示控件.InitialDelay = 500
        Me.工具提示控件.ReshowDelay = 500
        Me.工具提示控件.ShowAlways = True
        '
        '热键冲突提示标签
        '
        Me.热键冲突提示标签.AutoSize = True
        Me.热键冲突提示标签.BackColor = System.Drawing.Color.Transparent
        Me.热键冲突提示标签.ForeColor = System.Drawing.Color.Red
        Me.热键冲突提示标签.Location = New System.Drawing.Point(286, 183)
        Me.热键冲突提示标签.Name = "热键冲突提示标签"
        Me.热键冲突提示标签.Size = New System.Drawing.Size(116, 17)
        Me.热键冲突提示标签.TabIndex = 177
        Me.热键冲突提示标签.Text = "你的锁屏热键被占用"
        Me.工具提示控件.SetToolTip(Me.热键冲突提示标签, "热键有冲突或被其它软件占用，建议你修改锁屏热键，" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "以保证锁屏热键可用。")
        Me.热键冲突提示标签.Visible = False
        '
        '锁屏标签
        '
        Me.锁屏标签.AutoSize = True
        Me.锁屏标签.BackColor = System.Drawing.Color.Transparent
        Me.锁屏标签.Cursor = System.Windows.Forms.Cursors.Hand
        Me.锁屏标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.锁屏标签.Location = New System.Drawing.Point(226, 162)
        Me.锁屏标签.Name = "锁屏标签"
        Me.锁屏标签.Size = New System.Drawing.Size(56, 17)
        Me.锁屏标签.TabIndex = 170
        Me.锁屏标签.Text = "锁屏热键"
        Me.工具提示控件.SetToolTip(Me.锁屏标签, "设置系统锁屏密码及提示语")
        '
        '语言标签
        '
        Me.语言标签.AutoSize = True
        Me.语言标签.BackColor = System.Drawing.Color.Transparent
        Me.语言标签.Cursor = System.Windows.Forms.Cursors.Hand
        Me.语言标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.语言标签.Location = New System.Drawing.Point(226, 133)
        Me.语言标签.Name = "语言标签"
        Me.语言标签.Size = New System.Drawing.Size(56, 17)
        Me.语言标签.TabIndex = 186
        Me.语言标签.Text = "报时语言"
        Me.工具提示控件.SetToolTip(Me.语言标签, "试听一下")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label3.Location = New System.Drawing.Point(48, 335)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 17)
        Me.Label3.TabIndex = 157
        Me.Label3.Text = "针心顶边"
        Me.工具提示控件.SetToolTip(Me.Label3, "左右拖动改变数值")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Location = New System.Drawing.Point(48, 308)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 17)
        Me.Label2.TabIndex = 155
        Me.Label2.Text = "针心左边"
        Me.工具提示控件.SetToolTip(Me.Label2, "左右拖动改变数值")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label1.Location = New System.Drawing.Point(48, 281)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 17)
        Me.Label1.TabIndex = 153
        Me.Label1.Text = "秒针长度"
        Me.工具提示控件.SetToolTip(Me.Label1, "左右拖动改变数值")
        '
        '圆形时钟
        '
        Me.圆形时钟.BackColor = System.Drawing.Color.Transparent
        Me.圆形时钟.Location = New System.Drawing.Point(329, 276)
        Me.圆形时钟.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.圆形时钟.Name = "圆形时钟"
        Me.圆形时钟.Size = New System.Drawing.Size(80, 81)
        Me.圆形时钟.TabIndex = 175
        Me.圆形时钟.分针色 = System.Drawing.Color.Green
        Me.圆形时钟.单击是否有效 = False
        Me.圆形时钟.时针色 = System.Drawing.Color.Red
        Me.圆形时钟.秒针色 = System.Drawing.Color.Blue
        Me.圆形时钟.表刻度色 = System.Drawing.SystemColors.ControlDark
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FilterIndex = 3
        '
        '框架
        '
        Me.框架.BackColor = System.Drawing.Color.Transparent
        Me.框架.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.框架.Enabled = False
        Me.框架.Location = New System.Drawing.Point(15, 35)
        Me.框架.Name = "框架"
        Me.框架.Size = New System.Drawing.Size(400, 332)
        Me.框架.TabIndex = 93
        '
        '分割线2
        '
        Me.分割线2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.分割线2.Enabled = False
        Me.分割线2.Location = New System.Drawing.Point(15, 269)
        Me.分割线2.Name = "分割线2"
        Me.分割线2.Size = New System.Drawing.Size(400, 1)
        Me.分割线2.TabIndex = 173
        '
        '分割线1
        '
        Me.分割线1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.分割线1.Enabled = False
        Me.分割线1.Location = New System.Drawing.Point(15, 227)
        Me.分割线1.Name = "分割线1"
        Me.分割线1.Size = New System.Drawing.Size(400, 1)
        Me.分割线1.TabIndex = 172
        '
        '机械效果单选框
        '
        Me.机械效果单选框.AutoSize = True
        Me.机械效果单选框.BackColor = System.Drawing.Color.Transparent
        Me.机械效果单选框.Cursor = System.Windows.Forms.Cursors.Hand
        Me.机械效果单选框.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.机械效果单选框.Location = New System.Drawing.Point(274, 5)
        Me.机械效果单选框.Name = "机械效果单选框"
        Me.机械效果单选框.Size = New System.Drawing.Size(110, 21)
        Me.机械效果单选框.TabIndex = 167
        Me.机械效果单选框.TabStop = True
        Me.机械效果单选框.Text = "秒针全自动效果"
        Me.机械效果单选框.UseVisualStyleBackColor = False
        '
        '石英效果单选框
        '
        Me.石英效果单选框.AutoSize = True
        Me.石英效果单选框.BackColor = System.Drawing.Color.Transparent
        Me.石英效果单选框.Cursor = System.Windows.Forms.Cursors.Hand
        Me.石英效果单选框.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.石英效果单选框.Location = New System.Drawing.Point(10, 5)
        Me.石英效果单选框.Name = "石英效果单选框"
        Me.石英效果单选框.Size = New System.Drawing.Size(110, 21)
        Me.石英效果单选框.TabIndex = 166
        Me.石英效果单选框.TabStop = True
        Me.石英效果单选框.Text = "秒针石英钟效果"
        Me.石英效果单选框.UseVisualStyleBackColor = False
        '
        '右键菜单
        '
        Me.右键菜单.AutoSize = True
        Me.右键菜单.BackColor = System.Drawing.Color.Transparent
        Me.右键菜单.Cursor = System.Windows.Forms.Cursors.Hand
        Me.右键菜单.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.右键菜单.Location = New System.Drawing.Point(31, 191)
        Me.右键菜单.Name = "右键菜单"
        Me.右键菜单.Size = New System.Drawing.Size(183, 21)
        Me.右键菜单.TabIndex = 165
        Me.右键菜单.Text = "把石英钟添加到桌面右键菜单"
        Me.右键菜单.UseVisualStyleBackColor = False
        '
        '音效
        '
        Me.音效.AutoSize = True
        Me.音效.BackColor = System.Drawing.Color.Transparent
        Me.音效.Cursor = System.Windows.Forms.Cursors.Hand
        Me.音效.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.音效.Location = New System.Drawing.Point(31, 162)
        Me.音效.Name = "音效"
        Me.音效.Size = New System.Drawing.Size(75, 21)
        Me.音效.TabIndex = 164
        Me.音效.Text = "秒针音效"
        Me.音效.UseVisualStyleBackColor = False
        '
        '类型框
        '
        Me.类型框.Cursor = System.Windows.Forms.Cursors.Default
        Me.类型框.DropDownHeight = 245
        Me.类型框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.类型框.FormattingEnabled = True
        Me.类型框.IntegralHeight = False
        Me.类型框.Items.AddRange(New Object() {"线形", "剑形"})
        Me.类型框.Location = New System.Drawing.Point(284, 100)
        Me.类型框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.类型框.Name = "类型框"
        Me.类型框.Size = New System.Drawing.Size(120, 25)
        Me.类型框.TabIndex = 163
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label4.Location = New System.Drawing.Point(226, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 17)
        Me.Label4.TabIndex = 169
        Me.Label4.Text = "指针类型"
        '
        '比例框
        '
        Me.比例框.Cursor = System.Windows.Forms.Cursors.Default
        Me.比例框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.比例框.FormattingEnabled = True
        Me.比例框.Items.AddRange(New Object() {"25%", "50%", "75%", "100%", "125%", "150%", "175%", "200%", "250%", "300%", "350%", "400%", "450%", "500%", "550%", "600%", "700%", "800%"})
        Me.比例框.Location = New System.Drawing.Point(284, 71)
        Me.比例框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.比例框.Name = "比例框"
        Me.比例框.Size = New System.Drawing.Size(120, 25)
        Me.比例框.TabIndex = 162
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label7.Location = New System.Drawing.Point(226, 75)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 17)
        Me.Label7.TabIndex = 168
        Me.Label7.Text = "缩放比例"
        '
        '方案框
        '
        Me.方案框.Cursor = System.Windows.Forms.Cursors.Default
        Me.方案框.DropDownHeight = 360
        Me.方案框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.方案框.ForeColor = System.Drawing.SystemColors.WindowText
        Me.方案框.FormattingEnabled = True
        Me.方案框.IntegralHeight = False
        Me.方案框.Location = New System.Drawing.Point(284, 42)
        Me.方案框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.方案框.Name = "方案框"
        Me.方案框.Size = New System.Drawing.Size(120, 25)
        Me.方案框.Sorted = True
        Me.方案框.TabIndex = 161
        '
        '针心顶边框
        '
        Me.针心顶边框.Location = New System.Drawing.Point(105, 332)
        Me.针心顶边框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.针心顶边框.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.针心顶边框.Name = "针心顶边框"
        Me.针心顶边框.Size = New System.Drawing.Size(59, 23)
        Me.针心顶边框.TabIndex = 156
        Me.针心顶边框.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '针心左边框
        '
        Me.针心左边框.Location = New System.Drawing.Point(105, 305)
        Me.针心左边框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.针心左边框.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.针心左边框.Name = "针心左边框"
        Me.针心左边框.Size = New System.Drawing.Size(59, 23)
        Me.针心左边框.TabIndex = 154
        Me.针心左边框.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '秒针长度框
        '
        Me.秒针长度框.Location = New System.Drawing.Point(105, 278)
        Me.秒针长度框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.秒针长度框.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.秒针长度框.Name = "秒针长度框"
        Me.秒针长度框.Size = New System.Drawing.Size(59, 23)
        Me.秒针长度框.TabIndex = 152
        Me.秒针长度框.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '时分针
        '
        Me.时分针.AutoSize = True
        Me.时分针.BackColor = System.Drawing.Color.Transparent
        Me.时分针.Checked = True
        Me.时分针.CheckState = System.Windows.Forms.CheckState.Checked
        Me.时分针.Cursor = System.Windows.Forms.Cursors.Hand
        Me.时分针.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.时分针.Location = New System.Drawing.Point(31, 133)
        Me.时分针.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.时分针.Name = "时分针"
        Me.时分针.Size = New System.Drawing.Size(111, 21)
        Me.时分针.TabIndex = 151
        Me.时分针.Text = "显示时针和分针"
        Me.时分针.UseVisualStyleBackColor = False
        '
        '秒针
        '
        Me.秒针.AutoSize = True
        Me.秒针.BackColor = System.Drawing.Color.Transparent
        Me.秒针.Checked = True
        Me.秒针.CheckState = System.Windows.Forms.CheckState.Checked
        Me.秒针.Cursor = System.Windows.Forms.Cursors.Hand
        Me.秒针.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.秒针.Location = New System.Drawing.Point(31, 104)
        Me.秒针.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.秒针.Name = "秒针"
        Me.秒针.Size = New System.Drawing.Size(75, 21)
        Me.秒针.TabIndex = 150
        Me.秒针.Text = "显示秒针"
        Me.秒针.UseVisualStyleBackColor = False
        '
        '阴影
        '
        Me.阴影.AutoSize = True
        Me.阴影.BackColor = System.Drawing.Color.Transparent
        Me.阴影.Cursor = System.Windows.Forms.Cursors.Hand
        Me.阴影.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.阴影.Location = New System.Drawing.Point(31, 75)
        Me.阴影.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.阴影.Name = "阴影"
        Me.阴影.Size = New System.Drawing.Size(75, 21)
        Me.阴影.TabIndex = 149
        Me.阴影.Text = "阴影效果"
        Me.阴影.UseVisualStyleBackColor = False
        '
        '反弹
        '
        Me.反弹.AutoSize = True
        Me.反弹.BackColor = System.Drawing.Color.Transparent
        Me.反弹.Cursor = System.Windows.Forms.Cursors.Hand
        Me.反弹.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.反弹.Location = New System.Drawing.Point(31, 46)
        Me.反弹.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.反弹.Name = "反弹"
        Me.反弹.Size = New System.Drawing.Size(123, 21)
        Me.反弹.TabIndex = 148
        Me.反弹.Text = "开启秒针反弹特效"
        Me.反弹.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label9.Location = New System.Drawing.Point(226, 46)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 17)
        Me.Label9.TabIndex = 178
        Me.Label9.Text = "时钟样式"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label10.Location = New System.Drawing.Point(226, 335)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 17)
        Me.Label10.TabIndex = 179
        Me.Label10.Text = "时针颜色"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label11.Location = New System.Drawing.Point(226, 308)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 17)
        Me.Label11.TabIndex = 180
        Me.Label11.Text = "分针颜色"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label12.Location = New System.Drawing.Point(226, 281)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 17)
        Me.Label12.TabIndex = 181
        Me.Label12.Text = "秒针颜色"
        '
        '语言类型框
        '
        Me.语言类型框.Cursor = System.Windows.Forms.Cursors.Default
        Me.语言类型框.DropDownHeight = 245
        Me.语言类型框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.语言类型框.FormattingEnabled = True
        Me.语言类型框.IntegralHeight = False
        Me.语言类型框.Items.AddRange(New Object() {"普通话男声~小晚", "普通话女声~艾夏", "普通话童声~童童", "广东话女声~姗姗", "四川话女声~小玥"})
        Me.语言类型框.Location = New System.Drawing.Point(284, 129)
        Me.语言类型框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.语言类型框.Name = "语言类型框"
        Me.语言类型框.Size = New System.Drawing.Size(120, 25)
        Me.语言类型框.TabIndex = 185
        '
        '半自动效果单选框
        '
        Me.半自动效果单选框.AutoSize = True
        Me.半自动效果单选框.BackColor = System.Drawing.Color.Transparent
        Me.半自动效果单选框.Cursor = System.Windows.Forms.Cursors.Hand
        Me.半自动效果单选框.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.半自动效果单选框.Location = New System.Drawing.Point(143, 5)
        Me.半自动效果单选框.Name = "半自动效果单选框"
        Me.半自动效果单选框.Size = New System.Drawing.Size(110, 21)
        Me.半自动效果单选框.TabIndex = 187
        Me.半自动效果单选框.TabStop = True
        Me.半自动效果单选框.Text = "秒针半自动效果"
        Me.半自动效果单选框.UseVisualStyleBackColor = False
        '
        '秒针颜色框
        '
        Me.秒针颜色框.BackColor = System.Drawing.SystemColors.Control
        Me.秒针颜色框.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.秒针颜色框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.秒针颜色框.Location = New System.Drawing.Point(284, 280)
        Me.秒针颜色框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.秒针颜色框.Name = "秒针颜色框"
        Me.秒针颜色框.Size = New System.Drawing.Size(40, 19)
        Me.秒针颜色框.TabIndex = 184
        Me.秒针颜色框.颜色 = System.Drawing.Color.White
        '
        '分针颜色框
        '
        Me.分针颜色框.BackColor = System.Drawing.SystemColors.Control
        Me.分针颜色框.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.分针颜色框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.分针颜色框.Location = New System.Drawing.Point(284, 307)
        Me.分针颜色框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.分针颜色框.Name = "分针颜色框"
        Me.分针颜色框.Size = New System.Drawing.Size(40, 19)
        Me.分针颜色框.TabIndex = 183
        Me.分针颜色框.颜色 = System.Drawing.Color.White
        '
        '时针颜色框
        '
        Me.时针颜色框.BackColor = System.Drawing.SystemColors.Control
        Me.时针颜色框.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.时针颜色框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.时针颜色框.Location = New System.Drawing.Point(284, 334)
        Me.时针颜色框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.时针颜色框.Name = "时针颜色框"
        Me.时针颜色框.Size = New System.Drawing.Size(40, 19)
        Me.时针颜色框.TabIndex = 182
        Me.时针颜色框.颜色 = System.Drawing.Color.White
        '
        '热键框
        '
        Me.热键框.BackColor = System.Drawing.Color.White
        Me.热键框.Cursor = System.Windows.Forms.Cursors.Default
        Me.热键框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.热键框.Location = New System.Drawing.Point(284, 159)
        Me.热键框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.热键框.Name = "热键框"
        Me.热键框.Size = New System.Drawing.Size(120, 23)
        Me.热键框.TabIndex = 176
        Me.热键框.Text = "无"
        Me.热键框.TextBox.BackColor = System.Drawing.Color.White
        Me.热键框.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.热键框.TextBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.热键框.TextBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.热键框.TextBox.Location = New System.Drawing.Point(3, 3)
        Me.热键框.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.热键框.TextBox.Name = "TB"
        Me.热键框.TextBox.ShortcutsEnabled = False
        Me.热键框.TextBox.Size = New System.Drawing.Size(114, 16)
        Me.热键框.TextBox.TabIndex = 0
        Me.热键框.TextBox.Text = "无"
        Me.热键框.TextHeader = ""
        Me.热键框.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.热键框.有光标边框颜色 = System.Drawing.Color.Blue
        Me.热键框.有焦点边框颜色 = System.Drawing.Color.Green
        Me.热键框.热键A值 = "0"
        Me.热键框.热键B值 = "0"
        '
        '换皮肤1
        '
        Me.换皮肤1.BackColor = System.Drawing.Color.Transparent
        Me.换皮肤1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.换皮肤1.Location = New System.Drawing.Point(360, -1)
        Me.换皮肤1.Margin = New System.Windows.Forms.Padding(0)
        Me.换皮肤1.Name = "换皮肤1"
        Me.换皮肤1.Size = New System.Drawing.Size(35, 30)
        Me.换皮肤1.TabIndex = 10
        Me.换皮肤1.图片宽 = 16
        Me.换皮肤1.图片高 = 12
        Me.换皮肤1.背景图片 = CType(resources.GetObject("换皮肤1.背景图片"), System.Drawing.Bitmap)
        '
        '关闭按钮1
        '
        Me.关闭按钮1.BackColor = System.Drawing.Color.Transparent
        Me.关闭按钮1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.关闭按钮1.Location = New System.Drawing.Point(395, -1)
        Me.关闭按钮1.Margin = New System.Windows.Forms.Padding(0)
        Me.关闭按钮1.Name = "关闭按钮1"
        Me.关闭按钮1.Size = New System.Drawing.Size(35, 30)
        Me.关闭按钮1.TabIndex = 9
        '
        'ColorDialog1
        '
        Me.ColorDialog1.Color = System.Drawing.SystemColors.Control
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.机械效果单选框)
        Me.Panel1.Controls.Add(Me.半自动效果单选框)
        Me.Panel1.Controls.Add(Me.石英效果单选框)
        Me.Panel1.Location = New System.Drawing.Point(21, 233)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(388, 31)
        Me.Panel1.TabIndex = 188
        '
        '软件设置窗口
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(430, 379)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.语言类型框)
        Me.Controls.Add(Me.语言标签)
        Me.Controls.Add(Me.秒针颜色框)
        Me.Controls.Add(Me.分针颜色框)
        Me.Controls.Add(Me.时针颜色框)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.热键冲突提示标签)
        Me.Controls.Add(Me.热键框)
        Me.Controls.Add(Me.圆形时钟)
        Me.Controls.Add(Me.分割线2)
        Me.Controls.Add(Me.分割线1)
        Me.Controls.Add(Me.锁屏标签)
        Me.Controls.Add(Me.右键菜单)
        Me.Controls.Add(Me.音效)
        Me.Controls.Add(Me.类型框)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.比例框)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.方案框)
        Me.Controls.Add(Me.针心顶边框)
        Me.Controls.Add(Me.针心左边框)
        Me.Controls.Add(Me.秒针长度框)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.时分针)
        Me.Controls.Add(Me.秒针)
        Me.Controls.Add(Me.阴影)
        Me.Controls.Add(Me.反弹)
        Me.Controls.Add(Me.框架)
        Me.Controls.Add(Me.换皮肤1)
        Me.Controls.Add(Me.关闭按钮1)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "软件设置窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        CType(Me.针心顶边框, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.针心左边框, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.秒针长度框, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents 工具提示控件 As System.Windows.Forms.ToolTip
    Friend WithEvents 关闭按钮1 As Clock.关闭按钮
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents 换皮肤1 As Clock.换皮肤
    Friend WithEvents 框架 As System.Windows.Forms.Label
    Friend WithEvents 分割线2 As System.Windows.Forms.Label
    Friend WithEvents 分割线1 As System.Windows.Forms.Label
    Friend WithEvents 机械效果单选框 As System.Windows.Forms.RadioButton
    Friend WithEvents 石英效果单选框 As System.Windows.Forms.RadioButton
    Friend WithEvents 锁屏标签 As System.Windows.Forms.Label
    Friend WithEvents 右键菜单 As System.Windows.Forms.CheckBox
    Friend WithEvents 音效 As System.Windows.Forms.CheckBox
    Friend WithEvents 类型框 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents 比例框 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents 方案框 As System.Windows.Forms.ComboBox
    Friend WithEvents 针心顶边框 As System.Windows.Forms.NumericUpDown
    Friend WithEvents 针心左边框 As System.Windows.Forms.NumericUpDown
    Friend WithEvents 秒针长度框 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents 时分针 As System.Windows.Forms.CheckBox
    Friend WithEvents 秒针 As System.Windows.Forms.CheckBox
    Friend WithEvents 阴影 As System.Windows.Forms.CheckBox
    Friend WithEvents 反弹 As System.Windows.Forms.CheckBox
    Friend WithEvents 圆形时钟 As Clock.圆形时钟
    Friend WithEvents 热键框 As Clock.热键框
    Friend WithEvents 热键冲突提示标签 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents 时针颜色框 As Clock.颜色框
    Friend WithEvents 分针颜色框 As Clock.颜色框
    Friend WithEvents 秒针颜色框 As Clock.颜色框
    Friend WithEvents 语言类型框 As System.Windows.Forms.ComboBox
    Friend WithEvents 语言标签 As System.Windows.Forms.Label
    Friend WithEvents 半自动效果单选框 As System.Windows.Forms.RadioButton
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Panel1 As Panel
End Class
