' Drives a calendar window that shows the current date, the true and mean solar time, and the sun
' and moon rise and set times for a chosen province and city. Load removes the main window's
' context menus, fills the province list and computes today's day number into curJD and curTZ. It
' then restores the saved province and city indices, which fires the two selection handlers in
' turn. The city handler decodes coordinates into JWdata and calls showMessD(-2), which formats
' RTS1's result into 日月升降标签. Closed saves the selection as "province|city|" and puts the context
' menus back.
Imports SharpSxwnl
Imports System.Math
Imports Clock
Partial Public Class 万年历窗口
    Inherits SkinForm.CCWin.MainForm

    ''' <summary>
    ''' Lets the borderless window be dragged by its labels. After releasing mouse capture, it sends
    ''' WM_NCLBUTTONDOWN (&amp;HA1) with HTCAPTION (2), so Windows treats the press as a title-bar
    ''' drag.
    ''' </summary>
    Private Sub 万年历窗口_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseDown, 中元标签.MouseDown, 农历标签.MouseDown, 回历标签.MouseDown, 儒略日标签.MouseDown, 十二建标签.MouseDown, 日月升降标签.MouseDown, 真平太阳时标签.MouseDown, 日月信息标签.MouseDown, 属相标签.MouseDown
        天气城市设置窗口.Close()
        ReleaseCapture()
        SendMessageA(Me.Handle.ToInt32, &HA1, 2, 0)
        今天按钮.Focus()
    End Sub

    ''' <summary>
    ''' Clamps the window so its top-left corner stays within the screen size minus 3, never above
    ''' 0, and no further left than -810. For example, X=2000 on a screen 1920 wide becomes 1917.
    ''' The Move this assignment raises finds the values already in range.
    ''' </summary>
    Private Sub 万年历窗口_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        Dim Screen_width As Integer = 屏幕宽度 - 3
        Dim Screen_height As Integer = 屏幕高度 - 3
        Dim Auto_width As Integer = Me.Location.X
        Dim Auto_height As Integer = Me.Location.Y
        If Auto_width > Screen_width Then Auto_width = Screen_width
        If Auto_height > Screen_height Then Auto_height = Screen_height
        If Auto_width < -810 Then Auto_width = -810
        If Auto_height < 0 Then Auto_height = 0
        Me.Location = New Point(Auto_width, Auto_height)
    End Sub

    ''' <summary>
    ''' Resets the open flag that 月框_MyTextChanged checks. It restores the context menus that Load
    ''' cleared, and writes the indices in the "p|c|" form that Load splits.
    ''' </summary>
    Private Sub 万年历窗口_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        日历窗口是否打开 = False
        主窗口.ContextMenuStrip = 主窗口.菜单
        主窗口.通知栏提示.ContextMenuStrip = 主窗口.菜单
        天气城市设置窗口.Close()
        写INI("系统配置", "日出位置", 省份框.SelectedIndex & "|" & 市县框.SelectedIndex & "|", 配置文件路径)
        GC.Collect()
        Me.Dispose()
    End Sub

    Private Sub 万年历窗口_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        日历窗口是否打开 = True
        '加载IFE文件的图片
        Dim IFE皮肤图片 As String = 读INI("系统配置", "窗口背景图片", "", 配置文件路径)
        ' The bitmap is built from an in-memory copy of the file's bytes, not from the file path
        ' itself.
        If 文件是否为图片(IFE皮肤图片) Then
            Dim IFE图片字节数组() As Byte = System.IO.File.ReadAllBytes(IFE皮肤图片)
            Dim mem As New System.IO.MemoryStream(IFE图片字节数组)
            Dim img As New Bitmap(mem)
            Me.BackgroundImage = img
        End If
        '实时温度控件颜色
        温度颜色 = New SolidBrush(窗口文字颜色)
        '背景皮肤跟随改变的颜色
        闰年标签.ForeColor = 窗口文字颜色
        Label1.ForeColor = 窗口文字颜色
        Label8.ForeColor = 窗口文字颜色
        Label9.ForeColor = 窗口文字颜色
        号数标签.ForeColor = 窗口文字颜色
        星期标签.ForeColor = 窗口文字颜色
        年号标签.ForeColor = 窗口文字颜色
        Label6.ForeColor = 窗口文字颜色
        实时温度标签.ForeColor = 窗口文字颜色
        城市标签.ForeColor = 窗口文字颜色
        风力标签.ForeColor = 窗口文字颜色
        今天天气标签.ForeColor = 窗口文字颜色
        明天天气标签.ForeColor = 窗口文字颜色
        后天天气标签.ForeColor = 窗口文字颜色
        农历标签.ForeColor = 窗口文字颜色
        回历标签.ForeColor = 窗口文字颜色
        属相年标签.ForeColor = 窗口文字颜色
        中元标签.ForeColor = 窗口文字颜色
        儒略日标签.ForeColor = 窗口文字颜色
        十二建标签.ForeColor = 窗口文字颜色
        属相标签.ForeColor = 窗口文字颜色
        日月升降标签.ForeColor = 窗口文字颜色
        真平太阳时标签.ForeColor = 窗口文字颜色
        日月信息标签.ForeColor = 窗口文字颜色

        主窗口.ContextMenuStrip = Nothing
        主窗口.通知栏提示.ContextMenuStrip = Nothing
        ' Adds 32 provinces, so 省份 must hold at least 32 entries; the last one gets the open-ended
        ' city range in 省份框_SelectedIndexChanged.
        For i As Integer = 0 To 31
            省份框.Items.Add(省份(i))
        Next
        年份框.SelectedIndex = Now.Year - 1900
        月份框.SelectedIndex = Now.Month - 1
        年.Text = Now.Year
        月.Text = Now.Month
        号数标签.Text = Now.Day & " 日"
        号数 = Now.Day
        ' 计算当前时刻（非中午）对应的JD值.
        Dim curDT As DateTime = DateTime.Now
        ' Holds the sign-reversed UTC offset in hours; UTC+8 gives -8.
        curTZ = -TimeZone.CurrentTimeZone.GetUtcOffset(curDT).TotalHours
        ' Dividing milliseconds by 86,400,000 gives days since 1970-01-01. Subtracting 10957 days
        ' (1970 to 2000) and a half day measures from J2000 noon, then the result is shifted by
        ' curTZ/24.
        curJD = LunarHelper.NowUTCmsSince19700101(curDT) / (24 * 3600 * 1000) - 10957 - 1 / 2 - (curTZ / 24)
        ' Adding 2451545 turns the J2000-relative value into a full Julian day.
        JD.setFromJD(curJD + 2451545)
        curJD = LunarHelper.int2(curJD + 0.5)
        ' This must run after curJD and curTZ are set, because selecting the city calls
        ' showMessD(-2), which uses them.
        Dim str位置 As String = 读INI("系统配置", "日出位置", "", 配置文件路径)
        Dim 日出市 As Integer = Split(str位置, "|")(0)
        Dim 日出县 As Integer = Split(str位置, "|")(1)
        省份框.SelectedIndex = 日出市
        市县框.SelectedIndex = 日出县
        '加载天气信息
        加载天气信息()
        '加载地点
        Dim 天气地址信息 As String = 读INI("系统配置", "天气地址信息", "", 配置文件路径)
        ' Same J2000-noon day count (10957.5), built from 太阳时日期 plus the current clock time;
        ' deltatT2 then adds the time-scale correction before smc.calc uses the decoded longitude
        ' and latitude.
        Dim 太阳时儒略日 As Double = LunarHelper.NowUTCmsSince19700101(CType(太阳时日期 & " " & Now.Hour & ":" & Now.Minute & ":" & Now.Second, Date)) / (24 * 3600 * 1000) - 10957.5
        太阳时儒略日 += JD.deltatT2(太阳时儒略日)
        smc.calc(太阳时儒略日, JWdata.J, JWdata.W, 0)
        ' Keeps the text up to and including the first "%".
        Dim index As Integer = smc.toText(1).IndexOf("%")
        Dim 显示四行 As String = Mid(smc.toText(1), 1, index + 1)
        Dim 真太阳时的位置 As Integer = 显示四行.IndexOf("真")
        Dim 时的位置 As Integer = 显示四行.IndexOf("时")
        Dim 月的位置 As Integer = 显示四行.IndexOf("月")
        ' Lines one and two are fixed 13-character slices. Because IndexOf is 0-based and Mid is
        ' 1-based, line three ends just before "月" and line four starts at it. For example, with
        ' "月" at index 40, line three is characters 27 to 40.
        Dim 第一行 As String = Mid(显示四行, 1, 13)
        Dim 第二行 As String = Mid(显示四行, 14, 13)
        Dim 第三行 As String = Mid(显示四行, 27, 月的位置 - 27 + 1)
        Dim 第四行 As String = Mid(显示四行, 月的位置 + 1, 显示四行.Length - 月的位置)
        真平太阳时标签.Text = 第一行 & "    " & 第二行 & 第三行 & "  " & 第四行
        切换标签.Refresh()
        今天天气标签.Refresh()
        明天天气标签.Refresh()
        后天天气标签.Refresh()
        '判断显示数据
        Dim 是否显示数据 As String = 读INI("系统配置", "显示数据", "", 配置文件路径)
        ' A first field of 1 selects the wide 817-pixel layout; otherwise the width is 588. In
        ' both layouts the close button sits 35 pixels from the right edge.
        If Split(是否显示数据, "|")(0) = 1 Then
            设置按钮.Location = New Point(747, -1)
            关闭按钮.Location = New Point(782, -1)
            Me.Size = New Size(817, 543)
        Else
            设置按钮.Location = New Point(518, -1)
            关闭按钮.Location = New Point(553, -1)
            Me.Size = New Size(588, 543)
        End If
        Me.Cursor = 时钟cur
        闰年标签.Cursor = Me.Cursor
        Label1.Cursor = Me.Cursor
        Label6.Cursor = Me.Cursor
        Label8.Cursor = Me.Cursor
        Label9.Cursor = Me.Cursor
        Label2.Cursor = Me.Cursor
        号数标签.Cursor = Me.Cursor
        星期标签.Cursor = Me.Cursor
        Panel2.Cursor = Me.Cursor
        时辰框2.Cursor = Me.Cursor
        年份框2.Cursor = Me.Cursor
        月份框2.Cursor = Me.Cursor
        实时温度标签.Cursor = Me.Cursor
        城市标签.Cursor = Me.Cursor
        风力标签.Cursor = Me.Cursor
        农历标签.Cursor = Me.Cursor
        中元标签.Cursor = Me.Cursor
        回历标签.Cursor = Me.Cursor
        属相年标签.Cursor = Me.Cursor
        儒略日标签.Cursor = Me.Cursor
        十二建标签.Cursor = Me.Cursor
        属相标签.Cursor = Me.Cursor
        省份框.Cursor = Me.Cursor
        市县框.Cursor = Me.Cursor
        日月升降标签.Cursor = Me.Cursor
        真平太阳时标签.Cursor = Me.Cursor
        日月信息标签.Cursor = Me.Cursor
    End Sub

    ''' <summary>
    ''' 起始 holds each province's start index into the parallel 市县 and 编号 arrays, and a province's
    ''' range ends just before the next one's start. The last province runs to index 2670. Both
    ''' boxes are filled in step so their indices match, and selecting index 0 fires the city
    ''' handler.
    ''' </summary>
    Private Sub 省份框_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 省份框.SelectedIndexChanged
        市县框.Items.Clear()
        编号框.Items.Clear()
        If 省份框.SelectedIndex = 省份框.Items.Count - 1 Then
            For T As Integer = 起始(省份框.SelectedIndex) To 2671 - 1
                市县框.Items.Add(市县(T))
                编号框.Items.Add(编号(T))
            Next
        Else
            For T As Integer = 起始(省份框.SelectedIndex) To 起始(省份框.SelectedIndex + 1) - 1
                市县框.Items.Add(市县(T))
                编号框.Items.Add(编号(T))
            Next
        End If
        市县框.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Keeps 编号框 on the same index so its text is the code JWdecode turns into JWdata.J and
    ''' JWdata.W. Those values are then shown, and today's rise and set times are redrawn.
    ''' </summary>
    Private Sub 市县框_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 市县框.SelectedIndexChanged
        编号框.SelectedIndex = 市县框.SelectedIndex
        JWdata.JWdecode(编号框.Text)
        Dim jingdu As String = LunarHelper.rad2str2(JWdata.J)
        经度坐标标签.Text = "经度 " & jingdu
        纬度坐标标签.Text = "纬度 " & LunarHelper.rad2str2(JWdata.W)
        时辰提示控件.SetToolTip(市县框, "经度 " & jingdu & "(向西为正,负数为东经)" & vbNewLine & "纬度 " & LunarHelper.rad2str2(JWdata.W))
        showMessD(-2)
        今天按钮.Focus()
    End Sub

    ''' <summary>
    ''' Computes one day of rise, set and transit data at julianDay (J2000-based) and takes the
    ''' first row of SZJ.rts. Empty moon fields are replaced by dashes padded to keep the columns
    ''' aligned. It also moves the shared JD object to that day.
    ''' </summary>
    Private Function RTS1(ByVal julianDay As Double, ByVal vJ As Double, ByVal vW As Double, ByVal tz As Double) As String
        Call SZJ.calcRTS(julianDay, 1, vJ, vW, tz)
        Dim rs1 As LunarInfoListT(Of Double) = CType(SZJ.rts, List(Of LunarInfoListT(Of Double)))(0)
        JD.setFromJD(julianDay + 2451545)
        If rs1.Ms = "" Then rs1.Ms = "--------  " ' 无月出(Moon rise)
        If rs1.Mj = "" Then rs1.Mj = "--------  " ' 无月落(Moon set)
        If rs1.Mz = "" Then rs1.Mz = "--------  " ' 无月中(Moon midheaven)

        Dim m_日月升降信息 As String = "日出 " & rs1.s & "         日落 " & rs1.j & vbNewLine & _
                                    "月出 " & rs1.Ms & "         月落 " & rs1.Mj & vbNewLine & _
                                    "中天 " & rs1.z & "         月中 " & rs1.Mz & vbNewLine & _
                                    "晨起天亮 " & rs1.c & "   晚上天黑 " & rs1.h鼎 & vbNewLine & _
                                    "日照时间 " & rs1.sj & "   白天时间 " & rs1.ch

        Return m_日月升降信息
    End Function

    Private Sub showMessD(ByVal n As Integer)
        日月升降标签.Text = ""
        ' With no days in lun, or n beyond them, the label stays empty.
        If lun.dn = 0 Then Return
        If n >= lun.dn Then Return
        Dim curJW As Double = JWdata.J, curJWd As Double = JWdata.W
        If n = -1 Then
            日月升降标签.Text = "" : 日月升降标签.Tag = 日月升降标签.Text
        End If
        ' A value of -2 shows today via curJD, and -1 only clears the label and its Tag. A value
        ' of 0 or more uses that day's d0 and stores the day's A field in 特别农历.
        If n = -2 Then
            日月升降标签.Text = RTS1(curJD, curJW, curJWd, curTZ)
        End If
        If n < 0 Then Return
        Dim dayOB As OB = (CType(lun.lun, List(Of OB)))(n)
        Dim p1 As String = RTS1(dayOB.d0, curJW, curJWd, curTZ)
        日月升降标签.Text = p1
        特别农历 = dayOB.A
    End Sub

    Private Sub 月框_MyTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles 月.MyTextChanged

        Try
            ' Wraps the month, so "0" becomes 12 and "13" becomes 1. Any exception, such as from
            ' non-numeric text, is swallowed by the empty Catch.
            If Strings.Left(月.Text, 1) = "-" Or 月.Text = "" Or CInt(月.Text) < 1 Then
                月.Text = 12
                月.NumUD.Value = 12
                今天按钮.Focus()
            ElseIf CInt(月.Text) > 12 Then
                月.Text = 1
                月.NumUD.Value = 1
                今天按钮.Focus()
            End If
            月.NumUD.Value = CInt(月.Text)
            月份 = CInt(月.Text)
            第一天的星期 = 获取某月第一天星期(年份, 月份)
            当月天数 = 获取当月天数(年份, 月份)
            If 当月天数 = 0 Then Exit Sub
            ' Keeps the selected day valid; day 31 becomes 30 when switching to April.
            If 号数 > 当月天数 Then 号数 = 当月天数
            ' The redraw is skipped during year or month rollovers and before Load sets the open
            ' flag.
            If 是否跨越年月 = False And 日历窗口是否打开 Then
                窗体日期改变事件()
            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
