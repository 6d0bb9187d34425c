<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 添加节日窗口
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
        Me.工具提示控件 = New System.Windows.Forms.ToolTip(Me.components)
        Me.起始年份框 = New System.Windows.Forms.NumericUpDown()
        Me.标签3 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.框架1 = New System.Windows.Forms.Label()
        Me.关闭按钮1 = New Clock.关闭按钮()
        Me.下拉框5 = New System.Windows.Forms.ComboBox()
        Me.框架4 = New System.Windows.Forms.Panel()
        Me.下拉框4 = New System.Windows.Forms.ComboBox()
        Me.下拉框3 = New System.Windows.Forms.ComboBox()
        Me.框架3 = New System.Windows.Forms.Panel()
        Me.下拉框2 = New System.Windows.Forms.ComboBox()
        Me.下拉框1 = New System.Windows.Forms.ComboBox()
        Me.框架2 = New System.Windows.Forms.Panel()
        Me.下拉框7 = New System.Windows.Forms.ComboBox()
        Me.下拉框6 = New System.Windows.Forms.ComboBox()
        Me.单选框2 = New System.Windows.Forms.RadioButton()
        Me.单选框3 = New System.Windows.Forms.RadioButton()
        Me.单选框1 = New System.Windows.Forms.RadioButton()
        Me.取消按钮 = New System.Windows.Forms.Button()
        Me.确定按钮 = New System.Windows.Forms.Button()
        Me.标签2 = New System.Windows.Forms.Label()
        Me.标签4 = New System.Windows.Forms.Label()
        Me.分割线1 = New System.Windows.Forms.Label()
        Me.文本框1 = New Clock.文本框()
        CType(Me.起始年份框, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.框架4.SuspendLayout()
        Me.框架3.SuspendLayout()
        Me.框架2.SuspendLayout()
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
        '起始年份框
        '
        Me.起始年份框.Location = New System.Drawing.Point(108, 222)
        Me.起始年份框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.起始年份框.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.起始年份框.Minimum = New Decimal(New Integer() {4712, 0, 0, -2147483648})
        Me.起始年份框.Name = "起始年份框"
        Me.起始年份框.Size = New System.Drawing.Size(63, 23)
        Me.起始年份框.TabIndex = 238
        Me.起始年份框.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.工具提示控件.SetToolTip(Me.起始年份框, "设置范围 －4712 ～ 9999")
        Me.起始年份框.Value = New Decimal(New Integer() {2022, 0, 0, 0})
        '
        '标签3
        '
        Me.标签3.AutoSize = True
        Me.标签3.BackColor = System.Drawing.Color.Transparent
        Me.标签3.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签3.Location = New System.Drawing.Point(46, 225)
        Me.标签3.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.标签3.Name = "标签3"
        Me.标签3.Size = New System.Drawing.Size(56, 17)
        Me.标签3.TabIndex = 237
        Me.标签3.Text = "起始年份"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FilterIndex = 3
        '
        '框架1
        '
        Me.框架1.BackColor = System.Drawing.Color.Transparent
        Me.框架1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.框架1.Enabled = False
        Me.框架1.Location = New System.Drawing.Point(15, 35)
        Me.框架1.Name = "框架1"
        Me.框架1.Size = New System.Drawing.Size(356, 229)
        Me.框架1.TabIndex = 93
        '
        '关闭按钮1
        '
        Me.关闭按钮1.BackColor = System.Drawing.Color.Transparent
        Me.关闭按钮1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.关闭按钮1.Location = New System.Drawing.Point(351, -1)
        Me.关闭按钮1.Margin = New System.Windows.Forms.Padding(0)
        Me.关闭按钮1.Name = "关闭按钮1"
        Me.关闭按钮1.Size = New System.Drawing.Size(35, 30)
        Me.关闭按钮1.TabIndex = 9
        '
        '下拉框5
        '
        Me.下拉框5.Cursor = System.Windows.Forms.Cursors.Default
        Me.下拉框5.DropDownHeight = 410
        Me.下拉框5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.下拉框5.FormattingEnabled = True
        Me.下拉框5.IntegralHeight = False
        Me.下拉框5.Items.AddRange(New Object() {"星期日", "星期一", "星期二", "星期三", "星期四", "星期五", "星期六"})
        Me.下拉框5.Location = New System.Drawing.Point(171, 6)
        Me.下拉框5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.下拉框5.Name = "下拉框5"
        Me.下拉框5.Size = New System.Drawing.Size(76, 25)
        Me.下拉框5.TabIndex = 195
        '
        '框架4
        '
        Me.框架4.BackColor = System.Drawing.Color.Transparent
        Me.框架4.Controls.Add(Me.下拉框5)
        Me.框架4.Controls.Add(Me.下拉框4)
        Me.框架4.Controls.Add(Me.下拉框3)
        Me.框架4.Location = New System.Drawing.Point(101, 125)
        Me.框架4.Name = "框架4"
        Me.框架4.Size = New System.Drawing.Size(261, 35)
        Me.框架4.TabIndex = 213
        '
        '下拉框4
        '
        Me.下拉框4.Cursor = System.Windows.Forms.Cursors.Default
        Me.下拉框4.DropDownHeight = 410
        Me.下拉框4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.下拉框4.FormattingEnabled = True
        Me.下拉框4.IntegralHeight = False
        Me.下拉框4.Items.AddRange(New Object() {"第一个", "第二个", "第三个", "第四个", "最后一个", "倒数第二个"})
        Me.下拉框4.Location = New System.Drawing.Point(89, 5)
        Me.下拉框4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.下拉框4.Name = "下拉框4"
        Me.下拉框4.Size = New System.Drawing.Size(76, 25)
        Me.下拉框4.TabIndex = 194
        '
        '下拉框3
        '
        Me.下拉框3.Cursor = System.Windows.Forms.Cursors.Default
        Me.下拉框3.DropDownHeight = 360
        Me.下拉框3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.下拉框3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.下拉框3.FormattingEnabled = True
        Me.下拉框3.IntegralHeight = False
        Me.下拉框3.Items.AddRange(New Object() {"1月份", "2月份", "3月份", "4月份", "5月份", "6月份", "7月份", "8月份", "9月份", "10月份", "11月份", "12月份"})
        Me.下拉框3.Location = New System.Drawing.Point(7, 5)
        Me.下拉框3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.下拉框3.Name = "下拉框3"
        Me.下拉框3.Size = New System.Drawing.Size(76, 25)
        Me.下拉框3.TabIndex = 193
        '
        '框架3
        '
        Me.框架3.BackColor = System.Drawing.Color.Transparent
        Me.框架3.Controls.Add(Me.下拉框2)
        Me.框架3.Controls.Add(Me.下拉框1)
        Me.框架3.Location = New System.Drawing.Point(101, 87)
        Me.框架3.Name = "框架3"
        Me.框架3.Size = New System.Drawing.Size(261, 35)
        Me.框架3.TabIndex = 212
        '
        '下拉框2
        '
        Me.下拉框2.Cursor = System.Windows.Forms.Cursors.Default
        Me.下拉框2.DropDownHeight = 290
        Me.下拉框2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.下拉框2.FormattingEnabled = True
        Me.下拉框2.IntegralHeight = False
        Me.下拉框2.Items.AddRange(New Object() {"初一", "初二", "初三", "初四", "初五", "初六", "初七", "初八", "初九", "初十", "十一", "十二", "十三", "十四", "十五", "十六", "十七", "十八", "十九", "二十", "廿一", "廿二", "廿三", "廿四", "廿五", "廿六", "廿七", "廿八", "廿九", "三十"})
        Me.下拉框2.Location = New System.Drawing.Point(89, 5)
        Me.下拉框2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.下拉框2.Name = "下拉框2"
        Me.下拉框2.Size = New System.Drawing.Size(76, 25)
        Me.下拉框2.TabIndex = 194
        '
        '下拉框1
        '
        Me.下拉框1.Cursor = System.Windows.Forms.Cursors.Default
        Me.下拉框1.DropDownHeight = 290
        Me.下拉框1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.下拉框1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.下拉框1.FormattingEnabled = True
        Me.下拉框1.IntegralHeight = False
        Me.下拉框1.Items.AddRange(New Object() {"正月", "二月", "三月", "四月", "五月", "六月", "七月", "八月", "九月", "十月", "冬月", "腊月", "闰正月", "闰二月", "闰三月", "闰四月", "闰五月", "闰六月", "闰七月", "闰八月", "闰九月", "闰十月", "闰冬月", "闰腊月"})
        Me.下拉框1.Location = New System.Drawing.Point(7, 5)
        Me.下拉框1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.下拉框1.Name = "下拉框1"
        Me.下拉框1.Size = New System.Drawing.Size(76, 25)
        Me.下拉框1.TabIndex = 193
        '
        '框架2
        '
        Me.框架2.BackColor = System.Drawing.Color.Transparent
        Me.框架2.Controls.Add(Me.下拉框7)
        Me.框架2.Controls.Add(Me.下拉框6)
        Me.框架2.Location = New System.Drawing.Point(101, 49)
        Me.框架2.Name = "框架2"
        Me.框架2.Size = New System.Drawing.Size(261, 35)
        Me.框架2.TabIndex = 211
        '
        '下拉框7
        '
        Me.下拉框7.Cursor = System.Windows.Forms.Cursors.Default
        Me.下拉框7.DropDownHeight = 205
        Me.下拉框7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.下拉框7.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.下拉框7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.下拉框7.FormattingEnabled = True
        Me.下拉框7.IntegralHeight = False
        Me.下拉框7.Items.AddRange(New Object() {"1日", "2日", "3日", "4日", "5日", "6日", "7日", "8日", "9日", "10日", "11日", "12日", "13日", "14日", "15日", "16日", "17日", "18日", "19日", "20日", "21日", "22日", "23日", "24日", "25日", "26日", "27日", "28日", "29日", "30日", "31日"})
        Me.下拉框7.Location = New System.Drawing.Point(89, 3)
        Me.下拉框7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.下拉框7.Name = "下拉框7"
        Me.下拉框7.Size = New System.Drawing.Size(76, 25)
        Me.下拉框7.TabIndex = 219
        '
        '下拉框6
        '
        Me.下拉框6.Cursor = System.Windows.Forms.Cursors.Default
        Me.下拉框6.DropDownHeight = 205
        Me.下拉框6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.下拉框6.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.下拉框6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.下拉框6.FormattingEnabled = True
        Me.下拉框6.IntegralHeight = False
        Me.下拉框6.Items.AddRange(New Object() {"1月", "2月", "3月", "4月", "5月", "6月", "7月", "8月", "9月", "10月", "11月", "12月"})
        Me.下拉框6.Location = New System.Drawing.Point(7, 3)
        Me.下拉框6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.下拉框6.Name = "下拉框6"
        Me.下拉框6.Size = New System.Drawing.Size(76, 25)
        Me.下拉框6.TabIndex = 218
        '
        '单选框2
        '
        Me.单选框2.AutoSize = True
        Me.单选框2.BackColor = System.Drawing.Color.Transparent
        Me.单选框2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.单选框2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.单选框2.Location = New System.Drawing.Point(31, 94)
        Me.单选框2.Name = "单选框2"
        Me.单选框2.Size = New System.Drawing.Size(74, 21)
        Me.单选框2.TabIndex = 210
        Me.单选框2.Text = "农历节日"
        Me.单选框2.UseVisualStyleBackColor = False
        '
        '单选框3
        '
        Me.单选框3.AutoSize = True
        Me.单选框3.BackColor = System.Drawing.Color.Transparent
        Me.单选框3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.单选框3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.单选框3.Location = New System.Drawing.Point(31, 132)
        Me.单选框3.Name = "单选框3"
        Me.单选框3.Size = New System.Drawing.Size(74, 21)
        Me.单选框3.TabIndex = 209
        Me.单选框3.Text = "星期节日"
        Me.单选框3.UseVisualStyleBackColor = False
        '
        '单选框1
        '
        Me.单选框1.AutoSize = True
        Me.单选框1.BackColor = System.Drawing.Color.Transparent
        Me.单选框1.Checked = True
        Me.单选框1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.单选框1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.单选框1.Location = New System.Drawing.Point(31, 56)
        Me.单选框1.Name = "单选框1"
        Me.单选框1.Size = New System.Drawing.Size(74, 21)
        Me.单选框1.TabIndex = 208
        Me.单选框1.TabStop = True
        Me.单选框1.Text = "公历节日"
        Me.单选框1.UseVisualStyleBackColor = False
        '
        '取消按钮
        '
        Me.取消按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.取消按钮.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.取消按钮.ForeColor = System.Drawing.Color.Blue
        Me.取消按钮.Location = New System.Drawing.Point(273, 273)
        Me.取消按钮.Name = "取消按钮"
        Me.取消按钮.Size = New System.Drawing.Size(75, 26)
        Me.取消按钮.TabIndex = 235
        Me.取消按钮.Text = "取 消"
        Me.取消按钮.UseVisualStyleBackColor = True
        '
        '确定按钮
        '
        Me.确定按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.确定按钮.ForeColor = System.Drawing.Color.Blue
        Me.确定按钮.Location = New System.Drawing.Point(108, 273)
        Me.确定按钮.Name = "确定按钮"
        Me.确定按钮.Size = New System.Drawing.Size(75, 26)
        Me.确定按钮.TabIndex = 234
        Me.确定按钮.Text = "确 定"
        Me.确定按钮.UseVisualStyleBackColor = True
        '
        '标签2
        '
        Me.标签2.AutoSize = True
        Me.标签2.BackColor = System.Drawing.Color.Transparent
        Me.标签2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签2.Location = New System.Drawing.Point(46, 191)
        Me.标签2.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.标签2.Name = "标签2"
        Me.标签2.Size = New System.Drawing.Size(56, 17)
        Me.标签2.TabIndex = 236
        Me.标签2.Text = "节日名称"
        '
        '标签4
        '
        Me.标签4.AutoSize = True
        Me.标签4.BackColor = System.Drawing.Color.Transparent
        Me.标签4.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签4.Location = New System.Drawing.Point(173, 225)
        Me.标签4.Name = "标签4"
        Me.标签4.Size = New System.Drawing.Size(20, 17)
        Me.标签4.TabIndex = 239
        Me.标签4.Text = "年"
        '
        '分割线1
        '
        Me.分割线1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.分割线1.Enabled = False
        Me.分割线1.Location = New System.Drawing.Point(15, 172)
        Me.分割线1.Name = "分割线1"
        Me.分割线1.Size = New System.Drawing.Size(356, 1)
        Me.分割线1.TabIndex = 240
        '
        '文本框1
        '
        Me.文本框1.BackColor = System.Drawing.Color.White
        Me.文本框1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.文本框1.Location = New System.Drawing.Point(108, 188)
        Me.文本框1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.文本框1.Name = "文本框1"
        Me.文本框1.Size = New System.Drawing.Size(240, 23)
        Me.文本框1.TabIndex = 207
        Me.文本框1.TextBox.BackColor = System.Drawing.Color.White
        Me.文本框1.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.文本框1.TextBox.Location = New System.Drawing.Point(3, 3)
        Me.文本框1.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.文本框1.TextBox.Name = "TB"
        Me.文本框1.TextBox.Size = New System.Drawing.Size(234, 16)
        Me.文本框1.TextBox.TabIndex = 0
        Me.文本框1.TextHeader = ""
        Me.文本框1.允许输入类型 = Clock.文本框.类型.全部
        Me.文本框1.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.文本框1.是否只读 = False
        Me.文本框1.是否显示多行 = False
        Me.文本框1.是否显示水印 = True
        Me.文本框1.最大长度 = 32
        Me.文本框1.有光标边框颜色 = System.Drawing.Color.Blue
        Me.文本框1.有焦点边框颜色 = System.Drawing.Color.Green
        Me.文本框1.水印文本 = "例：张三的生日"
        Me.文本框1.焦点提示 = "请输入32个字以内的节日名称"
        '
        '添加节日窗口
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(386, 308)
        Me.Controls.Add(Me.起始年份框)
        Me.Controls.Add(Me.分割线1)
        Me.Controls.Add(Me.标签4)
        Me.Controls.Add(Me.标签3)
        Me.Controls.Add(Me.标签2)
        Me.Controls.Add(Me.取消按钮)
        Me.Controls.Add(Me.确定按钮)
        Me.Controls.Add(Me.框架4)
        Me.Controls.Add(Me.框架3)
        Me.Controls.Add(Me.框架2)
        Me.Controls.Add(Me.单选框2)
        Me.Controls.Add(Me.单选框3)
        Me.Controls.Add(Me.单选框1)
        Me.Controls.Add(Me.文本框1)
        Me.Controls.Add(Me.框架1)
        Me.Controls.Add(Me.关闭按钮1)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "添加节日窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TopMost = True
        CType(Me.起始年份框, System.ComponentModel.ISupportInitialize).EndInit()
        Me.框架4.ResumeLayout(False)
        Me.框架3.ResumeLayout(False)
        Me.框架2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents 工具提示控件 As System.Windows.Forms.ToolTip
    Friend WithEvents 关闭按钮1 As Clock.关闭按钮
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents 框架1 As Label
    Friend WithEvents 下拉框5 As ComboBox
    Friend WithEvents 框架4 As Panel
    Friend WithEvents 下拉框4 As ComboBox
    Friend WithEvents 下拉框3 As ComboBox
    Friend WithEvents 框架3 As Panel
    Friend WithEvents 下拉框2 As ComboBox
    Friend WithEvents 下拉框1 As ComboBox
    Friend WithEvents 框架2 As Panel
    Friend WithEvents 单选框2 As RadioButton
    Friend WithEvents 单选框3 As RadioButton
    Friend WithEvents 单选框1 As RadioButton
    Friend WithEvents 文本框1 As Clock.文本框
    Friend WithEvents 取消按钮 As Button
    Friend WithEvents 确定按钮 As Button
    Friend WithEvents 标签2 As Label
    Friend WithEvents 标签3 As Label
    Friend WithEvents 标签4 As Label
    Friend WithEvents 起始年份框 As NumericUpDown
    Friend WithEvents 分割线1 As Label
    Friend WithEvents 下拉框7 As ComboBox
    Friend WithEvents 下拉框6 As ComboBox
End Class
