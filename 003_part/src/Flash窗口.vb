' Runs an animated clock in a resizable, draggable window whose size, position, layer mode, mouse
' pass-through, opacity and visibility are kept in the 系统配置 section of the INI file at 配置文件路径.
' Load reads those settings and applies them, Shown applies opacity and visibility, and the menu
' handlers change a setting and write it back straight away. The 时钟层次 key holds "flag|mode|": the
' flag is 0 or 1 for pass-through, and the mode is the text of one of the three layer menu items.
' Window size and position are saved from the hit-test handler and from Move, and they are read
' again on the next load.
Namespace 动画时钟
Public Class Flash窗口
    Private 窗体层次 As String
    Dim 透明度 As Integer
    Dim 是否有影无形 As Integer

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim X As Integer
        Dim Y As Integer
        Select Case m.Msg
            ' WM_NCHITTEST. The base handler runs first, so any point that is not near an edge
            ' keeps its default result. Within 5 pixels of an edge or corner, the result is
            ' replaced with the matching sizing code (HTLEFT, HTTOPLEFT and so on), which lets the
            ' window be resized from there.
            Case &H84 '开始监视拖动窗体大小时
                MyBase.WndProc(m)
                Dim pos As Point
                ' LParam packs screen coordinates as signed words, with X in the low word and Y in
                ' the high word. They are converted to client coordinates before the edge tests.
                pos = New Point(m.LParam.ToInt32)
                pos = PointToClient(pos)
                ' Example: with ClientSize 200×150, the point (3,148) has X ≤ 5 and Y ≥ 145, so
                ' the result is &H10, the bottom-left sizing code.
                If pos.X <= 5 Then
                    If pos.Y <= 5 Then
                        m.Result = &HD
                    ElseIf pos.Y >= ClientSize.Height - 5 Then
                        m.Result = &H10
                    Else
                        m.Result = &HA
                    End If
                ElseIf pos.X >= ClientSize.Width - 5 Then
                    If pos.Y <= 5 Then
                        m.Result = &HE
                    ElseIf pos.Y >= ClientSize.Height - 5 Then
                        m.Result = &H11
                    Else
                        m.Result = &HB
                    End If
                Else
                    If pos.Y <= 5 Then
                        m.Result = &HC
                    ElseIf pos.Y >= ClientSize.Height - 5 Then
                        m.Result = &HF
                    End If
                End If
                ' This runs on each hit-test message, not only after a resize, so the current size
                ' and position are written to the INI every time it is handled.
                Dim 窗口大小 As String = Nothing
                窗口大小 = Width & "|" & Height & "|"
                写INI("系统配置", "窗口大小", 窗口大小, 配置文件路径)
                ' The position is clamped only for the stored value; the form itself is not moved.
                ' Example: with a screen width of 1920, a Width of 200 and X = 1800, the saved X
                ' becomes 1720.
                X = Location.X
                Y = Location.Y
                If X < 0 Then X = 0
                If Y < 0 Then Y = 0
                If X > 屏幕宽度 - Width Then X = 屏幕宽度 - Width
                If Y > 屏幕高度 - Height Then Y = 屏幕高度 - Height
                写INI("系统配置", "窗口位置", X & "|" & Y & "|", 配置文件路径)
                程序辅助类.设置动画窗口位置()
            Case Else
                MyBase.WndProc(m)
        End Select
    End Sub

    Private Sub Flash窗口_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Collects garbage first and then disposes the form once it has closed.
        GC.Collect() : Me.Dispose()
    End Sub

    Private Sub Flash窗口_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try

            ' An unknown or empty 透明度 value matches no case and leaves the opacity unchanged.
            Dim a As String
            a = 读INI("系统配置", "透明度", "", 配置文件路径)
            Select Case a
                Case "不透明"
                    Me.Opacity = 1
                Case "半透明"
                    Me.Opacity = 0.5
                Case "全透明"
                    Me.Opacity = 0.1
            End Select
        Catch ex As Exception

        End Try
        ' The menu text set here is also the state that 隐藏_Click tests, so it must stay "隐藏" or
        ' "显示时钟".
        Dim 是否可视 As Integer
        是否可视 = 读INI("系统配置", "是否可视", "", 配置文件路径)
        If 是否可视 = 1 Then
            Me.Show() : 隐藏.Text = "隐藏"
        Else
            Me.Hide() : 隐藏.Text = "显示时钟"
        End If

    End Sub
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A missing INI file is generated first, so every read below has a file to work on.
        If Not IO.File.Exists(配置文件路径) Then 程序辅助类.生成配置文件()
        Dim 时钟层次, sparr As String
        Dim 氢, 汞 As Integer
        时钟层次 = 读INI("系统配置", "时钟层次", "", 配置文件路径)
        sparr = Split(时钟层次, "|")(0)
        ' Part 0 of 时钟层次 is the pass-through flag, and part 1 is the layer mode. Example:
        ' "1|普通最前|" splits into "1", "普通最前" and "".
        If sparr = CStr(0) Then
            窗体.鼠标穿透(Me.Handle, 0)
        ElseIf sparr = CStr(1) Then
            窗体.鼠标穿透(Me.Handle, 1)
        End If
        动画框.Menu = False
        sparr = Split(时钟层次, "|")(1)
        If sparr = "自动置顶" Then
            ' Auto-top is started only when the saved state is visible, so a hidden clock is not
            ' forced on top.
            If 读INI("系统配置", "是否可视", "", 配置文件路径) = 1 Then
                窗体.自动置顶(Me.Handle, 1)
            End If
        ElseIf sparr = "普通最前" Then
            Me.TopMost = 1
            窗体.自动置顶(Me.Handle, 0)
        ElseIf sparr = "嵌入桌面" Then
            Me.TopMost = 0
            窗体.自动置顶(Me.Handle, 0)
        End If
        ' 窗口位置 is stored as "X|Y|", as written by WndProc and by Move.
        Dim 窗口位置 As String = 读INI("系统配置", "窗口位置", "", 配置文件路径)
        氢 = Split(窗口位置, "|")(0)
        汞 = Split(窗口位置, "|")(1)
        ' The flags value 5 is SWP_NOSIZE | SWP_NOZORDER, so only the position changes.
        SetWindowPos(Me.Handle, 0, 氢, 汞, Me.Width, Me.Height, 5)
        Location = New Point(氢, 汞) ' Mono: the call above does not move the form's own bounds
        动画窗口加载设置()
        是否有影无形 = Split(读INI("系统配置", "时钟层次", "", 配置文件路径), "|")(0)
        Select Case 是否有影无形
            Case 0
                有影无形.Checked = 0
                窗体.鼠标穿透(Me.Handle, 0)
            Case 1
                有影无形.Checked = 1
                窗体.鼠标穿透(Me.Handle, 1)
        End Select
        窗体层次 = Split(读INI("系统配置", "时钟层次", "", 配置文件路径), "|")(1)
        Select Case 窗体层次
            Case "自动置顶"
                If 读INI("系统配置", "是否可视", "", 配置文件路径) = 1 Then '放到if语句里面防止不小心多按一哪次置顶程序就打开的时候是不可视的。自动置顶整理好这个就可以放在下面的case处了。
                    窗体.自动置顶(Me.Handle, 1)
                End If
                自动置顶.Checked = 1 : 普通最前.Checked = 0 : 嵌入桌面.Checked = 0
            Case "普通最前"
                Me.TopMost = 1 : 窗体.自动置顶(Me.Handle, 0)
                自动置顶.Checked = 0 : 普通最前.Checked = 1 : 嵌入桌面.Checked = 0
            Case "嵌入桌面"
                Me.TopMost = 0 : 窗体.自动置顶(Me.Handle, 0)
                自动置顶.Checked = 0 : 普通最前.Checked = 0 : 嵌入桌面.Checked = 1
        End Select
        透明下拉框.Text = 读INI("系统配置", "透明度", "", 配置文件路径)
        ' The startup check is read from the machine-wide Run key under the name "动画时钟", the same
        ' name that 开机自启动_Click passes when it adds or removes the entry.
        Dim rk As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", False)
        Dim Startupname As Object
        Startupname = rk.GetValue("动画时钟")
        If IsNothing(Startupname) Then
            开机自启动.Checked = 0
        Else
            开机自启动.Checked = 1
        End If
        rk.Close() '记得要关闭
    End Sub

    Private Sub Form1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Releasing the capture and then sending WM_NCLBUTTONDOWN with HTCAPTION makes the system
        ' drag the window as if its title bar had been pressed.
        ReleaseCapture()
        SendMessageA(Me.Handle, &HA1, 2, 0&)
    End Sub

    Private Sub Flash窗口_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        If Now.Minute = 0 Then
            Dim 报时整点 As Date = Format(Now, "h:mm:ss")
            Dim 整点 As Integer
            If 报时整点.Hour = 0 Then
                整点 = 12
            Else
                整点 = 报时整点.Hour
            End If
        End If
    End Sub

    ''' <summary>Mono's X11 driver sends no WM_NCHITTEST: the place where the form is dropped is saved here.</summary>
    Private Sub Flash窗口_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        ' Only a visible form saves its position, so moves while it is hidden do not overwrite the
        ' stored place.
        If Visible Then 写INI("系统配置", "窗口位置", Location.X & "|" & Location.Y & "|", 配置文件路径)
    End Sub

    Private Sub Flash窗口_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        OldLocation = Location
    End Sub

    Private Sub Flash窗口_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' This keeps the window at least 100×100, so the edge zones used by the hit-test handler
        ' never fill the whole client area.
        If Me.Width < 100 Then Me.Width = 100
        If Me.Height < 100 Then Me.Height = 100
    End Sub

    ''' <summary>
    ''' Settings are applied in order: movie, size, then colours. Any exception is shown in a message
    ''' box, and the later steps stay unapplied.
    ''' </summary>
    Public Sub 动画窗口加载设置()
        ' The values come from strings that split on "|". A missing part or a non-numeric part
        ' throws here and ends up in the message box.
        Try
            Dim 动画文件, 动画颜色, 窗口大小 As String
            动画文件 = 读INI("系统配置", "动画文件", "", 配置文件路径)
            窗口大小 = 读INI("系统配置", "窗口大小", "", 配置文件路径)
            动画框.LoadMovie(0, 动画文件)
            动画框.Play()

            Me.Width = Split(窗口大小, "|")(0)
            Me.Height = Split(窗口大小, "|")(1)

            动画颜色 = 读INI("系统配置", "动画颜色", "", 配置文件路径)
            动画框.BackgroundColor = Split(动画颜色, "|")(0)
            Me.BackColor = 程序辅助类.颜色值转颜色(Split(动画颜色, "|")(1))
        Catch ex As Exception
            MsgBox("加载动画设置失败：" & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' The timer is shared, so only one handle is kept on top at a time, and a later call replaces
    ''' 置顶句柄.
    ''' </summary>
    Private Shared WithEvents 自动置顶时钟 As New Timer
    Dim Shared 置顶句柄 As Integer
    Private Shared Sub 自动置顶时钟_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles 自动置顶时钟.Tick
        ' Every tick re-asserts HWND_TOPMOST (-1). The flags value 19 is SWP_NOSIZE | SWP_NOMOVE |
        ' SWP_NOACTIVATE, so only the z-order changes.
        SetWindowPos(置顶句柄, -1, 0, 0, 0, 0, 19)
    End Sub
    Public Shared Sub 窗体自动置顶(ByVal 置顶窗口句柄 As Integer, ByVal 是否自动置顶 As Boolean)
        Try
            ' Enabling the timer re-pins the window every 500 ms. Disabling it stops the
            ' re-pinning but does not lower the window.
            If 是否自动置顶 Then
                置顶句柄 = 置顶窗口句柄 : 自动置顶时钟.Interval = 500 : 自动置顶时钟.Enabled = 1
            Else
                自动置顶时钟.Enabled = 0
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub 隐藏_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 隐藏.Click
        ' The item's own text doubles as the visibility state, and the new state is saved as 0 or
        ' 1 in 是否可视.
        If 隐藏.Text = "隐藏" Then
            隐藏.Text = "显示时钟" : Me.Hide() : 窗体.自动置顶(Me.Handle, 0) : 写INI("系统配置", "是否可视", 0, 配置文件路径)
        ElseIf 隐藏.Text = "显示时钟" Then
            隐藏.Text = "隐藏"
            Me.Show() : 写INI("系统配置", "是否可视", 1, 配置文件路径)
            If Split(读INI("系统配置", "时钟层次", "", 配置文件路径), "|")(1) = "自动置顶" Then
                窗体.自动置顶(Me.Handle, 1) '以前这个语句放在show上面的，出了好多bug。现在好了，放在下面就解决了。
            End If
        End If

    End Sub

    Private Sub 界面设置_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 界面设置.Click
        ' While the settings window is open, a beep replaces opening a second dialog.
        If 设置窗口是否打开 Then
            Beep()
        Else
            软件设置窗口.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' The mode is stored as the menu item's text, so these texts must match the strings compared
    ''' in Load. The pass-through flag is written back unchanged.
    ''' </summary>
    Private Sub 自动置顶_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 自动置顶.Click
        写INI("系统配置", "时钟层次", 是否有影无形 & "|" & 自动置顶.Text & "|", 配置文件路径)
        窗体层次 = 自动置顶.Text
        窗体.自动置顶(Me.Handle, 1)
        自动置顶.Checked = 1 : 普通最前.Checked = 0 : 嵌入桌面.Checked = 0
        ' Opacity is applied again after the layer change. When either topmost mode is checked, it
        ' is first set to 1 and then to the target value.
        Select Case 透明下拉框.Text
            Case "不透明"
                Me.Opacity = 1
            Case "半透明"
                If 普通最前.Checked Or 自动置顶.Checked Then
                    Me.Opacity = 1 : Me.Opacity = 0.5
                Else
                    Me.Opacity = 0.5
                End If
            Case "全透明"
                If 普通最前.Checked Or 自动置顶.Checked Then
                    Me.Opacity = 1 : Me.Opacity = 0.1
                Else
                    Me.Opacity = 0.1
                End If
        End Select
    End Sub


    Private Sub 普通最前_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 普通最前.Click
        写INI("系统配置", "时钟层次", 是否有影无形 & "|" & 普通最前.Text & "|", 配置文件路径)
        窗体层次 = 普通最前.Text
        ' Normal-front mode relies on TopMost and turns auto-top off. It also re-applies the saved
        ' pass-through flag.
        Me.TopMost = 1
        窗体.自动置顶(Me.Handle, 0)
        If 是否有影无形 = 0 Then
            窗体.鼠标穿透(Me.Handle, 0)
        Else
            窗体.鼠标穿透(Me.Handle, 1)
        End If
        自动置顶.Checked = 0 : 普通最前.Checked = 1 : 嵌入桌面.Checked = 0
        Select Case 透明下拉框.Text
            Case "不透明"
                Me.Opacity = 1
            Case "半透明"
                If 普通最前.Checked Or 自动置顶.Checked Then
                    Me.Opacity = 1 : Me.Opacity = 0.5
                Else
                    Me.Opacity = 0.5
                End If
            Case "全透明"
                If 普通最前.Checked Or 自动置顶.Checked Then
                    Me.Opacity = 1 : Me.Opacity = 0.1
                Else
                    Me.Opacity = 0.1
                End If
        End Select
    End Sub


    Private Sub 嵌入桌面_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 嵌入桌面.Click
        写INI("系统配置", "时钟层次", 是否有影无形 & "|" & 嵌入桌面.Text & "|", 配置文件路径)
        窗体层次 = 嵌入桌面.Text
        ' Embed mode clears TopMost and turns auto-top off. Pass-through and opacity are left as
        ' they are.
        Me.TopMost = 0
        窗体.自动置顶(Me.Handle, 0)
        自动置顶.Checked = 0 : 普通最前.Checked = 0 : 嵌入桌面.Checked = 1
    End Sub


    ''' <summary>
    ''' This toggles pass-through: a checked item gives flag 0, and an unchecked one gives flag 1.
    ''' Turning it on shows a balloon tip, because the tray icon is then the way back. The flag is
    ''' saved together with the current 窗体层次.
    ''' </summary>
    Private Sub 有影无形_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 有影无形.Click
        是否有影无形 = IIf(有影无形.Checked, 0, 1)
        If 是否有影无形 = 0 Then
            窗体.鼠标穿透(Me.Handle, 0)
            有影无形.Checked = 0
        Else
            窗体.鼠标穿透(Me.Handle, 1)
            有影无形.Checked = 1
            通知栏提示.ShowBalloonTip(2000, "友情提示", "你已设置窗体有影无形，" & vbCrLf & "如再要设置请点这里。", ToolTipIcon.Info)
        End If
        写INI("系统配置", "时钟层次", 是否有影无形 & "|" & 窗体层次 & "|", 配置文件路径)
    End Sub

    ''' <summary>
    ''' The chosen text is saved before it is applied, so Shown restores the same opacity next time.
    ''' Errors are ignored.
    ''' </summary>
    Private Sub 透明下拉框_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles 透明下拉框.SelectedIndexChanged
        Try
            写INI("系统配置", "透明度", 透明下拉框.Text, 配置文件路径)
            Select Case 透明下拉框.Text
                Case "不透明"
                    Me.Opacity = 1
                Case "半透明"
                    If 普通最前.Checked Or 自动置顶.Checked Then
                        Me.Opacity = 1 : Me.Opacity = 0.5
                    Else
                        Me.Opacity = 0.5
                    End If
                Case "全透明"
                    If 普通最前.Checked Or 自动置顶.Checked Then
                        Me.Opacity = 1 : Me.Opacity = 0.1
                    Else
                        Me.Opacity = 0.1
                    End If
            End Select
        Catch ex As Exception

        End Try

    End Sub

    Private Sub 通知栏提示_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles 通知栏提示.MouseClick
        If e.Button = MouseButtons.Right Then
            ' A right-click on the tray icon only beeps while the settings window is open.
            If 设置窗口是否打开 Then Beep()
        End If
    End Sub

    Private Sub 开机自启动_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 开机自启动.Click
        ' The check mark is flipped here and the Run entry is added or removed to match. "-DhSz"
        ' is passed as the startup argument.
        If 开机自启动.Checked = False Then
            开机自启动.Checked = True : 程序辅助类.设置特殊启动("动画时钟", Application.ExecutablePath, "-DhSz")
        Else
            开机自启动.Checked = False : 程序辅助类.删除特殊启动("动画时钟")
        End If
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Application.Exit()
    End Sub

    Private Sub 通知栏提示_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles 通知栏提示.MouseMove
        Dim 星期几 As String
        ' DayOfWeek runs from Sunday = 0, which indexes this array. For example, Wednesday is 3,
        ' giving "星期三".
        Dim 星期() As String = {"星期日", "星期一", "星期二", "星期三", "星期四", "星期五", "星期六"}
        星期几 = 星期(Date.Today.DayOfWeek)
        通知栏提示.Text = Format(Now, "yyyy年M月d日") & vbCrLf & 星期几
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        程序辅助类.清理内存()
        GC.Collect()

    End Sub

    Private Sub 显示石英钟_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 显示石英钟.Click
        ' GetDirectoryName of the startup path gives its parent folder, so the quartz clock is
        ' looked for one level above this program. This window closes after the launch.
        Dim AppPath As String = IO.Path.GetDirectoryName(Application.StartupPath)
        If IO.File.Exists(IO.Path.Combine(AppPath, "京鼎石英钟.exe")) Then
            Process.Start(IO.Path.Combine(AppPath, "京鼎石英钟.exe"))
            Me.Close()
        Else
            MsgBox("缺少石英钟程序文件！", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub 计算器ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 计算器ToolStripMenuItem.Click
        Dim AppPath As String = Application.StartupPath
        If IO.Directory.Exists(AppPath) Then
            Dim DirInfo As New IO.DirectoryInfo(AppPath)
            Dim FileInf As IO.FileInfo
            ' Every .exe under the startup folder, including subfolders, is checked by its
            ' FileDescription. The first match is started and Exit Sub skips the error message. If
            ' none matches, the message is shown.
            For Each FileInf In DirInfo.GetFiles("*.exe", IO.SearchOption.AllDirectories)  '.exe文件
                Dim TheVerSion As FileVersionInfo = FileVersionInfo.GetVersionInfo(FileInf.FullName)
                If TheVerSion.FileDescription = "最简单易用多功能多行表达式计算工具" Then
                    Process.Start(FileInf.FullName) : Exit Sub
                End If
            Next
            MsgBox("缺少计算器程序文件！", MsgBoxStyle.Critical)
        Else
            MsgBox("缺少计算器程序文件！", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub 手写板ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 手写板ToolStripMenuItem.Click
        Dim AppPath As String = Application.StartupPath
        If IO.Directory.Exists(AppPath) Then
            Dim DirInfo As New IO.DirectoryInfo(AppPath)
            Dim FileInf As IO.FileInfo
            ' Same search as the calculator item, matching a different FileDescription.
            For Each FileInf In DirInfo.GetFiles("*.exe", IO.SearchOption.AllDirectories)  '.exe文件
                Dim TheVerSion As FileVersionInfo = FileVersionInfo.GetVersionInfo(FileInf.FullName)
                If TheVerSion.FileDescription = "搜狗输入法扩展功能 手写输入" Then
                    Process.Start(FileInf.FullName) : Exit Sub
                End If
            Next
            MsgBox("缺少手写板程序文件！", MsgBoxStyle.Critical)
        Else
            MsgBox("缺少手写板程序文件！", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub 京鼎右键菜单添加器ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 京鼎右键菜单添加器ToolStripMenuItem.Click
        Dim AppPath As String = Application.StartupPath
        If IO.Directory.Exists(AppPath) Then
            Dim DirInfo As New IO.DirectoryInfo(AppPath)
            Dim FileInf As IO.FileInfo
            ' Same search again, matching the description "添加右键菜单".
            For Each FileInf In DirInfo.GetFiles("*.exe", IO.SearchOption.AllDirectories)  '.exe文件
                Dim TheVerSion As FileVersionInfo = FileVersionInfo.GetVersionInfo(FileInf.FullName)
                If TheVerSion.FileDescription = "添加右键菜单" Then
                    Process.Start(FileInf.FullName) : Exit Sub
                End If
            Next
            MsgBox("缺少添加右键荣单程序文件！", MsgBoxStyle.Critical)
        Else
            MsgBox("缺少添加右键荣单程序文件！", MsgBoxStyle.Critical)
        End If
    End Sub
End Class
End Namespace
