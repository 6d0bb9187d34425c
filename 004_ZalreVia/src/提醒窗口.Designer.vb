<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 提醒窗口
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
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.框架 = New System.Windows.Forms.Panel()
        Me.标签1 = New System.Windows.Forms.Label()
        Me.关闭按钮1 = New Clock.关闭按钮()
        Me.工具提示控件 = New System.Windows.Forms.ToolTip(Me.components)
        Me.框架.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        '框架
        '
        Me.框架.BackColor = System.Drawing.Color.Transparent
        Me.框架.Controls.Add(Me.标签1)
        Me.框架.Controls.Add(Me.关闭按钮1)
        Me.框架.Dock = System.Windows.Forms.DockStyle.Fill
        Me.框架.Location = New System.Drawing.Point(0, 0)
        Me.框架.Name = "框架"
        Me.框架.Size = New System.Drawing.Size(200, 150)
        Me.框架.TabIndex = 180
        '
        '标签1
        '
        Me.标签1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签1.Location = New System.Drawing.Point(13, 31)
        Me.标签1.Name = "标签1"
        Me.标签1.Size = New System.Drawing.Size(175, 108)
        Me.标签1.TabIndex = 180
        Me.标签1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.工具提示控件.SetToolTip(Me.标签1, "左键双击复制提醒内容")
        '
        '关闭按钮1
        '
        Me.关闭按钮1.BackColor = System.Drawing.Color.Transparent
        Me.关闭按钮1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.关闭按钮1.Location = New System.Drawing.Point(180, 0)
        Me.关闭按钮1.Margin = New System.Windows.Forms.Padding(0)
        Me.关闭按钮1.Name = "关闭按钮1"
        Me.关闭按钮1.Size = New System.Drawing.Size(20, 20)
        Me.关闭按钮1.TabIndex = 179
        '
        '工具提示控件
        '
        Me.工具提示控件.AutomaticDelay = 50
        Me.工具提示控件.AutoPopDelay = 2000
        Me.工具提示控件.InitialDelay = 500
        Me.工具提示控件.ReshowDelay = 500
        Me.工具提示控件.ShowAlways = True
        '
        '提醒窗口
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(200, 150)
        Me.Controls.Add(Me.框架)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "提醒窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.框架.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents 关闭按钮1 As Clock.关闭按钮
    Friend WithEvents 框架 As System.Windows.Forms.Panel
    Friend WithEvents 标签1 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Private WithEvents 工具提示控件 As System.Windows.Forms.ToolTip
End Class
