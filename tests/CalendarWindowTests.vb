Imports System.IO
Imports System.Threading
Imports 主窗口夹具

''' <summary>
''' 像主窗口首次启动那样生成 数据\ 下的配置、节日和备忘文件并读入节日（主窗口只建不显示；先前的测试取到的天气随 数据\ 一起作废），
''' 再在专用的 STA 线程上从主窗口的菜单打开万年历，运行消息循环。
''' </summary>
Public Class 万年历夹具
    Implements IDisposable
    ''' <summary>
    ''' The main window, built on the interface thread and never shown; its 万年历 menu item opens the
    ''' calendar.
    ''' </summary>
    Public 主 As ZalreVia.主窗口
    ''' <summary>
    ''' A bare control owned by the interface thread; the test thread routes every call through its
    ''' Invoke and BeginInvoke.
    ''' </summary>
    Public 桥 As Control
    Private ReadOnly 线程 As Thread

    Public Sub New()
        ' Deleting 数据 first means the generate calls below write fresh files instead of finding
        ' files left by earlier test classes.
        If Directory.Exists(Path.Combine(Application.StartupPath, "数据")) Then Directory.Delete(Path.Combine(Application.StartupPath, "数据"), True)
        ' The three files must exist before 初始化节日 reads the festivals on the next line.
        ZalreVia.程序辅助类.生成配置文件() : ZalreVia.程序辅助类.创建节日文件() : ZalreVia.程序辅助类.创建备忘文件()
        ZalreVia.节日相关.初始化节日()
        全局("获取天气信息是否成功").SetValue(Nothing, False)
        线程 = 启动界面线程(Sub()
                            主 = CType(默认窗体("主窗口"), ZalreVia.主窗口)
                            桥 = New Control
                            ' Reading Handle creates the window handle here, so Invoke on 桥 runs
                            ' its delegate on this thread; Invoke on a control without a handle
                            ' would fail.
                            Dim 句柄 As IntPtr = 桥.Handle      ' 在这个线程上建出窗口
                            ' The 万年历 item is reached by reflection with the 全部 flags and clicked
                            ' as a user would.
                            CType(主.GetType().GetProperty("万年历", 全部).GetValue(主), ToolStripItem).PerformClick()
                            ' 心跳：Invoke 不经模态循环，窗口消息才让它察觉所开的窗口已关上
                            Dim 心跳 As New System.Windows.Forms.Timer With {.Interval = 50}
                            心跳.Start()
                        End Sub)
    End Sub

    ''' <summary>关上万年历，再结束界面线程。</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        桥.Invoke(New Action(Sub() 默认窗体("万年历窗口").Close()))
        结束界面线程(桥, 线程)
    End Sub
End Class

''' <summary>
''' xUnit makes one 万年历夹具 for the whole class, so all tests share one calendar window and each test
''' sets the date, view or place it needs.
''' </summary>
Public Class CalendarWindowTests
    Implements IClassFixture(Of 万年历夹具)
    Private ReadOnly 夹 As 万年历夹具

    Public Sub New(夹具 As 万年历夹具)
        夹 = 夹具
    End Sub

#Region "辅助"


    ''' <summary>
    ''' Runs 做 synchronously on the interface thread through 桥 and casts the boxed result back to T.
    ''' </summary>
    Private Function 界面(Of T)(做 As Func(Of T)) As T
        Return CType(夹.桥.Invoke(做), T)
    End Function

    Private Sub 界面(做 As Action)
        夹.桥.Invoke(做)
    End Sub

    Private Shared Function 历() As Form
        Return 默认窗体("万年历窗口")
    End Function

    ''' <summary>万年历上某个控件的文字（在界面线程上读）。</summary>
    Private Function 字(名称 As String) As String
        Return 界面(Function() CType(成员(历, 名称), Control).Text)
    End Function

    ''' <summary>开窗口的调用在界面线程上返回时（模态循环退出后）置位。</summary>
    Private ReadOnly 已返回 As New Dictionary(Of Form, ManualResetEvent)

    ''' <summary>在界面线程上开模态窗口（不等它关上），等到它出现再交回。</summary>
    Private Function 模态(类型名 As String, 开 As Action) As Form
        ' The forms already open are remembered so that an earlier instance of the same type is
        ' not taken for the new one.
        Dim 原有 As List(Of Form) = 界面(Function() Application.OpenForms.Cast(Of Form).ToList())
        ' This is set only after 开 returns, which for a modal dialog means after its message loop
        ' has ended; 等关 waits on it.
        Dim 返回 As New ManualResetEvent(False)
        夹.桥.BeginInvoke(New Action(Sub()
                                       开()
                                       返回.Set()
                                   End Sub))
        ' This is polled on the interface thread until a new visible form of the named type shows;
        ' 窗 is assigned inside the lambda.
        Dim 窗 As Form = Nothing
        等到(Function()
               窗 = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = 类型名 AndAlso f.Visible AndAlso Not 原有.Contains(f))
               Return 窗 IsNot Nothing
           End Function)
        已返回(窗) = 返回
        Return 窗
    End Function

    ''' <summary>等到界面线程上 条件 成立（最多约 5 秒）。</summary>
    Private Sub 等到(条件 As Func(Of Boolean))
        ' 250 tries with 20 ms sleeps make about 5 seconds, plus the time each Invoke takes.
        For 次 As Integer = 1 To 250
            If 界面(条件) Then Return
            Thread.Sleep(20)
        Next
        Throw New Xunit.Sdk.XunitException("等不到")
    End Sub

    ''' <summary>
    ''' 等开这个窗口的调用返回。模态循环在窗口隐藏后的下一条窗口消息才退出，夹具的心跳计时器给它这条消息；
    ''' 不等它退出就开下一个窗口，下一个会套在它的循环里，它就再也退不出。
    ''' </summary>
    Private Sub 等关(窗 As Form)
        等到(Function() 已返回(窗).WaitOne(0))
    End Sub

    ''' <summary>关上一个模态窗口，等它的模态循环退出。</summary>
    Private Sub 关(窗 As Form)
        界面(Sub() 窗.Close())
        等关(窗)
    End Sub

    Private Shared Function 鼠标(x As Integer, y As Integer, Optional 键 As MouseButtons = MouseButtons.Left) As MouseEventArgs
        Return New MouseEventArgs(键, 1, x, y, 0)
    End Function

#End Region
    ''' <summary>像用户那样回到月历、选到某年某月，再单击该月的第 日 天（格子 80×60，表头 30 高），等重画填好右侧标签。</summary>
    Private Sub 到(年 As String, 月 As String, 日 As Integer)
        界面(Sub()
               ' The button reads 月 历 while the year view is showing, as the year-view test
               ' asserts, so clicking it brings back the month grid that the cell coordinates
               ' below assume.
               If CType(成员(历, "年历切换按钮"), Button).Text = "月 历" Then CType(成员(历, "年历切换按钮"), Button).PerformClick()
               CType(成员(历, "年"), Control).Text = 年
               CType(成员(历, "月"), Control).Text = 月
               调用(历, "Panel2_MouseClick", Nothing, 鼠标(格(日).X, 格(日).Y))
               ' This lets the queued repaint run, which fills the labels on the right from the
               ' clicked day.
               Application.DoEvents()
           End Sub)
    End Sub

    ''' <summary>当前所示月份第 日 天的格子中心（界面线程上用）。</summary>
    Private Shared Function 格(日 As Integer) As Point
        ' 序 is the zero-based cell: the weekday column of the 1st plus 日 - 1; for February 2024,
        ' whose 1st sits in column 4, day 10 gives 序 13.
        Dim 序 As Integer = Clock.中国农历.获取某月第一天星期(CInt(CType(成员(历, "年"), Control).Text), CInt(CType(成员(历, "月"), Control).Text)) + 日 - 1
        ' For 序 13, the column is 13 Mod 7 = 6 and the row is 13 \ 7 = 1, giving (6×80+40,
        ' 30+60+30) = (520, 120), the centre of that cell below the header.
        Return New Point((序 Mod 7) * 80 + 40, 30 + (序 \ 7) * 60 + 30)
    End Function

    ''' <summary>鼠标移到当前月份第 日 天上再双击（在界面线程上用）。</summary>
    Private Shared Sub 双击(日 As Integer, Optional 键 As MouseButtons = MouseButtons.Left)
        调用(历, "Panel2_MouseMove", Nothing, 鼠标(格(日).X, 格(日).Y))
        调用(历, "Panel2_MouseDoubleClick", Nothing, 鼠标(格(日).X, 格(日).Y, 键))
    End Sub

    ''' <summary>
    ''' Reads the tooltip text that the named ToolTip component holds for the named control.
    ''' </summary>
    Private Function 提示(控件名 As String, Optional 提示名 As String = "工具提示控件") As String
        Return 界面(Function() CType(成员(历, 提示名), ToolTip).GetToolTip(CType(成员(历, 控件名), Control)))
    End Function

    ''' <summary>从 HH:mm:ss 起头的文字取出时刻，换成分钟。</summary>
    Private Shared Function 分钟(文字 As String, 名称 As String) As Double
        ' The time is the 8 characters after the name plus one separator character, so the label
        ' must read as the name, one character, then HH:mm:ss.
        Return TimeSpan.Parse(文字.Substring(文字.IndexOf(名称) + 名称.Length + 1, 8)).TotalMinutes
    End Function

    ''' <summary>两个钟点（分钟）相差多少，跨午夜也算对。</summary>
    Private Shared Function 钟差(a As Double, b As Double) As Double
        ' For example, 23:58 and 00:01 are 1438 and 1 minutes; Abs gives 1437, and Min(1437, 1440
        ' - 1437) is 3.
        Dim d As Double = Math.Abs(a - b) Mod 1440
        Return Math.Min(d, 1440 - d)
    End Function

#Region "月历"

    <Fact>
    Public Sub 月历_画出所选月份_所选日的农历干支属相回历黄帝纪年儒略日十二建年号时辰和节日()
        到("2024", "2", 10)
        Dim 表 As String(,) = 界面(Function() CType(成员(历, "dateArray"), String(,)))
        ' dateArray is indexed as (weekday column, week row) with Sunday in column 0; 2/29, also a
        ' Thursday, sits in row 4.
        Assert.Equal("2024/2/1", 表(4, 0))      ' 2024-02-01 是星期四
        Assert.Equal("2024/2/29", 表(4, 4))
        Assert.Null(表(5, 4))
        ' The items of day d start at (d - 1) × 27, so 3 + 2×27 and 3 + 3×27 are the month
        ' stem-branch of 2-3 and 2-4, and 19 + 3×27 is the solar-term item of 2-4.
        Dim 信息() As String = Split(界面(Function() CStr(成员(历, "信息"))), ",")   ' 每天 27 项
        Assert.Equal("立春", 信息(19 + 3 * 27))
        Assert.Equal({"乙丑(牛)月", "丙寅(虎)月"}, {信息(3 + 2 * 27), 信息(3 + 3 * 27)})   ' 月干支以节换月
        Assert.Equal("10 日", 字("号数标签"))
        Assert.Equal("星期六    水瓶座", 字("星期标签"))
        Assert.Equal("农历正月初一(小)", 字("农历标签"))
        Assert.Equal("甲辰(龙)年  丙寅(虎)月  甲辰(龙)日", 字("属相标签"))
        Assert.Equal("回历1445年7月30日", 字("回历标签"))
        Assert.Equal("黄帝纪元4722年", 字("中元标签"))
        Assert.Equal("儒略日数2460351", 字("儒略日标签"))
        Assert.Equal("十二建(满日)", 字("十二建标签"))
        Assert.StartsWith("满日：", 提示("十二建标签", "时辰提示控件"))
        Assert.Equal("中华人民共和国", 字("年号标签"))
        Assert.StartsWith("春节", 字("节日标签"))
        Assert.Equal("   起时 :  甲子(鼠)时", 字("Label6"))
        ' Each item covers two hours; item 6 is the 午 hour starting at 11:00.
        Assert.Equal("11:00~12:59 庚午(马)时", 界面(Function() CType(成员(历, "时辰框"), ComboBox).Items(6)))
        Assert.True(界面(Function() CType(成员(历, "闰年标签"), Control).Visible))
    End Sub

    <Fact>
    Public Sub 悬停提示_公历农历干支时辰与节日()
        到("2024", "2", 1)
        ' 提示只在移到另一天时更新，所以先移到 1 日再移到 10 日
        界面(Sub()
               调用(历, "Panel2_MouseMove", Nothing, 鼠标(格(1).X, 格(1).Y))
               调用(历, "Panel2_MouseMove", Nothing, 鼠标(格(10).X, 格(10).Y))
           End Sub)
        Dim 文字 As String = 提示("Panel2")
        Assert.StartsWith("公历： 2024年2月10日  星期六" & vbCrLf & "农历： 甲辰(龙)年  正月初一  ", 文字)
        Assert.Contains("起时： 甲子(鼠)时", 文字)
        Assert.Contains("节日： 春节", 文字)
    End Sub

    <Fact>
    Public Sub 翻阅_按钮年月框和键盘()
        到("2024", "2", 10)
        ' ProcessDialogKey is called directly, as the form would call it on a key press: arrows
        ' move a day or a week, the Page keys a month, and plus and minus a year.
        Dim 键 = Sub(k As Keys) 界面(Sub() 调用(历, "ProcessDialogKey", k))
        Dim 所在 = Function() 字("年") & "/" & 字("月") & "/" & 界面(Function() CStr(成员(历, "号数")))
        键(Keys.Right) : 键(Keys.Down) : Assert.Equal("2024/2/18", 所在())
        键(Keys.PageDown) : Assert.Equal("2024/3/18", 所在())
        键(Keys.Add) : Assert.Equal("2025/3/18", 所在())
        键(Keys.Subtract) : 键(Keys.PageUp) : Assert.Equal("2024/2/18", 所在())
        界面(Sub() CType(成员(历, "下一月按钮"), Button).PerformClick())
        界面(Sub() CType(成员(历, "上一年按钮"), Button).PerformClick())
        ' Next month and then previous year take 2024/2/18 to 2024/3/18 and then to 2023/3/18,
        ' keeping the day.
        Assert.Equal("2023/3/18", 所在())
        界面(Sub() CType(成员(历, "年份框"), ComboBox).SelectedIndex = 100)
        界面(Sub() CType(成员(历, "月份框"), ComboBox).SelectedIndex = 0)
        ' Index 100 of the year box is 2000 and index 0 of the month box is January, keeping day
        ' 18; the three Up presses after it take off 21 days, from 2000-01-18 to 1999-12-28.
        Assert.Equal("2000/1/18", 所在())
        键(Keys.Up) : 键(Keys.Up) : 键(Keys.Up) : Assert.Equal("1999/12/28", 所在())
        键(Keys.Home) : Assert.Equal(Now.Year & "/" & Now.Month & "/" & Now.Day, 所在())
        到("2024", "3", 1) : 键(Keys.Left) : Assert.Equal("2024/2/29", 所在())
        界面(Sub() Application.DoEvents())
        ' 2024-02-29 is lunar 正月二十; the DoEvents first lets the repaint after the key press fill
        ' the label.
        Assert.Equal("农历正月二十(小)", 字("农历标签"))
        界面(Sub() CType(成员(历, "今天按钮"), Button).PerformClick())
        Assert.Equal(Now.Year & "/" & Now.Month & "/" & Now.Day, 所在())
    End Sub

    <Fact>
    Public Sub 年历_翻阅按钮停用_双击某月回到该月月历()
        到("2024", "2", 10)
        界面(Sub() CType(成员(历, "年历切换按钮"), Button).PerformClick())
        ' The button now offers the month view, which shows that the year view is up.
        Assert.Equal("月 历", 字("年历切换按钮"))
        Assert.False(界面(Function() CType(成员(历, "下一月按钮"), Control).Enabled))
        Assert.Equal("6", 界面(Function() CType(成员(历, "dateArray_1"), String(,))(1, 1)))
        界面(Sub()
               调用(历, "Panel2_MouseMove", Nothing, 鼠标(70, 90))      ' 先移到一月，提示只在换月时更新
               调用(历, "Panel2_MouseMove", Nothing, 鼠标(140 + 70, 30 + 120 + 60))
           End Sub)
        ' The second point lies in the June block, as the 2024/6 read after the double-click
        ' confirms.
        Assert.StartsWith("左键双击该月查看该月详细信息", 提示("Panel2"))
        界面(Sub() 调用(历, "Panel2_MouseDoubleClick", Nothing, 鼠标(140 + 70, 30 + 120 + 60)))
        Assert.Equal("年 历", 字("年历切换按钮"))
        Assert.Equal("2024/6", 字("年") & "/" & 字("月"))
        ' 年历画完十二月后是 31 天，6 月只有 30 天：月历仍要重画，6 月 30 日（星期日）落在第六行第一格
        Assert.Equal("2024/6/30", 界面(Function() CType(成员(历, "dateArray"), String(,))(0, 5)))
        Assert.True(界面(Function() CType(成员(历, "下一月按钮"), Control).Enabled))
    End Sub

    <Fact>
    Public Sub 按住Ctrl单击两天_报出相隔天数()
        到("2024", "2", 1)
        ' Mono 的 X11 键盘表中 VK_CONTROL（&H11）置高位，即 Ctrl 按着。
        Dim 键盘 As Object = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("Keyboard", 全部).GetValue(Nothing)
        ' The array is fetched by reference, so the write below changes the driver's own key
        ' state.
        Dim 键状态 As Byte() = CType(键盘.GetType().GetField("key_state_table", 全部).GetValue(键盘), Byte())
        键状态(&H11) = &H80
        Dim 框 As Form
        ' The Finally clears Ctrl even if no message box appears, so later clicks are not taken as
        ' Ctrl clicks.
        Try
            框 = 模态("MessageBoxForm", Sub() 调用(历, "Panel2_MouseClick", Nothing, 鼠标(格(29).X, 格(29).Y)))
        Finally
            键状态(&H11) = 0
        End Try
        Assert.Equal("日期计算结果", 框.Text)
        ' Day 1 was selected by 到, and the Ctrl click on day 29 measures 29 - 1 = 28 days.
        Assert.Equal("2024年2月1日 与 2024年2月29日" & vbCrLf & "        之间共间隔 28 天。", 界面(Function() CStr(成员(框, "msgbox_text"))))
        关(框)
    End Sub

#End Region

#Region "对话框"

    <Fact>
    Public Sub 日程备忘_写入读回_上下条_清除即删除()
        ' A left double-click on a day opens its memo dialog modally.
        Dim 备忘 As Func(Of Integer, Form) = Function(日) 模态("日程备忘设置窗口", Sub() 双击(日))
        Dim 文本 = Function(窗 As Form) 界面(Function() CType(成员(窗, "备忘文本框"), Control).Text)
        Dim 按 = Sub(窗 As Form, 按钮 As String) 界面(Sub() CType(成员(窗, 按钮), Button).PerformClick())
        到("2025", "6", 1)
        ' Each pair is a day of June 2025 and its memo; the first memo has two lines to check that
        ' line breaks survive the file.
        For Each 项 In {({"10", "交报告" & vbCrLf & "带伞"}), ({"20", "体检"})}
            Dim 窗 As Form = 备忘(CInt(项(0)))
            Assert.Equal("2025年6月" & 项(0) & "日", 界面(Function() CType(成员(窗, "标签2"), Control).Text))
            界面(Sub() CType(成员(窗, "备忘文本框"), Control).Text = 项(1))
            按(窗, "确定按钮")
            等关(窗)
        Next
        Dim 文件 As String = Application.StartupPath & "\数据\日程备忘.bw"
        ' The memo file is read as GB2312; each entry is the zero-padded date and weekday, then ┃,
        ' the text, ┃ and CR LF.
        Assert.Contains("2025年06月20日 星期五┃体检┃" & vbCrLf, File.ReadAllText(文件, System.Text.Encoding.GetEncoding("gb2312")))
        Dim 中间 As Form = 备忘(15)
        ' The 15th has no memo, so the box starts empty; 上一条 and 下一条 then step to the nearest memo
        ' before and after it, and the date label follows.
        Assert.Equal("", 文本(中间))
        按(中间, "上一条按钮")
        Assert.Equal("交报告" & vbCrLf & "带伞", 文本(中间))
        按(中间, "下一条按钮")
        Assert.Equal("体检", 文本(中间))
        Assert.Equal("2025年6月20日", 界面(Function() CType(成员(中间, "标签2"), Control).Text))
        ' Clearing asks for confirmation in a message box; setting its DialogResult to Yes answers
        ' the box and closes it.
        Dim 问 As Form = 模态("MessageBoxForm", Sub() CType(成员(中间, "清除按钮"), Button).PerformClick())
        界面(Sub() 问.DialogResult = DialogResult.Yes)
        等到(Function() CType(成员(中间, "备忘文本框"), Control).Text = "")   ' 消息框的模态循环退出后才清空，清空即删去这一条
        Assert.DoesNotContain("体检", File.ReadAllText(文件, System.Text.Encoding.GetEncoding("gb2312")))
        关(中间)
        Dim 再开 As Form = 备忘(10)
        Assert.Equal("交报告" & vbCrLf & "带伞", 文本(再开))
        关(再开)
    End Sub

    <Fact>
    Public Sub 节气信息_右键双击某日或年历_双击文字开放大镜()
        到("2024", "2", 10)
        ' A right double-click on a day opens the solar-term window for the term that day falls
        ' in; 2024-02-10 lies in 立春, which began on 2024-02-04.
        Dim 日 As Form = 模态("日节气信息窗口", Sub() 双击(10, MouseButtons.Right))
        Dim 日文 As String = 界面(Function() CType(成员(日, "标签2"), Control).Text)
        Assert.Equal({"----------所属节气信息----------", "节气名称：立春", "月建名称：建寅", "节或气   ：节", "交节时间：2024-02-04 16:27:05"}, Split(日文, Environment.NewLine).Take(5))
        Assert.Contains("节气名称：大寒", 日文)
        Assert.Contains("节气名称：雨水", 日文)
        Dim 镜 As Form = 模态("放大镜窗口", Sub() 调用(日, "标签2_MouseDoubleClick", Nothing, 鼠标(5, 5, MouseButtons.Right)))
        关(镜)
        关(日)
        界面(Sub() CType(成员(历, "年历切换按钮"), Button).PerformClick())
        ' In the year view, a right double-click at (100, 100) opens the window of that year's
        ' terms.
        Dim 年 As Form = 模态("年节气信息窗口", Sub() 调用(历, "Panel2_MouseDoubleClick", Nothing, 鼠标(100, 100, MouseButtons.Right)))
        Assert.Equal("2023 - 2024年度节气信息", 界面(Function() CType(成员(年, "标签1"), Control).Text))
        Assert.Contains("正月小 2024-02-10", 界面(Function() CType(成员(年, "标签2"), Control).Text))
        关(年)
        界面(Sub() CType(成员(历, "年历切换按钮"), Button).PerformClick())
        镜 = 模态("放大镜窗口", Sub() 调用(历, "放大镜标签_MouseDown", Nothing, 鼠标(5, 5)))
        Assert.Equal(1, Clock.放大镜窗口.counForm)
        ' 真的滚轮（xdotool 的 X 事件），指针在万年历上：放大镜跟着指针，不在指针下面
        Dim 滚 = Sub(次数 As Integer, 格数 As Integer, 到 As Integer)
                    ' Each notch changes 放大倍数 by 1 within 1 to 160: from 2, one notch up gives 3,
                    ' five down stop at 1, 200 up stop at 160, and 158 down give 2.
                    Dim 点 As Point = 界面(Function() 历.PointToScreen(New Point(300, 300)))
                    ' X11 buttons 4 and 5 are wheel up and wheel down; 次数 clicks are sent 5 ms
                    ' apart.
                    Using 鼠标 = Process.Start("xdotool", $"mousemove {点.X} {点.Y} click --repeat {次数} --delay 5 {If(格数 > 0, 4, 5)}")
                        鼠标.WaitForExit()
                    End Using
                    等到(Function() CType(成员(历, "mConfiguration"), Clock.放大镜).放大倍数 = 到)
                End Sub
        滚(1, 1, 3)
        滚(5, -1, 1)              ' 不小于 1
        滚(200, 1, 160)           ' 镜片 240×160，取样区不小于一个像素
        滚(158, -1, 2)
        关(镜)
    End Sub

    Private Sub 选北京()
        界面(Sub()
               ' Index 0 in both boxes is 北京, which the next test checks through the longitude
               ' label.
               CType(成员(历, "省份框"), ComboBox).SelectedIndex = 0
               CType(成员(历, "市县框"), ComboBox).SelectedIndex = 0
           End Sub)
    End Sub

    ''' <summary>北京（天安门）2024-06-21：日出 04:46、日落 19:46（北京时间），折成本机时区的钟点比较。</summary>
    <Fact>
    Public Sub 日出日落_所选县某日的时刻写到标签()
        选北京()
        Assert.Equal("经度 -116°23'", 字("经度坐标标签"))
        到("2024", "6", 21)
        ' This is the local offset minus Beijing's 480 minutes; on a UTC machine it is -480, so
        ' 04:46 becomes 20:46 the previous evening, which is why the comparison wraps at midnight.
        Dim 时差 As Double = TimeZoneInfo.Local.GetUtcOffset(New Date(2024, 6, 21)).TotalMinutes - 480
        Dim 文字 As String = 字("日月升降标签")
        Assert.InRange(钟差(分钟(文字, "日出"), 4 * 60 + 46 + 时差), 0, 3)
        Assert.InRange(钟差(分钟(文字, "日落"), 19 * 60 + 46 + 时差), 0, 3)
    End Sub

    ''' <summary>平太阳时 = 世界时 + 经度/15；2024-11-03 时差约 +16 分 26 秒，真太阳时比平太阳时快这么多。</summary>
    <Fact>
    Public Sub 真平太阳时_按所选县和所选日()
        选北京()
        到("2024", "11", 3)
        界面(Sub() 调用(历, "Timer1_Tick", Nothing, EventArgs.Empty))
        ' One degree of longitude is 240 seconds, so 116°23' adds about 27932 s (7 h 45 min 32 s)
        ' to UTC; dividing by 60 gives minutes.
        Dim 平太阳 As Double = (Date.UtcNow.TimeOfDay.TotalSeconds + (116 + 23 / 60) * 240) / 60
        Dim 文字 As String = 字("真平太阳时标签")
        Assert.InRange(钟差(分钟(文字, "平太阳"), 平太阳), 0, 0.1)
        Assert.InRange(钟差(分钟(文字, "真太阳"), 平太阳 + 16.4), 0, 0.2)
        Assert.Contains("时差 +16分", 文字)
    End Sub

    <Fact>
    Public Sub 天气城市_选省市县_写入天气地址信息_面板换城市()
        Dim 切换 As Control = 界面(Function() CType(成员(历, "切换标签"), Control))
        ' Clicking the 切换标签 label opens the weather-city dialog; OnClick is invoked on the label
        ' itself.
        Dim 城 As Form = 模态("天气城市设置窗口", Sub() 调用(切换, "OnClick", 鼠标(5, 5)))
        界面(Sub() CType(成员(城, "省份框"), ComboBox).SelectedIndex = 4)
        Assert.Equal("沈阳", 界面(Function() CStr(CType(成员(城, "城市框"), ComboBox).Items(0))))   ' 辽宁的城市从沈阳起，吉林的到白山止
        界面(Sub()
               CType(成员(城, "省份框"), ComboBox).SelectedIndex = 5
               CType(成员(城, "城市框"), ComboBox).SelectedIndex = 1
               CType(成员(城, "区县框"), ComboBox).SelectedIndex = 1
               CType(成员(城, "确定按钮"), Button).PerformClick()
           End Sub)
        等关(城)
        ' The stored line holds the province, city and county names, the three selected indexes 5,
        ' 1 and 1, and the page address on the loopback weather server.
        Assert.Equal("内蒙古|包头|白云鄂博|5|1|1|http://127.0.0.1:18080/weather1d/101080202.shtml|", 读("天气地址信息"))
        Assert.StartsWith("包头>白云鄂博", 字("城市标签"))
    End Sub

    <Fact>
    Public Sub 设置_面板开关颜色写入设置_列出节日()
        Dim 设 As Form = 模态("万年历设置窗口", Sub() 调用(历, "设置按钮_Click", Nothing, EventArgs.Empty))
        ' Festival lines read as MMDD┃start year┆name|┃; 元旦 is listed from 1949.
        Assert.Contains("0101┃1949┆元旦|┃", 界面(Function() CType(成员(设, "节日列表框"), ListBox).Items.Cast(Of String).ToArray()))
        Dim 勾 = Sub(是 As Boolean) 界面(Sub()
                                          CType(成员(设, "复选框1"), CheckBox).Checked = 是
                                          调用(设, "复选框_Click", Nothing, EventArgs.Empty)
                                      End Sub)
        勾(False)
        ' Unchecking 复选框1 writes 0 as the first flag and narrows the window from 817 to 588.
        Assert.Equal("0|1|1|1|1|1|", 读("显示数据"))
        Assert.Equal(588, 界面(Function() 历.Width))
        勾(True)
        Assert.Equal(817, 界面(Function() 历.Width))
        界面(Sub()
               ' The colour box is used late-bound, so its 颜色 property is set without naming its
               ' type; Refresh and DoEvents let the change reach the settings and the calendar.
               Dim 颜色框 As Object = 成员(设, "颜色框2")
               颜色框.颜色 = Color.Blue
               CType(颜色框, Control).Refresh()
               Application.DoEvents()
           End Sub)
        ' Item 2 of 日历颜色 is the festival label colour, as the next assertion on 节日标签 shows.
        Assert.Equal(CStr(Color.Blue.ToArgb), Split(读("日历颜色"), "|")(2))
        Assert.Equal(Color.Blue.ToArgb, 界面(Function() CType(成员(历, "节日标签"), Control).ForeColor.ToArgb))
        关(设)
    End Sub

    <Fact>
    Public Sub 添加节日_公历农历闰月和第几个星期几_显示在当天()
        Dim 设 As Form = 模态("万年历设置窗口", Sub() 调用(历, "设置按钮_Click", Nothing, EventArgs.Empty))
        ' Each row gives the kind of festival, two combo boxes with their indexes, the name and
        ' the start year; for the Gregorian one, indexes 4 and 20 give May 21, the date checked
        ' below.
        For Each 项 In {({"单选框1", "下拉框6", 4, "下拉框7", 20, "测公历", 2000}), ({"单选框2", "下拉框1", 13, "下拉框2", 0, "测闰月", 2000}),
                        ({"单选框3", "下拉框3", 4, "下拉框4", 4, "测星期", 2000})}
            Dim 添 As Form = 模态("添加节日窗口", Sub() CType(成员(设, "添加按钮"), Button).PerformClick())
            界面(Sub()
                   CType(成员(添, CStr(项(0))), RadioButton).Checked = True
                   CType(成员(添, CStr(项(1))), ComboBox).SelectedIndex = CInt(项(2))
                   CType(成员(添, CStr(项(3))), ComboBox).SelectedIndex = CInt(项(4))
                   CType(成员(添, "下拉框5"), ComboBox).SelectedIndex = 1       ' 星期一
                   CType(成员(添, "文本框1"), Control).Text = CStr(项(5))
                   CType(成员(添, "起始年份框"), NumericUpDown).Value = CInt(项(6))
                   CType(成员(添, "确定按钮"), Button).PerformClick()
               End Sub)
            等关(添)
        Next
        关(设)
        到("2024", "5", 21) : Assert.StartsWith("测公历", 字("节日标签"))
        到("2023", "3", 22) : Assert.StartsWith("测闰月", 字("节日标签"))      ' 闰二月初一
        ' The lunar label marks the leap month and (小), a 29-day month.
        Assert.Equal("农历闰二月初一(小)", 字("农历标签"))
        到("2024", "5", 27) : Assert.StartsWith("测星期", 字("节日标签"))      ' 五月最后一个星期一
        到("2024", "5", 20) : Assert.DoesNotContain("测星期", 字("节日标签"))
        ' 节日文件重写后仍能读回（各行以 CR LF 结尾）
        ZalreVia.节日相关.初始化节日()
        ' Names come back with a trailing space, and reading again after the dialogs rewrote the
        ' file shows that its lines still parse.
        Assert.Equal("测公历 ", ZalreVia.节日相关.获取公历节日(2024, 5, 21))
    End Sub

#End Region

#Region "分支"

    <Fact>
    Public Sub 年份超出支持范围_回绕到另一端()
        到("10000", "1", 1)
        ' Year 10000 wraps to -4712, whose January 1 is Julian day 0.
        Assert.Equal("-4712", 字("年"))
        Assert.Equal("儒略日数0", 字("儒略日标签"))
        到("-4713", "12", 31)
        Assert.Equal("9999", 字("年"))
        ' -4713 wraps to 9999; 9999-12-31 is Julian day 5373484.
        Assert.Equal("儒略日数5373484", 字("儒略日标签"))
    End Sub

    <Fact>
    Public Sub 公元1582年10月_4日之后接15日()
        到("1582", "10", 4)
        ' October 1582 has 31 - 10 = 21 days, since the 5th to the 14th do not exist.
        Assert.Equal(21, 界面(Function() CInt(成员(历, "当月天数"))))
        Assert.Equal("儒略日数2299160", 字("儒略日标签"))
        到("1582", "10", 5)
        Assert.Equal("15 日", 字("号数标签"))
        ' Clicking the fifth cell lands on the 15th, whose Julian day is one past the 2299160 of
        ' the 4th.
        Assert.Equal("儒略日数2299161", 字("儒略日标签"))
        Assert.Equal("星期五    天秤座", 字("星期标签"))
        ' 此前按儒略历（百年也闰），此后按格里历
        到("1500", "2", 1)
        ' 1500 is a leap year under the Julian rule; 1900 is not under the Gregorian rule.
        Assert.Equal(29, 界面(Function() CInt(成员(历, "当月天数"))))
        到("1900", "2", 1)
        Assert.Equal(28, 界面(Function() CInt(成员(历, "当月天数"))))
    End Sub

    <Fact>
    Public Sub 节日从起始年份起才显示_百年以内无悬停提示_1800年前无节气窗口()
        到("1978", "3", 12) : Assert.False(界面(Function() CType(成员(历, "节日标签"), Control).Visible))
        到("1979", "3", 12) : Assert.StartsWith("植树节", 字("节日标签"))
        到("99", "3", 1)
        界面(Sub()
               ' The tooltip is cleared first, so an empty reading shows that the move set no new
               ' tooltip for year 99.
               CType(成员(历, "工具提示控件"), ToolTip).SetToolTip(CType(成员(历, "Panel2"), Control), "")
               调用(历, "Panel2_MouseMove", Nothing, 鼠标(格(12).X, 格(12).Y))
           End Sub)
        Assert.Equal("", 提示("Panel2"))
        到("1799", "3", 1)
        界面(Sub() 双击(12, MouseButtons.Right))
        ' No solar-term window opens for a day before 1800.
        Assert.False(界面(Function() Application.OpenForms.Cast(Of Form).Any(Function(f) f.Name = "日节气信息窗口")))
    End Sub

#End Region

End Class
