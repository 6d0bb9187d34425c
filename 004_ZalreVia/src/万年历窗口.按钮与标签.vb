' Event handlers and helpers for a calendar form: navigation buttons, drop-downs, keyboard
' shortcuts, three weather labels and a timer-driven solar time readout. Navigation edits the year
' text 年, the month text 月 and the day number 号数, sets 是否跨越年月 when the year or month changes, and
' then calls 窗体日期改变事件 to redraw. 上一年 and 下一年 only edit the year text. The weather code reads
' '|'-separated strings from the INI file at 配置文件路径 and draws them only while 获取天气信息是否成功 is True.
' Several handlers choose their action from the sender's TabIndex, so those designer values must
' not change.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports SkinForm.CCWin
Imports System.Runtime.InteropServices
Imports Clock
Imports Clock.程序
Imports SharpSxwnl

Partial Public Class 万年历窗口
    Inherits SkinForm.CCWin.MainForm
    Private Sub 标签_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 年号标签.Click
        ' Reads the text aloud only when the era label is non-empty.
        If 年号标签.Text <> "" Then 系统.语音朗读(年号)
    End Sub
    Private Sub 下拉框改变(ByVal sender As Object, ByVal e As System.EventArgs) Handles 年份框.SelectedIndexChanged, 月份框.SelectedIndexChanged, 时辰框.SelectedIndexChanged
        ' TabIndex is read late-bound from the sender. The value 13 means the year box and 14 the
        ' month box; 时辰框 matches neither branch.
        Dim value = sender.tabindex
        If value = 14 Then
            月.Text = 月份框.Text
        ElseIf value = 13 Then
            年.Text = 年份框.Text
        End If
        今天按钮.Focus()
    End Sub
    ''' <summary>
    ''' Each small button opens the drop-down of its paired combo box, chosen by the button's
    ''' TabIndex.
    ''' </summary>
    Private Sub 下拉框_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles 时辰框2.MouseDown, 月份框2.MouseDown, 年份框2.MouseDown
        Dim value = sender.tabindex
        If value = 21 Then
            ' Message &H14F is the Win32 CB_SHOWDROPDOWN message. A wParam of 1 shows the list.
            SendMessage(时辰框.Handle, &H14F, 1, 0)
        ElseIf value = 30 Then
            SendMessage(月份框.Handle, &H14F, 1, 0)
        ElseIf value = 31 Then
            SendMessage(年份框.Handle, &H14F, 1, 0)
        End If
        今天按钮.Focus()
    End Sub
    Private Sub 按钮_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles 上一月按钮.Click, 下一月按钮.Click, 上一年按钮.Click, 下一年按钮.Click, 今天按钮.Click
        ' The TabIndex values 0, 1, 2, 4 and 5 are fixed in the designer. Renumbering the tab
        ' order would send clicks to the wrong action.
        Dim value = sender.tabindex
        If value = (0) Then
            今天()
        ElseIf value = (1) Then
            上一年()
        ElseIf value = (2) Then
            上一月()
        ElseIf value = (4) Then
            下一月()
        ElseIf value = (5) Then
            下一年()
        End If
    End Sub

    Private Sub 年历切换按钮_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 年历切换按钮.Click
        ' The button text records the current mode. "年 历" means month view is showing, so a click
        ' switches to year view and disables every month/year navigation control until the next
        ' click.
        If 年历切换按钮.Text = "年 历" Then
            年历切换按钮.Text = "月 历"
            年.Enabled = False
            年份框.Enabled = False
            年份框2.Enabled = False
            月.Enabled = False
            月份框.Enabled = False
            月份框2.Enabled = False
            上一年按钮.Enabled = False
            上一月按钮.Enabled = False
            今天按钮.Enabled = False
            下一月按钮.Enabled = False
            下一年按钮.Enabled = False
            时辰提示控件.SetToolTip(年历切换按钮, "切换到月历显示")
        Else
            年历切换按钮.Text = "年 历"
            年.Enabled = True
            年份框.Enabled = True
            年份框2.Enabled = True
            月.Enabled = True
            月份框.Enabled = True
            月份框2.Enabled = True
            上一年按钮.Enabled = True
            上一月按钮.Enabled = True
            今天按钮.Enabled = True
            下一月按钮.Enabled = True
            下一年按钮.Enabled = True
            时辰提示控件.SetToolTip(年历切换按钮, "切换到年历显示")
        End If
        今天按钮.Focus()
        窗体日期改变事件()
    End Sub
    ''注：若要捕获方向键，必须重写该方法并返回 False.       
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        ' The shortcuts map Left/Right to one day, Up/Down to one week, PageUp/PageDown to one
        ' month and the numeric keypad +/- to one year.
        Select Case keyData
            Case Keys.Left
                上一天()
            Case Keys.Right
                下一天()
            Case Keys.Up
                上一星期()
            Case Keys.Down
                下一星期()
            Case Keys.Home
                今天()
            Case Keys.PageUp
                上一月()
            Case Keys.PageDown
                下一月()
            Case Keys.Add
                下一年()
            Case Keys.Subtract ''“-”
                上一年()
        End Select
        Return False
    End Function
    Private Sub 今天()
        ' The flag is set only if the displayed year or month differs from the current date.
        ' Jumping to today inside the same month leaves it unchanged.
        If 年.Text <> Now.Year.ToString Or 月.Text <> Now.Month.ToString Then
            是否跨越年月 = True
        End If
        年.Text = Now.Year
        月.Text = Now.Month
        号数 = Now.Day
        窗体日期改变事件()
    End Sub
    Private Sub 上一年()
        Try
            ' The year range wraps, so -4712 steps back to 9999. If the text is not numeric, the
            ' implicit conversion throws and the year falls back to 100.
            If 年.Text = -4712 Then
                年.Text = 9999
            Else
                年.Text -= 1
            End If
        Catch ex As Exception
            年.Text = 100
        End Try

    End Sub
    Private Sub 上一月()
        If 月.Text = 1 Then
            是否跨越年月 = True
            ' Stepping back from January of year -4712 wraps to December of 9999.
            If 年.Text = -4712 Then
                年.Text = 9999
            Else
                年.Text -= 1
            End If
            月.Text = 12
        Else
            月.Text -= 1
        End If
        窗体日期改变事件()
    End Sub
    Private Sub 下一月()
        If 月.Text = 12 Then
            是否跨越年月 = True
            ' Stepping forward from December of 9999 wraps to January of year -4712.
            If 年.Text = 9999 Then
                年.Text = -4712
            Else
                年.Text += 1
            End If
            月.Text = 1
        Else
            月.Text += 1
        End If
        窗体日期改变事件()
    End Sub
    Private Sub 下一年()
        Try
            If 年.Text = 9999 Then
                年.Text = -4712
            Else
                年.Text += 1
            End If
        Catch ex As Exception
            年.Text = 100
        End Try

    End Sub
    Private Sub 上一天()
        ' On the 1st, the month and year texts are changed first, and then the day count for 年份/月份
        ' gives the new day. Example: 1 May becomes 30 April.
        If 号数 = 1 Then
            是否跨越年月 = True
            If CInt(月.Text) = 1 Then
                月.Text = 12
                年.Text = CInt(年.Text) - 1
            Else
                月.Text = CInt(月.Text) - 1
            End If
            号数 = 中国农历.获取当月天数(年份, 月份)
            ' A zero day count leaves the texts changed but skips the redraw.
            If 号数 = 0 Then Exit Sub
        Else
            号数 -= 1
        End If
        窗体日期改变事件()
    End Sub
    Private Sub 下一天()
        ' On the last day of the month, the date rolls to the 1st of the next month, and December
        ' advances the year.
        If 号数 = 中国农历.获取当月天数(年份, 月份) Then
            是否跨越年月 = True
            If CInt(月.Text) = 12 Then
                月.Text = 1
                年.Text = CInt(年.Text) + 1
            Else
                月.Text = CInt(月.Text) + 1
            End If
            号数 = 1
        Else
            号数 += 1
        End If
        窗体日期改变事件()
    End Sub
    Private Sub 上一星期()
        If 号数 < 8 Then
            是否跨越年月 = True
            ' The week crosses into the previous month. Example: on the 3rd, 剩余天数 = 4. In a 30-day
            ' previous month the new day is 30 - 4 = 26, the same as 3 - 7 days. On the 7th the
            ' result is that month's last day.
            Dim 剩余天数 = 7 - 号数
            If CInt(月.Text) = 1 Then
                月.Text = 12
                年.Text = CInt(年.Text) - 1
            Else
                月.Text = CInt(月.Text) - 1
            End If
            号数 = 中国农历.获取当月天数(年份, 月份) - 剩余天数
            If 号数 = 0 Then Exit Sub
        Else
            号数 -= 7
        End If
        窗体日期改变事件()
    End Sub
    Private Sub 下一星期()
        ' The day count is taken before the month changes. Example: in a 31-day month on the 28th,
        ' 剩余天数 = 3, so the new day is 7 - 3 = 4, the 4th of the next month.
        If 中国农历.获取当月天数(年份, 月份) - 号数 < 7 Then
            是否跨越年月 = True
            Dim 剩余天数 = 中国农历.获取当月天数(年份, 月份) - 号数
            If CInt(月.Text) = 12 Then
                月.Text = 1
                年.Text = CInt(年.Text) + 1
            Else
                月.Text = CInt(月.Text) + 1
            End If
            号数 = 7 - 剩余天数
        Else
            号数 += 7
        End If
        窗体日期改变事件()
    End Sub


    Public Sub 加载天气信息()
        ' The address string is split on '|', and only fields 1 and 2 are shown, joined by ">".
        Dim underLine As String = 读INI("系统配置", "天气地址信息", "", 配置文件路径)
        If 获取天气信息是否成功 = True Then
            Dim 最近三日天气信息, 温度, 城市实时, 上次加载天气时间, 紫外线强度 As String
            Dim 实时天气 As String = 读INI("系统配置", "现在天气实况", "", 配置文件路径)
            最近三日天气信息 = 读INI("系统配置", "最近三日天气", "", 配置文件路径)
            温度 = Split(最近三日天气信息, "|")(0)
            Dim 空格位置 As Integer = 温度.IndexOf(" ")
            Dim 当前温度 As String = Mid(温度, 1, 空格位置)
            城市实时 = Mid(温度, 空格位置 + 2, 温度.Length)

            上次加载天气时间 = Split(实时天气, "|")(4)
            紫外线强度 = Split(实时天气, "|")(3)
            实时温度标签.Refresh()
            ' Text longer than 13 characters is cut to its first 13 and followed by "....". The
            ' full text goes in the tooltip.
            Dim 加载城市 As String = Split(underLine, "|")(1) & ">" & Split(underLine, "|")(2) & "  " & 城市实时
            If 加载城市.Length > 13 Then
                城市标签.Text = Mid(加载城市, 1, 13) & "...."
            Else
                城市标签.Text = 加载城市
            End If
            风力标签.Text = Split(实时天气, "|")(1) & "  " & "湿度" & " " & Split(实时天气, "|")(2)
            时辰提示控件.SetToolTip(实时温度标签, "紫外线强度" & " " & 紫外线强度 & vbCrLf & "更新时间" & " " & 上次加载天气时间)
            时辰提示控件.SetToolTip(城市标签, 加载城市)
            时辰提示控件.SetToolTip(今天天气标签, Split(最近三日天气信息, "|")(0) & vbCrLf & Split(最近三日天气信息, "|")(2))
            时辰提示控件.SetToolTip(明天天气标签, Split(最近三日天气信息, "|")(5) & vbCrLf & Split(最近三日天气信息, "|")(7))
            时辰提示控件.SetToolTip(后天天气标签, Split(最近三日天气信息, "|")(10) & vbCrLf & Split(最近三日天气信息, "|")(12))
        Else
            城市标签.Text = Split(underLine, "|")(1) & ">" & Split(underLine, "|")(2)
            风力标签.Text = "获取天气信息失败"
            时辰提示控件.SetToolTip(实时温度标签, "")
            时辰提示控件.SetToolTip(城市标签, "")
            时辰提示控件.SetToolTip(今天天气标签, "")
            时辰提示控件.SetToolTip(明天天气标签, "")
            时辰提示控件.SetToolTip(后天天气标签, "")
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            Dim JD2000 As Double
            Dim 真太阳时日期 As Date = 太阳时日期 & " " & Now.Hour & ":" & Now.Minute & ":" & Now.Second
            ' Milliseconds since 1970 are divided by 86,400,000 to give days. Subtracting 10957.5
            ' re-bases them to noon on 1 January 2000: 10,957 whole days plus half a day.
            JD2000 = LunarHelper.NowUTCmsSince19700101(真太阳时日期) / 86400000 - 10957.5
            ' The correction returned by JD.deltatT2 for that day value is added before the
            ' calculation.
            JD2000 += JD.deltatT2(JD2000)

            smc.calc(JD2000, JWdata.J, JWdata.W, 0)

            Dim p1 As Integer
            ' Only the text up to and including the first "%" is kept. Mid is 1-based, so a length
            ' of p1 + 1 includes the "%".
            p1 = smc.toText(1).IndexOf("%")

            Dim Tstr1 As String = Mid(smc.toText(1), 1, p1 + 1)
            Dim p3 As Integer
            Dim p2, p5 As Integer

            p2 = Tstr1.IndexOf("真")
            p3 = Tstr1.IndexOf("时")
            p5 = Tstr1.IndexOf("月")

            Dim s3, s4, s5, s6 As String
            ' These fixed offsets depend on the exact layout of smc.toText(1). Mid is 1-based
            ' while IndexOf is 0-based, so "月" is at Mid position p5 + 1.
            ' If the layout changes, Mid throws and the catch leaves the label showing its
            ' previous text.
            s3 = Mid(Tstr1, 1, 13)
            s4 = Mid(Tstr1, 14, 13)
            ' The third piece runs from character 27 up to, but not including, "月". Example: with
            ' p5 = 30, Mid(27, 4) takes positions 27 to 30.
            s5 = Mid(Tstr1, 27, p5 - 27 + 1)
            s6 = Mid(Tstr1, p5 + 1, Tstr1.Length - p5)
            ' Spaces are inserted between the first two pieces and before the "月" part so the line
            ' reads as separate groups.
            Dim 放 As String = s3 & "    " & s4 & s5 & "  " & s6
            真平太阳时标签.Text = 放
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub 今天天气标签_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles 今天天气标签.Paint
        If 获取天气信息是否成功 = True Then
            Dim 温度, 最近三日天气信息, 天气文字 As String, 温度数字 As Integer
            最近三日天气信息 = 读INI("系统配置", "最近三日天气", "", 配置文件路径)
            温度 = Split(最近三日天气信息, "|")(1)
            ' The previous bitmap is disposed before a new one is loaded, because every repaint
            ' creates a new Bitmap from the embedded resource.
            If 今天图片 IsNot Nothing Then 今天图片.Dispose()
            今天图片 = New Bitmap(GetEmbeddedResource("ZalreVia." & Split(最近三日天气信息, "|")(3)))
            天气文字 = Split(最近三日天气信息, "|")(1)
            温度数字 = IIf(天气文字.Length > 8, 1, 7)
            Dim g = e.Graphics '获取画板
            g.SmoothingMode = SmoothingMode.AntiAlias '设置消除锯齿
            g.SmoothingMode = SmoothingMode.HighQuality '设置图形的呈现质量为高
            g.TextRenderingHint = TextRenderingHint.AntiAlias  '设置文字的绘制呈现为抗锯齿
            Using 字体 As New Font("微软雅黑", 9, FontStyle.Regular)
                g.DrawString(温度, 字体, 温度颜色, 温度数字, 22)
            End Using
            g.DrawImage(今天图片, 18, 43, 40, 30)

            ' The highlight flag draws a translucent white fill (alpha 32 of 255) over 74 by 77
            ' pixels. The DodgerBlue border follows e.ClipRectangle, the area being repainted, not
            ' the label bounds.
            If 今天标签是否绘制 = True Then
                Using mySolidBrush As New SolidBrush(Color.FromArgb(32, 255, 255, 255)), 边框笔 As New Pen(Color.DodgerBlue)
                    g.FillRectangle(mySolidBrush, 0, 0, 74, 77)
                    e.Graphics.DrawRectangle(边框笔, e.ClipRectangle.X, e.ClipRectangle.Y, e.ClipRectangle.Width - 1, e.ClipRectangle.Height - 1)
                End Using
            End If
        End If
    End Sub
    Private Sub 明天天气标签_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles 明天天气标签.Paint
        If 获取天气信息是否成功 = True Then
            Dim 温度, 最近三日天气信息, 天气文字 As String, 温度数字 As Integer
            最近三日天气信息 = 读INI("系统配置", "最近三日天气", "", 配置文件路径)
            温度 = Split(最近三日天气信息, "|")(6)
            If 明天图片 IsNot Nothing Then 明天图片.Dispose()
            明天图片 = New Bitmap(GetEmbeddedResource("ZalreVia." & Split(最近三日天气信息, "|")(8)))
            天气文字 = Split(最近三日天气信息, "|")(6)
            温度数字 = IIf(天气文字.Length > 8, 1, 7)
            Dim g = e.Graphics '获取画板
            g.SmoothingMode = SmoothingMode.AntiAlias '设置消除锯齿
            g.SmoothingMode = SmoothingMode.HighQuality '设置图形的呈现质量为高
            g.TextRenderingHint = TextRenderingHint.AntiAlias  '设置文字的绘制呈现为抗锯齿
            Using 字体 As New Font("微软雅黑", 9, FontStyle.Regular)
                g.DrawString(温度, 字体, 温度颜色, 温度数字, 22)
            End Using
            g.DrawImage(明天图片, 18, 43, 40, 30)

            If 明天标签是否绘制 = True Then
                Using mySolidBrush As New SolidBrush(Color.FromArgb(32, 255, 255, 255)), 边框笔 As New Pen(Color.DodgerBlue)
                    g.FillRectangle(mySolidBrush, 0, 0, 74, 77)
                    e.Graphics.DrawRectangle(边框笔, e.ClipRectangle.X, e.ClipRectangle.Y, e.ClipRectangle.Width - 1, e.ClipRectangle.Height - 1)
                End Using
            End If
        End If
    End Sub

    Private Sub 后天天气标签_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles 后天天气标签.Paint
        If 获取天气信息是否成功 = True Then
            Dim 最近三日天气信息, 天气文字 As String, 温度数字 As Integer
            最近三日天气信息 = 读INI("系统配置", "最近三日天气", "", 配置文件路径)
            If 后天图片 IsNot Nothing Then 后天图片.Dispose()
            后天图片 = New Bitmap(GetEmbeddedResource("ZalreVia." & Split(最近三日天气信息, "|")(13)))
            天气文字 = Split(最近三日天气信息, "|")(11)
            温度数字 = IIf(天气文字.Length > 8, 1, 7)
            Dim g = e.Graphics '获取画板
            g.SmoothingMode = SmoothingMode.AntiAlias '设置消除锯齿
            g.SmoothingMode = SmoothingMode.HighQuality '设置图形的呈现质量为高
            g.TextRenderingHint = TextRenderingHint.AntiAlias  '设置文字的绘制呈现为抗锯齿
            Using 字体 As New Font("微软雅黑", 9, FontStyle.Regular)
                g.DrawString(天气文字, 字体, 温度颜色, 温度数字, 22)
            End Using
            g.DrawImage(后天图片, 18, 43, 40, 30)

            If 后天标签是否绘制 = True Then
                Using mySolidBrush As New SolidBrush(Color.FromArgb(32, 255, 255, 255)), 边框笔 As New Pen(Color.DodgerBlue)
                    g.FillRectangle(mySolidBrush, 0, 0, 74, 77)
                    e.Graphics.DrawRectangle(边框笔, e.ClipRectangle.X, e.ClipRectangle.Y, e.ClipRectangle.Width - 1, e.ClipRectangle.Height - 1)
                End Using
            End If
        End If
    End Sub
    Private Sub 切换标签_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles 切换标签.Paint
        Dim g = e.Graphics '获取画板
        g.SmoothingMode = SmoothingMode.AntiAlias '设置消除锯齿
        g.SmoothingMode = SmoothingMode.HighQuality '设置图形的呈现质量为高
        ' This uses the same hover overlay as the weather labels, sized 69 by 79.
        If 切换标签是否绘制 = True Then
            Dim mySolidBrush As New SolidBrush(Color.FromArgb(32, 255, 255, 255))
            g.FillRectangle(mySolidBrush, 0, 0, 69, 79)
            e.Graphics.DrawRectangle(New Pen(Color.DodgerBlue), e.ClipRectangle.X, e.ClipRectangle.Y, e.ClipRectangle.Width - 1, e.ClipRectangle.Height - 1)
        End If
    End Sub
    Private Sub 切换标签_Click(sender As Object, e As MouseEventArgs) Handles 切换标签.Click
        ' Only a left click opens the city settings dialog. It is modal, so the form waits until
        ' the dialog closes.
        If e.Button = MouseButtons.Left Then
            My.Forms.天气城市设置窗口.ShowDialog()
        End If
    End Sub
End Class
