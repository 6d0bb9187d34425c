Imports System.Reflection
Imports 动画时钟

''' <summary>
''' 003 (动画时钟): each job through Flash窗口's own code. The settings live in StartupPath\Config.ini,
''' which every test starts without, so the window begins from the generated defaults.
''' </summary>
Public Class FlashClockTests
    Implements IDisposable

    Private Const 启动项 As String = "Software\Microsoft\Windows\CurrentVersion\Run"

    Public Sub New()
        IO.File.Delete(配置文件路径)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        关闭()
        IO.File.Delete(配置文件路径)
    End Sub

    ''' <summary>Flash窗口's default instance (My.Forms of 动画时钟), which 软件设置窗口 and 程序辅助类 use.</summary>
    Private Shared Function 默认窗口() As Flash窗口
        Dim 窗体集合 = GetType(Flash窗口).Assembly.GetType("My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return 窗体集合.GetType().GetProperty("Flash窗口").GetValue(窗体集合)
    End Function

    Private Shared Function 打开() As Flash窗口
        Dim 窗口 As Flash窗口 = 默认窗口()
        ' The stand-in places a window that Load moved while hidden within 20 ms of its showing.
        窗口.Show() : Threading.Thread.Sleep(100) : 等到位(窗口)
        Return 窗口
    End Function

    ''' <summary>
    ''' The X server places the borderless window asynchronously, and a late report of the old place
    ''' would set Location back: wait until the window stands where Location says and the reports are in.
    ''' </summary>
    Private Shared Sub 等到位(ByVal 窗口 As Flash窗口)
        Dim 限时 = Now.AddSeconds(2)
        Application.DoEvents()
        While 窗口.PointToScreen(Point.Empty) <> 窗口.Location AndAlso Now < 限时
            Threading.Thread.Sleep(10) : Application.DoEvents()
        End While
        Application.DoEvents()
    End Sub

    Private Shared Sub 关闭()
        ' The settings window first: on closing it hands the tray menu back to Flash窗口.
        For Each 窗口 In Application.OpenForms.OfType(Of 软件设置窗口).ToList : 窗口.Close() : Next
        For Each 窗口 In Application.OpenForms.OfType(Of Flash窗口).ToList : 窗口.Close() : Next
        ' The library's keep-on-top timer, which Load starts, is stopped too: left running for a thread that
        ' has ended, it kept a later program thread's message loop from ending at 退出.
        Clock.窗体.自动置顶(0, False)
        Application.DoEvents()
    End Sub

    Private Shared Function 重新打开() As Flash窗口
        关闭() : Return 打开()
    End Function

    Private Shared Function 读(ByVal 键 As String) As String
        Return 读INI("系统配置", 键, "", 配置文件路径)
    End Function

    ' ---- start-up: the settings file, the animation, the saved place and size

    <Fact>
    Public Sub 首次启动生成配置并播放自带动画()
        Dim 窗口 = 打开()
        For Each 键 In {"时钟层次", "是否可视", "透明度", "动画文件", "动画颜色", "窗口大小", "窗口位置"}
            Assert.NotEqual("", 读(键))
        Next
        Assert.True(IO.File.Exists(读("动画文件")))
        Assert.Equal(读("动画文件"), 窗口.动画框.Movie)
        Assert.Equal(New Size(424, 224), 窗口.Size)
        Assert.True(窗口.Visible)
        Assert.True(窗口.普通最前.Checked)
    End Sub

    Private Shared Function 边缘测试(ByVal 窗口 As Flash窗口, ByVal 点 As Point) As Integer
        等到位(窗口)
        Dim 屏幕点 = 窗口.PointToScreen(点)
        Dim 参数 As Object() = {Message.Create(窗口.Handle, &H84, IntPtr.Zero, New IntPtr((屏幕点.Y << 16) Or 屏幕点.X))}
        GetType(Flash窗口).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(窗口, 参数)
        Return CType(参数(0), Message).Result.ToInt32
    End Function

    ''' <summary>A real drag (X events from xdotool): the left button goes down on the border, outside the edge band, and up 移动 further.</summary>
    Private Shared Sub 拖动(ByVal 窗口 As Flash窗口, ByVal 移动 As Size)
        等到位(窗口)
        Dim 起 = 窗口.PointToScreen(New Point(8, 8)), 止 = 起 + 移动
        Using 鼠标 = Process.Start("xdotool", $"mousemove {起.X} {起.Y} mousedown 1 sleep 0.5 mousemove {止.X} {止.Y} sleep 0.5 mouseup 1")
            While Not 鼠标.HasExited : Threading.Thread.Sleep(10) : Application.DoEvents() : End While
        End Using
        等到位(窗口)
    End Sub

    <Fact>
    Public Sub 拖动或拖边后保存位置与大小并在下次加载恢复()
        Dim 窗口 = 打开()
        窗口.Size = New Size(300, 150) : 窗口.Location = New Point(40, 60) : Application.DoEvents()
        Assert.Equal(&HA, 边缘测试(窗口, New Point(2, 70)))      ' left edge
        Assert.Equal(&H11, 边缘测试(窗口, New Point(298, 148)))  ' bottom-right corner
        Assert.Equal("300|150|", 读("窗口大小"))
        Assert.Equal("40|60|", 读("窗口位置"))
        拖动(窗口, New Size(100, 50))
        Assert.Equal("140|110|", 读("窗口位置"))
        窗口 = 重新打开()
        Assert.Equal(New Size(300, 150), 窗口.Size)
        Assert.Equal(New Point(140, 110), 窗口.Location)
        ' A saved size that is not a number is reported at the next load.
        写INI("系统配置", "窗口大小", "abc|150|", 配置文件路径)
        Dim 提示 As String = Nothing
        应答消息框(Sub(文字) 提示 = 文字)
        重新打开()
        Assert.StartsWith("加载动画设置失败：", 提示)
    End Sub

    <Fact>
    Public Sub 保存的位置不出屏幕且窗口不小于100()
        Dim 窗口 = 打开()
        窗口.Size = New Size(50, 40)
        Assert.Equal(New Size(100, 100), 窗口.Size)
        窗口.Location = New Point(-30, 屏幕高度 - 50) : Application.DoEvents()
        边缘测试(窗口, New Point(50, 50))
        Assert.Equal("0|" & 屏幕高度 - 100 & "|", 读("窗口位置"))
        Assert.Equal(New Point(0, 屏幕高度 - 100), 窗口.Location)
    End Sub

    ' ---- the menu

    <Fact>
    Public Sub 隐藏后下次启动仍隐藏_显示时钟再显示()
        Dim 窗口 = 打开()
        窗口.隐藏.PerformClick()
        Assert.False(窗口.Visible)
        Assert.Equal("0", 读("是否可视"))
        窗口 = 重新打开()
        Assert.False(窗口.Visible)
        Assert.Equal("显示时钟", 窗口.隐藏.Text)
        窗口.隐藏.PerformClick()
        Assert.True(窗口.Visible)
        Assert.Equal("1", 读("是否可视"))
    End Sub

    ''' <summary>Whether a 500 ms timer keeps raising the clock: the library's (窗体.自动置顶) or Flash窗口's own (窗体自动置顶).</summary>
    Private Shared Function 反复置顶() As Boolean
        Dim 开着 = Function(类 As Type, 名 As String) CType(类.GetProperty(名, BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Timer).Enabled
        Return 开着(GetType(Flash窗口), "自动置顶时钟") Or 开着(GetType(Global.Clock.窗体), "置顶时钟")
    End Function

    <Fact>
    Public Sub 时钟层次三选一并保存()
        Dim 窗口 = 打开()
        窗口.自动置顶.PerformClick()
        Assert.Equal("0|自动置顶|", 读("时钟层次"))
        Assert.True(窗口.自动置顶.Checked And Not 窗口.普通最前.Checked)
        窗口 = 重新打开()
        Assert.True(窗口.自动置顶.Checked And 反复置顶())
        窗口.嵌入桌面.PerformClick()
        Assert.False(反复置顶())
        Assert.False(窗口.TopMost)
        Assert.Equal("0|嵌入桌面|", 读("时钟层次"))
        窗口.普通最前.PerformClick()
        Assert.True(窗口.TopMost)
        窗口 = 重新打开()
        Assert.True(窗口.TopMost And 窗口.普通最前.Checked And Not 窗口.嵌入桌面.Checked)
    End Sub

    <Fact>
    Public Sub 有影无形切换并保存在层次前()
        Dim 窗口 = 打开()
        窗口.有影无形.PerformClick()
        Assert.True(窗口.有影无形.Checked)
        Assert.Equal("1|普通最前|", 读("时钟层次"))
        窗口 = 重新打开()
        Assert.True(窗口.有影无形.Checked)
        窗口.有影无形.PerformClick()
        Assert.Equal("0|普通最前|", 读("时钟层次"))
    End Sub

    <Fact>
    Public Sub 透明度保存并在下次显示时生效()
        Dim 窗口 = 打开()
        窗口.透明下拉框.SelectedItem = "全透明"
        Assert.Equal(0.1, 窗口.Opacity, 2)
        Assert.Equal("全透明", 读("透明度"))
        窗口 = 重新打开()
        Assert.Equal(0.1, 窗口.Opacity, 2)
        Assert.Equal("全透明", 窗口.透明下拉框.Text)
        窗口.透明下拉框.SelectedItem = "半透明"
        Assert.Equal(0.5, 窗口.Opacity, 2)
    End Sub

    <Fact>
    Public Sub 开机自启动写入和删除Run值()
        Dim 窗口 = 打开()
        Assert.False(窗口.开机自启动.Checked)
        窗口.开机自启动.PerformClick()
        Using 键 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(启动项)
            Assert.Equal("""" & Application.ExecutablePath & """ -DhSz", 键.GetValue("动画时钟"))
        End Using
        窗口 = 重新打开()
        Assert.True(窗口.开机自启动.Checked)
        窗口.开机自启动.PerformClick()
        Using 键 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(启动项)
            Assert.Null(键.GetValue("动画时钟"))
        End Using
    End Sub

    ' ---- 界面设置 (软件设置窗口)

    <Fact>
    Public Sub 界面设置列出Flash文件夹的动画_选中的动画被载入并保存()
        Dim 文件夹 = Application.StartupPath & "\Flash\"
        IO.File.Copy(文件夹 & "默认时钟.swf", 文件夹 & "测试动画.swf", True)
        Try
            Dim 窗口 = 打开()
            Dim 就绪 As Integer
            AddHandler 窗口.动画框.OnReadyStateChange, Sub(s, e) 就绪 = e.newState
            Dim 设置 As New 软件设置窗口 : 设置.Show()
            Assert.Contains("测试动画", 设置.动画方案框.Items.Cast(Of String))
            Assert.Equal("默认时钟", 设置.动画方案框.Text)
            设置.动画方案框.SelectedItem = "测试动画"
            Assert.Equal(文件夹 & "测试动画.swf", 读("动画文件"))
            Assert.Equal(文件夹 & "测试动画.swf", 窗口.动画框.Movie)
            Assert.Equal(4, 就绪)
            Assert.Equal(文件夹 & "测试动画.swf", 重新打开().动画框.Movie)
        Finally
            IO.File.Delete(文件夹 & "测试动画.swf")
        End Try
    End Sub

    ''' <summary>Clicks a colour label of 软件设置窗口 and answers its colour dialog with 颜色.</summary>
    Private Shared Sub 选颜色(ByVal 设置 As 软件设置窗口, ByVal 标签 As Label, ByVal 颜色 As Color)
        设置.ColorDialog1.Color = 颜色
        Dim 应答 As New Timer With {.Interval = 200}
        AddHandler 应答.Tick, Sub()
                                Dim 对话框 = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                                If 对话框 IsNot Nothing Then 应答.Stop() : 对话框.DialogResult = DialogResult.OK
                            End Sub
        应答.Start()
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(标签, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub 界面设置的背景色和边框色被保存并在下次加载应用()
        Dim 窗口 = 打开()
        Dim 设置 As New 软件设置窗口 : 设置.Show()
        选颜色(设置, 设置.背景色标签, Color.Red)
        选颜色(设置, 设置.边框色标签, Color.Green)
        Assert.Equal(Color.Red.ToArgb, 窗口.动画框.BackgroundColor)
        Assert.Equal(Color.Green.ToArgb, 窗口.BackColor.ToArgb)
        Assert.Equal(Color.Red.ToArgb & "|" & Color.Green.ToArgb & "|", 读("动画颜色"))
        窗口 = 重新打开()
        Assert.Equal(Color.Red.ToArgb, 窗口.动画框.BackgroundColor)
        Assert.Equal(Color.Green.ToArgb, 窗口.BackColor.ToArgb)
    End Sub

    ' ---- 实用工具: other programs found by their file description under the program's folder

    ''' <summary>The processes that run 程序 (under Mono each is named after mono itself).</summary>
    Private Shared Function 运行中(ByVal 程序 As String) As List(Of Integer)
        Return Process.GetProcesses().Select(Function(p) p.Id).Where(Function(id) IO.File.Exists("/proc/" & id & "/cmdline") AndAlso
                                                                       IO.File.ReadAllText("/proc/" & id & "/cmdline").Contains(程序)).ToList
    End Function

    Private Shared Function 新启动的(ByVal 程序 As String, ByVal 之前 As List(Of Integer)) As List(Of Integer)
        Dim 新进程 As New List(Of Integer)
        For i = 1 To 50
            新进程 = 运行中(程序).Except(之前).ToList
            If 新进程.Count > 0 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return 新进程
    End Function

    <Theory>
    <InlineData("手写板", "手写板ToolStripMenuItem")>
    Public Sub 实用工具按文件说明找到工具并启动(ByVal 工具名 As String, ByVal 菜单项 As String)
        Dim 工具 = IO.Path.Combine(Application.StartupPath, "实用工具", 工具名 & ".exe")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(工具))
        IO.File.Copy(IO.Path.Combine(Application.StartupPath, "..", "..", "out", "动画时钟", "实用工具", 工具名 & ".exe"), 工具, True)
        Dim 之前 = 运行中(工具名 & ".exe")
        打开().辅助工具.DropDownItems(菜单项).PerformClick()
        Dim 新进程 = 新启动的(工具名 & ".exe", 之前)
        Assert.Single(新进程)
        Process.GetProcessById(新进程(0)).Kill()
    End Sub

    ''' <summary>退出: the program's entry (My.Application, main form Flash窗口) returns, and the tray icon is taken down.</summary>
    <Fact>
    Public Sub 退出结束程序并收起托盘图标()
        Dim 窗口 As Flash窗口 = Nothing, 收起 As Boolean
        Dim 就绪 As New Threading.ManualResetEvent(False)
        Dim 线程 As New Threading.Thread(Sub()
                                           窗口 = 默认窗口()   ' the instance that the entry takes as its main form
                                           AddHandler 窗口.通知栏提示.Disposed, Sub() 收起 = True
                                           窗口.Show()
                                           就绪.Set()
                                           GetType(Flash窗口).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
                                       End Sub)
        线程.SetApartmentState(Threading.ApartmentState.STA)
        线程.IsBackground = True
        线程.Start()
        Assert.True(就绪.WaitOne(60000))
        窗口.BeginInvoke(New Action(Sub() 窗口.退出.PerformClick()))
        Assert.True(线程.Join(10000))
        Assert.True(窗口.IsDisposed)
        Assert.True(收起)
    End Sub

    ''' <summary>Starts a timer that closes the next message box and hands its text to 收到.</summary>
    Private Shared Sub 应答消息框(ByVal 收到 As Action(Of String))
        Dim 应答 As New Timer With {.Interval = 200}
        AddHandler 应答.Tick, Sub()
                                Dim 对话框 = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                                If 对话框 Is Nothing Then Exit Sub
                                应答.Stop() : 收到(对话框.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(对话框)) : 对话框.Close()
                            End Sub
        应答.Start()
    End Sub

    ''' <summary>The main program is looked for in the folder above (here tests\); a small tool stands in for it.</summary>
    <Fact>
    Public Sub 显示石英钟启动上一级文件夹的主程序并关闭_缺少时提示()
        Dim 窗口 = 打开()
        Dim 提示 As String = Nothing
        应答消息框(Sub(文字) 提示 = 文字)
        窗口.显示石英钟.PerformClick()
        Assert.Equal("缺少石英钟程序文件！", 提示)
        Assert.True(窗口.Visible)
        Dim 主程序 = IO.Path.Combine(IO.Path.GetDirectoryName(Application.StartupPath), "京鼎石英钟.exe")
        IO.File.Copy(IO.Path.Combine(Application.StartupPath, "..", "..", "out", "动画时钟", "实用工具", "计算器.exe"), 主程序, True)
        Try
            Dim 之前 = 运行中("京鼎石英钟.exe")
            窗口.显示石英钟.PerformClick()
            Assert.True(窗口.IsDisposed)
            Dim 新进程 = 新启动的("京鼎石英钟.exe", 之前)
            Assert.Single(新进程)
            Process.GetProcessById(新进程(0)).Kill()
        Finally
            IO.File.Delete(主程序)
        End Try
    End Sub
End Class
