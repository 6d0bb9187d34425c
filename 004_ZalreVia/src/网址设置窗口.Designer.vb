<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 网址设置窗口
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
        Me.框架 = New System.Windows.Forms.Panel()
        Me.文本框1 = New Clock.文本框()
        Me.标签 = New System.Windows.Forms.Label()
        Me.浏览路径控件 = New System.Windows.Forms.FolderBrowserDialog()
        Me.关闭按钮1 = New Clock.关闭按钮()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.工具提示控件 = New System.Windows.Forms.ToolTip(Me.components)
        Me.取消按钮 = New System.Windows.Forms.Button()
        Me.确定按钮 = New System.Windows.Forms.Button()
        Me.框架.SuspendLayout()
        Me.SuspendLayout()
        '
        '框架
        '
        Me.框架.BackColor = System.Drawing.Color.Transparent
        Me.框架.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.框架.Controls.Add(Me.文本框1)
        Me.框架.Controls.Add(Me.标签)
        Me.框架.Enabled = False
        Me.框架.Location = New System.Drawing.Point(15, 35)
        Me.框架.Name = "框架"
        Me.框架.Size = New System.Drawing.Size(294, 54)
        Me.框架.TabIndex = 23
        '
        '文本框1
        '
        Me.文本框1.BackColor = System.Drawing.Color.White
        Me.文本框1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.文本框1.Location = New System.Drawing.Point(45, 14)
        Me.文本框1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.文本框1.Name = "文本框1"
        Me.文本框1.Size = New System.Drawing.Size(236, 23)
        Me.文本框1.TabIndex = 70
        Me.文本框1.TextBox.BackColor = System.Drawing.Color.White
        Me.文本框1.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.文本框1.TextBox.Location = New System.Drawing.Point(3, 3)
        Me.文本框1.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.文本框1.TextBox.Name = "TB"
        Me.文本框1.TextBox.Size = New System.Drawing.Size(230, 16)
        Me.文本框1.TextBox.TabIndex = 0
        Me.文本框1.TextHeader = ""
        Me.文本框1.允许输入类型 = Clock.文本框.类型.无限制
        Me.文本框1.无焦点边框颜色 = System.Drawing.Color.DarkGray
        Me.文本框1.是否只读 = False
        Me.文本框1.是否显示多行 = False
        Me.文本框1.是否显示水印 = False
        Me.文本框1.最大长度 = 32767
        Me.文本框1.有光标边框颜色 = System.Drawing.Color.Blue
        Me.文本框1.有焦点边框颜色 = System.Drawing.Color.Green
        Me.文本框1.水印文本 = ""
        Me.文本框1.焦点提示 = Nothing
        '
        '标签
        '
        Me.标签.AutoSize = True
        Me.标签.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签.Location = New System.Drawing.Point(9, 17)
        Me.标签.Name = "标签"
        Me.标签.Size = New System.Drawing.Size(32, 17)
        Me.标签.TabIndex = 69
        Me.标签.Text = "网址"
        '
        '关闭按钮1
        '
        Me.关闭按钮1.BackColor = System.Drawing.Color.Transparent
        Me.关闭按钮1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.关闭按钮1.Location = New System.Drawing.Point(289, -1)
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
        Me.工具提示控件.InitialDelay = 500
        Me.工具提示控件.ReshowDelay = 500
        Me.工具提示控件.ShowAlways = True
        '
        '取消按钮
        '
        Me.取消按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.取消按钮.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.取消按钮.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.取消按钮.ForeColor = System.Drawing.Color.Blue
        Me.取消按钮.Location = New System.Drawing.Point(195, 102)
        Me.取消按钮.Name = "取消按钮"
        Me.取消按钮.Size = New System.Drawing.Size(71, 23)
        Me.取消按钮.TabIndex = 235
        Me.取消按钮.Text = "取 消"
        Me.取消按钮.UseVisualStyleBackColor = True
        '
        '确定按钮
        '
        Me.确定按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.确定按钮.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.确定按钮.ForeColor = System.Drawing.Color.Blue
        Me.确定按钮.Location = New System.Drawing.Point(61, 102)
        Me.确定按钮.Name = "确定按钮"
        Me.确定按钮.Size = New System.Drawing.Size(71, 23)
        Me.确定按钮.TabIndex = 234
        Me.确定按钮.Text = "确 定"
        Me.确定按钮.UseVisualStyleBackColor = True
        '
        '网址设置窗口
        '
        Me.AcceptButton = Me.确定按钮
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.取消按钮
        Me.ClientSize = New System.Drawing.Size(324, 139)
        Me.Controls.Add(Me.取消按钮)
        Me.Controls.Add(Me.确定按钮)
        Me.Controls.Add(Me.关闭按钮1)
        Me.Controls.Add(Me.框架)
        Me.Name = "网址设置窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TopMost = True
        Me.框架.ResumeLayout(False)
        Me.框架.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents 框架 As Panel
    Friend WithEvents 浏览路径控件 As FolderBrowserDialog
    Friend WithEvents 关闭按钮1 As Clock.关闭按钮
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Private WithEvents 工具提示控件 As ToolTip
    Friend WithEvents 文本框1 As Clock.文本框
    Friend WithEvents 标签 As Label
    Friend WithEvents 取消按钮 As Button
    Friend WithEvents 确定按钮 As Button

End Class
