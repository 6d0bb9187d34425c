Imports System, Microsoft.VisualBasic
Imports System.IO
Imports System.Math
Imports System.Drawing
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Clock


Partial Public Class 天气城市设置窗口
    Inherits SkinForm.CCWin.MainForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal sits in Finally, so it still runs when disposing the component
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.确定按钮 = New System.Windows.Forms.Button()
        Me.取消按钮 = New System.Windows.Forms.Button()
        Me.编号框 = New System.Windows.Forms.ComboBox()
        Me.省份框 = New System.Windows.Forms.ComboBox()
        Me.区县框 = New System.Windows.Forms.ComboBox()
        Me.城市框 = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        '确定按钮
        '
        Me.确定按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.确定按钮.ForeColor = System.Drawing.Color.Blue
        Me.确定按钮.Location = New System.Drawing.Point(143, 16)
        Me.确定按钮.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.确定按钮.Name = "确定按钮"
        Me.确定按钮.Size = New System.Drawing.Size(55, 25)
        Me.确定按钮.TabIndex = 0
        Me.确定按钮.Text = "确 定"
        Me.确定按钮.UseVisualStyleBackColor = True
        '
        '取消按钮
        '
        Me.取消按钮.Cursor = System.Windows.Forms.Cursors.Hand
        Me.取消按钮.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.取消按钮.ForeColor = System.Drawing.Color.Blue
        Me.取消按钮.Location = New System.Drawing.Point(143, 49)
        Me.取消按钮.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.取消按钮.Name = "取消按钮"
        Me.取消按钮.Size = New System.Drawing.Size(55, 25)
        Me.取消按钮.TabIndex = 1
        Me.取消按钮.Text = "取 消"
        Me.取消按钮.UseVisualStyleBackColor = True
        '
        '编号框
        '
        Me.编号框.DropDownHeight = 205
        Me.编号框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.编号框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.编号框.FormattingEnabled = True
        Me.编号框.IntegralHeight = False
        Me.编号框.Location = New System.Drawing.Point(143, 83)
        Me.编号框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.编号框.MaxDropDownItems = 40
        Me.编号框.Name = "编号框"
        Me.编号框.Size = New System.Drawing.Size(55, 25)
        Me.编号框.TabIndex = 102
        Me.编号框.Visible = False
        '
        '省份框
        '
        Me.省份框.DropDownHeight = 205
        Me.省份框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.省份框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.省份框.FormattingEnabled = True
        Me.省份框.IntegralHeight = False
        Me.省份框.Location = New System.Drawing.Point(12, 17)
        Me.省份框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.省份框.MaxDropDownItems = 40
        Me.省份框.Name = "省份框"
        Me.省份框.Size = New System.Drawing.Size(111, 25)
        Me.省份框.TabIndex = 101
        '
        '区县框
        '
        Me.区县框.DropDownHeight = 205
        Me.区县框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.区县框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.区县框.FormattingEnabled = True
        Me.区县框.IntegralHeight = False
        Me.区县框.Location = New System.Drawing.Point(12, 83)
        Me.区县框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.区县框.MaxDropDownItems = 40
        Me.区县框.Name = "区县框"
        Me.区县框.Size = New System.Drawing.Size(111, 25)
        Me.区县框.TabIndex = 100
        '
        '城市框
        '
        Me.城市框.DropDownHeight = 205
        Me.城市框.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.城市框.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.城市框.FormattingEnabled = True
        Me.城市框.IntegralHeight = False
        Me.城市框.Location = New System.Drawing.Point(12, 50)
        Me.城市框.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.城市框.MaxDropDownItems = 40
        Me.城市框.Name = "城市框"
        Me.城市框.Size = New System.Drawing.Size(111, 25)
        Me.城市框.TabIndex = 99
        '
        '天气城市设置窗口
        '
        Me.AcceptButton = Me.确定按钮
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.取消按钮
        Me.ClientSize = New System.Drawing.Size(209, 125)
        Me.Controls.Add(Me.编号框)
        Me.Controls.Add(Me.省份框)
        Me.Controls.Add(Me.区县框)
        Me.Controls.Add(Me.城市框)
        Me.Controls.Add(Me.取消按钮)
        Me.Controls.Add(Me.确定按钮)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "天气城市设置窗口"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' A disposed form cannot be shown again, so each opening of this dialog needs a new instance.
    ''' Both buttons reach this handler through Close.
    ''' </summary>
    Private Sub 天气城市设置窗口_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        GC.Collect()
        Me.Dispose()
    End Sub

    Private Sub 天气城市设置窗口_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' X starts 821 pixels right of 万年历窗口's left edge, and Y starts at its top. The checks
        ' below may move either one.
        Dim 位置X As Int32 = 万年历窗口.Location.X + 821
        Dim 位置Y As Int32 = 万年历窗口.Location.Y

        ' 209 by 125 is the dialog's client size. When it would pass the right screen edge, it
        ' sits left of the calendar instead.
        If 屏幕宽度 < (万年历窗口.Location.X + 821 + 209) Then
            位置X = 万年历窗口.Location.X - 213
        End If
        ' Example: with 屏幕高度 1080 and the calendar at Y 1000, 1000 + 125 passes 1080, so Y becomes
        ' 972 before the clamps below.
        If 屏幕高度 < (万年历窗口.Location.Y + 125) Then
            位置Y = 屏幕高度 - 108
        End If

        ' These clamps run after both branches, so the form ends on screen whatever they chose.
        ' The upper limits come before 0, so a form larger than the screen lands at 0.
        If 位置X > 屏幕宽度 - Me.Width Then 位置X = 屏幕宽度 - Me.Width
        If 位置Y > 屏幕高度 - Me.Height Then 位置Y = 屏幕高度 - Me.Height
        If 位置X < 0 Then 位置X = 0
        If 位置Y < 0 Then 位置Y = 0

        Me.Location = New Point(位置X, 位置Y)
    End Sub

    Private Sub 天气城市设置窗口_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim 文件名 As String = 程序.读INI("系统配置", "窗口背景图片", "", 配置文件路径)
        If 图形图像.文件是否为图片(文件名) Then
            ' Loading from a copy of the bytes keeps the image file unlocked.
            Dim 图片数据() As Byte = System.IO.File.ReadAllBytes(文件名)
            Dim 图片 As New Bitmap(New IO.MemoryStream(图片数据))
            Me.BackgroundImage = 图片
        End If

        ' Setting 省份框.SelectedIndex refills 城市框 and selects 0, which in turn refills 区县框. The
        ' three indexes must therefore be restored in this order, each one replacing the 0 set by
        ' the previous handler. With fewer fields or a non-number, Split or CInt throws.
        Dim 索引 As Int32
        ' TQ_省份 must hold at least 30 entries.
        For 索引 = 0 To 29
            省份框.Items.Add(TQ_省份(索引))
        Next
        天气城市 = 程序.读INI("系统配置", "天气地址信息", "", 配置文件路径)
        省份框.SelectedIndex = CInt(Split(天气城市, "|")(3))
        城市框.SelectedIndex = CInt(Split(天气城市, "|")(4))
        区县框.SelectedIndex = CInt(Split(天气城市, "|")(5))

        Me.Cursor = 时钟cur
        省份框.Cursor = 时钟cur
        城市框.Cursor = 时钟cur
        区县框.Cursor = 时钟cur
    End Sub

    Private Sub 天气城市设置窗口_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        ReleaseCapture()
        ' &HA1 with 2 is WM_NCLBUTTONDOWN on the caption, so the body drags the window.
        ' ReleaseCapture must come first.
        SendMessageA(CInt(Me.Handle), &HA1, 2, 0)
    End Sub

    ''' <summary>
    ''' Every mouse move over the form, including during a drag started by MouseDown, pulls the
    ''' window back inside the screen.
    ''' </summary>
    Private Sub 天气城市设置窗口_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Dim 位置X As Int32 = Me.Location.X
        Dim 位置Y As Int32 = Me.Location.Y

        If 位置X > 屏幕宽度 - Me.Width Then 位置X = 屏幕宽度 - Me.Width
        If 位置Y > 屏幕高度 - Me.Height Then 位置Y = 屏幕高度 - Me.Height
        If 位置X < 0 Then 位置X = 0
        If 位置Y < 0 Then 位置Y = 0

        Me.Location = New Point(位置X, 位置Y)
    End Sub

    ''' <summary>
    ''' Fields 3 to 5 hold the indexes that Load restores. The address keeps stored field 6 up to
    ''' its last "/" and appends the hidden 编号框 code, so code C gives ".../weather1d/C.shtml".
    ''' 获取天气信息 runs only after the write.
    ''' </summary>
    Private Sub 确定按钮_Click(sender As Object, e As EventArgs) Handles 确定按钮.Click
        ' The weather site's address (…/weather1d/) is kept from the stored setting, so a run can point it at 127.0.0.1.
        程序.写INI("系统配置", "天气地址信息", 省份框.Text & "|" & 城市框.Text & "|" & 区县框.Text & "|" & 省份框.SelectedIndex & "|" & 城市框.SelectedIndex & "|" & 区县框.SelectedIndex & "|" & Strings.Left(Split(天气城市, "|")(6), InStrRev(Split(天气城市, "|")(6), "/")) & 编号框.Text & ".shtml|", 配置文件路径)
        主窗口.获取天气信息()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without writing, so the stored setting stays unchanged.
    ''' </summary>
    Private Sub 取消按钮_Click(sender As Object, e As EventArgs) Handles 取消按钮.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' The cities are the TQ_城市 slice from 市索引(i) up to, but not including, 市索引(i + 1). If the
    ''' slice is empty, the final SelectedIndex = 0 throws.
    ''' </summary>
    Private Sub 省份框_SelectedIndexChanged(sender As Object, e As EventArgs) Handles 省份框.SelectedIndexChanged
        城市框.Items.Clear()
        Dim 索引1 As Integer = 市索引(省份框.SelectedIndex)
        Dim 索引2 As Integer

        ' The last province has no following start index, so 348, one past the last city entry,
        ' closes its range. For example, a start of 340 would list cities 340 to 347.
        If 省份框.SelectedIndex = 省份框.Items.Count - 1 Then
            索引2 = 348
        Else
            索引2 = 市索引(省份框.SelectedIndex + 1)
        End If

        Dim 索引 As Int32
        For 索引 = 索引1 To 索引2 - 1
            城市框.Items.Add(TQ_城市(索引))
        Next
        城市框.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' 获取县级起始和结束位 sets 县开始 and 县结束 from the city name, so it must run before the loop reads them.
    ''' </summary>
    Private Sub 城市框_SelectedIndexChanged(sender As Object, e As EventArgs) Handles 城市框.SelectedIndexChanged
        区县框.Items.Clear()
        编号框.Items.Clear()
        获取县级起始和结束位(城市框.Text)

        Dim 索引 As Int32
        ' Each entry is "code|name". The code list and the district list get the same index, so
        ' they stay aligned.
        For 索引 = 县开始 To 县结束 - 1
            Dim 当前字符串 As String = TQ_区县(索引)
            Dim 名称 As String = Split(当前字符串, "|")(1)
            Dim 编号 As String = Split(当前字符串, "|")(0)
            区县框.Items.Add(名称)
            编号框.Items.Add(编号)
        Next
        区县框.SelectedIndex = 0
        编号框.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' 编号框 is filled in the same order as 区县框, so copying the index makes its Text the code that
    ''' 确定按钮_Click writes.
    ''' </summary>
    Private Sub 区县框_SelectedIndexChanged(sender As Object, e As EventArgs) Handles 区县框.SelectedIndexChanged
        编号框.SelectedIndex = 区县框.SelectedIndex
    End Sub
End Class
