' Drives the clock window's periodic behaviour from several timers. The main tick keeps the window
' topmost and starts or stops the second-hand sound for the chosen hand mode. It also swaps the
' tray icon when the date changes, runs the hourly and half-hourly chimes with a window shake, and
' recalibrates offset corrections by hour and scale. It schedules memory cleanup and weather
' fetching by tick count. Other timers redraw the face and shake the window through the shared
' fields OldLocation and 停止, and the hourly shake reads the 抖动 counter that the main tick advances
' and resets.
Imports System.Threading
Imports Clock

Partial Public Class 主窗口
    Inherits System.Windows.Forms.Form

    '工作线程,推进显示
    '计时器事件处理过程,工作线程开始
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Static so both counts survive between ticks; they drive the every-10-tick cleanup and
        ' the every-600-tick weather fetch below.
        Static 清理计数 As Integer
        Static 天气计数 As Integer
        ' Any exception ends the whole tick silently through the Catch, so an early failure skips
        ' every later step of that tick, including 项目倒计时. A malformed INI value is one such
        ' failure.
        Try
            ' Topmost is re-applied on each tick, but only while none of the settings, timer,
            ' calendar or time-sync windows is open, so those dialogs stay uncovered.
            If 是否自动置顶 = True And 设置窗口是否打开 = False And 定时窗口是否打开 = False And 日历窗口是否打开 = False _
            And 校时窗口是否打开 = False Then
                SetWindowPos(Me.Handle, -1, 0, 0, 0, 0, 83)
            End If
            ' With the second-hand sound on and the window shown, hand mode 0 plays one short clip
            ' per tick: 滴答 when 反弹效果 is 1, otherwise 滴. Mode 1 starts the continuous loop, and any
            ' other mode plays the half-auto clip. In every other case the loop and any chime
            ' audio are stopped.
            If 秒针音效 = 1 Then
                If 隐藏.Text = "隐藏" Then
                    If 秒针转动效果 = 0 Then
                        If 反弹效果 = 1 Then
                            ' A new one-shot thread starts only when the previous one has finished
                            ' and no chime or other sound is playing. 播放全自动音效(False) turns the
                            ' continuous loop off first so the two sounds never overlap.
                            If 滴答音效线程.IsAlive = False And 是否正在报时 = False And 是否正在播放音效 = False Then
                                播放全自动音效(False)
                                滴答音效线程 = New Threading.Thread(AddressOf 播放秒针滴答音效)
                                滴答音效线程.Start()
                            End If
                        Else
                            If 滴音效线程.IsAlive = False And 是否正在报时 = False And 是否正在播放音效 = False Then
                                播放全自动音效(False)
                                If 滴音效线程.IsAlive = False Then
                                    滴音效线程 = New Threading.Thread(AddressOf 播放秒针滴音效)
                                    滴音效线程.Start()
                                End If
                            End If
                        End If
                    ElseIf 秒针转动效果 = 1 Then
                        是否播放全自动音效 = True
                        播放全自动音效(True)
                    Else
                        If 半自动音效线程.IsAlive = False And 是否正在报时 = False And 是否正在播放音效 = False Then
                            播放全自动音效(False)
                            If 半自动音效线程.IsAlive = False Then
                                半自动音效线程 = New Threading.Thread(AddressOf 播放秒针半自动音效)
                                半自动音效线程.Start()
                            End If
                        End If
                    End If
                Else
                    If 是否正在播放全自动音效 Then
                        播放全自动音效(False)
                    End If
                    If 是否正在报时 And 是否正在播放音效 Then
                        My.Computer.Audio.Stop()
                    End If
                End If
            Else
                If 是否正在播放全自动音效 Then
                    播放全自动音效(False)
                End If
                If 是否正在报时 And 是否正在播放音效 Then
                    My.Computer.Audio.Stop()
                End If
            End If
            号数 = Date.Now.ToShortDateString  '检测天上角标

            ' 今天号数 starts as the default Date, so the first tick always sets the icon. The
            ' resource name uses the day without a leading zero, and weekends get a "z" prefix.
            ' For example, Saturday the 5th gives "ZalreVia.z5.ico".
            If 今天号数 <> 号数 Then
                If Now.DayOfWeek = DayOfWeek.Saturday Or Now.DayOfWeek = DayOfWeek.Sunday Then
                    通知栏提示.Icon = New System.Drawing.Icon(GetEmbeddedResource("ZalreVia.z" & 号数.Day & ".ico"))
                Else
                    通知栏提示.Icon = New System.Drawing.Icon(GetEmbeddedResource("ZalreVia." & 号数.Day & ".ico"))
                End If

                今天号数 = 号数
                ' The clear sits inside the day-change branch, so it runs once per new day.
                Array.Clear(项目序号, 0, 项目序号.Length) ' 新的一天：每天/每周/每月/每年的任务再执行
            End If

            抖动 = 抖动 + 1
            ' Runs only on a tick that lands in second 0 of minute 0, so a tick that misses that
            ' second skips the hour's work.
            If Date.Now.Minute = 0 And (Date.Now.Second = 0) Then
                Dim DateString As String
                ' The stored value has the form "province index|city index", so "3|5" selects item
                ' 3 in 省份框 and item 5 in 市县框. A missing or malformed value throws, and the Catch
                ' ends the tick.
                DateString = CStr(读INI("系统配置", "日出位置", "", 配置文件路径))
                Dim intA As Integer = CInt(Split(DateString, "|")(0))
                Dim intB As Integer = CInt(Split(DateString, "|")(1))
                省份框.SelectedIndex = intA
                市县框.SelectedIndex = intB


                ' The month view is rebuilt each hour for the current year and month. showMessD
                ' then receives the zero-based day index, so day 15 gives 14.
                Dim y As Double = SharpSxwnl.LunarHelper.year2Ayear(CStr(Now.Year))
                Dim m As Double = Integer.Parse(CStr(Now.Month))

                lun.yueLiHTML(CInt(Fix(y)), CInt(Fix(m)), curJD)

                Dim d As Integer = Now.Day
                If d > 0 Then
                    showMessD(d - 1)
                End If

                If 读INI("系统配置", "整点提醒", "", 配置文件路径) = 1 Then
                    抖动 = 0
                    ' Format "h" gives a 12-hour hour, so 15:00 becomes "3:00:00" and 点数 is 3. The
                    ' shake then lasts until 抖动 reaches CInt(3 * 1.7) = 5.
                    Dim curTime As Date = CDate(Format(Now, "h:mm:ss"))
                    If curTime.Hour = 0 Then
                        点数 = 12
                    Else
                        点数 = curTime.Hour
                    End If

                    语音报时(CInt(读INI("系统配置", "语言类型", "", 配置文件路径)), True, 晨起天亮, 晚上天黑)
                    ' DoEvents lets pending window messages run before the window is optionally
                    ' activated and the shake timer starts.
                    System.Windows.Forms.Application.DoEvents()

                    If 读INI("系统配置", "是否可视", "", 配置文件路径) = 1 Then
                        Me.Activate()
                    End If

                    窗口抖动时钟.Start()

                End If


            End If
            ' The half-hour chime passes False to 语音报时 and starts no shake, and 窗口抖动时钟_Tick
            ' returns at once during minute 30.
            If Date.Now.Minute = 30 And (Date.Now.Second = 0) Then
                If 读INI("系统配置", "整点提醒", "", 配置文件路径) = 1 Then

                    If 读INI("系统配置", "是否可视", "", 配置文件路径) = 1 Then
                        Me.Activate()
                    End If

                    语音报时(CInt(读INI("系统配置", "语言类型", "", 配置文件路径)), False, 晨起天亮, 晚上天黑)
                    System.Windows.Forms.Application.DoEvents()

                End If
            End If

            ' In standard hand mode a fresh thread redraws the face on every tick while the window
            ' is shown.
            If 秒针转动效果 = 0 Then '如果是标准报时
                If 隐藏.Text = "隐藏" Then
                    标准线程 = New Thread(AddressOf 标准面板委托处理过程)
                    If 标准线程.IsAlive = False Then
                        标准线程.Start()
                    End If
                End If
            End If

            If 是否刷新参数 Then

                ' Corrections follow hour bands: hour 1, then hours 0 and 2–9 (And binds tighter
                ' than Or), then 10–19, then 20–23. At 14:00 with 缩放比例 2.5, 误差修正 is -2, 模式6误差修正 is
                ' 0 and 模式2比例误差修正 is -4. A scale missing from a Select leaves 模式2比例误差修正 at its
                ' previous value.
                If Now.Hour = 1 Then
                    误差修正 = 10
                    模式6误差修正 = -8
                    Select Case 缩放比例
                        Case 0.25 : 模式2比例误差修正 = 2
                        Case 0.5 : 模式2比例误差修正 = 4
                        Case 0.75 : 模式2比例误差修正 = 5
                        Case 1 : 模式2比例误差修正 = 7
                        Case 1.25 : 模式2比例误差修正 = 9
                        Case 1.5 : 模式2比例误差修正 = 11
                        Case 1.75 : 模式2比例误差修正 = 13
                        Case 2 : 模式2比例误差修正 = 15
                        Case 2.5 : 模式2比例误差修正 = 18
                        Case 3 : 模式2比例误差修正 = 21
                        Case 3.5 : 模式2比例误差修正 = 24
                        Case 4 : 模式2比例误差修正 = 27
                        Case 4.5 : 模式2比例误差修正 = 30
                        Case 5 : 模式2比例误差修正 = 33
                        Case 5.5 : 模式2比例误差修正 = 36
                        Case 6 : 模式2比例误差修正 = 43
                        Case 7 : 模式2比例误差修正 = 49
                        Case 8 : 模式2比例误差修正 = 55
                    End Select
                ElseIf Now.Hour > 1 And Now.Hour < 10 Or Now.Hour = 0 Then
                    误差修正 = 18
                    模式6误差修正 = 0
                    Select Case 缩放比例
                        Case 0.25 : 模式2比例误差修正 = 3
                        Case 0.5 : 模式2比例误差修正 = 6
                        Case 0.75 : 模式2比例误差修正 = 8
                        Case 1 : 模式2比例误差修正 = 10
                        Case 1.25 : 模式2比例误差修正 = 12
                        Case 1.5 : 模式2比例误差修正 = 14
                        Case 1.75 : 模式2比例误差修正 = 16
                        Case 2 : 模式2比例误差修正 = 18
                        Case 2.5 : 模式2比例误差修正 = 26
                        Case 3 : 模式2比例误差修正 = 29
                        Case 3.5 : 模式2比例误差修正 = 32
                        Case 4 : 模式2比例误差修正 = 35
                        Case 4.5 : 模式2比例误差修正 = 38
                        Case 5 : 模式2比例误差修正 = 41
                        Case 5.5 : 模式2比例误差修正 = 44
                        Case 6 : 模式2比例误差修正 = 51
                        Case 7 : 模式2比例误差修正 = 57
                        Case 8 : 模式2比例误差修正 = 63
                    End Select
                ElseIf Now.Hour > 9 And Now.Hour < 20 Then
                    误差修正 = -2
                    模式6误差修正 = 0
                    Select Case 缩放比例
                        Case 0.25 : 模式2比例误差修正 = 0
                        Case 0.5 : 模式2比例误差修正 = 0
                        Case 0.75 : 模式2比例误差修正 = 0
                        Case 1 : 模式2比例误差修正 = 0
                        Case 1.25 : 模式2比例误差修正 = -2
                        Case 1.5 : 模式2比例误差修正 = -2
                        Case 1.75 : 模式2比例误差修正 = -2
                        Case 2 : 模式2比例误差修正 = -2
                        Case 2.5 : 模式2比例误差修正 = -4
                        Case 3 : 模式2比例误差修正 = -4
                        Case 3.5 : 模式2比例误差修正 = -4
                        Case 4 : 模式2比例误差修正 = -4
                        Case 4.5 : 模式2比例误差修正 = -6
                        Case 5 : 模式2比例误差修正 = -6
                        Case 5.5 : 模式2比例误差修正 = -6
                        Case 6 : 模式2比例误差修正 = -6
                        Case 7 : 模式2比例误差修正 = -10
                        Case 8 : 模式2比例误差修正 = -10
                    End Select
                ElseIf Now.Hour > 19 Then
                    误差修正 = 3
                    模式6误差修正 = 8
                    Select Case 缩放比例
                        Case 0.25 : 模式2比例误差修正 = 1
                        Case 0.5 : 模式2比例误差修正 = 1
                        Case 0.75 : 模式2比例误差修正 = 1
                        Case 1 : 模式2比例误差修正 = 1
                        Case 1.25 : 模式2比例误差修正 = 3
                        Case 1.5 : 模式2比例误差修正 = 3
                        Case 1.75 : 模式2比例误差修正 = 3
                        Case 2 : 模式2比例误差修正 = 3
                        Case 2.5 : 模式2比例误差修正 = 5
                        Case 3 : 模式2比例误差修正 = 5
                        Case 3.5 : 模式2比例误差修正 = 5
                        Case 4 : 模式2比例误差修正 = 5
                        Case 4.5 : 模式2比例误差修正 = 7
                        Case 5 : 模式2比例误差修正 = 7
                        Case 5.5 : 模式2比例误差修正 = 7
                        Case 6 : 模式2比例误差修正 = 7
                        Case 7 : 模式2比例误差修正 = 11
                        Case 8 : 模式2比例误差修正 = 11
                    End Select

                End If
            End If
            '屏幕是否锁定
            屏幕是否已锁定 = 屏幕是否已锁()

            ' The flag is set on every tick in which 屏幕是否已锁() reports the screen as unlocked.
            If 屏幕是否已锁定 = False Then
                是否关闭宠物鱼 = True '　屏幕已锁定,将被破坏的宠物还原
            End If
            清理计数 = 清理计数 + 1
            ' The body resets the counter, so this While runs at most once and acts as an If. On
            ' every 10th tick memory is cleaned and a collection is forced.
            While 清理计数 = 10
                清理内存()
                GC.Collect()
                清理计数 = 0
            End While
            天气计数 = 天气计数 + 1
            ' Every 600 ticks the counter resets and the weather is fetched on a background
            ' thread, so the UI tick does not wait for it.
            While 天气计数 >= 600
                天气计数 = 0
                '后台线程获取天气信息
                TQ_Thread = New Thread(AddressOf 获取天气信息)
                If TQ_Thread.IsAlive = False Then
                    TQ_Thread.Start()
                End If
            End While
            项目倒计时()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' AudioPlayMode.Background returns as soon as playback begins, so the thread running this sub
    ''' ends quickly and IsAlive goes false again.
    ''' </summary>
    Private Shared Sub 播放秒针滴音效()
        My.Computer.Audio.Play(GetEmbeddedResource("ZalreVia.滴.wav"), AudioPlayMode.Background)
    End Sub

    Private Shared Sub 播放秒针滴答音效()
        My.Computer.Audio.Play(GetEmbeddedResource("ZalreVia.滴答.wav"), AudioPlayMode.Background)
    End Sub
    Private Shared Sub 播放秒针半自动音效()
        My.Computer.Audio.Play(GetEmbeddedResource("ZalreVia.半自动.wav"), AudioPlayMode.Background)
    End Sub

    ''' <summary>
    ''' BackgroundLoop repeats the clip until audio is stopped, for example by
    ''' My.Computer.Audio.Stop.
    ''' </summary>
    Private Shared Sub 播放秒针全自动音效()
        My.Computer.Audio.Play(GetEmbeddedResource("ZalreVia.怀表.wav"), AudioPlayMode.BackgroundLoop)
    End Sub


    ''' <summary>
    ''' Nothing is drawn while the window is hidden. In hand mode 2 the face is redrawn only during
    ''' the first 500 ms of each second, so the hand holds still for the second half. Other modes
    ''' redraw on every tick.
    ''' </summary>
    Private Sub 机械效果时钟_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles 机械效果时钟.Tick
        '机械表
        If 隐藏.Text = "隐藏" Then
            If 秒针转动效果 = 2 Then
                If Now.Millisecond < 500 Then
                    标准面板委托处理过程()
                End If
            Else
                标准面板委托处理过程()
            End If
        End If
    End Sub

    Private Sub 项目震动时钟_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 项目震动时钟.Tick

        ' These static counters persist across ticks and are separate from the ones in
        ' 窗口抖动时钟_Tick.
        Static 震动计数 As Integer
        Static 震动序号 As Integer
        ' Offsets are doubled when applied, so the window moves at most 4 pixels from OldLocation
        ' on each axis.
        Dim tb() As Integer = {1, 2, 1, 0, -1, -2, -1, 0, 1, 2, 1, 0, -1, -2, -1, 0, 1, 0, -1, 0}  'x坐标偏移数组，调节上下函数值个数要调节此数据多少
        Dim tc() As Integer = {-1, -2, -1, 0, 1, 2, 1, 0, 1, 2, 1, 0, -1, -2, -1, 0, 0, 1, 0, -1} 'y坐标求偏数组,,调节上下函数值个数要调节此数据多少
        ' When shaking is cancelled, the timer stops and the window returns to OldLocation. This
        ' tick still applies one more offset, and the 停止 block then clamps that final position.
        If Not 是否继续震动 Then
            项目震动时钟.Stop()
            Me.Location = OldLocation
            停止 = True
        End If

        震动计数 = 震动计数 + 1
        震动序号 = 震动序号 + 1
        ' Both counters start at 0 and are incremented before use, so index 0 is never read. The
        ' first cycle uses indices 1 to 19; index 2 moves the window by (+4, -4).
        Me.Location = New Point(OldLocation.X + 2 * tb(震动序号), OldLocation.Y + 2 * tc(震动序号))  '循环改变位置造成一个抖动的假象


        ' After the reset to 1, the next tick reads index 2. Later cycles therefore run over
        ' indices 2 to 19 and stay inside the 20-entry tables.
        If 震动计数 = 19 Then
            震动计数 = 1
            震动序号 = 1
        End If

        ' This keeps the final position non-negative and within the limits computed from the screen size and
        ' the window size.
        If 停止 Then
            ' With 屏幕宽度 1920 and a 300-pixel-wide window, an X of 1625 becomes 1620 and an X of -4
            ' becomes 0.
            Dim l As Integer = Me.Location.X
            Dim m As Integer = Me.Location.Y
            If l < 0 Then l = 0
            If m < 0 Then m = 0
            If l > (屏幕宽度 - Me.Width) Then l = 屏幕宽度 - Me.Width
            If m > (屏幕高度 - Me.Height) Then m = 屏幕高度 - Me.Height
            Me.Location = New Point(l, m)
            停止 = False
        End If
    End Sub

    Private Sub 窗口抖动时钟_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 窗口抖动时钟.Tick
        Dim ge() As Integer = {1, 2, 1, 0, -1, -2, -1, 0, 1, 2, 1, 0, -1, -2, -1, 0, 1, 0, -1, 0}  'x坐标偏移数组，调节上下函数值个数要调节此数据多少
        Dim hf() As Integer = {-1, -2, -1, 0, 1, 2, 1, 0, 1, 2, 1, 0, -1, -2, -1, 0, 0, 1, 0, -1} 'y坐标求偏数组,,调节上下函数值个数要调节此数据多少
        ' Nothing happens during minute 30, so the half-hour chime never shakes the window and a
        ' running shake pauses for that minute.
        If Date.Now.Minute = 30 Then Exit Sub
        ' 抖动 is advanced by Timer1_Tick and reset at the top of the hour, so the shake grows
        ' longer with the hour: 12 o'clock stops at CInt(20.4) = 20. Because the test is for
        ' equality, the stop fires only when 抖动 hits that exact value.
        If 抖动 = CInt(点数 * 1.7) Then
            窗口抖动时钟.Stop()
            Me.Location = OldLocation
            停止 = True
        End If

        ' the and tf play the same roles as 震动计数 and 震动序号 in 项目震动时钟_Tick, over the same index
        ' range.
        Static the As Integer
        the = the + 1
        Static tf As Integer
        tf = tf + 1
        Me.Location = New Point(OldLocation.X + 2 * ge(tf), OldLocation.Y + 2 * hf(tf))

        If the = 19 Then
            the = 1
            tf = 1
        End If

        ' Applies the same screen clamp as 项目震动时钟_Tick, then clears the shared 停止 flag.
        If 停止 Then
            Dim l As Integer = Me.Location.X
            Dim m As Integer = Me.Location.Y
            If l < 0 Then l = 0
            If m < 0 Then m = 0
            If l > (屏幕宽度 - Me.Width) Then l = 屏幕宽度 - Me.Width
            If m > (屏幕高度 - Me.Height) Then m = 屏幕高度 - Me.Height
            Me.Location = New Point(l, m)
            停止 = False
        End If
    End Sub

End Class
