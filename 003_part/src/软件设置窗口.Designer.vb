Namespace 动画时钟
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 软件设置窗口
    Inherits System.Windows.Forms.Form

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
        Me.Label8 = New System.Windows.Forms.Label()
        Me.动画方案框 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.边框色标签 = New System.Windows.Forms.Label()
        Me.背景色标签 = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.工具提示控件 = New System.Windows.Forms.ToolTip(Me.components)
        Me.B型时钟1 = New 动画时钟.B型时钟()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(288, 74)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 17)
        Me.Label8.TabIndex = 190
        Me.Label8.Text = "边框颜色"
        '
        '动画方案框
        '
        Me.动画方案框.Cursor = System.Windows.Forms.Cursors.Default
        Me.动画方案框.DropDownHeight = 190
        Me.动画方案框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.动画方案框.FormattingEnabled = True
        Me.动画方案框.IntegralHeight = False
        Me.动画方案框.Location = New System.Drawing.Point(346, 12)
        Me.动画方案框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.动画方案框.Name = "动画方案框"
        Me.动画方案框.Size = New System.Drawing.Size(120, 25)
        Me.动画方案框.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(288, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 17)
        Me.Label6.TabIndex = 191
        Me.Label6.Text = "背景颜色"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(288, 17)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 17)
        Me.Label9.TabIndex = 189
        Me.Label9.Text = "动画样式"
        '
        '边框色标签
        '
        Me.边框色标签.BackColor = System.Drawing.Color.Blue
        Me.边框色标签.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.边框色标签.Cursor = System.Windows.Forms.Cursors.Hand
        Me.边框色标签.Location = New System.Drawing.Point(346, 72)
        Me.边框色标签.Name = "边框色标签"
        Me.边框色标签.Size = New System.Drawing.Size(21, 21)
        Me.边框色标签.TabIndex = 2
        Me.边框色标签.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.工具提示控件.SetToolTip(Me.边框色标签, "设置窗口边框颜色")
        '
        '背景色标签
        '
        Me.背景色标签.BackColor = System.Drawing.SystemColors.Control
        Me.背景色标签.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.背景色标签.Cursor = System.Windows.Forms.Cursors.Hand
        Me.背景色标签.Location = New System.Drawing.Point(346, 44)
        Me.背景色标签.Name = "背景色标签"
        Me.背景色标签.Size = New System.Drawing.Size(21, 21)
        Me.背景色标签.TabIndex = 1
        Me.背景色标签.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.工具提示控件.SetToolTip(Me.背景色标签, "设置动画背景颜色")
        '
        'ColorDialog1
        '
        Me.ColorDialog1.Color = System.Drawing.SystemColors.Control
        '
        '工具提示控件
        '
        Me.工具提示控件.AutomaticDelay = 50
        Me.工具提示控件.AutoPopDelay = 5000
        Me.工具提示控件.InitialDelay = 100
        Me.工具提示控件.ReshowDelay = 50
        Me.工具提示控件.ShowAlways = True
        '
        'B型时钟1
        '
        Me.B型时钟1.bigBackcolor = System.Drawing.Color.Black
        Me.B型时钟1.bigScalecolor = System.Drawing.Color.DarkGreen
        Me.B型时钟1.Hourcolor = System.Drawing.Color.Red
        Me.B型时钟1.litterBackcolor = System.Drawing.Color.Green
        Me.B型时钟1.litterScalecolor = System.Drawing.Color.Green
        Me.B型时钟1.Location = New System.Drawing.Point(0, 13)
        Me.B型时钟1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.B型时钟1.Minutecolor = System.Drawing.Color.Green
        Me.B型时钟1.Name = "B型时钟1"
        Me.B型时钟1.Secondcolor = System.Drawing.Color.Blue
        Me.B型时钟1.Size = New System.Drawing.Size(278, 248)
        Me.B型时钟1.TabIndex = 192
        Me.B型时钟1.Textcolor = System.Drawing.Color.White
        '
        '软件设置窗口
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(481, 273)
        Me.Controls.Add(Me.B型时钟1)
        Me.Controls.Add(Me.边框色标签)
        Me.Controls.Add(Me.背景色标签)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.动画方案框)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label9)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "软件设置窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "设置"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()


    End Sub
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents 动画方案框 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents 边框色标签 As System.Windows.Forms.Label
    Friend WithEvents 背景色标签 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Private WithEvents 工具提示控件 As System.Windows.Forms.ToolTip
    Friend WithEvents B型时钟1 As 动画时钟.B型时钟
End Class
End Namespace
