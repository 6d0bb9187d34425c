''' <summary>
''' Lets the user edit how the calendar in 万年历窗口 is shown: on load it reads six display flags and
''' six colours from the INI file at 配置文件路径, and lists every line of the holiday file in 节日列表框.
''' Clicking a check box updates the shared 是否显示… flags, resizes 万年历窗口 and saves the flags as a 1/0
''' string. Repainting any colour box saves all six colours. Both paths then refresh 万年历窗口.Panel2 so
''' the calendar redraws. Deleting a holiday rewrites the whole holiday file from the list box and
''' calls 初始化节日.
''' </summary>
Public Class 万年历设置窗口

    Private Sub 万年历设置窗口_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, 框架1.MouseDown
        ' Releasing the mouse capture and sending WM_NCLBUTTONDOWN with HTCAPTION (2) makes
        ' Windows drag the borderless form as if its title bar had been pressed.
        ReleaseCapture()
        SendMessageA(Handle.ToInt32, &HA1, 2, 0) '发送消息
    End Sub

    Private Sub 万年历设置窗口_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, 框架1.MouseMove
        '控件随鼠标定位，大小始终不变
        Dim x, y As Integer
        x = Me.Location.X
        y = Me.Location.Y
        ' Keeps the form fully on screen. With 屏幕宽度 1920 and a width of 400, an X of 1700 becomes
        ' 1520. The upper bounds are applied before the lower ones, so a form larger than the
        ' screen ends up at 0.
        If x > 屏幕宽度 - Me.Width Then x = 屏幕宽度 - Me.Width
        If y > 屏幕高度 - Me.Height Then y = 屏幕高度 - Me.Height
        If x < 0 Then x = 0
        If y < 0 Then y = 0
        Me.Location = New Point(x, y)
    End Sub

    Private Sub 万年历设置窗口_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Clears the reference to the background bitmap that Load set.
        GC.Collect()
        Me.BackgroundImage = Nothing

    End Sub

    Private Sub 万年历设置窗口_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim bmpPath As String
        ' The image is read into a byte array and decoded from a MemoryStream, so the Bitmap does
        ' not keep the file itself open.
        bmpPath = Clock.程序.读INI("系统配置", "窗口背景图片", "", 配置文件路径)
        If Clock.图形图像.文件是否为图片(bmpPath) Then
            Dim buffer() As Byte = System.IO.File.ReadAllBytes(bmpPath)
            Dim Bit As Bitmap = New System.Drawing.Bitmap(New System.IO.MemoryStream(buffer))
            Me.BackgroundImage = Bit
        End If

        复选框1.ForeColor = 窗口文字颜色
        复选框2.ForeColor = 窗口文字颜色
        复选框3.ForeColor = 窗口文字颜色
        复选框4.ForeColor = 窗口文字颜色
        复选框5.ForeColor = 窗口文字颜色
        复选框6.ForeColor = 窗口文字颜色
        标签1.ForeColor = 窗口文字颜色
        标签2.ForeColor = 窗口文字颜色
        标签3.ForeColor = 窗口文字颜色
        标签4.ForeColor = 窗口文字颜色
        标签5.ForeColor = 窗口文字颜色
        标签6.ForeColor = 窗口文字颜色
        万年历设置窗口加载配置()

        Me.Cursor = 时钟cur
        复选框1.Cursor = 时钟cur
        复选框2.Cursor = 时钟cur
        复选框3.Cursor = 时钟cur
        复选框4.Cursor = 时钟cur
        复选框5.Cursor = 时钟cur
        复选框6.Cursor = 时钟cur
    End Sub

    Private Sub 万年历设置窗口加载配置()
        ' The value is expected in the form "1|0|1|1|0|1|", as written by 复选框_Click. Each field is
        ' converted implicitly to Boolean, so the value must hold at least six fields.
        Dim 数据 As String = Clock.程序.读INI("系统配置", "显示数据", "", 配置文件路径)
        复选框1.Checked = Split(数据, "|")(0)
        复选框2.Checked = Split(数据, "|")(1)
        复选框3.Checked = Split(数据, "|")(2)
        复选框4.Checked = Split(数据, "|")(3)
        复选框5.Checked = Split(数据, "|")(4)
        复选框6.Checked = Split(数据, "|")(5)

        ' Each of the six colour fields is turned into a Color for one box. The order matches the
        ' string that 颜色框_Paint writes back.
        Dim 颜色 As String = Clock.程序.读INI("系统配置", "日历颜色", "", 配置文件路径)
        颜色框0.颜色 = Clock.图形图像.颜色值转颜色(Split(颜色, "|")(0))
        颜色框1.颜色 = Clock.图形图像.颜色值转颜色(Split(颜色, "|")(1))
        颜色框2.颜色 = Clock.图形图像.颜色值转颜色(Split(颜色, "|")(2))
        颜色框3.颜色 = Clock.图形图像.颜色值转颜色(Split(颜色, "|")(3))
        颜色框4.颜色 = Clock.图形图像.颜色值转颜色(Split(颜色, "|")(4))
        颜色框5.颜色 = Clock.图形图像.颜色值转颜色(Split(颜色, "|")(5))

        '-----------------加载节日
        If System.IO.File.Exists(节日文件路径) Then  '如果有 ,读取节日并显示
            ' The defaults 0, 1 and 2 stand in for any separator line that is not found, which
            ' yields zero counts.
            Dim 分割线位置 As New List(Of Integer), i As Integer
            分割线位置.Add(0)
            分割线位置.Add(1)
            分割线位置.Add(2)

            ' The file is read as gb2312, the same encoding that 删除按钮_Click uses when it rewrites
            ' the file.
            Dim 文件内容 As String = My.Computer.FileSystem.ReadAllText(节日文件路径, System.Text.Encoding.GetEncoding("gb2312"))
            Dim 按行 As String() = Split(文件内容, vbCrLf)  '分行

            For i = 0 To UBound(按行)  '获取分割位置和添加到列表框
                If 按行(i) = "****************************************************************" & Chr(&HF) Then 分割线位置(0) = i
                If 按行(i) = "================================================================" & Chr(&HF) Then 分割线位置(1) = i
                If 按行(i) = "################################################################" & Chr(&HF) Then 分割线位置(2) = i
                ' Only a blank final line, left by the trailing CrLf, is dropped. The separator
                ' lines themselves are listed too.
                If i < UBound(按行) Or 按行(i) <> "" Then 节日列表框.Items.Add(按行(i))
            Next
            公历节日数量 = 分割线位置(0)
            星期节日数量 = 分割线位置(1) - 分割线位置(0) - 1
            农历节日数量 = 分割线位置(2) - 分割线位置(1) - 1
        End If

    End Sub

    Private Sub 颜色框_MouseEnter(sender As Object, e As EventArgs) Handles 颜色框0.MouseEnter, 颜色框1.MouseEnter, 颜色框2.MouseEnter, 颜色框3.MouseEnter, 颜色框4.MouseEnter, 颜色框5.MouseEnter
        ' Each box is identified by its TabIndex. Refresh raises Paint, which saves all six
        ' colours.
        Select Case sender.tabindex
            Case 184
                颜色框0.Refresh()
            Case 183
                颜色框1.Refresh()
            Case 182
                颜色框2.Refresh()
            Case 186
                颜色框3.Refresh()
            Case 210
                颜色框4.Refresh()
            Case 213
                颜色框5.Refresh()
        End Select
    End Sub

    Private Sub 颜色框_MyMouseUp(sender As Object, e As EventArgs) Handles 颜色框0.MyMouseUp, 颜色框1.MyMouseUp, 颜色框2.MyMouseUp, 颜色框3.MyMouseUp, 颜色框4.MyMouseUp, 颜色框5.MyMouseUp
        ' Same TabIndex dispatch as MouseEnter, so that a colour picked with the mouse is
        ' repainted and therefore saved.
        Select Case sender.tabindex
            Case 184
                颜色框0.Refresh()
            Case 183
                颜色框1.Refresh()
            Case 182
                颜色框2.Refresh()
            Case 186
                颜色框3.Refresh()
            Case 210
                颜色框4.Refresh()
            Case 213
                颜色框5.Refresh()
        End Select
    End Sub

    Private Sub 颜色框_Paint(sender As Object, e As PaintEventArgs) Handles 颜色框0.Paint, 颜色框1.Paint, 颜色框2.Paint, 颜色框3.Paint, 颜色框4.Paint, 颜色框5.Paint
        ' Every repaint rewrites all six colours with a trailing "|". After a short pause, the
        ' calendar panel is redrawn with them.
        Clock.程序.写INI("系统配置", "日历颜色", Clock.图形图像.颜色转颜色值(颜色框0.颜色) & "|" & Clock.图形图像.颜色转颜色值(颜色框1.颜色) & "|" & Clock.图形图像.颜色转颜色值(颜色框2.颜色) & "|" & Clock.图形图像.颜色转颜色值(颜色框3.颜色) & "|" & Clock.图形图像.颜色转颜色值(颜色框4.颜色) & "|" & Clock.图形图像.颜色转颜色值(颜色框5.颜色) & "|", 配置文件路径)
        Sleep(20)
        万年历窗口.Panel2.Refresh()
    End Sub

    Private Sub 复选框_Click(sender As Object, e As EventArgs) Handles 复选框1.Click, 复选框2.Click, 复选框3.Click, 复选框4.Click, 复选框5.Click, 复选框6.Click
        ' Ticking the first box widens the calendar window from 588 to 817. The settings and close
        ' buttons shift right by the same 229 pixels.
        If 复选框1.Checked Then
            万年历窗口.设置按钮.Location = New Point(747, -1)
            万年历窗口.关闭按钮.Location = New Point(782, -1)
            万年历窗口.Size = New Size(817, 543)
        Else
            万年历窗口.设置按钮.Location = New Point(518, -1)
            万年历窗口.关闭按钮.Location = New Point(553, -1)
            万年历窗口.Size = New Size(588, 543)
        End If
        是否显示农历 = 复选框2.Checked
        是否显示节气 = 复选框3.Checked
        是否显示节日 = 复选框4.Checked
        是否显示背景年月 = 复选框5.Checked
        是否显示日期提示 = 复选框6.Checked
        ' The flags are stored as 1/0 in check box order, which is the format that 万年历设置窗口加载配置
        ' reads back.
        Clock.程序.写INI("系统配置", "显示数据", (If(复选框1.Checked, 1, 0)) & "|" & (If(复选框2.Checked, 1, 0)) & "|" & (If(复选框3.Checked, 1, 0)) & "|" & (If(复选框4.Checked, 1, 0)) & "|" & (If(复选框5.Checked, 1, 0)) & "|" & (If(复选框6.Checked, 1, 0)) & "|", 配置文件路径)
        Sleep(20)
        万年历窗口.Panel2.Refresh()
    End Sub

    ''' <summary>
    ''' Opens 添加节日窗口 modally.
    ''' </summary>
    Private Sub 添加按钮_Click(sender As Object, e As EventArgs) Handles 添加按钮.Click
        添加节日窗口.ShowDialog()
        添加节日窗口.Dispose()          '模态循环退出后再释放，窗口在 FormClosed 里释放自己时 Mono 的模态循环就结束不了
    End Sub

    Private Sub 删除按钮_Click(sender As Object, e As EventArgs) Handles 删除按钮.Click
        If 节日列表框.SelectedIndex = -1 Then
            Clock.系统.语音朗读(" 请选择一个要删除的节日！")
            MsgBox("请选择一个要删除的节日！", vbInformation, "友情提示")
            Exit Sub
        End If

        Clock.系统.语音朗读(" 你确定要删除此节日吗？")
        ' The default button is No, so pressing Enter does not delete.
        If MsgBox(" 你确定要删除此节日吗？", vbQuestion + vbYesNo + vbDefaultButton2, "友情提示") = MsgBoxResult.Yes Then '确认删除
            节日列表框.Items.Remove(节日列表框.SelectedItem)

            Dim 节日记录 As IO.StreamWriter

            If System.IO.File.Exists(节日文件路径) Then
                ' The file is truncated first, then every remaining list item is appended with
                ' CrLf in gb2312, so the file mirrors the list box. The separator lines are kept
                ' in it.
                My.Computer.FileSystem.WriteAllText(节日文件路径, "", False, System.Text.Encoding.GetEncoding("gb2312"))
                For Each z In 节日列表框.Items
                    节日记录 = My.Computer.FileSystem.OpenTextFileWriter(节日文件路径, True, System.Text.Encoding.GetEncoding("gb2312"))
                    节日记录.Write(z & vbCrLf)
                    节日记录.Close()
                Next
                初始化节日()
            End If
            万年历窗口.Panel2.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' In this expression + binds tighter than &amp;, so the three counts are added as numbers: 10
    ''' + 4 + 14 shows 28.
    ''' </summary>
    Private Sub 节日列表框_MouseEnter(sender As Object, e As EventArgs) Handles 节日列表框.MouseEnter
        工具提示控件.SetToolTip(节日列表框, "系统当前共记录节日规则" & 公历节日数量 + 农历节日数量 + 星期节日数量 & "个" & vbCrLf & "其中公历节日" & 公历节日数量 & "个, 农历节日" & 农历节日数量 & "个, 星期节日" & 星期节日数量 & "个")
    End Sub

    Private Sub 节日列表框_SelectedIndexChanged(sender As Object, e As EventArgs) Handles 节日列表框.SelectedIndexChanged
        ' Selecting a separator line disables deletion, so the three section markers that the
        ' loader counts on stay in the file.
        If 节日列表框.SelectedItem = "****************************************************************" & Chr(&HF) Or 节日列表框.SelectedItem = "================================================================" & Chr(&HF) Or 节日列表框.SelectedItem = "################################################################" & Chr(&HF) Then
            删除按钮.Enabled = False
        Else
            删除按钮.Enabled = True
        End If
    End Sub
End Class
