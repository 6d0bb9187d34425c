Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Threading
Imports 主窗口夹具

' 主窗口（京鼎石英钟的启动窗口）各项功能的测试。窗口和它打开的窗口都在夹具的界面线程上建立并
' 运行消息循环（VB 的默认窗体实例按线程区分），测试通过 在界面 把操作交给那个线程执行。

''' <summary>在界面线程上运行的主窗口。</summary>
Public Class 界面夹具
    ''' <summary>
    ''' Assigned by the fixture constructor on the UI thread; every call to 在界面 goes through this
    ''' window's handle, so it must stay undisposed until Dispose closes it.
    ''' </summary>
    Public 窗口 As ZalreVia.主窗口

    ''' <summary>在界面线程上执行并返回结果。</summary>
    Public Function 在界面(Of T)(做 As Func(Of T)) As T
        ' Control.Invoke blocks the test thread until the delegate has run on the UI thread, and
        ' it rethrows any exception from the delegate here; the boxed result is cast back to T.
        Return CType(窗口.Invoke(做), T)
    End Function

    ''' <summary>
    ''' Overload for work with no result; it also blocks until the UI thread has finished the
    ''' action.
    ''' </summary>
    Public Sub 在界面(做 As Action)
        窗口.Invoke(做)
    End Sub

    ''' <summary>界面线程上某类未销毁的可见窗体（有几个时取最后打开的），没有则为 Nothing。</summary>
    Public Function 打开的窗体(类型名 As String) As Form
        ' The lookup runs on the UI thread. Forms are matched by their simple type name only.
        ' LastOrDefault takes the last match in OpenForms order, and hidden or disposed forms are
        ' skipped.
        Return 在界面(Function() Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.GetType().Name = 类型名 AndAlso Not f.IsDisposed AndAlso f.Visible))
    End Function

    ''' <summary>等程序打开的某类窗体出现，最多 10 秒。</summary>
    Public Function 等窗体(类型名 As String) As Form
        ' 100 polls at 100 ms apart give the 10-second limit. Each poll is a separate Invoke, so a
        ' form that a BeginInvoke'd call is still building can appear between polls.
        For 次 As Integer = 1 To 100
            Dim 窗 As Form = 打开的窗体(类型名)
            If 窗 IsNot Nothing Then Return 窗
            Thread.Sleep(100)
        Next
        ' The message carries only the type name of the form that never appeared.
        Throw New TimeoutException(类型名)
    End Function
End Class

''' <summary>首次启动主窗口：清掉数据和界面文件夹，在专用的 STA 线程上显示默认的主窗口并运行消息循环。</summary>
Public Class 主窗口夹具
    Inherits 界面夹具
    Implements IDisposable

    ''' <summary>
    ''' Captured once during startup, before any test changes the settings; only the first-launch
    ''' test compares against it.
    ''' </summary>
    Public 启动后大小 As Size
    ''' <summary>
    ''' Full path of the panel image chosen at startup: the program folder joined with the relative
    ''' 图片路径 value, which starts with a backslash.
    ''' </summary>
    Public 启动时面板 As String
    Private ReadOnly 界面线程 As Thread

    ''' <summary>
    ''' The 数据 and 界面 folders are deleted recursively first, so the program starts with no files at
    ''' all. The first-launch test depends on this to check what the program generates.
    ''' </summary>
    Public Sub New()
        For Each 目录 As String In {"数据", "界面"}
            If Directory.Exists(Path.Combine(Application.StartupPath, 目录)) Then Directory.Delete(Path.Combine(Application.StartupPath, 目录), True)
        Next
        界面线程 = 启动界面线程(Sub()
                              窗口 = CType(默认窗体("主窗口"), ZalreVia.主窗口)
                              窗口.Show()
                              ' 启动时开出的取天气线程会在它自己的线程上建万年历窗口；等它做完再让界面线程画图，
                              ' 免得两个线程同时排字（libgdiplus 不能）。
                              CType(成员(窗口, "TQ_Thread"), Thread)?.Join(30000)
                              启动后大小 = 窗口.Size
                              启动时面板 = Application.StartupPath & 读("图片路径")
                          End Sub)
    End Sub

    ''' <summary>在新的 STA 后台线程上做 准备（建窗口等），再运行它的消息循环；准备做完才返回。</summary>
    Public Shared Function 启动界面线程(准备 As Action) As Thread
        ' Lets the constructor wait until 准备 has set 窗口 and the start-up fields; without it the
        ' test thread could read them while they are still Nothing.
        Dim 就绪 As New ManualResetEvent(False)
        Dim 线程 As New Thread(Sub()
                                 准备()
                                 就绪.Set()
                                 ' Application.Run with no form keeps pumping even after the main
                                 ' window closes, and stops only on WM_QUIT. That is why Dispose
                                 ' has to post quits through 结束界面线程.
                                 Application.Run()
                             End Sub)
        线程.IsBackground = True
        线程.SetApartmentState(ApartmentState.STA)
        线程.Start()
        就绪.WaitOne(60000)
        ' The WaitOne result is ignored, so after a 60-second timeout the thread is returned
        ' anyway, with the fields possibly still unset.
        Return 线程
    End Function

    ''' <summary>主程序某个窗体类的默认实例（My.Forms.X），须在界面线程上调用。</summary>
    Public Shared Function 默认窗体(名称 As String) As Form
        ' The My project type is looked up by name through reflection because it is not reachable
        ' from this assembly. Its Forms property is static.
        Dim 项目 As Type = GetType(ZalreVia.主窗口).Assembly.GetType("ZalreVia.My.MyProject")
        Dim 窗体集 As Object = 项目.GetProperty("Forms", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(Nothing)
        ' Reading a form property of My.Forms creates that form's default instance on first
        ' access, and creates it again once the old one is disposed. The instance belongs to the
        ' calling thread, hence the UI-thread requirement.
        Return CType(窗体集.GetType().GetProperty(名称, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(窗体集), Form)
    End Function

    ''' <summary>窗体的控件或字段（设计器生成的 Friend WithEvents 成员）。</summary>
    Public Shared Function 成员(对象 As Object, 名称 As String) As Object
        ' A property is tried first, then a field. If neither exists, GetField returns Nothing and
        ' the GetValue call throws NullReferenceException.
        Dim 属性 As PropertyInfo = 对象.GetType().GetProperty(名称, 全部)
        If 属性 IsNot Nothing Then Return 属性.GetValue(对象)
        Return 对象.GetType().GetField(名称, 全部).GetValue(对象)
    End Function

    ''' <summary>对象的方法（多为 Private 的事件处理过程）。</summary>
    Public Shared Function 调用(对象 As Object, 名称 As String, ParamArray 参数() As Object) As Object
        ' The method is found by name alone, so a name with several overloads throws
        ' AmbiguousMatchException. 参数 must match the parameter list exactly.
        Return 对象.GetType().GetMethod(名称, 全部).Invoke(对象, 参数)
    End Function

    ''' <summary>
    ''' Used by every reflective lookup here, so private, Friend and Shared members are all found.
    ''' </summary>
    Public Const 全部 As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
    ''' <summary>
    ''' Built from the startup path, so it points into the 数据 folder that the fixture deleted and
    ''' the program recreated.
    ''' </summary>
    Public Shared ReadOnly 配置文件 As String = Application.StartupPath & "\数据\配置.ini"

    Public Shared Function 读(键 As String) As String
        ' A missing key reads as the empty string. The first-launch test passes its own default to
        ' tell a missing key apart from an empty one.
        Return Clock.程序.读INI("系统配置", 键, "", 配置文件)
    End Function

    Public Shared Sub 写(键 As String, 值 As String)
        Clock.程序.写INI("系统配置", 键, 值, 配置文件)
    End Sub

    ''' <summary>系统配置模块（Friend）中的全局变量。</summary>
    Public Shared Function 全局(名称 As String) As FieldInfo
        ' Module fields are Shared, so callers read and write them with Nothing as the target.
        Return GetType(ZalreVia.主窗口).Assembly.GetType("ZalreVia.系统配置模块").GetField(名称, 全部)
    End Function

    ''' <summary>
    ''' 给 窗 所在线程最里层的消息循环发 WM_QUIT，经 窗 送达（Mono 下 Application.ExitThread 把它发到
    ''' 别的线程建的窗口上，这个线程收不到）。须在那个线程上调用，窗 须是它上面未销毁的窗口。
    ''' </summary>
    Public Shared Sub 结束一层循环(窗 As Control)
        ' XplatUI and Msg are internal types looked up by name. If the Forms assembly lacks them,
        ' GetType returns Nothing and the call below throws.
        Dim 平台 As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI")
        Dim 消息类型 As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.Msg")
        平台.GetMethod("PostMessage", 全部, Nothing, {GetType(IntPtr), 消息类型, GetType(IntPtr), GetType(IntPtr)}, Nothing).Invoke(Nothing, {窗.Handle, [Enum].ToObject(消息类型, &H12), IntPtr.Zero, IntPtr.Zero})
    End Sub

    ''' <summary>一层层结束 窗 所在线程的消息循环，直到线程退出，免得它在后面的测试里还在抢 X 事件。</summary>
    Public Shared Sub 结束界面线程(窗 As Control, 线程 As Thread)
        ' Each posted quit ends only the innermost loop, for example a modal dialog's loop, so
        ' this repeats up to 20 times at 500 ms apart. If the thread still runs after 10 seconds,
        ' the method returns without error.
        For 次 As Integer = 1 To 20
            窗.BeginInvoke(New Action(Sub() 结束一层循环(窗)))
            If 线程.Join(500) Then Exit For
        Next
    End Sub

    ''' <summary>
    ''' 先停掉会开画图线程的两个计时器，让已开的画图线程做完，再关掉主窗口（它收起托盘图标）并结束界面线程
    ''' （经同一线程上新建的一个控件，主窗口已销毁）。
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        在界面(Sub()
                  ' Stopping both timers first means no new drawing threads start while the window
                  ' is being closed.
                  For Each 名称 As String In {"Timer1", "机械效果时钟"}
                      CType(GetType(ZalreVia.主窗口).GetProperty(名称, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(窗口), System.Windows.Forms.Timer).Stop()
                  Next
              End Sub)
        ' The pause only gives drawing threads that are already running time to end; nothing here
        ' waits on them directly.
        Thread.Sleep(500)
        ' After 窗口.Close its handle is gone, so a new control created on the same thread supplies
        ' a live handle for BeginInvoke and PostMessage.
        Dim 桥 As Control = 在界面(Function()
                                     窗口.Close()
                                     Dim 控件 As New Control
                                     ' Reading Handle forces the native window to be created now,
                                     ' on the UI thread.
                                     Dim 句柄 As IntPtr = 控件.Handle      ' 在这个线程上建出窗口
                                     Return 控件
                                 End Function)
        结束界面线程(桥, 界面线程)
    End Sub
End Class

''' <summary>
''' xUnit creates one 主窗口夹具 for every class in this collection and disposes it after all of them
''' have run. The tests therefore share one window and one configuration file, and settings written
''' by one test are still there in the next.
''' </summary>
<CollectionDefinition("主窗口")>
Public Class 主窗口集合
    Implements ICollectionFixture(Of 主窗口夹具)
End Class

''' <summary>
''' Being in the collection makes the tests run one after another against the shared window, never
''' at the same time.
''' </summary>
<Collection("主窗口")>
Public Class MainWindowTests
    Private ReadOnly 夹 As 主窗口夹具
    Private ReadOnly 窗口 As ZalreVia.主窗口

    Public Sub New(夹具 As 主窗口夹具)
        夹 = 夹具
        窗口 = 夹具.窗口
    End Sub

#Region "辅助"

    ''' <summary>存成 PNG（经文件流，路径中的“\”在 Mono 下也能用）。</summary>
    Private Shared Sub 存图(图 As Bitmap, 路径 As String)
        ' File.Create overwrites any existing file. The bitmap is disposed afterwards, so callers
        ' must not use it again.
        Using 流 As FileStream = File.Create(路径)
            图.Save(流, Imaging.ImageFormat.Png)
        End Using
        图.Dispose()
    End Sub

    ''' <summary>
    ''' Menu items are looked up by member name on the window, not by the text they show.
    ''' </summary>
    Private Function 菜单项(名称 As String) As ToolStripItem
        Return CType(成员(窗口, 名称), ToolStripItem)
    End Function

#End Region

#Region "启动与钟面"

    <Fact>
    Public Sub 首次启动_生成全部数据文件和内置样式_按设置摆放时钟()
        ' These files exist only because the program created them at startup after the fixture
        ' deleted the folder.
        For Each 文件 As String In {"配置.ini", "自定义节日.jr", "日程备忘.bw", "定时设置.ds"}
            Assert.True(File.Exists(Application.StartupPath & "\数据\" & 文件), 文件)
        Next
        Assert.Contains("****************************************************************" & Chr(15),
                        File.ReadAllText(Application.StartupPath & "\数据\自定义节日.jr", Encoding.GetEncoding("gb2312")))
        For Each 键 As String In {"时钟层次", "是否可视", "透明度", "窗口位置", "日出位置", "锁屏热键", "锁屏设置", "语言类型", "整点提醒",
                                  "秒针音效", "秒针转动效果", "图片路径", "界面方案", "模式", "标志参数", "秒针长度", "针心位置", "反弹效果",
                                  "阴影效果", "显示秒针", "显示时分针", "指针类型", "时针颜色", "分针颜色", "秒针颜色", "窗口文字颜色",
                                  "缩放比例", "日历颜色", "显示数据", "天气地址信息"}
            ' The sentinel "缺" comes back only when the key is absent, so an empty value still
            ' counts as present.
            Assert.NotEqual("缺", Clock.程序.读INI("系统配置", 键, "缺", 配置文件))
        Next
        ' Counts the '|' separators: "a|b|c|d|e|f|" splits into 7 pieces, and 7 − 1 = 6.
        Assert.Equal(6, Split(读("显示数据"), "|").Length - 1)
        Assert.True(File.Exists(Application.StartupPath & "\界面\32位Png格式\" & 读("界面方案")))
        ' Loading through a MemoryStream leaves the file unlocked. The window's startup size must
        ' equal the panel image's pixel size.
        Using 图 As New Bitmap(New MemoryStream(File.ReadAllBytes(夹.启动时面板)))
            Assert.Equal(New Size(图.Width, 图.Height), 夹.启动后大小)
        End Using
        ' The menu item reads "隐藏" while the clock is visible.
        Assert.Equal("隐藏", 夹.在界面(Function() 菜单项("隐藏").Text))

        ' 所选方案的图片不见了：换回内置样式（先弹提示），钟面照样画得出。
        写("图片路径", "\界面\32位Png格式\已删除.png")
        窗口.BeginInvoke(New Action(Sub() 窗口.加载软件设置()))
        Dim 提示 As Form = 夹.等窗体("MessageBoxForm")
        夹.在界面(Sub() 提示.Close())
        ' After the prompt is closed, the setting has been rewritten to the built-in style.
        Assert.Equal("\界面\32位Png格式\水晶球_蓝.png", 读("图片路径"))
        ' 配置里有坏值：提示出来，不默默跳过其后的设置。
        Dim 标志 As String = 读("标志参数")
        写("标志参数", "abc")
        窗口.BeginInvoke(New Action(Sub() 窗口.加载软件设置()))
        提示 = 夹.等窗体("MessageBoxForm")
        夹.在界面(Sub() 提示.Close())
        写("标志参数", 标志)
        夹.在界面(Sub() 窗口.加载软件设置())
        夹.在界面(Sub()
                      ' Drawing into a throwaway bitmap passes as long as no exception is thrown.
                      Using 图 As New Bitmap(200, 200), g As Graphics = Graphics.FromImage(图) : 窗口.绘制石英钟(g, False) : End Using
                  End Sub)
    End Sub

    ''' <summary>在 400×400 的面板上画线形指针（时红、分绿、秒蓝），取样各针上的点。</summary>
    <Fact>
    Public Sub 钟面_时分秒针指向此刻_反弹帧秒针略回退()
        ' A blank 400×400 panel whose centre (200,200) matches the hand centre written below and
        ' the centre used by 针上色.
        Dim 面板 As String = Application.StartupPath & "\界面\测试面板.png"
        存图(New Bitmap(400, 400), 面板)
        写("图片路径", "\界面\测试面板.png") : 写("缩放比例", "3") : 写("模式", "1") : 写("指针类型", "0") : 写("阴影效果", "0")
        写("秒针长度", "150") : 写("针心位置", "200|200|") : 写("显示秒针", "1") : 写("显示时分针", "1") : 写("秒针转动效果", "0")
        写("时针颜色", CStr(Color.Red.ToArgb)) : 写("分针颜色", CStr(Color.Lime.ToArgb)) : 写("秒针颜色", CStr(Color.Blue.ToArgb))
        夹.在界面(Sub() 窗口.加载软件设置())

        ' Up to five attempts, because an attempt is dropped when the second changes while
        ' drawing.
        For 次 As Integer = 1 To 5
            ' 时分针每逢双数秒才重算，所以在双数秒内画并取样。
            Do While Now.Second Mod 2 = 1 : Thread.Sleep(20) : Loop
            Dim 画面 As Bitmap = Nothing, 反弹画面 As Bitmap = Nothing
            Dim 前 As Date = Now
            夹.在界面(Sub()
                          画面 = New Bitmap(400, 400) : 反弹画面 = New Bitmap(400, 400)
                          Using g As Graphics = Graphics.FromImage(画面) : 窗口.绘制石英钟(g, False) : End Using
                          Using g As Graphics = Graphics.FromImage(反弹画面) : 窗口.绘制石英钟(g, True) : End Using
                      End Sub)
            If Now.Second <> 前.Second Then Continue For
            ' Example at 3:20:00: hour = 30·3 + 0.5·20 = 100°, minute = 6·20 + 0.1·0 = 120°,
            ' second = 0°.
            Dim 时角 As Double = 30 * (前.Hour Mod 12) + 0.5 * 前.Minute
            Dim 分角 As Double = 6 * 前.Minute + 0.1 * 前.Second
            Dim 秒角 As Double = 6 * 前.Second
            ' A hand is sampled only when no other hand lies within 8°, so an overlapping hand
            ' cannot cover the sample point.
            If 角距(时角, 分角) > 8 AndAlso 角距(时角, 秒角) > 8 Then Assert.Equal(Color.Red.ToArgb, 针上色(画面, 时角, 60))
            If 角距(分角, 秒角) > 8 Then Assert.Equal(Color.Lime.ToArgb, 针上色(画面, 分角, 95))
            ' Radius 135 is inside the configured second-hand length of 150.
            Assert.Equal(Color.Blue.ToArgb, 针上色(画面, 秒角, 135))
            ' The bounce frame puts the second hand 1.8° back, that is 0.3 of a 6° tick. Only the
            ' bounce frame may be blue there.
            If 角距(秒角 - 1.8, 分角) > 8 AndAlso 角距(秒角 - 1.8, 时角) > 8 Then
                Assert.Equal(Color.Blue.ToArgb, 针上色(反弹画面, 秒角 - 1.8, 135))
                Assert.NotEqual(Color.Blue.ToArgb, 针上色(画面, 秒角 - 1.8, 135))
            End If
            ' One clean attempt is enough.
            Return
        Next
        Assert.Fail("五次都跨了秒")
    End Sub

    ''' <summary>从针心 (200,200) 沿 角度（自 12 点顺时针）走 半径 处的颜色，去掉透明度。</summary>
    Private Shared Function 针上色(图 As Bitmap, 角度 As Double, 半径 As Double) As Integer
        ' Angles run clockwise from 12 o'clock and screen y grows downward, hence sin for x and
        ' −cos for y. Example: 90° at radius 135 gives (335, 200).
        Dim 弧 As Double = 角度 * Math.PI / 180
        ' OR-ing in a full alpha byte lets the pixel compare equal to Color.X.ToArgb even where
        ' antialiasing lowered its alpha.
        Return 图.GetPixel(CInt(200 + 半径 * Math.Sin(弧)), CInt(200 - 半径 * Math.Cos(弧))).ToArgb Or &HFF000000
    End Function

    Private Shared Function 角距(a As Double, b As Double) As Double
        ' Example: a = 350, b = 10 gives d = 340 and a result of min(340, 20) = 20°. Abs comes
        ' before Mod, so d is never negative.
        Dim d As Double = Math.Abs(a - b) Mod 360
        Return Math.Min(d, 360 - d)
    End Function

#End Region

#Region "右键菜单"

    <Fact>
    Public Sub 隐藏与显示_写入是否可视_下次加载照此()
        Dim 隐藏 As ToolStripItem = 菜单项("隐藏")
        Dim 菜单 As ContextMenuStrip = CType(成员(窗口, "菜单"), ContextMenuStrip)
        夹.在界面(Sub() 菜单.Show(窗口, New Point(20, 20)))
        ' The sleep covers two ticks of the second timer; redrawing must not close the open menu.
        Thread.Sleep(2500) ' 秒表走过两拍，菜单仍开着
        Assert.True(夹.在界面(Function() 菜单.Visible))
        夹.在界面(Sub() 菜单.Close())
        夹.在界面(Sub() 隐藏.PerformClick())
        ' Clicking the item writes the visibility flag at once, "0" for hidden.
        Assert.Equal("0", 读("是否可视"))
        Assert.False(夹.在界面(Function() 窗口.Visible))
        夹.在界面(Sub() 窗口.加载软件设置())
        ' After reloading with the clock hidden, the same item reads "显示时钟".
        Assert.Equal("显示时钟", 夹.在界面(Function() 隐藏.Text))
        夹.在界面(Sub() 隐藏.PerformClick())
        Assert.Equal("1", 读("是否可视"))
        Assert.True(夹.在界面(Function() 窗口.Visible))
        Assert.Equal("隐藏", 夹.在界面(Function() 隐藏.Text))
    End Sub

    <Fact>
    Public Sub 时钟层次与透明度_写入设置()
        夹.在界面(Sub() 菜单项("普通最前").PerformClick())
        ' The layer setting has the form "flag|name|"; field 1 is the chosen layer.
        Assert.Equal("普通最前", Split(读("时钟层次"), "|")(1))
        Assert.True(夹.在界面(Function() 窗口.TopMost))
        夹.在界面(Sub() 菜单项("嵌入桌面").PerformClick())
        Assert.Equal("0|嵌入桌面|", 读("时钟层次"))
        Assert.False(夹.在界面(Function() 窗口.TopMost))
        夹.在界面(Sub() CType(成员(窗口, "透明下拉框"), ToolStripComboBox).SelectedIndex = 5)
        Assert.Equal("50%透明", 读("透明度"))
        ' The chosen layer is marked by a menu image rather than by the Checked property.
        Assert.NotNull(夹.在界面(Function() CType(成员(窗口, "嵌入桌面"), ToolStripMenuItem).Image))
        Assert.Null(夹.在界面(Function() CType(成员(窗口, "自动置顶"), ToolStripMenuItem).Image))
        ' 下次加载设置时透明度照配置
        写("透明度", "30%透明")
        夹.在界面(Sub() 窗口.加载软件设置())
        Assert.Equal("30%透明", 夹.在界面(Function() CType(成员(窗口, "透明下拉框"), ToolStripComboBox).Text))
        夹.在界面(Sub() CType(成员(窗口, "透明下拉框"), ToolStripComboBox).SelectedIndex = 0)
        Assert.Equal("不透明", 读("透明度"))

        夹.在界面(Sub() 菜单项("有影无形").PerformClick())
        ' 有影无形 toggles only the leading flag and leaves the layer name alone.
        Assert.Equal("1|嵌入桌面|", 读("时钟层次"))
        夹.在界面(Sub() 菜单项("有影无形").PerformClick())
        Assert.Equal("0|嵌入桌面|", 读("时钟层次"))
        夹.在界面(Sub() 菜单项("自动置顶").PerformClick())
        Assert.Equal("0|自动置顶|", 读("时钟层次"))
    End Sub

    <Fact>
    Public Sub 开机自启动_每点一次勾选翻转_注册表启动项随之()
        ' The checked state is read from whether the item has an image.
        Dim 菜单 As ToolStripMenuItem = CType(菜单项("开机自启动"), ToolStripMenuItem)
        For 次 As Integer = 1 To 2
            Dim 原来 As Boolean = 夹.在界面(Function() 菜单.Image IsNot Nothing)
            夹.在界面(Sub() 菜单.PerformClick())
            Assert.Equal(Not 原来, 夹.在界面(Function() 菜单.Image IsNot Nothing))
            ' A missing Run key counts the same as a missing value: not registered.
            Using 键 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
                Assert.Equal(Not 原来, 键 IsNot Nothing AndAlso 键.GetValue("京鼎石英钟") IsNot Nothing)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub 今日提示_有今天的备忘就弹出备忘窗口_没有就不弹()
        Dim 备忘 As String = Application.StartupPath & "\数据\日程备忘.bw"
        ' A memo dated yesterday must not trigger the reminder.
        File.WriteAllText(备忘, Format(Now.AddDays(-1), "yyyy年MM月dd日") & " 星期一┃昨天的事┃" & vbCrLf, Encoding.GetEncoding("gb2312"))
        夹.在界面(Sub() 菜单项("今日提示").PerformClick())
        Assert.Null(夹.打开的窗体("日程备忘提醒窗口"))

        ' Chr(8) separates the memo's items; the reminder shows them joined by line breaks.
        File.WriteAllText(备忘, Format(Now, "yyyy年MM月dd日") & " 星期一┃交报告" & Chr(8) & "带伞┃" & vbCrLf, Encoding.GetEncoding("gb2312"))
        夹.在界面(Sub() 菜单项("今日提示").PerformClick())
        Dim 窗 As Form = 夹.等窗体("日程备忘提醒窗口")
        Assert.Equal("交报告" & vbCrLf & "带伞", CStr(成员(窗, "提示语")))
        ' Checked against a range rather than one exact value.
        Assert.InRange(CInt(成员(窗, "时间")), 590, 600)
        Thread.Sleep(2500) ' 等滑入动画结束再关
        夹.在界面(Sub() 窗.Close())
    End Sub

    <Fact>
    Public Sub 帮助与关于_帮助交给外壳打开_关于打开关于窗口()
        夹.在界面(Sub() 菜单项("帮助").PerformClick())
        窗口.BeginInvoke(New Action(Sub() 菜单项("关于").PerformClick()))
        ' Polls the module flag for up to 10 seconds until the about window reports itself open.
        For 次 As Integer = 1 To 100
            If CBool(全局("关于窗口是否打开").GetValue(Nothing)) Then Exit For
            Thread.Sleep(100)
        Next
        Dim 窗 As Form = 夹.打开的窗体("关于窗口")
        Assert.NotNull(窗)
        夹.在界面(Sub() 调用(窗, "标签_Click", 成员(窗, "Label5"), EventArgs.Empty)) ' E-mail 交给外壳，程序照常
        Assert.Null(窗口.ContextMenuStrip)
        夹.在界面(Sub() 窗.Close())
        ' Closing the about window must clear the flag again.
        Assert.False(CBool(全局("关于窗口是否打开").GetValue(Nothing)))
    End Sub

#End Region

#Region "界面设置"

    <Fact>
    Public Sub 界面设置_按设置填好_换方案和选项写入设置_关闭后保存热键()
        Dim 目录 As String = Application.StartupPath & "\界面\32位Png格式\"
        存图(New Bitmap(300, 200), 目录 & "测试方案.png")
        ' Writes a scheme file next to its PNG; picking the scheme should copy these keys into the
        ' settings.
        For Each 项 As String() In {({"模式", "3"}), ({"秒针长度", "90"}), ({"针心位置", "150|100|"}), ({"指针类型", "0"}), ({"缩放比例", "7"}), ({"标志参数", "1|2|3|4|5|6|7|8|9|10|"})}
            Clock.程序.写INI("界面方案文件", 项(0), 项(1), 目录 & "测试方案.skn-p")
        Next
        写("秒针转动效果", "2") : 写("阴影效果", "1") : 写("语言类型", "3") : 写("锁屏热键", "0|0|无|")
        写("时针颜色", CStr(Color.Olive.ToArgb))

        Dim 设置 As Form = 打开设置()
        Assert.Contains("测试方案", 夹.在界面(Function() CType(成员(设置, "方案框"), ComboBox).Items.Cast(Of String).ToArray()))
        Assert.Equal(New Object() {"线形", "剑形"}, 夹.在界面(Function() CType(成员(设置, "类型框"), ComboBox).Items.Cast(Of Object).Take(2).ToArray()))
        Assert.True(夹.在界面(Function() CType(成员(设置, "半自动效果单选框"), RadioButton).Checked))
        ' With semi-auto movement selected (秒针转动效果 = 2), the bounce option is disabled.
        Assert.False(夹.在界面(Function() CType(成员(设置, "反弹"), CheckBox).Enabled))
        Assert.True(夹.在界面(Function() CType(成员(设置, "阴影"), CheckBox).Checked))
        Assert.Equal(3, 夹.在界面(Function() CType(成员(设置, "语言类型框"), ComboBox).SelectedIndex))
        Assert.Equal(Color.Olive.ToArgb, 夹.在界面(Function() CType(成员(成员(设置, "时针颜色框"), "颜色"), Color).ToArgb))

        ' 换方案：方案文件的键抄进设置。下拉框只在用户操作（是否手动打开）时才写设置。
        夹.在界面(Sub()
                      全局("是否手动打开").SetValue(Nothing, True)
                      CType(成员(设置, "方案框"), ComboBox).SelectedItem = "测试方案"
                      全局("是否手动打开").SetValue(Nothing, False)
                  End Sub)
        Assert.Equal("测试方案.skn-p", 读("界面方案"))
        Assert.Equal("\界面\32位Png格式\测试方案.png", 读("图片路径"))
        Assert.Equal("3", 读("模式"))
        Assert.Equal("7", 读("缩放比例"))
        ' Index 7 matches scale value 7, so the box reflects the copied setting.
        Assert.Equal(7, 夹.在界面(Function() CType(成员(设置, "比例框"), ComboBox).SelectedIndex))

        夹.在界面(Sub()
                      ' Setting Checked from code does not raise Click, so the handler is invoked
                      ' directly.
                      CType(成员(设置, "阴影"), CheckBox).Checked = False
                      调用(设置, "阴影_Click", 设置, EventArgs.Empty)
                      调用(成员(设置, "热键框").TextBox, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.Alt Or Keys.L))
                      设置.Close()
                  End Sub)
        Assert.Equal("0", 读("阴影效果"))
        Assert.Equal("3|76|Ctrl + Alt + L|", 读("锁屏热键"))
        ' The hand centre keeps the scheme's value after closing.
        Assert.Equal("150|100|", 读("针心位置"))
    End Sub

    Private Function 打开设置() As Form
        Return 夹.在界面(Function()
                             ' Once the previous instance is disposed, reading the default form
                             ' creates a fresh one, so each call opens a newly filled window.
                             Dim f As Form = 默认窗体("软件设置窗口")
                             f.Show()
                             Return f
                         End Function)
    End Function

    <Fact>
    Public Sub 界面设置_桌面右键菜单_勾选后重开仍勾选()
        ' Runs True then False, so each round changes the value left by the one before.
        For Each 勾 As Boolean In {True, False}
            Dim 设置 As Form = 打开设置()
            夹.在界面(Sub()
                          CType(成员(设置, "右键菜单"), CheckBox).Checked = 勾
                          调用(设置, "右键菜单_Click", 设置, EventArgs.Empty)
                          设置.Close()
                      End Sub)
            设置 = 打开设置()
            Assert.Equal(勾, 夹.在界面(Function() CType(成员(设置, "右键菜单"), CheckBox).Checked))
            夹.在界面(Sub() 设置.Close())
        Next
    End Sub

#End Region

#Region "鼠标、托盘与提示"

    <Fact>
    Public Sub 拖动后松开_保存位置并限在屏幕内()
        ' The lowest Y at which the whole window stays on the primary screen.
        Dim 底 As Integer = Screen.PrimaryScreen.Bounds.Height - 窗口.Height
        夹.在界面(Sub()
                      窗口.Location = New Point(-30, 底 + 100)
                      调用(窗口, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                  End Sub)
        ' X is clamped to 0 and Y to 底 before the position is saved.
        Assert.Equal("0|" & 底 & "|", 读("窗口位置"))
        ' 下次启动（Shown）按设置摆放
        夹.在界面(Sub()
                      窗口.Location = New Point(300, 300)
                      ' Applies the saved position, as happens when the window is shown.
                      ZalreVia.程序辅助类.设置主窗口位置()
                  End Sub)
        Assert.Equal(New Point(0, 底), 夹.在界面(Function() 窗口.Location))
    End Sub

    <Fact>
    Public Sub 悬停提示_显示时间公历农历干支和今天的自定义节日()
        Dim 节日 As String = Application.StartupPath & "\数据\自定义节日.jr"
        ' The raw bytes are kept so the file can be restored exactly, encoding included.
        Dim 原内容() As Byte = File.ReadAllBytes(节日)
        Try
            File.WriteAllText(节日, Format(Now, "MMdd") & "┃2000┆测试节|┃" & vbCrLf &
                              New String("*"c, 64) & Chr(15) & vbCrLf & New String("="c, 64) & Chr(15) & vbCrLf & New String("#"c, 64) & Chr(15) & vbCrLf,
                              Encoding.GetEncoding("gb2312"))
            ' Festivals are reloaded after writing and again after restoring, so the tooltip sees
            ' the new data.
            ZalreVia.节日相关.初始化节日()
            Dim 提示 As String = 夹.在界面(Function()
                                             调用(窗口, "OnMouseEnter", EventArgs.Empty)
                                             Return CType(成员(窗口, "工具提示控件"), ToolTip).GetToolTip(窗口)
                                         End Function)
            ' DayOfWeek is 0 on Sunday, which indexes "日" in the string.
            Assert.Contains("公历： " & Format(Now, "yyyy年M月d日") & "  " & "星期" & "日一二三四五六".Substring(Now.DayOfWeek, 1), 提示)
            Assert.Matches("农历： \S+年", 提示)
            Assert.Contains("节日： 测试节", 提示)
            Assert.Contains("系统已启动： ", 提示)
        Finally
            File.WriteAllBytes(节日, 原内容)
            ZalreVia.节日相关.初始化节日()
        End Try
    End Sub

    <Fact>
    Public Sub 双击报时_按日出位置选好城市()
        写("日出位置", "3|0|")
        夹.在界面(Sub() 调用(窗口, "OnDoubleClick", EventArgs.Empty))
        Assert.Equal(3, 夹.在界面(Function() CType(成员(窗口, "省份框"), ComboBox).SelectedIndex))
    End Sub

    <Fact>
    Public Sub 托盘图标_带右键菜单_单击停止抖动()
        Dim 托盘 As NotifyIcon = CType(成员(窗口, "通知栏提示"), NotifyIcon)
        ' The tray icon must share the window's own context menu instance.
        Assert.Same(成员(窗口, "菜单"), 托盘.ContextMenuStrip)
        Dim 抖动 As System.Windows.Forms.Timer = CType(成员(窗口, "窗口抖动时钟"), System.Windows.Forms.Timer)
        夹.在界面(Sub()
                      抖动.Start()
                      调用(窗口, "通知栏提示_MouseClick", 托盘, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                  End Sub)
        ' Clicking the tray icon must stop the shaking timer.
        Assert.False(抖动.Enabled)
    End Sub

#End Region

#Region "锁屏热键"

    ''' <summary>
    ''' These P/Invoke declarations call X11 directly, so this region runs only where libX11 and the
    ''' XTest extension are available.
    ''' </summary>
    Private Declare Function XOpenDisplay Lib "libX11.so.6" (名称 As IntPtr) As IntPtr
    Private Declare Function XCloseDisplay Lib "libX11.so.6" (显示 As IntPtr) As Integer
    Private Declare Function XStringToKeysym Lib "libX11.so.6" (名称 As String) As IntPtr
    Private Declare Function XKeysymToKeycode Lib "libX11.so.6" (显示 As IntPtr, 键 As IntPtr) As Byte
    Private Declare Function XFlush Lib "libX11.so.6" (显示 As IntPtr) As Integer
    ''' <summary>
    ''' XTest fakes events in the X server itself, so they reach a global hotkey grab just as real
    ''' keys would.
    ''' </summary>
    Private Declare Function XTestFakeKeyEvent Lib "libXtst.so.6" (显示 As IntPtr, 键码 As UInteger, 按下 As Boolean, 延迟 As IntPtr) As Integer

    ''' <summary>像键盘一样依次按下各键，再按同样的次序松开（先松 Ctrl 时热键的键还按着）。</summary>
    Private Shared Sub 按键(显示 As IntPtr, ParamArray 键名() As String)
        ' All keys go down in order, then come up in the same order, so the hotkey's letter is
        ' still held when Ctrl is released.
        For Each 按下 As Boolean In {True, False}
            For Each 名 As String In 键名
                XTestFakeKeyEvent(显示, XKeysymToKeycode(显示, XStringToKeysym(名)), 按下, IntPtr.Zero)
                XFlush(显示)
                Thread.Sleep(30)
            Next
        Next
        ' Gives the application time to handle the keys before the test checks.
        Thread.Sleep(300)
    End Sub

    ''' <summary>按锁屏热键锁屏（锁着时再按一次也无妨）；密码错了不解锁，对了才解锁。</summary>
    <Fact>
    Public Sub 锁屏热键_锁屏后再按一次_密码错了不解锁_对了解锁()
        写("锁屏热键", "3|76|Ctrl + Alt + L|")
        写("锁屏设置", "请输入密码|" & Clock.密法.加密("8866", 888) & "||0|3|50|10|")
        夹.在界面(Sub() 窗口.注册热键())
        ' Passing a zero pointer opens the display named by the DISPLAY environment variable.
        Dim 显示 As IntPtr = XOpenDisplay(IntPtr.Zero)
        Try
            ' The second press happens while already locked and must leave the screen locked.
            For 次 As Integer = 1 To 2
                按键(显示, "Control_L", "Alt_L", "l")
                ' Waits up to 5 seconds for the lock to take effect.
                For 等 As Integer = 1 To 50
                    If Clock.屏幕.屏幕是否已锁() Then Exit For
                    Thread.Sleep(100)
                Next
                Assert.True(Clock.屏幕.屏幕是否已锁())
            Next
            Dim 锁屏 As Form = 夹.等窗体("锁屏窗口")
            按键(显示, "1") : 按键(显示, "2") : 按键(显示, "Return")
            Assert.Equal("密码错误，请重新输入", 夹.在界面(Function() CType(成员(锁屏, "说明"), Label).Text))
            Assert.True(Clock.屏幕.屏幕是否已锁())
            按键(显示, "8") : 按键(显示, "8") : 按键(显示, "6") : 按键(显示, "6") : 按键(显示, "Return")
            Assert.False(Clock.屏幕.屏幕是否已锁())
        Finally
            ' If the screen is still locked, it is unlocked directly, so a failed test does not
            ' leave the lock window over later tests.
            If Clock.屏幕.屏幕是否已锁() Then 夹.在界面(Sub()
                                                        CType(成员(夹.打开的窗体("锁屏窗口"), "密码框"), TextBox).Text = "8866"
                                                        调用(夹.打开的窗体("锁屏窗口"), "密码框_KeyDown", Nothing, New KeyEventArgs(Keys.Enter))
                                                    End Sub)
            XCloseDisplay(显示)
            写("锁屏热键", "0|0|无|")
            夹.在界面(Sub() 窗口.注册热键())
        End Try
    End Sub

#End Region

End Class

''' <summary>退出：程序的入口（My.Application 以主窗口为主窗体运行消息循环）在点了菜单“退出”后返回，托盘图标随之收起。</summary>
Public Class ExitTests
    <Fact>
    Public Sub 退出_程序的消息循环结束_托盘图标收起()
        ' Runs outside the shared fixture, on its own STA thread, so it gets its own default
        ' instance of the main window.
        Dim 窗口 As ZalreVia.主窗口 = Nothing, 收起 As Boolean
        Dim 就绪 As New ManualResetEvent(False)
        Dim 线程 As New Thread(Sub()
                                 ' 程序的入口拿这个默认实例作主窗体
                                 窗口 = CType(默认窗体("主窗口"), ZalreVia.主窗口)
                                 ' The NotifyIcon's Disposed event is the evidence that the tray
                                 ' icon was removed.
                                 AddHandler CType(成员(窗口, "通知栏提示"), NotifyIcon).Disposed, Sub() 收起 = True
                                 窗口.Show()
                                 ' Waits for the weather thread before the program's message loop
                                 ' starts drawing.
                                 CType(成员(窗口, "TQ_Thread"), Thread)?.Join(30000)
                                 就绪.Set()
                                 ' The entry point picks up this thread's default instance and
                                 ' blocks here until its message loop ends.
                                 GetType(ZalreVia.主窗口).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
                             End Sub)
        线程.SetApartmentState(ApartmentState.STA)
        线程.IsBackground = True
        线程.Start()
        Assert.True(就绪.WaitOne(60000))
        窗口.BeginInvoke(New Action(Sub() CType(成员(窗口, "退出"), ToolStripItem).PerformClick()))
        ' The entry point must return within 10 seconds of the exit click, ending the thread.
        Assert.True(线程.Join(10000))
        Assert.True(窗口.IsDisposed)
        Assert.True(收起)
    End Sub
End Class
