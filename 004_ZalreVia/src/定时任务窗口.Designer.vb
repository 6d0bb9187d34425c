<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 定时任务窗口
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
        Me.添加任务按钮 = New System.Windows.Forms.Button()
        Me.删除任务按钮 = New System.Windows.Forms.Button()
        Me.任务表格框 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.标签1 = New System.Windows.Forms.Label()
        Me.复选框1 = New System.Windows.Forms.CheckBox()
        Me.关闭按钮1 = New Clock.关闭按钮()
        Me.定时列表框 = New System.Windows.Forms.ListBox()
        Me.工具提示控件 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.清空任务按钮 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        '添加任务按钮
        '
        Me.添加任务按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.添加任务按钮.ForeColor = System.Drawing.Color.Blue
        Me.添加任务按钮.Location = New System.Drawing.Point(219, 268)
        Me.添加任务按钮.Margin = New System.Windows.Forms.Padding(3, 3, 12, 3)
        Me.添加任务按钮.Name = "添加任务按钮"
        Me.添加任务按钮.Size = New System.Drawing.Size(52, 26)
        Me.添加任务按钮.TabIndex = 1
        Me.添加任务按钮.Text = "添 加"
        Me.添加任务按钮.UseVisualStyleBackColor = True
        '
        '删除任务按钮
        '
        Me.删除任务按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.删除任务按钮.ForeColor = System.Drawing.Color.Blue
        Me.删除任务按钮.Location = New System.Drawing.Point(295, 268)
        Me.删除任务按钮.Margin = New System.Windows.Forms.Padding(12, 3, 12, 3)
        Me.删除任务按钮.Name = "删除任务按钮"
        Me.删除任务按钮.Size = New System.Drawing.Size(52, 26)
        Me.删除任务按钮.TabIndex = 2
        Me.删除任务按钮.Text = "删 除"
        Me.删除任务按钮.UseVisualStyleBackColor = True
        '
        '任务表格框
        '
        Me.任务表格框.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.任务表格框.Cursor = System.Windows.Forms.Cursors.Default
        Me.任务表格框.ForeColor = System.Drawing.Color.Blue
        Me.任务表格框.GridLines = True
        Me.任务表格框.Location = New System.Drawing.Point(15, 38)
        Me.任务表格框.MultiSelect = False
        Me.任务表格框.Name = "任务表格框"
        Me.任务表格框.Size = New System.Drawing.Size(408, 218)
        Me.任务表格框.TabIndex = 0
        Me.任务表格框.UseCompatibleStateImageBehavior = False
        Me.任务表格框.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "执行任务"
        Me.ColumnHeader1.Width = 205
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "项目备注"
        Me.ColumnHeader2.Width = 213
        '
        '标签1
        '
        Me.标签1.AutoSize = True
        Me.标签1.BackColor = System.Drawing.Color.Transparent
        Me.标签1.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签1.Location = New System.Drawing.Point(160, 10)
        Me.标签1.Name = "标签1"
        Me.标签1.Size = New System.Drawing.Size(121, 20)
        Me.标签1.TabIndex = 3
        Me.标签1.Text = "定时任务项目列表"
        '
        '复选框1
        '
        Me.复选框1.AutoSize = True
        Me.复选框1.BackColor = System.Drawing.Color.Transparent
        Me.复选框1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.复选框1.Location = New System.Drawing.Point(16, 271)
        Me.复选框1.Name = "复选框1"
        Me.复选框1.Size = New System.Drawing.Size(159, 21)
        Me.复选框1.TabIndex = 4
        Me.复选框1.Text = "开启整点和半点语音报时"
        Me.ToolTip1.SetToolTip(Me.复选框1, "可在界面设置窗口中指定报时语言类型")
        Me.复选框1.UseVisualStyleBackColor = False
        '
        '关闭按钮1
        '
        Me.关闭按钮1.BackColor = System.Drawing.Color.Transparent
        Me.关闭按钮1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.关闭按钮1.Location = New System.Drawing.Point(403, -1)
        Me.关闭按钮1.Margin = New System.Windows.Forms.Padding(0)
        Me.关闭按钮1.Name = "关闭按钮1"
        Me.关闭按钮1.Size = New System.Drawing.Size(35, 30)
        Me.关闭按钮1.TabIndex = 5
        '
        '定时列表框
        '
        Me.定时列表框.FormattingEnabled = True
        Me.定时列表框.HorizontalScrollbar = True
        Me.定时列表框.ItemHeight = 17
        Me.定时列表框.Location = New System.Drawing.Point(2, 90)
        Me.定时列表框.Name = "定时列表框"
        Me.定时列表框.Size = New System.Drawing.Size(205, 72)
        Me.定时列表框.TabIndex = 213
        Me.定时列表框.Visible = False
        '
        '工具提示控件
        '
        Me.工具提示控件.AutomaticDelay = 50
        Me.工具提示控件.AutoPopDelay = 10000
        Me.工具提示控件.InitialDelay = 500
        Me.工具提示控件.ReshowDelay = 500
        Me.工具提示控件.ShowAlways = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 50
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 50
        Me.ToolTip1.ReshowDelay = 10
        Me.ToolTip1.ShowAlways = True
        '
        '清空任务按钮
        '
        Me.清空任务按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.清空任务按钮.ForeColor = System.Drawing.Color.Blue
        Me.清空任务按钮.Location = New System.Drawing.Point(371, 268)
        Me.清空任务按钮.Margin = New System.Windows.Forms.Padding(12, 3, 3, 3)
        Me.清空任务按钮.Name = "清空任务按钮"
        Me.清空任务按钮.Size = New System.Drawing.Size(52, 26)
        Me.清空任务按钮.TabIndex = 214
        Me.清空任务按钮.Text = "清 空"
        Me.清空任务按钮.UseVisualStyleBackColor = True
        '
        '定时任务窗口
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(438, 305)
        Me.Controls.Add(Me.清空任务按钮)
        Me.Controls.Add(Me.定时列表框)
        Me.Controls.Add(Me.关闭按钮1)
        Me.Controls.Add(Me.复选框1)
        Me.Controls.Add(Me.标签1)
        Me.Controls.Add(Me.任务表格框)
        Me.Controls.Add(Me.删除任务按钮)
        Me.Controls.Add(Me.添加任务按钮)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "定时任务窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "定时设置窗口"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents 添加任务按钮 As System.Windows.Forms.Button
    Friend WithEvents 删除任务按钮 As System.Windows.Forms.Button
    Friend WithEvents 任务表格框 As System.Windows.Forms.ListView
    Friend WithEvents 标签1 As System.Windows.Forms.Label
    Friend WithEvents 复选框1 As System.Windows.Forms.CheckBox
    Friend WithEvents 关闭按钮1 As Clock.关闭按钮
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents 定时列表框 As System.Windows.Forms.ListBox
    Private WithEvents 工具提示控件 As System.Windows.Forms.ToolTip
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents 清空任务按钮 As System.Windows.Forms.Button
End Class
