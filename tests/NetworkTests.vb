Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports 主窗口夹具

' 两项联网功能对着 stubs/servers 的替身服务器（Servers.exe，由测试自己启动、结束）：
' 主窗口.获取天气信息 读 天气地址信息 第 6 项的地址；校时窗口 向 [系统配置] 校时服务器 的 13 号端口要时间。
' 每个测试在自己的 STA 线程上运行，用的是这个线程上的默认窗体实例（与程序一样）。
Public Class NetworkTests

    Private Const 城市 As String = "直辖市|北京|城区|0|0|0|http://127.0.0.1:"

#Region "辅助"

    Private Shared Function 空闲端口() As Integer
        Dim 监听 As New TcpListener(IPAddress.Loopback, 0)
        监听.Start()
        空闲端口 = CType(监听.LocalEndpoint, IPEndPoint).Port
        监听.Stop()
    End Function

    ''' <summary>启动替身服务器，等它报出正在监听的那一行。</summary>
    Private Shared Function 启动服务器(参数 As String) As Process
        ' The Servers.exe path is quoted so a startup folder with spaces stays one argument; 参数 is
        ' passed through unchanged, such as weather plus port and quoted data file, or daytime 13.
        Dim 信息 As New ProcessStartInfo("mono", """" & Path.Combine(Application.StartupPath, "Servers.exe") & """ " & 参数)
        信息.UseShellExecute = False
        信息.RedirectStandardOutput = True
        Dim 进程 As Process = Process.Start(信息)
        ' ReadLine blocks until the server prints its first line, so no request is sent before the
        ' port is open; Nothing means the process ended before it began listening.
        Assert.NotNull(进程.StandardOutput.ReadLine())
        Return 进程
    End Function

    ''' <summary>
    ''' Waiting for exit after Kill releases the port before the next test starts another server.
    ''' </summary>
    Private Shared Sub 停止(进程 As Process)
        进程.Kill()
        进程.WaitForExit()
    End Sub

    ''' <summary>在新的 STA 线程上执行（那里的默认窗体是新的），把断言失败带回测试线程。</summary>
    Private Shared Sub 在界面线程(做 As Action)
        ' Written inside the thread and read only after Join, so no further synchronisation is
        ' needed.
        Dim 错误 As Exception = Nothing
        Dim 线程 As New Thread(Sub()
                                 Try
                                     做()
                                 Catch ex As Exception
                                     错误 = ex
                                 End Try
                             End Sub)
        线程.SetApartmentState(ApartmentState.STA)
        线程.Start()
        线程.Join()
        ' Rethrowing through ExceptionDispatchInfo keeps the original stack trace and makes an
        ' assertion failure on the STA thread fail the calling test instead of escaping the worker
        ' thread.
        If 错误 IsNot Nothing Then ExceptionDispatchInfo.Capture(错误).Throw()
    End Sub

    Private Shared Function 控件(窗体 As Object, 名称 As String) As Control
        Return CType(成员(窗体, 名称), Control)
    End Function

    ''' <summary>
    ''' GetValue(Nothing) reads a shared field; the tests expect it True after a successful fetch
    ''' and False after every failing case.
    ''' </summary>
    Private Shared Function 天气成功() As Boolean
        Return CBool(全局("获取天气信息是否成功").GetValue(Nothing))
    End Function

    ''' <summary>替身的数据文件：发布于 12 月 31 日，三天跨年；今天的白天图标空缺。</summary>
    Private Shared Function 写天气数据() As String
        Dim 文件 As String = Path.Combine(Application.StartupPath, "天气数据.txt")
        ' Traced against the expectations: the first day's empty day-icon field makes both icons
        ' n00.png, "<3级" and ">7级" become 小于3级 and 大于7级, and equal wind directions (北风, 北风) show
        ' once instead of 北风转北风.
        File.WriteAllLines(文件, {"city=北京", "observed=202412311130", "temp=3", "winddir=西北风", "windlevel=2", "rain=0.0",
                                  "humidity=45", "uv=弱", "updated=2024123108",
                                  "day1=晴||n00|5|-3|北风|南风|3-4级", "day2=多云|d01|n01|6|-2|北风|北风|<3级", "day3=阴|d02|n02|4|-4|东风|南风|>7级"})
        Return 文件
    End Function

    ''' <summary>校时服务器设为本机，在界面线程上打开校时窗口做 做，做完关上。</summary>
    Private Shared Sub 在校时窗口(做 As Action(Of Form))
        写("校时服务器", "127.0.0.1")
        在界面线程(Sub()
                  ' 默认窗体 returns this STA thread's default instance, so each call gets a fresh
                  ' window; Close sits in Finally so a failed assertion still closes it.
                  Dim 窗口 As Form = 默认窗体("校时窗口")
                  窗口.Show()
                  Try
                      做(窗口)
                  Finally
                      窗口.Close()
                  End Try
              End Sub)
    End Sub

    ''' <summary>在“获取服务器时间”状态下按下 校时按钮，等取时间的线程做完。</summary>
    Private Shared Function 取服务器时间(窗口 As Form, 时区 As String) As String
        ' FindString returns the first item starting with the given text, such as "(UTC+08:00)";
        ' with no match it returns -1 and the selection is cleared.
        Dim 时区框 As ComboBox = CType(控件(窗口, "时区框"), ComboBox)
        时区框.SelectedIndex = 时区框.FindString(时区)
        ' The button doubles as a state switch, so the fetching state is checked before clicking;
        ' after a successful fetch its text becomes 校 正.
        Assert.Equal("获取服务器时间", 控件(窗口, "校时按钮").Text)
        CType(控件(窗口, "校时按钮"), Button).PerformClick()
        ' 校时线程 is the worker started by the click; waiting up to 20 seconds for it, and failing
        ' otherwise, ensures 文本框1 holds its final text when read.
        Assert.True(CType(窗口.GetType().GetField("校时线程", 全部).GetValue(窗口), Thread).Join(20000))
        Return 控件(窗口, "文本框1").Text
    End Function

    ''' <summary>在本线程上按下按钮，关掉它弹出的 MsgBox，返回其中的文字。</summary>
    Private Shared Function 按下取消息(窗口 As Form, 按钮 As String) As String
        Dim 消息 As String = Nothing
        ' The click shows a modal box on this same thread, and its message loop keeps dispatching
        ' this timer's ticks, which read the text and close the box so PerformClick can return.
        Using 计时 As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler 计时.Tick, Sub()
                                    ' Nothing until the box exists, so early ticks do nothing.
                                    Dim 框 As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                    If 框 Is Nothing Then Return
                                    消息 = CStr(框.GetType().GetField("msgbox_text", 全部).GetValue(框))
                                    框.Close()
                                End Sub
            计时.Start()
            CType(控件(窗口, 按钮), Button).PerformClick()
        End Using
        ' Stays Nothing if no box appeared during the click.
        Return 消息
    End Function

#End Region

    <Fact>
    Public Sub 天气_取回替身的实况和三日预报_写入设置并显示在万年历面板()
        Dim 端口 As Integer = 空闲端口()
        Dim 服务器 As Process = 启动服务器("weather " & 端口 & " """ & 写天气数据() & """")
        Try
            写("天气地址信息", 城市 & 端口 & "/weather1d/101010100.shtml|")
            在界面线程(Sub()
                      CType(默认窗体("主窗口"), ZalreVia.主窗口).获取天气信息()
                      Assert.True(天气成功())
                      ' Trace: temp=3 gives 3℃, winddir and windlevel give 西北风2级, humidity gives
                      ' 45%, uv gives 弱, and the observed stamp's last four digits give 11:30.
                      Assert.Equal("3℃|西北风2级|45%|弱|11:30|", 读("现在天气实况"))
                      Assert.Equal("12月31日 晴|-3℃/5℃|北风转南风3-4级|n00.png|n00.png|" &
                                   "1月1日 多云|-2℃/6℃|北风小于3级|d01.png|n01.png|" &
                                   "1月2日 阴|-4℃/4℃|东风转南风大于7级|d02.png|n02.png|", 读("最近三日天气"))
                      ' This default instance is the one 获取天气信息 filled directly, so the first loop
                      ' pass checks that path.
                      Dim 面板 As ZalreVia.万年历窗口 = CType(默认窗体("万年历窗口"), ZalreVia.万年历窗口)
                      Dim 提示 As ToolTip = CType(面板.GetType().GetProperty("时辰提示控件", 全部).GetValue(面板), ToolTip)
                      For 次 As Integer = 1 To 2     ' 先是获取时直接填写，再是万年历打开时从设置读回
                          Assert.Equal("北京>城区  晴", 控件(面板, "城市标签").Text)
                          Assert.Equal("西北风2级  湿度 45%", 控件(面板, "风力标签").Text)
                          Assert.Equal("紫外线强度 弱" & vbCrLf & "更新时间 11:30", 提示.GetToolTip(控件(面板, "实时温度标签")).Replace(vbNewLine, vbCrLf))
                          ' The tomorrow tooltip takes the second day's date, weather and wind
                          ' text.
                          Assert.Equal("1月1日 多云" & vbCrLf & "北风小于3级", 提示.GetToolTip(控件(面板, "明天天气标签")).Replace(vbNewLine, vbCrLf))
                          面板.加载天气信息()
                      Next
                      ' 面板画出的天气图标都是程序自带的资源。
                      For Each 图标 As Integer In {3, 4, 8, 9, 13, 14}
                          ' Each day spans five fields, so indices 3, 4, 8, 9, 13 and 14 are the
                          ' day and night icon names; GetManifestResourceInfo returns Nothing for
                          ' a name not embedded as "ZalreVia." plus the file name.
                          Assert.NotNull(GetType(ZalreVia.主窗口).Assembly.GetManifestResourceInfo("ZalreVia." & Split(读("最近三日天气"), "|")(图标)))
                      Next
                  End Sub)
        Finally
            停止(服务器)
        End Try
    End Sub

    <Fact>
    Public Sub 天气_服务器不在或页面缺失_保留原来的天气()
        Const 实况 As String = "1℃|北风1级|30%|强|8:00|"
        Const 三日 As String = "1月1日 晴|1℃/2℃|北风1级|d00.png|n00.png|1月2日 晴|1℃/2℃|北风1级|d00.png|n00.png|1月3日 晴|1℃/2℃|北风1级|d00.png|n00.png|"
        Dim 端口 As Integer = 空闲端口()
        Dim 数据 As String = Path.Combine(Application.StartupPath, "不存在的天气数据.txt")
        Dim 服务器 As Process = Nothing
        Try
            For Each 情形 As String In {"服务器不在", "页面缺失", "没有天气地址"}
                If 情形 = "页面缺失" Then 服务器 = 启动服务器("weather " & 端口 & " """ & 数据 & """")
                写("天气地址信息", If(情形 = "没有天气地址", "", 城市 & 端口 & "/weather1d/101010100.shtml|"))
                写("现在天气实况", 实况)
                写("最近三日天气", 三日)
                在界面线程(Sub()
                          CType(默认窗体("主窗口"), ZalreVia.主窗口).获取天气信息()
                          ' The case name is the failure message, naming which case broke.
                          Assert.False(天气成功(), 情形)
                          Dim 面板 As Form = 默认窗体("万年历窗口")
                          ' The city label still comes from the stored address entry, which the
                          ' third case empties.
                          If 情形 <> "没有天气地址" Then Assert.Equal("北京>城区", 控件(面板, "城市标签").Text)
                          Assert.Equal("获取天气信息失败", 控件(面板, "风力标签").Text)
                      End Sub)
                ' The preset strings must survive each failure unchanged.
                Assert.Equal(实况, 读("现在天气实况"))
                Assert.Equal(三日, 读("最近三日天气"))
            Next
        Finally
            ' Nothing when the loop failed before the second case.
            If 服务器 IsNot Nothing Then 停止(服务器)
        End Try
    End Sub

    <Fact>
    Public Sub 校时_从Daytime替身取得时间_按所选时区偏移_校正与手工校时()
        ' Port 13 is where 校时窗口 asks for the time.
        Dim 服务器 As Process = 启动服务器("daytime 13")
        Try
            在校时窗口(Sub(窗口)
                      For Each 时区 As String In {"(UTC+08:00)", "(UTC-03:30)", "(UTC)"}
                          ' Expected local time is UTC plus the zone's minutes: +08:00 adds 480,
                          ' -03:30 subtracts 210, UTC adds 0.
                          Dim 应为 As Date = Date.UtcNow.AddMinutes(If(时区 = "(UTC+08:00)", 480, If(时区 = "(UTC)", 0, -210)))
                          ' The format accepts unpadded month, day and hour.
                          Dim 服务器时间 As Date = DateTime.ParseExact(取服务器时间(窗口, 时区), "yyyy-M-d H:mm:ss", Nothing)
                          ' Three seconds early to five late absorbs the round trip and the
                          ' whole-second text.
                          Assert.InRange((服务器时间 - 应为).TotalSeconds, -3, 5)
                          Assert.Equal("校 正", 控件(窗口, "校时按钮").Text)
                      Next
                      ' 设置本机时钟经 SetLocalTime 到 Windows 的替身为止，本机时钟不变
                      Assert.Equal("本机时间已被校正。", 按下取消息(窗口, "校时按钮"))
                      ' After correcting, the button is back in fetching mode.
                      Assert.Equal("获取服务器时间", 控件(窗口, "校时按钮").Text)
                      Assert.Equal("本机时间已被校正为指定时间。", 按下取消息(窗口, "手工校时按钮"))
                      ' Manual correction leaves the window open.
                      Assert.True(窗口.Visible)
                  End Sub)
        Finally
            停止(服务器)
        End Try
    End Sub

    <Fact>
    Public Sub 校时_服务器不应答_显示失败()
        在校时窗口(Sub(窗口)
                  ' With nothing listening on port 13 this message lands in 文本框1, and the button
                  ' stays in fetching mode.
                  Assert.Equal("获取服务器时间失败！可换服务器重试。", 取服务器时间(窗口, "(UTC+08:00)"))
                  Assert.Equal("获取服务器时间", 控件(窗口, "校时按钮").Text)
              End Sub)
    End Sub
End Class
