<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 日程备忘设置窗口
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
    '可以使用 Windows 窗体设计器修改它。  不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.关闭按钮1 = New Clock.关闭按钮()
        Me.标签1 = New System.Windows.Forms.Label()
        Me.标签2 = New System.Windows.Forms.Label()
        Me.备忘文本框 = New System.Windows.Forms.TextBox()
        Me.清除按钮 = New System.Windows.Forms.Button()
        Me.上一条按钮 = New System.Windows.Forms.Button()
        Me.下一条按钮 = New System.Windows.Forms.Button()
        Me.确定按钮 = New System.Windows.Forms.Button()
        Me.备忘列表框 = New System.Windows.Forms.ListBox()
        Me.标签3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        '关闭按钮1
        '
        Me.关闭按钮1.BackColor = System.Drawing.Color.Transparent
        Me.关闭按钮1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.关闭按钮1.Location = New System.Drawing.Point(325, -1)
        Me.关闭按钮1.Margin = New System.Windows.Forms.Padding(0)
        Me.关闭按钮1.Name = "关闭按钮1"
        Me.关闭按钮1.Size = New System.Drawing.Size(35, 30)
        Me.关闭按钮1.TabIndex = 9
        '
        '标签1
        '
        Me.标签1.AutoSize = True
        Me.标签1.BackColor = System.Drawing.Color.Transparent
        Me.标签1.Font = New System.Drawing.Font("微软雅黑", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签1.Location = New System.Drawing.Point(134, 8)
        Me.标签1.Name = "标签1"
        Me.标签1.Size = New System.Drawing.Size(92, 27)
        Me.标签1.TabIndex = 192
        Me.标签1.Text = "日程备忘"
        '
        '标签2
        '
        Me.标签2.BackColor = System.Drawing.Color.Transparent
        Me.标签2.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签2.Location = New System.Drawing.Point(80, 35)
        Me.标签2.Name = "标签2"
        Me.标签2.Size = New System.Drawing.Size(137, 17)
        Me.标签2.TabIndex = 191
        Me.标签2.Text = "2022年1月31日"
        Me.标签2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '备忘文本框
        '
        Me.备忘文本框.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.备忘文本框.ForeColor = System.Drawing.Color.Blue
        Me.备忘文本框.Location = New System.Drawing.Point(15, 60)
        Me.备忘文本框.Multiline = True
        Me.备忘文本框.Name = "备忘文本框"
        Me.备忘文本框.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.备忘文本框.Size = New System.Drawing.Size(330, 180)
        Me.备忘文本框.TabIndex = 196
        '
        '清除按钮
        '
        Me.清除按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.清除按钮.ForeColor = System.Drawing.Color.Blue
        Me.清除按钮.Location = New System.Drawing.Point(31, 251)
        Me.清除按钮.Name = "清除按钮"
        Me.清除按钮.Size = New System.Drawing.Size(56, 25)
        Me.清除按钮.TabIndex = 193
        Me.清除按钮.Text = "清 除"
        Me.清除按钮.UseVisualStyleBackColor = True
        '
        '上一条按钮
        '
        Me.上一条按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.上一条按钮.Enabled = False
        Me.上一条按钮.ForeColor = System.Drawing.Color.Blue
        Me.上一条按钮.Location = New System.Drawing.Point(112, 251)
        Me.上一条按钮.Name = "上一条按钮"
        Me.上一条按钮.Size = New System.Drawing.Size(56, 25)
        Me.上一条按钮.TabIndex = 194
        Me.上一条按钮.Text = "上一条"
        Me.上一条按钮.UseVisualStyleBackColor = True
        '
        '下一条按钮
        '
        Me.下一条按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.下一条按钮.Enabled = False
        Me.下一条按钮.ForeColor = System.Drawing.Color.Blue
        Me.下一条按钮.Location = New System.Drawing.Point(193, 251)
        Me.下一条按钮.Name = "下一条按钮"
        Me.下一条按钮.Size = New System.Drawing.Size(56, 25)
        Me.下一条按钮.TabIndex = 195
        Me.下一条按钮.Text = "下一条"
        Me.下一条按钮.UseVisualStyleBackColor = True
        '
        '确定按钮
        '
        Me.确定按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.确定按钮.ForeColor = System.Drawing.Color.Blue
        Me.确定按钮.Location = New System.Drawing.Point(274, 251)
        Me.确定按钮.Name = "确定按钮"
        Me.确定按钮.Size = New System.Drawing.Size(56, 25)
        Me.确定按钮.TabIndex = 0
        Me.确定按钮.Text = "确 定"
        Me.确定按钮.UseVisualStyleBackColor = True
        '
        '备忘列表框
        '
        Me.备忘列表框.FormattingEnabled = True
        Me.备忘列表框.ItemHeight = 17
        Me.备忘列表框.Location = New System.Drawing.Point(15, 12)
        Me.备忘列表框.Name = "备忘列表框"
        Me.备忘列表框.Size = New System.Drawing.Size(59, 38)
        Me.备忘列表框.Sorted = True
        Me.备忘列表框.TabIndex = 212
        Me.备忘列表框.Visible = False
        '
        '标签3
        '
        Me.标签3.BackColor = System.Drawing.Color.Transparent
        Me.标签3.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签3.Location = New System.Drawing.Point(214, 35)
        Me.标签3.Name = "标签3"
        Me.标签3.Size = New System.Drawing.Size(57, 17)
        Me.标签3.TabIndex = 213
        Me.标签3.Text = "星期六"
        Me.标签3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '日程备忘设置窗口
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(360, 285)
        Me.Controls.Add(Me.标签3)
        Me.Controls.Add(Me.备忘列表框)
        Me.Controls.Add(Me.确定按钮)
        Me.Controls.Add(Me.下一条按钮)
        Me.Controls.Add(Me.上一条按钮)
        Me.Controls.Add(Me.清除按钮)
        Me.Controls.Add(Me.备忘文本框)
        Me.Controls.Add(Me.标签1)
        Me.Controls.Add(Me.标签2)
        Me.Controls.Add(Me.关闭按钮1)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "日程备忘设置窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents 关闭按钮1 As Clock.关闭按钮
    Friend WithEvents 标签1 As System.Windows.Forms.Label
    Friend WithEvents 标签2 As System.Windows.Forms.Label
    Friend WithEvents 备忘文本框 As System.Windows.Forms.TextBox
    Friend WithEvents 清除按钮 As System.Windows.Forms.Button
    Friend WithEvents 上一条按钮 As System.Windows.Forms.Button
    Friend WithEvents 下一条按钮 As System.Windows.Forms.Button
    Friend WithEvents 确定按钮 As System.Windows.Forms.Button
    Friend WithEvents 备忘列表框 As System.Windows.Forms.ListBox
    Friend WithEvents 标签3 As System.Windows.Forms.Label
End Class
