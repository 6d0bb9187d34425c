<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 提醒设置窗口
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
        Me.工具提示控件 = New System.Windows.Forms.ToolTip(Me.components)
        Me.复选框3 = New System.Windows.Forms.CheckBox()
        Me.标签6 = New System.Windows.Forms.Label()
        Me.提示文本框 = New Clock.文本框()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.框架 = New System.Windows.Forms.Label()
        Me.铃声框 = New System.Windows.Forms.ComboBox()
        Me.复选框4 = New System.Windows.Forms.CheckBox()
        Me.复选框2 = New System.Windows.Forms.CheckBox()
        Me.复选框1 = New System.Windows.Forms.CheckBox()
        Me.标签1 = New System.Windows.Forms.Label()
        Me.关闭按钮1 = New Clock.关闭按钮()
        Me.路径文本框 = New Clock.文本框()
        Me.标签2 = New System.Windows.Forms.Label()
        Me.标签3 = New System.Windows.Forms.Label()
        Me.分割线1 = New System.Windows.Forms.Label()
        Me.分割线2 = New System.Windows.Forms.Label()
        Me.取消按钮 = New System.Windows.Forms.Button()
        Me.确定按钮 = New System.Windows.Forms.Button()
        Me.数字框1 = New System.Windows.Forms.NumericUpDown()
        Me.数字框2 = New System.Windows.Forms.NumericUpDown()
        Me.标签4 = New System.Windows.Forms.Label()
        Me.数字框3 = New System.Windows.Forms.NumericUpDown()
        Me.标签5 = New System.Windows.Forms.Label()
        CType(Me.数字框1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.数字框2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.数字框3, System.ComponentModel.ISupportInitialize).BeginInit()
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
        '复选框3
        '
        Me.复选框3.AutoSize = True
        Me.复选框3.BackColor = System.Drawing.Color.Transparent
        Me.复选框3.Checked = True
        Me.复选框3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.复选框3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框3.Location = New System.Drawing.Point(31, 214)
        Me.复选框3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.复选框3.Name = "复选框3"
        Me.复选框3.Size = New System.Drawing.Size(99, 21)
        Me.复选框3.TabIndex = 151
        Me.复选框3.Text = "时钟震动提醒"
        Me.工具提示控件.SetToolTip(Me.复选框3, "时钟震动是无限时的" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "当鼠标单击时钟或时钟图标才停止")
        Me.复选框3.UseVisualStyleBackColor = False
        '
        '标签6
        '
        Me.标签6.BackColor = System.Drawing.Color.Transparent
        Me.标签6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.标签6.Image = My.Resources.Resource1.小喇叭
        Me.标签6.Location = New System.Drawing.Point(295, 48)
        Me.标签6.Name = "标签6"
        Me.标签6.Size = New System.Drawing.Size(28, 24)
        Me.标签6.TabIndex = 240
        Me.工具提示控件.SetToolTip(Me.标签6, "试听一下")
        '
        '提示文本框
        '
        Me.提示文本框.BackColor = System.Drawing.Color.White
        Me.提示文本框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.提示文本框.Location = New System.Drawing.Point(88, 167)
        Me.提示文本框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.提示文本框.Name = "提示文本框"
        Me.提示文本框.Size = New System.Drawing.Size(247, 23)
        Me.提示文本框.TabIndex = 183
        Me.提示文本框.TextBox.BackColor = System.Drawing.Color.White
        Me.提示文本框.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.提示文本框.TextBox.Location = New System.Drawing.Point(3, 3)
        Me.提示文本框.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.提示文本框.TextBox.Name = "TB"
        Me.提示文本框.TextBox.Size = New System.Drawing.Size(241, 16)
        Me.提示文本框.TextBox.TabIndex = 0
        Me.提示文本框.TextHeader = ""
        Me.提示文本框.允许输入类型 = Clock.文本框.类型.汉字_英文_数字
        Me.提示文本框.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.提示文本框.是否只读 = False
        Me.提示文本框.是否显示多行 = False
        Me.提示文本框.是否显示水印 = True
        Me.提示文本框.最大长度 = 32
        Me.提示文本框.有光标边框颜色 = System.Drawing.Color.Blue
        Me.提示文本框.有焦点边框颜色 = System.Drawing.Color.Green
        Me.提示文本框.水印文本 = "例：设定的时间到啦！"
        Me.提示文本框.焦点提示 = "请输入32个字以内的简洁语句"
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
        Me.框架.Size = New System.Drawing.Size(333, 239)
        Me.框架.TabIndex = 93
        '
        '铃声框
        '
        Me.铃声框.Cursor = System.Windows.Forms.Cursors.Default
        Me.铃声框.DropDownHeight = 104
        Me.铃声框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.铃声框.ForeColor = System.Drawing.SystemColors.WindowText
        Me.铃声框.FormattingEnabled = True
        Me.铃声框.IntegralHeight = False
        Me.铃声框.Items.AddRange(New Object() {"闹铃", "大钟", "鸡啼", "布谷鸟", "嘀嘀嘀", "自定义"})
        Me.铃声框.Location = New System.Drawing.Point(88, 48)
        Me.铃声框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.铃声框.Name = "铃声框"
        Me.铃声框.Size = New System.Drawing.Size(90, 25)
        Me.铃声框.TabIndex = 161
        '
        '复选框4
        '
        Me.复选框4.AutoSize = True
        Me.复选框4.BackColor = System.Drawing.Color.Transparent
        Me.复选框4.Checked = True
        Me.复选框4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.复选框4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框4.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框4.Location = New System.Drawing.Point(31, 241)
        Me.复选框4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.复选框4.Name = "复选框4"
        Me.复选框4.Size = New System.Drawing.Size(123, 21)
        Me.复选框4.TabIndex = 150
        Me.复选框4.Text = "提示当天日程备忘"
        Me.复选框4.UseVisualStyleBackColor = False
        '
        '复选框2
        '
        Me.复选框2.AutoSize = True
        Me.复选框2.BackColor = System.Drawing.Color.Transparent
        Me.复选框2.Checked = True
        Me.复选框2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.复选框2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框2.Location = New System.Drawing.Point(31, 135)
        Me.复选框2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.复选框2.Name = "复选框2"
        Me.复选框2.Size = New System.Drawing.Size(99, 21)
        Me.复选框2.TabIndex = 149
        Me.复选框2.Text = "显示提醒窗口"
        Me.复选框2.UseVisualStyleBackColor = False
        '
        '复选框1
        '
        Me.复选框1.AutoSize = True
        Me.复选框1.BackColor = System.Drawing.Color.Transparent
        Me.复选框1.Checked = True
        Me.复选框1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.复选框1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框1.Location = New System.Drawing.Point(31, 51)
        Me.复选框1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.复选框1.Name = "复选框1"
        Me.复选框1.Size = New System.Drawing.Size(51, 21)
        Me.复选框1.TabIndex = 148
        Me.复选框1.Text = "播放"
        Me.复选框1.UseVisualStyleBackColor = False
        '
        '标签1
        '
        Me.标签1.AutoSize = True
        Me.标签1.BackColor = System.Drawing.Color.Transparent
        Me.标签1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签1.Location = New System.Drawing.Point(182, 52)
        Me.标签1.Name = "标签1"
        Me.标签1.Size = New System.Drawing.Size(96, 17)
        Me.标签1.TabIndex = 178
        Me.标签1.Text = "声                次"
        '
        '关闭按钮1
        '
        Me.关闭按钮1.BackColor = System.Drawing.Color.Transparent
        Me.关闭按钮1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.关闭按钮1.Location = New System.Drawing.Point(328, -1)
        Me.关闭按钮1.Margin = New System.Windows.Forms.Padding(0)
        Me.关闭按钮1.Name = "关闭按钮1"
        Me.关闭按钮1.Size = New System.Drawing.Size(35, 30)
        Me.关闭按钮1.TabIndex = 9
        '
        '路径文本框
        '
        Me.路径文本框.BackColor = System.Drawing.Color.White
        Me.路径文本框.Enabled = False
        Me.路径文本框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.路径文本框.Location = New System.Drawing.Point(88, 82)
        Me.路径文本框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.路径文本框.Name = "路径文本框"
        Me.路径文本框.Size = New System.Drawing.Size(247, 23)
        Me.路径文本框.TabIndex = 180
        Me.路径文本框.TextBox.BackColor = System.Drawing.Color.White
        Me.路径文本框.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.路径文本框.TextBox.Location = New System.Drawing.Point(3, 3)
        Me.路径文本框.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.路径文本框.TextBox.Name = "TB"
        Me.路径文本框.TextBox.Size = New System.Drawing.Size(241, 16)
        Me.路径文本框.TextBox.TabIndex = 0
        Me.路径文本框.TextHeader = ""
        Me.路径文本框.允许输入类型 = Clock.文本框.类型.汉字_英文_数字
        Me.路径文本框.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.路径文本框.是否只读 = False
        Me.路径文本框.是否显示多行 = False
        Me.路径文本框.是否显示水印 = True
        Me.路径文本框.最大长度 = 32767
        Me.路径文本框.有光标边框颜色 = System.Drawing.Color.Blue
        Me.路径文本框.有焦点边框颜色 = System.Drawing.Color.Green
        Me.路径文本框.水印文本 = "自定义的音频文件"
        Me.路径文本框.焦点提示 = Nothing
        '
        '标签2
        '
        Me.标签2.AutoSize = True
        Me.标签2.BackColor = System.Drawing.Color.Transparent
        Me.标签2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签2.Location = New System.Drawing.Point(47, 85)
        Me.标签2.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.标签2.Name = "标签2"
        Me.标签2.Size = New System.Drawing.Size(32, 17)
        Me.标签2.TabIndex = 179
        Me.标签2.Text = "文件"
        '
        '标签3
        '
        Me.标签3.AutoSize = True
        Me.标签3.BackColor = System.Drawing.Color.Transparent
        Me.标签3.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签3.Location = New System.Drawing.Point(47, 170)
        Me.标签3.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.标签3.Name = "标签3"
        Me.标签3.Size = New System.Drawing.Size(32, 17)
        Me.标签3.TabIndex = 182
        Me.标签3.Text = "短语"
        '
        '分割线1
        '
        Me.分割线1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.分割线1.Enabled = False
        Me.分割线1.Location = New System.Drawing.Point(15, 118)
        Me.分割线1.Name = "分割线1"
        Me.分割线1.Size = New System.Drawing.Size(333, 1)
        Me.分割线1.TabIndex = 184
        '
        '分割线2
        '
        Me.分割线2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.分割线2.Enabled = False
        Me.分割线2.Location = New System.Drawing.Point(15, 203)
        Me.分割线2.Name = "分割线2"
        Me.分割线2.Size = New System.Drawing.Size(333, 1)
        Me.分割线2.TabIndex = 185
        '
        '取消按钮
        '
        Me.取消按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.取消按钮.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.取消按钮.ForeColor = System.Drawing.Color.Blue
        Me.取消按钮.Location = New System.Drawing.Point(260, 284)
        Me.取消按钮.Name = "取消按钮"
        Me.取消按钮.Size = New System.Drawing.Size(75, 26)
        Me.取消按钮.TabIndex = 233
        Me.取消按钮.Text = "取 消"
        Me.取消按钮.UseVisualStyleBackColor = True
        '
        '确定按钮
        '
        Me.确定按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.确定按钮.ForeColor = System.Drawing.Color.Blue
        Me.确定按钮.Location = New System.Drawing.Point(88, 285)
        Me.确定按钮.Name = "确定按钮"
        Me.确定按钮.Size = New System.Drawing.Size(75, 26)
        Me.确定按钮.TabIndex = 232
        Me.确定按钮.Text = "确 定"
        Me.确定按钮.UseVisualStyleBackColor = True
        '
        '数字框1
        '
        Me.数字框1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.数字框1.Location = New System.Drawing.Point(204, 49)
        Me.数字框1.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.数字框1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.数字框1.Name = "数字框1"
        Me.数字框1.Size = New System.Drawing.Size(50, 23)
        Me.数字框1.TabIndex = 234
        Me.数字框1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.数字框1.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        '数字框2
        '
        Me.数字框2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.数字框2.Location = New System.Drawing.Point(128, 134)
        Me.数字框2.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.数字框2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.数字框2.Name = "数字框2"
        Me.数字框2.Size = New System.Drawing.Size(50, 23)
        Me.数字框2.TabIndex = 237
        Me.数字框2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.数字框2.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        '标签4
        '
        Me.标签4.AutoSize = True
        Me.标签4.BackColor = System.Drawing.Color.Transparent
        Me.标签4.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签4.Location = New System.Drawing.Point(182, 137)
        Me.标签4.Name = "标签4"
        Me.标签4.Size = New System.Drawing.Size(20, 17)
        Me.标签4.TabIndex = 236
        Me.标签4.Text = "秒"
        '
        '数字框3
        '
        Me.数字框3.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.数字框3.Location = New System.Drawing.Point(153, 240)
        Me.数字框3.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.数字框3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.数字框3.Name = "数字框3"
        Me.数字框3.Size = New System.Drawing.Size(50, 23)
        Me.数字框3.TabIndex = 239
        Me.数字框3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.数字框3.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        '标签5
        '
        Me.标签5.AutoSize = True
        Me.标签5.BackColor = System.Drawing.Color.Transparent
        Me.标签5.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签5.Location = New System.Drawing.Point(207, 243)
        Me.标签5.Name = "标签5"
        Me.标签5.Size = New System.Drawing.Size(20, 17)
        Me.标签5.TabIndex = 238
        Me.标签5.Text = "秒"
        '
        '提醒设置窗口
        '
        Me.AcceptButton = Me.确定按钮
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.取消按钮
        Me.ClientSize = New System.Drawing.Size(363, 320)
        Me.Controls.Add(Me.标签6)
        Me.Controls.Add(Me.数字框3)
        Me.Controls.Add(Me.标签5)
        Me.Controls.Add(Me.数字框2)
        Me.Controls.Add(Me.标签4)
        Me.Controls.Add(Me.数字框1)
        Me.Controls.Add(Me.取消按钮)
        Me.Controls.Add(Me.确定按钮)
        Me.Controls.Add(Me.分割线2)
        Me.Controls.Add(Me.分割线1)
        Me.Controls.Add(Me.提示文本框)
        Me.Controls.Add(Me.标签3)
        Me.Controls.Add(Me.路径文本框)
        Me.Controls.Add(Me.标签2)
        Me.Controls.Add(Me.标签1)
        Me.Controls.Add(Me.铃声框)
        Me.Controls.Add(Me.复选框3)
        Me.Controls.Add(Me.复选框4)
        Me.Controls.Add(Me.复选框2)
        Me.Controls.Add(Me.复选框1)
        Me.Controls.Add(Me.框架)
        Me.Controls.Add(Me.关闭按钮1)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "提醒设置窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "自定义声音文件的路径"
        Me.TopMost = True
        CType(Me.数字框1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.数字框2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.数字框3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents 工具提示控件 As System.Windows.Forms.ToolTip
    Friend WithEvents 关闭按钮1 As Clock.关闭按钮
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents 框架 As System.Windows.Forms.Label
    Friend WithEvents 铃声框 As System.Windows.Forms.ComboBox
    Friend WithEvents 复选框3 As System.Windows.Forms.CheckBox
    Friend WithEvents 复选框4 As System.Windows.Forms.CheckBox
    Friend WithEvents 复选框2 As System.Windows.Forms.CheckBox
    Friend WithEvents 复选框1 As System.Windows.Forms.CheckBox
    Friend WithEvents 标签1 As System.Windows.Forms.Label
    Friend WithEvents 路径文本框 As Clock.文本框
    Friend WithEvents 标签2 As System.Windows.Forms.Label
    Friend WithEvents 提示文本框 As Clock.文本框
    Friend WithEvents 标签3 As System.Windows.Forms.Label
    Friend WithEvents 分割线1 As System.Windows.Forms.Label
    Friend WithEvents 分割线2 As System.Windows.Forms.Label
    Friend WithEvents 取消按钮 As System.Windows.Forms.Button
    Friend WithEvents 确定按钮 As System.Windows.Forms.Button
    Friend WithEvents 数字框1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents 数字框2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents 标签4 As System.Windows.Forms.Label
    Friend WithEvents 数字框3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents 标签5 As System.Windows.Forms.Label
    Friend WithEvents 标签6 As System.Windows.Forms.Label

End Class
