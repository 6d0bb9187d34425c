<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 校时窗口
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
        Me.框架 = New System.Windows.Forms.Label()
        Me.关闭按钮1 = New Clock.关闭按钮()
        Me.时区标签 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.时区框 = New System.Windows.Forms.ComboBox()
        Me.服务器框 = New System.Windows.Forms.ComboBox()
        Me.文本框1 = New Clock.文本框()
        Me.文本框2 = New Clock.文本框()
        Me.校时按钮 = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.工具提示控件 = New System.Windows.Forms.ToolTip(Me.components)
        Me.手工校时按钮 = New System.Windows.Forms.Button()
        Me.分割线 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.月份框 = New System.Windows.Forms.ComboBox()
        Me.号数框 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.年份框 = New System.Windows.Forms.ComboBox()
        Me.时数框 = New System.Windows.Forms.ComboBox()
        Me.分数框 = New System.Windows.Forms.ComboBox()
        Me.秒数框 = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        '框架
        '
        Me.框架.BackColor = System.Drawing.Color.Transparent
        Me.框架.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.框架.Enabled = False
        Me.框架.Location = New System.Drawing.Point(15, 35)
        Me.框架.Name = "框架"
        Me.框架.Size = New System.Drawing.Size(342, 283)
        Me.框架.TabIndex = 0
        '
        '关闭按钮1
        '
        Me.关闭按钮1.BackColor = System.Drawing.Color.Transparent
        Me.关闭按钮1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.关闭按钮1.Location = New System.Drawing.Point(337, -1)
        Me.关闭按钮1.Margin = New System.Windows.Forms.Padding(0)
        Me.关闭按钮1.Name = "关闭按钮1"
        Me.关闭按钮1.Size = New System.Drawing.Size(35, 30)
        Me.关闭按钮1.TabIndex = 1
        '
        '时区标签
        '
        Me.时区标签.AutoSize = True
        Me.时区标签.BackColor = System.Drawing.Color.Transparent
        Me.时区标签.Cursor = System.Windows.Forms.Cursors.Hand
        Me.时区标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.时区标签.Location = New System.Drawing.Point(27, 42)
        Me.时区标签.Name = "时区标签"
        Me.时区标签.Size = New System.Drawing.Size(92, 17)
        Me.时区标签.TabIndex = 2
        Me.时区标签.Text = "本机所在时区："
        Me.工具提示控件.SetToolTip(Me.时区标签, "单击此处程序将自动获取本机所在的时区")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Location = New System.Drawing.Point(39, 111)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "授时服务器："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label3.Location = New System.Drawing.Point(39, 149)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "服务器时间："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label4.Location = New System.Drawing.Point(51, 186)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 17)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "本机时间："
        '
        '时区框
        '
        Me.时区框.Cursor = System.Windows.Forms.Cursors.Default
        Me.时区框.DropDownHeight = 341
        Me.时区框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.时区框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.时区框.ForeColor = System.Drawing.SystemColors.WindowText
        Me.时区框.FormattingEnabled = True
        Me.时区框.IntegralHeight = False
        Me.时区框.Location = New System.Drawing.Point(27, 63)
        Me.时区框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.时区框.Name = "时区框"
        Me.时区框.Size = New System.Drawing.Size(319, 25)
        Me.时区框.TabIndex = 14
        '
        '服务器框
        '
        Me.服务器框.Cursor = System.Windows.Forms.Cursors.Default
        Me.服务器框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.服务器框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.服务器框.ForeColor = System.Drawing.SystemColors.WindowText
        Me.服务器框.FormattingEnabled = True
        Me.服务器框.Items.AddRange(New Object() {"服务器一", "服务器二", "服务器三", "服务器四", "服务器五"})
        Me.服务器框.Location = New System.Drawing.Point(125, 106)
        Me.服务器框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.服务器框.Name = "服务器框"
        Me.服务器框.Size = New System.Drawing.Size(84, 25)
        Me.服务器框.TabIndex = 15
        '
        '文本框1
        '
        Me.文本框1.BackColor = System.Drawing.Color.White
        Me.文本框1.Enabled = False
        Me.文本框1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.文本框1.ForeColor = System.Drawing.Color.Blue
        Me.文本框1.Location = New System.Drawing.Point(125, 146)
        Me.文本框1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.文本框1.Name = "文本框1"
        Me.文本框1.Size = New System.Drawing.Size(221, 23)
        Me.文本框1.TabIndex = 16
        Me.文本框1.Text = "请先点击按钮来获得服务器时间"
        Me.文本框1.TextBox.BackColor = System.Drawing.Color.White
        Me.文本框1.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.文本框1.TextBox.Location = New System.Drawing.Point(3, 3)
        Me.文本框1.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.文本框1.TextBox.Name = "TB"
        Me.文本框1.TextBox.ReadOnly = True
        Me.文本框1.TextBox.Size = New System.Drawing.Size(215, 16)
        Me.文本框1.TextBox.TabIndex = 0
        Me.文本框1.TextBox.Text = "请先点击按钮来获得服务器时间"
        Me.文本框1.TextHeader = ""
        Me.文本框1.允许输入类型 = Clock.文本框.类型.普通文本
        Me.文本框1.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.文本框1.是否只读 = True
        Me.文本框1.是否显示多行 = False
        Me.文本框1.是否显示水印 = True
        Me.文本框1.最大长度 = 32767
        Me.文本框1.有光标边框颜色 = System.Drawing.Color.Blue
        Me.文本框1.有焦点边框颜色 = System.Drawing.Color.Blue
        Me.文本框1.水印文本 = ""
        Me.文本框1.焦点提示 = Nothing
        '
        '文本框2
        '
        Me.文本框2.BackColor = System.Drawing.Color.White
        Me.文本框2.Enabled = False
        Me.文本框2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.文本框2.ForeColor = System.Drawing.Color.Blue
        Me.文本框2.Location = New System.Drawing.Point(125, 183)
        Me.文本框2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.文本框2.Name = "文本框2"
        Me.文本框2.Size = New System.Drawing.Size(221, 23)
        Me.文本框2.TabIndex = 17
        Me.文本框2.TextBox.BackColor = System.Drawing.Color.White
        Me.文本框2.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.文本框2.TextBox.Location = New System.Drawing.Point(3, 3)
        Me.文本框2.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.文本框2.TextBox.Name = "TB"
        Me.文本框2.TextBox.ReadOnly = True
        Me.文本框2.TextBox.Size = New System.Drawing.Size(215, 16)
        Me.文本框2.TextBox.TabIndex = 0
        Me.文本框2.TextHeader = ""
        Me.文本框2.允许输入类型 = Clock.文本框.类型.普通文本
        Me.文本框2.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.文本框2.是否只读 = True
        Me.文本框2.是否显示多行 = False
        Me.文本框2.是否显示水印 = False
        Me.文本框2.最大长度 = 32767
        Me.文本框2.有光标边框颜色 = System.Drawing.Color.Blue
        Me.文本框2.有焦点边框颜色 = System.Drawing.Color.Blue
        Me.文本框2.水印文本 = ""
        Me.文本框2.焦点提示 = Nothing
        '
        '校时按钮
        '
        Me.校时按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.校时按钮.ForeColor = System.Drawing.Color.Blue
        Me.校时按钮.Location = New System.Drawing.Point(229, 105)
        Me.校时按钮.Name = "校时按钮"
        Me.校时按钮.Size = New System.Drawing.Size(117, 28)
        Me.校时按钮.TabIndex = 18
        Me.校时按钮.Text = "获取服务器时间"
        Me.校时按钮.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        '工具提示控件
        '
        Me.工具提示控件.AutomaticDelay = 50
        Me.工具提示控件.AutoPopDelay = 10000
        Me.工具提示控件.InitialDelay = 500
        Me.工具提示控件.IsBalloon = True
        Me.工具提示控件.ReshowDelay = 500
        Me.工具提示控件.ShowAlways = True
        '
        '手工校时按钮
        '
        Me.手工校时按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.手工校时按钮.ForeColor = System.Drawing.Color.Blue
        Me.手工校时按钮.Location = New System.Drawing.Point(43, 273)
        Me.手工校时按钮.Name = "手工校时按钮"
        Me.手工校时按钮.Size = New System.Drawing.Size(75, 28)
        Me.手工校时按钮.TabIndex = 76
        Me.手工校时按钮.Text = "手工校时"
        Me.工具提示控件.SetToolTip(Me.手工校时按钮, "校正本机为指定的时间")
        Me.手工校时按钮.UseVisualStyleBackColor = True
        '
        '分割线
        '
        Me.分割线.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.分割线.Enabled = False
        Me.分割线.Location = New System.Drawing.Point(15, 223)
        Me.分割线.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.分割线.Name = "分割线"
        Me.分割线.Size = New System.Drawing.Size(342, 1)
        Me.分割线.TabIndex = 68
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label5.Location = New System.Drawing.Point(51, 240)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(280, 17)
        Me.Label5.TabIndex = 70
        Me.Label5.Text = "指定时间：                  年             月             日"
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
        Me.月份框.Location = New System.Drawing.Point(207, 236)
        Me.月份框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.月份框.Name = "月份框"
        Me.月份框.Size = New System.Drawing.Size(40, 25)
        Me.月份框.TabIndex = 71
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
        Me.号数框.Location = New System.Drawing.Point(271, 236)
        Me.号数框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.号数框.Name = "号数框"
        Me.号数框.Size = New System.Drawing.Size(40, 25)
        Me.号数框.TabIndex = 72
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label6.Location = New System.Drawing.Point(183, 279)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(148, 17)
        Me.Label6.TabIndex = 77
        Me.Label6.Text = "时             分             秒"
        '
        '年份框
        '
        Me.年份框.Cursor = System.Windows.Forms.Cursors.Default
        Me.年份框.DropDownHeight = 205
        Me.年份框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.年份框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.年份框.ForeColor = System.Drawing.SystemColors.WindowText
        Me.年份框.FormattingEnabled = True
        Me.年份框.IntegralHeight = False
        Me.年份框.Location = New System.Drawing.Point(125, 236)
        Me.年份框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.年份框.Name = "年份框"
        Me.年份框.Size = New System.Drawing.Size(58, 25)
        Me.年份框.TabIndex = 78
        '
        '时数框
        '
        Me.时数框.Cursor = System.Windows.Forms.Cursors.Default
        Me.时数框.DropDownHeight = 205
        Me.时数框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.时数框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.时数框.ForeColor = System.Drawing.SystemColors.WindowText
        Me.时数框.FormattingEnabled = True
        Me.时数框.IntegralHeight = False
        Me.时数框.Items.AddRange(New Object() {"00"})
        Me.时数框.Location = New System.Drawing.Point(143, 275)
        Me.时数框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.时数框.Name = "时数框"
        Me.时数框.Size = New System.Drawing.Size(40, 25)
        Me.时数框.TabIndex = 79
        '
        '分数框
        '
        Me.分数框.Cursor = System.Windows.Forms.Cursors.Default
        Me.分数框.DropDownHeight = 205
        Me.分数框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.分数框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.分数框.ForeColor = System.Drawing.SystemColors.WindowText
        Me.分数框.FormattingEnabled = True
        Me.分数框.IntegralHeight = False
        Me.分数框.Items.AddRange(New Object() {"00"})
        Me.分数框.Location = New System.Drawing.Point(207, 275)
        Me.分数框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.分数框.Name = "分数框"
        Me.分数框.Size = New System.Drawing.Size(40, 25)
        Me.分数框.TabIndex = 80
        '
        '秒数框
        '
        Me.秒数框.Cursor = System.Windows.Forms.Cursors.Default
        Me.秒数框.DropDownHeight = 205
        Me.秒数框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.秒数框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.秒数框.ForeColor = System.Drawing.SystemColors.WindowText
        Me.秒数框.FormattingEnabled = True
        Me.秒数框.IntegralHeight = False
        Me.秒数框.Items.AddRange(New Object() {"00"})
        Me.秒数框.Location = New System.Drawing.Point(271, 275)
        Me.秒数框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.秒数框.Name = "秒数框"
        Me.秒数框.Size = New System.Drawing.Size(40, 25)
        Me.秒数框.TabIndex = 81
        '
        '校时窗口
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(372, 330)
        Me.Controls.Add(Me.秒数框)
        Me.Controls.Add(Me.分数框)
        Me.Controls.Add(Me.时数框)
        Me.Controls.Add(Me.年份框)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.手工校时按钮)
        Me.Controls.Add(Me.号数框)
        Me.Controls.Add(Me.月份框)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.分割线)
        Me.Controls.Add(Me.校时按钮)
        Me.Controls.Add(Me.文本框2)
        Me.Controls.Add(Me.文本框1)
        Me.Controls.Add(Me.服务器框)
        Me.Controls.Add(Me.时区框)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.时区标签)
        Me.Controls.Add(Me.关闭按钮1)
        Me.Controls.Add(Me.框架)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "校时窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents 框架 As System.Windows.Forms.Label
    Friend WithEvents 关闭按钮1 As Clock.关闭按钮
    Friend WithEvents 时区标签 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents 时区框 As System.Windows.Forms.ComboBox
    Friend WithEvents 服务器框 As System.Windows.Forms.ComboBox
    Friend WithEvents 文本框1 As Clock.文本框
    Friend WithEvents 文本框2 As Clock.文本框
    Friend WithEvents 校时按钮 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Private WithEvents 工具提示控件 As System.Windows.Forms.ToolTip
    Friend WithEvents 分割线 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents 月份框 As System.Windows.Forms.ComboBox
    Friend WithEvents 号数框 As System.Windows.Forms.ComboBox
    Friend WithEvents 手工校时按钮 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents 年份框 As System.Windows.Forms.ComboBox
    Friend WithEvents 时数框 As System.Windows.Forms.ComboBox
    Friend WithEvents 分数框 As System.Windows.Forms.ComboBox
    Friend WithEvents 秒数框 As System.Windows.Forms.ComboBox
End Class
