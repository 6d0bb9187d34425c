Imports System.Threading
Imports Clock
Imports ZalreVia.DFishShow
Imports SharpSxwnl

Partial Public Class 主窗口
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Show is modeless, so the clock keeps running while the calendar window is open, and repeated
    ''' clicks reuse the same window instance.
    ''' </summary>
    Private Sub 万年历_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 万年历.Click
        万年历窗口.Show()
    End Sub

    Private Sub 帮助_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 帮助.Click
        ' The help file is looked up beside the executable and opened by the shell's default
        ' handler; the final 5 is the Win32 show command that displays the opened window.
        ShellExecute(Handle, "Open", Application.StartupPath + "\[电脑石英钟]使用帮助.CHM", Nothing, Nothing, 5)
    End Sub

    ''' <summary>
    ''' ShowDialog is modal, so this handler returns only after the about window closes.
    ''' </summary>
    Private Sub 关于_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关于.Click
        关于窗口.ShowDialog()
    End Sub

    Private Sub 开机自启动_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 开机自启动.Click
        ' The menu item's check image doubles as the on/off state. Nothing means startup is off,
        ' so the click registers it with the "-ZalreVia" argument. Both branches must use the same
        ' entry name so the delete finds the entry the set call made.
        If 开机自启动.Image Is Nothing Then
            开机自启动.Image = My.Resources.Resource1.对钩
            程序.设置特殊启动("京鼎石英钟", Application.ExecutablePath, "-ZalreVia")
        Else
            开机自启动.Image = Nothing
            程序.删除特殊启动("京鼎石英钟")
        End If
    End Sub


    ' 退出窗口
    Private Sub 退出ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        ' This only ends the message loops; the tray icon is released in Dispose.
        Application.Exit()
    End Sub


    ''' <summary>
    ''' The three layer handlers share one pattern. Each takes the menu caption as the layer value,
    ''' saves it as "有影无形|层次|", reapplies mouse pass-through, starts the panel thread and moves the
    ''' check mark to itself.
    ''' </summary>
    Private Sub 自动置顶_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 自动置顶.Click
        窗体层次 = 自动置顶.Text
        程序.写INI("系统配置", "时钟层次", CStr(是否有影无形) & "|" & 窗体层次 & "|", 配置文件路径)
        ' The flag is set only while the 隐藏 item's caption reads "隐藏"; otherwise it keeps its
        ' previous value. Unlike the other two layers, TopMost is not touched here.
        If 隐藏.Text = "隐藏" Then 是否自动置顶 = True
        ' A value of 0 keeps the window clickable; any other value lets mouse input pass through
        ' it.
        If 是否有影无形 = 0 Then
            窗体.鼠标穿透(Handle, False)
        Else
            窗体.鼠标穿透(Handle, True)
        End If
        标准线程 = New Threading.Thread(AddressOf 标准面板委托处理过程)
        ' 标准线程 was created on the line above, so IsAlive is False and the thread always starts.
        ' Each click therefore launches another run of 标准面板委托处理过程.
        If 标准线程.IsAlive = 0 Then 标准线程.Start()
        自动置顶.Image = My.Resources.Resource1.对钩
        普通最前.Image = Nothing
        嵌入桌面.Image = Nothing
    End Sub

    Private Sub 普通最前_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 普通最前.Click
        窗体层次 = 普通最前.Text
        程序.写INI("系统配置", "时钟层次", CStr(是否有影无形) & "|" & 窗体层次 & "|", 配置文件路径)
        Me.TopMost = True
        是否自动置顶 = False
        If 是否有影无形 = 0 Then
            窗体.鼠标穿透(Handle, False)
        Else
            窗体.鼠标穿透(Handle, True)
        End If
        标准线程 = New Threading.Thread(AddressOf 标准面板委托处理过程)
        If 标准线程.IsAlive = 0 Then 标准线程.Start()
        自动置顶.Image = Nothing
        普通最前.Image = My.Resources.Resource1.对钩
        嵌入桌面.Image = Nothing

    End Sub
    Private Sub 嵌入桌面_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 嵌入桌面.Click
        窗体层次 = 嵌入桌面.Text
        程序.写INI("系统配置", "时钟层次", CStr(是否有影无形) & "|" & 窗体层次 & "|", 配置文件路径)
        Me.TopMost = False
        是否自动置顶 = False
        If 是否有影无形 = 0 Then
            窗体.鼠标穿透(Handle, False)
        Else
            窗体.鼠标穿透(Handle, True)
        End If
        标准线程 = New Threading.Thread(AddressOf 标准面板委托处理过程)
        If 标准线程.IsAlive = 0 Then 标准线程.Start()
        自动置顶.Image = Nothing
        普通最前.Image = Nothing
        嵌入桌面.Image = My.Resources.Resource1.对钩

    End Sub
    ''' <summary>
    ''' The current check image decides the new state: no image gives 1, which turns pass-through
    ''' on. The INI line is rewritten after the UI has been updated.
    ''' </summary>
    Private Sub 有影无形_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 有影无形.Click
        是否有影无形 = IIf(有影无形.Image Is Nothing, 1, 0)
        ' On enabling, the voice and the two-second balloon point the user back to the tray icon,
        ' because the window itself no longer takes clicks.
        If 是否有影无形 = 0 Then
            有影无形.Image = Nothing
            窗体.鼠标穿透(Handle, False)
        Else
            有影无形.Image = My.Resources.Resource1.对钩
            窗体.鼠标穿透(Handle, True)
            系统.语音朗读("友情提示， 你已设置窗体有影无形， 如再要设置请点这里。")
            通知栏提示.ShowBalloonTip(2000, "友情提示", "你已设置窗体有影无形，" & vbCrLf & "如再要设置请点这里。", ToolTipIcon.Info)
        End If
        程序.写INI("系统配置", "时钟层次", CStr(是否有影无形) & "|" & 窗体层次 & "|", 配置文件路径)
    End Sub

    Private Sub 透明下拉框_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 透明下拉框.SelectedIndexChanged
        程序.写INI("系统配置", "透明度", 透明下拉框.Text, 配置文件路径)
        ' Alpha is roughly 255 × (1 − percent), for example "50%透明" gives 128. "全透明" maps to 5
        ' rather than 0. Text matching no case leaves 透明度 unchanged.
        Select Case 透明下拉框.Text
            Case "不透明"
                透明度 = 255
            Case "10%透明"
                透明度 = 228
            Case "20%透明"
                透明度 = 203
            Case "30%透明"
                透明度 = 178
            Case "40%透明"
                透明度 = 153
            Case "50%透明"
                透明度 = 128
            Case "60%透明"
                透明度 = 103
            Case "70%透明"
                透明度 = 78
            Case "80%透明"
                透明度 = 53
            Case "90%透明"
                透明度 = 28
            Case "全透明"
                透明度 = 5
        End Select
        ' Every mapped value lies in 0–255, so CByte cannot overflow here.
        m_blong.SourceConstantAlpha = CByte(透明度)
    End Sub

    Private Sub 通知栏提示_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles 通知栏提示.MouseClick
        ' A left click silences the alarm: it stops the shake timer, clears the repeat count and
        ' stops MCI playback.
        If e.Button = MouseButtons.Left Then
            窗口抖动时钟.Stop()
            是否继续震动 = False
            自定义次数 = 0
            MyMCI.停止播放()

        ElseIf e.Button = MouseButtons.Right Then
            ' A right click only beeps when any secondary window is open. All five flags are
            ' evaluated, because Or does not short-circuit.
            If 设置窗口是否打开 Or 定时窗口是否打开 Or 日历窗口是否打开 Or 关于窗口是否打开 Or 校时窗口是否打开 Then
                Beep()
            End If
        End If
        ' This runs for any button, raising the calendar window whenever it is open.
        If 日历窗口是否打开 Then
            SetForegroundWindow(万年历窗口.Handle)
        End If
    End Sub


    Private Sub 通知栏提示_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles 通知栏提示.MouseDoubleClick
        If e.Button = MouseButtons.Left Then
            Dim year As Double
            Dim month As Double
            Dim sss As String
            sss = 程序.读INI("系统配置", "日出位置", , 配置文件路径)
            Dim r, r1 As Integer
            Dim day1 As Integer
            ' "日出位置" is stored as "province index|city index". A value without "|" makes index (1)
            ' raise an exception. An index outside a box's item range also throws when assigned to
            ' SelectedIndex.
            r = Split(sss, "|")(0)
            r1 = Split(sss, "|")(1)

            省份框.SelectedIndex = r
            市县框.SelectedIndex = r1
            year = LunarHelper.year2Ayear(CStr(Now.Year))
            month = Int32.Parse(Now.Month)
            ' Fix truncates both Doubles before the month table is rebuilt for the current year
            ' and month.
            lun.yueLiHTML(Fix(year), Fix(month), curJD)
            day1 = Now.Day
            If day1 > 0 Then
                ' Now.Day is always at least 1, so the day is passed zero-based; for example, the
                ' 15th becomes 14.
                Call showMessD(day1 - 1)
            End If
            Call 系统.语音报时(程序.读INI("系统配置", "语言类型", , 配置文件路径), False, 晨起天亮, 晚上天黑)
            ' Pending window messages are processed before the handler returns.
            Application.DoEvents()
        End If

    End Sub

    Private Sub 通知栏提示_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles 通知栏提示.MouseMove
        Try
            Dim strtip As String
            ' Reads the fields that 获取日期信息 fills. NotifyIcon.Text throws when the string exceeds
            ' its length limit; the empty Catch then leaves the previous text in place.
            strtip = "时间：" & Format(Now(), "H时mm分ss秒") & "  " & GZS & vbCrLf & "公历：" & Format(Now(), "yyyy年M月d日") & "  " & XQJ & vbCrLf & "农历：" & GZN & "  " & 农历日期 & "  " & JQ
            通知栏提示.Text = strtip
        Catch ex As Exception
        End Try
    End Sub

    Public Sub 注册热键()
        ' Id 0 is freed first, so a changed key combination replaces the old one instead of being
        ' added alongside it.
        UnRegisterHotKey(Handle.ToInt32, 0)

        ' "锁屏热键" holds "modifiers|virtual key", matching RegisterHotKey's third and fourth
        ' arguments.
        rja = Split(程序.读INI("系统配置", "锁屏热键", , 配置文件路径), "|")(0)
        rjb = Split(程序.读INI("系统配置", "锁屏热键", , 配置文件路径), "|")(1)
        If RegisterHotKey(Handle.ToInt32, 0, rja, rjb) <> 0 Then
            热键是否注册成功 = True  ' 窗体 或 程序 是否成功注册锁屏热键
        Else
            热键是否注册成功 = False
        End If
    End Sub
    ''' <summary>
    ''' 对热键消息截获处理
    ''' wParam = 序号
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' &H312 is WM_HOTKEY, and wParam carries the registered id. Id 0 locks the screen; id 1
        ' opens the magnifier.
        If m.Msg = &H312 Then
            ' 锁屏设置 is re-read on every press. Its fields are: prompt, encrypted password, image,
            ' effect switch, effect type, maximum bubble and bubble count.
            If m.WParam.ToInt32 = 0 Then
                锁屏提示 = Split(程序.读INI("系统配置", "锁屏设置", , 配置文件路径), "|")(0)
                锁屏密码 = 密法.解密(Split(程序.读INI("系统配置", "锁屏设置", , 配置文件路径), "|")(1), 888)
                锁屏图片 = Split(程序.读INI("系统配置", "锁屏设置", , 配置文件路径), "|")(2)
                是否开启锁屏特效 = Split(程序.读INI("系统配置", "锁屏设置", , 配置文件路径), "|")(3)
                锁屏特效类型 = Split(程序.读INI("系统配置", "锁屏设置", , 配置文件路径), "|")(4)
                最大泡泡 = Split(程序.读INI("系统配置", "锁屏设置", , 配置文件路径), "|")(5)
                泡泡数 = Split(程序.读INI("系统配置", "锁屏设置", , 配置文件路径), "|")(6)
                ' Locking proceeds only when the screen is not already locked, so a second press
                ' while locked does nothing.
                If 屏幕.屏幕是否已锁() = 0 Then
                    If 是否开启锁屏特效 = 1 Then
                        ' Type 1 shows the fish with False as the fifth lock argument, type 2
                        ' passes True without fish, and any other type does both.
                        If 锁屏特效类型 = 1 Then
                            是否关闭宠物鱼 = False
                            If anm文件列表.Count > 0 Then
                                For i As Integer = 0 To anm文件列表.Count - 1
                                    ' anm文件列表 and anm文件名列表 are read with the same index, so they
                                    ' must stay parallel and of equal length.
                                    Dim ff As New AnimalShow(anm文件列表(i))
                                    ff.关闭菜单.Text = "关闭" & anm文件名列表(i)
                                    ff.Show()
                                Next
                            End If
                            屏幕.锁屏(锁屏提示, 锁屏密码, 锁屏图片, 0, False, 最大泡泡, 泡泡数)
                        ElseIf 锁屏特效类型 = 2 Then
                            屏幕.锁屏(锁屏提示, 锁屏密码, 锁屏图片, 0, True, 最大泡泡, 泡泡数)
                        Else
                            是否关闭宠物鱼 = False
                            If anm文件列表.Count > 0 Then
                                For i As Integer = 0 To anm文件列表.Count - 1
                                    Dim ff As New AnimalShow(anm文件列表(i))
                                    ff.关闭菜单.Text = "关闭" & anm文件名列表(i)
                                    ff.Show()
                                Next
                            End If
                            屏幕.锁屏(锁屏提示, 锁屏密码, 锁屏图片, 0, True, 最大泡泡, 泡泡数)
                        End If
                    Else
                        屏幕.锁屏(锁屏提示, 锁屏密码, 锁屏图片, 0, False, 最大泡泡, 泡泡数)
                    End If
                End If
            End If
            If m.WParam.ToInt32 = 1 Then

                ' A count of 0 means no magnifier is open, which prevents a second one. ShowDialog
                ' runs a nested loop, so this WndProc call returns only after the magnifier
                ' closes.
                If 放大镜窗口.counForm = 0 Then
                    Me.Cursor = Cursors.Default
                    Dim DJ As New 放大镜
                    Dim JDC As 放大镜窗口
                    JDC = New 放大镜窗口(DJ, Cursor.Position)
                    JDC.ShowDialog()
                End If
            End If
        End If

        If m.Msg = MM_MCINOTIFY Then '判断是否为自定义音频播放完以后发送过来的消息 判断自定义播放次数
            自定义次数 -= 1
            If 自定义次数 > 0 Then '是否播放多次,如果播放多次的话
                MyMCI.播放音频(音频文件, 自定义次数, Handle) '进行-1次播放。
            Else '否则
                正在播放音频 = False
            End If
        End If
        ' Every message, handled or not, still reaches the base form.
        MyBase.WndProc(m)
    End Sub

    Private Sub 获取日期信息()
        Try
            Dim sameVarA As String
            Dim I() As String
            Dim AA() As String
            Dim sam As String
            Dim tom As String
            Dim TomDT As System.DateTime
            sam = ""
            tom = ""
            TomDT = Now.AddDays(1)
            ' During hour 23 the year, month and day values come from tomorrow's record, so they
            ' switch at 23:00 instead of midnight.
            If Now.Hour = 23 Then
                sameVarA = 中国农历.获取实时日期信息(TomDT.Year, TomDT.Month, TomDT.Day)
                If sameVarA <> "" Then
                    sam = sam & 中国农历.获取实时日期信息(TomDT.Year, TomDT.Month, TomDT.Day)
                    I = Split(sam, ",")
                    GZN = I(2)
                    GZY = I(3)
                    GZR = I(4)
                Else
                    ' An empty record for tomorrow returns early with all fields unchanged.
                    Return
                End If
            End If
            sameVarA = 中国农历.获取实时日期信息(Now.Year, Now.Month, Now.Day)
            If sameVarA <> "" Then
                tom = tom & sameVarA

                AA = Split(tom, ",")
                If Now.Hour <> 23 Then
                    GZN = AA(2)
                    GZY = AA(3)
                    GZR = AA(4)
                End If
                ' Integer division pairs the hours. Hour 0 gives index 5, hours 1–2 give 6, and
                ' hour 23 gives 5 + 12 = 17, so entries 5 to 17 are used.
                GZS = AA(5 + (Now.Hour + 1) \ 2) '计算时辰
                XQJ = AA(19) '星期几
                JQ = AA(20) ' 节气
                节日提示 = ""
                Dim 公历节日, 农历节日, 星期节日 As String
                公历节日 = 节日相关.获取公历节日(Now.Year, Now.Month, Now.Day)
                农历节日 = 节日相关.获取农历节日(Now.Year, AA(0) & AA(1))
                星期节日 = 节日相关.获取星期节日(Now.Year, Now.Month, Now.Day)
                ' Festivals are joined in lunar, weekday and Gregorian order, each followed by a
                ' space.
                If 农历节日 <> "" Then 节日提示 = 节日提示 & 农历节日 & " "
                If 星期节日 <> "" Then 节日提示 = 节日提示 & 星期节日 & " "
                If 公历节日 <> "" Then 节日提示 = 节日提示 & 公历节日 & " "
                农历月 = AA(0)
                农历日 = AA(1)
                农历日期 = AA(0) & AA(1)
                Return
            End If
        Catch ex As Exception

        End Try
    End Sub

    Sub 图片指针参数()

        时针新区域.X = (时针全宽 / 2.0F) * -1
        时针新区域.Y = (时针前长) * -1
        时针新区域.Width = 时针全宽
        时针新区域.Height = 时针全长

        分针新区域.X = (分针全宽 / 2.0F) * -1
        分针新区域.Y = (分针前长) * -1
        分针新区域.Width = 分针全宽
        分针新区域.Height = 分针全长

        秒针新区域.X = (秒针全宽 / 2.0F) * -1
        秒针新区域.Y = (秒针长度) * -1
        秒针新区域.Width = 秒针全宽
        秒针新区域.Height = 秒针全长
        时针旧区域.X = 0
        时针旧区域.Y = 0
        时针旧区域.Width = 时针大小.Width
        时针旧区域.Height = 时针大小.Height

        分针旧区域.X = 0
        分针旧区域.Y = 0
        分针旧区域.Width = 分针大小.Width
        分针旧区域.Height = 分针大小.Height

        秒针旧区域.X = 0
        秒针旧区域.Y = 0
        秒针旧区域.Width = 秒针大小.Width
        秒针旧区域.Height = 秒针大小.Height
    End Sub

    Private Sub 工具提示()

        ' TickCount is a signed millisecond count. Masking it into a Long treats it as unsigned
        ' before dividing down to seconds; for example, 3,725,000 ms gives 3725 s, which is 1 h 2
        ' min 5 s.
        Dim jcs As Integer = CInt((Environment.TickCount And &HFFFFFFFFL) \ 1000)
        Dim xst As Integer = CInt(Fix(jcs / 3600))
        Dim xsf As Integer = CInt(Fix((jcs - xst * 3600) / 60))
        Dim xss As Integer = jcs Mod (60)
        ' The festival line is added only when 获取日期信息 found at least one festival.
        If 节日提示 = "" Then
            工具提示控件.SetToolTip(Me, "时间： " & Format(Now(), "H时mm分ss秒") & "  " & GZS & vbCrLf & "公历： " & Format(Now(), "yyyy年M月d日") & "  " & XQJ & vbCrLf & "农历： " & GZN & "  " & 农历日期 & "  " & JQ & vbCrLf & "          " & GZY & "  " & GZR & "  " & vbCrLf & "系统已启动： " & xst & "时" & xsf & "分" & xss & "秒")
        Else
            工具提示控件.SetToolTip(Me, "时间： " & Format(Now(), "H时mm分ss秒") & "  " & GZS & vbCrLf & "公历： " & Format(Now(), "yyyy年M月d日") & "  " & XQJ & vbCrLf & "农历： " & GZN & "  " & 农历日期 & "  " & JQ & vbCrLf & "          " & GZY & "  " & GZR & "  " & vbCrLf & "节日： " & 节日提示 & vbCrLf & "系统已启动： " & xst & "时" & xsf & "分" & xss & "秒")
        End If
    End Sub


End Class
