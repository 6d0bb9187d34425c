<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 万年历设置窗口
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
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.分割线1 = New System.Windows.Forms.Label()
        Me.复选框6 = New System.Windows.Forms.CheckBox()
        Me.复选框5 = New System.Windows.Forms.CheckBox()
        Me.复选框4 = New System.Windows.Forms.CheckBox()
        Me.复选框3 = New System.Windows.Forms.CheckBox()
        Me.复选框2 = New System.Windows.Forms.CheckBox()
        Me.复选框1 = New System.Windows.Forms.CheckBox()
        Me.标签3 = New System.Windows.Forms.Label()
        Me.标签2 = New System.Windows.Forms.Label()
        Me.标签1 = New System.Windows.Forms.Label()
        Me.颜色框0 = New Clock.颜色框()
        Me.颜色框1 = New Clock.颜色框()
        Me.颜色框2 = New Clock.颜色框()
        Me.关闭按钮1 = New Clock.关闭按钮()
        Me.颜色框3 = New Clock.颜色框()
        Me.标签4 = New System.Windows.Forms.Label()
        Me.框架1 = New System.Windows.Forms.Label()
        Me.删除按钮 = New System.Windows.Forms.Button()
        Me.添加按钮 = New System.Windows.Forms.Button()
        Me.颜色框4 = New Clock.颜色框()
        Me.标签5 = New System.Windows.Forms.Label()
        Me.节日列表框 = New System.Windows.Forms.ListBox()
        Me.颜色框5 = New Clock.颜色框()
        Me.标签6 = New System.Windows.Forms.Label()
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
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FilterIndex = 3
        '
        '分割线1
        '
        Me.分割线1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.分割线1.Enabled = False
        Me.分割线1.Location = New System.Drawing.Point(15, 225)
        Me.分割线1.Name = "分割线1"
        Me.分割线1.Size = New System.Drawing.Size(411, 1)
        Me.分割线1.TabIndex = 172
        '
        '复选框6
        '
        Me.复选框6.AutoSize = True
        Me.复选框6.BackColor = System.Drawing.Color.Transparent
        Me.复选框6.Checked = True
        Me.复选框6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.复选框6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框6.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框6.Location = New System.Drawing.Point(34, 191)
        Me.复选框6.Name = "复选框6"
        Me.复选框6.Size = New System.Drawing.Size(219, 21)
        Me.复选框6.TabIndex = 165
        Me.复选框6.Text = "鼠标移动到某日之上时显示日期提示"
        Me.复选框6.UseVisualStyleBackColor = False
        '
        '复选框5
        '
        Me.复选框5.AutoSize = True
        Me.复选框5.BackColor = System.Drawing.Color.Transparent
        Me.复选框5.Checked = True
        Me.复选框5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.复选框5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框5.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框5.Location = New System.Drawing.Point(34, 162)
        Me.复选框5.Name = "复选框5"
        Me.复选框5.Size = New System.Drawing.Size(99, 21)
        Me.复选框5.TabIndex = 164
        Me.复选框5.Text = "显示背景年月"
        Me.复选框5.UseVisualStyleBackColor = False
        '
        '复选框4
        '
        Me.复选框4.AutoSize = True
        Me.复选框4.BackColor = System.Drawing.Color.Transparent
        Me.复选框4.Checked = True
        Me.复选框4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.复选框4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框4.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框4.Location = New System.Drawing.Point(34, 104)
        Me.复选框4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.复选框4.Name = "复选框4"
        Me.复选框4.Size = New System.Drawing.Size(75, 21)
        Me.复选框4.TabIndex = 151
        Me.复选框4.Text = "显示节日"
        Me.复选框4.UseVisualStyleBackColor = False
        '
        '复选框3
        '
        Me.复选框3.AutoSize = True
        Me.复选框3.BackColor = System.Drawing.Color.Transparent
        Me.复选框3.Checked = True
        Me.复选框3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.复选框3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框3.Location = New System.Drawing.Point(34, 133)
        Me.复选框3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.复选框3.Name = "复选框3"
        Me.复选框3.Size = New System.Drawing.Size(75, 21)
        Me.复选框3.TabIndex = 150
        Me.复选框3.Text = "显示节气"
        Me.复选框3.UseVisualStyleBackColor = False
        '
        '复选框2
        '
        Me.复选框2.AutoSize = True
        Me.复选框2.BackColor = System.Drawing.Color.Transparent
        Me.复选框2.Checked = True
        Me.复选框2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.复选框2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.复选框2.Location = New System.Drawing.Point(34, 75)
        Me.复选框2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.复选框2.Name = "复选框2"
        Me.复选框2.Size = New System.Drawing.Size(75, 21)
        Me.复选框2.TabIndex = 149
        Me.复选框2.Text = "显示农历"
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
        Me.复选框1.Location = New System.Drawing.Point(34, 46)
        Me.复选框1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.复选框1.Name = "复选框1"
        Me.复选框1.Size = New System.Drawing.Size(111, 21)
        Me.复选框1.TabIndex = 148
        Me.复选框1.Text = "显示右侧信息栏"
        Me.复选框1.UseVisualStyleBackColor = False
        '
        '标签3
        '
        Me.标签3.AutoSize = True
        Me.标签3.BackColor = System.Drawing.Color.Transparent
        Me.标签3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签3.Location = New System.Drawing.Point(309, 104)
        Me.标签3.Name = "标签3"
        Me.标签3.Size = New System.Drawing.Size(56, 17)
        Me.标签3.TabIndex = 179
        Me.标签3.Text = "节日颜色"
        '
        '标签2
        '
        Me.标签2.AutoSize = True
        Me.标签2.BackColor = System.Drawing.Color.Transparent
        Me.标签2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签2.Location = New System.Drawing.Point(308, 75)
        Me.标签2.Name = "标签2"
        Me.标签2.Size = New System.Drawing.Size(56, 17)
        Me.标签2.TabIndex = 180
        Me.标签2.Text = "农历颜色"
        '
        '标签1
        '
        Me.标签1.AutoSize = True
        Me.标签1.BackColor = System.Drawing.Color.Transparent
        Me.标签1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签1.Location = New System.Drawing.Point(309, 46)
        Me.标签1.Name = "标签1"
        Me.标签1.Size = New System.Drawing.Size(56, 17)
        Me.标签1.TabIndex = 181
        Me.标签1.Text = "阳历颜色"
        '
        '颜色框0
        '
        Me.颜色框0.BackColor = System.Drawing.SystemColors.Control
        Me.颜色框0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.颜色框0.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.颜色框0.Location = New System.Drawing.Point(367, 45)
        Me.颜色框0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.颜色框0.Name = "颜色框0"
        Me.颜色框0.Size = New System.Drawing.Size(40, 19)
        Me.颜色框0.TabIndex = 184
        Me.颜色框0.颜色 = System.Drawing.Color.White
        '
        '颜色框1
        '
        Me.颜色框1.BackColor = System.Drawing.SystemColors.Control
        Me.颜色框1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.颜色框1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.颜色框1.Location = New System.Drawing.Point(367, 74)
        Me.颜色框1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.颜色框1.Name = "颜色框1"
        Me.颜色框1.Size = New System.Drawing.Size(40, 19)
        Me.颜色框1.TabIndex = 183
        Me.颜色框1.颜色 = System.Drawing.Color.White
        '
        '颜色框2
        '
        Me.颜色框2.BackColor = System.Drawing.SystemColors.Control
        Me.颜色框2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.颜色框2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.颜色框2.Location = New System.Drawing.Point(367, 103)
        Me.颜色框2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.颜色框2.Name = "颜色框2"
        Me.颜色框2.Size = New System.Drawing.Size(40, 19)
        Me.颜色框2.TabIndex = 182
        Me.颜色框2.颜色 = System.Drawing.Color.White
        '
        '关闭按钮1
        '
        Me.关闭按钮1.BackColor = System.Drawing.Color.Transparent
        Me.关闭按钮1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.关闭按钮1.Location = New System.Drawing.Point(406, -1)
        Me.关闭按钮1.Margin = New System.Windows.Forms.Padding(0)
        Me.关闭按钮1.Name = "关闭按钮1"
        Me.关闭按钮1.Size = New System.Drawing.Size(35, 30)
        Me.关闭按钮1.TabIndex = 9
        '
        '颜色框3
        '
        Me.颜色框3.BackColor = System.Drawing.SystemColors.Control
        Me.颜色框3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.颜色框3.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.颜色框3.Location = New System.Drawing.Point(367, 132)
        Me.颜色框3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.颜色框3.Name = "颜色框3"
        Me.颜色框3.Size = New System.Drawing.Size(40, 19)
        Me.颜色框3.TabIndex = 186
        Me.颜色框3.颜色 = System.Drawing.Color.White
        '
        '标签4
        '
        Me.标签4.AutoSize = True
        Me.标签4.BackColor = System.Drawing.Color.Transparent
        Me.标签4.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签4.Location = New System.Drawing.Point(309, 133)
        Me.标签4.Name = "标签4"
        Me.标签4.Size = New System.Drawing.Size(56, 17)
        Me.标签4.TabIndex = 185
        Me.标签4.Text = "节气颜色"
        '
        '框架1
        '
        Me.框架1.BackColor = System.Drawing.Color.Transparent
        Me.框架1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.框架1.Enabled = False
        Me.框架1.Location = New System.Drawing.Point(15, 35)
        Me.框架1.Name = "框架1"
        Me.框架1.Size = New System.Drawing.Size(411, 386)
        Me.框架1.TabIndex = 93
        '
        '删除按钮
        '
        Me.删除按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.删除按钮.ForeColor = System.Drawing.Color.Blue
        Me.删除按钮.Location = New System.Drawing.Point(339, 383)
        Me.删除按钮.Name = "删除按钮"
        Me.删除按钮.Size = New System.Drawing.Size(68, 26)
        Me.删除按钮.TabIndex = 208
        Me.删除按钮.Text = "删除节日"
        Me.删除按钮.UseVisualStyleBackColor = True
        '
        '添加按钮
        '
        Me.添加按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.添加按钮.ForeColor = System.Drawing.Color.Blue
        Me.添加按钮.Location = New System.Drawing.Point(222, 383)
        Me.添加按钮.Name = "添加按钮"
        Me.添加按钮.Size = New System.Drawing.Size(69, 26)
        Me.添加按钮.TabIndex = 207
        Me.添加按钮.Text = "添加节日"
        Me.添加按钮.UseVisualStyleBackColor = True
        '
        '颜色框4
        '
        Me.颜色框4.BackColor = System.Drawing.SystemColors.Control
        Me.颜色框4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.颜色框4.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.颜色框4.Location = New System.Drawing.Point(367, 161)
        Me.颜色框4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.颜色框4.Name = "颜色框4"
        Me.颜色框4.Size = New System.Drawing.Size(40, 19)
        Me.颜色框4.TabIndex = 210
        Me.颜色框4.颜色 = System.Drawing.Color.White
        '
        '标签5
        '
        Me.标签5.AutoSize = True
        Me.标签5.BackColor = System.Drawing.Color.Transparent
        Me.标签5.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签5.Location = New System.Drawing.Point(309, 162)
        Me.标签5.Name = "标签5"
        Me.标签5.Size = New System.Drawing.Size(56, 17)
        Me.标签5.TabIndex = 209
        Me.标签5.Text = "背景颜色"
        '
        '节日列表框
        '
        Me.节日列表框.FormattingEnabled = True
        Me.节日列表框.HorizontalScrollbar = True
        Me.节日列表框.ItemHeight = 17
        Me.节日列表框.Location = New System.Drawing.Point(34, 235)
        Me.节日列表框.Name = "节日列表框"
        Me.节日列表框.Size = New System.Drawing.Size(373, 140)
        Me.节日列表框.TabIndex = 211
        '
        '颜色框5
        '
        Me.颜色框5.BackColor = System.Drawing.SystemColors.Control
        Me.颜色框5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.颜色框5.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.颜色框5.Location = New System.Drawing.Point(367, 190)
        Me.颜色框5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.颜色框5.Name = "颜色框5"
        Me.颜色框5.Size = New System.Drawing.Size(40, 19)
        Me.颜色框5.TabIndex = 213
        Me.颜色框5.颜色 = System.Drawing.Color.White
        '
        '标签6
        '
        Me.标签6.AutoSize = True
        Me.标签6.BackColor = System.Drawing.Color.Transparent
        Me.标签6.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签6.Location = New System.Drawing.Point(309, 191)
        Me.标签6.Name = "标签6"
        Me.标签6.Size = New System.Drawing.Size(56, 17)
        Me.标签6.TabIndex = 212
        Me.标签6.Text = "周末颜色"
        '
        '万年历设置窗口
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(441, 435)
        Me.Controls.Add(Me.颜色框5)
        Me.Controls.Add(Me.标签6)
        Me.Controls.Add(Me.节日列表框)
        Me.Controls.Add(Me.颜色框4)
        Me.Controls.Add(Me.标签5)
        Me.Controls.Add(Me.删除按钮)
        Me.Controls.Add(Me.添加按钮)
        Me.Controls.Add(Me.颜色框3)
        Me.Controls.Add(Me.标签4)
        Me.Controls.Add(Me.颜色框0)
        Me.Controls.Add(Me.颜色框1)
        Me.Controls.Add(Me.颜色框2)
        Me.Controls.Add(Me.标签1)
        Me.Controls.Add(Me.标签2)
        Me.Controls.Add(Me.标签3)
        Me.Controls.Add(Me.分割线1)
        Me.Controls.Add(Me.复选框6)
        Me.Controls.Add(Me.复选框5)
        Me.Controls.Add(Me.复选框4)
        Me.Controls.Add(Me.复选框3)
        Me.Controls.Add(Me.复选框2)
        Me.Controls.Add(Me.复选框1)
        Me.Controls.Add(Me.框架1)
        Me.Controls.Add(Me.关闭按钮1)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "万年历设置窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents 工具提示控件 As System.Windows.Forms.ToolTip
    Friend WithEvents 关闭按钮1 As Clock.关闭按钮
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents 分割线1 As System.Windows.Forms.Label
    Friend WithEvents 复选框6 As System.Windows.Forms.CheckBox
    Friend WithEvents 复选框5 As System.Windows.Forms.CheckBox
    Friend WithEvents 复选框4 As System.Windows.Forms.CheckBox
    Friend WithEvents 复选框3 As System.Windows.Forms.CheckBox
    Friend WithEvents 复选框2 As System.Windows.Forms.CheckBox
    Friend WithEvents 复选框1 As System.Windows.Forms.CheckBox
    Friend WithEvents 标签3 As System.Windows.Forms.Label
    Friend WithEvents 标签2 As System.Windows.Forms.Label
    Friend WithEvents 标签1 As System.Windows.Forms.Label
    Friend WithEvents 颜色框2 As Clock.颜色框
    Friend WithEvents 颜色框1 As Clock.颜色框
    Friend WithEvents 颜色框0 As Clock.颜色框
    Friend WithEvents 颜色框3 As Clock.颜色框
    Friend WithEvents 标签4 As System.Windows.Forms.Label
    Friend WithEvents 框架1 As System.Windows.Forms.Label
    Friend WithEvents 删除按钮 As System.Windows.Forms.Button
    Friend WithEvents 添加按钮 As System.Windows.Forms.Button
    Friend WithEvents 颜色框4 As Clock.颜色框
    Friend WithEvents 标签5 As System.Windows.Forms.Label
    Friend WithEvents 节日列表框 As System.Windows.Forms.ListBox
    Friend WithEvents 颜色框5 As Clock.颜色框
    Friend WithEvents 标签6 As System.Windows.Forms.Label
End Class
