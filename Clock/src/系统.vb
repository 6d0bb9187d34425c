Imports System.Runtime.InteropServices
Imports System.Threading

Namespace Clock
    ''' <summary>
    ''' 语音（SAPI 的 SpVoice）、音效、空闲时间、关机/注销/重启与内存整理。
    ''' 音效编号：0 闹铃，1 大钟，2 鸡啼，3 布谷鸟，4 警报，5 嘀嘀嘀，6 欢欣，7 悠传。
    ''' 语音类型：0 普通话男声，1 女声，2 童声，3 广东话女声，4 四川话女声。
    ''' </summary>
    Public Module 系统
        ''' <summary>
        ''' Set by 语音报时 before its thread starts and cleared in that thread's Finally, so it stays
        ''' True through the whole announcement, chime included.
        ''' </summary>
        Public 是否正在报时 As Boolean
        ''' <summary>
        ''' Cleared only by the thread of the most recent 播放音效 call, or at once by a later call.
        ''' </summary>
        Public 是否正在播放音效 As Boolean
        Public 是否播放全自动音效 As Boolean
        Public 是否正在播放全自动音效 As Boolean

        Private Declare Function ExitWindowsEx Lib "user32" (ByVal uFlags As Integer, ByVal dwReserved As Integer) As Integer
        Private Declare Function GetLastInputInfo Lib "user32" (ByRef plii As LASTINPUTINFO) As Integer
        Private Declare Function GetCurrentProcess Lib "kernel32" () As IntPtr
        Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As IntPtr) As Integer
        Private Declare Function SetProcessWorkingSetSize Lib "kernel32" (ByVal hProcess As IntPtr, ByVal dwMinimumWorkingSetSize As IntPtr, ByVal dwMaximumWorkingSetSize As IntPtr) As Integer
        Private Declare Function OpenProcessToken Lib "advapi32" (ByVal ProcessHandle As IntPtr, ByVal DesiredAccess As Integer, ByRef TokenHandle As IntPtr) As Integer
        Private Declare Function LookupPrivilegeValue Lib "advapi32" Alias "LookupPrivilegeValueA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpSystemName As String, ByVal lpName As String, ByRef lpLuid As Long) As Integer
        Private Declare Function PlaySound Lib "winmm" Alias "PlaySoundA" (ByVal pszSound As IntPtr, ByVal hmod As IntPtr, ByVal fdwSound As Integer) As Integer
        Private Declare Function AdjustTokenPrivileges Lib "advapi32" (ByVal TokenHandle As IntPtr, ByVal DisableAllPrivileges As Integer, ByRef NewState As TOKEN_PRIVILEGES, ByVal BufferLength As Integer, ByVal PreviousState As IntPtr, ByVal ReturnLength As IntPtr) As Integer

        Private Structure LASTINPUTINFO
            Public cbSize As Integer
            Public dwTime As Integer
        End Structure

        ''' <summary>
        ''' Pack 4 puts the 8-byte Luid right after the 4-byte count, at offset 4, matching the
        ''' API's layout for a single privilege entry.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential, Pack:=4)>
        Private Structure TOKEN_PRIVILEGES
            Public PrivilegeCount As Integer
            Public Luid As Long
            Public Attributes As Integer
        End Structure

        Private Const EWX_LOGOFF As Integer = 0
        Private Const EWX_SHUTDOWN As Integer = 1
        Private Const EWX_REBOOT As Integer = 2
        Private Const EWX_POWEROFF As Integer = 8
        Private Const SND_SYNC As Integer = 0
        Private Const SND_ASYNC As Integer = 1
        Private Const SND_NODEFAULT As Integer = 2
        Private Const SND_MEMORY As Integer = 4
        Private Const SND_LOOP As Integer = 8
        Private Const SVSFlagsAsync As Integer = 1
        Private Const SVSFPurgeBeforeSpeak As Integer = 2
        Private Const SVSFIsXML As Integer = 8

        ' SAPI 的 voice 属性，下标为语音类型
        Private ReadOnly 语音属性() As String = {"Language=804;Gender=Male", "Language=804;Gender=Female", "Language=804;Gender=Female;Age=Child", "Language=C04;Gender=Female", "Language=804;Gender=Female"}
        ''' <summary>
        ''' Created on first use and kept, so the purge flag on the next 语音朗读 can cut off the text
        ''' it is still reading.
        ''' </summary>
        Private 朗读器 As Object
        ''' <summary>
        ''' Generation number: each 播放音效 call raises it, and a playing thread that sees a different
        ''' number stops.
        ''' </summary>
        Private 音效序号 As Integer
        Private 全自动音效 As GCHandle

#Region "语音"
        ''' <summary>朗读文本，立即返回（朗读新文本时打断上一段）。</summary>
        Public Sub 语音朗读(ByVal 文本 As String)
            If 朗读器 Is Nothing Then 朗读器 = CreateObject("SAPI.SpVoice")
            朗读器.Speak(文本, SVSFlagsAsync Or SVSFPurgeBeforeSpeak)
        End Sub

        ''' <summary>
        ''' 在后台用所选语音报出当前时间，整点先敲一声钟；天亮、天黑之间按上午/中午/下午称呼，天亮前为凌晨，天黑后为晚上。
        ''' 报时期间 是否正在报时 为 True。
        ''' </summary>
        Public Sub 语音报时(ByVal 语音类型 As Integer, ByVal 是否整点 As Boolean, ByVal 天亮 As Date, ByVal 天黑 As Date)
            Dim 现在 As Date = Now
            Dim 时段 As String
            ' The checks run in this order, so being before 天亮 always wins: with 天亮 at 06:00,
            ' 05:30 is 凌晨 although it is before noon, and 12:30 is 中午 even when 天黑 is earlier.
            If 现在.TimeOfDay < 天亮.TimeOfDay Then
                时段 = "凌晨"
            ElseIf 现在.Hour < 12 Then
                时段 = "上午"
            ElseIf 现在.Hour < 13 Then
                时段 = "中午"
            ElseIf 现在.TimeOfDay < 天黑.TimeOfDay Then
                时段 = "下午"
            Else
                时段 = "晚上"
            End If
            ' Twelve-hour clock: 14:05 gives 2, and both 00:xx and 12:xx give 12, so midnight
            ' reads 凌晨12点.
            Dim 点 As Integer = 现在.Hour Mod 12
            If 点 = 0 Then 点 = 12
            Dim 文本 As String = "现在时刻，" & 时段 & 点 & "点" & If(现在.Minute = 0, "整", 现在.Minute & "分")
            ' 语音类型 indexes 语音属性, so only 0 to 4 are valid; anything else throws here, before the
            ' flag is set.
            Dim 语音 As String = "<voice required=""" & 语音属性(语音类型) & """>" & 文本 & "</voice>"
            ' The chime WAV is built on the calling thread before the background thread starts.
            Dim 钟声() As Byte = If(是否整点, 音效(1), Nothing)

            是否正在报时 = True
            Dim 线程 As New Thread(
                Sub()
                    Try
                        If 钟声 IsNot Nothing Then 放音(钟声)
                        ' A new SpVoice per announcement, separate from 朗读器, so 语音朗读 does not
                        ' interrupt it; without the async flag Speak blocks, keeping the thread
                        ' and the flag alive until speech ends.
                        CreateObject("SAPI.SpVoice").Speak(语音, SVSFIsXML)
                    Finally
                        是否正在报时 = False
                    End Try
                End Sub)
            线程.IsBackground = True
            线程.Start()
        End Sub
#End Region

#Region "音效"
        ''' <summary>在后台把第 音效编号 号音效连放 次数 遍；是否播放 为 False 时停止正在放的音效。</summary>
        Public Sub 播放音效(ByVal 是否播放 As Boolean, ByVal 音效编号 As Integer, ByVal 次数 As Integer)
            音效序号 += 1
            ' Stopping the current sound ends the 放音 call the older thread is blocked in; that
            ' thread then sees a changed 音效序号 and leaves its loop.
            If 是否正在播放音效 Then PlaySound(IntPtr.Zero, IntPtr.Zero, 0)
            是否正在播放音效 = False
            If Not 是否播放 Then Exit Sub

            Dim 本次 As Integer = 音效序号
            Dim 数据() As Byte = 音效(音效编号)
            是否正在播放音效 = True
            Dim 线程 As New Thread(
                Sub()
                    Try
                        For i As Integer = 1 To 次数
                            If 音效序号 <> 本次 Then Exit For
                            放音(数据)
                        Next
                    Finally
                        ' An older thread must not clear the flag that a newer call has just set.
                        If 音效序号 = 本次 Then 是否正在播放音效 = False
                    End Try
                End Sub)
            线程.IsBackground = True
            线程.Start()
        End Sub

        ' 同步放一段内存中的 WAV，放完才返回
        Private Sub 放音(ByVal 数据() As Byte)
            ' Pinning keeps the array fixed while winmm reads it; with SND_SYNC the call returns
            ' only after playback, so freeing afterwards is in time.
            Dim 固定 As GCHandle = GCHandle.Alloc(数据, GCHandleType.Pinned)
            Try
                PlaySound(固定.AddrOfPinnedObject(), IntPtr.Zero, SND_SYNC Or SND_MEMORY Or SND_NODEFAULT)
            Finally
                固定.Free()
            End Try
        End Sub

        ''' <summary>短促的“嘀嘀”确认声；是否重复 为 True 时再重复 重复次数 遍。</summary>
        Public Sub 播放嘀嘀声(ByVal 是否重复 As Boolean, ByVal 重复次数 As Integer)
            播放音效(True, 8, If(是否重复, 1 + 重复次数, 1))
        End Sub

        ''' <summary>开始（True）或停止（False）循环播放全自动秒针的走动声。</summary>
        Public Sub 播放全自动音效(ByVal 是否播放 As Boolean)
            是否播放全自动音效 = 是否播放
            ' The flag makes start and stop idempotent: starting twice does not restart the loop,
            ' and stopping when nothing loops sends no stop.
            If 是否播放 AndAlso Not 是否正在播放全自动音效 Then
                ' 异步循环播放时系统在调用返回后还要读这段内存，所以一直固定着
                If Not 全自动音效.IsAllocated Then 全自动音效 = GCHandle.Alloc(音效(9), GCHandleType.Pinned)
                ' The pinned handle is allocated once and kept, so every later start reuses the
                ' same buffer.
                PlaySound(全自动音效.AddrOfPinnedObject(), IntPtr.Zero, SND_ASYNC Or SND_MEMORY Or SND_LOOP Or SND_NODEFAULT)
                是否正在播放全自动音效 = True
            ElseIf Not 是否播放 AndAlso 是否正在播放全自动音效 Then
                PlaySound(IntPtr.Zero, IntPtr.Zero, 0)
                是否正在播放全自动音效 = False
            End If
        End Sub

        ''' <summary>
        ''' 合成第 编号 号音效的 WAV（22050Hz 16 位单声道）；8 是嘀嘀声，9 是一秒的全自动走动声。
        ''' 每个音为 {开始秒, 时长秒, 起始频率, 结束频率, 衰减, 音量}。
        ''' </summary>
        Private Function 音效(ByVal 编号 As Integer) As Byte()
            ' Each tone is a six-element array read by index below; an 编号 outside 0 to 9 leaves
            ' the list empty, and Max then throws.
            Dim 音 As New List(Of Double())
            Select Case 编号
                Case 0 '闹铃
                    For k As Integer = 0 To 11
                        音.Add({k * 0.1, 0.08, If(k Mod 2 = 0, 1000, 1300), If(k Mod 2 = 0, 1000, 1300), 20, 0.5})
                    Next
                Case 1 '大钟
                    ' Bell partials at 1, 2, 2.76 and 5.4 times 220 Hz, whose amplitudes sum to
                    ' 1.1, so the loudest peaks are clipped by the clamp further down.
                    For Each 泛音 As Double() In {New Double() {1, 0.5}, New Double() {2, 0.3}, New Double() {2.76, 0.2}, New Double() {5.4, 0.1}}
                        音.Add({0, 2.5, 220 * 泛音(0), 220 * 泛音(0), 1.5, 泛音(1)})
                    Next
                Case 2 '鸡啼
                    音.Add({0, 0.15, 500, 900, 0, 0.4}) : 音.Add({0.15, 0.2, 900, 1100, 0, 0.4})
                    音.Add({0.35, 0.6, 1100, 1000, 0, 0.4}) : 音.Add({0.95, 0.4, 1000, 600, 2, 0.4})
                Case 3 '布谷鸟
                    音.Add({0, 0.3, 659, 640, 3, 0.6}) : 音.Add({0.4, 0.5, 523, 510, 3, 0.6})
                Case 4 '警报
                    For k As Integer = 0 To 3
                        音.Add({k * 0.5, 0.5, If(k Mod 2 = 0, 600, 1400), If(k Mod 2 = 0, 1400, 600), 0, 0.5})
                    Next
                Case 5 '嘀嘀嘀
                    For k As Integer = 0 To 2
                        音.Add({k * 0.2, 0.1, 2000, 2000, 0, 0.5})
                    Next
                Case 6 '欢欣
                    Dim 频率() As Double = {523, 659, 784, 1047}
                    For k As Integer = 0 To 3
                        音.Add({k * 0.15, 0.3, 频率(k), 频率(k), 4, 0.4})
                        音.Add({0.6, 0.6, 频率(k), 频率(k), 3, 0.2})
                    Next
                Case 7 '悠传
                    Dim 频率() As Double = {784, 659, 523}
                    For k As Integer = 0 To 2
                        音.Add({k * 0.6, 1.2, 频率(k), 频率(k), 2.5, 0.5})
                    Next
                Case 8 '嘀嘀声
                    音.Add({0, 0.06, 2500, 2500, 0, 0.5}) : 音.Add({0.12, 0.06, 2500, 2500, 0, 0.5})
                Case 9 '全自动走动声
                    For k As Integer = 0 To 4
                        音.Add({k * 0.2, 0.015, 3000, 2500, 300, 0.5})
                    Next
            End Select

            Const 采样率 As Integer = 22050
            ' Length is the latest tone end; the tick sound is fixed at 1 s so its loop repeats
            ' once a second with five ticks 0.2 s apart. Example: 闹铃's last tone starts at 1.1 s
            ' and lasts 0.08 s, giving CInt(1.18 × 22050) = 26019 samples.
            Dim 总长 As Double = If(编号 = 9, 1.0, 音.Max(Function(a) a(0) + a(1)))
            Dim 样本(CInt(总长 * 采样率) - 1) As Double
            For Each a As Double() In 音
                Dim 起点 As Integer = CInt(a(0) * 采样率)
                Dim 个数 As Integer = CInt(a(1) * 采样率)
                For n As Integer = 0 To 个数 - 1
                    ' Rounding start and length separately can reach past the buffer; those
                    ' samples are dropped.
                    If 起点 + n >= 样本.Length Then Exit For
                    Dim t As Double = n / 采样率
                    ' Phase of a linear sweep, the integral of a frequency moving from a(2) to
                    ' a(3) over the tone's length; 警报's first tone rises from 600 to 1400 Hz in
                    ' 0.5 s.
                    Dim 相位 As Double = 2 * Math.PI * (a(2) * t + (a(3) - a(2)) * t * t / (2 * a(1)))
                    ' Volume times exponential decay, with 5 ms fade-in and fade-out ramps that
                    ' keep each tone from starting or stopping with a click.
                    Dim 包络 As Double = a(5) * Math.Exp(-a(4) * t) * Math.Min(1, t / 0.005) * Math.Min(1, (a(1) - t) / 0.005)
                    样本(起点 + n) += 包络 * Math.Sin(相位)
                Next
            Next

            Dim 流 As New IO.MemoryStream()
            ' A 44-byte RIFF header for PCM mono 16-bit: byte rate 22050 × 2 = 44100, block align
            ' 2, and BinaryWriter writes the sizes little-endian as the format requires.
            Dim 写 As New IO.BinaryWriter(流)
            写.Write(System.Text.Encoding.ASCII.GetBytes("RIFF")) : 写.Write(36 + 样本.Length * 2)
            写.Write(System.Text.Encoding.ASCII.GetBytes("WAVEfmt ")) : 写.Write(16)
            写.Write(CShort(1)) : 写.Write(CShort(1)) : 写.Write(采样率) : 写.Write(采样率 * 2)
            写.Write(CShort(2)) : 写.Write(CShort(16))
            写.Write(System.Text.Encoding.ASCII.GetBytes("data")) : 写.Write(样本.Length * 2)
            ' Overlapping tones can sum past ±1, so each sample is clamped before scaling by
            ' 32000, which stays inside the Short range.
            For Each s As Double In 样本
                写.Write(CShort(Math.Max(-1, Math.Min(1, s)) * 32000))
            Next
            写.Flush()
            Return 流.ToArray()
        End Function
#End Region

#Region "系统"
        ''' <summary>距最后一次键盘或鼠标输入的整秒数。</summary>
        Public Function 获取空闲时间() As Integer
            Dim 信息 As New LASTINPUTINFO
            信息.cbSize = Marshal.SizeOf(信息)
            GetLastInputInfo(信息)
            ' TickCount and dwTime are both millisecond counters that wrap at 2^32; masking the
            ' Long difference keeps the elapsed time right across a wrap: dwTime 2147483000 and
            ' TickCount -2147483000 give 1296 ms, that is 1 s.
            Return CInt(((CLng(Environment.TickCount) - 信息.dwTime) And &HFFFFFFFFL) \ 1000)
        End Function

        ''' <summary>关闭计算机；提前提醒 时先放 提醒音效 并弹出倒计时窗口，提前秒数 秒后再关。</summary>
        Public Sub 关机(ByVal 提前提醒 As Boolean, ByVal 提醒音效 As Integer, ByVal 提前秒数 As Integer)
            执行(EWX_SHUTDOWN Or EWX_POWEROFF, "关机", 提前提醒, 提醒音效, 提前秒数)
        End Sub

        ''' <summary>注销当前用户，参数同 关机。</summary>
        Public Sub 注销(ByVal 提前提醒 As Boolean, ByVal 提醒音效 As Integer, ByVal 提前秒数 As Integer)
            执行(EWX_LOGOFF, "注销", 提前提醒, 提醒音效, 提前秒数)
        End Sub

        ''' <summary>重新启动计算机，参数同 关机。</summary>
        Public Sub 重启(ByVal 提前提醒 As Boolean, ByVal 提醒音效 As Integer, ByVal 提前秒数 As Integer)
            执行(EWX_REBOOT, "重启", 提前提醒, 提醒音效, 提前秒数)
        End Sub

        Private Sub 执行(ByVal 方式 As Integer, ByVal 名称 As String, ByVal 提前提醒 As Boolean, ByVal 提醒音效 As Integer, ByVal 提前秒数 As Integer)
            If Not 提前提醒 Then
                退出系统(方式)
                Exit Sub
            End If
            播放音效(True, 提醒音效, 1)
            ' Closing this window before the countdown ends disposes the timer through FormClosed,
            ' so 退出系统 is never reached; that is the cancel path.
            Dim 窗口 As New Form With {.Text = "提醒", .Size = New Size(320, 120), .StartPosition = FormStartPosition.CenterScreen,
                                      .FormBorderStyle = FormBorderStyle.FixedToolWindow, .TopMost = True, .ShowInTaskbar = False}
            Dim 标签 As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
            窗口.Controls.Add(标签)
            Dim 剩余 As Integer = 提前秒数
            标签.Text = "电脑将在 " & 剩余 & " 秒后" & 名称 & "，关闭本窗口可取消。"
            Dim 计时 As New System.Windows.Forms.Timer With {.Interval = 1000}
            AddHandler 计时.Tick,
                Sub()
                    剩余 -= 1
                    标签.Text = "电脑将在 " & 剩余 & " 秒后" & 名称 & "，关闭本窗口可取消。"
                    ' With 提前秒数 10 the tenth tick reaches 0; a value of 0 or less acts on the
                    ' first tick, one second after the window opens.
                    If 剩余 <= 0 Then
                        计时.Stop()
                        窗口.Close()
                        退出系统(方式)
                    End If
                End Sub
            ' Runs on both paths, whether the user closes the window or the countdown closes it.
            AddHandler 窗口.FormClosed, Sub() 计时.Dispose()
            窗口.Show()
            计时.Start()
        End Sub

        ' 关机和重启需要进程令牌带有 SeShutdownPrivilege
        Private Sub 退出系统(ByVal 方式 As Integer)
            ' Logging off needs no privilege, so only shutdown and reboot adjust the token.
            If 方式 <> EWX_LOGOFF Then
                Dim 令牌 As IntPtr
                If OpenProcessToken(GetCurrentProcess(), &H28, 令牌) <> 0 Then '&H28 = TOKEN_ADJUST_PRIVILEGES Or TOKEN_QUERY
                    Dim 权限 As New TOKEN_PRIVILEGES With {.PrivilegeCount = 1, .Attributes = 2} 'SE_PRIVILEGE_ENABLED
                    ' Nothing as the system name looks the privilege up on the local machine; its
                    ' LUID is written straight into 权限.
                    LookupPrivilegeValue(Nothing, "SeShutdownPrivilege", 权限.Luid)
                    AdjustTokenPrivileges(令牌, 0, 权限, 0, IntPtr.Zero, IntPtr.Zero)
                    CloseHandle(令牌)
                End If
            End If
            ExitWindowsEx(方式, 0)
        End Sub

        ''' <summary>把本进程的工作集换出，减少内存占用。</summary>
        Public Sub 清理内存()
            ' Passing -1 for both sizes asks Windows to trim the working set rather than set
            ' limits.
            SetProcessWorkingSetSize(GetCurrentProcess(), New IntPtr(-1), New IntPtr(-1))
        End Sub
#End Region
    End Module
End Namespace
