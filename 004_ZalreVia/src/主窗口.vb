Imports ZalreVia.系统配置模块
Imports Clock
Imports SharpSxwnl
Partial Public Class 主窗口
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads. Each step depends on the one before, and any exception thrown
    ''' before the date step is shown by the message box at the end, which skips every later step.
    ''' </summary>
    Private Sub 主窗口_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
           
            ' The cross-thread check is turned off before the clock thread and the weather thread
            ' start below, because both set controls from outside the UI thread.
            CheckForIllegalCrossThreadCalls = False

            LoadAnimal()

            ' A data file with default content is created only when it is missing. This must
            ' happen before 加载软件设置 and before the reads of the timer file below.
            If Not IO.File.Exists(配置文件路径) Then 程序辅助类.生成配置文件()
            If Not IO.File.Exists(节日文件路径) Then 程序辅助类.创建节日文件()
            If Not IO.File.Exists(备忘文件路径) Then 程序辅助类.创建备忘文件()
            If Not IO.File.Exists(定时文件路径) Then 程序辅助类.创建定时文件()

            加载软件设置()
            获取日期信息()
            节日相关.初始化节日()

            '实现窗体支持鼠标拖放
            窗体.窗体支持鼠标拖动(Me, True, True)
            '设置当天号数
            今天号数 = DateTime.Now.ToShortDateString
            '加载相应的任务栏图标
            If DateAndTime.Now.DayOfWeek = DayOfWeek.Saturday Or Now.DayOfWeek = DayOfWeek.Sunday Then
                通知栏提示.Icon = New Icon(GetEmbeddedResource("ZalreVia.z" & 今天号数.Day & ".ico"))
            Else
                通知栏提示.Icon = New Icon(GetEmbeddedResource("ZalreVia." & 今天号数.Day & ".ico"))
            End If

            ' The hour picks one of four offset sets. Because And binds tighter than Or, the
            ' second branch covers hour 0 and hours 2 to 9. The branches cover every hour from 0
            ' to 23. Example: at hour 1 with scale 1.5, 误差修正 is 10, 模式6误差修正 is -8 and 模式2比例误差修正 is
            ' 11.
            If Now.Hour = 1 Then
                误差修正 = 10
                模式6误差修正 = -8

                ' 缩放比例 was set by 加载软件设置 above. A scale that is not in this list leaves 模式2比例误差修正
                ' unchanged.
                Dim i = 缩放比例
                If i = 0.25 Then
                    模式2比例误差修正 = 2
                ElseIf i = 0.5 Then
                    模式2比例误差修正 = 4
                ElseIf i = 0.75 Then
                    模式2比例误差修正 = 5
                ElseIf i = 1 Then
                    模式2比例误差修正 = 7
                ElseIf i = 1.25 Then
                    模式2比例误差修正 = 9
                ElseIf i = 1.5 Then
                    模式2比例误差修正 = 11
                ElseIf i = 1.75 Then
                    模式2比例误差修正 = 13
                ElseIf i = 2 Then
                    模式2比例误差修正 = 15
                ElseIf i = 2.5 Then
                    模式2比例误差修正 = 18
                ElseIf i = 3 Then
                    模式2比例误差修正 = 21
                ElseIf i = 3.5 Then
                    模式2比例误差修正 = 24
                ElseIf i = 4 Then
                    模式2比例误差修正 = 27
                ElseIf i = 4.5 Then
                    模式2比例误差修正 = 30
                ElseIf i = 5 Then
                    模式2比例误差修正 = 33
                ElseIf i = 5.5 Then
                    模式2比例误差修正 = 36
                ElseIf i = 6 Then
                    模式2比例误差修正 = 43
                ElseIf i = 7 Then
                    模式2比例误差修正 = 49
                ElseIf i = 8 Then
                    模式2比例误差修正 = 55
                End If
               
            ElseIf Now.Hour > 1 And Now.Hour < 10 Or Now.Hour = 0 Then
                误差修正 = 18
                模式6误差修正 = 0
                ' The table for hours 0 and 2 to 9 runs from 3 at scale 0.25 up to 63 at scale 8.
                Dim i = 缩放比例
                If i = 0.25 Then
                    模式2比例误差修正 = 3
                ElseIf i = 0.5 Then
                    模式2比例误差修正 = 6
                ElseIf i = 0.75 Then
                    模式2比例误差修正 = 8
                ElseIf i = 1 Then
                    模式2比例误差修正 = 10
                ElseIf i = 1.25 Then
                    模式2比例误差修正 = 12
                ElseIf i = 1.5 Then
                    模式2比例误差修正 = 14
                ElseIf i = 1.75 Then
                    模式2比例误差修正 = 16
                ElseIf i = 2 Then
                    模式2比例误差修正 = 18
                ElseIf i = 2.5 Then
                    模式2比例误差修正 = 26
                ElseIf i = 3 Then
                    模式2比例误差修正 = 29
                ElseIf i = 3.5 Then
                    模式2比例误差修正 = 32
                ElseIf i = 4 Then
                    模式2比例误差修正 = 35
                ElseIf i = 4.5 Then
                    模式2比例误差修正 = 38
                ElseIf i = 5 Then
                    模式2比例误差修正 = 41
                ElseIf i = 5.5 Then
                    模式2比例误差修正 = 44
                ElseIf i = 6 Then
                    模式2比例误差修正 = 51
                ElseIf i = 7 Then
                    模式2比例误差修正 = 57
                ElseIf i = 8 Then
                    模式2比例误差修正 = 63
                End If
            ElseIf Now.Hour > 9 And Now.Hour < 20 Then
                误差修正 = -2
                模式6误差修正 = 0
                ' The daytime table for hours 10 to 19 is 0 or negative and drops in steps of 2 as
                ' the scale grows.
                Dim i = 缩放比例
                If i = 0.25 Then
                    模式2比例误差修正 = 0
                ElseIf i = 0.5 Then
                    模式2比例误差修正 = 0
                ElseIf i = 0.75 Then
                    模式2比例误差修正 = 0
                ElseIf i = 1 Then
                    模式2比例误差修正 = 0
                ElseIf i = 1.25 Then
                    模式2比例误差修正 = -2
                ElseIf i = 1.5 Then
                    模式2比例误差修正 = -2
                ElseIf i = 1.75 Then
                    模式2比例误差修正 = -2
                ElseIf i = 2 Then
                    模式2比例误差修正 = -2
                ElseIf i = 2.5 Then
                    模式2比例误差修正 = -4
                ElseIf i = 3 Then
                    模式2比例误差修正 = -4
                ElseIf i = 3.5 Then
                    模式2比例误差修正 = -4
                ElseIf i = 4 Then
                    模式2比例误差修正 = -4
                ElseIf i = 4.5 Then
                    模式2比例误差修正 = -6
                ElseIf i = 5 Then
                    模式2比例误差修正 = -6
                ElseIf i = 5.5 Then
                    模式2比例误差修正 = -6
                ElseIf i = 6 Then
                    模式2比例误差修正 = -6
                ElseIf i = 7 Then
                    模式2比例误差修正 = -10
                ElseIf i = 8 Then
                    模式2比例误差修正 = -10
                End If
            ElseIf Now.Hour > 19 Then
                误差修正 = 3
                模式6误差修正 = 8
                ' The evening table for hours 20 to 23 is the daytime pattern with the sign
                ' flipped, plus 1.
                Dim i = 缩放比例
                If i = 0.25 Then
                    模式2比例误差修正 = 1
                ElseIf i = 0.5 Then
                    模式2比例误差修正 = 1
                ElseIf i = 0.75 Then
                    模式2比例误差修正 = 1
                ElseIf i = 1 Then
                    模式2比例误差修正 = 1
                ElseIf i = 1.25 Then
                    模式2比例误差修正 = 3
                ElseIf i = 1.5 Then
                    模式2比例误差修正 = 3
                ElseIf i = 1.75 Then
                    模式2比例误差修正 = 3
                ElseIf i = 2 Then
                    模式2比例误差修正 = 3
                ElseIf i = 2.5 Then
                    模式2比例误差修正 = 5
                ElseIf i = 3 Then
                    模式2比例误差修正 = 5
                ElseIf i = 3.5 Then
                    模式2比例误差修正 = 5
                ElseIf i = 4 Then
                    模式2比例误差修正 = 5
                ElseIf i = 4.5 Then
                    模式2比例误差修正 = 7
                ElseIf i = 5 Then
                    模式2比例误差修正 = 7
                ElseIf i = 5.5 Then
                    模式2比例误差修正 = 7
                ElseIf i = 6 Then
                    模式2比例误差修正 = 7
                ElseIf i = 7 Then
                    模式2比例误差修正 = 11
                ElseIf i = 8 Then
                    模式2比例误差修正 = 11
                End If

            End If

            注册热键()

            '加载软件中的项目名称
            项目全称 = Split(My.Computer.FileSystem.ReadAllText(定时文件路径, System.Text.Encoding.GetEncoding("gb2312")), vbCrLf)
            '设置文本点击格式
            是否有影无形 = Split(程序.读INI("系统配置", "时钟层次", "", 配置文件路径), "|")(0)
            ' The first field of 时钟层次 ("flag|layer") sets mouse pass-through. Values other than 0
            ' and 1 change nothing.
            Select Case 是否有影无形
                Case 0
                    有影无形.Image = Nothing
                    窗体.鼠标穿透(CInt(Me.Handle), False)
                Case 1
                    有影无形.Image = My.Resources.Resource1.对钩
                    窗体.鼠标穿透(CInt(Me.Handle), True)
            End Select
            窗体层次 = Split(程序.读INI("系统配置", "时钟层次", "", 配置文件路径), "|")(1)
            '设置窗体层次
            Select Case 窗体层次
                Case "自动置顶"
                    ' Auto-topmost is armed only when the clock is set visible. 隐藏.Text was set
                    ' from the same 是否可视 key in 加载软件设置. TopMost itself is not changed in this
                    ' branch.
                    If 程序.读INI("系统配置", "是否可视", "", 配置文件路径) = 1 And 隐藏.Text = "隐藏" Then 是否自动置顶 = True
                    自动置顶.Image = My.Resources.Resource1.对钩
                    普通最前.Image = Nothing
                    嵌入桌面.Image = Nothing
                Case "普通最前"
                    Me.TopMost = True
                    是否自动置顶 = False
                    自动置顶.Image = Nothing
                    普通最前.Image = My.Resources.Resource1.对钩
                    嵌入桌面.Image = Nothing
                Case "嵌入桌面"
                    Me.TopMost = False
                    是否自动置顶 = False
                    自动置顶.Image = Nothing
                    普通最前.Image = Nothing
                    嵌入桌面.Image = My.Resources.Resource1.对钩
            End Select
            '加载背景图片
            背景图片 = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(图片路径)))
            ' The window takes the image size times the scale, so a 200×200 face at scale 1.5
            ' gives a 300×300 window.
            Me.Width = CInt(背景图片.Width * 缩放比例)
            Me.Height = CInt(背景图片.Height * 缩放比例)
            窗体句柄 = Handle
            窗体DC = GetDC(窗体句柄)
            内存DC = CreateCompatibleDC(窗体DC)
            位图 = CreateCompatibleBitmap(窗体DC, CInt(背景图片.Width * 缩放比例), CInt(背景图片.Height * 缩放比例))
            ' The bitmap must be selected into the memory DC before Graphics.FromHdc, so that
            ' drawing lands in that bitmap.
            SelectObject(内存DC, 位图)
            画布 = Graphics.FromHdc(内存DC)
            画布.DrawImage(背景图片, 0, 0, Me.Width, Me.Height)
            画布.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            画布.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            字符格式.Alignment = StringAlignment.Center
            字符格式.LineAlignment = StringAlignment.Center
            ' This is the source origin that UpdateLayeredWindow reads from the memory DC.
            poi.X = 0
            poi.Y = 0

            Try
                ' -20 is GWL_EXSTYLE and 524288 is WS_EX_LAYERED. The layered style has to be set
                ' before UpdateLayeredWindow can be used.
                SetWindowLongA(窗体句柄, -20, GetWindowLongA(窗体句柄, -20) Or 524288)
                ' Flag 2 is ULW_ALPHA, so the BLENDFUNCTION built in 加载软件设置 applies both the
                ' per-pixel alpha and the overall transparency.
                UpdateLayeredWindow(窗体句柄, 窗体DC, 0, Me.Size, 内存DC, poi, 0, m_blong, 2)
                画布.Dispose()
                背景图片.Dispose()
                背景图片 = Nothing
                ' The GDI objects are released once the window has taken the image. Any exception
                ' in this block is swallowed, so loading goes on.
                DeleteDC(窗体DC)
                ReleaseDC(New IntPtr(0), 窗体DC)
                DeleteDC(内存DC)
                DeleteObject(位图)
                Me.Refresh()
            Catch ex As Exception

            End Try
            '加载时钟刷新
            标准线程 = New Threading.Thread(AddressOf 标准面板委托处理过程)
            ' The thread has just been created, so IsAlive is False and Start always runs.
            If 标准线程.IsAlive = False Then 标准线程.Start()
            '设置窗体位置
            Dim wzstr As String = 程序.读INI("系统配置", "窗口位置", "", 配置文件路径)
            ' 窗口位置 is stored as "x|y|", the format written by MouseUp. Text that is not numeric
            ' throws, and the outer handler catches it.
            Dim x As Integer = Split(wzstr, "|")(0)
            Dim y As Integer = Split(wzstr, "|")(1)
            ' Flags 5 are SWP_NOSIZE | SWP_NOZORDER, so only the position changes and the Width
            ' and Height arguments are ignored.
            SetWindowPos(Handle, 0, x, y, Width, Height, 5)
            OldLocation = Location

            '读取注册表,判断开机自启动是否手动设置过
            Dim regKey As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", False)
            ' The tick only shows whether an entry with this name exists under the machine-wide
            ' Run key. The key is opened read-only.
            Dim value = regKey.GetValue("京鼎石英钟")
            If IsNothing(value) Then
                开机自启动.Image = Nothing
            Else
                开机自启动.Image = My.Resources.Resource1.对钩
            End If

            regKey.Close()

            ' An empty date string ends Load here. The weather thread, the province list, the
            ' calendar and the cursors are then never set up.
            Dim zhou = 中国农历.获取日期信息(Now.Year, Now.Month, Now.Day)
            If zhou = "" Then Exit Sub
            Dim p = Split(zhou, ",")
            Dim zx = p(0)
            ' The lunar month field and the first two characters of the day field form the key
            ' passed to 获取农历节日.
            Dim rx = Strings.Left(p(1), 2)
            Dim gl = 节日相关.获取公历节日(DateAndTime.Now.Year, Now.Month, Now.Day)
            Dim nl = 节日相关.获取农历节日(Now.Year, zx & rx)
            Dim xq = 节日相关.获取星期节日(Now.Year, Now.Month, Now.Day)
            特别农历 = p(24)
            Dim st = p(19)
            ' Non-empty pieces are appended to 弹窗提示 in a fixed order: special term, lunar,
            ' weekday, solar, then 特别农历. The text is added to what 弹窗提示 already holds.
            If st <> "" Then 弹窗提示 &= st & " "
            If nl <> "" Then 弹窗提示 &= nl & " "
            If xq <> "" Then 弹窗提示 &= xq & " "
            If gl <> "" Then 弹窗提示 &= gl & " "
            If 特别农历 <> "" Then 弹窗提示 &= 特别农历

            ' The weather pages are downloaded on a separate thread, so the network calls do not
            ' hold up startup.
            TQ_Thread = New Threading.Thread(AddressOf 获取天气信息)
            If TQ_Thread.IsAlive = False Then TQ_Thread.Start()

            ' The greeting is spoken and the balloon is shown only when at least one festival or
            ' term was found.
            If 弹窗提示 <> "" Then
                系统.语音朗读(" 今天是 " & 弹窗提示)
                通知栏提示.ShowBalloonTip(2000, "今天是", 弹窗提示, ToolTipIcon.Info)
            End If

            ' Items 0 to 31 of 省份 are added, which is 32 provinces. These indexes are the ones
            ' stored in 日出位置.
            For i = 0 To 31
                省份框.Items.Add(省份(i))
            Next
            Dim ssss As DateTime = DateTime.Now
            ' curTZ is the negated UTC offset in hours. At UTC+8 it is -8.
            curTZ = TimeZone.CurrentTimeZone.GetUtcOffset(ssss).Negate.TotalHours
            ' Milliseconds divided by 86400000 give days since 1970. Taking away 10957.5 counts
            ' from noon on 2000-01-01 instead. Taking away curTZ/24 moves the count to local time,
            ' so at UTC+8 it adds 8/24.
            curJD = LunarHelper.NowUTCmsSince19700101(ssss) / 86400000 - 10957.5 - curTZ / 24
            ' Adding 2451545 turns the J2000-based day count into a Julian Day.
            Call JD.setFromJD(curJD + 2451545)
            curJD = LunarHelper.int2(curJD + 0.5)
            Dim yc As String = 程序.读INI("系统配置", "日出位置", "", 配置文件路径)
            ' 日出位置 holds "province|city" indexes. The province index is set before the city index.
            Dim 省份号 As Integer = Split(yc, "|")(0)
            Dim 市县号 As Integer = Split(yc, "|")(1)
            省份框.SelectedIndex = 省份号
            市县框.SelectedIndex = 市县号
            Dim zhoux As Double = LunarHelper.year2Ayear(CStr(DateAndTime.Now.Year))
            Dim yuex As Double = Integer.Parse(CStr(DateAndTime.Now.Month))
            lun.yueLiHTML(CInt(Math.Truncate(zhoux)), CInt(Math.Truncate(yuex)), curJD)

            Dim D = Now.Day()
            ' showMessD takes a zero-based day, so the 15th is passed as 14.
            If D > 0 Then showMessD(D - 1)

            Dim Cur方法1 As New Bitmap(GetEmbeddedResource("ZalreVia.时钟光标.png"))
            ' The resource bitmap is copied and turned into an icon handle, which then becomes a
            ' custom cursor.
            Dim Cur方法2 As New Bitmap(Cur方法1)
            Dim Cur方法3 As IntPtr = Cur方法2.GetHicon
            时钟cur = New Windows.Forms.Cursor(Cur方法3)

            Dim Cur方法12 As New Bitmap(GetEmbeddedResource("ZalreVia.左右拖动光标.png"))
            Dim Cur方法22 As New Bitmap(Cur方法12)
            Dim Cur方法32 As IntPtr = Cur方法22.GetHicon
            左右移动cur = New Windows.Forms.Cursor(Cur方法32)
        Catch ex As Exception
            ' This reports the step that failed. Steps after it were not run.
            MsgBox("加载主窗口失败：" & ex.Message, MsgBoxStyle.Critical, "友情提示")
        End Try
    End Sub

    Private Sub 主窗口_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The same 是否可视 key decides the state here as in 加载软件设置. A value of 1 positions and shows
        ' the window, and any other value hides it.
        Dim Value As Integer = 程序.读INI("系统配置", "是否可视", "", 配置文件路径)
        If Value = 1 Then
            '鼠标坐标可视时，窗体放到原来的位置上且可视
            程序辅助类.设置主窗口位置()
            Show()
            Activate()
            隐藏.Text = "隐藏"
            隐藏.Image = My.Resources.Resource1.隐藏
        Else
            Hide()
            隐藏.Text = "显示时钟"
            隐藏.Image = My.Resources.Resource1.显示
        End If
        ' Timer1 starts whether the clock is shown or hidden.
        Me.Timer1.Start()
    End Sub
    '双击时实现朗读
    Private Sub 主窗口_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
        ' A double-click re-applies the saved location, redraws the current month, then speaks the
        ' time.
        Dim wz = 程序.读INI("系统配置", "日出位置", "", 配置文件路径)
        Dim 省份号 As Integer = Split(wz, "|")(0)
        Dim 市县号 As Integer = Split(wz, "|")(1)
        省份框.SelectedIndex = 省份号
        市县框.SelectedIndex = 市县号
        Dim zhoux22 As Double = LunarHelper.year2Ayear(CStr(DateAndTime.Now.Year))
        Dim yuex22 As Double = Integer.Parse(CStr(DateAndTime.Now.Month))
        lun.yueLiHTML(CInt(Math.Truncate(zhoux22)), CInt(Math.Truncate(yuex22)), curJD)

        Dim D = Now.Day()
        If D > 0 Then showMessD(D - 1)
        系统.语音报时(程序.读INI("系统配置", "语言类型", "", 配置文件路径), False, 晨起天亮, 晚上天黑)
    End Sub
    '右键单击时实现菜单弹出
    Private Sub 主窗口_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
        是否继续震动 = False
        自定义次数 = 0
        ' Every click, with either button, stops the vibration, resets the custom count and stops
        ' playback.
        MyMCI.停止播放()
        If e.Button = MouseButtons.Right Then
            ' A right-click while any child window is open only beeps.
            If 设置窗口是否打开 Or 定时窗口是否打开 Or 日历窗口是否打开 Or 关于窗口是否打开 Or 校时窗口是否打开 Then Beep()
        Else
            ' A left-click stops the shaking timer only during minute 0.
            If Now.Minute = 0 Then 窗口抖动时钟.Stop()
        End If
        If 日历窗口是否打开 Then SetForegroundWindow(万年历窗口.Handle)
    End Sub

    Private Sub 主窗口_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        获取日期信息()
        工具提示()
        Application.DoEvents()
        Cursor = 手形打开
    End Sub

    Private Sub 主窗口_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        ' This grabbed-hand cursor is swapped back in MouseUp.
        Cursor = 手形关闭
        '只是多了一个Me.ContextMenuStrip，要不然菜单弹出时不能立即消失
        If e.Button = MouseButtons.Right Then
            'EnumWindows参数：它需要一个地址参数。这不是一个普通地址，而是一个委托类型包含的函数地址，所以必须传递一个委托类型实例参数。 
            Dim callback As EnumThreadWindowsCallback = AddressOf EnumWindowsCallback
            ' 调用API函数，函数将对每个窗口调用回调函数EnumCallback，传递窗口句柄到回调函数中，直到回调函数返回FALSE或者所有窗口都被列举完毕止。 
            Dim success As Boolean = EnumWindows(callback, IntPtr.Zero)
            ' When EnumWindows returns False, the callback stopped the enumeration. Both menus are
            ' then detached so that no menu opens.
            If Not success Then
                Me.ContextMenuStrip = Nothing
                通知栏提示.ContextMenuStrip = Nothing
                Beep()
            Else
                ' The menu is attached only when none of the five child windows is open.
                If Not 设置窗口是否打开 And Not 定时窗口是否打开 And Not 日历窗口是否打开 And Not 关于窗口是否打开 And Not 校时窗口是否打开 Then
                    Me.ContextMenuStrip = 菜单
                    通知栏提示.ContextMenuStrip = 菜单
                End If
            End If
        End If
    End Sub

    Private Sub 主窗口_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        Cursor = 手形打开
        Dim x, y As Integer
        Dim p As Point = Location
        x = p.X
        y = p.Y
        ' The saved position is clamped to the screen. On a 1920-wide screen with a 300-wide
        ' window, x = -30 is saved as 0 and x = 1700 is saved as 1620.
        If x < 0 Then x = 0
        If y < 0 Then y = 0
        If x > 屏幕宽度 - Me.Width Then x = 屏幕宽度 - Me.Width
        If y > 屏幕高度 - Me.Height Then y = 屏幕高度 - Me.Height
        程序.写INI("系统配置", "窗口位置", CStr(x) & "|" & CStr(y) & "|", 配置文件路径)
        程序辅助类.设置主窗口位置()
    End Sub
    Private Sub 主窗口_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' This frees the two hotkey ids, 0 and 1, that this form holds.
        UnRegisterHotKey(Handle.ToInt32, 0)
        UnRegisterHotKey(Handle.ToInt32, 1)
        ' The font collection reads the digital font from this memory for as long as it is used.
        System.Runtime.InteropServices.Marshal.FreeCoTaskMem(fontptr)
        通知栏提示.Dispose()
        Dispose()
    End Sub

    ''' <summary>
    ''' Reads every file in the Animal folder whose name ends in .anm, in any letter case, into
    ''' anm文件列表.
    ''' </summary>
    Public Sub LoadAnimal()
        If IO.Directory.Exists(System.Windows.Forms.Application.StartupPath & "\Animal") Then
            Dim strFileName As String
            Dim strFiles() As String
            strFiles = IO.Directory.GetFiles(Application.StartupPath & "\Animal")
            For Each strFileName In strFiles
                '加载所有的.anm文件         
                If strFileName.ToUpper.EndsWith(".ANM") Then
                    Try
                        ' The name is added before deserializing. A file that fails to deserialize
                        ' still leaves its name in anm文件名列表, so the two lists can differ in
                        ' length.
                        anm文件名列表.Add(IO.Path.GetFileNameWithoutExtension(strFileName.ToString))
                        Dim ICN_ANM As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                        Dim InStream As IO.FileStream = IO.File.OpenRead(strFileName)
                        ICN_ANM = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
                        ' The object is deserialized with BinaryFormatter as a DFishShow.Animal.
                        ' Any failure is swallowed and the loop moves on to the next file.
                        Dim NewAnimal As Global.DFishShow.Animal = ICN_ANM.Deserialize(InStream)
                        InStream.Close()
                        anm文件列表.Add(NewAnimal)
                    Catch
                    End Try
                End If
            Next
        End If
    End Sub
End Class
