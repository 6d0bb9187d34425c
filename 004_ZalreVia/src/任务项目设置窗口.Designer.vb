<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 任务项目设置窗口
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(任务项目设置窗口))
        Me.工具提示控件 = New System.Windows.Forms.ToolTip(Me.components)
        Me.单选框9 = New System.Windows.Forms.RadioButton()
        Me.可调时钟1 = New Clock.可调时钟()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.框架 = New System.Windows.Forms.Label()
        Me.分割线1 = New System.Windows.Forms.Label()
        Me.标签9 = New System.Windows.Forms.Label()
        Me.标签11 = New System.Windows.Forms.Label()
        Me.关闭按钮1 = New Clock.关闭按钮()
        Me.备注文本框 = New Clock.文本框()
        Me.框架3 = New System.Windows.Forms.Panel()
        Me.下拉框1 = New System.Windows.Forms.ComboBox()
        Me.时间框3 = New System.Windows.Forms.DateTimePicker()
        Me.标签10 = New System.Windows.Forms.Label()
        Me.任务框 = New System.Windows.Forms.ComboBox()
        Me.单选框2 = New System.Windows.Forms.RadioButton()
        Me.单选框3 = New System.Windows.Forms.RadioButton()
        Me.单选框1 = New System.Windows.Forms.RadioButton()
        Me.单选框5 = New System.Windows.Forms.RadioButton()
        Me.单选框6 = New System.Windows.Forms.RadioButton()
        Me.单选框4 = New System.Windows.Forms.RadioButton()
        Me.单选框8 = New System.Windows.Forms.RadioButton()
        Me.单选框7 = New System.Windows.Forms.RadioButton()
        Me.框架6 = New System.Windows.Forms.Panel()
        Me.标签1 = New System.Windows.Forms.Label()
        Me.标签2 = New System.Windows.Forms.Label()
        Me.延时分文本框A = New System.Windows.Forms.NumericUpDown()
        Me.延时秒文本框A = New System.Windows.Forms.NumericUpDown()
        Me.框架7 = New System.Windows.Forms.Panel()
        Me.标签3 = New System.Windows.Forms.Label()
        Me.标签4 = New System.Windows.Forms.Label()
        Me.延时分文本框B = New System.Windows.Forms.NumericUpDown()
        Me.延时秒文本框B = New System.Windows.Forms.NumericUpDown()
        Me.框架8 = New System.Windows.Forms.Panel()
        Me.标签5 = New System.Windows.Forms.Label()
        Me.标签6 = New System.Windows.Forms.Label()
        Me.延时分文本框C = New System.Windows.Forms.NumericUpDown()
        Me.延时秒文本框C = New System.Windows.Forms.NumericUpDown()
        Me.框架9 = New System.Windows.Forms.Panel()
        Me.标签7 = New System.Windows.Forms.Label()
        Me.标签8 = New System.Windows.Forms.Label()
        Me.延时分文本框D = New System.Windows.Forms.NumericUpDown()
        Me.延时秒文本框D = New System.Windows.Forms.NumericUpDown()
        Me.框架1 = New System.Windows.Forms.Panel()
        Me.时间框1 = New System.Windows.Forms.DateTimePicker()
        Me.日期框1 = New System.Windows.Forms.DateTimePicker()
        Me.框架5 = New System.Windows.Forms.Panel()
        Me.时间框5 = New System.Windows.Forms.DateTimePicker()
        Me.号数框 = New System.Windows.Forms.ComboBox()
        Me.月份框 = New System.Windows.Forms.ComboBox()
        Me.框架4 = New System.Windows.Forms.Panel()
        Me.下拉框2 = New System.Windows.Forms.ComboBox()
        Me.时间框4 = New System.Windows.Forms.DateTimePicker()
        Me.框架2 = New System.Windows.Forms.Panel()
        Me.标签13 = New System.Windows.Forms.Label()
        Me.复选框2 = New System.Windows.Forms.CheckBox()
        Me.复选框3 = New System.Windows.Forms.CheckBox()
        Me.时间框2 = New System.Windows.Forms.DateTimePicker()
        Me.确定按钮 = New System.Windows.Forms.Button()
        Me.取消按钮 = New System.Windows.Forms.Button()
        Me.框架10 = New System.Windows.Forms.Panel()
        Me.声音框 = New System.Windows.Forms.ComboBox()
        Me.复选框1 = New System.Windows.Forms.CheckBox()
        Me.数字框9 = New System.Windows.Forms.NumericUpDown()
        Me.标签12 = New System.Windows.Forms.Label()
        Me.类型框 = New System.Windows.Forms.ComboBox()
        Me.任务数据文本框 = New Clock.文本框()
        Me.浏览路径控件 = New System.Windows.Forms.FolderBrowserDialog()
        Me.分割线2 = New System.Windows.Forms.Label()
        Me.框架3.SuspendLayout()
        Me.框架6.SuspendLayout()
        CType(Me.延时分文本框A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.延时秒文本框A, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.框架7.SuspendLayout()
        CType(Me.延时分文本框B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.延时秒文本框B, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.框架8.SuspendLayout()
        CType(Me.延时分文本框C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.延时秒文本框C, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.框架9.SuspendLayout()
        CType(Me.延时分文本框D, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.延时秒文本框D, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.框架1.SuspendLayout()
        Me.框架5.SuspendLayout()
        Me.框架4.SuspendLayout()
        Me.框架2.SuspendLayout()
        Me.框架10.SuspendLayout()
        CType(Me.数字框9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '工具提示控件
        '
        Me.工具提示控件.AutomaticDelay = 50
        Me.工具提示控件.AutoPopDelay = 10000
        Me.工具提示控件.InitialDelay = 500
        Me.工具提示控件.ReshowDelay = 500
        Me.工具提示控件.ShowAlways = True
        '
        '单选框9
        '
        Me.单选框9.AutoSize = True
        Me.单选框9.BackColor = System.Drawing.Color.Transparent
        Me.单选框9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.单选框9.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.单选框9.Location = New System.Drawing.Point(90, 367)
        Me.单选框9.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.单选框9.Name = "单选框9"
        Me.单选框9.Size = New System.Drawing.Size(98, 21)
        Me.单选框9.TabIndex = 205
        Me.单选框9.Text = "现在开始等待"
        Me.工具提示控件.SetToolTip(Me.单选框9, "仅点确定按钮后一次有效")
        Me.单选框9.UseVisualStyleBackColor = False
        '
        '可调时钟1
        '
        Me.可调时钟1.BackColor = System.Drawing.Color.Transparent
        Me.可调时钟1.BackgroundImage = CType(resources.GetObject("可调时钟1.BackgroundImage"), System.Drawing.Image)
        Me.可调时钟1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.可调时钟1.Location = New System.Drawing.Point(364, 253)
        Me.可调时钟1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.可调时钟1.Name = "可调时钟1"
        Me.可调时钟1.Size = New System.Drawing.Size(150, 150)
        Me.可调时钟1.TabIndex = 237
        Me.工具提示控件.SetToolTip(Me.可调时钟1, "可通过鼠标拨动时针、分针、秒针来设定时间" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "单击小按钮可对上午和下午进行切换")
        Me.可调时钟1.允许用户调整 = True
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
        Me.框架.Size = New System.Drawing.Size(505, 418)
        Me.框架.TabIndex = 93
        '
        '分割线1
        '
        Me.分割线1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.分割线1.Enabled = False
        Me.分割线1.Location = New System.Drawing.Point(15, 80)
        Me.分割线1.Name = "分割线1"
        Me.分割线1.Size = New System.Drawing.Size(505, 1)
        Me.分割线1.TabIndex = 172
        '
        '标签9
        '
        Me.标签9.AutoSize = True
        Me.标签9.BackColor = System.Drawing.Color.Transparent
        Me.标签9.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签9.Location = New System.Drawing.Point(28, 49)
        Me.标签9.Name = "标签9"
        Me.标签9.Size = New System.Drawing.Size(56, 17)
        Me.标签9.TabIndex = 153
        Me.标签9.Text = "项目备注"
        '
        '标签11
        '
        Me.标签11.AutoSize = True
        Me.标签11.BackColor = System.Drawing.Color.Transparent
        Me.标签11.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签11.Location = New System.Drawing.Point(28, 97)
        Me.标签11.Name = "标签11"
        Me.标签11.Size = New System.Drawing.Size(56, 17)
        Me.标签11.TabIndex = 178
        Me.标签11.Text = "设定时间"
        '
        '关闭按钮1
        '
        Me.关闭按钮1.BackColor = System.Drawing.Color.Transparent
        Me.关闭按钮1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.关闭按钮1.Location = New System.Drawing.Point(590, -1)
        Me.关闭按钮1.Margin = New System.Windows.Forms.Padding(0)
        Me.关闭按钮1.Name = "关闭按钮1"
        Me.关闭按钮1.Size = New System.Drawing.Size(35, 30)
        Me.关闭按钮1.TabIndex = 9
        '
        '备注文本框
        '
        Me.备注文本框.BackColor = System.Drawing.Color.White
        Me.备注文本框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.备注文本框.Location = New System.Drawing.Point(90, 46)
        Me.备注文本框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.备注文本框.Name = "备注文本框"
        Me.备注文本框.Size = New System.Drawing.Size(414, 23)
        Me.备注文本框.TabIndex = 188
        Me.备注文本框.TextBox.BackColor = System.Drawing.Color.White
        Me.备注文本框.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.备注文本框.TextBox.Location = New System.Drawing.Point(3, 3)
        Me.备注文本框.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.备注文本框.TextBox.Name = "TB"
        Me.备注文本框.TextBox.Size = New System.Drawing.Size(408, 16)
        Me.备注文本框.TextBox.TabIndex = 0
        Me.备注文本框.TextHeader = ""
        Me.备注文本框.允许输入类型 = Clock.文本框.类型.默认
        Me.备注文本框.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.备注文本框.是否只读 = False
        Me.备注文本框.是否显示多行 = False
        Me.备注文本框.是否显示水印 = True
        Me.备注文本框.最大长度 = 50
        Me.备注文本框.有光标边框颜色 = System.Drawing.Color.Blue
        Me.备注文本框.有焦点边框颜色 = System.Drawing.Color.Green
        Me.备注文本框.水印文本 = "例：明天下午开董事会"
        Me.备注文本框.焦点提示 = "请输入50个字以内的任务描述"
        '
        '框架3
        '
        Me.框架3.BackColor = System.Drawing.Color.Transparent
        Me.框架3.Controls.Add(Me.下拉框1)
        Me.框架3.Controls.Add(Me.时间框3)
        Me.框架3.Location = New System.Drawing.Point(191, 157)
        Me.框架3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.框架3.Name = "框架3"
        Me.框架3.Size = New System.Drawing.Size(326, 31)
        Me.框架3.TabIndex = 194
        '
        '下拉框1
        '
        Me.下拉框1.Cursor = System.Windows.Forms.Cursors.Default
        Me.下拉框1.DropDownHeight = 360
        Me.下拉框1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.下拉框1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.下拉框1.FormattingEnabled = True
        Me.下拉框1.IntegralHeight = False
        Me.下拉框1.Items.AddRange(New Object() {"星期日", "星期一", "星期二", "星期三", "星期四", "星期五", "星期六"})
        Me.下拉框1.Location = New System.Drawing.Point(5, 3)
        Me.下拉框1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.下拉框1.Name = "下拉框1"
        Me.下拉框1.Size = New System.Drawing.Size(132, 25)
        Me.下拉框1.TabIndex = 235
        '
        '时间框3
        '
        Me.时间框3.Cursor = System.Windows.Forms.Cursors.Default
        Me.时间框3.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.时间框3.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.时间框3.Location = New System.Drawing.Point(181, 4)
        Me.时间框3.Name = "时间框3"
        Me.时间框3.ShowUpDown = True
        Me.时间框3.Size = New System.Drawing.Size(132, 23)
        Me.时间框3.TabIndex = 234
        '
        '标签10
        '
        Me.标签10.AutoSize = True
        Me.标签10.BackColor = System.Drawing.Color.Transparent
        Me.标签10.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签10.Location = New System.Drawing.Point(28, 421)
        Me.标签10.Name = "标签10"
        Me.标签10.Size = New System.Drawing.Size(56, 17)
        Me.标签10.TabIndex = 197
        Me.标签10.Text = "执行任务"
        '
        '任务框
        '
        Me.任务框.Cursor = System.Windows.Forms.Cursors.Default
        Me.任务框.DropDownHeight = 360
        Me.任务框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.任务框.ForeColor = System.Drawing.SystemColors.WindowText
        Me.任务框.FormattingEnabled = True
        Me.任务框.IntegralHeight = False
        Me.任务框.Items.AddRange(New Object() {"关机", "注销", "重启", "报时", "锁屏", "提醒", "截图", "运行软件", "关闭软件", "打开文件", "打开网址", "关闭显示器"})
        Me.任务框.Location = New System.Drawing.Point(90, 417)
        Me.任务框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.任务框.Name = "任务框"
        Me.任务框.Size = New System.Drawing.Size(95, 25)
        Me.任务框.TabIndex = 196
        '
        '单选框2
        '
        Me.单选框2.AutoSize = True
        Me.单选框2.BackColor = System.Drawing.Color.Transparent
        Me.单选框2.Checked = True
        Me.单选框2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.单选框2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.单选框2.Location = New System.Drawing.Point(90, 129)
        Me.单选框2.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.单选框2.Name = "单选框2"
        Me.单选框2.Size = New System.Drawing.Size(50, 21)
        Me.单选框2.TabIndex = 200
        Me.单选框2.TabStop = True
        Me.单选框2.Text = "每天"
        Me.单选框2.UseVisualStyleBackColor = False
        '
        '单选框3
        '
        Me.单选框3.AutoSize = True
        Me.单选框3.BackColor = System.Drawing.Color.Transparent
        Me.单选框3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.单选框3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.单选框3.Location = New System.Drawing.Point(90, 163)
        Me.单选框3.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.单选框3.Name = "单选框3"
        Me.单选框3.Size = New System.Drawing.Size(50, 21)
        Me.单选框3.TabIndex = 199
        Me.单选框3.Text = "每周"
        Me.单选框3.UseVisualStyleBackColor = False
        '
        '单选框1
        '
        Me.单选框1.AutoSize = True
        Me.单选框1.BackColor = System.Drawing.Color.Transparent
        Me.单选框1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.单选框1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.单选框1.Location = New System.Drawing.Point(90, 95)
        Me.单选框1.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.单选框1.Name = "单选框1"
        Me.单选框1.Size = New System.Drawing.Size(50, 21)
        Me.单选框1.TabIndex = 198
        Me.单选框1.Text = "此日"
        Me.单选框1.UseVisualStyleBackColor = False
        '
        '单选框5
        '
        Me.单选框5.AutoSize = True
        Me.单选框5.BackColor = System.Drawing.Color.Transparent
        Me.单选框5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.单选框5.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.单选框5.Location = New System.Drawing.Point(90, 231)
        Me.单选框5.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.单选框5.Name = "单选框5"
        Me.单选框5.Size = New System.Drawing.Size(50, 21)
        Me.单选框5.TabIndex = 203
        Me.单选框5.Text = "每年"
        Me.单选框5.UseVisualStyleBackColor = False
        '
        '单选框6
        '
        Me.单选框6.AutoSize = True
        Me.单选框6.BackColor = System.Drawing.Color.Transparent
        Me.单选框6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.单选框6.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.单选框6.Location = New System.Drawing.Point(90, 265)
        Me.单选框6.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.单选框6.Name = "单选框6"
        Me.单选框6.Size = New System.Drawing.Size(74, 21)
        Me.单选框6.TabIndex = 202
        Me.单选框6.Text = "电脑开机"
        Me.单选框6.UseVisualStyleBackColor = False
        '
        '单选框4
        '
        Me.单选框4.AutoSize = True
        Me.单选框4.BackColor = System.Drawing.Color.Transparent
        Me.单选框4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.单选框4.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.单选框4.Location = New System.Drawing.Point(90, 197)
        Me.单选框4.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.单选框4.Name = "单选框4"
        Me.单选框4.Size = New System.Drawing.Size(50, 21)
        Me.单选框4.TabIndex = 201
        Me.单选框4.Text = "每月"
        Me.单选框4.UseVisualStyleBackColor = False
        '
        '单选框8
        '
        Me.单选框8.AutoSize = True
        Me.单选框8.BackColor = System.Drawing.Color.Transparent
        Me.单选框8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.单选框8.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.单选框8.Location = New System.Drawing.Point(90, 333)
        Me.单选框8.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.单选框8.Name = "单选框8"
        Me.单选框8.Size = New System.Drawing.Size(74, 21)
        Me.单选框8.TabIndex = 206
        Me.单选框8.Text = "每次间隔"
        Me.单选框8.UseVisualStyleBackColor = False
        '
        '单选框7
        '
        Me.单选框7.AutoSize = True
        Me.单选框7.BackColor = System.Drawing.Color.Transparent
        Me.单选框7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.单选框7.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.单选框7.Location = New System.Drawing.Point(90, 299)
        Me.单选框7.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.单选框7.Name = "单选框7"
        Me.单选框7.Size = New System.Drawing.Size(74, 21)
        Me.单选框7.TabIndex = 204
        Me.单选框7.Text = "连续空闲"
        Me.单选框7.UseVisualStyleBackColor = False
        '
        '框架6
        '
        Me.框架6.BackColor = System.Drawing.Color.Transparent
        Me.框架6.Controls.Add(Me.标签1)
        Me.框架6.Controls.Add(Me.标签2)
        Me.框架6.Controls.Add(Me.延时分文本框A)
        Me.框架6.Controls.Add(Me.延时秒文本框A)
        Me.框架6.Location = New System.Drawing.Point(191, 259)
        Me.框架6.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.框架6.Name = "框架6"
        Me.框架6.Size = New System.Drawing.Size(167, 31)
        Me.框架6.TabIndex = 220
        '
        '标签1
        '
        Me.标签1.AutoSize = True
        Me.标签1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签1.Location = New System.Drawing.Point(61, 6)
        Me.标签1.Name = "标签1"
        Me.标签1.Size = New System.Drawing.Size(20, 17)
        Me.标签1.TabIndex = 222
        Me.标签1.Text = "分"
        '
        '标签2
        '
        Me.标签2.AutoSize = True
        Me.标签2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签2.Location = New System.Drawing.Point(143, 6)
        Me.标签2.Name = "标签2"
        Me.标签2.Size = New System.Drawing.Size(20, 17)
        Me.标签2.TabIndex = 223
        Me.标签2.Text = "秒"
        '
        '延时分文本框A
        '
        Me.延时分文本框A.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.延时分文本框A.Location = New System.Drawing.Point(5, 4)
        Me.延时分文本框A.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.延时分文本框A.Name = "延时分文本框A"
        Me.延时分文本框A.Size = New System.Drawing.Size(50, 23)
        Me.延时分文本框A.TabIndex = 220
        Me.延时分文本框A.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.延时分文本框A.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        '延时秒文本框A
        '
        Me.延时秒文本框A.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.延时秒文本框A.Location = New System.Drawing.Point(87, 4)
        Me.延时秒文本框A.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.延时秒文本框A.Name = "延时秒文本框A"
        Me.延时秒文本框A.Size = New System.Drawing.Size(50, 23)
        Me.延时秒文本框A.TabIndex = 221
        Me.延时秒文本框A.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '框架7
        '
        Me.框架7.BackColor = System.Drawing.Color.Transparent
        Me.框架7.Controls.Add(Me.标签3)
        Me.框架7.Controls.Add(Me.标签4)
        Me.框架7.Controls.Add(Me.延时分文本框B)
        Me.框架7.Controls.Add(Me.延时秒文本框B)
        Me.框架7.Location = New System.Drawing.Point(191, 293)
        Me.框架7.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.框架7.Name = "框架7"
        Me.框架7.Size = New System.Drawing.Size(167, 31)
        Me.框架7.TabIndex = 221
        '
        '标签3
        '
        Me.标签3.AutoSize = True
        Me.标签3.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签3.Location = New System.Drawing.Point(61, 6)
        Me.标签3.Name = "标签3"
        Me.标签3.Size = New System.Drawing.Size(20, 17)
        Me.标签3.TabIndex = 222
        Me.标签3.Text = "分"
        '
        '标签4
        '
        Me.标签4.AutoSize = True
        Me.标签4.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签4.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签4.Location = New System.Drawing.Point(143, 6)
        Me.标签4.Name = "标签4"
        Me.标签4.Size = New System.Drawing.Size(20, 17)
        Me.标签4.TabIndex = 223
        Me.标签4.Text = "秒"
        '
        '延时分文本框B
        '
        Me.延时分文本框B.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.延时分文本框B.Location = New System.Drawing.Point(5, 4)
        Me.延时分文本框B.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.延时分文本框B.Name = "延时分文本框B"
        Me.延时分文本框B.Size = New System.Drawing.Size(50, 23)
        Me.延时分文本框B.TabIndex = 221
        Me.延时分文本框B.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.延时分文本框B.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        '延时秒文本框B
        '
        Me.延时秒文本框B.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.延时秒文本框B.Location = New System.Drawing.Point(87, 4)
        Me.延时秒文本框B.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.延时秒文本框B.Name = "延时秒文本框B"
        Me.延时秒文本框B.Size = New System.Drawing.Size(50, 23)
        Me.延时秒文本框B.TabIndex = 221
        Me.延时秒文本框B.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '框架8
        '
        Me.框架8.BackColor = System.Drawing.Color.Transparent
        Me.框架8.Controls.Add(Me.标签5)
        Me.框架8.Controls.Add(Me.标签6)
        Me.框架8.Controls.Add(Me.延时分文本框C)
        Me.框架8.Controls.Add(Me.延时秒文本框C)
        Me.框架8.Location = New System.Drawing.Point(191, 327)
        Me.框架8.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.框架8.Name = "框架8"
        Me.框架8.Size = New System.Drawing.Size(167, 31)
        Me.框架8.TabIndex = 222
        '
        '标签5
        '
        Me.标签5.AutoSize = True
        Me.标签5.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签5.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签5.Location = New System.Drawing.Point(61, 6)
        Me.标签5.Name = "标签5"
        Me.标签5.Size = New System.Drawing.Size(20, 17)
        Me.标签5.TabIndex = 222
        Me.标签5.Text = "分"
        '
        '标签6
        '
        Me.标签6.AutoSize = True
        Me.标签6.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签6.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签6.Location = New System.Drawing.Point(143, 6)
        Me.标签6.Name = "标签6"
        Me.标签6.Size = New System.Drawing.Size(20, 17)
        Me.标签6.TabIndex = 223
        Me.标签6.Text = "秒"
        '
        '延时分文本框C
        '
        Me.延时分文本框C.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.延时分文本框C.Location = New System.Drawing.Point(5, 4)
        Me.延时分文本框C.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.延时分文本框C.Name = "延时分文本框C"
        Me.延时分文本框C.Size = New System.Drawing.Size(50, 23)
        Me.延时分文本框C.TabIndex = 222
        Me.延时分文本框C.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.延时分文本框C.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        '延时秒文本框C
        '
        Me.延时秒文本框C.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.延时秒文本框C.Location = New System.Drawing.Point(87, 4)
        Me.延时秒文本框C.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.延时秒文本框C.Name = "延时秒文本框C"
        Me.延时秒文本框C.Size = New System.Drawing.Size(50, 23)
        Me.延时秒文本框C.TabIndex = 221
        Me.延时秒文本框C.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '框架9
        '
        Me.框架9.BackColor = System.Drawing.Color.Transparent
        Me.框架9.Controls.Add(Me.标签7)
        Me.框架9.Controls.Add(Me.标签8)
        Me.框架9.Controls.Add(Me.延时分文本框D)
        Me.框架9.Controls.Add(Me.延时秒文本框D)
        Me.框架9.Location = New System.Drawing.Point(191, 361)
        Me.框架9.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.框架9.Name = "框架9"
        Me.框架9.Size = New System.Drawing.Size(167, 31)
        Me.框架9.TabIndex = 223
        '
        '标签7
        '
        Me.标签7.AutoSize = True
        Me.标签7.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签7.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签7.Location = New System.Drawing.Point(61, 6)
        Me.标签7.Name = "标签7"
        Me.标签7.Size = New System.Drawing.Size(20, 17)
        Me.标签7.TabIndex = 222
        Me.标签7.Text = "分"
        '
        '标签8
        '
        Me.标签8.AutoSize = True
        Me.标签8.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签8.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签8.Location = New System.Drawing.Point(143, 6)
        Me.标签8.Name = "标签8"
        Me.标签8.Size = New System.Drawing.Size(20, 17)
        Me.标签8.TabIndex = 223
        Me.标签8.Text = "秒"
        '
        '延时分文本框D
        '
        Me.延时分文本框D.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.延时分文本框D.Location = New System.Drawing.Point(5, 4)
        Me.延时分文本框D.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.延时分文本框D.Name = "延时分文本框D"
        Me.延时分文本框D.Size = New System.Drawing.Size(50, 23)
        Me.延时分文本框D.TabIndex = 223
        Me.延时分文本框D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.延时分文本框D.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        '延时秒文本框D
        '
        Me.延时秒文本框D.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.延时秒文本框D.Location = New System.Drawing.Point(87, 4)
        Me.延时秒文本框D.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.延时秒文本框D.Name = "延时秒文本框D"
        Me.延时秒文本框D.Size = New System.Drawing.Size(50, 23)
        Me.延时秒文本框D.TabIndex = 221
        Me.延时秒文本框D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '框架1
        '
        Me.框架1.BackColor = System.Drawing.Color.Transparent
        Me.框架1.Controls.Add(Me.时间框1)
        Me.框架1.Controls.Add(Me.日期框1)
        Me.框架1.Location = New System.Drawing.Point(191, 89)
        Me.框架1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.框架1.Name = "框架1"
        Me.框架1.Size = New System.Drawing.Size(326, 31)
        Me.框架1.TabIndex = 224
        '
        '时间框1
        '
        Me.时间框1.Cursor = System.Windows.Forms.Cursors.Default
        Me.时间框1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.时间框1.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.时间框1.Location = New System.Drawing.Point(181, 3)
        Me.时间框1.Name = "时间框1"
        Me.时间框1.ShowUpDown = True
        Me.时间框1.Size = New System.Drawing.Size(132, 23)
        Me.时间框1.TabIndex = 210
        '
        '日期框1
        '
        Me.日期框1.Cursor = System.Windows.Forms.Cursors.Default
        Me.日期框1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.日期框1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.日期框1.Location = New System.Drawing.Point(5, 4)
        Me.日期框1.Name = "日期框1"
        Me.日期框1.Size = New System.Drawing.Size(132, 23)
        Me.日期框1.TabIndex = 209
        '
        '框架5
        '
        Me.框架5.BackColor = System.Drawing.Color.Transparent
        Me.框架5.Controls.Add(Me.时间框5)
        Me.框架5.Controls.Add(Me.号数框)
        Me.框架5.Controls.Add(Me.月份框)
        Me.框架5.Location = New System.Drawing.Point(191, 225)
        Me.框架5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.框架5.Name = "框架5"
        Me.框架5.Size = New System.Drawing.Size(326, 31)
        Me.框架5.TabIndex = 226
        '
        '时间框5
        '
        Me.时间框5.Cursor = System.Windows.Forms.Cursors.Default
        Me.时间框5.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.时间框5.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.时间框5.Location = New System.Drawing.Point(181, 3)
        Me.时间框5.Name = "时间框5"
        Me.时间框5.ShowUpDown = True
        Me.时间框5.Size = New System.Drawing.Size(132, 23)
        Me.时间框5.TabIndex = 218
        '
        '号数框
        '
        Me.号数框.Cursor = System.Windows.Forms.Cursors.Default
        Me.号数框.DropDownHeight = 205
        Me.号数框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.号数框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.号数框.ForeColor = System.Drawing.SystemColors.WindowText
        Me.号数框.FormattingEnabled = True
        Me.号数框.IntegralHeight = False
        Me.号数框.Items.AddRange(New Object() {"1日", "2日", "3日", "4日", "5日", "6日", "7日", "8日", "9日", "10日", "11日", "12日", "13日", "14日", "15日", "16日", "17日", "18日", "19日", "20日", "21日", "22日", "23日", "24日", "25日", "26日", "27日", "28日", "29日", "30日", "31日"})
        Me.号数框.Location = New System.Drawing.Point(87, 3)
        Me.号数框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.号数框.Name = "号数框"
        Me.号数框.Size = New System.Drawing.Size(50, 25)
        Me.号数框.TabIndex = 217
        '
        '月份框
        '
        Me.月份框.Cursor = System.Windows.Forms.Cursors.Default
        Me.月份框.DropDownHeight = 205
        Me.月份框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.月份框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.月份框.ForeColor = System.Drawing.SystemColors.WindowText
        Me.月份框.FormattingEnabled = True
        Me.月份框.IntegralHeight = False
        Me.月份框.Items.AddRange(New Object() {"1月", "2月", "3月", "4月", "5月", "6月", "7月", "8月", "9月", "10月", "11月", "12月"})
        Me.月份框.Location = New System.Drawing.Point(5, 3)
        Me.月份框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.月份框.Name = "月份框"
        Me.月份框.Size = New System.Drawing.Size(50, 25)
        Me.月份框.TabIndex = 216
        '
        '框架4
        '
        Me.框架4.BackColor = System.Drawing.Color.Transparent
        Me.框架4.Controls.Add(Me.下拉框2)
        Me.框架4.Controls.Add(Me.时间框4)
        Me.框架4.Location = New System.Drawing.Point(191, 191)
        Me.框架4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.框架4.Name = "框架4"
        Me.框架4.Size = New System.Drawing.Size(326, 31)
        Me.框架4.TabIndex = 227
        '
        '下拉框2
        '
        Me.下拉框2.Cursor = System.Windows.Forms.Cursors.Default
        Me.下拉框2.DropDownHeight = 360
        Me.下拉框2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.下拉框2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.下拉框2.FormattingEnabled = True
        Me.下拉框2.IntegralHeight = False
        Me.下拉框2.Items.AddRange(New Object() {"1日", "2日", "3日", "4日", "5日", "6日", "7日", "8日", "9日", "10日", "11日", "12日", "13日", "14日", "15日", "16日", "17日", "18日", "19日", "20日", "21日", "22日", "23日", "24日", "25日", "26日", "27日", "28日", "29日", "30日", "31日"})
        Me.下拉框2.Location = New System.Drawing.Point(5, 3)
        Me.下拉框2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.下拉框2.Name = "下拉框2"
        Me.下拉框2.Size = New System.Drawing.Size(132, 25)
        Me.下拉框2.TabIndex = 215
        '
        '时间框4
        '
        Me.时间框4.Cursor = System.Windows.Forms.Cursors.Default
        Me.时间框4.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.时间框4.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.时间框4.Location = New System.Drawing.Point(181, 4)
        Me.时间框4.Name = "时间框4"
        Me.时间框4.ShowUpDown = True
        Me.时间框4.Size = New System.Drawing.Size(132, 23)
        Me.时间框4.TabIndex = 214
        '
        '框架2
        '
        Me.框架2.BackColor = System.Drawing.Color.Transparent
        Me.框架2.Controls.Add(Me.标签13)
        Me.框架2.Controls.Add(Me.复选框2)
        Me.框架2.Controls.Add(Me.复选框3)
        Me.框架2.Controls.Add(Me.时间框2)
        Me.框架2.Location = New System.Drawing.Point(191, 123)
        Me.框架2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.框架2.Name = "框架2"
        Me.框架2.Size = New System.Drawing.Size(326, 31)
        Me.框架2.TabIndex = 228
        '
        '标签13
        '
        Me.标签13.AutoSize = True
        Me.标签13.BackColor = System.Drawing.Color.Transparent
        Me.标签13.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签13.Location = New System.Drawing.Point(180, 6)
        Me.标签13.Name = "标签13"
        Me.标签13.Size = New System.Drawing.Size(32, 17)
        Me.标签13.TabIndex = 214
        Me.标签13.Text = "例外"
        '
        '复选框2
        '
        Me.复选框2.AutoSize = True
        Me.复选框2.BackColor = System.Drawing.Color.Transparent
        Me.复选框2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框2.Location = New System.Drawing.Point(216, 5)
        Me.复选框2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.复选框2.Name = "复选框2"
        Me.复选框2.Size = New System.Drawing.Size(51, 21)
        Me.复选框2.TabIndex = 213
        Me.复选框2.Text = "周六"
        Me.复选框2.UseVisualStyleBackColor = False
        '
        '复选框3
        '
        Me.复选框3.AutoSize = True
        Me.复选框3.BackColor = System.Drawing.Color.Transparent
        Me.复选框3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框3.Location = New System.Drawing.Point(270, 5)
        Me.复选框3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.复选框3.Name = "复选框3"
        Me.复选框3.Size = New System.Drawing.Size(51, 21)
        Me.复选框3.TabIndex = 212
        Me.复选框3.Text = "周日"
        Me.复选框3.UseVisualStyleBackColor = False
        '
        '时间框2
        '
        Me.时间框2.Cursor = System.Windows.Forms.Cursors.Default
        Me.时间框2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.时间框2.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.时间框2.Location = New System.Drawing.Point(5, 4)
        Me.时间框2.Name = "时间框2"
        Me.时间框2.ShowUpDown = True
        Me.时间框2.Size = New System.Drawing.Size(132, 23)
        Me.时间框2.TabIndex = 211
        '
        '确定按钮
        '
        Me.确定按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.确定按钮.ForeColor = System.Drawing.Color.Blue
        Me.确定按钮.Location = New System.Drawing.Point(534, 42)
        Me.确定按钮.Name = "确定按钮"
        Me.确定按钮.Size = New System.Drawing.Size(75, 30)
        Me.确定按钮.TabIndex = 230
        Me.确定按钮.Text = "确 定"
        Me.确定按钮.UseVisualStyleBackColor = True
        '
        '取消按钮
        '
        Me.取消按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.取消按钮.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.取消按钮.ForeColor = System.Drawing.Color.Blue
        Me.取消按钮.Location = New System.Drawing.Point(534, 89)
        Me.取消按钮.Name = "取消按钮"
        Me.取消按钮.Size = New System.Drawing.Size(75, 30)
        Me.取消按钮.TabIndex = 231
        Me.取消按钮.Text = "取 消"
        Me.取消按钮.UseVisualStyleBackColor = True
        '
        '框架10
        '
        Me.框架10.BackColor = System.Drawing.Color.Transparent
        Me.框架10.Controls.Add(Me.声音框)
        Me.框架10.Controls.Add(Me.复选框1)
        Me.框架10.Controls.Add(Me.数字框9)
        Me.框架10.Controls.Add(Me.标签12)
        Me.框架10.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.框架10.Location = New System.Drawing.Point(191, 414)
        Me.框架10.Name = "框架10"
        Me.框架10.Size = New System.Drawing.Size(326, 33)
        Me.框架10.TabIndex = 233
        '
        '声音框
        '
        Me.声音框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.声音框.FormattingEnabled = True
        Me.声音框.Items.AddRange(New Object() {"警报", "欢欣", "悠传"})
        Me.声音框.Location = New System.Drawing.Point(185, 3)
        Me.声音框.Name = "声音框"
        Me.声音框.Size = New System.Drawing.Size(48, 25)
        Me.声音框.TabIndex = 71
        '
        '复选框1
        '
        Me.复选框1.AutoSize = True
        Me.复选框1.Checked = True
        Me.复选框1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.复选框1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.复选框1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框1.Location = New System.Drawing.Point(10, 5)
        Me.复选框1.Name = "复选框1"
        Me.复选框1.Size = New System.Drawing.Size(75, 21)
        Me.复选框1.TabIndex = 232
        Me.复选框1.Text = "在关机前"
        Me.复选框1.UseVisualStyleBackColor = True
        '
        '数字框9
        '
        Me.数字框9.Location = New System.Drawing.Point(87, 4)
        Me.数字框9.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.数字框9.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.数字框9.Name = "数字框9"
        Me.数字框9.Size = New System.Drawing.Size(50, 23)
        Me.数字框9.TabIndex = 70
        Me.数字框9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.数字框9.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        '标签12
        '
        Me.标签12.AutoSize = True
        Me.标签12.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签12.Location = New System.Drawing.Point(141, 7)
        Me.标签12.Name = "标签12"
        Me.标签12.Size = New System.Drawing.Size(176, 17)
        Me.标签12.TabIndex = 69
        Me.标签12.Text = "秒播放               声及弹窗提醒"
        '
        '类型框
        '
        Me.类型框.Cursor = System.Windows.Forms.Cursors.Default
        Me.类型框.DropDownHeight = 245
        Me.类型框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.类型框.FormattingEnabled = True
        Me.类型框.IntegralHeight = False
        Me.类型框.Items.AddRange(New Object() {"普通话男声~小晚", "普通话女声~艾夏", "普通话童声~童童", "广东话女声~姗姗", "四川话女声~小玥"})
        Me.类型框.Location = New System.Drawing.Point(196, 417)
        Me.类型框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.类型框.Name = "类型框"
        Me.类型框.Size = New System.Drawing.Size(73, 25)
        Me.类型框.TabIndex = 234
        '
        '任务数据文本框
        '
        Me.任务数据文本框.BackColor = System.Drawing.Color.White
        Me.任务数据文本框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.任务数据文本框.Location = New System.Drawing.Point(196, 418)
        Me.任务数据文本框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.任务数据文本框.Name = "任务数据文本框"
        Me.任务数据文本框.Size = New System.Drawing.Size(308, 23)
        Me.任务数据文本框.TabIndex = 235
        Me.任务数据文本框.TextBox.BackColor = System.Drawing.Color.White
        Me.任务数据文本框.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.任务数据文本框.TextBox.Location = New System.Drawing.Point(3, 3)
        Me.任务数据文本框.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.任务数据文本框.TextBox.Name = "TB"
        Me.任务数据文本框.TextBox.ReadOnly = True
        Me.任务数据文本框.TextBox.Size = New System.Drawing.Size(302, 16)
        Me.任务数据文本框.TextBox.TabIndex = 0
        Me.任务数据文本框.TextHeader = ""
        Me.任务数据文本框.允许输入类型 = Clock.文本框.类型.默认
        Me.任务数据文本框.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.任务数据文本框.是否只读 = True
        Me.任务数据文本框.是否显示多行 = False
        Me.任务数据文本框.是否显示水印 = True
        Me.任务数据文本框.最大长度 = 32767
        Me.任务数据文本框.有光标边框颜色 = System.Drawing.Color.Blue
        Me.任务数据文本框.有焦点边框颜色 = System.Drawing.Color.Green
        Me.任务数据文本框.水印文本 = ""
        Me.任务数据文本框.焦点提示 = Nothing
        '
        '分割线2
        '
        Me.分割线2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.分割线2.Enabled = False
        Me.分割线2.Location = New System.Drawing.Point(15, 406)
        Me.分割线2.Name = "分割线2"
        Me.分割线2.Size = New System.Drawing.Size(505, 1)
        Me.分割线2.TabIndex = 238
        '
        '任务项目设置窗口
        '
        Me.AcceptButton = Me.确定按钮
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.取消按钮
        Me.ClientSize = New System.Drawing.Size(625, 467)
        Me.Controls.Add(Me.分割线2)
        Me.Controls.Add(Me.可调时钟1)
        Me.Controls.Add(Me.任务数据文本框)
        Me.Controls.Add(Me.类型框)
        Me.Controls.Add(Me.框架10)
        Me.Controls.Add(Me.取消按钮)
        Me.Controls.Add(Me.确定按钮)
        Me.Controls.Add(Me.框架2)
        Me.Controls.Add(Me.框架4)
        Me.Controls.Add(Me.框架5)
        Me.Controls.Add(Me.框架1)
        Me.Controls.Add(Me.框架9)
        Me.Controls.Add(Me.框架8)
        Me.Controls.Add(Me.框架7)
        Me.Controls.Add(Me.框架6)
        Me.Controls.Add(Me.单选框8)
        Me.Controls.Add(Me.单选框9)
        Me.Controls.Add(Me.单选框7)
        Me.Controls.Add(Me.单选框5)
        Me.Controls.Add(Me.单选框6)
        Me.Controls.Add(Me.单选框4)
        Me.Controls.Add(Me.单选框2)
        Me.Controls.Add(Me.单选框3)
        Me.Controls.Add(Me.单选框1)
        Me.Controls.Add(Me.标签10)
        Me.Controls.Add(Me.任务框)
        Me.Controls.Add(Me.框架3)
        Me.Controls.Add(Me.备注文本框)
        Me.Controls.Add(Me.标签11)
        Me.Controls.Add(Me.分割线1)
        Me.Controls.Add(Me.标签9)
        Me.Controls.Add(Me.框架)
        Me.Controls.Add(Me.关闭按钮1)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "任务项目设置窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.框架3.ResumeLayout(False)
        Me.框架6.ResumeLayout(False)
        Me.框架6.PerformLayout()
        CType(Me.延时分文本框A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.延时秒文本框A, System.ComponentModel.ISupportInitialize).EndInit()
        Me.框架7.ResumeLayout(False)
        Me.框架7.PerformLayout()
        CType(Me.延时分文本框B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.延时秒文本框B, System.ComponentModel.ISupportInitialize).EndInit()
        Me.框架8.ResumeLayout(False)
        Me.框架8.PerformLayout()
        CType(Me.延时分文本框C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.延时秒文本框C, System.ComponentModel.ISupportInitialize).EndInit()
        Me.框架9.ResumeLayout(False)
        Me.框架9.PerformLayout()
        CType(Me.延时分文本框D, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.延时秒文本框D, System.ComponentModel.ISupportInitialize).EndInit()
        Me.框架1.ResumeLayout(False)
        Me.框架5.ResumeLayout(False)
        Me.框架4.ResumeLayout(False)
        Me.框架2.ResumeLayout(False)
        Me.框架2.PerformLayout()
        Me.框架10.ResumeLayout(False)
        Me.框架10.PerformLayout()
        CType(Me.数字框9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents 工具提示控件 As System.Windows.Forms.ToolTip
    Friend WithEvents 关闭按钮1 As Clock.关闭按钮
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents 框架 As System.Windows.Forms.Label
    Friend WithEvents 分割线1 As System.Windows.Forms.Label
    Friend WithEvents 标签9 As System.Windows.Forms.Label
    Friend WithEvents 标签11 As System.Windows.Forms.Label
    Friend WithEvents 备注文本框 As Clock.文本框
    Friend WithEvents 框架3 As System.Windows.Forms.Panel
    Friend WithEvents 标签10 As System.Windows.Forms.Label
    Friend WithEvents 任务框 As System.Windows.Forms.ComboBox
    Friend WithEvents 单选框2 As System.Windows.Forms.RadioButton
    Friend WithEvents 单选框3 As System.Windows.Forms.RadioButton
    Friend WithEvents 单选框1 As System.Windows.Forms.RadioButton
    Friend WithEvents 单选框5 As System.Windows.Forms.RadioButton
    Friend WithEvents 单选框6 As System.Windows.Forms.RadioButton
    Friend WithEvents 单选框4 As System.Windows.Forms.RadioButton
    Friend WithEvents 单选框8 As System.Windows.Forms.RadioButton
    Friend WithEvents 单选框9 As System.Windows.Forms.RadioButton
    Friend WithEvents 单选框7 As System.Windows.Forms.RadioButton
    Friend WithEvents 框架6 As System.Windows.Forms.Panel
    Friend WithEvents 标签1 As System.Windows.Forms.Label
    Friend WithEvents 标签2 As System.Windows.Forms.Label
    Friend WithEvents 延时分文本框A As System.Windows.Forms.NumericUpDown
    Friend WithEvents 延时秒文本框A As System.Windows.Forms.NumericUpDown
    Friend WithEvents 框架7 As System.Windows.Forms.Panel
    Friend WithEvents 标签3 As System.Windows.Forms.Label
    Friend WithEvents 标签4 As System.Windows.Forms.Label
    Friend WithEvents 延时分文本框B As System.Windows.Forms.NumericUpDown
    Friend WithEvents 延时秒文本框B As System.Windows.Forms.NumericUpDown
    Friend WithEvents 框架8 As System.Windows.Forms.Panel
    Friend WithEvents 标签5 As System.Windows.Forms.Label
    Friend WithEvents 标签6 As System.Windows.Forms.Label
    Friend WithEvents 延时分文本框C As System.Windows.Forms.NumericUpDown
    Friend WithEvents 延时秒文本框C As System.Windows.Forms.NumericUpDown
    Friend WithEvents 框架9 As System.Windows.Forms.Panel
    Friend WithEvents 标签7 As System.Windows.Forms.Label
    Friend WithEvents 标签8 As System.Windows.Forms.Label
    Friend WithEvents 延时分文本框D As System.Windows.Forms.NumericUpDown
    Friend WithEvents 延时秒文本框D As System.Windows.Forms.NumericUpDown
    Friend WithEvents 框架1 As System.Windows.Forms.Panel
    Friend WithEvents 日期框1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents 框架5 As System.Windows.Forms.Panel
    Friend WithEvents 号数框 As System.Windows.Forms.ComboBox
    Friend WithEvents 月份框 As System.Windows.Forms.ComboBox
    Friend WithEvents 框架4 As System.Windows.Forms.Panel
    Friend WithEvents 下拉框2 As System.Windows.Forms.ComboBox
    Friend WithEvents 框架2 As System.Windows.Forms.Panel
    Friend WithEvents 确定按钮 As System.Windows.Forms.Button
    Friend WithEvents 取消按钮 As System.Windows.Forms.Button
    Friend WithEvents 时间框1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents 时间框4 As System.Windows.Forms.DateTimePicker
    Friend WithEvents 时间框2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents 框架10 As System.Windows.Forms.Panel
    Friend WithEvents 声音框 As System.Windows.Forms.ComboBox
    Friend WithEvents 复选框1 As System.Windows.Forms.CheckBox
    Friend WithEvents 数字框9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents 标签12 As System.Windows.Forms.Label
    Friend WithEvents 时间框3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents 下拉框1 As System.Windows.Forms.ComboBox
    Friend WithEvents 标签13 As System.Windows.Forms.Label
    Friend WithEvents 复选框2 As System.Windows.Forms.CheckBox
    Friend WithEvents 复选框3 As System.Windows.Forms.CheckBox
    Friend WithEvents 类型框 As System.Windows.Forms.ComboBox
    Friend WithEvents 任务数据文本框 As Clock.文本框
    Friend WithEvents 浏览路径控件 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents 时间框5 As System.Windows.Forms.DateTimePicker
    Friend WithEvents 可调时钟1 As Clock.可调时钟
    Friend WithEvents 分割线2 As System.Windows.Forms.Label
End Class
