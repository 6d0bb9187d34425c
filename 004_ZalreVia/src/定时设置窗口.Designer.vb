<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 定时设置窗口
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.图片浏览按钮 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.图片路径文本框 = New Clock.文本框()
        Me.截图目录路径文本框 = New Clock.文本框()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.密码文本框 = New Clock.密码框()
        Me.提示文本框 = New Clock.文本框()
        Me.目录浏览按钮 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.分组1 = New System.Windows.Forms.Panel()
        Me.时间文本框 = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.任务框1 = New System.Windows.Forms.ComboBox()
        Me.复选框1 = New System.Windows.Forms.CheckBox()
        Me.分组4 = New System.Windows.Forms.Panel()
        Me.延时分文本框C = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.延时秒文本框C = New System.Windows.Forms.NumericUpDown()
        Me.任务框4 = New System.Windows.Forms.ComboBox()
        Me.复选框2 = New System.Windows.Forms.CheckBox()
        Me.复选框3 = New System.Windows.Forms.CheckBox()
        Me.复选框4 = New System.Windows.Forms.CheckBox()
        Me.分组2 = New System.Windows.Forms.Panel()
        Me.延时分文本框A = New System.Windows.Forms.NumericUpDown()
        Me.任务框2 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.延时秒文本框A = New System.Windows.Forms.NumericUpDown()
        Me.分组3 = New System.Windows.Forms.Panel()
        Me.延时分文本框B = New System.Windows.Forms.NumericUpDown()
        Me.Label1A = New System.Windows.Forms.Label()
        Me.Label2A = New System.Windows.Forms.Label()
        Me.延时秒文本框B = New System.Windows.Forms.NumericUpDown()
        Me.任务框3 = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.分组5 = New System.Windows.Forms.Panel()
        Me.提醒声音框 = New System.Windows.Forms.ComboBox()
        Me.延时秒文本框D = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.复选框6 = New System.Windows.Forms.CheckBox()
        Me.复选框5 = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.浏览路径控件 = New System.Windows.Forms.FolderBrowserDialog()
        Me.关闭按钮1 = New Clock.关闭按钮()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.工具提示控件 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.分组1.SuspendLayout()
        Me.分组4.SuspendLayout()
        CType(Me.延时分文本框C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.延时秒文本框C, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.分组2.SuspendLayout()
        CType(Me.延时分文本框A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.延时秒文本框A, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.分组3.SuspendLayout()
        CType(Me.延时分文本框B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.延时秒文本框B, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.分组5.SuspendLayout()
        CType(Me.延时秒文本框D, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.图片浏览按钮)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.图片路径文本框)
        Me.Panel1.Controls.Add(Me.截图目录路径文本框)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.密码文本框)
        Me.Panel1.Controls.Add(Me.提示文本框)
        Me.Panel1.Controls.Add(Me.目录浏览按钮)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(11, 194)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(316, 108)
        Me.Panel1.TabIndex = 66
        '
        '图片浏览按钮
        '
        Me.图片浏览按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.图片浏览按钮.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.图片浏览按钮.Location = New System.Drawing.Point(278, 56)
        Me.图片浏览按钮.Name = "图片浏览按钮"
        Me.图片浏览按钮.Size = New System.Drawing.Size(35, 23)
        Me.图片浏览按钮.TabIndex = 27
        Me.图片浏览按钮.Text = "..."
        Me.图片浏览按钮.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label10.Location = New System.Drawing.Point(27, 60)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 17)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "图片路径"
        '
        '图片路径文本框
        '
        Me.图片路径文本框.BackColor = System.Drawing.Color.White
        Me.图片路径文本框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.图片路径文本框.Location = New System.Drawing.Point(86, 56)
        Me.图片路径文本框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.图片路径文本框.Name = "图片路径文本框"
        Me.图片路径文本框.Size = New System.Drawing.Size(186, 23)
        Me.图片路径文本框.TabIndex = 125
        Me.图片路径文本框.TextBox.BackColor = System.Drawing.Color.White
        Me.图片路径文本框.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.图片路径文本框.TextBox.Location = New System.Drawing.Point(3, 3)
        Me.图片路径文本框.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.图片路径文本框.TextBox.Name = "TextBox"
        Me.图片路径文本框.TextBox.Size = New System.Drawing.Size(180, 16)
        Me.图片路径文本框.TextBox.TabIndex = 0
        Me.图片路径文本框.TextHeader = ""
        Me.图片路径文本框.允许输入类型 = Clock.文本框.类型.任意内容
        Me.图片路径文本框.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.图片路径文本框.是否只读 = False
        Me.图片路径文本框.是否显示多行 = False
        Me.图片路径文本框.是否显示水印 = True
        Me.图片路径文本框.最大长度 = 32767
        Me.图片路径文本框.有光标边框颜色 = System.Drawing.Color.Blue
        Me.图片路径文本框.有焦点边框颜色 = System.Drawing.Color.Green
        Me.图片路径文本框.水印文本 = "文件路径"
        '
        '截图目录路径文本框
        '
        Me.截图目录路径文本框.BackColor = System.Drawing.Color.White
        Me.截图目录路径文本框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.截图目录路径文本框.Location = New System.Drawing.Point(86, 82)
        Me.截图目录路径文本框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.截图目录路径文本框.Name = "截图目录路径文本框"
        Me.截图目录路径文本框.Size = New System.Drawing.Size(186, 23)
        Me.截图目录路径文本框.TabIndex = 24
        Me.截图目录路径文本框.TextBox.BackColor = System.Drawing.Color.White
        Me.截图目录路径文本框.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.截图目录路径文本框.TextBox.Location = New System.Drawing.Point(3, 3)
        Me.截图目录路径文本框.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.截图目录路径文本框.TextBox.Name = "TextBox"
        Me.截图目录路径文本框.TextBox.ReadOnly = True
        Me.截图目录路径文本框.TextBox.Size = New System.Drawing.Size(180, 16)
        Me.截图目录路径文本框.TextBox.TabIndex = 0
        Me.截图目录路径文本框.TextHeader = ""
        Me.截图目录路径文本框.允许输入类型 = Clock.文本框.类型.任意内容
        Me.截图目录路径文本框.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.截图目录路径文本框.是否只读 = True
        Me.截图目录路径文本框.是否显示多行 = False
        Me.截图目录路径文本框.是否显示水印 = False
        Me.截图目录路径文本框.最大长度 = 32767
        Me.截图目录路径文本框.有光标边框颜色 = System.Drawing.Color.Blue
        Me.截图目录路径文本框.有焦点边框颜色 = System.Drawing.Color.Green
        Me.截图目录路径文本框.水印文本 = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label5.Location = New System.Drawing.Point(3, 86)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 17)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "截图目录路径"
        '
        '密码文本框
        '
        Me.密码文本框.BackColor = System.Drawing.Color.White
        Me.密码文本框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.密码文本框.Location = New System.Drawing.Point(86, 30)
        Me.密码文本框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.密码文本框.Name = "密码文本框"
        Me.密码文本框.Size = New System.Drawing.Size(227, 23)
        Me.密码文本框.TabIndex = 3
        Me.密码文本框.TextBox.BackColor = System.Drawing.Color.White
        Me.密码文本框.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.密码文本框.TextBox.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.密码文本框.TextBox.Location = New System.Drawing.Point(0, 2)
        Me.密码文本框.TextBox.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.密码文本框.TextBox.MaxLength = 18
        Me.密码文本框.TextBox.Name = "TextBox"
        Me.密码文本框.TextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.密码文本框.TextBox.ShortcutsEnabled = False
        Me.密码文本框.TextBox.Size = New System.Drawing.Size(201, 16)
        Me.密码文本框.TextBox.TabIndex = 4
        Me.密码文本框.TextBoxWidth = 100
        Me.密码文本框.TextHeader = ""
        Me.密码文本框.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.密码文本框.是否显示水印 = True
        Me.密码文本框.最大长度 = 21
        Me.密码文本框.有光标边框颜色 = System.Drawing.Color.Blue
        Me.密码文本框.有焦点边框颜色 = System.Drawing.Color.Green
        Me.密码文本框.水印文本 = "写入密码"
        Me.密码文本框.父控件上边距 = "7"
        Me.密码文本框.父控件左边距 = "3"
        '
        '提示文本框
        '
        Me.提示文本框.BackColor = System.Drawing.Color.White
        Me.提示文本框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.提示文本框.Location = New System.Drawing.Point(86, 4)
        Me.提示文本框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.提示文本框.Name = "提示文本框"
        Me.提示文本框.Size = New System.Drawing.Size(227, 23)
        Me.提示文本框.TabIndex = 2
        Me.提示文本框.TextBox.BackColor = System.Drawing.Color.White
        Me.提示文本框.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.提示文本框.TextBox.Location = New System.Drawing.Point(3, 3)
        Me.提示文本框.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.提示文本框.TextBox.Name = "TextBox"
        Me.提示文本框.TextBox.Size = New System.Drawing.Size(221, 16)
        Me.提示文本框.TextBox.TabIndex = 0
        Me.提示文本框.TextHeader = ""
        Me.提示文本框.允许输入类型 = Clock.文本框.类型.任意内容
        Me.提示文本框.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.提示文本框.是否只读 = False
        Me.提示文本框.是否显示多行 = False
        Me.提示文本框.是否显示水印 = True
        Me.提示文本框.最大长度 = 50
        Me.提示文本框.有光标边框颜色 = System.Drawing.Color.Blue
        Me.提示文本框.有焦点边框颜色 = System.Drawing.Color.Green
        Me.提示文本框.水印文本 = "文章标题"
        '
        '目录浏览按钮
        '
        Me.目录浏览按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.目录浏览按钮.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.目录浏览按钮.Location = New System.Drawing.Point(278, 82)
        Me.目录浏览按钮.Name = "目录浏览按钮"
        Me.目录浏览按钮.Size = New System.Drawing.Size(35, 23)
        Me.目录浏览按钮.TabIndex = 22
        Me.目录浏览按钮.Text = "..."
        Me.目录浏览按钮.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label1.Location = New System.Drawing.Point(27, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "写入密码"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Location = New System.Drawing.Point(27, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "文章标题"
        '
        '分组1
        '
        Me.分组1.Controls.Add(Me.时间文本框)
        Me.分组1.Controls.Add(Me.Label6)
        Me.分组1.Controls.Add(Me.任务框1)
        Me.分组1.Location = New System.Drawing.Point(97, 63)
        Me.分组1.Name = "分组1"
        Me.分组1.Size = New System.Drawing.Size(230, 31)
        Me.分组1.TabIndex = 61
        '
        '时间文本框
        '
        Me.时间文本框.Cursor = System.Windows.Forms.Cursors.Default
        Me.时间文本框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.时间文本框.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.时间文本框.Location = New System.Drawing.Point(1, 4)
        Me.时间文本框.Name = "时间文本框"
        Me.时间文本框.ShowUpDown = True
        Me.时间文本框.Size = New System.Drawing.Size(125, 23)
        Me.时间文本框.TabIndex = 32
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label6.Location = New System.Drawing.Point(142, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 17)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "任务"
        '
        '任务框1
        '
        Me.任务框1.Cursor = System.Windows.Forms.Cursors.Default
        Me.任务框1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.任务框1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.任务框1.FormattingEnabled = True
        Me.任务框1.Items.AddRange(New Object() {"进入倒计时", "关机", "注销", "休眠", "待机", "锁定"})
        Me.任务框1.Location = New System.Drawing.Point(179, 3)
        Me.任务框1.Name = "任务框1"
        Me.任务框1.Size = New System.Drawing.Size(48, 25)
        Me.任务框1.TabIndex = 37
        '
        '复选框1
        '
        Me.复选框1.AutoSize = True
        Me.复选框1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.复选框1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框1.Location = New System.Drawing.Point(22, 71)
        Me.复选框1.Name = "复选框1"
        Me.复选框1.Size = New System.Drawing.Size(75, 21)
        Me.复选框1.TabIndex = 1
        Me.复选框1.Text = "定时时间"
        Me.复选框1.UseVisualStyleBackColor = True
        '
        '分组4
        '
        Me.分组4.Controls.Add(Me.延时分文本框C)
        Me.分组4.Controls.Add(Me.Label8)
        Me.分组4.Controls.Add(Me.Label9)
        Me.分组4.Controls.Add(Me.延时秒文本框C)
        Me.分组4.Controls.Add(Me.任务框4)
        Me.分组4.Location = New System.Drawing.Point(97, 154)
        Me.分组4.Name = "分组4"
        Me.分组4.Size = New System.Drawing.Size(230, 30)
        Me.分组4.TabIndex = 65
        '
        '延时分文本框C
        '
        Me.延时分文本框C.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.延时分文本框C.Location = New System.Drawing.Point(1, 4)
        Me.延时分文本框C.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.延时分文本框C.Name = "延时分文本框C"
        Me.延时分文本框C.Size = New System.Drawing.Size(50, 23)
        Me.延时分文本框C.TabIndex = 35
        Me.延时分文本框C.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label8.Location = New System.Drawing.Point(53, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 17)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "分"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label9.Location = New System.Drawing.Point(130, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 17)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "执行："
        '
        '延时秒文本框C
        '
        Me.延时秒文本框C.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.延时秒文本框C.Location = New System.Drawing.Point(76, 4)
        Me.延时秒文本框C.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.延时秒文本框C.Name = "延时秒文本框C"
        Me.延时秒文本框C.Size = New System.Drawing.Size(50, 23)
        Me.延时秒文本框C.TabIndex = 36
        Me.延时秒文本框C.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '任务框4
        '
        Me.任务框4.Cursor = System.Windows.Forms.Cursors.Default
        Me.任务框4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.任务框4.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.任务框4.FormattingEnabled = True
        Me.任务框4.Items.AddRange(New Object() {"进入倒计时", "关机", "注销", "休眠", "待机", "锁定"})
        Me.任务框4.Location = New System.Drawing.Point(179, 4)
        Me.任务框4.Name = "任务框4"
        Me.任务框4.Size = New System.Drawing.Size(48, 25)
        Me.任务框4.TabIndex = 39
        '
        '复选框2
        '
        Me.复选框2.AutoSize = True
        Me.复选框2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.复选框2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框2.Location = New System.Drawing.Point(22, 102)
        Me.复选框2.Name = "复选框2"
        Me.复选框2.Size = New System.Drawing.Size(75, 21)
        Me.复选框2.TabIndex = 2
        Me.复选框2.Text = "延时任务"
        Me.复选框2.UseVisualStyleBackColor = True
        '
        '复选框3
        '
        Me.复选框3.AutoSize = True
        Me.复选框3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框3.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.复选框3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框3.Location = New System.Drawing.Point(22, 131)
        Me.复选框3.Name = "复选框3"
        Me.复选框3.Size = New System.Drawing.Size(75, 21)
        Me.复选框3.TabIndex = 3
        Me.复选框3.Text = "强制任务"
        Me.复选框3.UseVisualStyleBackColor = True
        '
        '复选框4
        '
        Me.复选框4.AutoSize = True
        Me.复选框4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框4.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.复选框4.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框4.Location = New System.Drawing.Point(22, 159)
        Me.复选框4.Name = "复选框4"
        Me.复选框4.Size = New System.Drawing.Size(75, 21)
        Me.复选框4.TabIndex = 4
        Me.复选框4.Text = "循环任务"
        Me.复选框4.UseVisualStyleBackColor = True
        '
        '分组2
        '
        Me.分组2.Controls.Add(Me.延时分文本框A)
        Me.分组2.Controls.Add(Me.任务框2)
        Me.分组2.Controls.Add(Me.Label3)
        Me.分组2.Controls.Add(Me.Label4)
        Me.分组2.Controls.Add(Me.延时秒文本框A)
        Me.分组2.Location = New System.Drawing.Point(97, 94)
        Me.分组2.Name = "分组2"
        Me.分组2.Size = New System.Drawing.Size(230, 30)
        Me.分组2.TabIndex = 62
        '
        '延时分文本框A
        '
        Me.延时分文本框A.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.延时分文本框A.Location = New System.Drawing.Point(1, 4)
        Me.延时分文本框A.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.延时分文本框A.Name = "延时分文本框A"
        Me.延时分文本框A.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.延时分文本框A.Size = New System.Drawing.Size(50, 23)
        Me.延时分文本框A.TabIndex = 42
        Me.延时分文本框A.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '任务框2
        '
        Me.任务框2.Cursor = System.Windows.Forms.Cursors.Default
        Me.任务框2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.任务框2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.任务框2.FormattingEnabled = True
        Me.任务框2.Items.AddRange(New Object() {"进入倒计时", "关机", "注销", "休眠", "待机", "锁定"})
        Me.任务框2.Location = New System.Drawing.Point(179, 3)
        Me.任务框2.Name = "任务框2"
        Me.任务框2.Size = New System.Drawing.Size(48, 25)
        Me.任务框2.TabIndex = 38
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label3.Location = New System.Drawing.Point(53, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 17)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "分"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label4.Location = New System.Drawing.Point(130, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 17)
        Me.Label4.TabIndex = 41
        Me.Label4.Text = "执行："
        '
        '延时秒文本框A
        '
        Me.延时秒文本框A.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.延时秒文本框A.Location = New System.Drawing.Point(76, 4)
        Me.延时秒文本框A.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.延时秒文本框A.Name = "延时秒文本框A"
        Me.延时秒文本框A.Size = New System.Drawing.Size(50, 23)
        Me.延时秒文本框A.TabIndex = 43
        Me.延时秒文本框A.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '分组3
        '
        Me.分组3.Controls.Add(Me.延时分文本框B)
        Me.分组3.Controls.Add(Me.Label1A)
        Me.分组3.Controls.Add(Me.Label2A)
        Me.分组3.Controls.Add(Me.延时秒文本框B)
        Me.分组3.Controls.Add(Me.任务框3)
        Me.分组3.Location = New System.Drawing.Point(97, 124)
        Me.分组3.Name = "分组3"
        Me.分组3.Size = New System.Drawing.Size(230, 30)
        Me.分组3.TabIndex = 63
        '
        '延时分文本框B
        '
        Me.延时分文本框B.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.延时分文本框B.Location = New System.Drawing.Point(1, 4)
        Me.延时分文本框B.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.延时分文本框B.Name = "延时分文本框B"
        Me.延时分文本框B.Size = New System.Drawing.Size(50, 23)
        Me.延时分文本框B.TabIndex = 35
        Me.延时分文本框B.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1A
        '
        Me.Label1A.AutoSize = True
        Me.Label1A.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1A.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label1A.Location = New System.Drawing.Point(53, 6)
        Me.Label1A.Name = "Label1A"
        Me.Label1A.Size = New System.Drawing.Size(20, 17)
        Me.Label1A.TabIndex = 33
        Me.Label1A.Text = "分"
        '
        'Label2A
        '
        Me.Label2A.AutoSize = True
        Me.Label2A.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2A.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label2A.Location = New System.Drawing.Point(130, 6)
        Me.Label2A.Name = "Label2A"
        Me.Label2A.Size = New System.Drawing.Size(44, 17)
        Me.Label2A.TabIndex = 34
        Me.Label2A.Text = "执行："
        '
        '延时秒文本框B
        '
        Me.延时秒文本框B.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.延时秒文本框B.Location = New System.Drawing.Point(76, 4)
        Me.延时秒文本框B.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.延时秒文本框B.Name = "延时秒文本框B"
        Me.延时秒文本框B.Size = New System.Drawing.Size(50, 23)
        Me.延时秒文本框B.TabIndex = 36
        Me.延时秒文本框B.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '任务框3
        '
        Me.任务框3.Cursor = System.Windows.Forms.Cursors.Default
        Me.任务框3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.任务框3.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.任务框3.FormattingEnabled = True
        Me.任务框3.Items.AddRange(New Object() {"进入倒计时", "关机", "注销", "休眠", "待机", "锁定"})
        Me.任务框3.Location = New System.Drawing.Point(179, 3)
        Me.任务框3.Name = "任务框3"
        Me.任务框3.Size = New System.Drawing.Size(48, 25)
        Me.任务框3.TabIndex = 39
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.分组5)
        Me.Panel2.Controls.Add(Me.复选框6)
        Me.Panel2.Controls.Add(Me.复选框5)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.分组3)
        Me.Panel2.Controls.Add(Me.分组1)
        Me.Panel2.Controls.Add(Me.分组2)
        Me.Panel2.Controls.Add(Me.复选框1)
        Me.Panel2.Controls.Add(Me.复选框4)
        Me.Panel2.Controls.Add(Me.分组4)
        Me.Panel2.Controls.Add(Me.复选框3)
        Me.Panel2.Controls.Add(Me.复选框2)
        Me.Panel2.Location = New System.Drawing.Point(14, 31)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(342, 307)
        Me.Panel2.TabIndex = 23
        '
        '分组5
        '
        Me.分组5.Controls.Add(Me.提醒声音框)
        Me.分组5.Controls.Add(Me.延时秒文本框D)
        Me.分组5.Controls.Add(Me.Label7)
        Me.分组5.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.分组5.Location = New System.Drawing.Point(97, 33)
        Me.分组5.Name = "分组5"
        Me.分组5.Size = New System.Drawing.Size(230, 31)
        Me.分组5.TabIndex = 68
        '
        '提醒声音框
        '
        Me.提醒声音框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.提醒声音框.FormattingEnabled = True
        Me.提醒声音框.Items.AddRange(New Object() {"Window弹窗", "蜂鸣声", "我的世界（█████████）ToBeContinueed"})
        Me.提醒声音框.Location = New System.Drawing.Point(96, 3)
        Me.提醒声音框.Name = "提醒声音框"
        Me.提醒声音框.Size = New System.Drawing.Size(48, 25)
        Me.提醒声音框.TabIndex = 71
        '
        '延时秒文本框D
        '
        Me.延时秒文本框D.Location = New System.Drawing.Point(1, 5)
        Me.延时秒文本框D.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.延时秒文本框D.Name = "延时秒文本框D"
        Me.延时秒文本框D.Size = New System.Drawing.Size(50, 23)
        Me.延时秒文本框D.TabIndex = 70
        Me.延时秒文本框D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label7.Location = New System.Drawing.Point(53, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(172, 17)
        Me.Label7.TabIndex = 69
        Me.Label7.Text = "秒后发出提醒声音:      再次提醒"
        '
        '复选框6
        '
        Me.复选框6.AutoSize = True
        Me.复选框6.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.复选框6.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框6.Location = New System.Drawing.Point(22, 40)
        Me.复选框6.Name = "复选框6"
        Me.复选框6.Size = New System.Drawing.Size(75, 21)
        Me.复选框6.TabIndex = 6
        Me.复选框6.Text = "提前提醒"
        Me.复选框6.UseVisualStyleBackColor = True
        '
        '复选框5
        '
        Me.复选框5.AutoSize = True
        Me.复选框5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框5.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.复选框5.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框5.Location = New System.Drawing.Point(22, 8)
        Me.复选框5.Name = "复选框5"
        Me.复选框5.Size = New System.Drawing.Size(135, 21)
        Me.复选框5.TabIndex = 5
        Me.复选框5.Text = "任务执行前三字节"
        Me.复选框5.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Location = New System.Drawing.Point(0, 190)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(342, 1)
        Me.Panel3.TabIndex = 67
        '
        '关闭按钮1
        '
        Me.关闭按钮1.BackColor = System.Drawing.Color.Transparent
        Me.关闭按钮1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.关闭按钮1.Location = New System.Drawing.Point(335, -2)
        Me.关闭按钮1.Margin = New System.Windows.Forms.Padding(0)
        Me.关闭按钮1.Name = "关闭按钮1"
        Me.关闭按钮1.Size = New System.Drawing.Size(35, 30)
        Me.关闭按钮1.TabIndex = 24
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        '工具提示控件
        '
        Me.工具提示控件.AutomaticDelay = 50
        Me.工具提示控件.AutoPopDelay = 10000
        Me.工具提示控件.InitialDelay = 50
        Me.工具提示控件.ReshowDelay = 10
        Me.工具提示控件.ShowAlways = True
        '
        '定时设置窗口
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(370, 353)
        Me.Controls.Add(Me.关闭按钮1)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "定时设置窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.分组1.ResumeLayout(False)
        Me.分组1.PerformLayout()
        Me.分组4.ResumeLayout(False)
        Me.分组4.PerformLayout()
        CType(Me.延时分文本框C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.延时秒文本框C, System.ComponentModel.ISupportInitialize).EndInit()
        Me.分组2.ResumeLayout(False)
        Me.分组2.PerformLayout()
        CType(Me.延时分文本框A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.延时秒文本框A, System.ComponentModel.ISupportInitialize).EndInit()
        Me.分组3.ResumeLayout(False)
        Me.分组3.PerformLayout()
        CType(Me.延时分文本框B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.延时秒文本框B, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.分组5.ResumeLayout(False)
        Me.分组5.PerformLayout()
        CType(Me.延时秒文本框D, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents 分组1 As System.Windows.Forms.Panel
    Friend WithEvents 时间文本框 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents 任务框1 As System.Windows.Forms.ComboBox
    Friend WithEvents 复选框1 As System.Windows.Forms.CheckBox
    Friend WithEvents 分组4 As System.Windows.Forms.Panel
    Friend WithEvents 延时分文本框C As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents 延时秒文本框C As System.Windows.Forms.NumericUpDown
    Friend WithEvents 任务框4 As System.Windows.Forms.ComboBox
    Friend WithEvents 复选框2 As System.Windows.Forms.CheckBox
    Friend WithEvents 复选框3 As System.Windows.Forms.CheckBox
    Friend WithEvents 复选框4 As System.Windows.Forms.CheckBox
    Friend WithEvents 分组2 As System.Windows.Forms.Panel
    Friend WithEvents 延时分文本框A As System.Windows.Forms.NumericUpDown
    Friend WithEvents 任务框2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents 延时秒文本框A As System.Windows.Forms.NumericUpDown
    Friend WithEvents 分组3 As System.Windows.Forms.Panel
    Friend WithEvents 延时分文本框B As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1A As System.Windows.Forms.Label
    Friend WithEvents Label2A As System.Windows.Forms.Label
    Friend WithEvents 延时秒文本框B As System.Windows.Forms.NumericUpDown
    Friend WithEvents 任务框3 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents 截图目录路径文本框 As Clock.文本框
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents 密码文本框 As Clock.密码框
    Friend WithEvents 提示文本框 As Clock.文本框
    Friend WithEvents 目录浏览按钮 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents 浏览路径控件 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents 复选框5 As System.Windows.Forms.CheckBox
    Friend WithEvents 关闭按钮1 As Clock.关闭按钮
    Friend WithEvents 分组5 As System.Windows.Forms.Panel
    Friend WithEvents 提醒声音框 As System.Windows.Forms.ComboBox
    Friend WithEvents 延时秒文本框D As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents 复选框6 As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents 图片路径文本框 As Clock.文本框
    Friend WithEvents 图片浏览按钮 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Private WithEvents 工具提示控件 As System.Windows.Forms.ToolTip
End Class
