' Settings dialog for the clock's scheduled tasks. Loading fills the fields from the INI section
' named by 定时设置文件头 and may paint a background picture, while the close button writes every task
' back as a "flag|*|value|*|text|*|" record and recomputes the shared countdown globals. The form
' raises the shared flag 定时设置窗口是否已经打开 on load and clears it on FormClosed. While it is open it
' detaches the main window's context menus, restoring 右键菜单 when it closes.
Imports Clock


Public Class 定时设置窗口

    ''' <summary>
    ''' Undoes what Load changed: clears the open flag, gives the main window and its clock display
    ''' back the 右键菜单 menu, then drops the background image before disposing the form.
    ''' </summary>
    Private Sub 窗口_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        '-----------------------------------------
        定时设置窗口是否已经打开 = False
        '-----------------------------------------
        '-----------主窗口----------------
        My.Forms.主窗口.ContextMenuStrip = My.Forms.主窗口.右键菜单
        My.Forms.主窗口.时钟显示框.ContextMenuStrip = My.Forms.主窗口.右键菜单
        GC.Collect()
        Me.BackgroundImage = Nothing
        Me.Dispose()
        '-----------------------------------------
    End Sub
    ''' <summary>
    ''' Forces an immediate repaint once the form is first shown.
    ''' </summary>
    Private Sub 定时设置窗口_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Me.Refresh()
    End Sub
    Private Sub 定时设置窗口_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '------------------------------------------
        定时设置窗口是否已经打开 = True
        '------------------------------------------

        Dim ZDirs As String = Clock.程序.读INI(定时设置文件头, "任务图片路径", "", 程序根目录)
        '设置背景图像
        If Clock.图形图像.文件是否为图片(ZDirs) = True Then
            ' The picture is decoded from an in-memory copy of the file's bytes, so the Bitmap is
            ' built from the MemoryStream rather than from the file path.
            Dim bytes() As Byte = System.IO.File.ReadAllBytes(ZDirs) '读取源图片到字节数组
            Dim bitmap As New Bitmap(New System.IO.MemoryStream(bytes)) '存入位图变量
            Me.BackgroundImage = bitmap
            复选框1.ForeColor = Color.Blue
            复选框2.ForeColor = Color.Blue
            复选框3.ForeColor = Color.Blue
            复选框4.ForeColor = Color.Blue
            复选框5.ForeColor = Color.Blue
            复选框6.ForeColor = Color.Blue
            ' Only when a background picture is loaded is the check box and label text switched to
            ' blue; otherwise the designer colours stay.
            Label7.ForeColor = Color.Blue
            Label6.ForeColor = Color.Blue
            Label3.ForeColor = Color.Blue
            Label4.ForeColor = Color.Blue
            Label1A.ForeColor = Color.Blue
            Label2A.ForeColor = Color.Blue
            Label8.ForeColor = Color.Blue
            Label9.ForeColor = Color.Blue
            Label2.ForeColor = Color.Blue
            Label1.ForeColor = Color.Blue
            Label10.ForeColor = Color.Blue
            Label5.ForeColor = Color.Blue
        End If
        '-----------主窗口----------------
        My.Forms.主窗口.ContextMenuStrip = Nothing
        ' While this dialog is open, right-clicking the main window or its clock display shows no
        ' menu; FormClosed restores both.
        My.Forms.主窗口.时钟显示框.ContextMenuStrip = Nothing
        程序辅助类.读取定时设置()
        ' ISERROR holds three fields split by "|*|": prompt text, password encrypted with key
        ' "888", and picture path, as the close button writes them. The value must contain at
        ' least two separators, because indexes 1 and 2 are read directly. A prompt longer than 50
        ' characters is cut by LSet, so a 60-character prompt keeps only its first 50.
        Dim 提示与密码与图片路径 As String = Clock.程序.读INI(定时设置文件头, "ISERROR", "", 程序根目录)
        提示文本框.Text = If(Split(提示与密码与图片路径, "|*|")(0).Length > 50, _
                        LSet(Split(提示与密码与图片路径, "|*|")(0), 50), _
                        Split(提示与密码与图片路径, "|*|")(0))
        密码文本框.Text = Clock.密法.解密(Split(提示与密码与图片路径, "|*|")(1), CStr(888))
        图片路径文本框.Text = Split(提示与密码与图片路径, "|*|")(2)
        截图目录路径文本框.Text = Clock.程序.读INI(定时设置文件头, "截图目录路径", "", 程序根目录)
    End Sub
    ''' <summary>
    ''' Dragging either the form body or Panel2 moves the window: 移动窗口令牌 is called first, then 移动窗口
    ''' receives the form's handle with the fixed arguments 161, 2 and 0.
    ''' </summary>
    Private Sub 窗口_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown, Panel2.MouseDown
        '-------------------
        移动窗口令牌()
        '-------------------
        移动窗口(CType(Me.Handle, Integer), 161, 2, 0)
    End Sub
    Private Sub 窗口_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove, Panel2.MouseMove
        Dim x As Integer = Me.Location.X
        Dim y As Integer = Me.Location.Y
        ' Keeps the form inside a 窗口宽 by 窗口高 area. Right and bottom are clamped before left and
        ' top, so with 窗口宽 1920 and width 400 an x of 1600 becomes 1520, and a form wider than the
        ' area ends at x 0.
        If x > (窗口宽 - Me.Width) Then
            x = 窗口宽 - Me.Width
        End If
        If y > (窗口高 - Me.Height) Then
            y = 窗口高 - Me.Height
        End If
        If x < 0 Then
            x = 0
        End If
        If y < 0 Then
            y = 0
        End If
        Me.Location = New Point(x, y)
    End Sub
    Private Sub 多选框_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles 复选框1.Click, 复选框2.Click, 复选框3.Click, 复选框4.Click, 复选框5.Click, 复选框6.Click
        ' The clicked box's Tag, which must hold its number 1 to 6, picks which task inputs follow
        ' its Checked state; box 5 only saves the 前三字节匹配 switch, so its case does nothing.
        Select Case sender.Tag
            Case 1
                Dim ZFLAG1 As Boolean = Me.复选框1.Checked
                Me.时间文本框.Enabled = ZFLAG1
                Me.任务框1.Enabled = ZFLAG1
            Case 2
                Dim ZFLAG2 As Boolean = Me.复选框2.Checked
                Me.延时分文本框A.Enabled = ZFLAG2
                Me.延时秒文本框A.Enabled = ZFLAG2
                Me.任务框2.Enabled = ZFLAG2
            Case 3
                Dim ZFLAG3 As Boolean = Me.复选框3.Checked
                Me.延时分文本框B.Enabled = ZFLAG3
                Me.延时秒文本框B.Enabled = ZFLAG3
                Me.任务框3.Enabled = ZFLAG3
            Case 4
                Dim ZFLAG4 As Boolean = Me.复选框4.Checked
                Me.延时分文本框C.Enabled = ZFLAG4
                Me.延时秒文本框C.Enabled = ZFLAG4
                Me.任务框4.Enabled = ZFLAG4
            Case 5
            Case 6
                Dim ZFLAG6 As Boolean = Me.复选框6.Checked
                Me.延时秒文本框D.Enabled = ZFLAG6
                Me.提醒声音框.Enabled = ZFLAG6
        End Select
    End Sub
    ''' <summary>
    ''' Cancelling leaves the path unchanged; the chosen path is saved, inside the ISERROR record,
    ''' only when the close button is pressed.
    ''' </summary>
    Private Sub 图片浏览按钮_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 图片浏览按钮.Click
        '设置默认目录
        OpenFileDialog1.InitialDirectory = 程序根目录
        '设置标题
        OpenFileDialog1.Title = "请选择文件"
        '设置文件名
        OpenFileDialog1.FileName = ""
        '设置文件类型
        OpenFileDialog1.Filter = "图片文件(jpg,bmp,gif,png)|*.jpg;*.bmp;*.gif;*.png"
        '弹出"打开文件"对话框
        If (Me.OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK) Then
            '获取打开文件的文件名
            图片路径文本框.Text = Me.OpenFileDialog1.FileName
        End If
    End Sub
    ''' <summary>
    ''' The selected folder is saved under 截图目录路径 only by the close button.
    ''' </summary>
    Private Sub 截图目录浏览按钮_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 目录浏览按钮.Click
        浏览路径控件.Description = "请选择一个文件夹"                   '浏览路径控件的描述属性，浏览文件夹时显示
        Dim result As DialogResult = 浏览路径控件.ShowDialog()           '显示浏览路径控件，并打开
        If result = System.Windows.Forms.DialogResult.OK Then           '如果选中的按钮是 确定按钮
            截图目录路径文本框.Text = 浏览路径控件.SelectedPath               '路径返回给文本框
        End If
    End Sub
    ''' <summary>
    ''' Each task is stored as "enabled|*|value|*|text|*|" with enabled 1 or 0 from its check box
    ''' and delays as total seconds, e.g. 2 minutes 30 seconds gives 150. The value and text are
    ''' written whether or not the task is enabled; only the leading flag differs.
    ''' </summary>
    Private Sub 关闭按钮_Click(sender As System.Object, e As System.EventArgs) Handles 关闭按钮1.Click
        If Me.复选框2.Checked = True Then
            Clock.程序.写INI(定时设置文件头, "延时任务", 1 & "|*|" & (延时分文本框A.Value * 60 + 延时秒文本框A.Value) & "|*|" & 任务框2.Text & "|*|", 程序根目录)
        Else
            Clock.程序.写INI(定时设置文件头, "延时任务", 0 & "|*|" & (延时分文本框A.Value * 60 + 延时秒文本框A.Value) & "|*|" & 任务框2.Text & "|*|", 程序根目录)
        End If
        If Me.复选框3.Checked = True Then
            Clock.程序.写INI(定时设置文件头, "强制任务", 1 & "|*|" & (延时分文本框B.Value * 60 + 延时秒文本框B.Value) & "|*|" & 任务框3.Text & "|*|", 程序根目录)
        Else
            Clock.程序.写INI(定时设置文件头, "强制任务", 0 & "|*|" & (延时分文本框B.Value * 60 + 延时秒文本框B.Value) & "|*|" & 任务框3.Text & "|*|", 程序根目录)
        End If
        ' The loop task also sets 循环任务已启用 in memory directly, and its key is the variable 循环任务
        ' rather than a literal.
        If Me.复选框4.Checked = True Then
            循环任务已启用 = True
            Clock.程序.写INI(定时设置文件头, 循环任务, 1 & "|*|" & ((延时分文本框C.Value) * 60 + (延时秒文本框C.Value)) & "|*|" & 任务框4.Text & "|*|", 程序根目录)
        Else
            循环任务已启用 = False
            Clock.程序.写INI(定时设置文件头, 循环任务, 0 & "|*|" & ((延时分文本框C.Value) * 60 + (延时秒文本框C.Value)) & "|*|" & 任务框4.Text & "|*|", 程序根目录)
        End If
        If Me.复选框5.Checked = True Then
            Clock.程序.写INI(定时设置文件头, 前三字节匹配, "1", 程序根目录)
        Else
            Clock.程序.写INI(定时设置文件头, 前三字节匹配, "0", 程序根目录)
        End If
        If Me.复选框6.Checked = True Then
            Clock.程序.写INI(定时设置文件头, 提前提醒, 1 & "|*|" & 延时秒文本框D.Value & "|*|" & 提醒声音框.Text & "|*|", 程序根目录)
        Else
            Clock.程序.写INI(定时设置文件头, 提前提醒, 0 & "|*|" & 延时秒文本框D.Value & "|*|" & 提醒声音框.Text & "|*|", 程序根目录)
        End If
        If 复选框1.Checked = True Then
            ' The daily time keeps only hours and minutes in 24-hour form, e.g. 07:05.
            Clock.程序.写INI(定时设置文件头, "定时时间", 1 & "|*|" & 时间文本框.Value.ToString("HH:mm") & "|*|" & 任务框1.Text & "|*|", 程序根目录)
        Else
            Clock.程序.写INI(定时设置文件头, "定时时间", 0 & "|*|" & 时间文本框.Value.ToString("HH:mm") & "|*|" & 任务框1.Text & "|*|", 程序根目录)
        End If
        ' Uses the same three-field layout Load splits, with the password encrypted under the same
        ' key "888" that Load decrypts with.
        Clock.程序.写INI(定时设置文件头, "ISERROR", 提示文本框.Text & "|*|" & Clock.密法.加密(密码文本框.Text, CStr(888)) & "|*|" & 图片路径文本框.Text & "|*|", 程序根目录)
        Clock.程序.写INI(定时设置文件头, "截图目录路径", 截图目录路径文本框.Text, 程序根目录)
        每天定时剩余秒数 = 程序辅助类.每天定时剩余时间()
        每次间隔剩余秒数 = 程序辅助类.每次间隔剩余时间()
        连续空闲剩余秒数 = 程序辅助类.连续空闲剩余时间()
        本次延迟剩余秒数 = 程序辅助类.本次延迟剩余时间()
        程序辅助类.读取定时设置()
        ' Reached after every INI write and after the remaining-second counters and 读取定时设置 are
        ' refreshed; the beep ends the save.
        Clock.系统.播放嘀嘀声(False, 0)
    End Sub
    ''' <summary>
    ''' Puts the caret after the existing text on focus, so typing appends to the shown value.
    ''' </summary>
    Private Sub 延时分文本框A_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles 延时分文本框A.GotFocus
        延时分文本框A.Select(延时分文本框A.Text.Length, 0)
    End Sub
    ''' <summary>
    ''' Handles both minutes and seconds changes: with zero minutes the seconds box cannot go below
    ''' 5, so the delay saved by the close button is at least 5 seconds; any nonzero minutes allows
    ''' 0 seconds, e.g. 1 minute 0 seconds gives 60.
    ''' </summary>
    Private Sub 延时分文本框A_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles 延时分文本框A.ValueChanged, 延时秒文本框A.ValueChanged
        If 延时分文本框A.Value = 0 Then
            延时秒文本框A.Minimum = 5
        Else
            延时秒文本框A.Minimum = 0
        End If
    End Sub
    ''' <summary>
    ''' Same five-second floor for the 强制任务 delay.
    ''' </summary>
    Private Sub 延时分文本框B_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles 延时分文本框B.ValueChanged, 延时秒文本框B.ValueChanged
        If 延时分文本框B.Value = 0 Then
            延时秒文本框B.Minimum = 5
        Else
            延时秒文本框B.Minimum = 0
        End If
    End Sub
    ''' <summary>
    ''' Same five-second floor for the loop task's interval.
    ''' </summary>
    Private Sub 延时分文本框C_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles 延时分文本框C.ValueChanged, 延时秒文本框C.ValueChanged
        If 延时分文本框C.Value = 0 Then
            延时秒文本框C.Minimum = 5
        Else
            延时秒文本框C.Minimum = 0
        End If
    End Sub
End Class
