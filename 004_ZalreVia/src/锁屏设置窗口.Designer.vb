<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 锁屏设置窗口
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
        Me.浏览路径控件 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.工具提示控件 = New System.Windows.Forms.ToolTip(Me.components)
        Me.单选框3 = New System.Windows.Forms.RadioButton()
        Me.数量框 = New System.Windows.Forms.NumericUpDown()
        Me.半径框 = New System.Windows.Forms.NumericUpDown()
        Me.标签14 = New System.Windows.Forms.Label()
        Me.取消按钮 = New System.Windows.Forms.Button()
        Me.确定按钮 = New System.Windows.Forms.Button()
        Me.框架 = New System.Windows.Forms.Label()
        Me.分割线1 = New System.Windows.Forms.Label()
        Me.单选框2 = New System.Windows.Forms.RadioButton()
        Me.单选框1 = New System.Windows.Forms.RadioButton()
        Me.复选框1 = New System.Windows.Forms.CheckBox()
        Me.标签12 = New System.Windows.Forms.Label()
        Me.标签13 = New System.Windows.Forms.Label()
        Me.密码文本框 = New Clock.密码框()
        Me.提示文本框 = New Clock.文本框()
        Me.图片路径文本框 = New Clock.文本框()
        Me.关闭按钮1 = New Clock.关闭按钮()
        CType(Me.数量框, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.半径框, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        '工具提示控件
        '
        Me.工具提示控件.AutomaticDelay = 50
        Me.工具提示控件.AutoPopDelay = 8000
        Me.工具提示控件.InitialDelay = 500
        Me.工具提示控件.ReshowDelay = 500
        Me.工具提示控件.ShowAlways = True
        '
        '单选框3
        '
        Me.单选框3.AutoSize = True
        Me.单选框3.BackColor = System.Drawing.Color.Transparent
        Me.单选框3.Checked = True
        Me.单选框3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.单选框3.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.单选框3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.单选框3.Location = New System.Drawing.Point(46, 189)
        Me.单选框3.Name = "单选框3"
        Me.单选框3.Size = New System.Drawing.Size(50, 21)
        Me.单选框3.TabIndex = 253
        Me.单选框3.TabStop = True
        Me.单选框3.Text = "全部"
        Me.工具提示控件.SetToolTip(Me.单选框3, "宠物鱼 + 肥皂泡泡")
        Me.单选框3.UseVisualStyleBackColor = False
        '
        '数量框
        '
        Me.数量框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.数量框.Location = New System.Drawing.Point(260, 189)
        Me.数量框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.数量框.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.数量框.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.数量框.Name = "数量框"
        Me.数量框.Size = New System.Drawing.Size(35, 23)
        Me.数量框.TabIndex = 255
        Me.数量框.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.工具提示控件.SetToolTip(Me.数量框, "泡泡的数量")
        Me.数量框.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        '半径框
        '
        Me.半径框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.半径框.Location = New System.Drawing.Point(260, 162)
        Me.半径框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.半径框.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.半径框.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.半径框.Name = "半径框"
        Me.半径框.Size = New System.Drawing.Size(35, 23)
        Me.半径框.TabIndex = 254
        Me.半径框.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.工具提示控件.SetToolTip(Me.半径框, "最大泡泡的半径")
        Me.半径框.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        '标签14
        '
        Me.标签14.AutoSize = True
        Me.标签14.BackColor = System.Drawing.Color.Transparent
        Me.标签14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.标签14.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签14.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签14.Location = New System.Drawing.Point(27, 120)
        Me.标签14.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.标签14.Name = "标签14"
        Me.标签14.Size = New System.Drawing.Size(56, 17)
        Me.标签14.TabIndex = 246
        Me.标签14.Text = "锁屏图片"
        Me.工具提示控件.SetToolTip(Me.标签14, "更换锁屏时的背景图片")
        '
        '取消按钮
        '
        Me.取消按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.取消按钮.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.取消按钮.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.取消按钮.ForeColor = System.Drawing.Color.Blue
        Me.取消按钮.Location = New System.Drawing.Point(232, 230)
        Me.取消按钮.Name = "取消按钮"
        Me.取消按钮.Size = New System.Drawing.Size(63, 25)
        Me.取消按钮.TabIndex = 233
        Me.取消按钮.Text = "取 消"
        Me.取消按钮.UseVisualStyleBackColor = True
        '
        '确定按钮
        '
        Me.确定按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.确定按钮.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.确定按钮.ForeColor = System.Drawing.Color.Blue
        Me.确定按钮.Location = New System.Drawing.Point(89, 230)
        Me.确定按钮.Name = "确定按钮"
        Me.确定按钮.Size = New System.Drawing.Size(63, 25)
        Me.确定按钮.TabIndex = 0
        Me.确定按钮.Text = "确 定"
        Me.确定按钮.UseVisualStyleBackColor = True
        '
        '框架
        '
        Me.框架.BackColor = System.Drawing.Color.Transparent
        Me.框架.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.框架.Enabled = False
        Me.框架.Location = New System.Drawing.Point(15, 35)
        Me.框架.Name = "框架"
        Me.框架.Size = New System.Drawing.Size(295, 184)
        Me.框架.TabIndex = 241
        '
        '分割线1
        '
        Me.分割线1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.分割线1.Enabled = False
        Me.分割线1.Location = New System.Drawing.Point(15, 155)
        Me.分割线1.Name = "分割线1"
        Me.分割线1.Size = New System.Drawing.Size(295, 1)
        Me.分割线1.TabIndex = 251
        '
        '单选框2
        '
        Me.单选框2.AutoSize = True
        Me.单选框2.BackColor = System.Drawing.Color.Transparent
        Me.单选框2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.单选框2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.单选框2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.单选框2.Location = New System.Drawing.Point(183, 189)
        Me.单选框2.Name = "单选框2"
        Me.单选框2.Size = New System.Drawing.Size(74, 21)
        Me.单选框2.TabIndex = 250
        Me.单选框2.Text = "肥皂泡泡"
        Me.单选框2.UseVisualStyleBackColor = False
        '
        '单选框1
        '
        Me.单选框1.AutoSize = True
        Me.单选框1.BackColor = System.Drawing.Color.Transparent
        Me.单选框1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.单选框1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.单选框1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.单选框1.Location = New System.Drawing.Point(114, 189)
        Me.单选框1.Name = "单选框1"
        Me.单选框1.Size = New System.Drawing.Size(62, 21)
        Me.单选框1.TabIndex = 249
        Me.单选框1.Text = "宠物鱼"
        Me.单选框1.UseVisualStyleBackColor = False
        '
        '复选框1
        '
        Me.复选框1.AutoSize = True
        Me.复选框1.BackColor = System.Drawing.Color.Transparent
        Me.复选框1.Checked = True
        Me.复选框1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.复选框1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.复选框1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框1.Location = New System.Drawing.Point(30, 164)
        Me.复选框1.Name = "复选框1"
        Me.复选框1.Size = New System.Drawing.Size(99, 21)
        Me.复选框1.TabIndex = 248
        Me.复选框1.Text = "开启锁屏特效"
        Me.复选框1.UseVisualStyleBackColor = False
        '
        '标签12
        '
        Me.标签12.AutoSize = True
        Me.标签12.BackColor = System.Drawing.Color.Transparent
        Me.标签12.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签12.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签12.Location = New System.Drawing.Point(27, 52)
        Me.标签12.Name = "标签12"
        Me.标签12.Size = New System.Drawing.Size(56, 17)
        Me.标签12.TabIndex = 242
        Me.标签12.Text = "锁屏提示"
        '
        '标签13
        '
        Me.标签13.AutoSize = True
        Me.标签13.BackColor = System.Drawing.Color.Transparent
        Me.标签13.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签13.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签13.Location = New System.Drawing.Point(27, 86)
        Me.标签13.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.标签13.Name = "标签13"
        Me.标签13.Size = New System.Drawing.Size(56, 17)
        Me.标签13.TabIndex = 243
        Me.标签13.Text = "锁屏密码"
        '
        '密码文本框
        '
        Me.密码文本框.BackColor = System.Drawing.Color.White
        Me.密码文本框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.密码文本框.Location = New System.Drawing.Point(85, 83)
        Me.密码文本框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.密码文本框.Name = "密码文本框"
        Me.密码文本框.Size = New System.Drawing.Size(210, 23)
        Me.密码文本框.TabIndex = 245
        Me.密码文本框.TextBox.BackColor = System.Drawing.Color.White
        Me.密码文本框.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.密码文本框.TextBox.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.密码文本框.TextBox.Location = New System.Drawing.Point(0, 2)
        Me.密码文本框.TextBox.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.密码文本框.TextBox.MaxLength = 18
        Me.密码文本框.TextBox.Name = "TB"
        Me.密码文本框.TextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.密码文本框.TextBox.ShortcutsEnabled = False
        Me.密码文本框.TextBox.Size = New System.Drawing.Size(184, 16)
        Me.密码文本框.TextBox.TabIndex = 4
        Me.密码文本框.TextBoxWidth = 100
        Me.密码文本框.TextHeader = ""
        Me.密码文本框.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.密码文本框.是否显示水印 = True
        Me.密码文本框.最大长度 = 16
        Me.密码文本框.有光标边框颜色 = System.Drawing.Color.Blue
        Me.密码文本框.有焦点边框颜色 = System.Drawing.Color.Green
        Me.密码文本框.水印文本 = "请输入锁屏密码"
        Me.密码文本框.父控件上边距 = "-7"
        Me.密码文本框.父控件左边距 = "2"
        '
        '提示文本框
        '
        Me.提示文本框.BackColor = System.Drawing.Color.White
        Me.提示文本框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.提示文本框.Location = New System.Drawing.Point(85, 49)
        Me.提示文本框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.提示文本框.Name = "提示文本框"
        Me.提示文本框.Size = New System.Drawing.Size(210, 23)
        Me.提示文本框.TabIndex = 244
        Me.提示文本框.TextBox.BackColor = System.Drawing.Color.White
        Me.提示文本框.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.提示文本框.TextBox.Location = New System.Drawing.Point(3, 3)
        Me.提示文本框.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.提示文本框.TextBox.Name = "TB"
        Me.提示文本框.TextBox.Size = New System.Drawing.Size(204, 16)
        Me.提示文本框.TextBox.TabIndex = 0
        Me.提示文本框.TextHeader = ""
        Me.提示文本框.允许输入类型 = Clock.文本框.类型.默认
        Me.提示文本框.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.提示文本框.是否只读 = False
        Me.提示文本框.是否显示多行 = False
        Me.提示文本框.是否显示水印 = True
        Me.提示文本框.最大长度 = 32
        Me.提示文本框.有光标边框颜色 = System.Drawing.Color.Blue
        Me.提示文本框.有焦点边框颜色 = System.Drawing.Color.Green
        Me.提示文本框.水印文本 = "例：本机正在使用，请不要乱动！"
        Me.提示文本框.焦点提示 = "请输入32个字以内的简洁语句"
        '
        '图片路径文本框
        '
        Me.图片路径文本框.BackColor = System.Drawing.Color.White
        Me.图片路径文本框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.图片路径文本框.Location = New System.Drawing.Point(85, 117)
        Me.图片路径文本框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.图片路径文本框.Name = "图片路径文本框"
        Me.图片路径文本框.Size = New System.Drawing.Size(210, 23)
        Me.图片路径文本框.TabIndex = 247
        Me.图片路径文本框.TextBox.BackColor = System.Drawing.Color.White
        Me.图片路径文本框.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.图片路径文本框.TextBox.Location = New System.Drawing.Point(3, 3)
        Me.图片路径文本框.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.图片路径文本框.TextBox.Name = "TB"
        Me.图片路径文本框.TextBox.Size = New System.Drawing.Size(204, 16)
        Me.图片路径文本框.TextBox.TabIndex = 0
        Me.图片路径文本框.TextHeader = ""
        Me.图片路径文本框.允许输入类型 = Clock.文本框.类型.默认
        Me.图片路径文本框.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.图片路径文本框.是否只读 = False
        Me.图片路径文本框.是否显示多行 = False
        Me.图片路径文本框.是否显示水印 = True
        Me.图片路径文本框.最大长度 = 32767
        Me.图片路径文本框.有光标边框颜色 = System.Drawing.Color.Blue
        Me.图片路径文本框.有焦点边框颜色 = System.Drawing.Color.Green
        Me.图片路径文本框.水印文本 = "屏幕锁定时的背景图片路径"
        Me.图片路径文本框.焦点提示 = Nothing
        '
        '关闭按钮1
        '
        Me.关闭按钮1.BackColor = System.Drawing.Color.Transparent
        Me.关闭按钮1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.关闭按钮1.Location = New System.Drawing.Point(290, -1)
        Me.关闭按钮1.Margin = New System.Windows.Forms.Padding(0)
        Me.关闭按钮1.Name = "关闭按钮1"
        Me.关闭按钮1.Size = New System.Drawing.Size(35, 30)
        Me.关闭按钮1.TabIndex = 24
        '
        '锁屏设置窗口
        '
        Me.AcceptButton = Me.确定按钮
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.取消按钮
        Me.ClientSize = New System.Drawing.Size(325, 265)
        Me.Controls.Add(Me.数量框)
        Me.Controls.Add(Me.半径框)
        Me.Controls.Add(Me.单选框3)
        Me.Controls.Add(Me.分割线1)
        Me.Controls.Add(Me.单选框2)
        Me.Controls.Add(Me.单选框1)
        Me.Controls.Add(Me.复选框1)
        Me.Controls.Add(Me.标签12)
        Me.Controls.Add(Me.密码文本框)
        Me.Controls.Add(Me.标签14)
        Me.Controls.Add(Me.提示文本框)
        Me.Controls.Add(Me.标签13)
        Me.Controls.Add(Me.图片路径文本框)
        Me.Controls.Add(Me.框架)
        Me.Controls.Add(Me.取消按钮)
        Me.Controls.Add(Me.确定按钮)
        Me.Controls.Add(Me.关闭按钮1)
        Me.Name = "锁屏设置窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TopMost = True
        CType(Me.数量框, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.半径框, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents 浏览路径控件 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents 关闭按钮1 As Clock.关闭按钮
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Private WithEvents 工具提示控件 As System.Windows.Forms.ToolTip
    Friend WithEvents 取消按钮 As System.Windows.Forms.Button
    Friend WithEvents 确定按钮 As System.Windows.Forms.Button
    Friend WithEvents 框架 As System.Windows.Forms.Label
    Friend WithEvents 分割线1 As System.Windows.Forms.Label
    Friend WithEvents 单选框2 As System.Windows.Forms.RadioButton
    Friend WithEvents 单选框1 As System.Windows.Forms.RadioButton
    Friend WithEvents 复选框1 As System.Windows.Forms.CheckBox
    Friend WithEvents 标签12 As System.Windows.Forms.Label
    Friend WithEvents 密码文本框 As Clock.密码框
    Friend WithEvents 标签14 As System.Windows.Forms.Label
    Friend WithEvents 提示文本框 As Clock.文本框
    Friend WithEvents 标签13 As System.Windows.Forms.Label
    Friend WithEvents 图片路径文本框 As Clock.文本框
    Friend WithEvents 单选框3 As System.Windows.Forms.RadioButton
    Friend WithEvents 数量框 As System.Windows.Forms.NumericUpDown
    Friend WithEvents 半径框 As System.Windows.Forms.NumericUpDown
End Class
