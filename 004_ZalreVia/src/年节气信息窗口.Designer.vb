<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 年节气信息窗口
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
        Me.标签1 = New System.Windows.Forms.Label()
        Me.框架1 = New System.Windows.Forms.Label()
        Me.工具提示控件 = New System.Windows.Forms.ToolTip(Me.components)
        Me.标签2 = New System.Windows.Forms.Label()
        Me.关闭按钮1 = New Clock.关闭按钮()
        Me.SuspendLayout()
        '
        '标签1
        '
        Me.标签1.BackColor = System.Drawing.Color.Transparent
        Me.标签1.Font = New System.Drawing.Font("微软雅黑", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.标签1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签1.Location = New System.Drawing.Point(195, 7)
        Me.标签1.Name = "标签1"
        Me.标签1.Size = New System.Drawing.Size(269, 27)
        Me.标签1.TabIndex = 192
        Me.标签1.Text = "2022 - 2023年度节气信息"
        Me.标签1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.工具提示控件.SetToolTip(Me.标签1, "本节气信息是从上一年冬月算起")
        '
        '框架1
        '
        Me.框架1.BackColor = System.Drawing.Color.Transparent
        Me.框架1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.框架1.Enabled = False
        Me.框架1.Font = New System.Drawing.Font("微软雅黑", 9.5!)
        Me.框架1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.框架1.Location = New System.Drawing.Point(15, 37)
        Me.框架1.Name = "框架1"
        Me.框架1.Size = New System.Drawing.Size(620, 528)
        Me.框架1.TabIndex = 191
        Me.框架1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '工具提示控件
        '
        Me.工具提示控件.AutomaticDelay = 50
        Me.工具提示控件.AutoPopDelay = 5000
        Me.工具提示控件.InitialDelay = 500
        Me.工具提示控件.ReshowDelay = 500
        Me.工具提示控件.ShowAlways = True
        '
        '标签2
        '
        Me.标签2.BackColor = System.Drawing.Color.Transparent
        Me.标签2.Font = New System.Drawing.Font("微软雅黑", 9.5!)
        Me.标签2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.标签2.Location = New System.Drawing.Point(46, 43)
        Me.标签2.Name = "标签2"
        Me.标签2.Size = New System.Drawing.Size(575, 516)
        Me.标签2.TabIndex = 195
        Me.标签2.Text = "节气信息"
        Me.标签2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.工具提示控件.SetToolTip(Me.标签2, "左键双击可复制全部节气信息" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "右键双击可使用放大镜查看节气信息")
        '
        '关闭按钮1
        '
        Me.关闭按钮1.BackColor = System.Drawing.Color.Transparent
        Me.关闭按钮1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.关闭按钮1.Location = New System.Drawing.Point(615, -1)
        Me.关闭按钮1.Margin = New System.Windows.Forms.Padding(0)
        Me.关闭按钮1.Name = "关闭按钮1"
        Me.关闭按钮1.Size = New System.Drawing.Size(35, 30)
        Me.关闭按钮1.TabIndex = 9
        '
        '年节气信息窗口
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(650, 580)
        Me.Controls.Add(Me.标签2)
        Me.Controls.Add(Me.标签1)
        Me.Controls.Add(Me.框架1)
        Me.Controls.Add(Me.关闭按钮1)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "年节气信息窗口窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents 关闭按钮1 As Clock.关闭按钮
    Friend WithEvents 标签1 As System.Windows.Forms.Label
    Friend WithEvents 框架1 As System.Windows.Forms.Label
    Private WithEvents 工具提示控件 As System.Windows.Forms.ToolTip
    Friend WithEvents 标签2 As Label
End Class
