' Provides a window for setting the system clock. A worker thread fetches the time from a network
' time server and shows it beside the local clock. The user can then write that time, or a date
' and time picked from combo boxes, into the system clock. The button caption doubles as state:
' after a successful fetch it reads "校 正", and the next click applies the fetched text instead of
' fetching again. A failed fetch is signalled by a fixed year-1875 date, which both the worker and
' the timer test for.
Imports System.Net.Sockets
Imports System.Threading
Imports Microsoft.VisualBasic.ControlChars
Imports System.Text

Public Class 校时窗口
    ''' <summary>
    ''' Set by the label's hover handlers and read in 时区标签_Paint to decide whether to draw the
    ''' highlight.
    ''' </summary>
    Private 时区标签是否绘制 As Boolean
    Private 校时线程 As Thread
    Private 是否服务器时间 As Boolean
    ''' <summary>
    ''' Holds the 1-based day last chosen, so the day selection can be restored after the day list
    ''' is rebuilt for a new month.
    ''' </summary>
    Private 上次号数 As Integer
    ''' <summary>
    ''' Index of the local zone in 时区框, captured at load so that clicking the zone label can jump
    ''' back to it.
    ''' </summary>
    Private 本机时区索引 As Integer
    '用于移动无边窗体
    Private Sub 校时窗口_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, 框架.MouseDown
        ' Releasing the mouse capture and then sending the non-client left-button-down message
        ' with the caption hit code lets Windows drag the form as if by a title bar.
        ReleaseCapture()
        SendMessageA(Me.Handle, &HA1, 2, 0&)
    End Sub

    Private Sub 校时窗口_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, 框架.MouseMove
        Dim x, y As Integer
        x = Me.Location.X
        y = Me.Location.Y
        ' The form is clamped to 屏幕宽度 × 屏幕高度. Right and bottom are checked before left and top, so
        ' a form larger than the screen ends up pinned at 0.
        If x > 屏幕宽度 - Me.Width Then
            x = 屏幕宽度 - Me.Width
        End If
        If y > 屏幕高度 - Me.Height Then
            y = 屏幕高度 - Me.Height
        End If
        If x < 0 Then
            x = 0
        End If
        If y < 0 Then
            y = 0
        End If
        Me.Location = New Point(x, y)
    End Sub
    ''' <summary>
    ''' Clears the open flag and gives the main window and tray icon back the context menu that Load
    ''' removed.
    ''' </summary>
    Private Sub 校时窗口_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        校时窗口是否打开 = False
        主窗口.ContextMenuStrip = 主窗口.菜单
        主窗口.通知栏提示.ContextMenuStrip = 主窗口.菜单
        GC.Collect()
        Me.Dispose()
    End Sub
    Private Sub 校时窗口_Load(sender As Object, e As EventArgs) Handles Me.Load
        校时窗口是否打开 = True
        Dim 背景位置 As String = Clock.程序.读INI("系统配置", "窗口背景图片", "", 配置文件路径)
        If Clock.图形图像.文件是否为图片(背景位置) Then
            Dim data() As Byte
            ' Reading the bytes first and building the Bitmap from a MemoryStream leaves the image
            ' file itself unlocked.
            data = System.IO.File.ReadAllBytes(背景位置)
            Dim bmp As New Bitmap(New System.IO.MemoryStream(data))
            Me.BackgroundImage = bmp
        End If
        '设置文字颜色
        时区标签.ForeColor = 窗口文字颜色
        Label2.ForeColor = 窗口文字颜色
        Label3.ForeColor = 窗口文字颜色
        Label4.ForeColor = 窗口文字颜色
        Label5.ForeColor = 窗口文字颜色
        Label6.ForeColor = 窗口文字颜色
        '本窗口打开时禁用主窗口右键菜单
        主窗口.ContextMenuStrip = Nothing
        主窗口.通知栏提示.ContextMenuStrip = Nothing
        '获取所以时区列表
        Dim allTimeZones = TimeZoneInfo.GetSystemTimeZones.Select(AddressOf 时区显示名).ToList
        '向下拉框添加时区
        时区框.DataSource = allTimeZones
        '将时区定位到系统时间
        时区框.Text = 时区显示名(TimeZoneInfo.Local)
        本机时区索引 = 时区框.SelectedIndex
        '设置默认服务器
        服务器框.SelectedIndex = 0
        '设置本机时间
        文本框2.Text = Format(Now, "yyyy-M-d H:mm:ss")
        '当前时间的年月日
        '添加1980-2099年到年份下拉框
        Dim 年 As Integer
        ' The year list starts at 1980, so the current year's index is Year − 1980. That mapping
        ' only holds for years 1980–2099.
        For 年 = 1980 To 2099
            年份框.Items.Add(年)
        Next
        '添加1月到12月的到月份下拉框
        Dim 月 As Integer
        For 月 = 1 To 12
            月份框.Items.Add(月)
        Next
        年份框.SelectedIndex = Now.Year - 1980
        月份框.SelectedIndex = Now.Month - 1
        Dim 输入日期定义 As DateTime
        输入日期定义 = New DateTime(年份框.SelectedItem.ToString, 月份框.SelectedItem.ToString, 1)
        Dim 这个月有多少天 As Integer
        ' The month length is the gap to the first of the next month. For February 2024, 1 March
        ' minus 1 February gives 29 days.
        Dim 下个月的第一天日期 As DateTime = 输入日期定义.AddMonths(1)
        '下个月 - 这个月 = 这个月的天数
        这个月有多少天 = (下个月的第一天日期 - 输入日期定义).TotalDays
        Dim 号数 As Integer
        号数框.Items.Clear()
        For 号数 = 1 To 这个月有多少天
            号数框.Items.Add(号数)
        Next
        号数框.SelectedIndex = Now.Day - 1
        上次号数 = 号数框.SelectedIndex + 1
        '当前时间的时分秒
        Dim 时数, 分数, 秒数 As Integer
        For 时数 = 1 To 23
            时数框.Items.Add(时数)
        Next
        For 分数 = 1 To 59
            分数框.Items.Add(分数)
        Next
        For 秒数 = 1 To 59
            秒数框.Items.Add(秒数)
        Next
        时数框.SelectedIndex = DateAndTime.Now.Hour
        分数框.SelectedIndex = DateAndTime.Now.Minute
        秒数框.SelectedIndex = DateAndTime.Now.Second
        '设置鼠标形状
        Me.Cursor = 时钟cur
        时区框.Cursor = 时钟cur
        服务器框.Cursor = 时钟cur
        年份框.Cursor = 时钟cur
        月份框.Cursor = 时钟cur
        号数框.Cursor = 时钟cur
        时数框.Cursor = 时钟cur
        分数框.Cursor = 时钟cur
        秒数框.Cursor = 时钟cur
        Label4.Cursor = 时钟cur
    End Sub
    '点击按钮
    Private Sub 校时按钮_Click(sender As Object, e As EventArgs) Handles 校时按钮.Click
        If 校时按钮.Text = "校 正" Then
            校时按钮.Text = "获取服务器时间"
            ' Assigning Today and TimeOfDay writes the fetched text into the system date and time.
            ' The caption is reset first, so the next click fetches again.
            Today = 文本框1.Text
            TimeOfDay = 文本框1.Text
            Clock.系统.语音朗读("，。本机时间已被校正。")
            MsgBox("本机时间已被校正。", MsgBoxStyle.Information, "校时结果")
        Else
            ' Only one fetch thread runs at a time; clicks made while it is alive are ignored.
            If 校时线程 Is Nothing OrElse Not 校时线程.IsAlive Then
                校时线程 = New Thread(New ThreadStart(AddressOf 获取网络时间))
                校时线程.Start()
            End If
        End If
    End Sub
    '获取网络时间(多线程)
    Private Sub 获取网络时间()
        ' DataStandardTime returns 1875-3-21 when anything fails, and year 1875 is the failure
        ' marker tested here.
        Dim 网络时间 As DateTime = Format(DataStandardTime, "yyyy-M-d H:mm:ss")
        If 网络时间.Year = 1875 Then
            校时按钮.Text = "获取服务器时间"
            Clock.系统.语音朗读("获取服务器时间失败！可换服务器从试。")
            文本框1.Text = "获取服务器时间失败！可换服务器重试。"
        Else
            文本框1.Text = Format(网络时间, "yyyy-M-d H:mm:ss")
            校时按钮.Text = "校 正"
            Beep()
        End If
        If 校时线程.IsAlive Then
            校时线程.Abort()
        End If
    End Sub
    '通过时间服务器取得标准时间
    Private Function DataStandardTime() As DateTime
        校时按钮.Text = "正在连接服务器 ..."
        ' Port 13 is the daytime service, which sends one text line. A single Read of up to 1024
        ' bytes takes the reply.
        Const Port As Integer = 13
        Dim ByteData(1023) As Byte
        Dim AF As String = ""
        Dim OffNum As Integer = 0
        Dim TcpC As New System.Net.Sockets.TcpClient
        DataStandardTime = Format(#3/21/1875#, "yyyy-M-d H:mm:ss")
        ' Column 0 of this table holds host names and column 1 numeric addresses. Only column 0 is
        ' used, indexed by the 服务器框 selection.
        Dim ipAddress(4, 1) As String
        Dim index As Integer = 服务器框.SelectedIndex
        ipAddress(0, 0) = "time.nist.gov" : ipAddress(0, 1) = "192.43.244.18"
        ipAddress(1, 0) = "time-a.nist.gov" : ipAddress(1, 1) = "129.6.15.28"
        ipAddress(2, 0) = "time-b.nist.gov" : ipAddress(2, 1) = "129.6.15.29"
        ipAddress(3, 0) = "time-a.timefreq.bldrdoc.gov" : ipAddress(3, 1) = "132.163.4.101"
        ipAddress(4, 0) = "time-b.timefreq.bldrdoc.gov" : ipAddress(4, 1) = "132.163.4.102"
        Dim IPAD As String = ipAddress(index, 0)
        ' 校时服务器 in 配置.ini, when set, replaces the chosen host (a run points it at 127.0.0.1).
        IPAD = Clock.程序.读INI("系统配置", "校时服务器", IPAD, 配置文件路径)
        Try
            TcpC.Connect(IPAD, Port)
            Dim NetStr As NetworkStream
            NetStr = TcpC.GetStream
            OffNum = NetStr.Read(ByteData, 0, ByteData.Length)
            TcpC.Close()
            '读取数据
            Dim strNISTTime() As String
            AF = System.Text.Encoding.ASCII.GetString(ByteData, 0, OffNum)
            strNISTTime = AF.Split(Char.Parse(" "))
            ' The reply is split on single spaces, and fields 1 and 2 are parsed as date and time.
            ' The result is then shifted by the selected zone's offset in minutes. A reply with a
            ' different layout throws and leaves the sentinel date.
            DataStandardTime = DateTime.Parse(strNISTTime(1) & " " & strNISTTime(2))
            '加上时区偏移
            DataStandardTime = DataStandardTime.AddMinutes(时区偏移量(时区框.Text))
        Catch ex As Exception
            ' Any connect, read or parse failure lands here and returns the 1875 sentinel.
            TcpC.Close()
            '可以换一个服务器重试
        End Try
    End Function
    ' Windows names a zone "(UTC+08:00) …", the text 时区偏移量 reads; Mono gives only its abbreviation,
    ' so there the name is built the Windows way from the base offset and the zone's id.
    Private Function 时区显示名(时区 As TimeZoneInfo) As String
        ' ToString("hh\:mm") drops the sign, so it is added by hand. An offset of −03:30 gives
        ' "(UTC-03:30) " followed by the zone Id, and a zero offset gives "(UTC) ".
        If 时区.DisplayName.StartsWith("(UTC") Then Return 时区.DisplayName
        Dim 偏移 As TimeSpan = 时区.BaseUtcOffset
        Return If(偏移 = TimeSpan.Zero, "(UTC) ", "(UTC" & If(偏移 < TimeSpan.Zero, "-", "+") & 偏移.ToString("hh\:mm") & ") ") & 时区.Id
    End Function
    '返回一个时区偏移的分钟数
    Private Function 时区偏移量(时区名称 As String) As Integer
        Dim f As Integer = 0
        Try
            ' Reads fixed positions of "(UTC±hh:mm)". A ")" at character 5 means UTC and gives 0.
            ' "(UTC+08:00)" gives 8×60+0 = 480, and "(UTC-03:30)" gives −210. Text that cannot be
            ' parsed is swallowed, and whatever f holds is returned.
            If Mid(时区名称, 5, 1) = ")" Then
                '标志正负
                f = 0
                Exit Function
            Else
                Dim z As Boolean
                If Mid(时区名称, 5, 1) = "+" Then
                    z = 1
                Else
                    z = 0
                End If
                Dim hours, minutes As Integer
                hours = Mid(时区名称, 6, 2)
                minutes = Mid(时区名称, 9, 2)
                f = hours * 60 + minutes
                If z = 0 Then
                    f = f * -1
                End If
            End If
        Catch ex As Exception
        End Try
        Return f
    End Function
    '设置文本框2的值(本机时间)，并将源文本框1中的服务器时间加秒
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        文本框2.Text = Format(Now, "yyyy-M-d H:mm:ss")
        ' Advances the shown server time by one second each tick so it runs alongside the local
        ' clock. The tick is skipped when the text is a prompt ("请先…", "获取…") or the failure date
        ' starting "18".
        Dim 比较 As String = Strings.Left(文本框1.Text, 2)
        If 比较 <> "请先" And 比较 <> "获取" And 比较 <> "18" Then
            文本框1.Text = Format(CDate(文本框1.Text).AddSeconds(1), "yyyy-M-d H:mm:ss")
        End If
    End Sub
    '下拉框聚焦,失焦
    Private Sub 下拉框_GotFocus(sender As Object, e As EventArgs) Handles 服务器框.GotFocus, 时区框.GotFocus, 月份框.GotFocus, 号数框.GotFocus, 年份框.GotFocus
        是否手动打开 = True
    End Sub
    ''' <summary>
    ''' 是否手动打开 is true only while one of these combo boxes has focus. The day list is rebuilt only
    ''' in that case.
    ''' </summary>
    Private Sub 下拉框_LostFocus(sender As Object, e As EventArgs) Handles 服务器框.LostFocus, 时区框.LostFocus, 月份框.LostFocus, 号数框.LostFocus, 年份框.LostFocus
        是否手动打开 = False
    End Sub
    '检测下拉框值的改变
    Private Sub 下拉框_SelectedIndexChanged(sender As Object, e As EventArgs) Handles 服务器框.SelectedIndexChanged, 时区框.SelectedIndexChanged, 月份框.SelectedIndexChanged, 号数框.SelectedIndexChanged, 年份框.SelectedIndexChanged
        ' Controls are told apart by TabIndex. Two values discard the fetched time, two rebuild
        ' the day list, and one records the chosen day.
        Dim index As Object = sender.tabindex
        If index = 14 OrElse index = 15 Then
            校时按钮.Text = "获取服务器时间"
            文本框1.Text = "请先点击按钮来获得服务器时间"
        ElseIf index = 71 OrElse index = 78 Then
            If 是否手动打开 Then
                Dim 本月有多少天 As Integer
                Dim 输入日期定义 As DateTime
                Dim 下个月的第一天日期 As DateTime
                Dim 号数 As Integer
                输入日期定义 = New DateTime(年份框.SelectedItem.ToString, 月份框.SelectedItem.ToString, 1)
                下个月的第一天日期 = 输入日期定义.AddMonths(1)
                本月有多少天 = (下个月的第一天日期 - 输入日期定义).TotalDays
                号数框.Items.Clear()
                For 号数 = 1 To 本月有多少天
                    号数框.Items.Add(号数)
                Next
                ' Keeps the previous day when the new month has it, and clamps otherwise. For
                ' example, day 31 moving to a 30-day month selects 30 and remembers 30.
                If 上次号数 > 号数框.Items.Count Then
                    号数框.SelectedIndex = 本月有多少天 - 1
                    上次号数 = 本月有多少天
                Else
                    号数框.SelectedIndex = 上次号数 - 1
                End If
            End If
        ElseIf index = 72 Then
            上次号数 = 号数框.SelectedIndex + 1
        End If
    End Sub
    '当时区标签被点击后将自动改变时区框为本机时区
    Private Sub 时区标签_Click(sender As Object, e As EventArgs) Handles 时区标签.Click
        时区框.SelectedIndex = 本机时区索引
    End Sub
    '实现鼠标提示的下拉条模式设置
    Private Sub 鼠标提示_MouseEnter(sender As Object, e As EventArgs) Handles 时区标签.MouseEnter, 手工校时按钮.MouseEnter
        Dim index As Object = sender.tabindex
        ' Whether the tooltip uses balloon style depends on the TabIndex of the control being
        ' entered.
        If index = 2 Then
            工具提示控件.IsBalloon = True
        ElseIf index = 76 Then
            工具提示控件.IsBalloon = False
        End If
    End Sub
    '手工校时
    Private Sub 手工校时按钮_Click(sender As Object, e As EventArgs) Handles 手工校时按钮.Click
        ' The combo texts are joined into "year-month-day hour:minute:second" and converted to
        ' Date under the current culture. An invalid combination throws here.
        Dim 日期定义 As Date = 年份框.Text & "-" & 月份框.Text & "-" & 号数框.Text & " " & 时数框.Text & ":" & 分数框.Text & ":" & 秒数框.Text
        Today = 日期定义
        TimeOfDay = 日期定义
        Clock.系统.语音朗读(" 本机时间已被校正尾指定时间。")
        MsgBox("本机时间已被校正为指定时间。", MsgBoxStyle.Information, "校时结果")
    End Sub
    '实现鼠标提示
    Private Sub 校时按钮_MouseEnter(sender As Object, e As EventArgs) Handles 校时按钮.MouseEnter
        ' A tooltip is shown only when a click would apply the fetched time.
        If 校时按钮.Text = "校 正" Then
            工具提示控件.IsBalloon = False
            工具提示控件.SetToolTip(校时按钮, "校正本机为服务器时间")
        Else
            工具提示控件.SetToolTip(校时按钮, "")
        End If
    End Sub
    '当鼠标指向时区标签时标上下滑线
    Private Sub 时区标签_MouseEnter(sender As Object, e As EventArgs) Handles 时区标签.MouseEnter
        时区标签.Font = New Font("微软雅黑", 9.0!, FontStyle.Underline)
        时区标签是否绘制 = True
        时区标签.Refresh()
    End Sub
    '当鼠标离开时区标签时取消上下滑线
    Private Sub 时区标签_MouseLeave(sender As Object, e As EventArgs) Handles 时区标签.MouseLeave
        时区标签.Font = New Font("微软雅黑", 9.0!, FontStyle.Regular)
        时区标签是否绘制 = False
        时区标签.Refresh()
    End Sub
    '实现时区标签的聚焦效果
    Private Sub 时区标签_Paint(sender As Object, e As PaintEventArgs) Handles 时区标签.Paint
        Dim g As Graphics
        g = e.Graphics
        If 时区标签是否绘制 Then
            ' Draws a translucent grey rectangle (alpha 64) of 90×16 over the label while it is
            ' hovered; the hover handlers trigger the repaint through Refresh.
            Using 图刷 As New SolidBrush(Color.FromArgb(64, 128, 128, 128))
                g.FillRectangle(图刷, 0, 0, 90, 16)
            End Using
        End If
    End Sub
End Class
