<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class 截图设置窗口
    Inherits SkinForm.CCWin.MainForm
#Region " Windows 窗体设计器生成的代码 "

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    '窗体重写 dispose 以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.工具提示控件 = New System.Windows.Forms.ToolTip(Me.components)
        Me.清晰度框 = New System.Windows.Forms.NumericUpDown()
        Me.标签2 = New System.Windows.Forms.Label()
        Me.单选框3 = New System.Windows.Forms.RadioButton()
        Me.鼠标实时位置标签 = New System.Windows.Forms.Label()
        Me.H文本框 = New System.Windows.Forms.NumericUpDown()
        Me.W文本框 = New System.Windows.Forms.NumericUpDown()
        Me.Y文本框 = New System.Windows.Forms.NumericUpDown()
        Me.X文本框 = New System.Windows.Forms.NumericUpDown()
        Me.标签3 = New System.Windows.Forms.Label()
        Me.框架2 = New System.Windows.Forms.Panel()
        Me.右Y标签 = New System.Windows.Forms.Label()
        Me.右X标签 = New System.Windows.Forms.Label()
        Me.左Y标签 = New System.Windows.Forms.Label()
        Me.左X标签 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.框架1 = New System.Windows.Forms.Label()
        Me.关闭按钮1 = New Clock.关闭按钮()
        Me.单选框2 = New System.Windows.Forms.RadioButton()
        Me.单选框1 = New System.Windows.Forms.RadioButton()
        Me.取消按钮 = New System.Windows.Forms.Button()
        Me.确定按钮 = New System.Windows.Forms.Button()
        Me.标签4 = New System.Windows.Forms.Label()
        Me.分割线1 = New System.Windows.Forms.Label()
        Me.文本框1 = New Clock.文本框()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.浏览路径控件 = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.清晰度框, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.H文本框, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.W文本框, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y文本框, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X文本框, System.ComponentModel.ISupportInitialize).BeginInit()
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
        '清晰度框
        '
        Me.清晰度框.Location = New System.Drawing.Point(131, 189)
        Me.清晰度框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.清晰度框.Name = "清晰度框"
        Me.清晰度框.Size = New System.Drawing.Size(52, 23)
        Me.清晰度框.TabIndex = 238
        Me.清晰度框.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.工具提示控件.SetToolTip(Me.清晰度框, "清晰度越高，图片文件越大")
        Me.清晰度框.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        '标签2
        '
        Me.标签2.AutoSize = True
        Me.标签2.BackColor = System.Drawing.Color.Transparent
        Me.标签2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.标签2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签2.Location = New System.Drawing.Point(46, 230)
        Me.标签2.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.标签2.Name = "标签2"
        Me.标签2.Size = New System.Drawing.Size(80, 17)
        Me.标签2.TabIndex = 236
        Me.标签2.Text = "图片保存目录"
        Me.工具提示控件.SetToolTip(Me.标签2, "更改目录")
        '
        '单选框3
        '
        Me.单选框3.AutoSize = True
        Me.单选框3.BackColor = System.Drawing.Color.Transparent
        Me.单选框3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.单选框3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.单选框3.Location = New System.Drawing.Point(31, 132)
        Me.单选框3.Name = "单选框3"
        Me.单选框3.Size = New System.Drawing.Size(122, 21)
        Me.单选框3.TabIndex = 209
        Me.单选框3.Text = "屏幕指定位置截图"
        Me.工具提示控件.SetToolTip(Me.单选框3, "点击我可使用鼠标在" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "屏幕画出一个截图区域")
        Me.单选框3.UseVisualStyleBackColor = False
        '
        '鼠标实时位置标签
        '
        Me.鼠标实时位置标签.AutoSize = True
        Me.鼠标实时位置标签.Font = New System.Drawing.Font("微软雅黑", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.鼠标实时位置标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.鼠标实时位置标签.Location = New System.Drawing.Point(8, 106)
        Me.鼠标实时位置标签.Name = "鼠标实时位置标签"
        Me.鼠标实时位置标签.Size = New System.Drawing.Size(26, 16)
        Me.鼠标实时位置标签.TabIndex = 18
        Me.鼠标实时位置标签.Text = "000"
        Me.工具提示控件.SetToolTip(Me.鼠标实时位置标签, "鼠标在屏幕上的实时坐标")
        '
        'H文本框
        '
        Me.H文本框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.H文本框.Location = New System.Drawing.Point(31, 77)
        Me.H文本框.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.H文本框.Name = "H文本框"
        Me.H文本框.Size = New System.Drawing.Size(52, 23)
        Me.H文本框.TabIndex = 22
        Me.H文本框.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.工具提示控件.SetToolTip(Me.H文本框, "图片的高度")
        '
        'W文本框
        '
        Me.W文本框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.W文本框.Location = New System.Drawing.Point(31, 54)
        Me.W文本框.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.W文本框.Name = "W文本框"
        Me.W文本框.Size = New System.Drawing.Size(52, 23)
        Me.W文本框.TabIndex = 21
        Me.W文本框.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.工具提示控件.SetToolTip(Me.W文本框, "图片的宽度")
        '
        'Y文本框
        '
        Me.Y文本框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Y文本框.Location = New System.Drawing.Point(31, 31)
        Me.Y文本框.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.Y文本框.Name = "Y文本框"
        Me.Y文本框.Size = New System.Drawing.Size(52, 23)
        Me.Y文本框.TabIndex = 20
        Me.Y文本框.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.工具提示控件.SetToolTip(Me.Y文本框, "从屏幕上边往下方向的垂直位置")
        '
        'X文本框
        '
        Me.X文本框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.X文本框.Location = New System.Drawing.Point(31, 8)
        Me.X文本框.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.X文本框.Name = "X文本框"
        Me.X文本框.Size = New System.Drawing.Size(52, 23)
        Me.X文本框.TabIndex = 19
        Me.X文本框.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.工具提示控件.SetToolTip(Me.X文本框, "从屏幕左边往右方向的水平位置")
        '
        '标签3
        '
        Me.标签3.AutoSize = True
        Me.标签3.BackColor = System.Drawing.Color.Transparent
        Me.标签3.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签3.Location = New System.Drawing.Point(46, 191)
        Me.标签3.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.标签3.Name = "标签3"
        Me.标签3.Size = New System.Drawing.Size(68, 17)
        Me.标签3.TabIndex = 237
        Me.标签3.Text = "图片清晰度"
        '
        '框架2
        '
        Me.框架2.BackColor = System.Drawing.Color.Transparent
        Me.框架2.Controls.Add(Me.鼠标实时位置标签)
        Me.框架2.Controls.Add(Me.H文本框)
        Me.框架2.Controls.Add(Me.W文本框)
        Me.框架2.Controls.Add(Me.Y文本框)
        Me.框架2.Controls.Add(Me.X文本框)
        Me.框架2.Controls.Add(Me.右Y标签)
        Me.框架2.Controls.Add(Me.右X标签)
        Me.框架2.Controls.Add(Me.左Y标签)
        Me.框架2.Controls.Add(Me.左X标签)
        Me.框架2.Location = New System.Drawing.Point(264, 40)
        Me.框架2.Name = "框架2"
        Me.框架2.Size = New System.Drawing.Size(94, 128)
        Me.框架2.TabIndex = 241
        Me.框架2.Visible = False
        '
        '右Y标签
        '
        Me.右Y标签.AutoSize = True
        Me.右Y标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.右Y标签.Location = New System.Drawing.Point(11, 80)
        Me.右Y标签.Name = "右Y标签"
        Me.右Y标签.Size = New System.Drawing.Size(17, 17)
        Me.右Y标签.TabIndex = 17
        Me.右Y标签.Text = "H"
        '
        '右X标签
        '
        Me.右X标签.AutoSize = True
        Me.右X标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.右X标签.Location = New System.Drawing.Point(10, 58)
        Me.右X标签.Name = "右X标签"
        Me.右X标签.Size = New System.Drawing.Size(20, 17)
        Me.右X标签.TabIndex = 16
        Me.右X标签.Text = "W"
        '
        '左Y标签
        '
        Me.左Y标签.AutoSize = True
        Me.左Y标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.左Y标签.Location = New System.Drawing.Point(11, 34)
        Me.左Y标签.Name = "左Y标签"
        Me.左Y标签.Size = New System.Drawing.Size(15, 17)
        Me.左Y标签.TabIndex = 15
        Me.左Y标签.Text = "Y"
        '
        '左X标签
        '
        Me.左X标签.AutoSize = True
        Me.左X标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.左X标签.Location = New System.Drawing.Point(11, 11)
        Me.左X标签.Name = "左X标签"
        Me.左X标签.Size = New System.Drawing.Size(16, 17)
        Me.左X标签.TabIndex = 14
        Me.左X标签.Text = "X"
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
        '单选框2
        '
        Me.单选框2.AutoSize = True
        Me.单选框2.BackColor = System.Drawing.Color.Transparent
        Me.单选框2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.单选框2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.单选框2.Location = New System.Drawing.Point(31, 94)
        Me.单选框2.Name = "单选框2"
        Me.单选框2.Size = New System.Drawing.Size(122, 21)
        Me.单选框2.TabIndex = 210
        Me.单选框2.Text = "前台活动窗口截图"
        Me.单选框2.UseVisualStyleBackColor = False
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
        Me.单选框1.Text = "全屏截图"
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
        Me.确定按钮.Location = New System.Drawing.Point(131, 273)
        Me.确定按钮.Name = "确定按钮"
        Me.确定按钮.Size = New System.Drawing.Size(75, 26)
        Me.确定按钮.TabIndex = 234
        Me.确定按钮.Text = "确 定"
        Me.确定按钮.UseVisualStyleBackColor = True
        '
        '标签4
        '
        Me.标签4.AutoSize = True
        Me.标签4.BackColor = System.Drawing.Color.Transparent
        Me.标签4.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签4.Location = New System.Drawing.Point(187, 192)
        Me.标签4.Name = "标签4"
        Me.标签4.Size = New System.Drawing.Size(19, 17)
        Me.标签4.TabIndex = 239
        Me.标签4.Text = "%"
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
        Me.文本框1.Location = New System.Drawing.Point(131, 227)
        Me.文本框1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.文本框1.Name = "文本框1"
        Me.文本框1.Size = New System.Drawing.Size(217, 23)
        Me.文本框1.TabIndex = 207
        Me.文本框1.TextBox.BackColor = System.Drawing.Color.White
        Me.文本框1.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.文本框1.TextBox.Location = New System.Drawing.Point(3, 3)
        Me.文本框1.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.文本框1.TextBox.Name = "TB"
        Me.文本框1.TextBox.Size = New System.Drawing.Size(211, 16)
        Me.文本框1.TextBox.TabIndex = 0
        Me.文本框1.TextHeader = ""
        Me.文本框1.允许输入类型 = Clock.文本框.类型.文本
        Me.文本框1.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.文本框1.是否只读 = False
        Me.文本框1.是否显示多行 = False
        Me.文本框1.是否显示水印 = False
        Me.文本框1.最大长度 = 30
        Me.文本框1.有光标边框颜色 = System.Drawing.Color.Blue
        Me.文本框1.有焦点边框颜色 = System.Drawing.Color.Green
        Me.文本框1.水印文本 = ""
        Me.文本框1.焦点提示 = ""
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        '截图设置窗口
        '
        Me.AcceptButton = Me.确定按钮
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.取消按钮
        Me.ClientSize = New System.Drawing.Size(386, 308)
        Me.Controls.Add(Me.框架2)
        Me.Controls.Add(Me.清晰度框)
        Me.Controls.Add(Me.分割线1)
        Me.Controls.Add(Me.标签4)
        Me.Controls.Add(Me.标签3)
        Me.Controls.Add(Me.标签2)
        Me.Controls.Add(Me.取消按钮)
        Me.Controls.Add(Me.确定按钮)
        Me.Controls.Add(Me.单选框2)
        Me.Controls.Add(Me.单选框3)
        Me.Controls.Add(Me.单选框1)
        Me.Controls.Add(Me.文本框1)
        Me.Controls.Add(Me.框架1)
        Me.Controls.Add(Me.关闭按钮1)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "截图设置窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TopMost = True
        CType(Me.清晰度框, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.H文本框, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.W文本框, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y文本框, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X文本框, System.ComponentModel.ISupportInitialize).EndInit()
        Me.框架2.ResumeLayout(False)
        Me.框架2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents 工具提示控件 As System.Windows.Forms.ToolTip
    Friend WithEvents 关闭按钮1 As Clock.关闭按钮
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents 框架1 As System.Windows.Forms.Label
    Friend WithEvents 单选框2 As System.Windows.Forms.RadioButton
    Friend WithEvents 单选框3 As System.Windows.Forms.RadioButton
    Friend WithEvents 单选框1 As System.Windows.Forms.RadioButton
    Friend WithEvents 文本框1 As Clock.文本框
    Friend WithEvents 取消按钮 As System.Windows.Forms.Button
    Friend WithEvents 确定按钮 As System.Windows.Forms.Button
    Friend WithEvents 标签2 As System.Windows.Forms.Label
    Friend WithEvents 标签3 As System.Windows.Forms.Label
    Friend WithEvents 标签4 As System.Windows.Forms.Label
    Friend WithEvents 清晰度框 As System.Windows.Forms.NumericUpDown
    Friend WithEvents 分割线1 As System.Windows.Forms.Label
    Friend WithEvents 框架2 As System.Windows.Forms.Panel
    Friend WithEvents 鼠标实时位置标签 As System.Windows.Forms.Label
    Friend WithEvents H文本框 As System.Windows.Forms.NumericUpDown
    Friend WithEvents W文本框 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Y文本框 As System.Windows.Forms.NumericUpDown
    Friend WithEvents X文本框 As System.Windows.Forms.NumericUpDown
    Friend WithEvents 右Y标签 As System.Windows.Forms.Label
    Friend WithEvents 右X标签 As System.Windows.Forms.Label
    Friend WithEvents 左Y标签 As System.Windows.Forms.Label
    Friend WithEvents 左X标签 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents 浏览路径控件 As System.Windows.Forms.FolderBrowserDialog
#End Region
End Class
