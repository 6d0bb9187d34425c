Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Threading
Imports 主窗口夹具

' 定时任务（菜单“定时设置”）：定时任务窗口、任务项目设置窗口和它的对话框，项目倒计时按条件触发，
' 执行定时任务完成任务。主窗口在夹具的界面线程上运行，它的 Timer1 停着，测试自己调 项目倒计时 走一拍。
' 关机、注销、重启、关显示器只到 Windows 的替身为止；关闭软件只关测试自己启动的进程。

''' <summary>首次启动的主窗口（秒表停住），运行在专用的 STA 线程上。</summary>
Public Class 定时任务夹具
    Inherits 界面夹具
    Implements IDisposable

    ''' <summary>
    ''' The STA thread that owns the main window; Dispose hands it, with the window, to 结束界面线程.
    ''' </summary>
    Private ReadOnly 界面线程 As Thread

    Public Sub New()
        ' Deleting the 数据 folder and regenerating the configuration gives every run the
        ' first-launch settings, such as 整点提醒 switched on.
        If Directory.Exists(Application.StartupPath & "/数据") Then Directory.Delete(Application.StartupPath & "/数据", True)
        ZalreVia.程序辅助类.生成配置文件()
        界面线程 = 启动界面线程(Sub()
                              窗口 = CType(默认窗体("主窗口"), ZalreVia.主窗口)
                              窗口.Show()
                              ' With Timer1 stopped nothing ticks on its own; tests call 项目倒计时 and
                              ' Timer1_Tick themselves, so each tick happens exactly when a test
                              ' asks.
                              CType(成员(窗口, "Timer1"), System.Windows.Forms.Timer).Stop()
                          End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Removes every zv8_ temp folder made by the screenshot and speech helpers, including ones
        ' left by failed tests.
        For Each 目录 As String In Directory.GetDirectories(Path.GetTempPath(), "zv8_*") ' 截图任务的目录
            Directory.Delete(目录, True)
        Next
        结束界面线程(窗口, 界面线程)
    End Sub
End Class

''' <summary>
''' Every test class in the 定时任务 collection shares one 定时任务夹具 instance, and xUnit does not run tests
''' of one collection in parallel, so they take turns on the single main window.
''' </summary>
<CollectionDefinition("定时任务")>
Public Class 定时任务集合
    Implements ICollectionFixture(Of 定时任务夹具)
End Class

<Collection("定时任务")>
Public Class ScheduledTaskTests
    Private ReadOnly 夹 As 定时任务夹具
    Private ReadOnly 窗口 As ZalreVia.主窗口

    Public Sub New(夹具 As 定时任务夹具)
        夹 = 夹具
        窗口 = 夹具.窗口
    End Sub

#Region "辅助"

    ''' <summary>
    ''' The file 定时任务窗口 loads tasks from; tests write it directly to set up their tasks.
    ''' </summary>
    Private Shared ReadOnly 定时文件 As String = Application.StartupPath & "/数据/定时设置.ds"
    ''' <summary>
    ''' Every read and write of the task and memo files in these tests uses this encoding.
    ''' </summary>
    Private Shared ReadOnly GB As Encoding = Encoding.GetEncoding("gb2312")

    ''' <summary>定时设置.ds 的一行：条件 Chr(8) 任务 Chr(8)。</summary>
    Private Shared Function 行(条件 As String, 任务 As String) As String
        ' Trace: 行("A", "B") gives A, Chr(8), B, Chr(8), so both halves end with that character.
        Return 条件 & Chr(8) & 任务 & Chr(8)
    End Function

    ''' <summary>存下任务行，由定时任务窗口的加载过程读进 主窗口.项目全称，已执行标记清零。</summary>
    Private Sub 存任务(ParamArray 行们() As String)
        ' Each line is followed by vbCrLf; a call with no lines writes an empty file, which tests
        ' use to clear every task.
        File.WriteAllText(定时文件, String.Concat(行们.Select(Function(x) x & vbCrLf)), GB)
        夹.在界面(Sub()
                      调用(默认窗体("定时任务窗口"), "定时列表框加载任务项目")
                      ' Clearing keeps the array's length, so tasks executed by an earlier test
                      ' can run again.
                      Array.Clear(窗口.项目序号, 0, 窗口.项目序号.Length)
                  End Sub)
    End Sub

    ''' <summary>
    ''' One call is one tick of the countdown, as Timer1 would make it.
    ''' </summary>
    Private Sub 走一拍()
        夹.在界面(Sub() 调用(窗口, "项目倒计时"))
    End Sub

    ''' <summary>存一个“此日·此刻”的任务并走一拍，即交给 执行定时任务。</summary>
    Private Sub 执行(任务 As String)
        存任务(行(此刻条件(0, Now), 任务))
        走一拍()
    End Sub

    ''' <summary>任务项目设置窗口存的条件格式：代码┃显示┃附加┃时间┃备注┃（此日的时间带日期）。</summary>
    Private Shared Function 此刻条件(代码 As Integer, 时刻 As Date, Optional 附加 As String = "") As String
        ' Trace: 此刻条件(2, a time of 10:05:00, "3") gives "2┃条件2┃3┃10:05:00┃备注┃"; only code 0 puts
        ' the date as yyyy/M/d before the time, so a one-off task matches a single day.
        Return 代码 & "┃条件" & 代码 & "┃" & 附加 & "┃" & If(代码 = 0, 时刻.ToString("yyyy/M/d H:mm:ss"), 时刻.ToString("H:mm:ss")) & "┃备注┃"
    End Function

    Private Shared Function 秒数条件(代码 As Integer, 秒 As Integer) As String
        ' Trace: 秒数条件(7, 5) gives "7┃条件7┃┃5┃┃", the seconds taking the time field's place and the
        ' remark left empty.
        Return 代码 & "┃条件" & 代码 & "┃┃" & 秒 & "┃┃"
    End Function

    ''' <summary>截下屏幕 (0,0) 起 4×4 存到新目录的任务；已截图 看它是否执行了。</summary>
    Private Shared Function 截图任务(ByRef 目录 As String) As String
        目录 = Path.Combine(Path.GetTempPath(), "zv8_" & Guid.NewGuid().ToString("N"))
        ' Mode 3 with region 0|0|4|4|50| keeps the capture tiny; 目录 fills the task's folder field
        ' and is handed back through ByRef so the caller can look for the file.
        Return "6┃3┃0|0|4|4|50|┃" & 目录 & "┃"
    End Function

    Private Shared Function 截图文件(目录 As String) As String()
        ' A missing folder yields an empty array, so Assert.Empty reads as "the task did not run".
        Dim 日目录 As String = 目录 & "/屏幕截图/" & Format(Now, "yyyy年M月d日")
        Return If(Directory.Exists(日目录), Directory.GetFiles(日目录, "*.jpg"), New String() {})
    End Function

    ''' <summary>回答弹出的 MsgBox。</summary>
    Private Sub 回答(结果 As DialogResult)
        ' 等窗体 finds the open box by type name; setting DialogResult closes a modal form, and the
        ' loop repeats until the box is no longer visible, checking for up to a second each time.
        Dim 框 As Form = 夹.等窗体("MessageBoxForm")
        Do
            夹.在界面(Sub() 框.DialogResult = 结果)
        Loop Until 等到(Function() 夹.在界面(Function() Not 框.Visible), 1000)
    End Sub

    ''' <summary>
    ''' BeginInvoke queues the action and returns at once, so a click that opens a modal dialog runs
    ''' on the UI thread while the test thread goes on to answer it.
    ''' </summary>
    Private Sub 稍后(做 As Action)
        窗口.BeginInvoke(做)
    End Sub

    ''' <summary>
    ''' Polls every 50 ms and returns False on timeout rather than throwing, leaving the assertion
    ''' to the caller.
    ''' </summary>
    Private Function 等到(条件 As Func(Of Boolean), Optional 毫秒 As Integer = 5000) As Boolean
        Dim 起 As Date = Now
        Do Until 条件()
            If (Now - 起).TotalMilliseconds > 毫秒 Then Return False
            Thread.Sleep(50)
        Loop
        Return True
    End Function

    ''' <summary>记下提醒窗口 所见：窗口、那时的剩余秒数、是否在放音效。只在界面线程上读写。</summary>
    Private ReadOnly 见到 As New Dictionary(Of String, (窗 As Form, 秒数 As Integer, 放音 As Boolean))

    ''' <summary>
    ''' 界面线程上的计时器每 50 毫秒把新开的提醒窗口、日程备忘提醒窗口记进 见到：Mono 在 Show 里就跑完它们的
    ''' 滑入动画（Shown，其间 DoEvents），忙的机器上几秒的提醒窗口在任务返回前就可能已自己关上。
    ''' </summary>
    Private Function 记下提醒窗口() As System.Windows.Forms.Timer
        ' Runs on the UI thread, which owns Application.OpenForms and the timer; 原有 snapshots the
        ' forms already open so only windows opened later count.
        Return 夹.在界面(Function()
                          Dim 原有 As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
                          Dim 计时 As New System.Windows.Forms.Timer With {.Interval = 50}
                          AddHandler 计时.Tick, Sub()
                                                  For Each 窗 As Form In Application.OpenForms
                                                      Dim 名 As String = 窗.GetType().Name
                                                      ' Only the first sighting per type name is kept,
                                                      ' with the window's 时间 member as remaining seconds
                                                      ' and whether a sound is playing at that moment.
                                                      If 名.EndsWith("提醒窗口") AndAlso Not 原有.Contains(窗) AndAlso Not 见到.ContainsKey(名) Then
                                                          见到(名) = (窗, CInt(成员(窗, "时间")), Clock.系统.是否正在播放音效)
                                                      End If
                                                  Next
                                              End Sub
                          计时.Start()
                          ' The caller must Dispose the returned timer on the UI thread once the
                          ' task has run.
                          Return 计时
                      End Function)
    End Function

#End Region

#Region "触发条件（项目倒计时）"

    ''' <summary>此日/每天/每周/每月/每年：此刻到点的执行且只执行一次，日期一变（Timer1 见号数不同）到点再执行；未到点（晚一分钟或明天）的不执行。</summary>
    <Theory>
    <InlineData(0)>
    <InlineData(1)>
    <InlineData(2)>
    <InlineData(3)>
    <InlineData(4)>
    Public Sub 定时条件_到点执行一次_未到不执行(代码 As Integer)
        ' Choose is 1-based, hence 代码 + 1: code 1 gives "8|8|" (no excluded day), code 2 the
        ' weekday number, code 3 the day of month, code 4 "month|day|".
        Dim 附加 = Function(d As Date) Choose(代码 + 1, "", "8|8|", CStr(CInt(d.DayOfWeek)), CStr(d.Day), d.Month & "|" & d.Day & "|").ToString()
        ' For 此日 and 每天 the pending task is one minute ahead; for weekly, monthly and yearly it is
        ' tomorrow, so its extra field differs from today's, e.g. code 3 on the 15th stores 16.
        Dim 未到 As Date = If(代码 <= 1, Now.AddMinutes(1), Now.AddDays(1))
        Dim 到 As String = Nothing, 不到 As String = Nothing
        存任务(行(此刻条件(代码, 未到, 附加(未到)), 截图任务(不到)), 行(此刻条件(代码, Now, 附加(Now)), 截图任务(到)))
        走一拍()
        ' The first tick runs only the due task.
        Assert.Single(截图文件(到))
        Assert.Empty(截图文件(不到))
        ' Its output is removed so the next tick can show it did not run twice.
        Directory.Delete(到, True)
        走一拍()
        Assert.Empty(截图文件(到))
        夹.在界面(Sub()
                      ' Moving 今天号数 to yesterday makes Timer1_Tick treat today as a new day, after
                      ' which the due task runs again and the pending one still does not.
                      GetType(ZalreVia.主窗口).GetField("今天号数", 全部).SetValue(窗口, Now.AddDays(-1))
                      调用(窗口, "Timer1_Tick", Nothing, EventArgs.Empty)
                  End Sub)
        Assert.Single(截图文件(到))
        Assert.Empty(截图文件(不到))
    End Sub

    <Fact>
    Public Sub 每天_除外的周末日不执行()
        Dim 目录 As String = Nothing
        ' 编辑窗口把勾选的周六、周日存成 6、0（不除外为 8）；这里把今天当作除外的那天。
        存任务(行(此刻条件(1, Now, "8|" & CInt(Now.DayOfWeek) & "|"), 截图任务(目录)))
        走一拍()
        ' The exclusion field holds today's weekday number, so the otherwise due task is skipped.
        Assert.Empty(截图文件(目录))
    End Sub

    ''' <summary>开机后 N 秒（TickCount 的整秒）、连续空闲 N 秒：到那一秒执行，别的秒数不执行。</summary>
    <Theory>
    <InlineData(5)>
    <InlineData(6)>
    Public Sub 开机后或空闲N秒_到那一秒执行(代码 As Integer)
        Dim 到 As String = Nothing, 不到 As String = Nothing
        ' Code 5 counts whole seconds since boot from TickCount; code 6 uses the idle seconds from
        ' Clock.系统.获取空闲时间.
        Dim 读秒 = Function() If(代码 = 5, Environment.TickCount \ 1000, Clock.系统.获取空闲时间())
        夹.在界面(Sub()
                      Dim 秒 As Integer
                      ' Reading the second, storing the tasks and ticking all happen on the UI
                      ' thread; if the second changed meanwhile the loop stores fresh tasks and
                      ' ticks again, and the 秒 + 100 task must never match.
                      Do ' 跨了秒就再来一次
                          秒 = 读秒()
                          存任务(行(秒数条件(代码, 秒 + 100), 截图任务(不到)), 行(秒数条件(代码, 秒), 截图任务(到)))
                          调用(窗口, "项目倒计时")
                      Loop Until 读秒() = 秒
                  End Sub)
        Assert.Single(截图文件(到))
        Assert.Empty(截图文件(不到))
    End Sub

    <Fact>
    Public Sub 每次间隔N秒_拍数是N的倍数时执行()
        Dim 目录 As String = Nothing
        存任务(行("0┃坏的┃┃不是日期┃┃", "11┃┃"), 行(秒数条件(7, 5), 截图任务(目录)))    ' 前面坏了一行，后面的照样执行
        窗口.间隔时间 = 3
        走一拍()
        ' The counter 间隔时间 was set to 3, so this tick reaches 4, not a multiple of 5, and the next
        ' reaches 5, when the task runs.
        Assert.Empty(截图文件(目录))
        走一拍()
        Assert.Single(截图文件(目录))
    End Sub

    <Fact>
    Public Sub 现在开始等待_倒数到点执行一次_不存入文件()
        ' The file is emptied so only the waiting task can run.
        Dim 目录 As String = Nothing
        存任务()
        夹.在界面(Sub()
                      窗口.开始等待全称 = 行(秒数条件(8, 2), 截图任务(目录))
                      窗口.开始时间 = 0
                      窗口.结束时间 = 2
                  End Sub)
        走一拍()
        ' With 开始时间 0 and 结束时间 2 the first tick has not reached the end, so nothing runs yet.
        Assert.Empty(截图文件(目录))
        走一拍()
        ' The second tick reaches 结束时间 and runs the waiting task once.
        Assert.Single(截图文件(目录))
        ' The waiting task lives only in 开始等待全称, so the file stays empty.
        Assert.Equal("", File.ReadAllText(定时文件, GB))
    End Sub

#End Region

#Region "任务（执行定时任务）"

    ''' <summary>提前提醒：放音效、弹出倒计时窗口，到时交给 ExitWindowsEx（替身什么也不做）。</summary>
    <Theory>
    <InlineData(1, "注销")>
    Public Sub 关机注销重启_先提醒倒数_到时交给系统(代码 As Integer, 名称 As String)
        执行(代码 & "┃1┃0┃1┃")
        ' The countdown window is a plain Form, found by that type name.
        Dim 提醒 As Form = 夹.等窗体("Form")
        ' Its first control shows the remaining seconds and the action, e.g. "1 秒后注销" for code 1.
        Assert.Contains("1 秒后" & 名称, 夹.在界面(Function() 提醒.Controls(0).Text))
        Assert.True(Clock.系统.是否正在播放音效)
        ' The window closes itself when the count reaches zero.
        Assert.True(等到(Function() 夹.在界面(Function() 提醒.IsDisposed)))
        Thread.Sleep(300) ' 关窗后才退出系统：那里出错会让界面线程崩掉
        ' A still-visible main window shows the UI thread survived the hand-off.
        Assert.True(夹.在界面(Function() 窗口.Visible))
    End Sub

    ''' <summary>
    ''' 做 时让语音的替身（stubs/SAPI）把要念的交给一个假 espeak-ng，它记下参数和文字；等报时念完，
    ''' 返回每次的“参数|文字”。
    ''' </summary>
    Private Function 念的(做 As Action) As String()
        ' Uses the zv8_ prefix so the fixture removes the folder.
        Dim 目录 As String = Path.Combine(Path.GetTempPath(), "zv8_" & Guid.NewGuid().ToString("N"))
        Dim 假 As String = 目录 & "/espeak-ng", 记录 As String = 目录 & "/念.txt"
        Directory.CreateDirectory(目录)
        ' The fake script appends its arguments, a "|", the text read from standard input and a
        ' newline to 念.txt, so each utterance becomes one "arguments|text" line.
        File.WriteAllText(假, "#!/bin/sh" & vbLf & "printf '%s|' ""$*"" >> " & 记录 & "; cat >> " & 记录 & "; echo >> " & 记录 & vbLf)
        Process.Start("chmod", "+x " & 假).WaitForExit()
        ' The shared field 程序 of SAPI.SpVoice names the program started for speech; it is swapped
        ' for the fake and restored in Finally.
        Dim 程序 As FieldInfo = Type.GetType("SAPI.SpVoice, SAPI").GetField("程序", 全部)
        Dim 原来 As Object = 程序.GetValue(Nothing)
        程序.SetValue(Nothing, 假)
        Try
            做()
            ' Waits up to 10 seconds for 是否正在报时 to clear, so every utterance has been written.
            Assert.True(等到(Function() Not Clock.系统.是否正在报时, 10000))
            ' No file means nothing was spoken.
            Return If(File.Exists(记录), File.ReadAllLines(记录), New String() {})
        Finally
            程序.SetValue(Nothing, 原来)
        End Try
    End Function

    ''' <summary>让本进程的 Now 从今天的 时刻 走起（换掉本地时区的偏移，机器的时钟不动），做完 做 再换回。</summary>
    Private Shared Sub 拨到(时刻 As String, 做 As Action)
        ' The runtime's cached data holds the local zone, which is swapped for a custom zone here.
        Dim 缓存 As Object = GetType(TimeZoneInfo).GetField("s_cachedData", 全部).GetValue(Nothing)
        ' Its base offset becomes today at 时刻 minus the current UTC time, so Now reads 时刻 and then
        ' advances normally; e.g. "10:00:00" while UTC reads 02:00 gives an offset of eight hours.
        Dim 区 As TimeZoneInfo = TimeZoneInfo.CreateCustomTimeZone("测试", TimeSpan.Zero, "测试", "测试")
        GetType(TimeZoneInfo).GetField("_baseUtcOffset", 全部).SetValue(区, Date.Today.Add(TimeSpan.Parse(时刻)) - Date.UtcNow)
        缓存.GetType().GetField("_localTimeZone", 全部).SetValue(缓存, 区)
        Try
            做()
        Finally
            ' ClearCachedData drops the custom zone, so the next Now uses the real local zone
            ' again.
            TimeZoneInfo.ClearCachedData()
        End Try
    End Sub

    ''' <summary>
    ''' Task "3┃2┃" speaks with arguments -b 1 -p 80 -v cmn+f3; the two characters before the hour,
    ''' which depend on the period of day, match anything.
    ''' </summary>
    <Fact>
    Public Sub 报时_用所选语音报时()
        ' 时段（凌晨、上午……）按所选城市在本机时区的天亮天黑算，这里不管
        Assert.Matches("^-b 1 -p 80 -v cmn\+f3\|现在时刻，..10点整$", Assert.Single(念的(Sub() 拨到("10:00:00", Sub() 执行("3┃2┃")))))
    End Sub

    ''' <summary>Timer1 走到整点：整点提醒开时敲钟、用所选语音报时并震动时钟；半点只报时；整点提醒关时都不报。</summary>
    <Fact>
    Public Sub 整点半点报时_整点提醒开时才报()
        存任务()
        ' 窗口抖动时钟 running after a tick means the clock started shaking.
        Dim 抖动 As System.Windows.Forms.Timer = CType(成员(窗口, "窗口抖动时钟"), System.Windows.Forms.Timer)
        Dim 震了 As Boolean
        ' Each call runs one Timer1_Tick with Now moved to 时刻, returns the spoken lines and
        ' records whether shaking started.
        Dim 一拍 = Function(时刻 As String) 念的(Sub() 拨到(时刻, Sub() 震了 = 夹.在界面(Function()
                                                                                   调用(窗口, "Timer1_Tick", 窗口, EventArgs.Empty)
                                                                                   Return 抖动.Enabled
                                                                               End Function)))
        写("语言类型", "3")
        写("整点提醒", "1")
        ' Language type 3 selects -p 50 and the yue+f3 voice.
        Assert.Matches("^-b 1 -p 50 -v yue\+f3\|现在时刻，..10点整$", Assert.Single(一拍("10:00:00")))
        Assert.True(震了)
        夹.在界面(Sub() 抖动.Stop())
        ' At half past the time is spoken but no shaking starts.
        Assert.Matches("^-b 1 -p 50 -v yue\+f3\|现在时刻，..10点30分$", Assert.Single(一拍("10:30:00")))
        Assert.False(震了)
        写("整点提醒", "0")
        ' With 整点提醒 off nothing is spoken and nothing shakes.
        Assert.Empty(一拍("11:00:00"))
        Assert.False(震了)
    End Sub

    ''' <summary>锁屏类型“全部”：放出宠物鱼（游在锁屏窗口上面）、飘泡泡；密码错不解锁，对了才解锁。</summary>
    <Fact>
    Public Sub 锁屏_宠物鱼和泡泡_密码错了不解锁()
        ' A solid orange image, so an orange screen pixel at the fish's centre can only come from
        ' the fish window.
        Dim 鱼图 As New Bitmap(60, 20)
        Using g As Graphics = Graphics.FromImage(鱼图) : g.Clear(Color.Orange) : End Using
        夹.在界面(Sub()
                      CType(成员(窗口, "anm文件列表"), ArrayList).Add(New DFishShow.Animal(鱼图, 鱼图, Nothing, 2))
                      ' This name list entry gives the fish's menu text 关闭小丑鱼.
                      CType(全局("anm文件名列表").GetValue(Nothing), ArrayList).Add("小丑鱼")
                  End Sub)
        ' The task stores password 8866 encrypted by Clock.密法.加密, and its final field 5 matches
        ' the five bubbles checked.
        Try
            执行("4┃请输入密码┃" & Clock.密法.加密("8866", 888) & "┃┃1┃3┃30┃5┃")
            Dim 锁屏 As Form = 夹.等窗体("锁屏窗口")
            Assert.True(Clock.屏幕.屏幕是否已锁())
            Assert.Equal(5, CType(成员(锁屏, "泡泡"), RectangleF()).Length)
            Dim 鱼 As Form = 夹.等窗体("AnimalShow")
            Assert.Equal("关闭小丑鱼", 夹.在界面(Function() CType(成员(鱼, "关闭菜单"), ToolStripItem).Text))
            ' 鱼游在锁屏窗口上面：屏幕上鱼身中央是鱼的颜色
            Dim 见到鱼 As Boolean
            ' Polls up to 30 times, 100 ms apart, since the fish moves and the screen may lag.
            For 次 As Integer = 1 To 30
                Dim 中心 As Point = 夹.在界面(Function() New Point(鱼.Left + 鱼.Width \ 2, 鱼.Top + 鱼.Height \ 2))
                ' One pixel at the fish's centre: orange there means the fish window is drawn
                ' above the lock window.
                Using 点 As Bitmap = CType(Clock.屏幕.截图(1, 1, 中心.X, 中心.Y), Bitmap)
                    见到鱼 = 点.GetPixel(0, 0).ToArgb = Color.Orange.ToArgb
                End Using
                If 见到鱼 Then Exit For
                Thread.Sleep(100)
            Next
            Assert.True(见到鱼)

            ' Sets the password box and sends Enter through 密码框_KeyDown, as a key press would.
            Dim 输入 = Sub(密码 As String) 夹.在界面(Sub()
                                                      CType(成员(锁屏, "密码框"), TextBox).Text = 密码
                                                      调用(锁屏, "密码框_KeyDown", 锁屏, New KeyEventArgs(Keys.Enter))
                                                  End Sub)
            输入("123")
            ' A wrong password shows this text and the screen stays locked.
            Assert.Equal("密码错误，请重新输入", 夹.在界面(Function() CType(成员(锁屏, "说明"), Label).Text))
            Assert.True(Clock.屏幕.屏幕是否已锁())
            输入("8866")
            ' The right password unlocks.
            Assert.False(Clock.屏幕.屏幕是否已锁())
        Finally
            全局("是否关闭宠物鱼").SetValue(Nothing, True) ' 主窗口的秒表见到已解锁就这样收起宠物
            夹.在界面(Sub() CType(成员(窗口, "anm文件列表"), ArrayList).Clear())
            ' Cleared so later tests start without fish.
            CType(全局("anm文件名列表").GetValue(Nothing), ArrayList).Clear()
        End Try
    End Sub

    ''' <summary>提醒：放音效、弹出提示窗口、震动时钟直到点它、弹出今天的备忘。</summary>
    <Fact>
    Public Sub 提醒_音效弹窗震动和今日备忘()
        ' Today's memo entry holds two items separated by Chr(8), which the memo window shows on
        ' separate lines.
        File.WriteAllText(Application.StartupPath & "/数据/日程备忘.bw", Format(Now, "yyyy年MM月dd日") & " 星期一┃交报告" & Chr(8) & "带伞┃" & vbCrLf, GB)
        ' Recording starts before the task because these windows may close before 执行 returns.
        Dim 记下 As System.Windows.Forms.Timer = 记下提醒窗口()
        执行("5┃1┃大钟┃自定义的音频文件┃3┃1┃开会┃5┃1┃1┃7┃") ' 大钟一遍 2.5 秒
        夹.在界面(Sub() 记下.Dispose())
        Dim 弹窗 As Form = 见到("提醒窗口").窗, 备忘 As Form = 见到("日程备忘提醒窗口").窗
        ' Sound was already playing when the reminder window first appeared.
        Assert.True(见到("提醒窗口").放音)
        Assert.Equal("开会", CStr(成员(弹窗, "提示语")))
        Assert.Equal("交报告" & vbCrLf & "带伞", CStr(成员(备忘, "提示语")))
        ' The memo window's remaining seconds at first sighting; the range allows for ticks
        ' already passed.
        Assert.InRange(见到("日程备忘提醒窗口").秒数, 5, 7)
        Dim 震动 As System.Windows.Forms.Timer = CType(成员(窗口, "项目震动时钟"), System.Windows.Forms.Timer)
        Assert.True(夹.在界面(Function() 震动.Enabled))
        夹.在界面(Sub() 调用(窗口, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
        ' A left click on the main window stops the shaking.
        Assert.True(等到(Function() 夹.在界面(Function() Not 震动.Enabled)))
        ' Both windows close themselves within 10 seconds.
        Assert.True(等到(Function() 夹.在界面(Function() 弹窗.IsDisposed AndAlso 备忘.IsDisposed), 10000))
    End Sub

    <Fact>
    Public Sub 提醒_自定义声音放够次数()
        Dim 声音 As String = Path.Combine(Path.GetTempPath(), "zv8提醒.wav")
        ' A one-byte file stands in for the custom sound.
        File.WriteAllBytes(声音, {0})
        执行("5┃1┃自定义┃" & 声音 & "┃3┃0┃┃5┃0┃0┃5┃")
        Assert.True(等到(Function() Not CBool(全局("正在播放音频").GetValue(Nothing))))
        ' 自定义次数 has counted down to 0, so every repetition was played.
        Assert.Equal(0, 窗口.自定义次数)
    End Sub

    ''' <summary>截图存为 文件夹\屏幕截图\yyyy年M月d日\yyyy年M月d日HH点mm分ss秒.jpg。</summary>
    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    <InlineData(3)>
    Public Sub 截图_全屏_活动窗口_指定区域(方式 As Integer)
        Dim 目录 As String = Path.Combine(Path.GetTempPath(), "zv8_" & Guid.NewGuid().ToString("N"))
        ' 没有窗口管理器时，活动窗口是指针下的窗口
        Dim 活动 As Form = 夹.在界面(Function()
                                       ' A borderless form at a known place, with the pointer
                                       ' moved inside it, is what mode 2 captures.
                                       Dim f As New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual, .Bounds = New Rectangle(100, 100, 120, 80)}
                                       f.Show()
                                       Cursor.Position = New Point(150, 150)
                                       Return f
                                   End Function)
        执行("6┃" & 方式 & "┃10|20|30|40|90|┃" & 目录 & "┃")
        夹.在界面(Sub() 活动.Close())
        Dim 文件 As String = Assert.Single(截图文件(目录))
        Using 图 As Image = Image.FromFile(文件)
            ' Choose maps modes 1, 2, 3 to the primary screen, the 120 × 80 form and the region
            ' 10|20|30|40|90|, whose third and fourth fields give a 30 × 40 image.
            Dim 应有 As Size = Choose(方式, Screen.PrimaryScreen.Bounds.Size, New Size(120, 80), New Size(30, 40))
            Assert.Equal(应有, 图.Size)
            Assert.Equal(Imaging.ImageFormat.Jpeg.Guid, 图.RawFormat.Guid)
        End Using
    End Sub

    ''' <summary>按名称（去掉 .exe）关掉所有同名进程，别的不动。</summary>
    <Fact>
    Public Sub 关闭软件_关掉同名进程()
        ' A random name, so only processes of this copy match.
        Dim 名称 As String = "zv8" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim 程序 As String = Path.Combine(Path.GetTempPath(), 名称)
        ' The copy runs /bin/sleep under that name; the second sleep runs the same binary under
        ' its own name and must survive.
        File.Copy("/bin/sleep", 程序)
        Dim 目标 As Process = Process.Start(程序, "60"), 别的 As Process = Process.Start("/bin/sleep", "60")
        Try
            执行("8┃" & 名称 & ".exe┃")
            Assert.True(目标.WaitForExit(5000))
            Assert.False(别的.HasExited)
        Finally
            ' Cleanup runs even when an assertion fails.
            If Not 目标.HasExited Then 目标.Kill()
            别的.Kill()
            File.Delete(程序)
        End Try
    End Sub

    ''' <summary>运行软件、打开文件、打开网址交给 ShellExecute，关闭显示器交给 SendMessage；替身都不做事，只看走到了执行。</summary>
    <Fact>
    Public Sub 运行软件_打开文件_打开网址_关闭显示器_交给系统()
        存任务(行(此刻条件(0, Now), "7┃/bin/true┃"), 行(此刻条件(0, Now), "9┃" & 定时文件 & "┃"),
               行(此刻条件(0, Now), "10┃http://www.abc.com┃"), 行(此刻条件(0, Now), "11┃┃"))
        走一拍()
        ' 项目序号 marks each task that reached execution; the first four slots are these four tasks
        ' in file order.
        Assert.Equal({True, True, True, True}, 窗口.项目序号.Take(4).ToArray())
    End Sub

#End Region

#Region "定时任务窗口与任务项目设置窗口"

    ''' <summary>
    ''' Clicking the 定时设置 menu item shows the window; the default instance on the UI thread is the
    ''' one shown.
    ''' </summary>
    Private Function 打开定时任务窗口() As Form
        Return 夹.在界面(Function()
                             CType(成员(窗口, "定时设置"), ToolStripItem).PerformClick()
                             Return 默认窗体("定时任务窗口")
                         End Function)
    End Function

    Private Function 表格文字(定时 As Form) As String()
        ' Each row as "text/first subitem", e.g. "条件0/备注" from 此刻条件's display and remark fields.
        Return 夹.在界面(Function() CType(成员(定时, "任务表格框"), ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "/" & i.SubItems(1).Text).ToArray())
    End Function

    <Fact>
    Public Sub 定时任务窗口_列出任务_删除所选_清空_整点报时开关()
        ' The first and third lines show the same row text but differ in date, which the deletion
        ' check relies on.
        Dim 第一行 As String = 行(此刻条件(0, Now.AddDays(1)), "11┃┃"), 第二行 As String = 行(此刻条件(2, Now.AddDays(1), "3"), "3┃0┃")
        存任务(第一行, 第二行, 行(此刻条件(0, Now.AddDays(2)), "11┃┃"))
        Dim 定时 As Form = 打开定时任务窗口()
        Assert.Equal({"条件0/备注", "条件2/备注", "条件0/备注"}, 表格文字(定时))
        ' While this window is open the main window has no context menu; closing it restores 菜单.
        Assert.Null(窗口.ContextMenuStrip)

        Dim 开关 As CheckBox = CType(成员(定时, "复选框1"), CheckBox)
        Assert.True(夹.在界面(Function() 开关.Checked)) ' 首次启动的设置：开
        夹.在界面(Sub() 调用(开关, "OnClick", EventArgs.Empty))
        ' The click turned the switch off and saved it.
        Assert.Equal("0", 读("整点提醒"))

        夹.在界面(Sub() ' 先后选两行（文字相同）：只有后选的一行选中、被删除
                      For Each 项 As ListViewItem In {0, 2}.Select(Function(i) CType(成员(定时, "任务表格框"), ListView).Items(i))
                          项.Focused = True
                          项.Selected = True
                      Next
                  End Sub)
        稍后(Sub() CType(成员(定时, "删除任务按钮"), Button).PerformClick())
        回答(DialogResult.Yes)
        ' Only the third row, the last one selected, is deleted.
        Assert.True(等到(Function() 表格文字(定时).Length = 2))
        ' The file is rewritten with the remaining lines.
        Assert.Equal(第一行 & vbCrLf & 第二行 & vbCrLf, File.ReadAllText(定时文件, GB))
        ' 项目全称 keeps three slots; the freed one becomes an empty string.
        Assert.Equal({第一行, 第二行, ""}, 窗口.项目全称)

        稍后(Sub() CType(成员(定时, "清空任务按钮"), Button).PerformClick())
        回答(DialogResult.Yes)
        Assert.True(等到(Function() 表格文字(定时).Length = 0))
        ' Clearing empties the file as well as the list.
        Assert.Equal("", File.ReadAllText(定时文件, GB))
        夹.在界面(Sub() 调用(成员(定时, "关闭按钮1"), "OnClick", EventArgs.Empty))
        Assert.Same(成员(窗口, "菜单"), 窗口.ContextMenuStrip)
    End Sub

    <Fact>
    Public Sub 任务项目设置窗口_每天提醒_存成一行_到点弹出()
        存任务()
        Dim 定时 As Form = 打开定时任务窗口()
        稍后(Sub() CType(成员(定时, "添加任务按钮"), Button).PerformClick())
        Dim 编辑 As Form = 夹.等窗体("任务项目设置窗口")
        ' Saturday (复选框2) is excluded unless today is Saturday, then Sunday (复选框3), so today is
        ' never the excluded day; the stored field becomes "6|8|" or "8|0|".
        Dim 除外 As String = If(Now.DayOfWeek = DayOfWeek.Saturday, "复选框3", "复选框2")
        ' The time box is set three seconds ahead, and its displayed text is returned for the
        ' expected line.
        Dim 时间 As String = 夹.在界面(Function()
                                         成员(编辑, 除外).Checked = True
                                         成员(编辑, "时间框2").Value = Now.AddSeconds(3)
                                         成员(编辑, "备注文本框").Text = "喝水"
                                         Return CStr(成员(编辑, "时间框2").Text)
                                     End Function)
        稍后(Sub() 成员(编辑, "任务框").SelectedIndex = 5)
        ' Choosing task index 5, queued through 稍后, opens 提醒设置窗口 modally.
        Dim 提醒设置 As Form = 夹.等窗体("提醒设置窗口")
        Dim 竖线 As New KeyPressEventArgs("|"c)
        夹.在界面(Sub()
                      调用(成员(提醒设置, "提示文本框").TextBox, "OnKeyPress", 竖线) ' 键入的分隔符会拆坏任务行
                      成员(提醒设置, "复选框1").Checked = False ' 不放声音、不震动、不显示备忘
                      成员(提醒设置, "复选框3").Checked = False
                      成员(提醒设置, "复选框4").Checked = False
                      成员(提醒设置, "提示文本框").Text = "该喝水了"
                      成员(提醒设置, "数字框2").Value = 3
                      CType(成员(提醒设置, "确定按钮"), Button).PerformClick()
                  End Sub)
        ' Handled True means the typed separator was refused.
        Assert.True(竖线.Handled)
        稍后(Sub() CType(成员(编辑, "确定按钮"), Button).PerformClick())
        回答(DialogResult.No)
        ' Answering No closes the editor.
        Assert.True(等到(Function() 夹.在界面(Function() 编辑.IsDisposed)))

        ' The time text appears twice, in the display and the time field, with 喝水 as remark; the
        ' task half carries 该喝水了 and the 3 from 数字框2.
        Dim 应存 As String = 行("1┃每天" & 时间 & "执行提醒┃" & If(除外 = "复选框2", "6|8|", "8|0|") & "┃" & 时间 & "┃喝水┃",
                               "5┃0┃闹铃┃自定义的音频文件┃10┃1┃该喝水了┃3┃0┃0┃60┃")
        Assert.Equal(应存 & vbCrLf, File.ReadAllText(定时文件, GB))
        Assert.Equal({"每天" & 时间 & "执行提醒/喝水"}, 表格文字(定时))
        ' Ticks repeatedly for up to 8 seconds, since the reminder falls due about three seconds
        ' after it was set.
        Dim 记下 As System.Windows.Forms.Timer = 记下提醒窗口()
        Assert.True(等到(Function()
                            走一拍()
                            Return 夹.在界面(Function() 见到.ContainsKey("提醒窗口"))
                        End Function, 8000))
        夹.在界面(Sub() 记下.Dispose())
        Assert.Equal("该喝水了", CStr(成员(见到("提醒窗口").窗, "提示语")))
        夹.在界面(Sub() 定时.Close())
    End Sub

    ''' <summary>锁屏、截图、网址三个对话框填的任务数据，以及此日、每周、开机、现在开始等待的条件，都是项目倒计时读的格式。</summary>
    <Fact>
    Public Sub 任务项目设置窗口_各对话框与条件_存成项目倒计时读的格式()
        存任务()
        Dim 定时 As Form = 打开定时任务窗口()
        稍后(Sub() CType(成员(定时, "添加任务按钮"), Button).PerformClick())
        Dim 编辑 As Form = 夹.等窗体("任务项目设置窗口")
        ' Picks a condition radio, chooses a task whose dialog opens modally, fills it, clicks the
        ' editor's OK and answers the follow-up box with 继续: Yes keeps the editor open for another
        ' task, and the final No closes it.
        Dim 添加 = Sub(单选框 As String, 任务 As Integer, 填写 As Action(Of Form), 对话框 As String, 继续 As DialogResult)
                     夹.在界面(Sub() 成员(编辑, 单选框).Checked = True)
                     稍后(Sub() 成员(编辑, "任务框").SelectedIndex = 任务)
                     Dim 框 As Form = 夹.等窗体(对话框)
                     夹.在界面(Sub() 填写(框))
                     稍后(Sub() CType(成员(编辑, "确定按钮"), Button).PerformClick())
                     回答(继续)
                 End Sub
        Dim 钟 As Object = 成员(编辑, "可调时钟1")
        夹.在界面(Sub() ' 把可调时钟的分针从 2 点拖到 3 点，再点上午/下午小按钮：此日的时间框随之
                      成员(编辑, "单选框1").Checked = True
                      钟.设置时间(#1/2/2020 10:10:30 AM#)
                      调用(钟, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 114, 55, 0))
                      调用(钟, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 119, 75, 0))
                      调用(钟, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 119, 75, 0))
                      调用(钟, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 75, 118, 0))
                  End Sub)
        Dim 时刻 As String = 夹.在界面(Function() 成员(编辑, "日期框1").Text & " " & 成员(编辑, "时间框1").Text)
        ' Trace: from 10:10:30 AM the drag moves the minutes to 15, and the small button switches
        ' to afternoon, giving 22:15:30 with the seconds kept.
        Assert.EndsWith(" 22:15:30", 时刻)
        添加("单选框1", 10, Sub(框)
                              成员(框, "文本框1").Text = "不是网址"
                              稍后(Sub() CType(成员(框, "确定按钮"), Button).PerformClick())
                          End Sub, "网址设置窗口", DialogResult.Yes)
        ' 上面回答的是“请输入正确的URL地址”，网址框已清空
        Dim 网址 As Form = 夹.等窗体("网址设置窗口")
        夹.在界面(Sub()
                      成员(网址, "文本框1").Text = "http://www.abc.com/x"
                      ' A valid address is accepted and the dialog closes.
                      CType(成员(网址, "确定按钮"), Button).PerformClick()
                  End Sub)
        稍后(Sub() CType(成员(编辑, "确定按钮"), Button).PerformClick())
        回答(DialogResult.Yes)
        添加("单选框3", 4, Sub(框)
                             成员(框, "提示文本框").Text = "午休中"
                             成员(框, "密码文本框").Text = "8866"
                             成员(框, "单选框2").Checked = True
                             ' 单选框2 becomes the value 2 in the stored lock task.
                             CType(成员(框, "确定按钮"), Button).PerformClick()
                         End Sub, "锁屏设置窗口", DialogResult.Yes)
        添加("单选框6", 6, Sub(框) CType(成员(框, "确定按钮"), Button).PerformClick(), "截图设置窗口", DialogResult.Yes)
        添加("单选框9", 10, Sub(框)
                              成员(框, "文本框1").Text = "www.abc.cn"
                              ' This last task is answered No, closing the editor.
                              CType(成员(框, "确定按钮"), Button).PerformClick()
                          End Sub, "网址设置窗口", DialogResult.No)
        Assert.True(等到(Function() 夹.在界面(Function() 编辑.IsDisposed)))

        ' Splitting on vbCrLf leaves an empty part after the final line break, so three lines give
        ' four parts.
        Dim 行们() As String = Split(File.ReadAllText(定时文件, GB), vbCrLf)
        Assert.Equal(4, 行们.Length)
        ' The first task keeps its date and the corrected address.
        Assert.Equal(行("0┃此日" & 时刻 & "执行打开网址┃┃" & 时刻 & "┃┃", "10┃http://www.abc.com/x┃"), 行们(0))
        ' Only the start is compared: code 2, 每周 and today's weekday name.
        Assert.Equal("2┃每周" & Format(Now, "dddd"), Split(行们(1), Chr(8))(0).Substring(0, 7))
        ' The extra field holds today's weekday number.
        Assert.Equal(CInt(Now.DayOfWeek), CInt(Split(行们(1), "┃")(2)))
        Assert.Equal("4┃午休中┃" & Clock.密法.加密("8866", 888) & "┃┃1┃2┃50┃10┃", Split(行们(1), Chr(8))(1))
        ' 60 minutes after boot is stored as 3600 seconds; the screenshot dialog's defaults
        ' capture the full screen into the startup folder.
        Assert.Equal(行("5┃电脑开机60分钟后执行全屏截图┃┃3600┃┃", "6┃1┃0|0|0|0|50|┃" & Application.StartupPath & "┃"), 行们(2))
        ' The waiting task is kept in 开始等待全称 instead of the file, with 30 minutes as 1800 seconds.
        Assert.Equal(行("8┃现在开始等待30分钟后执行打开网址┃┃1800┃┃", "10┃www.abc.cn┃"), 窗口.开始等待全称)
        Assert.Equal(1800, 窗口.结束时间)
        夹.在界面(Sub() 定时.Close())
    End Sub

#End Region

End Class
